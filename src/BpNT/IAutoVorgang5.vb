' Extends the same COM contract one step by restating every member of IAutoVorgang4 in the same
' order and adding CalculateFracht at the end. Keeping the inherited members first and unchanged
' keeps their vtable slots aligned with the native object, so new members can only be appended
' after them.
Imports BpNT
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices

Namespace BpNT
''' <summary>
''' The Guid differs from that of IAutoVorgang4, so a cast to this type succeeds only on objects
''' that also implement this newer contract.
''' </summary>
<ComImport, Guid("011E4594-49E0-443C-962F-352323404AE9"), TypeLibType(TypeLibTypeFlags.FDual Or TypeLibTypeFlags.FDispatchable), ComVisible(True)> _
Public Interface IAutoVorgang5
    Inherits IAutoVorgang4

    ' Properties:
    <DispId(1000)> ReadOnly Property Application() As <MarshalAs(UnmanagedType.Interface)> IAutoApplication
    <DispId(1001)> ReadOnly Property Parent() As <MarshalAs(UnmanagedType.Interface)> IAutoBase

    ' Methods:
    <MethodImpl(MethodImplOptions.InternalCall), DispId(1)> Sub Append(<[In]> ByVal VorgangsArt As Integer, <[In], MarshalAs(UnmanagedType.BStr)> ByVal AdressNr As String)
    <MethodImpl(MethodImplOptions.InternalCall), DispId(3)> Sub Post()
    <MethodImpl(MethodImplOptions.InternalCall), DispId(4)> Sub Cancel()
    <MethodImpl(MethodImplOptions.InternalCall), DispId(6)> Sub Edit(<[In], MarshalAs(UnmanagedType.BStr)> ByVal BelegNr As String)
    <MethodImpl(MethodImplOptions.InternalCall), DispId(401)> Function Buchen() As Boolean
    <MethodImpl(MethodImplOptions.InternalCall), DispId(402)> Function Stornieren(<[In]> ByVal Archiv As Boolean, <[In]> ByVal Gutschrift As Boolean, <[In]> ByVal GutschriftArt As Integer) As Boolean
    ''' <summary>
    ''' PossibleStorno returns a BSTR, which interop converts to String and releases;
    ''' PossibleStornoStrings returns the string list as an IAutoStrings interface pointer.
    ''' </summary>
    <MethodImpl(MethodImplOptions.InternalCall), DispId(403)> Function PossibleStorno() As <MarshalAs(UnmanagedType.BStr)> String
    <MethodImpl(MethodImplOptions.InternalCall), DispId(404)> Function PossibleStornoStrings() As <MarshalAs(UnmanagedType.Interface)> IAutoStrings
    <MethodImpl(MethodImplOptions.InternalCall), DispId(501)> Sub CalculateRabatt()
    ''' <summary>
    ''' The Calculate methods take no arguments and give no result to the caller; any effect stays
    ''' inside the COM object.
    ''' </summary>
    <MethodImpl(MethodImplOptions.InternalCall), DispId(502)> Sub CalculateSteuer()
    <MethodImpl(MethodImplOptions.InternalCall), DispId(503)> Sub CalculateWaehrung()
    <MethodImpl(MethodImplOptions.InternalCall), DispId(504)> Sub CalculatePreis()
    ''' <summary>
    ''' Declared last so its slot follows CalculatePreis; DispId 601 lies outside the 501 to 504
    ''' range and must not repeat any other DispId in this interface.
    ''' </summary>
    <MethodImpl(MethodImplOptions.InternalCall), DispId(601)> Sub CalculateFracht()

End Interface
End Namespace
