Imports System.Runtime.InteropServices

Namespace BpNT
''' <summary>
''' The coclass interfaces: each names the object that its *Class file stands for and adds nothing
''' to its I-interface, except that the collections find an item by name (the default member Item,
''' DISPID_VALUE).
''' </summary>
Public Interface AutoDataSetInfos
    Inherits IAutoDataSetInfos
    ''' <summary>
    ''' Because Item is Default, infos("X") means infos.Item("X"), and the AutoDataSetInfo it
    ''' returns opens its table through CreateDataSet.
    ''' </summary>
    <DispId(0)> Default ReadOnly Property Item(<[In], MarshalAs(UnmanagedType.BStr)> ByVal Name As String) As <MarshalAs(UnmanagedType.Interface)> AutoDataSetInfo
End Interface

Public Interface AutoFieldInfos
    Inherits IAutoFieldInfos
    ''' <summary>
    ''' This returns the AutoFieldInfo for the given name, whose FieldType gives the type as a
    ''' string.
    ''' </summary>
    <DispId(0)> Default ReadOnly Property Item(<[In], MarshalAs(UnmanagedType.BStr)> ByVal Name As String) As <MarshalAs(UnmanagedType.Interface)> AutoFieldInfo
End Interface

''' <summary>
''' Fields(Name) finds a field by name, as the default member Item does.
''' </summary>
Public Interface AutoFields
    Inherits IAutoFields
    <DispId(0)> Default ReadOnly Property Item(<[In], MarshalAs(UnmanagedType.BStr)> ByVal Name As String) As <MarshalAs(UnmanagedType.Interface)> AutoField
    ''' <summary>
    ''' Unlike Item, Fields has no DispId attribute and is not Default, so it must be written out as
    ''' Fields("Name").
    ''' </summary>
    ReadOnly Property Fields(<[In], MarshalAs(UnmanagedType.BStr)> ByVal Name As String) As <MarshalAs(UnmanagedType.Interface)> AutoField
End Interface

Public Interface AutoIndices
    Inherits IAutoIndices
    ''' <summary>
    ''' Default Item lets a name follow Indices directly, as in Indices("Name").Select.
    ''' </summary>
    <DispId(0)> Default ReadOnly Property Item(<[In], MarshalAs(UnmanagedType.BStr)> ByVal Name As String) As <MarshalAs(UnmanagedType.Interface)> AutoIndex
End Interface

''' <summary>
''' An empty interface like this one only names the coclass, and AutoBetragGrp is also the parameter
''' type that IAutoBetragGrp.Add expects.
''' </summary>
Public Interface AutoBetragGrp
    Inherits IAutoBetragGrp
End Interface

Public Interface AutoDoublette
    Inherits IAutoDoublette
End Interface

Public Interface AutoDruckenLayoutGroup
    Inherits IAutoDruckenLayoutGroup
End Interface

Public Interface AutoEvent
    Inherits IAutoEvent
End Interface

Public Interface AutoIndex
    Inherits IAutoIndex
End Interface

Public Interface AutoIndexFieldInfos
    Inherits IAutoIndexFieldInfos
End Interface

Public Interface AutoIndexFields
    Inherits IAutoIndexFields
End Interface

Public Interface AutoIndexInfos
    Inherits IAutoIndexInfos
End Interface

Public Interface AutoLagerAbgang
    Inherits IAutoLagerAbgang
End Interface

''' <summary>
''' AutoLagerEinbuchen inherits IAutoBase directly rather than an I-interface of its own, so it
''' offers only the IAutoBase members.
''' </summary>
Public Interface AutoLagerEinbuchen
    Inherits IAutoBase
End Interface

Public Interface AutoNestedDataSetInfos
    Inherits IAutoNestedDataSetInfos
End Interface

Public Interface AutoRunningInstance
    Inherits IAutoRunningInstance
End Interface

Public Interface AutoSeriennummern
    Inherits IAutoSeriennummern
End Interface

Public Interface AutoSpecialAdrSpezPr
    Inherits IAutoSpecialAdrSpezPr
End Interface

Public Interface AutoSpecialDebug
    Inherits IAutoSpecialDebug
End Interface

''' <summary>
''' AutoSpecialDrucken inherits IAutoDrucken, not an interface named after itself as the others here
''' do.
''' </summary>
Public Interface AutoSpecialDrucken
    Inherits IAutoDrucken
End Interface

Public Interface AutoSpecialEBaySync
    Inherits IAutoSpecialEBaySync
End Interface

Public Interface AutoSpecialPrinterArea
    Inherits IAutoSpecialPrinterArea
End Interface

Public Interface AutoSpecialTableDefinition
    Inherits IAutoSpecialTableDefinition
End Interface

Public Interface AutoSpecialVariablen
    Inherits IAutoSpecialVariablen
End Interface

Public Interface AutoSpecialWebShopSync
    Inherits IAutoSpecialWebShopSync
End Interface

Public Interface AutoStackTraceLogger
    Inherits IAutoStackTraceLogger
End Interface

Public Interface AutoStrings
    Inherits IAutoStrings
End Interface

Public Interface AutoTreeChecker
    Inherits IAutoTreeChecker
End Interface

Public Interface AutoWait
    Inherits IAutoWait
End Interface

''' <summary>
''' BpException gets Message, ErrorCode, ExceptionClass and Reset from IBpException.
''' </summary>
Public Interface BpException
    Inherits IBpException
End Interface
End Namespace
