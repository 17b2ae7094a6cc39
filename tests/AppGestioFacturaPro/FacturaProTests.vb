Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports AppGestio
Imports AppGestio.DataLayer
Imports AppGestio.ModelLayer
Imports Newtonsoft.Json
Imports Xunit

''' <summary>
''' The EF model on the site's database, in the tests' AppGestio domain (GestioDomain). Entities go back to the tests as JSON.
''' </summary>
Public Class SiteModel
    Inherits MarshalByRefObject

    ''' <summary>
    ''' Proxy creation is turned off so the loaded entities are plain model types that Json.NET can
    ''' write out; without proxies, related rows are not lazy-loaded, which is why Factura loads its
    ''' collections itself.
    ''' </summary>
    Private Shared Function Db() As ServiceWCFContext
        Dim ctx As New ServiceWCFContext()
        ctx.Configuration.ProxyCreationEnabled = False
        Return ctx
    End Function

    Private Shared Function Json(entity As Object) As String
        ' Loop handling is set to Ignore so back-references between loaded entities (an invoice
        ' and its own lines or payments) are skipped rather than making the serializer throw.
        Return JsonConvert.SerializeObject(entity, New JsonSerializerSettings With {.ReferenceLoopHandling = ReferenceLoopHandling.Ignore})
    End Function

    Public Function FirstProveidorId() As Long
        Using ctx = Db()
            Return ctx.PROVEIDORS.First().ProveidorId
        End Using
    End Function

    Public Function NewFactura(data As Date, descripcio As String, numVenciments As Byte, preus() As Double) As Long
        Using ctx = Db()
            ' The new key is one above the highest FacturaProId, and DefaultIfEmpty(0) makes an
            ' empty table give 1; with ids 7 and 12 stored, the new invoice is 13.
            Dim f As New FacturaPro(ctx.FACTURES_PRO.Select(Function(x) x.FacturaProId).DefaultIfEmpty(0).Max() + 1) With {
                .ProveidorId = ctx.PROVEIDORS.First().ProveidorId, .Data = data, .Descripcio = descripcio, .NumVenciments = numVenciments}
            ' Each price becomes one line numbered from 1 (Linia 1, 2, ...) with quantity 1, so
            ' the invoice total is the sum of the prices.
            For i = 0 To preus.Length - 1
                f.LiniesFactura.Add(New FacturaProLin With {.Linia = CByte(i + 1), .Descripcio = "L" & i, .Quantitat = 1, .Preu = preus(i)})
            Next
            ctx.FACTURES_PRO.Add(f)
            ctx.SaveChanges()
            Return f.FacturaProId
        End Using
    End Function

    Public Function Factura(id As Long) As String
        Using ctx = Db()
            Dim f = ctx.FACTURES_PRO.Find(id)
            ' Lines and payments are loaded explicitly because lazy loading is off; an unknown id
            ' skips this, and Json(Nothing) gives "null", which FacturaProSite.Factura turns back
            ' into Nothing.
            If f IsNot Nothing Then ctx.Entry(f).Collection(Function(x) x.LiniesFactura).Load() : ctx.Entry(f).Collection(Function(x) x.Pagaments).Load()
            Return Json(f)
        End Using
    End Function

    Public Function PagamentsOf(id As Long) As Integer
        Using ctx = Db()
            Return ctx.PAGAMENTS.Count(Function(p) p.FacturaProId = id)
        End Using
    End Function

    Public Function NewDocument(import As Double, estat As EnumEstatsDocument) As String
        Using ctx = Db()
            Dim prov = ctx.PROVEIDORS.First()
            ' The Guid in Nom makes every document name unique, so a test can look for it on a
            ' page without matching rows from other tests.
            Dim d = New Document With {.ProveidorId = prov.ProveidorId, .Nom = "doc" & Guid.NewGuid().ToString("N") & ".pdf", .nif = prov.NIF,
                .ContentType = "application/pdf", .dades = New String("x"c, 32), .Longitud = 32, .DataFactura = New Date(2024, 5, 6), .Import = import, .Estat = estat}
            ctx.DOCUMENTS.Add(d)
            ctx.SaveChanges()
            Return Json(d)
        End Using
    End Function

    Public Function Document(id As Long) As String
        Using ctx = Db()
            Return Json(ctx.DOCUMENTS.Find(id))
        End Using
    End Function
End Class

''' <summary>
''' Starts MariaDB and the AppGestio site on port 8601. The tests use its FacturaPro pages as a browser does (one
''' session, no redirects followed) and put and read rows through the EF model (SiteModel) in the shared dbo database.
''' </summary>
Public Class FacturaProSite
    Implements IDisposable

    ''' <summary>
    ''' Pages are appended to this address, so a page is passed as a relative path such as "Edit/5",
    ''' and "../Scripts/..." reaches the site root.
    ''' </summary>
    Public Const Url = "http://127.0.0.1:8601/FacturaPro/"
    ''' <summary>
    ''' One HttpClient with its own cookie container carries a single session across all the tests
    ''' in the class, and it does not follow redirects, so Location can read them.
    ''' </summary>
    Public ReadOnly Web As HttpClient = Browser(Url)
    Public ReadOnly Model As SiteModel

    Public Sub New()
        ' Run throws when the command exits non-zero, so the fixture, and with it every test in
        ' the class, fails if MariaDB or the site does not start.
        Run("bash stubs/mariadb.sh start && bash scripts/site.sh start facturapro AppGestio/src 8601")
        ' Model is a proxy to an object in GestioDomain, and every call runs there; only strings
        ' and numbers come back, and the JSON is rebuilt into entities on this side.
        Model = GestioDomain.Worker(Of SiteModel)()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Run("bash scripts/site.sh stop facturapro")
    End Sub

    ''' <summary>GET the page, or POST the fields (with the form's anti-forgery token when the page has one).</summary>
    Public Function Send(page As String, ParamArray fields() As String) As HttpResponseMessage
        If fields.Length = 0 Then Return Web.GetAsync(Url & page).Result
        ' Fields are read as name/value pairs, and with an odd count the last one is dropped (5
        ' fields give 2 pairs); a list is used rather than a dictionary, so a repeated name such
        ' as EnviarMail is sent once for each value.
        Dim values = Enumerable.Range(0, fields.Length \ 2).Select(Function(i) New KeyValuePair(Of String, String)(fields(2 * i), fields(2 * i + 1))).ToList()
        ' Getting the page first also posts from a page this session has just opened; when the
        ' page has no token, the POST goes without one.
        Dim token = Regex.Match(Html(page), "name=""__RequestVerificationToken"" type=""hidden"" value=""([^""]*)""")
        If token.Success Then values.Add(New KeyValuePair(Of String, String)("__RequestVerificationToken", token.Groups(1).Value))
        Return Web.PostAsync(Url & page, New FormUrlEncodedContent(values)).Result
    End Function

    Public Function Html(page As String) As String
        ' Calling Send with no fields makes it a GET.
        Return Send(page).Content.ReadAsStringAsync().Result
    End Function

    ''' <summary>Where a redirect sends the browser, e.g. "/FacturaPro/Edit/5".</summary>
    Public Function Location(page As String, ParamArray fields() As String) As String
        Dim answer = Send(page, fields)
        ' Anything but a 302 fails the test here, so Location also checks that the action
        ' redirected.
        Assert.Equal(HttpStatusCode.Found, answer.StatusCode)
        ' The host is removed so the tests compare site paths such as "/FacturaPro/Edit/5".
        Return answer.Headers.Location.OriginalString.Replace("http://127.0.0.1:8601", "")
    End Function

    ''' <summary>A Generada invoice of the first supplier, with a line of quantity 1 and no VAT for each price.</summary>
    Public Function NewFactura(data As Date, descripcio As String, numVenciments As Byte, ParamArray preus() As Double) As Long
        Return Model.NewFactura(data, descripcio, numVenciments, preus)
    End Function

    ''' <summary>The invoice as stored now (lines and payments included), or Nothing.</summary>
    Public Function Factura(id As Long) As FacturaPro
        ' "null" from an unknown id deserializes to Nothing.
        Return JsonConvert.DeserializeObject(Of FacturaPro)(Model.Factura(id))
    End Function

    ''' <summary>A supplier's uploaded invoice as the Reformes service stores it.</summary>
    Public Function NewDocument(import As Double, estat As EnumEstatsDocument) As Document
        Return JsonConvert.DeserializeObject(Of Document)(Model.NewDocument(import, estat))
    End Function

    Public Function Document(id As Long) As Document
        Return JsonConvert.DeserializeObject(Of Document)(Model.Document(id))
    End Function
End Class

Public Class FacturaProTests
    Implements IClassFixture(Of FacturaProSite)

    Private ReadOnly S As FacturaProSite

    Public Sub New(site As FacturaProSite)
        S = site
    End Sub

    <Fact>
    Public Sub Index_ListsTheSupplierInvoicesBetweenTheTwoDates()
        ' Unique descriptions let the assertions ignore invoices left by other tests in the shared
        ' database.
        Dim inside = "in" & Guid.NewGuid().ToString("N"), outside = "out" & Guid.NewGuid().ToString("N")
        ' The invoice at 18:00 on the end date must still be listed, so the end date counts as the
        ' whole day; the one at midnight on the next day must not be.
        S.NewFactura(New Date(2001, 3, 31, 18, 0, 0), inside, 1)
        S.NewFactura(New Date(2001, 4, 1), outside, 1)

        Dim html = S.Html("Index?txtFechaIni=2001-03-01&txtFechaFin=2001-03-31")
        Assert.Contains(inside, html)
        Assert.DoesNotContain(outside, html)
    End Sub

    <Fact>
    Public Sub Index_WithoutDates_ListsFromLastMonthUpToTomorrow()
        ' Offsets of -10 and +1 day fall between a month ago and tomorrow, while -45 and +3 fall
        ' outside; hence True, False, True, False.
        Dim ids = {-10, -45, 1, 3}.Select(Function(days) S.NewFactura(Now.AddDays(days), "d" & days & Guid.NewGuid().ToString("N"), 1)).ToList()

        Dim html = S.Html("")
        Assert.Equal({True, False, True, False}, ids.Select(Function(id) html.Contains(S.Factura(id).Descripcio)))
    End Sub

    <Fact>
    Public Sub Create_OpensEditOnANewGeneradaInvoiceOfTheFirstSupplierDatedNow()
        ' Create redirects straight to Edit of the invoice it made, and the id is read from that
        ' path.
        Dim edit = S.Location("Create")

        Dim f = S.Factura(CLng(edit.Replace("/FacturaPro/Edit/", "")))
        Assert.Equal(EnumEstatsFacturaPro.Generada, f.EstatFactura)
        ' The window allows for clock skew between the test and the site while still requiring a
        ' date of about now.
        Assert.InRange(f.Data, Now.AddMinutes(-2), Now.AddMinutes(1))
        Assert.Equal(S.Model.FirstProveidorId(), f.ProveidorId)
        ' Stripping "/FacturaPro/" gives the relative page "Edit/<id>" that Html expects.
        Assert.Contains("name=""__RequestVerificationToken""", S.Html(edit.Replace("/FacturaPro/", "")))
    End Sub

    ''' <summary>
    ''' Posts the whole edit form with fixed values and the given button, and gives where the site
    ''' redirects; FormaPagament "1" is the value the Guardar test expects back as Targeta.
    ''' </summary>
    Private Function Header(id As Long, boton As String) As String
        Return S.Location("Edit/" & id, "ProveidorId", S.Factura(id).ProveidorId, "Data", "2024-02-29 10:30:00", "Descripcio", "Desada", "PercDescompte", "5",
                          "NumVenciments", "2", "FormaPagament", "1", "Observacions", "obs", "EstatFactura", "Generada", "Usuari", "0", "EsDespesa", "False", "boton", boton)
    End Function

    <Fact>
    Public Sub Edit_Guardar_SavesTheHeaderAndGoesBackToIndex()
        Dim id = S.NewFactura(Now, "Edit", 1, 10)

        Assert.Equal("/FacturaPro", Header(id, My.Resources.Recursos.button_guardar))
        Dim f = S.Factura(id)
        Assert.Equal({"Desada", "obs"}, {f.Descripcio, f.Observacions})
        ' The 29 February date checks that the posted date and time are stored unchanged, and 5.0F
        ' matches the Single type of PercDescompte.
        Assert.Equal({New Date(2024, 2, 29, 10, 30, 0), 5.0F, CByte(2), EnumFormesPagament.Targeta, EnumEstatsFacturaPro.Generada},
                     {f.Data, f.PercDescompte, f.NumVenciments, f.FormaPagament, f.EstatFactura})
    End Sub

    <Fact>
    Public Sub Edit_Facturar_SavesAndInvoicesThenShowsDetails_WhichEditOpensFromThenOn()
        Dim id = S.NewFactura(Now, "Edit", 1, 10)

        ' Facturar must save the header too, then redirect to Details.
        Assert.Equal("/FacturaPro/Details/" & id, Header(id, My.Resources.Recursos.button_facturar))
        Dim f = S.Factura(id)
        ' Two payments follow from the NumVenciments of 2 posted by Header, not from the 1 the
        ' invoice was made with.
        Assert.Equal({"Desada", EnumEstatsFacturaPro.Facturada, 2}, {f.Descripcio, f.EstatFactura, f.Pagaments.Count})
        ' Once the invoice is Facturada, a GET of Edit redirects to Details.
        Assert.Equal("/FacturaPro/Details/" & id, S.Location("Edit/" & id))
    End Sub

    <Fact>
    Public Sub Lines_UpdateRecordAddsOrChangesAndDeleteRecordRemoves_TotalsFollow()
        ' The invoice starts with no lines, so the lines below are all made through the page.
        Dim id = S.NewFactura(Now, "Linies", 1)
        ' as the page's jQuery sends them: POST with the page's anti-forgery token
        Dim linia = Function(action As String, fields As String()) PostForm(S.Web, "Edit/" & id, action, fields).Content.ReadAsStringAsync().Result

        Assert.Equal("{""value"":true}", linia("UpdateRecord", {"Linia", "0", "Desc", "Rajoles", "Quantitat", "2", "Preu", "10.5", "PercIva", "21"}))
        Assert.Equal("{""value"":true}", linia("UpdateRecord", {"Linia", "0", "Desc", "Sanefa", "Quantitat", "1", "Preu", "5", "PercIva", "0"}))
        Assert.Equal("{""value"":true}", linia("UpdateRecord", {"Linia", "1", "Desc", "Rajoles", "Quantitat", "3", "Preu", "10", "PercIva", "50"}))
        ' A GET of DeleteRecord is not found, so the action is reached only by POST.
        Assert.Equal(HttpStatusCode.NotFound, S.Send("DeleteRecord?Linia=2").StatusCode)
        Assert.Equal("{""value"":true}", linia("DeleteRecord", {"Linia", "2"}))
        Assert.Equal("{""value"":false}", linia("DeleteRecord", {"Linia", "2"}))

        Dim f = S.Factura(id)
        Assert.Equal({1}, f.LiniesFactura.Select(Function(l) CInt(l.Linia)))
        Assert.Equal(45.0, f.Import, 6)
        Assert.Contains("<span id=""import"">45", S.Html("Edit/" & id))
        ' The script the page uses for these calls is served from the site root.
        Assert.Equal(HttpStatusCode.OK, S.Send("../Scripts/jquery-1.10.2.min.js").StatusCode)
    End Sub

    <Fact>
    Public Sub Details_FacturarMakesMonthlyPaymentsTheLastTakingTheRounding_AnularClearsThem()
        ' Three terms on 60 + 40 = 100, dated 31 January 2024, test both the rounding and the
        ' month ends.
        Dim id = S.NewFactura(New Date(2024, 1, 31, 12, 0, 0), "Detall", 3, 60, 40)
        Assert.Contains("name=""__RequestVerificationToken""", S.Html("Details/" & id))

        Assert.Contains(">Facturada<", S.Send("Details/" & id, "boton", My.Resources.Recursos.button_facturar).Content.ReadAsStringAsync().Result)
        Dim pags = S.Factura(id).Pagaments.OrderBy(Function(p) p.Numero).ToList()
        ' 100 / 3 rounds to 33.33 for the first two terms, and the last takes the remainder, 100 -
        ' 66.66 = 33.34.
        Assert.Equal({33.33, 33.33, 33.34}, pags.Select(Function(p) Math.Round(p.Import, 6)))
        ' Each due date is counted from the invoice date and clamped to the month's end: 31 Jan,
        ' 29 Feb (2024 is a leap year), then 31 Mar rather than 29 Mar.
        Assert.Equal({New Date(2024, 1, 31), New Date(2024, 2, 29), New Date(2024, 3, 31)}, pags.Select(Function(p) p.DataVenciment.Value))

        ' Anular returns the invoice to Generada and removes its payments.
        Assert.Contains(">Generada<", S.Send("Details/" & id, "boton", My.Resources.Recursos.button_anular).Content.ReadAsStringAsync().Result)
        Dim f = S.Factura(id)
        Assert.Equal(EnumEstatsFacturaPro.Generada, f.EstatFactura)
        Assert.Empty(f.Pagaments)
    End Sub

    <Fact>
    Public Sub Details_PostForAnInvoiceNoLongerThere_NotFound()
        Dim id = S.NewFactura(Now, "Esborrada", 1, 10)
        S.Html("Details/" & id)
        ' Delete is posted with the id field and redirects, so the invoice is gone before the post
        ' below.
        S.Location("Delete/" & id, "id", id)

        ' the token from another form of the site (the invoice's own page is gone; DenegarFile leaves the session as it is)
        Assert.Equal(HttpStatusCode.NotFound, PostForm(S.Web, "DenegarFile/" & id, "Details/" & id, "boton", My.Resources.Recursos.button_facturar).StatusCode)
    End Sub

    <Fact>
    Public Sub Details_Facturar_NoDueDatesCountsAsOnePayment()
        ' NumVenciments 0 must still give one payment, for the full 70.
        Dim id = S.NewFactura(Now, "Detall", 0, 70)
        ' Details is opened in this session before posting to it, as in the other Details tests.
        S.Html("Details/" & id)

        S.Send("Details/" & id, "boton", My.Resources.Recursos.button_facturar)
        Assert.Equal({70.0}, S.Factura(id).Pagaments.Select(Function(p) p.Import))
    End Sub

    <Fact>
    Public Sub General_Actualitza_AnInvoiceNotInTheTableIsAddedWithItsOwnSupplier()
        ' The lambda captures nothing and runs in GestioDomain, where General is set up as the
        ' site is; only the Long id comes back.
        Dim id = CLng(GestioDomain.Run(Function(a)
                                           ' An id far above the test data stands for an invoice
                                           ' not yet in the table, with supplier 2 rather than the
                                           ' first.
                                           Dim f As New FacturaPro(999999999) With {.ProveidorId = 2, .Data = Now, .Descripcio = "Nova"}
                                           General.Actualitza(f)
                                           Return f.FacturaProId
                                       End Function))
        Assert.Equal(2L, S.Factura(id).ProveidorId)
    End Sub

    <Fact>
    Public Sub Delete_RemovesTheInvoiceWithItsLinesAndPayments()
        Dim id = S.NewFactura(Now, "Eliminar", 2, 10, 20)
        S.Html("Details/" & id)
        ' Facturar gives the invoice payments, so the delete below must remove those rows too.
        S.Send("Details/" & id, "boton", My.Resources.Recursos.button_facturar)

        Assert.Equal("/FacturaPro", S.Location("Delete/" & id, "id", id))
        Assert.Null(S.Factura(id))
        ' PagamentsOf counts rows by invoice id directly, so stray payments would show even though
        ' the invoice is gone.
        Assert.Equal(0, S.Model.PagamentsOf(id))
    End Sub

    <Fact>
    Public Sub LlegirPendents_ListsThePendingDocumentsWithTheirLinks()
        ' Only the Pendent document may be listed; the Acceptat one with the same amount must not
        ' be.
        Dim pending = S.NewDocument(10, EnumEstatsDocument.Pendent), accepted = S.NewDocument(10, EnumEstatsDocument.Acceptat)

        Dim html = S.Html("LlegirPendents")
        Assert.Contains(pending.Nom, html)
        Assert.DoesNotContain(accepted.Nom, html)
        For Each action In {"DownloadFile", "AcceptarFile", "DenegarFile"}
            ' Each action link is built from the document's Id.
            Assert.Contains("href=""/FacturaPro/" & action & "/" & pending.Id & """", html)
        Next
    End Sub

    <Fact>
    Public Sub AcceptarFile_MarksItAcceptatAndOpensAnInvoiceOfItsAmount()
        Dim d = S.NewDocument(121.5, EnumEstatsDocument.Pendent)

        Dim edit = S.Location("AcceptarFile/" & d.Id)
        Assert.Equal(EnumEstatsDocument.Acceptat, S.Document(d.Id).Estat)
        Dim f = S.Factura(CLng(edit.Replace("/FacturaPro/Edit/", "")))
        ' The invoice opened from the document is for the document's supplier and has a single
        ' line, whose total is the document's amount.
        Assert.Equal({d.ProveidorId, 1L}, {f.ProveidorId, CLng(f.LiniesFactura.Count)})
        Assert.Equal(d.DataFactura, f.Data)
        Assert.Equal(121.5, f.Import, 6)
    End Sub

    <Fact>
    Public Sub DenegarFile_StoresTheCommentAndRejects_ToMailWhenAsked()
        Dim quiet = S.NewDocument(5, EnumEstatsDocument.Pendent), mailed = S.NewDocument(5, EnumEstatsDocument.Pendent)
        Dim form = S.Html("DenegarFile/" & quiet.Id)
        Assert.Contains("name=""Comentario""", form)
        Assert.Contains("name=""__RequestVerificationToken""", form)

        ' With EnviarMail false, rejecting redirects to the pending list and leaves Rebutjat.
        Assert.Equal("/FacturaPro/LlegirPendents", S.Location("DenegarFile/" & quiet.Id, "Id", quiet.Id, "Comentario", "Sense NIF", "EnviarMail", "false"))
        ' "true" followed by "false" is what a checked box posts with its hidden field; Send keeps
        ' both, and the document must end as RebutjatEnviarEmail.
        S.Location("DenegarFile/" & mailed.Id, "Id", mailed.Id, "Comentario", "Import erroni", "EnviarMail", "true", "EnviarMail", "false")
        Assert.Equal({EnumEstatsDocument.Rebutjat, EnumEstatsDocument.RebutjatEnviarEmail}, {S.Document(quiet.Id).Estat, S.Document(mailed.Id).Estat})
        Assert.Equal({"Sense NIF", "Import erroni"}, {S.Document(quiet.Id).Observacions, S.Document(mailed.Id).Observacions})
    End Sub

    ''' <summary>The stored data is decrypted with key material this copy holds only as placeholders: the path ends there.</summary>
    <Fact>
    Public Sub DownloadFile_ReachesTheDecryption_AnUnknownIdGoesToIndex()
        Dim d = S.NewDocument(5, EnumEstatsDocument.Pendent)

        Dim answer = S.Send("DownloadFile/" & d.Id)
        ' The error page names the method where the download stops, and the test checks that name.
        Assert.Equal(HttpStatusCode.InternalServerError, answer.StatusCode)
        Assert.Contains("CompressionUtilites.ZipDecryptAndDecompress", answer.Content.ReadAsStringAsync().Result)
        ' An id with no document redirects to the index instead.
        Assert.Equal("/FacturaPro", S.Location("DownloadFile/999999999"))
    End Sub
End Class
