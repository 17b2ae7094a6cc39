Imports System.ComponentModel
Imports System.Configuration.Install
Imports System.ServiceProcess

''' <summary>
''' What "ReminderSVR.exe /install" registers with the service manager: the service NomServei,
''' run as LocalSystem.
''' </summary>
<RunInstaller(True)>
Public Class ProjectInstaller
    Inherits Installer

    Public Sub New()
        Installers.Add(New ServiceProcessInstaller With {.Account = ServiceAccount.LocalSystem})
        Installers.Add(New ServiceInstaller With {.ServiceName = NomServei, .StartType = ServiceStartMode.Automatic})
    End Sub

End Class
