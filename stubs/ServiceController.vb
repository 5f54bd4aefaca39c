' Stand-in for the Windows service manager's ServiceController (System.ServiceProcess), which
' Mono does not implement on Linux. A service is installed when the registry key where Windows
' lists services, HKLM\SYSTEM\CurrentControlSet\Services\<name>, exists; its state is that key's
' value "Status" (one of ServiceControllerStatus, Running when the value is missing).
Imports Microsoft.Win32

Namespace System.ServiceProcess
Public Enum ServiceControllerStatus
    Stopped = 1
    StartPending = 2
    StopPending = 3
    Running = 4
    ContinuePending = 5
    PausePending = 6
    Paused = 7
End Enum

Public Class ServiceController

    Private ReadOnly Dienstname As String

    Public Sub New(ByVal name As String)
        Dienstname = name
    End Sub

    ''' <summary>
    ''' Throws InvalidOperationException when the service is not installed.
    ''' </summary>
    Public ReadOnly Property Status As ServiceControllerStatus
        Get
            Using Schluessel As RegistryKey = Registry.LocalMachine.OpenSubKey("SYSTEM\CurrentControlSet\Services\" & Dienstname)
                If Schluessel Is Nothing Then
                    Throw New InvalidOperationException("Service " & Dienstname & " was not found on computer '.'.")
                End If
                Return CType(CInt(Schluessel.GetValue("Status", ServiceControllerStatus.Running)), ServiceControllerStatus)
            End Using
        End Get
    End Property

    Public Sub Close()
    End Sub
End Class
End Namespace
