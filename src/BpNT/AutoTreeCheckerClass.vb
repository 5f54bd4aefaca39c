' Declares a managed proxy for a COM coclass with two methods, SetAllTo taking one Boolean and a
' parameterless Save, whose empty InternalCall bodies forward each call to the native object.
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices

Namespace BpNT
<ComImport(), Guid("34397593-2886-11D3-B9FC-004005232B30"), ClassInterface(ClassInterfaceType.None), ComVisible(True)> _
Public Class AutoTreeCheckerClass
    Implements IAutoTreeChecker, AutoTreeChecker

    <MethodImpl(MethodImplOptions.InternalCall), DispId(1)> _
    Public Overridable Sub SetAllTo(<[In]()> ByVal Value As Boolean) Implements IAutoTreeChecker.SetAllTo
    End Sub

    <MethodImpl(MethodImplOptions.InternalCall), DispId(3)> _
    Public Overridable Sub Save() Implements IAutoTreeChecker.Save
    End Sub
End Class
End Namespace
