' Extends IAutoVorgang6 with the read-write DoCalculateOnPost property and repeats all earlier
' members in unchanged order. The property is declared after BucheLagerplatzbewegungsvorschlag, so
' its getter and setter take the vtable slots that follow that method.
Imports BpNT
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices

Namespace BpNT
''' <summary>
''' ComImport() with parentheses is the same attribute as ComImport without them in the other files.
''' </summary>
<ComImport(), Guid("99F15304-480C-4407-ACCB-8F2D84BBF04F"), TypeLibType(TypeLibTypeFlags.FDual Or TypeLibTypeFlags.FDispatchable), ComVisible(True)> _
Public Interface IAutoVorgang7
    Inherits IAutoVorgang6

    ' Properties:
    <DispId(1000)> ReadOnly Property Application() As <MarshalAs(UnmanagedType.Interface)> IAutoApplication
    <DispId(1001)> ReadOnly Property Parent() As <MarshalAs(UnmanagedType.Interface)> IAutoBase

    ' Methods:
    <MethodImpl(MethodImplOptions.InternalCall), DispId(1)> Sub Append(<[In]> ByVal VorgangsArt As Integer, <[In], MarshalAs(UnmanagedType.BStr)> ByVal AdressNr As String)
    <MethodImpl(MethodImplOptions.InternalCall), DispId(3)> Sub Post()
    <MethodImpl(MethodImplOptions.InternalCall), DispId(4)> Sub Cancel()
    ''' <summary>
    ''' A Nothing string passed as BelegNr is marshaled as a null BSTR.
    ''' </summary>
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
    ''' This property has no MethodImpl attribute and has both a getter and a setter. In the dual
    ''' interface it maps to a get and a put under DispId 901, so late-bound callers read and write
    ''' it through that one id.
    ''' </summary>
    <DispId(901)> Property DoCalculateOnPost() As Boolean

End Interface
End Namespace
