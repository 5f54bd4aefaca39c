' Declares COM interfaces through which .NET code drives an external automation server. Each
' interface binds to the server's interface through its Guid and is dual, so calls can go through
' the vtable or through IDispatch. Nothing here has a body: the runtime builds proxies for these
' interfaces. An early-bound call picks its vtable slot from the order in which members are
' declared, while a late-bound call picks the member by its DispId, so neither the order nor the
' DispIds may change. Strings cross as BSTR and objects cross as interface pointers.
Imports System.Runtime.InteropServices

Namespace BpNT
''' <summary>
''' The Guid must equal the server's interface ID exactly, or casting a server object to this
''' interface fails; FDual together with FDispatchable allows both vtable and IDispatch calls.
''' </summary>
<ComImport, GuidAttribute("99DB657A-0A10-4457-86A9-21A5E36FA9E6"), TypeLibType(TypeLibTypeFlags.FDual Or TypeLibTypeFlags.FDispatchable), ComVisible(True)>
Public Interface IAutoSpecialProjekte
    Inherits BpNT.IAutoBase

    ''' <summary>
    ''' Ansprechpartner carries the Optional flag, so a late-bound caller may leave it out, while
    ''' the first two arguments must always be given.
    ''' </summary>
    <DispIdAttribute(301)>
    Sub Append(<[In]> ProjektArt As Integer, <[In], MarshalAs(UnmanagedType.BStr)> AdressNr As String, <[In], [Optional], MarshalAs(UnmanagedType.BStr)> Ansprechpartner As String)

    <DispIdAttribute(302)>
    Sub Cancel()

    <DispIdAttribute(303)>
    Sub Edit(<[In], MarshalAs(UnmanagedType.BStr)> ProjektNr As String)

    <DispIdAttribute(304)>
    Sub Post()

    ''' <summary>
    ''' The return attribute makes the server's BSTR result arrive as a managed String, which the
    ''' interop layer creates from the returned BSTR.
    ''' </summary>
    <DispIdAttribute(306)>
    Function CopyFromArchiv(<[In], MarshalAs(UnmanagedType.BStr)> ProjektNr As String) As <MarshalAs(UnmanagedType.BStr)> String

    <DispIdAttribute(307)>
    Sub AppendProtokoll(<[In], MarshalAs(UnmanagedType.BStr)> Text As String)
End Interface

<ComImport, GuidAttribute("C5069566-4AD8-4AAC-A7AB-09E6E78C91B3"), TypeLibType(TypeLibTypeFlags.FDual Or TypeLibTypeFlags.FDispatchable), ComVisible(True)>
Public Interface IAutoSpecialTableDefinition
    Inherits BpNT.IAutoBase

    <DispIdAttribute(301)>
    Function ActivateExtendedFkt(<[In], MarshalAs(UnmanagedType.BStr)> FirmenName As String, <[In], MarshalAs(UnmanagedType.BStr)> Postleitzahl As String, <[In], MarshalAs(UnmanagedType.BStr)> Key As String) As Integer

    <DispIdAttribute(302)>
    Function MaintenanceMode(<[In]> Enter As Boolean, <[In], MarshalAs(UnmanagedType.BStr)> Info As String, <[In]> TimeOutSec As Integer) As Boolean

    ''' <summary>
    ''' A DateTime read through COM interop crosses as an OLE Automation DATE, so it has that type's
    ''' range and precision rather than full DateTime ticks.
    ''' </summary>
    <DispIdAttribute(303)>
    ReadOnly Property LastAutoBackup() As DateTime

    ''' <summary>
    ''' UnmanagedType.Error types the Integer result as an HRESULT-style status code that the caller
    ''' receives as a value, so check it instead of relying on an exception.
    ''' </summary>
    <DispIdAttribute(304)>
    Function StartAutoBackup() As <MarshalAs(UnmanagedType.[Error])> Integer

    <DispIdAttribute(305)>
    ReadOnly Property InAutoBackup() As Boolean

End Interface

<ComImport, TypeLibType(TypeLibTypeFlags.FDual Or TypeLibTypeFlags.FDispatchable), GuidAttribute("2220D812-FCB8-4DCB-B7F3-09FA97CD1969"), ComVisible(True)>
Public Interface IAutoSpecialVariablen
    Inherits BpNT.IAutoBase

    ''' <summary>
    ''' Both getters hand back server objects as interface pointers, and each one arrives wrapped in
    ''' a runtime callable wrapper.
    ''' </summary>
    <DispIdAttribute(1)>
    Function EbaySync() As <MarshalAs(UnmanagedType.Interface)> BpNT.AutoSpecialEBaySync

    <DispIdAttribute(2)>
    Function WebShopSync() As <MarshalAs(UnmanagedType.Interface)> BpNT.AutoSpecialWebShopSync

    <DispIdAttribute(3)>
    Sub Save()
End Interface

<ComImport, TypeLibType(TypeLibTypeFlags.FDual Or TypeLibTypeFlags.FDispatchable), GuidAttribute("421446DB-84CD-41BC-8C8B-3A39B746AF83"), ComVisible(True)>
Public Interface IAutoSpecialWebShopSync
    Inherits BpNT.IAutoBase

    <DispIdAttribute(1)>
    Property FileName() As <MarshalAs(UnmanagedType.BStr)> String

    <DispIdAttribute(2)>
    Property DisplayCaption() As <MarshalAs(UnmanagedType.BStr)> String

    <DispIdAttribute(3)>
    Property Parameter() As <MarshalAs(UnmanagedType.BStr)> String
End Interface

<ComImport, TypeLibType(TypeLibTypeFlags.FDual Or TypeLibTypeFlags.FDispatchable), GuidAttribute("FA11294C-1B1D-40AD-A755-F3289C130366"), ComVisible(True)>
Public Interface IAutoSpecialZahlungsverkehr
    Inherits BpNT.IAutoBase

    ''' <summary>
    ''' DispIds 1000 and 1001 are the same ones IAutoVorgang and its descendants use for Application
    ''' and Parent.
    ''' </summary>
    <DispIdAttribute(1000)>
    ReadOnly Property Application() As <MarshalAs(UnmanagedType.Interface)> BpNT.IAutoApplication

    <DispIdAttribute(1001)>
    ReadOnly Property Parent() As <MarshalAs(UnmanagedType.Interface)> BpNT.IAutoBase

End Interface

<ComImport, GuidAttribute("587C658A-2FE1-48F9-8730-A64E3E5EB0D4"), TypeLibType(TypeLibTypeFlags.FDual Or TypeLibTypeFlags.FDispatchable), ComVisible(True)>
Public Interface IAutoStackTraceLogger
    Inherits BpNT.IAutoBase

    ''' <summary>
    ''' The brackets are needed because Stop is a Visual Basic keyword; the DispId, not the name, is
    ''' what a late-bound caller resolves.
    ''' </summary>
    <DispIdAttribute(301)>
    Function [Stop](<[In]> aTextInResult As Boolean, <[In]> aTextOutput As Boolean) As <MarshalAs(UnmanagedType.BStr)> String
End Interface

''' <summary>
''' The Guid, the DispIds and the member order must all match the server, because the vtable layout
''' follows the order of declaration.
''' </summary>
<ComImport, TypeLibType(TypeLibTypeFlags.FDual Or TypeLibTypeFlags.FDispatchable), GuidAttribute("B712EDF5-2D21-11D3-BA01-004005232B30"), ComVisible(True)>
Public Interface IAutoStrings
    Inherits BpNT.IAutoBase

    #Region "Methods"

    ''' <summary>
    ''' Add returns an Integer while Append returns nothing; otherwise both take a single BSTR.
    ''' </summary>
    <DispIdAttribute(1)>
    Function Add(<[In], MarshalAs(UnmanagedType.BStr)> s As String) As Integer

    <DispIdAttribute(2)>
    Sub Append(<[In], MarshalAs(UnmanagedType.BStr)> s As String)

    <DispIdAttribute(4)>
    Sub Clear()

    <DispIdAttribute(5)>
    Sub Delete(<[In]> Index As Integer)

    <DispIdAttribute(6)>
    Sub Exchange(<[In]> Index1 As Integer, <[In]> Index2 As Integer)

    <DispIdAttribute(7)>
    Function IndexOf(<[In], MarshalAs(UnmanagedType.BStr)> s As String) As Integer

    <DispIdAttribute(8)>
    Function IndexOfName(<[In], MarshalAs(UnmanagedType.BStr)> Name As String) As Integer

    <DispIdAttribute(9)>
    Sub Insert(<[In]> Index As Integer, <[In], MarshalAs(UnmanagedType.BStr)> s As String)

    <DispIdAttribute(10)>
    Sub LoadFromFile(<[In], MarshalAs(UnmanagedType.BStr)> FileName As String)

    ''' <summary>
    ''' The stream is passed as a raw IUnknown pointer, so the argument must be a COM object; a
    ''' plain managed stream cannot be passed without a COM wrapper.
    ''' </summary>
    <DispIdAttribute(11)>
    Sub LoadFromStream(<[In], MarshalAs(UnmanagedType.IUnknown)> Stream As Object)

    <DispIdAttribute(12)>
    Sub Move(<[In]> CurIndex As Integer, <[In]> NewIndex As Integer)

    <DispIdAttribute(13)>
    Sub SaveToFile(<[In], MarshalAs(UnmanagedType.BStr)> FileName As String)

    <DispIdAttribute(14)>
    Sub SaveToStream(<[In], MarshalAs(UnmanagedType.IUnknown)> Stream As Object)

    #End Region

    #Region "Properties"

    <DispIdAttribute(15)>
    Property Capacity() As Integer

    <DispIdAttribute(16)>
    Property CommaText() As <MarshalAs(UnmanagedType.BStr)> String

    <DispIdAttribute(17)>
    ReadOnly Property Count() As Integer

    ''' <summary>
    ''' Values is a parameterized property with a string key, so Visual Basic reads and writes it as
    ''' obj.Values("Name") through COM get and put accessors.
    ''' </summary>
    <DispIdAttribute(20)>
    Property Values(<[In], MarshalAs(UnmanagedType.BStr)> Name As String) As <MarshalAs(UnmanagedType.BStr)> String

    ''' <summary>
    ''' Strings is indexed by an Integer position; valid positions depend on Count, and the server
    ''' decides how it handles out-of-range indexes.
    ''' </summary>
    <DispIdAttribute(21)>
    Property Strings(<[In]> Index As Integer) As <MarshalAs(UnmanagedType.BStr)> String

    <DispIdAttribute(22)>
    Property Text() As <MarshalAs(UnmanagedType.BStr)> String

    #End Region

    #Region "Methods"

    ''' <summary>
    ''' Save sits after the properties, so its vtable slot follows the slots of Text; moving it into
    ''' the first region would shift every slot that follows.
    ''' </summary>
    <DispIdAttribute(23)>
    Sub Save()

    #End Region

End Interface

<ComImport, TypeLibType(TypeLibTypeFlags.FDual Or TypeLibTypeFlags.FDispatchable), GuidAttribute("34397591-2886-11D3-B9FC-004005232B30"), ComVisible(True)>
Public Interface IAutoTreeChecker
    Inherits BpNT.IAutoBase

    #Region "Methods"

    <DispIdAttribute(1)>
    Sub SetAllTo(<[In]> Value As Boolean)

    <DispIdAttribute(3)>
    Sub Save()

    #End Region

End Interface

<ComImport, GuidAttribute("64DF2CA6-10CC-40D7-8928-4853ECDD066C"), TypeLibType(TypeLibTypeFlags.FDual Or TypeLibTypeFlags.FDispatchable), ComVisible(True)>
Public Interface IAutoVorgang
    Inherits BpNT.IAutoBase

    #Region "Properties"

    <DispIdAttribute(1000)>
    ReadOnly Property Application() As <MarshalAs(UnmanagedType.Interface)> BpNT.IAutoApplication

    <DispIdAttribute(1001)>
    ReadOnly Property Parent() As <MarshalAs(UnmanagedType.Interface)> BpNT.IAutoBase

    #End Region

    #Region "Methods"

    <DispIdAttribute(1)>
    Sub Append(<[In]> VorgangsArt As Integer, <[In], MarshalAs(UnmanagedType.BStr)> AdressNr As String)

    <DispIdAttribute(3)>
    Sub Post()

    <DispIdAttribute(4)>
    Sub Cancel()

    <DispIdAttribute(6)>
    Sub Edit(<[In], MarshalAs(UnmanagedType.BStr)> BelegNr As String)

    #End Region

End Interface

''' <summary>
''' The inherited members are redeclared here in the same order and with the same DispIds, because
''' COM interop does not place members inherited from another .NET interface into a derived
''' interface's vtable.
''' </summary>
<ComImport, TypeLibType(TypeLibTypeFlags.FDual Or TypeLibTypeFlags.FDispatchable), GuidAttribute("4C34AA22-A518-40F8-B84A-B0FAA2EBCD52"), ComVisible(True)>
Public Interface IAutoVorgang2
    Inherits BpNT.IAutoVorgang

    #Region "Properties"

    <DispIdAttribute(1000)>
    ReadOnly Property Application() As <MarshalAs(UnmanagedType.Interface)> BpNT.IAutoApplication

    <DispIdAttribute(1001)>
    ReadOnly Property Parent() As <MarshalAs(UnmanagedType.Interface)> BpNT.IAutoBase

    #End Region

    #Region "Methods"

    <DispIdAttribute(1)>
    Sub Append(<[In]> VorgangsArt As Integer, <[In], MarshalAs(UnmanagedType.BStr)> AdressNr As String)

    <DispIdAttribute(3)>
    Sub Post()

    <DispIdAttribute(4)>
    Sub Cancel()

    <DispIdAttribute(6)>
    Sub Edit(<[In], MarshalAs(UnmanagedType.BStr)> BelegNr As String)

    #End Region

End Interface

''' <summary>
''' This interface repeats the whole IAutoVorgang2 member list in its original order before adding
''' DispIds 401 to 404, so the new members occupy the slots after the inherited ones.
''' </summary>
<ComImport, GuidAttribute("02BE8F3A-121F-4095-8AB4-D0612439406B"), TypeLibType(TypeLibTypeFlags.FDual Or TypeLibTypeFlags.FDispatchable), ComVisible(True)>
Public Interface IAutoVorgang3
    Inherits BpNT.IAutoVorgang2

    #Region "Properties"

    <DispIdAttribute(1000)>
    ReadOnly Property Application() As <MarshalAs(UnmanagedType.Interface)> BpNT.IAutoApplication

    <DispIdAttribute(1001)>
    ReadOnly Property Parent() As <MarshalAs(UnmanagedType.Interface)> BpNT.IAutoBase

    #End Region

    #Region "Methods"

    <DispIdAttribute(1)>
    Sub Append(<[In]> VorgangsArt As Integer, <[In], MarshalAs(UnmanagedType.BStr)> AdressNr As String)

    <DispIdAttribute(3)>
    Sub Post()

    <DispIdAttribute(4)>
    Sub Cancel()

    <DispIdAttribute(6)>
    Sub Edit(<[In], MarshalAs(UnmanagedType.BStr)> BelegNr As String)

    ''' <summary>
    ''' A Boolean on a COM interface method crosses as VARIANT_BOOL by default, so the server's true
    ''' value arrives as True.
    ''' </summary>
    <DispIdAttribute(401)>
    Function Buchen() As Boolean

    <DispIdAttribute(402)>
    Function Stornieren(<[In]> Archiv As Boolean, <[In]> Gutschrift As Boolean, <[In]> GutschriftArt As Integer) As Boolean

    ''' <summary>
    ''' The result is a single BSTR; PossibleStornoStrings instead returns an IAutoStrings object,
    ''' which is read through Count and Strings(Index).
    ''' </summary>
    <DispIdAttribute(403)>
    Function PossibleStorno() As <MarshalAs(UnmanagedType.BStr)> String

    <DispIdAttribute(404)>
    Function PossibleStornoStrings() As <MarshalAs(UnmanagedType.Interface)> BpNT.IAutoStrings

    #End Region

End Interface

End Namespace
