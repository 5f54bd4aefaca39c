' The newest contract in the chain adds CopyFromArchiv after every member of IAutoVorgang7, and
' those members are restated in the same order. The region only groups the members declared in
' this interface and does not affect compilation or layout. Code that needs CopyFromArchiv must
' cast the COM object to this type. That cast succeeds only if the object answers QueryInterface
' for this Guid.
Imports BpNT
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices

Namespace BpNT
<ComImport(), TypeLibType(TypeLibTypeFlags.FDual Or TypeLibTypeFlags.FDispatchable), Guid("C8B909CB-EA86-4FDB-9A0A-5ED16371FD0C"), ComVisible(True)> _
Public Interface IAutoVorgang8
    Inherits IAutoVorgang7

#Region "Own"
    ' Properties:
    <DispId(1000)> ReadOnly Property Application() As <MarshalAs(UnmanagedType.Interface)> IAutoApplication
    ''' <summary>
    ''' Application and Parent keep DispIds 1000 and 1001 across every version, so late-bound
    ''' callers using those ids work whichever interface they hold.
    ''' </summary>
    <DispId(1001)> ReadOnly Property Parent() As <MarshalAs(UnmanagedType.Interface)> IAutoBase

    ' Methods:
    <MethodImpl(MethodImplOptions.InternalCall), DispId(1)> Sub Append(<[In]> ByVal VorgangsArt As Integer, <[In], MarshalAs(UnmanagedType.BStr)> ByVal AdressNr As String)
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
    <MethodImpl(MethodImplOptions.InternalCall), DispId(601)> Sub CalculateFracht()
    <MethodImpl(MethodImplOptions.InternalCall), DispId(701)> Function BucheLagerplatzbewegungsvorschlag(<[In]> ByVal Erzeugen As Boolean) As Boolean
    ''' <summary>
    ''' The property sits between BucheLagerplatzbewegungsvorschlag and CopyFromArchiv exactly as in
    ''' IAutoVorgang7, so inserting anything above it would shift CopyFromArchiv's slot.
    ''' </summary>
    <DispId(901)> Property DoCalculateOnPost() As Boolean
    ''' <summary>
    ''' Both BelegNr and the return value are BSTRs: interop allocates the input for the call and
    ''' converts and frees the returned one. NewVogArt is passed by value as a 32-bit integer.
    ''' </summary>
    <MethodImpl(MethodImplOptions.InternalCall), DispId(1004)> Function CopyFromArchiv(<[In], MarshalAs(UnmanagedType.BStr)> ByVal BelegNr As String, <[In]> ByVal NewVogArt As Integer) As <MarshalAs(UnmanagedType.BStr)> String

#End Region

End Interface
End Namespace
