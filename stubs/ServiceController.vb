' Stand-in for System.ServiceProcess.ServiceController, compiled into ReminderSVRConfig: on Mono the real
' one throws NotImplementedException, and the Windows service manager it talks to can't be had here.
' This one plays that manager with mono-service. A service is registered by a file named after it, holding
' its .exe path, in LocalApplicationData/mono-service (written by "X.exe /install", see
' stubs/ManagedInstallerClass.vb); it runs under mono-service with the lock file NAME.lock in that folder.
' Its state comes from that lock: no live process is Stopped, a process still in OnStart is StartPending,
' and one waiting for signals after OnStart (it catches SIGTERM) is Running. Stop sends TERM (OnStop).
Imports System.IO

Namespace Global.System.ServiceProcess
    Friend Class ServiceController
        Private ReadOnly Nom As String, Dir As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "mono-service")

        Public Sub New(name As String)
            Nom = name
        End Sub

        Private ReadOnly Property Exe As String
            Get
                If Not File.Exists(Path.Combine(Dir, Nom)) Then Throw New InvalidOperationException(String.Format("Service {0} was not found on computer '.'.", Nom))
                Return File.ReadAllText(Path.Combine(Dir, Nom)).Trim
            End Get
        End Property

        Private ReadOnly Property Pid As String
            Get
                Dim lock = Path.Combine(Dir, Nom & ".lock")
                Return If(File.Exists(lock), File.ReadAllText(lock).Trim, "")
            End Get
        End Property

        Public ReadOnly Property Status As ServiceControllerStatus
            Get
                ' Exe throws for a service that is not registered, as the real one does.
                Dim proc = "/proc/" & Pid & "/status"
                If Exe = "" OrElse Pid = "" OrElse Not File.Exists(proc) Then Return ServiceControllerStatus.Stopped
                Dim sigCgt = File.ReadAllLines(proc).First(Function(l) l.StartsWith("SigCgt:")).Substring(7).Trim
                Return If((Convert.ToUInt64(sigCgt, 16) And &H4000UL) <> 0, ServiceControllerStatus.Running, ServiceControllerStatus.StartPending)
            End Get
        End Property

        Public ReadOnly Property CanStop As Boolean
            Get
                Return Status = ServiceControllerStatus.Running
            End Get
        End Property

        Public Sub Start()
            Process.Start("mono-service", String.Format("-l:""{0}"" -n:{1} -d:""{2}"" ""{3}""", Path.Combine(Dir, Nom & ".lock"), Nom, Path.GetDirectoryName(Exe), Exe)).WaitForExit()
        End Sub

        Public Sub [Stop]()
            If CanStop Then Process.Start("kill", "-TERM " & Pid).WaitForExit()
        End Sub

        Public Sub WaitForStatus(desiredStatus As ServiceControllerStatus, timeout As TimeSpan)
            Dim fi = Now + timeout
            Do Until Status = desiredStatus
                If Now > fi Then Throw New TimeoutException("Time out has expired and the operation has not been completed.")
                Threading.Thread.Sleep(200)
            Loop
        End Sub
    End Class
End Namespace
