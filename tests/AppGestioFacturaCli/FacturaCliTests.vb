Imports System.IO
Imports System.Net
Imports System.Net.Http
Imports AppGestio
Imports AppGestio.ModelLayer
Imports My.Resources
Imports Xunit

''' <summary>
''' Starts MariaDB and the AppGestio site on port 8502 and signs a user in. Invoices are made as the program makes
''' them, from a quote through General.AcceptarPressupost, in the tests' AppGestio domain (GestioDomain, on the site's
''' web.config); the site then takes them up from the database, and the tests look at the rows with MySql.Data.
''' </summary>
Public Class FacturaCliSite
    Implements IDisposable

    ''' <summary>
    ''' Read from the site's web.config, so the direct SQL and the site use one database.
    ''' </summary>
    Public ReadOnly CnnStr As String = XDocument.Load(Path.Combine(Root, "AppGestio/src/web.config")).
        Descendants("add").First(Function(a) a.@name = "BaseDadesCnn").@connectionString
    ''' <summary>
    ''' One browser serves the whole fixture, and the constructor's login leaves its cookie there
    ''' for every test.
    ''' </summary>
    Public ReadOnly Browser As HttpClient = TestHelpers.Browser("http://127.0.0.1:8502")
    ''' <summary>
    ''' A user name of this fixture's own: 'fc' plus 12 hex characters.
    ''' </summary>
    Private ReadOnly User As String = "fc" & Guid.NewGuid().ToString("N").Substring(0, 12)

    Public Sub New()
        ' The order is needed: the database, then the site, then the user row, then the login,
        ' which needs all three.
        Run("bash stubs/mariadb.sh start")
        Run("bash scripts/site.sh start facturacli-test AppGestio/src 8502")
        Sql("INSERT INTO USUARIS (NomUsuari, Nom, Contrassenya, Tipus, Estat) VALUES (@p0, @p0, 'pw1234', 0, 0)", User)
        Post("/Account/Login", "/Account/Login", "UserName", User, "Password", "pw1234")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Each invoice is matched to the test quote with the same id, and the invoices go first,
        ' then the quotes, then the user, before the site stops.
        Sql("DELETE f FROM FACTURAS_CLI f JOIN PRESSUPOSTOS p ON p.PressupostId = f.FacturaCliId WHERE p.Descripcio = 'FacturaCliTests'")
        Sql("DELETE FROM PRESSUPOSTOS WHERE Descripcio = 'FacturaCliTests'")
        Sql("DELETE FROM USUARIS WHERE NomUsuari = @p0", User)
        Run("bash scripts/site.sh stop facturacli-test")
    End Sub

    ''' <summary>Runs one statement with @p0, @p1... on the site's database and returns its first value.</summary>
    Public Function Sql(ByVal text As String, ParamArray values() As Object) As Object
        Return TestHelpers.Sql(CnnStr, text, values)
    End Function

    Public Function [Get](ByVal url As String) As String
        ' GetStringAsync fails on a status that is not a success, and .Result throws that failure
        ' into the test.
        Return Browser.GetStringAsync(url).Result
    End Function

    ''' <summary>Posts the form of the page at formPage, with its anti-forgery token and these fields.</summary>
    Public Function Post(ByVal formPage As String, ByVal action As String, ParamArray fields() As String) As HttpResponseMessage
        Return PostForm(Browser, formPage, action, fields)
    End Function

    ''' <summary>
    ''' A new quote (max id + 1, as General gives them) of 3 collections and 10% discount, with lines 10 x 3 less 20% and 100 x 1 at 21% VAT (Suma 130,
    ''' IVA 26.04, Descompte 13, Import 150.04), accepted into a Generada invoice; returns the invoice's id.
    ''' </summary>
    Public Function NewFactura() As Long
        ' The id is MAX + 1 of the current quote ids, chosen here rather than by the database.
        Dim id = CLng(Sql("SELECT MAX(PressupostId) + 1 FROM PRESSUPOSTOS"))
        ' Uses the lowest client id, with state 0, user 1, a 10% discount, payment form 0 and 3
        ' due dates.
        Sql("INSERT INTO PRESSUPOSTOS (PressupostId, ClientId, EstatPressupost, Descripcio, Data, Usuari, PercDescompte, FormaPagament, NumVenciments) " &
            "SELECT @p0, MIN(ClientId), 0, 'FacturaCliTests', NOW(), 1, 10, 0, 3 FROM CLIENTS", id)
        Sql("INSERT INTO PRESSUPOSTOS_LIN (PressupostId, Linia, Descripcio, Quantitat, Preu, PercDescompte, PercIVA) " &
            "VALUES (@p0, 1, 'Pintar', 3, 10, 20, 21), (@p0, 2, 'Enrajolar', 1, 100, 0, 21)", id)
        ' The quote id reaches AcceptarPressupost as a(0), and the id of the invoice it returns is
        ' passed back.
        Return CLng(GestioDomain.Run(Function(a) General.AcceptarPressupost(a(0)).FacturaCliId, id))
    End Function

    Public Function Estat(ByVal id As Long) As EnumEstatsFactura
        ' EstatFactura is stored as an integer and cast back to the enum.
        Return CType(CInt(Sql("SELECT EstatFactura FROM FACTURAS_CLI WHERE FacturaCliId = @p0", id)), EnumEstatsFactura)
    End Function

End Class

Public Class FacturaCliTests
    Implements IClassFixture(Of FacturaCliSite)

    Private ReadOnly Site As FacturaCliSite

    Public Sub New(ByVal site As FacturaCliSite)
        Me.Site = site
    End Sub

    ''' <summary>
    ''' Posts the Details form with boton set to a button's caption and returns the page the site
    ''' answers with.
    ''' </summary>
    Private Function Button(ByVal id As Long, ByVal boton As String) As String
        Return Site.Post("/FacturaCli/Details/" & id, "/FacturaCli/Details/" & id, "boton", boton).Content.ReadAsStringAsync().Result
    End Function

    ''' <summary>A GET action (Acceptar, Facturar, Anular), which always goes back to the list.</summary>
    Private Sub Action(ByVal name As String, ByVal id As Long)
        ' A redirect also comes back for unknown ids and for states where the action changes
        ' nothing, so each test checks the state on its own.
        Assert.Equal("/FacturaCli", Site.Browser.GetAsync("/FacturaCli/" & name & "/" & id).Result.Headers.Location.OriginalString)
    End Sub

    Private Function Cobraments(ByVal id As Long) As Object
        ' Each collection gives number:amount:due date:state, in number order and joined by
        ' commas; with no collections GROUP_CONCAT gives NULL, which reads as DBNull.
        Return Site.Sql("SELECT GROUP_CONCAT(Numero, ':', ROUND(Import, 2), ':', DATE(DataVenciment), ':', Estat ORDER BY Numero) FROM COBRAMENTS WHERE FacturaCliId = @p0", id)
    End Function

    <Fact>
    Public Sub Index_ListsTheInvoicesBetweenTheDates_ElseTheLastMonth()
        Dim id = Site.NewFactura(), old = Site.NewFactura()
        ' Only the second invoice is moved 40 days back, so each date range below lists just one
        ' of the two.
        Site.Sql("UPDATE FACTURAS_CLI SET Data = NOW() - INTERVAL 40 DAY WHERE FacturaCliId = @p0", old)
        ' The link ends with a closing quote, so id 12 cannot also match a link to id 123.
        Dim today = Now.ToString("yyyy-MM-dd"), link = "/FacturaCli/Details/{0}"""
        Dim list = Site.Get("/FacturaCli?txtFechaIni=" & today & "&txtFechaFin=" & today)
        Assert.Contains(String.Format(link, id), list)
        Assert.DoesNotContain(String.Format(link, old), list)
        list = Site.Get("/FacturaCli?txtFechaIni=" & Now.AddDays(-41).ToString("yyyy-MM-dd") & "&txtFechaFin=" & Now.AddDays(-39).ToString("yyyy-MM-dd"))
        Assert.Contains(String.Format(link, old), list)
        Assert.DoesNotContain(String.Format(link, id), list)
        ' A start date that cannot be read falls back to the last month, which holds today's
        ' invoice but not the one from 40 days ago.
        list = Site.Get("/FacturaCli?txtFechaIni=x")
        Assert.Contains(String.Format(link, id), list)
        Assert.DoesNotContain(String.Format(link, old), list)
    End Sub

    <Fact>
    Public Sub Details_ShowsLinesAndTotals_NoIdIs400_UnknownIs404()
        Dim page = Site.Get("/FacturaCli/Details/" & Site.NewFactura())
        Assert.Contains("<td>Pintar</td>", page)
        Assert.Contains("<td>Enrajolar</td>", page)
        ' These are the totals worked out in NewFactura, shown with two decimals.
        Assert.Contains("id=""suma"">130.00<", page)
        Assert.Contains("id=""iva"">26.04<", page)
        Assert.Contains("id=""descompte"">13.00<", page)
        Assert.Contains("id=""import"">150.04<", page)
        ' A missing id gives 400, and an id that no invoice has gives 404.
        Assert.Equal(HttpStatusCode.BadRequest, Site.Browser.GetAsync("/FacturaCli/Details").Result.StatusCode)
        Assert.Equal(HttpStatusCode.NotFound, Site.Browser.GetAsync("/FacturaCli/Details/9999999999").Result.StatusCode)
    End Sub

    <Fact>
    Public Sub Accept_ButtonAndAcceptar_MakeAGeneradaAcceptada_OtherStatesStay()
        Dim a = Site.NewFactura(), b = Site.NewFactura()
        ' The Accept button on a Generada invoice answers with the details page already showing
        ' Acceptada.
        Assert.Contains("<dd>Acceptada</dd>", Button(a, Recursos.button_acceptar))
        Assert.Equal(EnumEstatsFactura.Acceptada, Site.Estat(a))
        Action("Acceptar", b)
        Assert.Equal(EnumEstatsFactura.Acceptada, Site.Estat(b))
        ' Once b is Facturada, neither the Acceptar action nor the Accept button changes its
        ' state.
        Action("Facturar", b)
        Action("Acceptar", b)
        Button(b, Recursos.button_acceptar)
        Assert.Equal(EnumEstatsFactura.Facturada, Site.Estat(b))
        ' An unknown id still redirects to the list.
        Action("Acceptar", 9999999999)
    End Sub

    <Fact>
    Public Sub Invoice_ButtonAndFacturar_MakeAnAcceptadaFacturada_WithAMonthlyCollectionEach()
        Dim a = Site.NewFactura(), b = Site.NewFactura()
        ' Facturar on a Generada invoice leaves it Generada; it must be accepted first.
        Action("Facturar", a)
        Assert.Equal(EnumEstatsFactura.Generada, Site.Estat(a))
        Action("Acceptar", a)
        Assert.Contains("<dd>Facturada</dd>", Button(a, Recursos.button_facturar))
        Assert.Equal(EnumEstatsFactura.Facturada, Site.Estat(a))
        Dim d = CDate(Site.Sql("SELECT Data FROM FACTURAS_CLI WHERE FacturaCliId = @p0", a))
        ' 150.04 over 3 due dates is 50.0133 each, so the first two are 50.01 and the third takes
        ' the remaining cent as 50.02; they fall on the invoice date and one and two months later,
        ' each in state 0.
        Assert.Equal(String.Format("1:50.01:{0:yyyy-MM-dd}:0,2:50.01:{1:yyyy-MM-dd}:0,3:50.02:{2:yyyy-MM-dd}:0", d, d.AddMonths(1), d.AddMonths(2)), Cobraments(a))
        ' Invoicing again leaves three collections, not six.
        Action("Facturar", a)
        Assert.Equal(3L, CLng(Site.Sql("SELECT COUNT(*) FROM COBRAMENTS WHERE FacturaCliId = @p0", a)))
        Action("Acceptar", b)
        Action("Facturar", b)
        Assert.Equal(EnumEstatsFactura.Facturada, Site.Estat(b))
        Assert.Equal(3L, CLng(Site.Sql("SELECT COUNT(*) FROM COBRAMENTS WHERE FacturaCliId = @p0", b)))
        ' no due dates: one collection of the whole amount
        Dim c = Site.NewFactura()
        ' NumVenciments is set on the invoice itself, after it was made from the quote with 3.
        Site.Sql("UPDATE FACTURAS_CLI SET NumVenciments = 0 WHERE FacturaCliId = @p0", c)
        Action("Acceptar", c)
        Action("Facturar", c)
        ' A single collection of the whole 150.04, due on the invoice date.
        Assert.Equal(String.Format("1:150.04:{0:yyyy-MM-dd}:0", CDate(Site.Sql("SELECT Data FROM FACTURAS_CLI WHERE FacturaCliId = @p0", c))), Cobraments(c))
    End Sub

    <Fact>
    Public Sub General_PressupostAddLinea_SavesANewQuoteForItsClientThenAddsTheLine()
        ' Pressupost(-1) is a quote not yet in the database; the lambda returns its id only when
        ' PressupostAddLinea succeeds, and 0 otherwise.
        Dim id = CLng(GestioDomain.Run(Function(a)
                                           Dim p As New Pressupost(-1) With {.ClientId = 2, .Data = Now, .Descripcio = "FacturaCliTests nou", .Usuari = 1, .NumVenciments = 1}
                                           Return If(General.PressupostAddLinea(p), p.PressupostId, 0L)
                                       End Function))
        Assert.True(id > 0)
        ' '2|1' means client 2 was kept and the quote has exactly one line.
        Assert.Equal("2|1", Site.Sql("SELECT CONCAT(ClientId, '|', (SELECT COUNT(*) FROM PRESSUPOSTOS_LIN WHERE PressupostId = @p0)) FROM PRESSUPOSTOS WHERE PressupostId = @p0", id))
    End Sub

    <Fact>
    Public Sub Cancel_ButtonAndAnular_TakeFacturadaToAcceptadaWithoutCollections_AndAcceptadaToGenerada()
        Dim a = Site.NewFactura()
        Action("Anular", a)
        Assert.Equal(EnumEstatsFactura.Generada, Site.Estat(a))
        Action("Acceptar", a)
        Action("Facturar", a)
        ' Cancelling a Facturada invoice through the button takes it back to Acceptada and removes
        ' its collections.
        Assert.Contains("<dd>Acceptada</dd>", Button(a, Recursos.button_anular))
        Assert.Equal(EnumEstatsFactura.Acceptada, Site.Estat(a))
        Assert.Equal(DBNull.Value, Cobraments(a))
        Action("Anular", a)
        Assert.Equal(EnumEstatsFactura.Generada, Site.Estat(a))
        Action("Acceptar", a)
        Action("Facturar", a)
        ' This time cancelling goes through the GET action, so both paths are shown to remove the
        ' collections.
        Action("Anular", a)
        Assert.Equal(EnumEstatsFactura.Acceptada, Site.Estat(a))
        Assert.Equal(DBNull.Value, Cobraments(a))
    End Sub

    <Fact>
    Public Sub General_GetcobramentsList_GivesTheCollectionsDueBetweenTheDates_TheLastDayIncluded()
        Dim a = Site.NewFactura()
        Action("Acceptar", a)
        Action("Facturar", a)
        ' ELT picks the due date by collection number: 1 on the first day of the range, 2 at 23:30
        ' on its last day, 3 on the day after.
        Site.Sql("UPDATE COBRAMENTS SET DataVenciment = ELT(Numero, '2030-06-01', '2030-06-30 23:30', '2030-07-01') WHERE FacturaCliId = @p0", a)
        ' The end date is midnight, yet collection 2 at 23:30 of that day is listed, so the whole
        ' last day counts; only this invoice's collections are kept.
        Assert.Equal("1,2", GestioDomain.Run(Function(x) String.Join(",", General.GetcobramentsList(#6/1/2030#, #6/30/2030#).
                                                 Where(Function(c) c.FacturaCliId = CLng(x(0))).Select(Function(c) c.Numero).OrderBy(Function(n) n)), a))
    End Sub

    <Fact>
    Public Sub Edit_SavesTheHeaderAndKeepsTheLines_AnInvalidFormIsShownAgain()
        Dim id = Site.NewFactura(), url = "/FacturaCli/Edit/" & id
        Assert.Contains("id=""suma"">130.00<", Site.Get("/FacturaCli/Details/" & id))
        Assert.Contains("<select id=""ClientId"" name=""ClientId"">", Site.Get(url))
        ' Name and value pairs: fields(11) is the Data value and fields(13) the Descripcio value,
        ' which the invalid post below replaces.
        Dim fields = {"FacturaCliId", CStr(id), "EstatFactura", "Generada", "Usuari", "1", "FormaPagament", "Targeta", "ClientId", "1",
                      "Data", "2026-01-02 10:00", "Descripcio", "Editada", "PercDescompte", "5", "NumVenciments", "2", "Observacions", "obs"}
        Assert.Equal("/FacturaCli", Site.Post(url, url, fields).Headers.Location.OriginalString)
        ' Expected: the new date, description, discount 5, FormaPagament 1 for Targeta, 2 due
        ' dates, the observations and a count of 2 lines still joined.
        Assert.Equal("2026-01-02 10:00:00|Editada|5|1|2|obs|2", Site.Sql("SELECT CONCAT_WS('|', f.Data, f.Descripcio, f.PercDescompte, FormaPagament, NumVenciments, Observacions, COUNT(*)) " &
                                                                         "FROM FACTURAS_CLI f JOIN FACTURAS_CLI_LIN l USING (FacturaCliId) WHERE FacturaCliId = @p0", id))
        ' Suma is still 130, because the lines were kept.
        Assert.Contains("id=""suma"">130.00<", Site.Get("/FacturaCli/Details/" & id))
        ' A date that cannot be parsed makes the form invalid, so the changed description must not
        ' be saved.
        fields(11) = "no date"
        fields(13) = "Altra"
        Dim page = Site.Post(url, url, fields).Content.ReadAsStringAsync().Result
        Assert.Contains("field-validation-error", page)
        ' The form shown again still has its client list.
        Assert.Contains("<select id=""ClientId"" name=""ClientId"">", page)
        Assert.Equal("Editada", Site.Sql("SELECT Descripcio FROM FACTURAS_CLI WHERE FacturaCliId = @p0", id))
    End Sub

    <Fact>
    Public Sub Delete_ButtonAndConfirmation_RemoveTheInvoiceAndItsLines()
        Dim a = Site.NewFactura(), b = Site.NewFactura(), url = "/FacturaCli/Delete/" & a
        Assert.Contains("Vol eliminar aquesta factura", Site.Get(url))
        ' Confirming on the Delete page and pressing the delete button on Details each remove an
        ' invoice.
        Assert.Equal("/FacturaCli", Site.Post(url, url, "submitButton", Recursos.camps_eliminar).Headers.Location.OriginalString)
        Button(b, Recursos.camps_eliminar)
        Assert.Equal(0L, CLng(Site.Sql("SELECT COUNT(*) FROM FACTURAS_CLI WHERE FacturaCliId IN (@p0, @p1)", a, b)))
        Assert.Equal(0L, CLng(Site.Sql("SELECT COUNT(*) FROM FACTURAS_CLI_LIN WHERE FacturaCliId IN (@p0, @p1)", a, b)))
        ' The Delete page of an invoice that is gone answers 404.
        Assert.Equal(HttpStatusCode.NotFound, Site.Browser.GetAsync(url).Result.StatusCode)
    End Sub

End Class
