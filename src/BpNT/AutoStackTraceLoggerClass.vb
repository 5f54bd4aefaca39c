' Declares a managed proxy for a COM coclass with a single method, Stop, which InternalCall
' forwards to the native object; both Boolean flags go in by value and the result comes back as a
' BSTR string.
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices

Namespace BpNT
<ComImport(), ClassInterface(ClassInterfaceType.None), Guid("6FE1589B-C787-4150-A454-DFC3225E040B"), ComVisible(True)> _
Public Class AutoStackTraceLoggerClass
    Implements IAutoStackTraceLogger, AutoStackTraceLogger

    <MethodImpl(MethodImplOptions.InternalCall), DispId(301)> _
    Public Overridable Function [Stop](<[In]()> ByVal aTextInResult As Boolean, <[In]()> ByVal aTextOutput As Boolean) As <MarshalAs(UnmanagedType.BStr)> String Implements IAutoStackTraceLogger.[Stop]
    End Function
End Class
End Namespace
