' Declares a COM interface that .NET code uses to drive an object implemented outside the runtime.
' Early-bound calls go through the COM vtable, and late-bound callers reach the same members
' through IDispatch by DispId. The interface inherits IAutoVorgang3 yet redeclares its members,
' because a ComImport interface's vtable holds only the members listed in it. The order of
' declarations here must therefore match the native layout.
Imports BpNT
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices

Namespace BpNT
''' <summary>
''' The Guid is the interface ID passed to QueryInterface when a COM object is cast to this type; if
''' the object does not support it, the cast throws InvalidCastException.
''' </summary>
<ComImport, Guid("6A9E4878-E9F2-4813-A86D-CB5D2F6E2ABF"), TypeLibType(TypeLibTypeFlags.FDual Or TypeLibTypeFlags.FDispatchable), ComVisible(True)> _
Public Interface IAutoVorgang4
    Inherits IAutoVorgang3

    ' Properties:
    <DispId(1000)> ReadOnly Property Application() As <MarshalAs(UnmanagedType.Interface)> IAutoApplication
    <DispId(1001)> ReadOnly Property Parent() As <MarshalAs(UnmanagedType.Interface)> IAutoBase

    ' Methods:
    <MethodImpl(MethodImplOptions.InternalCall), DispId(1)> Sub Append(<[In]> ByVal VorgangsArt As Integer, <[In], MarshalAs(UnmanagedType.BStr)> ByVal AdressNr As String)
    ''' <summary>
    ''' Post, Cancel and Edit return nothing, so a failing HRESULT from the object surfaces to the
    ''' caller as an exception rather than as a result.
    ''' </summary>
    <MethodImpl(MethodImplOptions.InternalCall), DispId(3)> Sub Post()
    <MethodImpl(MethodImplOptions.InternalCall), DispId(4)> Sub Cancel()
    <MethodImpl(MethodImplOptions.InternalCall), DispId(6)> Sub Edit(<[In], MarshalAs(UnmanagedType.BStr)> ByVal BelegNr As String)
    <MethodImpl(MethodImplOptions.InternalCall), DispId(401)> Function Buchen() As Boolean
    <MethodImpl(MethodImplOptions.InternalCall), DispId(402)> Function Stornieren(<[In]> ByVal Archiv As Boolean, <[In]> ByVal Gutschrift As Boolean, <[In]> ByVal GutschriftArt As Integer) As Boolean
    <MethodImpl(MethodImplOptions.InternalCall), DispId(403)> Function PossibleStorno() As <MarshalAs(UnmanagedType.BStr)> String
    <MethodImpl(MethodImplOptions.InternalCall), DispId(404)> Function PossibleStornoStrings() As <MarshalAs(UnmanagedType.Interface)> IAutoStrings
    <MethodImpl(MethodImplOptions.InternalCall), DispId(501)> Sub CalculateRabatt()
    <MethodImpl(MethodImplOptions.InternalCall), DispId(502)> Sub CalculateSteuer()
    <MethodImpl(MethodImplOptions.InternalCall), DispId(503)> Sub CalculateWaehrung()
    <MethodImpl(MethodImplOptions.InternalCall), DispId(504)> Sub CalculatePreis()

End Interface
End Namespace
