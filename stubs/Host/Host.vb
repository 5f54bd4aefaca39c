' Stand-in for the ERP host program. Its only job here is what its installer does on Windows: run
' with /regserver, it registers itself as the automation server (the class and type library keys
' with its path, and the program path that the version check reads) and, standing in for the
' system too, enters the two services that the check asks for, running, where the
' ServiceController stand-in finds them.
Imports Microsoft.Win32

Module Host
    Function Main(ByVal args() As String) As Integer
        If args.Length <> 1 OrElse args(0).ToLower <> "/regserver" Then
            Console.WriteLine("Aufruf: Host.exe /regserver")
            Return 1
        End If
        Dim Pfad As String = Reflection.Assembly.GetExecutingAssembly().Location
        Registry.ClassesRoot.CreateSubKey("BpNT.Application\Clsid").Close()
        Registry.LocalMachine.CreateSubKey("SOFTWARE\Classes\BpNT.Application\Clsid").Close()
        Using Schluessel As RegistryKey = Registry.ClassesRoot.CreateSubKey("TypeLib\{C74FB8F0-A6EF-11D2-B95E-004005232B30}\1.0\0\win32")
            Schluessel.SetValue("", Pfad)
        End Using
        Using Schluessel As RegistryKey = Registry.LocalMachine.CreateSubKey("SOFTWARE\microtech\Buero Plus\NexT")
            Schluessel.SetValue("Programmpfad", Pfad)
        End Using
        For Each Dienst As String In {"DCOMLAUNCH", "BueroPlusServer"}
            Using Schluessel As RegistryKey = Registry.LocalMachine.CreateSubKey("SYSTEM\CurrentControlSet\Services\" & Dienst)
                Schluessel.SetValue("Status", 4)
            End Using
        Next
        Return 0
    End Function
End Module
