Imports System.Runtime.InteropServices

Namespace BpNT
''' <summary>
''' The base of every automation interface. It declares no members of its own; Application and
''' Parent are declared by the interfaces that have them.
''' </summary>
Public Interface IAutoBase
End Interface

''' <summary>
''' The application object. Init logs on to a firm, SelectMand opens one of the clients of MandList,
''' and DataSetInfos then lists that client's tables. GetKundendaten fills the three strings with the
''' customer number, the firm name and the postcode.
''' </summary>
Public Interface IAutoApplication
    Inherits IAutoBase

    Sub Init(<[In], MarshalAs(UnmanagedType.BStr)> ByVal Firma As String, <[In], MarshalAs(UnmanagedType.BStr)> ByVal Key As String, <[In], MarshalAs(UnmanagedType.BStr)> ByVal Benutzer As String, <[In], MarshalAs(UnmanagedType.BStr)> ByVal Kennwort As String)

    Sub LogOff()

    Sub GetKundendaten(<MarshalAs(UnmanagedType.BStr)> ByRef Kundennummer As String, <MarshalAs(UnmanagedType.BStr)> ByRef Firmenname As String, <MarshalAs(UnmanagedType.BStr)> ByRef Postleitzahl As String)

    Function GetVersion() As <MarshalAs(UnmanagedType.BStr)> String

    ReadOnly Property MandList() As <MarshalAs(UnmanagedType.Interface)> AutoDataSet

    Sub SelectMand(<[In], MarshalAs(UnmanagedType.BStr)> ByVal MandNr As String)

    ReadOnly Property DataSetInfos() As <MarshalAs(UnmanagedType.Interface)> AutoDataSetInfos

    Function GetSpecialObject(<[In]> ByVal Objekt As SpecialObjects) As <MarshalAs(UnmanagedType.IDispatch)> Object
End Interface

Public Enum SpecialObjects
    soAppObject
End Enum

Public Enum AppVariablen
    ArtikelVarianten
End Enum

Public Enum EditTyp
    etRichText
End Enum

Public Enum RichTextInputFormat
    rtifRTF
End Enum
End Namespace
