Imports System.IO
Imports System.ServiceModel
Imports AppExterns
Imports Xunit

''' <summary>
''' Starts MariaDB, lets the AppGestio site make the schema, and hosts the Reformes service on port 8302;
''' the tests call it through AppExterns' generated client and look at the rows in the shared dbo database.
''' </summary>
Public Class ReformesFixture
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds the fixture once for the whole class and gives it to every test, so all tests
    ''' go through this one client to the same running service.
    ''' </summary>
    Public ReadOnly Client As ReformesServiceClient
    Private ReadOnly CnnStr As String
    ''' <summary>
    ''' Shared and only ever incremented, it tells apart values drawn within the same second.
    ''' </summary>
    Private Shared Seq As Integer

    Public Sub New()
        ' Order matters: MariaDB first, then the AppGestio site on 8303 only long enough to build
        ' the schema, then the Reformes service on 8302, which the client below addresses.
        Run("bash stubs/mariadb.sh start")
        Run("bash scripts/site.sh start reformes-appgestio AppGestio/src 8303")
        Run("bash scripts/site.sh stop reformes-appgestio")
        Run("bash scripts/site.sh start reformes Reformes/src 8302")
        ' BasicHttpBinding caps received messages at 65,536 bytes by default; raising the cap lets
        ' large replies, such as GetAvisos over a shared, well-filled database, come through.
        Dim binding As New BasicHttpBinding() With {.MaxReceivedMessageSize = Integer.MaxValue}
        Client = New ReformesServiceClient(binding, New EndpointAddress("http://127.0.0.1:8302/Service.svc"))
        ' the service's own connection string (web.config), so the tests look at the same database
        CnnStr = XDocument.Load(Path.Combine(Root, "Reformes/src/web.config")).Descendants("setting").
            First(Function(s) s.@name = "cnn_str").<value>.Value
    End Sub

    ''' <summary>A value no other row holds, for names, users and ids.</summary>
    Public Function Unique() As Integer
        Seq += 1
        ' Seconds since year one, trimmed to seven digits, times 100 plus the counter: at second
        ' 4567891 with Seq 3 this gives 456789103. Both parts only grow during a run, so each call
        ' returns more than the last, and the largest value, 999,999,900 plus Seq, fits an
        ' Integer.
        Return CInt((Date.UtcNow.Ticks \ TimeSpan.TicksPerSecond) Mod 10000000) * 100 + Seq
    End Function

    ''' <summary>Runs one statement with @p0, @p1... and returns its first value (for an INSERT, the new id).</summary>
    Public Function Sql(ByVal text As String, ParamArray values() As Object) As Object
        ' Uses the service's own connection string, so rows inserted here are the ones the service
        ' reads, and the service's writes can be checked here.
        Return TestHelpers.Sql(CnnStr, text, values)
    End Function

    Public Function AddProveidor(ByVal user As String, ByVal pass As String, ByVal active As Boolean) As Long
        ' The user name is stored as both Nom and NomUsuariWeb (@p0 twice), and the email is built
        ' from it, so LoginExtern's returned name and GetAvisos' email follow from the user alone;
        ' the result is the new Id.
        Return CLng(Sql("INSERT INTO PROVEIDORS (Nom, Email, NomUsuariWeb, ContrasenyaWeb, ActivatEnWeb, CP) VALUES (@p0, @p1, @p0, @p2, @p3, 8000)",
                        user, user & "@example.test", pass, active))
    End Function

    ''' <summary>A client's collection on a new invoice, due and reminded that many days ago (Nothing: never).</summary>
    Public Function AddCobrament(ByVal nom As String, ByVal factura As Long, ByVal estat As Integer, ByVal dueDaysAgo As Integer, ByVal remindedDaysAgo As Integer?) As Long
        ' Each call adds a new client, then a budget and a client invoice both keyed by the
        ' caller's factura, the number the tests then look for in GetAvisos' Factura.
        Dim cli = Sql("INSERT INTO CLIENTS (Nom, Email, CP) VALUES (@p0, @p1, 8000)", nom, nom & "@example.test")
        Sql("INSERT INTO PRESSUPOSTOS (PressupostId, ClientId, EstatPressupost, Data, Usuari, PercDescompte, FormaPagament, NumVenciments) VALUES (@p0, @p1, 0, NOW(), 0, 0, 0, 1)", factura, cli)
        Sql("INSERT INTO FACTURAS_CLI (FacturaCliId, ClientId, EstatFactura, Data, Usuari, PercDescompte, FormaPagament, NumVenciments) VALUES (@p0, @p1, 0, NOW(), 0, 0, 0, 1)", factura, cli)
        ' Dates are relative to NOW(): dueDaysAgo 1 means due yesterday and -5 means due in five
        ' days; a Nothing remindedDaysAgo makes the interval NULL, so UltimaReclamacio is NULL.
        ' Amount and invoice date are fixed values that the GetAvisos test checks.
        Return CLng(Sql("INSERT INTO COBRAMENTS (ClientId, FacturaCliId, Numero, DataFactura, Import, DataVenciment, Estat, FormaPagament, UltimaReclamacio, Enviat) " &
                        "VALUES (@p0, @p1, 1, '2024-01-15', 150.25, NOW() - INTERVAL @p2 DAY, @p3, 0, NOW() - INTERVAL @p4 DAY, 0)", cli, factura, dueDaysAgo, estat, remindedDaysAgo))
    End Function

    ''' <summary>A supplier's payment on a new invoice, due and reminded that many days ago (Nothing: never).</summary>
    Public Function AddPagament(ByVal nom As String, ByVal factura As Long, ByVal dueDaysAgo As Integer, ByVal remindedDaysAgo As Integer?) As Long
        Dim prov = AddProveidor(nom, "", False)
        Sql("INSERT INTO FACTURAS_PRO (FacturaProId, ProveidorId, EstatFactura, EsDespesa, Data, Usuari, PercDescompte, FormaPagament, NumVenciments) VALUES (@p0, @p1, 0, 0, NOW(), 0, 0, 0, 1)", factura, prov)
        Return CLng(Sql("INSERT INTO PAGAMENTS (ProveidorId, FacturaProId, Numero, DataFactura, Import, DataVenciment, Estat, FormaPagament, UltimaReclamacio, Enviat) " &
                        "VALUES (@p0, @p1, 1, '2024-02-20', 80.5, NOW() - INTERVAL @p2 DAY, 0, 0, NOW() - INTERVAL @p3 DAY, 0)", prov, factura, dueDaysAgo, remindedDaysAgo))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Only the Reformes site is stopped; MariaDB keeps running and the AppGestio site was
        ' already stopped in the constructor.
        Run("bash scripts/site.sh stop reformes")
    End Sub
End Class

''' <summary>
''' All tests share one fixture and a database that other tests also fill, so each builds its own
''' rows from Unique values and checks only those, never totals.
''' </summary>
Public Class ReformesTests
    Implements IClassFixture(Of ReformesFixture)

    Private ReadOnly F As ReformesFixture

    Public Sub New(ByVal fixture As ReformesFixture)
        F = fixture
    End Sub

    <Fact>
    Public Sub LoginExtern_ActiveSupplierWithItsPassword_GivesIdAndName()
        Dim user = "prov" & F.Unique()
        Dim id = F.AddProveidor(user, "secret", True)
        Dim idProv As Double, nom As String = Nothing

        Assert.True(F.Client.LoginExtern(user, "secret", idProv, nom))
        ' LoginExtern returns the supplier id through a ByRef Double, so it is converted before it
        ' is compared with the Long Id from the insert.
        Assert.Equal(id, CLng(idProv))
        Assert.Equal(user, nom)
    End Sub

    <Fact>
    Public Sub LoginExtern_WrongPasswordOrInactiveSupplier_False()
        ' One supplier is active but gets the wrong password, the other is inactive and gets the
        ' right one; each case alone must make LoginExtern return False.
        Dim user = "prov" & F.Unique(), inactive = "prov" & F.Unique()
        F.AddProveidor(user, "secret", True)
        F.AddProveidor(inactive, "secret", False)
        Dim idProv As Double, nom As String = Nothing

        Assert.False(F.Client.LoginExtern(user, "wrong", idProv, nom))
        Assert.False(F.Client.LoginExtern(inactive, "secret", idProv, nom))
    End Sub

    <Fact>
    Public Sub AddFacturaPro_StoresPendingDocument_AndAddDataToFacturaProAppends()
        Dim prov = F.AddProveidor("prov" & F.Unique(), "", True)

        ' Returns the new document's Id; the "abc" given here is the start of the data that the
        ' next call extends.
        Dim id = F.Client.AddFacturaPro(prov, "factura.pdf", 6, "application/pdf", "abc", "B12345678", #3/1/2024#, 121.5)
        Assert.True(F.Client.AddDataToFacturaPro(id, "def"))

        ' The returned Id must be the latest document row for this supplier, which shows the row
        ' was stored under that supplier.
        Assert.Equal(id, CLng(F.Sql("SELECT MAX(Id) FROM document WHERE ProveidorId=@p0", prov)))
        ' CONCAT_WS drops NULL columns instead of writing empty fields, so this matches only if
        ' all five are set: the data with "def" appended, Estat 0, the file name, the tax number
        ' and the amount.
        Assert.Equal("abcdef|0|factura.pdf|B12345678|121.5", F.Sql("SELECT CONCAT_WS('|', dades, Estat, Nom, nif, Import) FROM document WHERE Id=@p0", id))
        ' An Id that no document holds makes the append return False.
        Assert.False(F.Client.AddDataToFacturaPro(-1, "x"))
    End Sub

    <Fact>
    Public Sub SetConfiguracioReminder_ReplacesTheRemOptions_GetReturnsThem()
        Dim other = "other" & F.Unique()
        ' Adds, under UsuariId -1, an old rem_ option that the set must remove and an unrelated
        ' option that must survive it.
        F.Sql("REPLACE INTO CONFIGURACIO (UsuariId, Opcio, Valor) VALUES (-1, 'rem_old', 'x'), (-1, @p0, 'kept')", other)

        Assert.True(F.Client.SetConfiguracioReminder({
            New Reformes.Configuracio With {.Opcio = "rem_hora", .Valor = "08:00"},
            New Reformes.Configuracio With {.Opcio = "rem_dies", .Valor = "7"}}))

        ' Each row is turned into text and the list is sorted, so the service's order does not
        ' matter; only the two options just set may come back.
        Dim got = F.Client.GetConfiguracioReminder().Select(Function(c) c.UsuariId & ":" & c.Opcio & "=" & c.Valor).OrderBy(Function(s) s).ToArray()
        Assert.Equal({"-1:rem_dies=7", "-1:rem_hora=08:00"}, got)
        Assert.Equal("kept", F.Sql("SELECT Valor FROM CONFIGURACIO WHERE Opcio=@p0", other))
    End Sub

    <Fact>
    Public Sub GetAvisos_DueUnpaidCollectionsAndPayments_WithNameEmailInvoiceAndAmount()
        Dim nom = "cli" & F.Unique(), factura = F.Unique(), prov = "prov" & F.Unique(), facturaPro = F.Unique()
        Dim cobrament = F.AddCobrament(nom, factura, 0, 1, Nothing)
        Dim pagament = F.AddPagament(prov, facturaPro, 1, 10)

        ' The 3 is the minimum number of days since the last reminder: a row reminded 10 days ago
        ' qualifies, and the next test shows 3 days qualifies while 2 does not.
        Dim avisos = F.Client.GetAvisos(3)

        ' Other tests' rows stay in the shared tables, so each aviso is found by its own invoice
        ' number and must occur exactly once.
        Dim cli = Assert.Single(avisos, Function(a) a.Factura = factura)
        Assert.Equal(Reformes.EnumTipusAvis.Client, cli.TipusAvis)
        Assert.Equal(cobrament, CLng(cli.idTransaccio))
        Assert.Equal(nom, cli.NomPersona)
        Assert.Equal(nom & "@example.test", cli.EmailEnvio)
        Assert.Equal(#1/15/2024#, cli.DataFactura)
        ' The due date was stored as NOW() minus one day, time included, so only the date part is
        ' compared.
        Assert.Equal(Date.Today.AddDays(-1), cli.Venciment.Date)
        Assert.Equal(150.25, cli.Import)
        Dim pro = Assert.Single(avisos, Function(a) a.Factura = facturaPro)
        Assert.Equal(Reformes.EnumTipusAvis.Proveidor, pro.TipusAvis)
        Assert.Equal(pagament, CLng(pro.idTransaccio))
        Assert.Equal(prov & "@example.test", pro.EmailEnvio)
        Assert.Equal(80.5, pro.Import)
    End Sub

    <Fact>
    Public Sub GetAvisos_LeavesOutRecentReminders_PaidAndNotYetDue()
        Dim exactly = F.Unique(), recent = F.Unique(), paid = F.Unique(), notDue = F.Unique()
        ' Four cases, each with its own invoice: reminded exactly 3 days ago (the boundary, kept),
        ' 2 days ago (too recent), Estat 1 (paid), and due 5 days from now.
        F.AddCobrament("cli" & exactly, exactly, 0, 5, 3)
        F.AddCobrament("cli" & recent, recent, 0, 5, 2)
        F.AddCobrament("cli" & paid, paid, 1, 5, Nothing)
        F.AddCobrament("cli" & notDue, notDue, 0, -5, Nothing)

        Dim facturas = F.Client.GetAvisos(3).Select(Function(a) a.Factura).ToList()

        Assert.Contains(exactly, facturas)
        Assert.DoesNotContain(recent, facturas)
        Assert.DoesNotContain(paid, facturas)
        Assert.DoesNotContain(notDue, facturas)
    End Sub

    <Fact>
    Public Sub SetAvisosRespostes_StampsTheAnsweredRowOfEachTable()
        ' Both rows were last reminded 9 days ago, so a difference of 0 minutes afterwards can
        ' only come from this call's stamp.
        Dim cobrament = F.AddCobrament("cli" & F.Unique(), F.Unique(), 0, 1, 9)
        Dim pagament = F.AddPagament("prov" & F.Unique(), F.Unique(), 1, 9)

        ' Enviat is sent as the strings "True" and "False" and is stored as 1 and 0, next to each
        ' answer's message.
        Assert.True(F.Client.SetAvisosRespostes({
            New Reformes.RespostaAvis With {.TipusAvis = Reformes.EnumTipusAvis.Client, .idTransaccio = CInt(cobrament), .Enviat = "True", .Missatge = "enviat"},
            New Reformes.RespostaAvis With {.TipusAvis = Reformes.EnumTipusAvis.Proveidor, .idTransaccio = CInt(pagament), .Enviat = "False", .Missatge = "error smtp"}}))

        ' Minutes since UltimaReclamacio, then Enviat, then Missatge; before the call, the first
        ' value would be about 12960 (9 × 24 × 60).
        Const Stamp = "SELECT CONCAT_WS('|', TIMESTAMPDIFF(MINUTE, UltimaReclamacio, NOW()), Enviat, Missatge) FROM {0} WHERE Id=@p0"
        Assert.Equal("0|1|enviat", F.Sql(String.Format(Stamp, "COBRAMENTS"), cobrament))
        Assert.Equal("0|0|error smtp", F.Sql(String.Format(Stamp, "PAGAMENTS"), pagament))

        ' An answer that can't be recorded (no sent flag) makes the call False.
        Assert.False(F.Client.SetAvisosRespostes({New Reformes.RespostaAvis With {.TipusAvis = Reformes.EnumTipusAvis.Client, .idTransaccio = CInt(cobrament)}}))
    End Sub
End Class
