Imports System.IO
Imports System.Net
Imports System.Net.Mail
Imports System.Runtime.Serialization.Json

''' <summary>
''' What ReminderSVR and ReminderSVRConfig share: the settings file, the mail and the event log.
''' </summary>
Public Module Funcions

    ''' <summary>ReminderSVR.json in the folder of ReminderSVR.exe, which ReminderSVRConfig keeps beside itself.</summary>
    Private ReadOnly Property FitxerParams As String
        Get
            Return Path.Combine(Path.GetDirectoryName(GetType(MyConfig).Assembly.Location), NomServei & ".json")
        End Get
    End Property

    ''' <summary>Reads the settings file; with no file yet, the defaults.</summary>
    Public Function GetParams() As MyConfig
        If Not File.Exists(FitxerParams) Then Return New MyConfig
        Using fs = File.OpenRead(FitxerParams)
            Return CType(New DataContractJsonSerializer(GetType(MyConfig)).ReadObject(fs), MyConfig)
        End Using
    End Function

    Public Sub SetParams(cfg As MyConfig)
        Using fs = File.Create(FitxerParams)
            Call New DataContractJsonSerializer(GetType(MyConfig)).WriteObject(fs, cfg)
        End Using
    End Sub

    ''' <summary>
    ''' The next start after Now: HoraComprobacio, then every Freqüencia minutes up to HoraFiComprovacio
    ''' (past midnight when it is earlier). It is more than a second away, so a timer armed with it
    ''' never gets a zero or negative interval, nor fires twice for one start.
    ''' </summary>
    Public Function GetSeguentHoraInici(cfg As MyConfig) As Date
        Dim ara = Now.AddSeconds(1)
        For dia = -1 To 1
            Dim hora = Today.AddDays(dia) + cfg.HoraComprobacio.TimeOfDay
            Dim fi = Today.AddDays(dia) + cfg.HoraFiComprovacio.TimeOfDay
            If fi < hora Then fi = fi.AddDays(1)
            Do
                If hora > ara Then Return hora
                If cfg.Freqüencia <= 0 Then Exit Do
                hora = hora.AddMinutes(cfg.Freqüencia)
            Loop While hora <= fi
        Next
        Return Today.AddDays(2) + cfg.HoraComprobacio.TimeOfDay
    End Function

    ''' <summary>Mails Text to every address of Destinataris through the SMTP server of cfg.</summary>
    Public Sub EnviarEmail(cfg As MyConfig, Text As String, Destinataris As String(), Prioritat As MailPriority, bHtml As Boolean)
        Using msg As New MailMessage With {.From = New MailAddress(cfg.smtp_frommail), .Subject = NomServei, .Body = Text, .Priority = Prioritat, .IsBodyHtml = bHtml},
              smtp As New SmtpClient(cfg.smpt_host, cfg.smtp_port) With {.EnableSsl = cfg.smtp_ssl}
            For Each d In Destinataris
                If d.Trim <> "" Then msg.To.Add(d.Trim)
            Next
            If cfg.smtp_user <> "" Then smtp.Credentials = New NetworkCredential(cfg.smtp_user, cfg.smtp_password)
            smtp.Send(msg)
        End Using
    End Sub

    ''' <summary>Writes an entry to the Application event log; a log that can't be written is left alone.</summary>
    Public Sub WindowsEvents_Add(Origen As String, Text As String, Tipus As EventLogEntryType)
        Try
            If Not EventLog.SourceExists(Origen) Then EventLog.CreateEventSource(Origen, "Application")
            EventLog.WriteEntry(Origen, Text, Tipus)
        Catch ex As Exception
        End Try
    End Sub

End Module
