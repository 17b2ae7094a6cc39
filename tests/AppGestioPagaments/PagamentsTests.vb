Imports System.IO
Imports System.Net
Imports System.Net.Http
Imports AppGestio
Imports AppGestio.ModelLayer
Imports Xunit

''' <summary>
''' MariaDB and the AppGestio site on port 8702 (its start makes the database). General runs in the tests' AppGestio
''' domain (GestioDomain), set up as the site is (its web.config: connection string and EF's MariaDB configuration),
''' since EF keeps one configuration a domain and other parts' tests use EF here with theirs; the rows are checked with MySql.Data.
''' </summary>
Public Class PagamentsSite
    Implements IDisposable

    ''' <summary>
    ''' There is no trailing slash, so every page passed in starts with "/".
    ''' </summary>
    Public Const Url As String = "http://127.0.0.1:8702"
    Private ReadOnly CnnStr As String

    Public Sub New()
        Run("bash stubs/mariadb.sh start && bash scripts/site.sh start pagaments-test AppGestio/src 8702")
        ' The connection string is that of the add element named BaseDadesCnn in the site's
        ' web.config, so direct SQL reads the same database the site uses; First throws if there
        ' is no such element.
        CnnStr = XDocument.Load(Path.Combine(Root, "AppGestio/src/web.config")).Descendants("add").First(Function(a) a.@name = "BaseDadesCnn").@connectionString
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Run("bash scripts/site.sh stop pagaments-test")
    End Sub

    ''' <summary>Runs body (a lambda that captures nothing: its values come in args) where General runs; gives its result.</summary>
    Public Function General(ByVal body As Func(Of Object(), Object), ParamArray args() As Object) As Object
        ' Delegates to GestioDomain.Run, so body and args must be serializable or marshalable
        ' across domains.
        Return GestioDomain.Run(body, args)
    End Function

    ''' <summary>A new supplier's invoice of 100 in two terms (today and a month on), invoiced through General.</summary>
    Public Function NewFacturada() As Facturada
        ' Facturada is Serializable, so the result crosses back from the domain as a copy.
        Return CType(General(Function(a) InSite.NewFacturada()), Facturada)
    End Function

    ''' <summary>Runs one statement with @p0, @p1... and returns its first value.</summary>
    Public Function Sql(ByVal text As String, ParamArray values() As Object) As Object
        Return TestHelpers.Sql(CnnStr, text, values)
    End Function

    ''' <summary>Import and Estat of a saved payment ("75 1"), or Nothing when there is none.</summary>
    Public Function Saved(ByVal id As Long) As String
        ' With no matching row ExecuteScalar gives Nothing, and CStr keeps it Nothing, which is
        ' what the delete tests check.
        Return CStr(Sql("SELECT CONCAT(Import, ' ', Estat) FROM PAGAMENTS WHERE Id = @p0", id))
    End Function

    ''' <summary>Posts the form of the page at formPage (redirects not followed) with its token and these fields.</summary>
    Public Function PostForm(ByVal formPage As String, ParamArray fields() As String) As HttpResponseMessage
        ' Each post uses a new browser, so it starts with fresh cookies, fetches formPage for its
        ' token and posts back to the same address.
        Return TestHelpers.PostForm(Browser(Url), formPage, formPage, fields)
    End Function

    Public Function GetPage(ByVal page As String) As HttpResponseMessage
        ' A plain HttpClient follows redirects, so GetPage gives the final page.
        Return New HttpClient().GetAsync(Url & page).Result
    End Function
End Class

''' <summary>Runs in the tests' AppGestio domain (GestioDomain): an invoiced invoice made through General there.</summary>
Public Class InSite
    Public Shared Function NewFacturada() As Facturada
        ' Ten hex characters of a Guid make a supplier name that no other test's rows share.
        Dim prov As New Proveidor With {.Nom = "prov" & Guid.NewGuid().ToString("N").Substring(0, 10)}
        ' The supplier is saved first so its ProveidorId is there for the invoice below.
        General.Actualitza(prov)
        ' With one line of 100 and two terms, each payment comes to 50, the amount Index is
        ' expected to show.
        Dim f As New FacturaPro(-1) With {.ProveidorId = prov.ProveidorId, .Descripcio = "fac " & prov.Nom, .Data = Today, .NumVenciments = 2}
        f.LiniesFactura.Add(New FacturaProLin With {.Linia = 1, .Quantitat = 1, .Preu = 100})
        General.Actualitza(f) ' a new invoice gets the first supplier: then saved with the new one
        ' Both the navigation property and the key are set, so the second save keeps the new
        ' supplier.
        f.Proveidor = prov
        f.ProveidorId = prov.ProveidorId
        General.Actualitza(f)
        ' Invoicing creates the payments whose ids are returned.
        General.FacturarFacturaPro(f.FacturaProId)
        ' Ids are ordered by Numero, so Ids(0) is the term due today and Ids(1) the one a month
        ' on.
        Return New Facturada With {.FacturaProId = f.FacturaProId, .ProveidorId = prov.ProveidorId, .Descripcio = f.Descripcio, .Nom = prov.Nom,
                                   .Ids = f.Pagaments.OrderBy(Function(p) p.Numero).Select(Function(p) p.Id).ToArray()}
    End Function
End Class

''' <summary>
''' Serializable so that a Facturada crosses from GestioDomain by value.
''' </summary>
<Serializable>
Public Class Facturada
    Public FacturaProId, ProveidorId As Long, Descripcio, Nom As String, Ids As Long()
End Class

Public Class PagamentsTests
    Implements IClassFixture(Of PagamentsSite)

    Private ReadOnly Site As PagamentsSite

    Public Sub New(ByVal site As PagamentsSite)
        Me.Site = site
    End Sub

    ''' <summary>
    ''' Builds a full payment form for the invoice with Numero 3 and Estat 1; import varies by test,
    ''' and a unique missatge lets the saved row be found by SQL.
    ''' </summary>
    Private Function Fields(ByVal f As Facturada, ByVal import As String, ByVal missatge As String) As String()
        Return {"FacturaProId", f.FacturaProId.ToString(), "ProveidorId", f.ProveidorId.ToString(), "Numero", "3", "DataFactura", "2026-01-02",
                "DataVenciment", "2026-02-03", "Import", import, "Estat", "1", "FormaPagament", "2", "Enviat", "false", "Missatge", missatge}
    End Function

    <Fact>
    Public Sub Site_IndexListsTheInvoicedPaymentsWithInvoiceAndSupplier()
        Dim f = Site.NewFacturada()
        Dim html = Site.GetPage("/Pagaments").Content.ReadAsStringAsync().Result
        For i = 0 To 1
            ' Each row must show the invoice id and description, the supplier, the term number,
            ' two cells not checked, 50, NoCobrat and the Edit link for that payment.
            Assert.Matches("<td>" & f.FacturaProId & " " & f.Descripcio & "</td>\s*<td>" & f.Nom & "</td>\s*<td>" & (i + 1) &
                           "</td>(\s*<td>[^<]*</td>){2}\s*<td>50</td>\s*<td>NoCobrat</td>\s*<td>\s*<a href=""/Pagaments/Edit/" & f.Ids(i) & """", html)
        Next
    End Sub

    <Fact>
    Public Sub Site_DetailsShowsOne_UnknownIdIsNotFound()
        Dim f = Site.NewFacturada()
        Dim html = Site.GetPage("/Pagaments/Details/" & f.Ids(0)).Content.ReadAsStringAsync().Result
        Assert.Contains("<dd>" & f.Nom & "</dd>", html)
        Assert.Contains("/Pagaments/Edit/" & f.Ids(0) & """", html)
        ' Id 0 matches no payment.
        Assert.Equal(HttpStatusCode.NotFound, Site.GetPage("/Pagaments/Details/0").StatusCode)
    End Sub

    <Fact>
    Public Sub Site_CreateSavesAndGoesToIndex_AnInvalidFormComesBackWithItsLists()
        Dim f = Site.NewFacturada(), missatge = Guid.NewGuid().ToString("N")
        Dim made = Site.PostForm("/Pagaments/Create", Fields(f, "12", missatge))
        Assert.Equal("/Pagaments", made.Headers.Location.OriginalString)
        ' CONCAT_WS gives "FacturaProId ProveidorId Import Estat", so the posted 12 and Estat 1
        ' must both be stored.
        Assert.Equal(f.FacturaProId & " " & f.ProveidorId & " 12 1",
                     Site.Sql("SELECT CONCAT_WS(' ', FacturaProId, ProveidorId, Import, Estat) FROM PAGAMENTS WHERE Missatge = @p0", missatge))

        ' An empty Numero fails validation: the form comes back with 200 and both drop-down lists
        ' rebuilt with the posted values selected.
        Dim refused = Site.PostForm("/Pagaments/Create", "FacturaProId", f.FacturaProId.ToString(), "ProveidorId", f.ProveidorId.ToString(), "Numero", "")
        Dim html = refused.Content.ReadAsStringAsync().Result
        Assert.Equal(HttpStatusCode.OK, refused.StatusCode)
        Assert.Contains("field-validation-error", html)
        Assert.Contains("<option selected=""selected"" value=""" & f.FacturaProId & """>", html)
        Assert.Contains("<option selected=""selected"" value=""" & f.ProveidorId & """>", html)
    End Sub

    <Fact>
    Public Sub Site_EditSavesTheChanges_DeleteRemovesAfterConfirming()
        Dim f = Site.NewFacturada(), id = f.Ids(0)
        Dim edited = Site.PostForm("/Pagaments/Edit/" & id, Fields(f, "75", "editat"))
        Assert.Equal("/Pagaments", edited.Headers.Location.OriginalString)
        Assert.Equal("75 1", Site.Saved(id))

        Assert.Contains("Vol eliminar aquest pagament?", Site.GetPage("/Pagaments/Delete/" & id).Content.ReadAsStringAsync().Result)
        ' Delete is confirmed by a POST with only the token.
        Assert.Equal("/Pagaments", Site.PostForm("/Pagaments/Delete/" & id).Headers.Location.OriginalString)
        Assert.Null(Site.Saved(id))
    End Sub

    <Fact>
    Public Sub General_GetpagamentList_UnpaidBetweenDatesByDefault_255GivesAll_OneSupplier()
        Dim f = Site.NewFacturada()
        Dim found = CType(Site.General(Function(a)
                                           ' Values come in through a because the lambda may
                                           ' capture nothing.
                                           Dim ids = CType(a(0), Long()), prov = CInt(a(1))
                                           ' Paying the first term makes it Cobrat, so only the
                                           ' second counts as unpaid.
                                           General.ProcessarPagament(ids(0))
                                           Dim list = Function(l As List(Of Pagament)) String.Join(",", l.Select(Function(p) p.Id).OrderBy(Function(i) i))
                                           ' Expected in order: unpaid in the month gives Ids(1)
                                           ' only, 255 gives both terms, today alone with 255
                                           ' gives Ids(0), and with no supplier filter Ids(1) is
                                           ' still found.
                                           Return {list(General.GetpagamentList(Today, Today.AddMonths(1), proveidorId:=prov)),
                                                   list(General.GetpagamentList(Today, Today.AddMonths(1), 255, prov)),
                                                   list(General.GetpagamentList(Today, Today, 255, prov)),
                                                   General.GetpagamentList(Today, Today.AddMonths(1)).Any(Function(p) p.Id = ids(1)).ToString()}
                                       End Function, f.Ids, f.ProveidorId), String())
        Assert.Equal({f.Ids(1).ToString(), f.Ids(0) & "," & f.Ids(1), f.Ids(0).ToString(), "True"}, found)
    End Sub

    <Fact>
    Public Sub General_GetPagamentById_GivesThePaymentOrNothing()
        Dim f = Site.NewFacturada()
        ' The second term's Numero is 2, and id 0 gives Nothing.
        Assert.Equal("2 True", Site.General(Function(a) General.GetPagamentById(CLng(a(0))).Numero & " " & (General.GetPagamentById(0) Is Nothing), f.Ids(1)))
    End Sub

    <Fact>
    Public Sub General_Actualitza_AddsANewPayment_SavesChangesToOne()
        Dim f = Site.NewFacturada()
        Dim id = CLng(Site.General(Function(a)
                                       ' A payment with no Id is added; Actualitza's Boolean
                                       ' result decides whether the new Id or 0 comes back.
                                       Dim p As New Pagament With {.FacturaProId = a(0), .ProveidorId = a(1), .Numero = 3, .Import = 10, .DataVenciment = Today}
                                       Return If(General.Actualitza(p), p.Id, 0)
                                   End Function, f.FacturaProId, f.ProveidorId))
        ' "10 0": the amount saved, with Estat left at its default of 0.
        Assert.Equal("10 0", Site.Saved(id))
        ' Giving the existing Id updates that row, and Cobrat is stored as 1, hence "20 1".
        Assert.True(Site.General(Function(a) General.Actualitza(New Pagament With {.Id = a(0), .FacturaProId = a(1), .ProveidorId = a(2), .Import = 20, .Estat = EnumEstatsTransaccio.Cobrat}),
                                 id, f.FacturaProId, f.ProveidorId))
        Assert.Equal("20 1", Site.Saved(id))
    End Sub

    <Fact>
    Public Sub General_EliminarPagament_RemovesIt_FalseForAnUnknownId()
        Dim id = Site.NewFacturada().Ids(0)
        Assert.True(Site.General(Function(a) General.EliminarPagament(a(0)), id))
        Assert.Null(Site.Saved(id))
        ' The second delete of the same id gives False.
        Assert.False(Site.General(Function(a) General.EliminarPagament(a(0)), id))
    End Sub

    <Fact>
    Public Sub General_ProcessarAndCancelarPagament_ChangeThePaymentAlone()
        Dim f = Site.NewFacturada(), id = f.Ids(0)
        Assert.Equal(EnumEstatsTransaccio.Cobrat, Site.General(Function(a) General.ProcessarPagament(a(0)).Estat, id))
        Assert.Equal("50 1", Site.Saved(id))
        Assert.Equal(EnumEstatsTransaccio.NoCobrat, Site.General(Function(a) General.CancelarPagament(a(0)).Estat, id))
        Assert.Equal("50 0", Site.Saved(id))
        ' Paying and cancelling a term change only the payment, and the invoice stays Facturada.
        Assert.Equal(CInt(EnumEstatsFacturaPro.Facturada), Site.Sql("SELECT EstatFactura FROM FACTURAS_PRO WHERE FacturaProId = @p0", f.FacturaProId))
        ' Both calls give Nothing for id 0.
        Assert.Equal("True True", Site.General(Function(a) (General.ProcessarPagament(0) Is Nothing) & " " & (General.CancelarPagament(0) Is Nothing)))
    End Sub

    <Fact>
    Public Sub General_EliminarUsuari_RemovesTheUser()
        Dim name = "u" & Guid.NewGuid().ToString("N").Substring(0, 12)
        Site.General(Function(a)
                         ' UsuariId -1 makes Actualitza add the user; the id it then carries is
                         ' the one deleted.
                         Dim u As New Usuari With {.UsuariId = -1, .NomUsuari = a(0)}
                         General.Actualitza(u)
                         Return General.EliminarUsuari(u.UsuariId)
                     End Function, name)
        ' The unique name makes a count of 0 mean that this user's row is gone.
        Assert.Equal(0L, CLng(Site.Sql("SELECT COUNT(*) FROM USUARIS WHERE NomUsuari = @p0", name)))
    End Sub

End Class
