Imports System.Data.Common
Imports System.Data.Entity
Imports System.Data.Entity.Infrastructure
Imports System.IO
Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports AppGestio
Imports AppGestio.DataLayer
Imports AppGestio.ModelLayer
Imports MySql.Data.MySqlClient
Imports Xunit

''' <summary>
''' MariaDB and the AppGestio site on port 8702 (its start makes the database); General runs in this process on the
''' site's connection string (EF's connection factory for the context's name).
''' </summary>
Public Class PagamentsSite
    Implements IDisposable, IDbConnectionFactory

    Public Const Url As String = "http://127.0.0.1:8702"
    Private ReadOnly Root As String = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(GetType(PagamentsSite).Assembly.Location), "../../.."))
    Private ReadOnly CnnStr As String

    Public Sub New()
        Run("bash stubs/mariadb.sh start && bash scripts/site.sh start pagaments-test 001_AppGestio/src 8702")
        CnnStr = XDocument.Load(Path.Combine(Root, "001_AppGestio/src/web.config")).Descendants("add").
            First(Function(a) a.@name = "BaseDadesCnn").@connectionString
        AddHandler DbConfiguration.Loaded, Sub(s, e) e.ReplaceService(Of IDbConnectionFactory)(Function(f, k) Me)
        Database.SetInitializer(Of ServiceWCFContext)(Nothing)
    End Sub

    Public Function CreateConnection(ByVal name As String) As DbConnection Implements IDbConnectionFactory.CreateConnection
        Return New MySqlConnection(CnnStr)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Run("bash scripts/site.sh stop pagaments-test")
    End Sub

    Private Sub Run(ByVal command As String)
        Dim p = Process.Start(New ProcessStartInfo("bash", "-c """ & command & """") With {.WorkingDirectory = Root, .UseShellExecute = False})
        p.WaitForExit()
        If p.ExitCode <> 0 Then Throw New Exception(command & " failed")
    End Sub

    ''' <summary>A new supplier's invoice of 100 in two terms (today and a month on), invoiced: its two payments.</summary>
    Public Function NewFacturada() As FacturaPro
        Dim prov As New Proveidor With {.Nom = "prov" & Guid.NewGuid().ToString("N").Substring(0, 10)}
        General.Actualitza(prov)
        Dim f As New FacturaPro(-1) With {.ProveidorId = prov.ProveidorId, .Descripcio = "fac " & prov.Nom, .Data = Today, .NumVenciments = 2}
        f.LiniesFactura.Add(New FacturaProLin With {.Linia = 1, .Quantitat = 1, .Preu = 100})
        General.Actualitza(f)
        Return General.FacturarFacturaPro(f.FacturaProId)
    End Function

    ''' <summary>Posts the form of the page at formPage (cookies kept, redirects not followed) with its token and these fields.</summary>
    Public Function PostForm(ByVal formPage As String, ParamArray fields() As String) As HttpResponseMessage
        Dim browser = New HttpClient(New HttpClientHandler With {.AllowAutoRedirect = False}) With {.BaseAddress = New Uri(Url)}
        Dim page = browser.GetStringAsync(formPage).Result
        Dim values As New Dictionary(Of String, String) From {
            {"__RequestVerificationToken", Regex.Match(page, "name=""__RequestVerificationToken"" type=""hidden"" value=""([^""]+)""").Groups(1).Value}}
        For i = 0 To fields.Length - 1 Step 2
            values(fields(i)) = fields(i + 1)
        Next
        Return browser.PostAsync(formPage, New FormUrlEncodedContent(values)).Result
    End Function

    Public Function GetPage(ByVal page As String) As HttpResponseMessage
        Return New HttpClient().GetAsync(Url & page).Result
    End Function

    ''' <summary>The payment as saved, read by a context of its own.</summary>
    Public Function Saved(ByVal id As Long) As Pagament
        Using db As New ServiceWCFContext
            Return db.PAGAMENTS.Find(id)
        End Using
    End Function
End Class

Public Class PagamentsTests
    Implements IClassFixture(Of PagamentsSite)

    Private ReadOnly Site As PagamentsSite

    Public Sub New(ByVal site As PagamentsSite)
        Me.Site = site
    End Sub

    Private Function Fields(ByVal f As FacturaPro, ByVal import As String, ByVal missatge As String) As String()
        Return {"FacturaProId", f.FacturaProId.ToString(), "ProveidorId", f.ProveidorId.ToString(), "Numero", "3", "DataFactura", "2026-01-02",
                "DataVenciment", "2026-02-03", "Import", import, "Estat", "1", "FormaPagament", "2", "Enviat", "false", "Missatge", missatge}
    End Function

    <Fact>
    Public Sub Site_IndexListsTheInvoicedPaymentsWithInvoiceAndSupplier()
        Dim f = Site.NewFacturada()
        Dim html = Site.GetPage("/Pagaments").Content.ReadAsStringAsync().Result
        For Each p In f.Pagaments
            Assert.Matches("<td>" & f.FacturaProId & " " & f.Descripcio & "</td>\s*<td>" & f.Proveidor.Nom & "</td>\s*<td>" & p.Numero &
                           "</td>(\s*<td>[^<]*</td>){2}\s*<td>50</td>\s*<td>NoCobrat</td>\s*<td>\s*<a href=""/Pagaments/Edit/" & p.Id & """", html)
        Next
    End Sub

    <Fact>
    Public Sub Site_DetailsShowsOne_UnknownIdIsNotFound()
        Dim p = Site.NewFacturada().Pagaments.First()
        Dim html = Site.GetPage("/Pagaments/Details/" & p.Id).Content.ReadAsStringAsync().Result
        Assert.Contains("<dd>" & p.Proveidor.Nom & "</dd>", html)
        Assert.Contains("/Pagaments/Edit/" & p.Id & """", html)
        Assert.Equal(HttpStatusCode.NotFound, Site.GetPage("/Pagaments/Details/0").StatusCode)
    End Sub

    <Fact>
    Public Sub Site_CreateSavesAndGoesToIndex_AnInvalidFormComesBackWithItsLists()
        Dim f = Site.NewFacturada(), missatge = Guid.NewGuid().ToString("N")
        Dim made = Site.PostForm("/Pagaments/Create", Fields(f, "12", missatge))
        Assert.Equal("/Pagaments", made.Headers.Location.OriginalString)
        Using db As New ServiceWCFContext
            Dim p = db.PAGAMENTS.Single(Function(x) x.Missatge = missatge)
            Assert.Equal(f.FacturaProId & " " & f.ProveidorId & " 12 Cobrat", p.FacturaProId & " " & p.ProveidorId & " " & p.Import & " " & p.Estat.ToString())
        End Using

        Dim refused = Site.PostForm("/Pagaments/Create", "FacturaProId", f.FacturaProId.ToString(), "ProveidorId", f.ProveidorId.ToString(), "Numero", "")
        Dim html = refused.Content.ReadAsStringAsync().Result
        Assert.Equal(HttpStatusCode.OK, refused.StatusCode)
        Assert.Contains("field-validation-error", html)
        Assert.Contains("<option selected=""selected"" value=""" & f.FacturaProId & """>", html)
        Assert.Contains("<option selected=""selected"" value=""" & f.ProveidorId & """>", html)
    End Sub

    <Fact>
    Public Sub Site_EditSavesTheChanges_DeleteRemovesAfterConfirming()
        Dim f = Site.NewFacturada(), id = f.Pagaments.First().Id
        Dim edited = Site.PostForm("/Pagaments/Edit/" & id, Fields(f, "75", "editat"))
        Assert.Equal("/Pagaments", edited.Headers.Location.OriginalString)
        Assert.Equal("75 Cobrat", Site.Saved(id).Import & " " & Site.Saved(id).Estat.ToString())

        Assert.Contains("Vol eliminar aquest pagament?", Site.GetPage("/Pagaments/Delete/" & id).Content.ReadAsStringAsync().Result)
        Assert.Equal("/Pagaments", Site.PostForm("/Pagaments/Delete/" & id).Headers.Location.OriginalString)
        Assert.Null(Site.Saved(id))
    End Sub

    <Fact>
    Public Sub General_GetpagamentList_UnpaidBetweenDatesByDefault_255GivesAll_OneSupplier()
        Dim f = Site.NewFacturada()
        Dim ids = f.Pagaments.Select(Function(p) p.Id).ToArray()
        General.ProcessarPagament(ids(0))
        Dim list = Function(a As Date, b As Date, estat As EnumEstatsTransaccio) General.GetpagamentList(a, b, estat, f.ProveidorId).Select(Function(p) p.Id)
        Assert.Equal({ids(1)}, General.GetpagamentList(Today, Today.AddMonths(1), proveidorId:=f.ProveidorId).Select(Function(p) p.Id))
        Assert.Equal(ids, list(Today, Today.AddMonths(1), 255).OrderBy(Function(i) i))
        Assert.Equal({ids(0)}, list(Today, Today, 255))
        Assert.Contains(ids(1), General.GetpagamentList(Today, Today.AddMonths(1)).Select(Function(p) p.Id))
    End Sub

    <Fact>
    Public Sub General_GetPagamentById_GivesThePaymentOrNothing()
        Dim p = Site.NewFacturada().Pagaments.Last()
        Assert.Equal(p.Numero, General.GetPagamentById(p.Id).Numero)
        Assert.Null(General.GetPagamentById(0))
    End Sub

    <Fact>
    Public Sub General_Actualitza_AddsANewPayment_SavesChangesToOne()
        Dim f = Site.NewFacturada()
        Dim p As New Pagament With {.FacturaProId = f.FacturaProId, .ProveidorId = f.ProveidorId, .Numero = 3, .Import = 10, .DataVenciment = Today}
        Assert.True(General.Actualitza(p))
        Assert.Equal(10.0, Site.Saved(p.Id).Import)
        Assert.True(General.Actualitza(New Pagament With {.Id = p.Id, .FacturaProId = f.FacturaProId, .ProveidorId = f.ProveidorId, .Import = 20, .Estat = EnumEstatsTransaccio.Cobrat}))
        Assert.Equal("20 Cobrat", Site.Saved(p.Id).Import & " " & Site.Saved(p.Id).Estat.ToString())
    End Sub

    <Fact>
    Public Sub General_EliminarPagament_RemovesIt_FalseForAnUnknownId()
        Dim id = Site.NewFacturada().Pagaments.First().Id
        Assert.True(General.EliminarPagament(id))
        Assert.Null(Site.Saved(id))
        Assert.False(General.EliminarPagament(id))
    End Sub

    <Fact>
    Public Sub General_ProcessarAndCancelarPagament_ChangeThePaymentAlone()
        Dim f = Site.NewFacturada(), id = f.Pagaments.First().Id
        Assert.Equal(EnumEstatsTransaccio.Cobrat, General.ProcessarPagament(id).Estat)
        Assert.Equal(EnumEstatsTransaccio.Cobrat, Site.Saved(id).Estat)
        Assert.Equal(EnumEstatsTransaccio.NoCobrat, General.CancelarPagament(id).Estat)
        Assert.Equal(EnumEstatsTransaccio.NoCobrat, Site.Saved(id).Estat)
        Using db As New ServiceWCFContext
            Assert.Equal(EnumEstatsFacturaPro.Facturada, db.FACTURES_PRO.Find(f.FacturaProId).EstatFactura)
        End Using
        Assert.Null(General.ProcessarPagament(0))
        Assert.Null(General.CancelarPagament(0))
    End Sub

    <Fact>
    Public Sub General_EliminarUsuari_RemovesTheUser()
        Dim u As New Usuari With {.UsuariId = -1, .NomUsuari = "u" & Guid.NewGuid().ToString("N").Substring(0, 12)}
        General.Actualitza(u)
        Assert.True(General.EliminarUsuari(u.UsuariId))
        Using db As New ServiceWCFContext
            Assert.False(db.USUARIS.Any(Function(x) x.UsuariId = u.UsuariId))
        End Using
    End Sub

End Class
