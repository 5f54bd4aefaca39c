' Declares a managed proxy for a COM string-list coclass in which every method and accessor has an
' empty body marked InternalCall. List contents, counts and any file or stream I/O therefore live
' in the native object, and each call is a COM round trip. Strings cross as BSTRs, indexes as
' 32-bit Integers and stream arguments as IUnknown pointers. The DispIds give late-bound callers
' fixed numbers, and because no member uses PreserveSig, any failure HRESULT from the native side
' reaches .NET as an exception from the call.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic

Namespace BpNT
''' <summary>
''' The Guid is the CLSID used when this class is created with New. ClassInterfaceType.None exposes
''' no class interface, so callers go through IAutoStrings or AutoStrings.
''' </summary>
<System.Runtime.InteropServices.ComImport(), _
 System.Runtime.InteropServices.Guid("B712EDF7-2D21-11D3-BA01-004005232B30"), _
 System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None), _
 System.Runtime.InteropServices.ComVisible(True)> _
Public Class AutoStringsClass
    Implements IAutoStrings, AutoStrings

    ''' <summary>
    ''' Add takes one string and returns an Integer produced natively. The .NET side adds no checks,
    ''' so a Nothing argument is passed on as a null BSTR.
    ''' </summary>
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), _
     System.Runtime.InteropServices.DispId(1)> _
    Public Overridable Function Add(<System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal s As String) As Integer Implements IAutoStrings.Add
    End Function

    ''' <summary>
    ''' Append takes the same single string as Add but returns no value to the caller.
    ''' </summary>
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), _
     System.Runtime.InteropServices.DispId(2)> _
    Public Overridable Sub Append(<System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal s As String) Implements IAutoStrings.Append
    End Sub

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), _
     System.Runtime.InteropServices.DispId(4)> _
    Public Overridable Sub Clear() Implements IAutoStrings.Clear
    End Sub

    ''' <summary>
    ''' Index is passed by value with no range check here, so an index the native list rejects comes
    ''' back as an exception rather than as a return code.
    ''' </summary>
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), _
     System.Runtime.InteropServices.DispId(5)> _
    Public Overridable Sub Delete(<System.Runtime.InteropServices.In()> ByVal Index As Integer) Implements IAutoStrings.Delete
    End Sub

    ''' <summary>
    ''' Exchange and Move both take two Integer positions by value and return nothing, so their
    ''' outcome can only be observed afterwards through Strings or Count.
    ''' </summary>
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), _
     System.Runtime.InteropServices.DispId(6)> _
    Public Overridable Sub Exchange(<System.Runtime.InteropServices.In()> ByVal Index1 As Integer, <System.Runtime.InteropServices.In()> ByVal Index2 As Integer) Implements IAutoStrings.Exchange
    End Sub

    ''' <summary>
    ''' IndexOf and IndexOfName return an Integer from the native side, and the value that signals
    ''' no match is decided natively.
    ''' </summary>
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), _
     System.Runtime.InteropServices.DispId(7)> _
    Public Overridable Function IndexOf(<System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal s As String) As Integer Implements IAutoStrings.IndexOf
    End Function

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), _
     System.Runtime.InteropServices.DispId(8)> _
    Public Overridable Function IndexOfName(<System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal Name As String) As Integer Implements IAutoStrings.IndexOfName
    End Function

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), _
     System.Runtime.InteropServices.DispId(9)> _
    Public Overridable Sub Insert(<System.Runtime.InteropServices.In()> ByVal Index As Integer, <System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal s As String) Implements IAutoStrings.Insert
    End Sub

    ''' <summary>
    ''' LoadFromFile and SaveToFile pass only the path string, and opening, reading and writing the
    ''' file all happen inside the native object.
    ''' </summary>
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), _
     System.Runtime.InteropServices.DispId(10)> _
    Public Overridable Sub LoadFromFile(<System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal FileName As String) Implements IAutoStrings.LoadFromFile
    End Sub

    ''' <summary>
    ''' The Stream argument is marshaled as an IUnknown pointer, so whatever object is passed
    ''' reaches the native side as a COM interface rather than as a managed reference. SaveToStream
    ''' works the same way.
    ''' </summary>
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), _
     System.Runtime.InteropServices.DispId(11)> _
    Public Overridable Sub LoadFromStream(<System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IUnknown)> ByVal Stream As Object) Implements IAutoStrings.LoadFromStream
    End Sub

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), _
     System.Runtime.InteropServices.DispId(12)> _
    Public Overridable Sub Move(<System.Runtime.InteropServices.In()> ByVal CurIndex As Integer, <System.Runtime.InteropServices.In()> ByVal NewIndex As Integer) Implements IAutoStrings.Move
    End Sub

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), _
     System.Runtime.InteropServices.DispId(13)> _
    Public Overridable Sub SaveToFile(<System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal FileName As String) Implements IAutoStrings.SaveToFile
    End Sub

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), _
     System.Runtime.InteropServices.DispId(14)> _
    Public Overridable Sub SaveToStream(<System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IUnknown)> ByVal Stream As Object) Implements IAutoStrings.SaveToStream
    End Sub

    ''' <summary>
    ''' Capacity is read and written through separate native accessors that share DispId 15 as
    ''' property get and put, and the setter's Integer goes in by value.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(15)> _
    Public Overridable Property Capacity() As Integer Implements IAutoStrings.Capacity
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)> _
        Get
        End Get
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)> _
        Set(<System.Runtime.InteropServices.In()> ByVal value As Integer)
        End Set
    End Property

    <System.Runtime.InteropServices.DispId(16)> _
    Public Overridable Property CommaText() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String Implements IAutoStrings.CommaText
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)> _
        Get
        End Get
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)> _
        Set(<System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal value As String)
        End Set
    End Property

    ''' <summary>
    ''' Count has only a getter, so the number can be read but never assigned from .NET.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(17)> _
    Public Overridable ReadOnly Property Count() As Integer Implements IAutoStrings.Count
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)> _
        Get
        End Get
    End Property

    ''' <summary>
    ''' Values is a parameterized property whose accessors both take Name as an extra BSTR argument.
    ''' VB code therefore reads and writes it as Values(name), with Name sent on every call.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(20)> _
    Public Overridable Property Values(<System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal Name As String) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String Implements IAutoStrings.Values
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)> _
        Get
        End Get
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)> _
        Set(<System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal Value As String)
        End Set
    End Property

    ''' <summary>
    ''' Strings is indexed by an Integer, and both accessors carry FDefaultCollelem, which marks it
    ''' in the type library as the default collection-element accessor for this list.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(21)> _
    Public Overridable Property Strings(<System.Runtime.InteropServices.In()> ByVal Index As Integer) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String Implements IAutoStrings.Strings
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), _
         System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FDefaultCollelem)> _
        Get
        End Get
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), _
         System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FDefaultCollelem)> _
        Set(<System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal Value As String)
        End Set
    End Property

    ''' <summary>
    ''' Text, like CommaText, is a single BSTR read and written through native accessors, and how it
    ''' relates to the indexed Strings is defined entirely on the COM side.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(22)> _
    Public Overridable Property Text() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String Implements IAutoStrings.Text
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)> _
        Get
        End Get
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)> _
        Set(<System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal value As String)
        End Set
    End Property

    ''' <summary>
    ''' Save takes no arguments, unlike SaveToFile and SaveToStream, so where it writes is
    ''' determined by the native object's own state.
    ''' </summary>
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), _
     System.Runtime.InteropServices.DispId(23)> _
    Public Overridable Sub Save() Implements IAutoStrings.Save
    End Sub
End Class
End Namespace
