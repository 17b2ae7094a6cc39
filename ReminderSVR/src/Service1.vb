' Windows service that sleeps until the next start time from GetSeguentHoraInici(cfg), sends the
' pending payment reminders and then reschedules itself. OnStart loads cfg and arms the timer.
' Each Elapsed event disables the timer, runs EnviarAvisos, logs any exception to the Windows
' event log, and re-arms the timer for the following start.
Imports System.Globalization
Imports System.Net.Mail
Imports System.Timers
Public Class Service1
    Dim WithEvents _timer As Timers.Timer
    Dim cfg As MyConfig

    Protected Overrides Sub OnStart(ByVal args() As String)

        _timer = New Timers.Timer
        cfg = GetParams()
        ' The interval is the milliseconds from now to the next start. For example, at 07:30 with
        ' a next start of 08:00, the interval is 1,800,000.
        _timer.Interval = (GetSeguentHoraInici(cfg) - Now).TotalMilliseconds
        _timer.Enabled = True

    End Sub

    Protected Overrides Sub OnStop()
        _timer.Enabled = False
        _timer.Dispose()
        _timer = Nothing
    End Sub

    Private Sub _timer_Elapsed(sender As Object, e As ElapsedEventArgs) Handles _timer.Elapsed
        Try
            ' Disabling the timer first stops a second Elapsed event from firing while a slow send
            ' is still running.
            _timer.Enabled = False
            EnviarAvisos()
        Catch ex As Exception
            WindowsEvents_Add(NomServei, ex.ToString, EventLogEntryType.Error)
        Finally
            ' This runs in Finally, so the timer is re-armed even when sending fails and the
            ' service keeps its schedule.
            _timer.Interval = (GetSeguentHoraInici(cfg) - Now).TotalMilliseconds
            _timer.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' The placeholders are {0} name, {1} invoice, {2} invoice date, {3} due date, {4} amount with
    ''' two decimals in ca-ES format, and {5} the line break.
    ''' </summary>
    Private Const TextAvis As String = "Benvolgut/da {0},{5}{5}Us recordem que la factura {1} del {2:dd/MM/yyyy}, amb venciment el {3:dd/MM/yyyy}, " &
        "per un import de {4:N2} euros, consta pendent de pagament.{5}{5}Atentament,"

    ''' <summary>
    ''' One run: mails each reminder that the Reformes service gives (none sent for DiesEntreEnviaments days)
    ''' and tells it, in one answer, which were sent and why the others were not.
    ''' </summary>
    Private Sub EnviarAvisos()
        Dim client As New AppExterns.ReformesServiceClient
        Dim respostes As New List(Of AppExterns.Reformes.RespostaAvis)
        For Each avis In client.GetAvisos(cfg.DiesEntreEnviaments)
            Dim resposta As New AppExterns.Reformes.RespostaAvis With {.TipusAvis = avis.TipusAvis, .Factura = avis.Factura, .idTransaccio = avis.idTransaccio, .Enviat = "True"}
            Try
                EnviarEmail(cfg, String.Format(CultureInfo.GetCultureInfo("ca-ES"), TextAvis, avis.NomPersona, avis.Factura, avis.DataFactura, avis.Venciment, avis.Import, vbCrLf),
                            {avis.EmailEnvio}, MailPriority.Normal, False)
            Catch ex As Exception
                ' A failure on one recipient is recorded and the loop moves on, so the other
                ' reminders are still sent and reported.
                resposta.Enviat = "False"
                resposta.Missatge = ex.Message
            End Try
            respostes.Add(resposta)
        Next
        client.SetAvisosRespostes(respostes.ToArray)
        client.Close()
    End Sub

End Class
