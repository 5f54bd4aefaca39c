Imports System.Runtime.InteropServices

Namespace BpNT
''' <summary>
''' The interfaces that the *Class files implement. Members and DispIds are those of the classes.
''' </summary>
Public Interface IAutoWait
    Inherits IAutoBase
    ''' <summary>
    ''' Each DispId is the number by which late-bound IDispatch calls find the member, so changing
    ''' one sends those calls to a different member or to none.
    ''' </summary>
    <DispId(1)> Sub Add()
    ''' <summary>
    ''' The string goes over as a BSTR, the COM string type, as does every String parameter and
    ''' result in these interfaces.
    ''' </summary>
    <DispId(2)> Sub AddString(<[In], MarshalAs(UnmanagedType.BStr)> ByVal s As String)
    <DispId(3)> Function Abbruch() As Boolean
    <DispId(4)> Property lbl1() As <MarshalAs(UnmanagedType.BStr)> String
    <DispId(5)> Sub Reset(<[In]> ByVal Max As Integer, <[In], MarshalAs(UnmanagedType.BStr)> ByVal s As String)
End Interface

''' <summary>
''' DispIds here start at 201 rather than 1; late binding uses only the numbers and does not need
''' them to be contiguous.
''' </summary>
Public Interface IBpException
    Inherits IAutoBase
    <DispId(201)> ReadOnly Property Message() As <MarshalAs(UnmanagedType.BStr)> String
    ''' <summary>
    ''' ErrorCode is unsigned, so a code with the top bit set, such as &amp;H80000000, reads as
    ''' 2147483648 instead of a negative Integer, and passing that to CInt raises an overflow.
    ''' </summary>
    <DispId(202)> ReadOnly Property ErrorCode() As UInteger
    <DispId(203)> ReadOnly Property ExceptionClass() As <MarshalAs(UnmanagedType.BStr)> String
    <DispId(204)> Sub Reset()
End Interface

''' <summary>
''' DispId 5 is not used, and this gap does not matter to late binding.
''' </summary>
Public Interface IAutoBetragGrp
    Inherits IAutoBase
    <DispId(1)> Sub Clear()
    <DispId(2)> Property IstSoll() As Boolean
    <DispId(3)> Sub Add(<[In]> ByVal Faktor As Double, <[In], MarshalAs(UnmanagedType.Interface)> ByVal BG As AutoBetragGrp)
    <DispId(4)> Property IstBrutto() As Boolean
    <DispId(6)> Property Netto(<[In]> ByVal UmsStNr As Integer) As Double
    <DispId(7)> ReadOnly Property Steuer(<[In]> ByVal UmsStNr As Integer) As Double
    <DispId(8)> Property AllowCHRd() As Boolean
    <DispId(9)> Property GesBrutto() As Double
    <DispId(10)> Property GesNetto() As Double
    <DispId(11)> ReadOnly Property GesSteuer() As Double
    <DispId(12)> Sub Save()
    <DispId(13)> Sub RDGesBetrag(<[In]> ByVal aNKS As Integer)
End Interface

Public Interface IAutoDoublette
    Inherits IAutoBase
    <DispId(2)> ReadOnly Property LastAnsNr() As <MarshalAs(UnmanagedType.BStr)> String
    <DispId(3)> ReadOnly Property LastAdrNr() As <MarshalAs(UnmanagedType.BStr)> String
    <DispId(4)> Function FindFirstDoublette(<[In]> ByVal Land As Integer, <[In], MarshalAs(UnmanagedType.BStr)> ByVal PLZ As String, <[In], MarshalAs(UnmanagedType.BStr)> ByVal Ort As String, <[In], MarshalAs(UnmanagedType.BStr)> ByVal Str As String) As Boolean
    <DispId(5)> Function FindNextDoublette(<[In]> ByVal Land As Integer, <[In], MarshalAs(UnmanagedType.BStr)> ByVal Ort As String, <[In], MarshalAs(UnmanagedType.BStr)> ByVal Str As String) As Boolean
End Interface

Public Interface IAutoSeriennummern
    Inherits IAutoBase
    <DispId(1)> Function CheckupDuplicates(<[In]> ByVal DeleteDuplicates As Boolean) As <MarshalAs(UnmanagedType.BStr)> String
    <DispId(2)> Function Add(<[In], MarshalAs(UnmanagedType.BStr)> ByVal Number As String) As Integer
    <DispId(3)> Sub Delete(<[In]> ByVal Index As Integer)
    ''' <summary>
    ''' Count is declared as a function, not a property, so callers write Count() and late-bound
    ''' callers invoke it as a method.
    ''' </summary>
    <DispId(4)> Function Count() As Integer
    ''' <summary>
    ''' The parameter named Count is NrAtPos's own argument and has nothing to do with the Count
    ''' method at DispId 4.
    ''' </summary>
    <DispId(5)> Function NrAtPos(<[In]> ByVal Count As Integer) As <MarshalAs(UnmanagedType.BStr)> String
    <DispId(6)> Sub Pack(<[In]> ByVal Sort As Boolean, <[In]> ByVal Pack As Boolean)
    <DispId(7)> Sub Clear()
End Interface

Public Interface IAutoRunningInstance
    Inherits IAutoBase
    ''' <summary>
    ''' DataObject goes over as a raw IUnknown pointer, so any COM object can be passed even if it
    ''' does not support IDispatch.
    ''' </summary>
    <DispId(1)> Sub PerformDrop(<[In], MarshalAs(UnmanagedType.IUnknown)> ByVal DataObject As Object, <[In]> ByVal Effect As Integer)
End Interface

Public Interface IAutoSpecialDebug
    Inherits IAutoBase
    <DispId(1)> Function GetAppProcessId() As UInteger
    ''' <summary>
    ''' For an Object, UnmanagedType.Struct means a VARIANT, so the VARIANT type follows the .NET
    ''' type passed: a String becomes VT_BSTR and an Integer becomes VT_I4.
    ''' </summary>
    <DispId(2)> Function HatExtension(<[In], MarshalAs(UnmanagedType.Struct)> ByVal Name As Object) As Boolean
    <DispId(3)> Function ExtensionName(<[In]> ByVal Value As Integer) As <MarshalAs(UnmanagedType.BStr)> String
    ''' <summary>
    ''' Flags and HilfeKz are VARIANTs like Name above, while MeldString and HilfeKeyWord are BSTRs.
    ''' </summary>
    <DispId(4)> Function MMeld(<[In], MarshalAs(UnmanagedType.Struct)> ByVal Flags As Object, <[In], MarshalAs(UnmanagedType.BStr)> ByVal MeldString As String, <[In], MarshalAs(UnmanagedType.Struct)> ByVal HilfeKz As Object, <[In], MarshalAs(UnmanagedType.BStr)> ByVal HilfeKeyWord As String) As Integer
End Interface

''' <summary>
''' The DispIds start at 301 and jump to 309 after GetPreis.
''' </summary>
Public Interface IAutoSpecialAdrSpezPr
    Inherits IAutoBase
    <DispId(301)> Function GetPreis(<[In], MarshalAs(UnmanagedType.BStr)> ByVal aArtNr As String) As Double
    <DispId(309)> Property AdrNr() As <MarshalAs(UnmanagedType.BStr)> String
    <DispId(310)> Property Menge() As Double
    <DispId(311)> Property Einheit() As <MarshalAs(UnmanagedType.BStr)> String
    ''' <summary>
    ''' Date is marshalled as a COM DATE, the OLE Automation date held as a Double.
    ''' </summary>
    <DispId(312)> Property Datum() As Date
    <DispId(313)> Property AdrRab() As Double
    <DispId(314)> Property Waehrung() As <MarshalAs(UnmanagedType.BStr)> String
    <DispId(315)> Property InklSteuer() As Boolean
End Interface

''' <summary>
''' The list of table descriptions. Item (the default member) finds one by name.
''' </summary>
Public Interface IAutoDataSetInfos
    Inherits IAutoBase
    Inherits System.Collections.IEnumerable
    <DispId(1)> ReadOnly Property Count() As Integer
    ''' <summary>
    ''' Overloads hides the inherited IEnumerable.GetEnumerator; the *Infos classes implement both
    ''' with a single method, so For Each and the COM enumerator reach the same call.
    ''' </summary>
    <DispId(-4), TypeLibFunc(TypeLibFuncFlags.FRestricted)> Overloads Function GetEnumerator() As System.Collections.IEnumerator
    <DispId(2)> ReadOnly Property Values(<[In], MarshalAs(UnmanagedType.BStr)> ByVal Name As String) As <MarshalAs(UnmanagedType.Struct)> Object
End Interface

Public Interface IAutoFieldInfos
    Inherits IAutoBase
    Inherits System.Collections.IEnumerable
    <DispId(1)> ReadOnly Property Count() As Integer
    <DispId(-4), TypeLibFunc(TypeLibFuncFlags.FRestricted)> Overloads Function GetEnumerator() As System.Collections.IEnumerator
End Interface

''' <summary>
''' This has the same Count and DispId -4 enumerator as IAutoFieldInfos, and because it inherits
''' IEnumerable, For Each works on a reference of this type.
''' </summary>
Public Interface IAutoNestedDataSetInfos
    Inherits IAutoBase
    Inherits System.Collections.IEnumerable
    <DispId(1)> ReadOnly Property Count() As Integer
    <DispId(-4), TypeLibFunc(TypeLibFuncFlags.FRestricted)> Overloads Function GetEnumerator() As System.Collections.IEnumerator
End Interface
End Namespace
