' Stand-in for System.Configuration.Install.ManagedInstallerClass (the engine of InstallUtil), compiled
' into ReminderSVR: Mono throws NotImplementedException for it, and the Windows service manager it
' registers services with can't be had here. InstallHelper registers (or with "/u" unregisters) each
' ServiceInstaller of the assembly's RunInstaller classes with the service-manager stand-in of
' stubs/ServiceController.vb: a file named after the service, holding the assembly's path, in its folder;
' unregistering stops the service first (TERM to the pid of its lock file).
Imports System.ComponentModel
Imports System.IO

Namespace Global.System.Configuration.Install
    Friend Class ManagedInstallerClass

        Public Shared Sub InstallHelper(args As String())
            Dim exe = args.Last, dir = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "mono-service")
            Directory.CreateDirectory(dir)
            For Each t In Reflection.Assembly.LoadFrom(exe).GetTypes.Where(Function(x) x.GetCustomAttributes(GetType(RunInstallerAttribute), False).Cast(Of RunInstallerAttribute).Any(Function(a) a.RunInstaller))
                For Each si In CType(Activator.CreateInstance(t), Installer).Installers.OfType(Of ServiceProcess.ServiceInstaller)
                    Dim lock = Path.Combine(dir, si.ServiceName & ".lock")
                    If Not args.Contains("/u") Then
                        File.WriteAllText(Path.Combine(dir, si.ServiceName), exe)
                    Else
                        ' As on Windows, a running service is stopped before it is removed.
                        If File.Exists(lock) Then Process.Start("kill", "-TERM " & File.ReadAllText(lock).Trim).WaitForExit()
                        File.Delete(Path.Combine(dir, si.ServiceName))
                    End If
                Next
            Next
        End Sub

    End Class
End Namespace
