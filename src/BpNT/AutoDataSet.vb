Imports System.Runtime.InteropServices

Namespace BpNT
''' <summary>
''' One open table. Fields and Indices are reached by name; Indices(name).Select sets the order that
''' First, Next, Prior, Last, the key search (SetKey, then the key fields, then GotoKey) and the
''' range (SetRangeStart, key fields, SetRangeEnd, key fields, ApplyRange) work on. KeyFieldCount
''' limits the key and range to the first index fields. RecordCount counts the applied range only.
''' </summary>
Public Interface IAutoDataSet
    Inherits IAutoBase

    ReadOnly Property Fields() As <MarshalAs(UnmanagedType.Interface)> AutoFields
    ReadOnly Property Indices() As <MarshalAs(UnmanagedType.Interface)> AutoIndices
    ReadOnly Property NestedDataSets(<[In], MarshalAs(UnmanagedType.BStr)> ByVal Name As String) As <MarshalAs(UnmanagedType.Interface)> AutoDataSet
    ReadOnly Property RecordCount() As Integer
    ReadOnly Property Eof() As Boolean
    ReadOnly Property IsRanged() As Boolean
    Property KeyFieldCount() As Integer

    Sub First()
    Sub [Next]()
    Sub Prior()
    Sub Last()
    Sub Edit()
    Sub Append()
    Sub Post()
    Sub Delete()
    Sub PostNestedDataSet()
    Sub SetKey()
    Function GotoKey() As Boolean
    Sub SetRangeStart()
    Sub SetRangeEnd()
    Sub ApplyRange()
    Sub CancelRange()
End Interface

Public Interface AutoDataSet
    Inherits IAutoDataSet
End Interface

''' <summary>
''' The description of one table: its name, its caption (Bez), its fields and indices.
''' CreateDataSet opens the table.
''' </summary>
Public Interface AutoDataSetInfo
    Inherits IAutoBase

    ReadOnly Property Name() As <MarshalAs(UnmanagedType.BStr)> String
    ReadOnly Property Bez() As <MarshalAs(UnmanagedType.BStr)> String
    ReadOnly Property Fields() As <MarshalAs(UnmanagedType.Interface)> AutoFieldInfos
    ReadOnly Property Indices() As <MarshalAs(UnmanagedType.Interface)> AutoIndexInfos
    Function CreateDataSet() As <MarshalAs(UnmanagedType.Interface)> AutoDataSet
End Interface

''' <summary>
''' The description of one field. FieldType is the type's name as a string, such as "String".
''' </summary>
Public Interface AutoFieldInfo
    Inherits IAutoBase

    ReadOnly Property Name() As <MarshalAs(UnmanagedType.BStr)> String
    ReadOnly Property Info() As <MarshalAs(UnmanagedType.BStr)> String
    ReadOnly Property FieldType() As <MarshalAs(UnmanagedType.BStr)> String
    ReadOnly Property Size() As Integer
End Interface

Public Interface AutoIndexInfo
    Inherits IAutoIndexInfo
End Interface

Public Interface AutoField
    Inherits IAutoField
End Interface

''' <summary>
''' The edit object of a rich text field (IAutoField.GetEditObject with EditTyp.etRichText).
''' LoadFromFile reads the file into the object; Save writes it into the field.
''' </summary>
Public Interface IAutoRichText
    Inherits IAutoBase

    Sub LoadFromFile(<[In], MarshalAs(UnmanagedType.BStr)> ByVal FileName As String, <[In]> ByVal Format As RichTextInputFormat, <[In]> ByVal Anhaengen As Boolean, <[In]> ByVal Markieren As Boolean)
    Sub Save()
End Interface
End Namespace
