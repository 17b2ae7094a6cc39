Imports System.IO
Imports ReminderSVR
Imports Xunit

''' <summary>
''' MariaDB with the schema the AppGestio site makes (port 8402), the Reformes service on port 8401, an SMTP sink on
''' 2611 writing to /tmp/reminderrun/sink.log, and ReminderSVR's build copied to /tmp/reminderrun/svc with its
''' endpoint pointed at that service, to run under mono-service.
''' </summary>
Public Class ReminderRunFixture
    Implements IDisposable

    ''' <summary>
    ''' The lock file is handed to mono-service and holds the running process id; StopService reads
    ''' it and waits for it to go away.
    ''' </summary>
    Public Const Dir As String = "/tmp/reminderrun/svc", Lock As String = "/tmp/reminderrun/svc.lock", Sink As String = "/tmp/reminderrun/sink.log"
    Private ReadOnly CnnStr As String, sinkProc As Process

    Public Sub New()
        Run("bash stubs/mariadb.sh start")
        Run("bash scripts/site.sh start reminderrun-appgestio AppGestio/src 8402")
        Run("bash scripts/site.sh stop reminderrun-appgestio")
        Run("bash scripts/site.sh start reminderrun Reformes/src 8401")
        CnnStr = XDocument.Load(Path.Combine(Root, "Reformes/src/web.config")).Descendants("setting").First(Function(s) s.@name = "cnn_str").<value>.Value
        ' Starts from an empty folder, copies the Debug build and changes the endpoint's port from
        ' 8301 to 8401 in the copied config, so ReminderSVR calls the Reformes site started above.
        Run("rm -rf " & Dir & " && mkdir -p " & Path.GetDirectoryName(Dir) & " && cp -r ReminderSVR/src/bin/Debug " & Dir & " && sed -i s#127.0.0.1:8301/#127.0.0.1:8401/# " & Dir & "/ReminderSVR.exe.config")
        ' exec makes Python replace bash, so sinkProc.Kill ends the sink itself; -u writes each
        ' line straight to the log that the tests read.
        sinkProc = Process.Start(New ProcessStartInfo("bash", "-c ""exec python3 -u -m smtpd -n -c DebuggingServer 127.0.0.1:2611 > " & Sink & " 2>&1""") With {.UseShellExecute = False})
    End Sub

    ''' <summary>Runs one statement with @p0, @p1... and returns its first value (for an INSERT, the new id).</summary>
    Public Function Sql(text As String, ParamArray values() As Object) As Object
        Return TestHelpers.Sql(CnnStr, text, values)
    End Function

    ''' <summary>Starts ReminderSVR under mono-service with its first run a few seconds ahead; returns once it has run.</summary>
    Public Sub RunService(untilStamped As String)
        ' First check five seconds from now, at least 3 days between reminders, and mail going to
        ' the local sink on 2611.
        SetParams(New MyConfig With {.HoraComprobacio = Now.AddSeconds(5), .DiesEntreEnviaments = 3,
                                     .smtp_frommail = "avisos@example.test", .smpt_host = "127.0.0.1", .smtp_port = 2611})
        ' Copies the ReminderSVR.json that sits beside the loaded ReminderSVR assembly into the
        ' service folder, so the started service reads the settings just set.
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(MyConfig).Assembly.Location), "ReminderSVR.json"), Dir & "/ReminderSVR.json", True)
        Run("cd " & Dir & " && mono-service -l:" & Lock & " -n:ReminderSVR ReminderSVR.exe")
        ' Polls every half second, at most 60 times (30 seconds), until the query returns a value;
        ' if it never does, the method returns anyway and the test's own checks fail.
        For i = 1 To 60
            If Sql(untilStamped) IsNot Nothing Then Exit For
            Threading.Thread.Sleep(500)
        Next
    End Sub

    Public Sub StopService()
        ' Sends TERM to the process named in the lock file, then waits until the file is gone, so
        ' a later RunService starts a fresh process.
        If File.Exists(Lock) Then Run("kill -TERM $(cat " & Lock & "); while [ -f " & Lock & " ]; do sleep 0.1; done")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The service is stopped before the sink and the Reformes site it talks to.
        StopService()
        sinkProc.Kill()
        Run("bash scripts/site.sh stop reminderrun")
    End Sub
End Class

Public Class ReminderRunTests
    Implements IClassFixture(Of ReminderRunFixture)

    Private ReadOnly F As ReminderRunFixture

    Public Sub New(fixture As ReminderRunFixture)
        F = fixture
    End Sub

    ''' <summary>An overdue collection of a new client on a new invoice, never reminded; returns its Id.</summary>
    Private Function AddCobrament(nom As String, email As String, factura As Long) As Long
        Dim cli = F.Sql("INSERT INTO CLIENTS (Nom, Email, CP) VALUES (@p0, @p1, 8000)", nom, email)
        F.Sql("INSERT INTO PRESSUPOSTOS (PressupostId, ClientId, EstatPressupost, Data, Usuari, PercDescompte, FormaPagament, NumVenciments) VALUES (@p0, @p1, 0, NOW(), 0, 0, 0, 1)", factura, cli)
        F.Sql("INSERT INTO FACTURAS_CLI (FacturaCliId, ClientId, EstatFactura, Data, Usuari, PercDescompte, FormaPagament, NumVenciments) VALUES (@p0, @p1, 0, NOW(), 0, 0, 0, 1)", factura, cli)
        ' No UltimaReclamacio is given, and the due date is two days before today, so the row is
        ' overdue and has no earlier reminder.
        Return CLng(F.Sql("INSERT INTO COBRAMENTS (ClientId, FacturaCliId, Numero, DataFactura, Import, DataVenciment, Estat, FormaPagament, Enviat) " &
                          "VALUES (@p0, @p1, 1, '2024-01-15', 1250.5, CURDATE() - INTERVAL 2 DAY, 0, 0, 0)", cli, factura))
    End Function

    Private Function Stamp(taula As String, id As Long) As Object
        ' An empty last field means Missatge holds an empty string, since CONCAT_WS would leave
        ' out a NULL.
        Return F.Sql("SELECT CONCAT_WS('|', TIMESTAMPDIFF(MINUTE, UltimaReclamacio, NOW()), Enviat, Missatge) FROM " & taula & " WHERE Id=@p0", id)
    End Function

    <Fact>
    Public Sub Run_MailsEachDueReminder_StampsIt_ASecondRunSendsNoneAgain()
        ' Seconds trimmed to eight digits; invoices u*10 to u*10+3 keep this run's four invoices
        ' apart from each other and from earlier runs.
        Dim u = (Date.UtcNow.Ticks \ TimeSpan.TicksPerSecond) Mod 100000000
        ' "no-address" is not an email address, so sending to it fails and the failure is
        ' recorded.
        Dim nom = "Anna" & u, ok = AddCobrament(nom, nom & "@example.test", u * 10), bad = AddCobrament("Pere" & u, "no-address", u * 10 + 1)
        Dim prov = F.Sql("INSERT INTO PROVEIDORS (Nom, Email, ActivatEnWeb, CP) VALUES (@p0, @p1, 0, 8000)", "Roca" & u, "roca" & u & "@example.test")
        F.Sql("INSERT INTO FACTURAS_PRO (FacturaProId, ProveidorId, EstatFactura, EsDespesa, Data, Usuari, PercDescompte, FormaPagament, NumVenciments) VALUES (@p0, @p1, 0, 0, NOW(), 0, 0, 0, 1)", u * 10 + 2, prov)
        Dim pag = CLng(F.Sql("INSERT INTO PAGAMENTS (ProveidorId, FacturaProId, Numero, DataFactura, Import, DataVenciment, Estat, FormaPagament, Enviat) " &
                             "VALUES (@p0, @p1, 1, '2024-02-20', 80.5, CURDATE() - INTERVAL 1 DAY, 0, 0, 0)", prov, u * 10 + 2))

        ' Waits only for the payment's stamp; the checks below then read all three rows.
        F.RunService("SELECT 1 FROM PAGAMENTS WHERE Id=" & pag & " AND UltimaReclamacio IS NOT NULL")
        ' The lock file still exists after the run, so the service keeps running instead of
        ' exiting once its run is done.
        Assert.True(File.Exists(ReminderRunFixture.Lock))
        F.StopService()

        Assert.Equal("0|1|", Stamp("COBRAMENTS", ok))
        Assert.Equal("0|1|", Stamp("PAGAMENTS", pag))
        ' A failed send is stamped too, with Enviat 0 and the exception's text in Missatge.
        Assert.Equal("0|0|The specified string is not in the form required for an e-mail address.", Stamp("COBRAMENTS", bad))
        Dim mails = File.ReadAllText(ReminderRunFixture.Sink)
        ' The sink prints each line as a Python bytes literal, with the Subject line right after
        ' To.
        Assert.Contains($"b'To: {nom}@example.test'{vbLf}b'Subject: ReminderSVR'", mails)
        Assert.Contains($"b'Benvolgut/da {nom},'", mails)
        ' The amount 1250.5 shows as 1.250,50 and dates as dd/MM/yyyy, with the due date two days
        ' back, as inserted.
        Assert.Contains($"b'Us recordem que la factura {u * 10} del 15/01/2024, amb venciment el {Today.AddDays(-2):dd/MM/yyyy}, per un import de 1.250,50 euros, consta pendent de pagament.'", mails)
        Assert.Contains($"b'Benvolgut/da Roca{u},'", mails)

        ' within DiesEntreEnviaments: only the new reminder goes out
        Dim nou = AddCobrament("Joan" & u, "joan" & u & "@example.test", u * 10 + 3)
        F.RunService("SELECT 1 FROM COBRAMENTS WHERE Id=" & nou & " AND UltimaReclamacio IS NOT NULL")
        F.StopService()
        mails = File.ReadAllText(ReminderRunFixture.Sink)
        Assert.Contains($"b'To: joan{u}@example.test'", mails)
        ' Splitting on the first client's To line gives one piece after each occurrence; exactly
        ' one piece means that client got a single mail over both runs.
        Assert.Single(mails.Split({$"b'To: {nom}@example.test'"}, StringSplitOptions.None).Skip(1))
    End Sub

End Class
