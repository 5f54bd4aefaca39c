' Declares a managed proxy for a hidden COM coclass whose methods and single string property all
' run in the native object through InternalCall. No state is kept in .NET, so any required order
' among Reset, Add, AddString and Abbruch is enforced, if at all, by the COM side.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic

Namespace BpNT
''' <summary>
''' FHidden marks the coclass as hidden in the type library, so object browsers do not list it, yet
''' New still creates it from this Guid.
''' </summary>
<System.Runtime.InteropServices.ComImport(), _
 System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None), _
 System.Runtime.InteropServices.Guid("9DF84F73-B967-11D4-AFF3-00C026283F7F"), _
 System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden), _
 System.Runtime.InteropServices.ComVisible(True)> _
Public Class AutoWaitClass
    Implements IAutoWait, AutoWait

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), _
     System.Runtime.InteropServices.DispId(1)> _
    Public Overridable Sub Add() Implements IAutoWait.Add
    End Sub

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), _
     System.Runtime.InteropServices.DispId(2)> _
    Public Overridable Sub AddString(<System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal s As String) Implements IAutoWait.AddString
    End Sub

    ''' <summary>
    ''' Abbruch takes no arguments and returns a Boolean computed natively on every call, so polling
    ''' it in a loop costs one COM round trip per check.
    ''' </summary>
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), _
     System.Runtime.InteropServices.DispId(3)> _
    Public Overridable Function Abbruch() As Boolean Implements IAutoWait.Abbruch
    End Function

    ''' <summary>
    ''' lbl1 is read and written through two native accessors that share DispId 4 as property get
    ''' and put, with the string marshaled as a BSTR each way.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(4)> _
    Public Overridable Property lbl1() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String Implements IAutoWait.lbl1
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)> _
        Get
        End Get
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)> _
        Set(<System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal value As String)
        End Set
    End Property

    ''' <summary>
    ''' Reset sends an Integer and a BSTR together in one call, and both are passed by value, so the
    ''' caller's variables are left unchanged.
    ''' </summary>
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), _
     System.Runtime.InteropServices.DispId(5)> _
    Public Overridable Sub Reset(<System.Runtime.InteropServices.In()> ByVal Max As Integer, <System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal s As String) Implements IAutoWait.Reset
    End Sub
End Class
End Namespace
