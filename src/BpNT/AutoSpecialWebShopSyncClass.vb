' Declares a managed proxy for a COM coclass that holds three string properties, with nothing
' stored on the .NET side. Each empty accessor carries InternalCall, so the runtime forwards every
' get and set to the native object and marshals the strings as BSTRs in both directions.
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices

Namespace BpNT
''' <summary>
''' ComImport with this Guid makes New create the COM object registered under that CLSID.
''' ClassInterfaceType.None leaves the members reachable only through the two implemented
''' interfaces.
''' </summary>
<ComImport(), ClassInterface(ClassInterfaceType.None), Guid("F89ED818-542C-47F7-890B-B3EA098015FE"), ComVisible(True)> _
Public Class AutoSpecialWebShopSyncClass
    Implements IAutoSpecialWebShopSync, AutoSpecialWebShopSync

    <DispId(1)> _
    Public Overridable Property FileName As <MarshalAs(UnmanagedType.BStr)> String Implements IAutoSpecialWebShopSync.FileName
        <MethodImpl(MethodImplOptions.InternalCall)> _
        Get
        End Get
        <MethodImpl(MethodImplOptions.InternalCall)> _
        Set(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal value As String)
        End Set
    End Property

    <DispId(2)> _
    Public Overridable Property DisplayCaption As <MarshalAs(UnmanagedType.BStr)> String Implements IAutoSpecialWebShopSync.DisplayCaption
        <MethodImpl(MethodImplOptions.InternalCall)> _
        Get
        End Get
        <MethodImpl(MethodImplOptions.InternalCall)> _
        Set(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal value As String)
        End Set
    End Property

    <DispId(3)> _
    Public Overridable Property Parameter As <MarshalAs(UnmanagedType.BStr)> String Implements IAutoSpecialWebShopSync.Parameter
        <MethodImpl(MethodImplOptions.InternalCall)> _
        Get
        End Get
        <MethodImpl(MethodImplOptions.InternalCall)> _
        Set(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal value As String)
        End Set
    End Property
End Class
End Namespace
