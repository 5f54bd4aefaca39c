' Adds BucheLagerplatzbewegungsvorschlag to the COM contract on top of IAutoVorgang5, with all
' earlier members redeclared first in their previous order. A caller holding the object as this
' type can reach every older member through it without casting back to an earlier version.
Imports BpNT
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices

Namespace BpNT
''' <summary>
''' Attribute order differs from the sibling files but has no effect; only the Guid value identifies
''' the interface.
''' </summary>
<ComImport, TypeLibType(TypeLibTypeFlags.FDual Or TypeLibTypeFlags.FDispatchable), Guid("735706D4-4DC9-45B7-8F09-E63AE9E43F7C"), ComVisible(True)> _
Public Interface IAutoVorgang6
    Inherits IAutoVorgang5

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
    <MethodImpl(MethodImplOptions.InternalCall), DispId(403)> Function PossibleStorno() As <MarshalAs(UnmanagedType.BStr)> String
    <MethodImpl(MethodImplOptions.InternalCall), DispId(404)> Function PossibleStornoStrings() As <MarshalAs(UnmanagedType.Interface)> IAutoStrings
    ''' <summary>
    ''' These four calls take no input and return nothing, so their order of use is up to the caller
    ''' and no result comes back through the interface.
    ''' </summary>
    <MethodImpl(MethodImplOptions.InternalCall), DispId(501)> Sub CalculateRabatt()
    <MethodImpl(MethodImplOptions.InternalCall), DispId(502)> Sub CalculateSteuer()
    <MethodImpl(MethodImplOptions.InternalCall), DispId(503)> Sub CalculateWaehrung()
    <MethodImpl(MethodImplOptions.InternalCall), DispId(504)> Sub CalculatePreis()
    <MethodImpl(MethodImplOptions.InternalCall), DispId(601)> Sub CalculateFracht()
    ''' <summary>
    ''' Takes one Boolean input and returns a Boolean result, as Buchen and Stornieren do. A failing
    ''' HRESULT from the object still throws instead of returning False.
    ''' </summary>
    <MethodImpl(MethodImplOptions.InternalCall), DispId(701)> Function BucheLagerplatzbewegungsvorschlag(<[In]> ByVal Erzeugen As Boolean) As Boolean

End Interface
End Namespace
