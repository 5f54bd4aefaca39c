' Declares a chain of six versioned dual COM interfaces, each inheriting the previous one and
' adding members at its end. COM interop lays out a vtable only from the members declared in the
' interface itself. For that reason, each derived interface repeats the members it carries over
' with Shadows, in the same order and with the same DispIds, before its new ones. Early-bound
' calls use the vtable slot and late-bound calls use the DispId, and both reach the same native
' method only while order and numbers stay aligned.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic

Namespace BpNT
''' <summary>
''' FDual together with FDispatchable makes the interface callable both through its vtable and
''' through IDispatch. The Guid is the IID the runtime requests when a COM object is cast to this
''' interface.
''' </summary>
<System.Runtime.InteropServices.ComImport(), _
 System.Runtime.InteropServices.Guid("9D34D2D4-A87D-4399-92DA-9BC3ACEE9053"), _
 System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDual Or System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable), _
 System.Runtime.InteropServices.ComVisible(True)> _
Public Interface IAutoAppObject
    Inherits BpNT.IAutoBase
    ''' <summary>
    ''' Application and Parent return interface pointers marshaled as UnmanagedType.Interface, so
    ''' each is wrapped in a runtime callable wrapper typed to the declared interface rather than
    ''' returned as a VARIANT.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1000)> _
    ReadOnly Property Application() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IAutoApplication
    <System.Runtime.InteropServices.DispId(1001)> _
    ReadOnly Property Parent() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IAutoBase
    ''' <summary>
    ''' GetAppProcessId returns an unsigned 32-bit value and follows the two properties, and every
    ''' later version keeps it in that same relative position.
    ''' </summary>
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), _
     System.Runtime.InteropServices.DispId(1)> _
    Function GetAppProcessId() As UInteger
End Interface

''' <summary>
''' The second version adds only GetAppVar. Its IID differs from that of IAutoAppObject, so code
''' that needs GetAppVar must cast to this interface rather than to the base.
''' </summary>
<System.Runtime.InteropServices.ComImport(), _
 System.Runtime.InteropServices.Guid("05389CB7-7B52-4A8B-B769-C3E48D5B1EDC"), _
 System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDual Or System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable), _
 System.Runtime.InteropServices.ComVisible(True)> _
Public Interface IAutoAppObject2
    Inherits BpNT.IAutoAppObject
    ''' <summary>
    ''' These Shadows redeclarations reproduce the base interface's first three members in order.
    ''' Deleting or reordering them would move GetAppVar onto the wrong vtable slot.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1000)> _
    Shadows ReadOnly Property Application() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IAutoApplication
    <System.Runtime.InteropServices.DispId(1001)> _
    Shadows ReadOnly Property Parent() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IAutoBase
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), _
     System.Runtime.InteropServices.DispId(1)> _
    Shadows Function GetAppProcessId() As UInteger
    ''' <summary>
    ''' GetAppVar takes an AppVariablen value by value and returns an Object marshaled as
    ''' UnmanagedType.Struct, that is a VARIANT. The Object received is therefore a boxed value
    ''' whose runtime type depends on what the native side stores.
    ''' </summary>
    Function GetAppVar(<System.Runtime.InteropServices.In()> ByVal Variable As AppVariablen) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Object
End Interface

''' <summary>
''' The third version repeats Application, Parent and GetAppProcessId and then appends SetAccess.
''' GetAppVar is not among the repeated members, so this interface's own layout ends with SetAccess
''' after the three shared members.
''' </summary>
<System.Runtime.InteropServices.ComImport(), _
 System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDual Or System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable), _
 System.Runtime.InteropServices.Guid("BC825EA0-9B3B-444D-950F-5D4A561CDFCC"), _
 System.Runtime.InteropServices.ComVisible(True)> _
Public Interface IAutoAppObject3
    Inherits BpNT.IAutoAppObject2
    <System.Runtime.InteropServices.DispId(1000)> _
    Shadows ReadOnly Property Application() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IAutoApplication
    <System.Runtime.InteropServices.DispId(1001)> _
    Shadows ReadOnly Property Parent() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IAutoBase
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), _
     System.Runtime.InteropServices.DispId(1)> _
    Shadows Function GetAppProcessId() As UInteger
    ''' <summary>
    ''' SetAccess passes a path string as a BSTR and a UInteger Kind by value, and the code here
    ''' assigns no meaning to Kind's values.
    ''' </summary>
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), _
     System.Runtime.InteropServices.DispId(401)> _
    Sub SetAccess(<System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal FullPath As String, <System.Runtime.InteropServices.In()> ByVal Kind As UInteger)
End Interface

''' <summary>
''' The fourth version repeats the four members of IAutoAppObject3, SetAccess included, and appends
''' SetDebugLLToFile.
''' </summary>
<System.Runtime.InteropServices.ComImport(), _
 System.Runtime.InteropServices.Guid("BAB17188-E38E-443E-92B1-DBBE6B4B993B"), _
 System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDual Or System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable), _
 System.Runtime.InteropServices.ComVisible(True)> _
Public Interface IAutoAppObject4
    Inherits BpNT.IAutoAppObject3
    <System.Runtime.InteropServices.DispId(1000)> _
    Shadows ReadOnly Property Application() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IAutoApplication
    <System.Runtime.InteropServices.DispId(1001)> _
    Shadows ReadOnly Property Parent() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IAutoBase
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), _
     System.Runtime.InteropServices.DispId(1)> _
    Shadows Function GetAppProcessId() As UInteger
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), _
     System.Runtime.InteropServices.DispId(401)> _
    Shadows Sub SetAccess(<System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal FullPath As String, <System.Runtime.InteropServices.In()> ByVal Kind As UInteger)
    ''' <summary>
    ''' SetDebugLLToFile takes one Boolean by value and returns nothing, so a caller cannot learn
    ''' from this call whether the setting took effect.
    ''' </summary>
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), _
     System.Runtime.InteropServices.DispId(501)> _
    Sub SetDebugLLToFile(<System.Runtime.InteropServices.In()> ByVal aValue As Boolean)
End Interface

''' <summary>
''' The fifth version repeats the five members of IAutoAppObject4 in the same order and appends two
''' methods with DispIds 601 and 602.
''' </summary>
<System.Runtime.InteropServices.ComImport(), _
 System.Runtime.InteropServices.Guid("058A1176-4A9F-4F20-B968-176E3A8BD3D5"), _
 System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDual Or System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable), _
 System.Runtime.InteropServices.ComVisible(True)> _
Public Interface IAutoAppObject5
    Inherits BpNT.IAutoAppObject4
    <System.Runtime.InteropServices.DispId(1000)> _
    Shadows ReadOnly Property Application() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IAutoApplication
    <System.Runtime.InteropServices.DispId(1001)> _
    Shadows ReadOnly Property Parent() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IAutoBase
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), _
     System.Runtime.InteropServices.DispId(1)> _
    Shadows Function GetAppProcessId() As UInteger
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), _
     System.Runtime.InteropServices.DispId(401)> _
    Shadows Sub SetAccess(<System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal FullPath As String, <System.Runtime.InteropServices.In()> ByVal Kind As UInteger)
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), _
     System.Runtime.InteropServices.DispId(501)> _
    Shadows Sub SetDebugLLToFile(<System.Runtime.InteropServices.In()> ByVal aValue As Boolean)
    ''' <summary>
    ''' ProgrammEinrichtung takes no arguments and returns nothing, so its outcome shows only
    ''' through other members or as an exception raised from a failure HRESULT.
    ''' </summary>
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), _
     System.Runtime.InteropServices.DispId(601)> _
    Sub ProgrammEinrichtung()
    ''' <summary>
    ''' ProgrammWartung passes aMandantNr as a BSTR string, not as a number, so any leading zeros or
    ''' formatting in it reach the native side unchanged.
    ''' </summary>
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), _
     System.Runtime.InteropServices.DispId(602)> _
    Sub ProgrammWartung(<System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal aMandantNr As String)
End Interface

''' <summary>
''' The sixth version repeats the seven members of IAutoAppObject5 and appends one Boolean function
''' at DispId 701. A published COM interface keeps a fixed IID and layout, so additions go into a
''' new derived interface like this one rather than into an existing one.
''' </summary>
<System.Runtime.InteropServices.ComImport(), _
 System.Runtime.InteropServices.Guid("9E4EAC9B-B7FC-461A-8634-2BF011BC29DA"), _
 System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDual Or System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable), _
 System.Runtime.InteropServices.ComVisible(True)> _
Public Interface IAutoAppObject6
    Inherits BpNT.IAutoAppObject5
    ''' <summary>
    ''' Application keeps DispId 1000 and Parent keeps 1001 in every version, so a late-bound call
    ''' by DispId reaches the same property whichever interface the caller holds.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1000)> _
    Shadows ReadOnly Property Application() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IAutoApplication
    <System.Runtime.InteropServices.DispId(1001)> _
    Shadows ReadOnly Property Parent() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IAutoBase
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), _
     System.Runtime.InteropServices.DispId(1)> _
    Shadows Function GetAppProcessId() As UInteger
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), _
     System.Runtime.InteropServices.DispId(401)> _
    Shadows Sub SetAccess(<System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal FullPath As String, <System.Runtime.InteropServices.In()> ByVal Kind As UInteger)
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), _
     System.Runtime.InteropServices.DispId(501)> _
    Shadows Sub SetDebugLLToFile(<System.Runtime.InteropServices.In()> ByVal aValue As Boolean)
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), _
     System.Runtime.InteropServices.DispId(601)> _
    Shadows Sub ProgrammEinrichtung()
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), _
     System.Runtime.InteropServices.DispId(602)> _
    Shadows Sub ProgrammWartung(<System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal aMandantNr As String)
    ''' <summary>
    ''' HatZahlungsverkehrMitBetragUndKtoNr returns a Boolean computed natively on each call and
    ''' fills the last slot, the only one this version adds.
    ''' </summary>
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), _
     System.Runtime.InteropServices.DispId(701)> _
    Function HatZahlungsverkehrMitBetragUndKtoNr() As Boolean
End Interface
End Namespace
