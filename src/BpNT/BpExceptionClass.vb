' Declares a managed proxy for a COM coclass with three read-only properties, two strings and one
' unsigned 32-bit number, plus a parameterless Reset. Every accessor is an empty InternalCall
' stub, so each read fetches the current value from the native object.
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices

Namespace BpNT
<ComImport(), ClassInterface(ClassInterfaceType.None), Guid("541139A3-A85A-4C2F-A1E5-2339115CE6D6"), ComVisible(True)> _
Public Class BpExceptionClass
    Implements IBpException, BpException

    <DispId(201)> _
    Public Overridable ReadOnly Property Message As <MarshalAs(UnmanagedType.BStr)> String Implements IBpException.Message
        <MethodImpl(MethodImplOptions.InternalCall)> _
        Get
        End Get
    End Property

    ''' <summary>
    ''' ErrorCode is UInteger, so values at or above 2^31 stay positive instead of turning negative
    ''' as they would in an Integer.
    ''' </summary>
    <DispId(202)> _
    Public Overridable ReadOnly Property ErrorCode As UInteger Implements IBpException.ErrorCode
        <MethodImpl(MethodImplOptions.InternalCall)> _
        Get
        End Get
    End Property

    <DispId(203)> _
    Public Overridable ReadOnly Property ExceptionClass As <MarshalAs(UnmanagedType.BStr)> String Implements IBpException.ExceptionClass
        <MethodImpl(MethodImplOptions.InternalCall)> _
        Get
        End Get
    End Property

    <MethodImpl(MethodImplOptions.InternalCall), DispId(204)> _
    Public Overridable Sub Reset() Implements IBpException.Reset
    End Sub
End Class
End Namespace
