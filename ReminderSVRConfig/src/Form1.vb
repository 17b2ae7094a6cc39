' Windows Forms configuration tool for the Windows service "ReminderSVR". It loads parameters into
' cfg and binds them to the form, tests SMTP sending, and lets the user start, stop, install or
' uninstall the service. EstatDelServei is the one place that reads the service status and sets
' the status label and the four service buttons. It runs after a successful start and after each
' stop, install and uninstall click. Install and uninstall run ReminderSVR.exe from this tool's
' own directory with a command-line switch. Parameters are written back only through the Desar
' button.
Imports System.IO
Imports System.ServiceProcess
Imports System.Net.Mail

Public Class Form1
    ''' <summary>
    ''' Shared parameters object: filled on load, edited through the binding source, used unsaved by
    ''' the SMTP test, and written by SetParams only on Desar.
    ''' </summary>
    Dim cfg As MyConfig

    ''' <summary>
    ''' cfg must be loaded before it is bound, and the status check comes last so the buttons match
    ''' the service at startup.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Cargamos los parámetros del archivo JSON
        cfg = GetParams()

        'Asignamos la configuracion al enlace de datos
        MyConfigBindingSource.DataSource = cfg

        'Comprobamos estado del servicio
        EstatDelServei()

    End Sub

    ''' <summary>
    ''' Maps the service into three states. Any status other than Running (for example StartPending
    ''' or Paused) counts as stopped and enables Iniciar.
    ''' </summary>
    Private Function EstatDelServei() As EstatsServei
        Dim cServicio As New ServiceProcess.ServiceController("ReminderSVR")

        ' The status query happens on reading Status, not in the constructor, so a missing service
        ' fails inside this Try.
        Try
            If cServicio.Status = ServiceProcess.ServiceControllerStatus.Running Then
                lblEstado.BackColor = Color.Green
                lblEstado.Text = "Servicio iniciado"
                btnParar.Enabled = True
                btnIniciar.Enabled = False
                btnInstalar.Enabled = False
                btnDesinstalar.Enabled = True
                Return EstatsServei.Actiu
            Else
                lblEstado.BackColor = Color.Red
                lblEstado.Text = "Servicio parado"
                btnParar.Enabled = False
                btnIniciar.Enabled = True
                btnInstalar.Enabled = True
                btnDesinstalar.Enabled = False
                Return EstatsServei.NoActiu
            End If

        Catch ex As Exception
            ' Any exception here, not only a missing service, is shown as not installed, with only
            ' Instalar left enabled.
            lblEstado.BackColor = Color.Transparent
            lblEstado.Text = "Servicio no instalado"
            btnParar.Enabled = False
            btnIniciar.Enabled = False
            btnInstalar.Enabled = True
            btnDesinstalar.Enabled = False

            Return EstatsServei.NoInstalat
        End Try
    End Function

    ''' <summary>
    ''' Returns True also when the service was already running. A timeout or other
    ''' non-InvalidOperation failure is logged and shown in full, and returns False.
    ''' </summary>
    Private Function IniciarServicio() As Boolean
        Dim cServicio As New ServiceController("ReminderSVR")  'Nombre del servicio

        Try
            'Comprobamos si l servicio está detenido para iniciarlo
            If cServicio.Status <> ServiceControllerStatus.Running Then
                cServicio.Start()
                ' Blocks the UI thread for up to 30 seconds (hours, minutes, seconds) until the
                ' service reports Running.
                cServicio.WaitForStatus(ServiceControllerStatus.Running, New TimeSpan(0, 0, 30))
            End If
            ' These flags are provisional; the following EstatDelServei call resets every button
            ' from the real status.
            btnParar.Enabled = True
            btnIniciar.Enabled = False
            EstatDelServei()
        Catch Inv As InvalidOperationException
            ' A permission failure is recognised by the service manager's error code (AccesDenegat).
            ' Any other InvalidOperationException is reported as not installed, and the function
            ' returns False.
            If AccesDenegat(Inv) Then
                MessageBox.Show("No tiene permisos para iniciar el servicio.", My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                MessageBox.Show("El Servicio no está instalado.", My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            Return False
        Catch ex As Exception
            WindowsEvents_Add("Iniciar Servicio", ex.ToString, EventLogEntryType.Error)
            MessageBox.Show(ex.ToString, My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Both operations go through the service executable, which must sit beside this tool.
    ''' bOmitirMsg suppresses only the success message for uninstall; errors are always shown.
    ''' </summary>
    Private Sub InstalarServicio(Optional Desinstalar As Boolean = False, Optional bOmitirMsg As Boolean = False) 'Desinstalar: en caso que sea true, lo desinstala  bOmitirMsg: para cuando se desinstala en cascada
        Dim pathFileService As String = IO.Path.Combine(My.Application.Info.DirectoryPath, "ReminderSVR.exe")

        If Not IO.File.Exists(pathFileService) Then
            Dim sbMensaje As New System.Text.StringBuilder
            sbMensaje.AppendLine("No se encuentra el ejecutable 'ReminderSVR' en el mimso directorio que el de configuracion.")
            sbMensaje.AppendLine("No puede continuar con el proceso. Revise la instalación.")
            WindowsEvents_Add("InstalarServicio", sbMensaje.ToString, EventLogEntryType.Error)
            MessageBox.Show(sbMensaje.ToString, "Error al instalar el servicio", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        Try
            If Desinstalar Then

                ' Uninstalling a service that is not there ends silently; this call also refreshes
                ' the label and buttons.
                If EstatDelServei() = EstatsServei.NoInstalat Then Return
                Using p As Process = Process.Start(pathFileService, "/uninstall")
                    ' The UI waits until the executable exits so its exit code can be checked.
                    p.WaitForExit()
                    ' A failure exit code goes to the error message below.
                    If p.ExitCode <> 0 Then Throw New Exception(String.Format("{0} /uninstall ha terminado con el código {1}.", pathFileService, p.ExitCode))
                End Using
                WindowsEvents_Add("InstalarServicio", "Desinstalacion del servicio de comunicaciones realizada correctamente", EventLogEntryType.Information)
                If Not bOmitirMsg Then
                    MessageBox.Show("Desinstalacion del servicio de comunicaciones realizada correctamente", "Desinstalar servicio", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else

                ' The install exit code is not inspected; the outcome shows only through the
                ' status refresh done by the caller.
                Using p As Process = Process.Start(pathFileService, "/install")
                    p.WaitForExit()
                End Using
            End If
        Catch Inv As InvalidOperationException
            If AccesDenegat(Inv) Then
                MessageBox.Show("No tiene permisos para detener el servicio.", My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                WindowsEvents_Add("InstalarServicio", "No tiene permisos para detener el servicio.: " & Inv.ToString, EventLogEntryType.Warning)
            Else
                MessageBox.Show(Inv.ToString, My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                WindowsEvents_Add("InstalarServicio", Inv.ToString, EventLogEntryType.Warning)
            End If
        Catch ex As Exception
            ' Also receives the non-zero uninstall exit code thrown above; the Desinstalar flag
            ' picks the uninstall or install wording.
            If Desinstalar Then
                Dim sbMensaje As New System.Text.StringBuilder
                sbMensaje.AppendLine("No se pudo desinstalar el servicio. Mensaje de error: ")
                sbMensaje.AppendLine(ex.ToString)
                WindowsEvents_Add("InstalarServicio", sbMensaje.ToString, EventLogEntryType.Information)
                MessageBox.Show(sbMensaje.ToString, "Desinstalar Servicio", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                Dim sbMensaje As New System.Text.StringBuilder
                sbMensaje.AppendLine("No se pudo instalar el servicio. Mensaje de error: ")
                sbMensaje.AppendLine(ex.ToString)
                WindowsEvents_Add("InstalarServicio", sbMensaje.ToString, EventLogEntryType.Information)
                MessageBox.Show(sbMensaje.ToString, "Instalación Servicio", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Stops only when the service is not already stopped and accepts stop requests. When CanStop
    ''' is False nothing is sent, but the buttons are still flipped and then refreshed.
    ''' Non-InvalidOperation failures, such as a timeout, are logged without a message box.
    ''' </summary>
    Private Sub PararServicio()
        Dim cServicio As New ServiceController("ReminderSVR")  'Nombre del servicio

        Try
            If cServicio.Status <> ServiceControllerStatus.Stopped AndAlso cServicio.CanStop Then
                cServicio.Stop()
                cServicio.WaitForStatus(ServiceControllerStatus.Stopped, New TimeSpan(0, 0, 30))
            End If
            btnParar.Enabled = False
            btnIniciar.Enabled = True
            EstatDelServei()
        Catch Inv As InvalidOperationException
            If AccesDenegat(Inv) Then
                MessageBox.Show("No tiene permisos para detener el servicio. Hable con el administrador del sistema.", My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                WindowsEvents_Add("Parar servicio", Inv.ToString, EventLogEntryType.Warning)
                MessageBox.Show(Inv.Message, My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Catch ex As Exception
            WindowsEvents_Add("Parar servicio", ex.ToString, EventLogEntryType.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' True when the service manager refused for lack of rights (ERROR_ACCESS_DENIED), whatever the
    ''' language of its message.
    ''' </summary>
    Private Shared Function AccesDenegat(Inv As InvalidOperationException) As Boolean
        ' Any other inner exception type, or a different native code, returns False, so the caller
        ' takes its generic branch.
        Dim w32 = TryCast(Inv.InnerException, System.ComponentModel.Win32Exception)
        Return w32 IsNot Nothing AndAlso w32.NativeErrorCode = 5
    End Function

    ''' <summary>
    ''' The result is ignored; on success IniciarServicio refreshes the status itself, on failure
    ''' the buttons stay as they were.
    ''' </summary>
    Private Sub btnIniciar_Click(sender As Object, e As EventArgs) Handles btnIniciar.Click
        IniciarServicio()
    End Sub

    Private Sub btnParar_Click(sender As Object, e As EventArgs) Handles btnParar.Click
        PararServicio()
        ' Refreshes again so the display is updated even when PararServicio failed before reaching
        ' its own refresh.
        EstatDelServei()
    End Sub

    Private Sub btnInstalar_Click(sender As Object, e As EventArgs) Handles btnInstalar.Click
        InstalarServicio()
        EstatDelServei()
    End Sub

    Private Sub btnDesinstalar_Click(sender As Object, e As EventArgs) Handles btnDesinstalar.Click
        ' Uninstall with messages shown, then refresh; after success the status reads not
        ' installed and only Instalar stays enabled.
        InstalarServicio(True)
        EstatDelServei()
    End Sub

    Private Sub btnSMTPCheck_Click(sender As Object, e As EventArgs) Handles btnSMTPCheck.Click
        ' Wait cursor during the synchronous send; the catch swallows errors, so the reset below
        ' always runs.
        Cursor = Cursors.WaitCursor
        Try

            EnviarEmail(cfg, String.Format("Prueba de envio de mensaje de correo electrónico desde la aplicación {0}", My.Application.Info.ProductName), txtSMTPDestinatario.Text.Split(";"c), MailPriority.Low, False)
            MessageBox.Show("Mensaje enviado correctamente", "Envio de correo electrónico", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            ' Only the exception message is shown, not the stack trace.
            MessageBox.Show(String.Format("Error al enviar el correo electrónico." & vbCrLf & vbCrLf & "{0}", ex.Message), "Envio de correo electrónico", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' One handler serves both buttons; sender tells them apart, and only Desar persists cfg before
    ''' closing.
    ''' </summary>
    Private Sub btnSortir_Click(sender As Object, e As EventArgs) Handles btnDesar.Click, btnSortir.Click
        If sender Is btnDesar Then
            SetParams(cfg)
        End If

        ' Sortir closes without saving, so edits made on the form are lost.
        Me.Close()
    End Sub
End Class
