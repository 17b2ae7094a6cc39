Imports System.IO
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports ReminderSVR
Imports Xunit

''' <summary>
''' Xvfb :61 for the form, the service-manager stand-in's folder under /tmp/reminder, and ReminderSVR.exe
''' in the program's folder (the test runner's here), where Form1 looks for it.
''' </summary>
Public Class ReminderFixture
    Implements IDisposable
    ''' <summary>
    ''' The original XDG_DATA_HOME, restored in Dispose.
    ''' </summary>
    Private ReadOnly xvfb As Process, xdg As String = Environment.GetEnvironmentVariable("XDG_DATA_HOME")
    Public Shared ReadOnly Exe As String = Path.Combine(Path.GetDirectoryName(Assembly.GetEntryAssembly.Location), "ReminderSVR.exe")

    Public Sub New()
        ' Sends the service registration files under /tmp/reminder, where the tests' Registre path
        ' points.
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", "/tmp/reminder/xdg")
        Environment.SetEnvironmentVariable("DISPLAY", ":61")
        ' Skipped when the runner already loads the assembly from that path; Dispose deletes the
        ' copy only under the same condition.
        If Exe <> GetType(MyConfig).Assembly.Location Then File.Copy(GetType(MyConfig).Assembly.Location, Exe, True)
        ' Xvfb writes the display's number once it is ready, and nothing when :61 is already served.
        xvfb = Process.Start(New ProcessStartInfo("Xvfb", ":61 -screen 0 1024x768x24 -displayfd 1") With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
        ' ReadLine blocks until Xvfb is ready; end of output means it has exited, and clearing the
        ' field keeps Dispose from killing a display this fixture did not start.
        If xvfb.StandardOutput.ReadLine() Is Nothing Then xvfb = Nothing
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", xdg)
        ' kill sends TERM, then the fixture waits for Xvfb to exit.
        If xvfb IsNot Nothing Then Process.Start("kill", xvfb.Id.ToString).WaitForExit() : xvfb.WaitForExit()
        If Exe <> GetType(MyConfig).Assembly.Location Then File.Delete(Exe)
    End Sub
End Class

Public Class ReminderTests
    Implements IClassFixture(Of ReminderFixture)

    ''' <summary>
    ''' Install writes the executable's path into this file, and the running service's process id
    ''' goes into this path plus .lock.
    ''' </summary>
    Private Shared ReadOnly Registre As String = "/tmp/reminder/xdg/mono-service/ReminderSVR"

    ''' <summary>Shows a new Form1 on its own UI thread and hands it to the test.</summary>
    Private Shared Sub OnForm(test As Action(Of Form))
        Dim err As Exception = Nothing
        ' Windows Forms needs an STA thread that handles its own messages; the form is created,
        ' shown, tested and disposed there.
        Dim t As New Thread(Sub()
                                Try
                                    Using f As New ReminderSVRConfig.Form1
                                        f.Show()
                                        Application.DoEvents()
                                        test(f)
                                    End Using
                                Catch ex As Exception
                                    ' An exception left unhandled on this thread would end the
                                    ' process instead of failing the test, so it is kept here.
                                    err = ex
                                End Try
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        t.Join()
        ' Rethrown on the test thread with its original stack trace, so the test fails with the
        ' real assert message.
        If err IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(err).Throw()
    End Sub

    Private Shared Function C(Of T As Control)(f As Form, name As String) As T
        ' Also searches nested containers; a wrong name throws, because the array it finds is
        ' empty.
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>Clicks a button as the mouse does (focus first); returns the text of the message box it showed, closed at once.</summary>
    Private Shared Function Click(f As Form, name As String) As String
        Dim msg As String = Nothing
        ' The modal message box runs its own loop on this thread, so a timer on the same thread
        ' can still tick while the box is open.
        Using tm As New Windows.Forms.Timer With {.Interval = 100}
            AddHandler tm.Tick, Sub()
                                    ' MessageBoxForm and msgbox_text are names inside Mono's
                                    ' Windows Forms; reading the field gives the shown text, and
                                    ' closing the box lets the click handler go on. If no box
                                    ' opens, the result is Nothing.
                                    For Each box In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType.Name = "MessageBoxForm").ToList
                                        msg = CStr(box.GetType.GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(box))
                                        box.Close()
                                    Next
                                End Sub
            tm.Start()
            ' Focus moves off the control that was just edited, so it validates, as a real click
            ' would make it do.
            C(Of Button)(f, name).Focus()
            C(Of Button)(f, name).PerformClick()
            Application.DoEvents()
        End Using
        Return msg
    End Function

    Private Shared Function Sample() As MyConfig
        Return New MyConfig With {.HoraComprobacio = Today.AddHours(7.5), .HoraFiComprovacio = Today.AddHours(19), .Freqüencia = 45,
            .DiesEntreEnviaments = 3, .smtp_frommail = "avisos@example.com", .smpt_host = "127.0.0.1", .smtp_port = 2601, .smtp_ssl = True}
    End Function

    <Fact>
    Public Sub Load_ShowsTheSettingsFile()
        SetParams(Sample)
        OnForm(Sub(f)
                   ' Only the time of day is compared, because the picker's date part need not
                   ' match.
                   Assert.Equal(Today.AddHours(7.5).TimeOfDay, C(Of DateTimePicker)(f, "HoraComprobacioDateTimePicker").Value.TimeOfDay)
                   Assert.Equal(45D, C(Of NumericUpDown)(f, "FreqüenciaNumericUpDown").Value)
                   Assert.Equal(3D, C(Of NumericUpDown)(f, "DiesEntreEnviamentsNumericUpDown").Value)
                   Assert.Equal("avisos@example.com", C(Of TextBox)(f, "txtSMTP_Mail").Text)
                   Assert.Equal(2601D, C(Of NumericUpDown)(f, "txtSMTP_PORT").Value)
                   Assert.True(C(Of CheckBox)(f, "chkSMTP_SSL").Checked)
               End Sub)
    End Sub

    <Fact>
    Public Sub Sortir_LeavesTheFile_Desar_WritesIt()
        SetParams(Sample)
        ' The file is written from Sample only once: btnSortir leaves it unchanged, so btnDesar
        ' starts from the same values.
        For Each boto In {"btnSortir", "btnDesar"}
            OnForm(Sub(f)
                       ' Each control gets focus before its value changes, so leaving it commits
                       ' the edit; the host box is committed by the click's own focus move.
                       C(Of NumericUpDown)(f, "FreqüenciaNumericUpDown").Focus()
                       C(Of NumericUpDown)(f, "FreqüenciaNumericUpDown").Value = 15
                       C(Of TextBox)(f, "txtSMTP_HOST").Focus()
                       C(Of TextBox)(f, "txtSMTP_HOST").Text = "mail.example.com"
                       Click(f, boto)
                       Assert.False(f.Visible)
                   End Sub)
            Assert.Equal(If(boto = "btnSortir", 45, 15), GetParams.Freqüencia)
            Assert.Equal(If(boto = "btnSortir", "127.0.0.1", "mail.example.com"), GetParams.smpt_host)
        Next
    End Sub

    <Fact>
    Public Sub EnviarEmailDeProva_MailsEachRecipient_OrShowsTheError()
        SetParams(New MyConfig With {.smtp_frommail = "avisos@example.com", .smpt_host = "127.0.0.1"})
        Dim sink = Process.Start(New ProcessStartInfo("python3", "-u -m smtpd -n -c DebuggingServer 127.0.0.1:2601") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Try
            ' Waits up to 50 × 100 ms for the sink to accept connections before the form sends
            ' mail to it.
            For i = 1 To 50
                Try
                    Using New TcpClient("127.0.0.1", 2601)
                    End Using
                    Exit For
                Catch ex As SocketException
                    Thread.Sleep(100)
                End Try
            Next
            OnForm(Sub(f)
                       ' Two recipients separated by a semicolon; each one must reach the sink.
                       C(Of TextBox)(f, "txtSMTPDestinatario").Text = "ana@example.com;joan@example.com"
                       C(Of NumericUpDown)(f, "txtSMTP_PORT").Focus()
                       C(Of NumericUpDown)(f, "txtSMTP_PORT").Value = 2601
                       Assert.Equal("Mensaje enviado correctamente", Click(f, "btnSMTPCheck"))
                       C(Of NumericUpDown)(f, "txtSMTP_PORT").Focus()
                       ' Nothing listens on 2602, so the send fails and the form shows its error
                       ' text.
                       C(Of NumericUpDown)(f, "txtSMTP_PORT").Value = 2602
                       Assert.StartsWith("Error al enviar el correo electrónico.", Click(f, "btnSMTPCheck"))
                   End Sub)
        Finally
            sink.Kill()
        End Try
        ' Killing the sink closes its output, so ReadToEnd returns everything it printed, written
        ' unbuffered because of -u.
        Dim sortida = sink.StandardOutput.ReadToEnd
        Assert.Contains("ana@example.com", sortida)
        Assert.Contains("joan@example.com", sortida)
    End Sub

    <Fact>
    Public Sub ServiceButtons_InstallStartStopUninstall()
        SetParams(Sample)
        Dim estat = Function(f As Form) C(Of Label)(f, "lblEstado").Text
        Dim lock = Registre & ".lock"
        OnForm(Sub(f)
                   Try
                       Assert.Equal("Servicio no instalado", estat(f))
                       Click(f, "btnInstalar")
                       Assert.Equal(ReminderFixture.Exe, File.ReadAllText(Registre))
                       Assert.Equal("Servicio parado", estat(f))
                       Click(f, "btnIniciar")
                       Assert.Equal("Servicio iniciado", estat(f))
                       ' The lock file holds the service's process id; a /proc entry for that id
                       ' shows the process is alive.
                       Assert.True(Directory.Exists("/proc/" & File.ReadAllText(lock).Trim))
                       Click(f, "btnParar")
                       Assert.Equal("Servicio parado", estat(f))
                       Assert.False(File.Exists(lock))
                       ' Started again so the uninstall is tried on a running service.
                       Click(f, "btnIniciar")
                       ' An uninstall that exits with a failure code is reported as failed, and the service stays.
                       File.Move(ReminderFixture.Exe, ReminderFixture.Exe & ".bak")
                       Try
                           ' The executable is replaced by a script that exits with 1; the Finally
                           ' puts the original back whatever happens.
                           File.WriteAllText(ReminderFixture.Exe, "#!/bin/sh" & vbLf & "exit 1" & vbLf)
                           Process.Start("chmod", "+x " & ReminderFixture.Exe).WaitForExit()
                           Assert.StartsWith("No se pudo desinstalar el servicio.", Click(f, "btnDesinstalar"))
                       Finally
                           File.Delete(ReminderFixture.Exe) : File.Move(ReminderFixture.Exe & ".bak", ReminderFixture.Exe)
                       End Try
                       Assert.Equal("Servicio iniciado", estat(f))
                       Assert.Equal("Desinstalacion del servicio de comunicaciones realizada correctamente", Click(f, "btnDesinstalar"))
                       Assert.Equal("Servicio no instalado", estat(f))
                   Finally
                       ' If a step fails after install, the service is uninstalled directly, so
                       ' later tests start with nothing registered.
                       If File.Exists(Registre) Then Process.Start("mono", ReminderFixture.Exe & " /uninstall").WaitForExit()
                   End Try
               End Sub)
    End Sub

End Class
