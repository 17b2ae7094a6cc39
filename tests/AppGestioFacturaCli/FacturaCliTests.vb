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
''' Starts MariaDB and the AppGestio site on port 8502 and signs a user in. Invoices are made as the program makes
''' them, from a quote through General.AcceptarPressupost, here in the test process (EF on the site's connection
''' string); the site then takes them up from the database, and the tests look at the rows with MySql.Data.
''' </summary>
Public Class FacturaCliSite
    Implements IDisposable

    Public ReadOnly Root As String = FindRoot()
    Public ReadOnly CnnStr As String = XDocument.Load(Path.Combine(Root, "001_AppGestio/src/web.config")).
        Descendants("add").First(Function(a) a.@name = "BaseDadesCnn").@connectionString
    Public ReadOnly Browser As New HttpClient(New HttpClientHandler With {.AllowAutoRedirect = False, .CookieContainer = New CookieContainer()}) With {.BaseAddress = New Uri("http://127.0.0.1:8502")}
    Private ReadOnly User As String = "fc" & Guid.NewGuid().ToString("N").Substring(0, 12)

    Public Sub New()
        Run("bash stubs/mariadb.sh start")
        Run("bash scripts/site.sh start facturacli-test 001_AppGestio/src 8502")
        AddHandler DbConfiguration.Loaded, Sub(s, e) e.ReplaceService(Of IDbConnectionFactory)(Function(f, k) New Connections(CnnStr))
        Database.SetInitializer(Of ServiceWCFContext)(Nothing)
        Sql("INSERT INTO USUARIS (NomUsuari, Nom, Contrassenya, Tipus, Estat) VALUES (@p0, @p0, 'pw1234', 0, 0)", User)
        Post("/Account/Login", "/Account/Login", "UserName", User, "Password", "pw1234")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Sql("DELETE f FROM FACTURAS_CLI f JOIN PRESSUPOSTOS p ON p.PressupostId = f.FacturaCliId WHERE p.Descripcio = 'FacturaCliTests'")
        Sql("DELETE FROM PRESSUPOSTOS WHERE Descripcio = 'FacturaCliTests'")
        Sql("DELETE FROM USUARIS WHERE NomUsuari = @p0", User)
        Run("bash scripts/site.sh stop facturacli-test")
    End Sub

    Private Class Connections
        Implements IDbConnectionFactory
        Private ReadOnly CnnStr As String
        Public Sub New(ByVal cnnStr As String)
            Me.CnnStr = cnnStr
        End Sub
        Public Function CreateConnection(ByVal name As String) As System.Data.Common.DbConnection Implements IDbConnectionFactory.CreateConnection
            Return New MySqlConnection(CnnStr)
        End Function
    End Class

    Private Shared Function FindRoot() As String
        Dim dir = AppDomain.CurrentDomain.BaseDirectory
        Do Until File.Exists(Path.Combine(dir, "stubs/mariadb.sh"))
            dir = Path.GetDirectoryName(dir.TrimEnd("/"c))
        Loop
        Return dir
    End Function

    Private Sub Run(ByVal command As String)
        Dim p = Process.Start(New ProcessStartInfo("bash", "-c """ & command & """") With {.WorkingDirectory = Root, .UseShellExecute = False})
        p.WaitForExit()
        If p.ExitCode <> 0 Then Throw New Exception(command & " failed")
    End Sub

    ''' <summary>Runs one statement with @p0, @p1... and returns its first value.</summary>
    Public Function Sql(ByVal text As String, ParamArray values() As Object) As Object
        Using cnn As New MySqlConnection(CnnStr)
            cnn.Open()
            Dim cmd As New MySqlCommand(text, cnn)
            For i = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            Return cmd.ExecuteScalar()
        End Using
    End Function

    Public Function [Get](ByVal url As String) As String
        Return Browser.GetStringAsync(url).Result
    End Function

    ''' <summary>Posts the form of the page at formPage, with its anti-forgery token and these fields.</summary>
    Public Function Post(ByVal formPage As String, ByVal action As String, ParamArray fields() As String) As HttpResponseMessage
        Dim values As New Dictionary(Of String, String) From {
            {"__RequestVerificationToken", Regex.Match([Get](formPage), "name=""__RequestVerificationToken"" type=""hidden"" value=""([^""]+)""").Groups(1).Value}}
        For i = 0 To fields.Length - 1 Step 2
            values(fields(i)) = fields(i + 1)
        Next
        Return Browser.PostAsync(action, New FormUrlEncodedContent(values)).Result
    End Function

    ''' <summary>
    ''' A new quote (max id + 1, as General gives them) of 3 collections and 10% discount, with lines 10 x 3 less 20% and 100 x 1 at 0.21 VAT (Suma 130,
    ''' IVA 26.04, Descompte 13, Import 150.04), accepted into a Generada invoice; returns the invoice's id.
    ''' </summary>
    Public Function NewFactura() As Long
        Dim id = CLng(Sql("SELECT MAX(PressupostId) + 1 FROM PRESSUPOSTOS"))
        Sql("INSERT INTO PRESSUPOSTOS (PressupostId, ClientId, EstatPressupost, Descripcio, Data, Usuari, PercDescompte, FormaPagament, NumVenciments) " &
            "SELECT @p0, MIN(ClientId), 0, 'FacturaCliTests', NOW(), 1, 10, 0, 3 FROM CLIENTS", id)
        Sql("INSERT INTO PRESSUPOSTOS_LIN (PressupostId, Linia, Descripcio, Quantitat, Preu, PercDescompte, PercIVA) " &
            "VALUES (@p0, 1, 'Pintar', 3, 10, 20, 0.21), (@p0, 2, 'Enrajolar', 1, 100, 0, 0.21)", id)
        Return General.AcceptarPressupost(id).FacturaCliId
    End Function

    Public Function Estat(ByVal id As Long) As EnumEstatsFactura
        Return CType(CInt(Sql("SELECT EstatFactura FROM FACTURAS_CLI WHERE FacturaCliId = @p0", id)), EnumEstatsFactura)
    End Function

End Class

Public Class FacturaCliTests
    Implements IClassFixture(Of FacturaCliSite)

    Private ReadOnly Site As FacturaCliSite

    Public Sub New(ByVal site As FacturaCliSite)
        Me.Site = site
    End Sub

    <Fact>
    Public Sub Index_ListsTheInvoicesBetweenTheDates_ElseTheLastMonth()
        Dim id = Site.NewFactura()
        Dim today = Now.ToString("yyyy-MM-dd")
        Assert.Contains("/FacturaCli/Details/" & id & """", Site.Get("/FacturaCli?txtFechaIni=" & today & "&txtFechaFin=" & today))
        Assert.DoesNotContain("/FacturaCli/Details/" & id & """", Site.Get("/FacturaCli?txtFechaIni=2000-01-01&txtFechaFin=" & Now.AddDays(-1).ToString("yyyy-MM-dd")))
        Assert.Contains("/FacturaCli/Details/" & id & """", Site.Get("/FacturaCli?txtFechaIni=x"))
    End Sub

    <Fact>
    Public Sub Details_ShowsLinesAndTotals_NoIdIs400_UnknownIs404()
        Dim page = Site.Get("/FacturaCli/Details/" & Site.NewFactura())
        Assert.Contains("<td>Pintar</td>", page)
        Assert.Contains("<td>Enrajolar</td>", page)
        Assert.Contains("id=""suma"">130.00<", page)
        Assert.Contains("id=""iva"">26.04<", page)
        Assert.Contains("id=""descompte"">13.00<", page)
        Assert.Contains("id=""import"">150.04<", page)
        Assert.Equal(HttpStatusCode.BadRequest, Site.Browser.GetAsync("/FacturaCli/Details").Result.StatusCode)
        Assert.Equal(HttpStatusCode.NotFound, Site.Browser.GetAsync("/FacturaCli/Details/9999999999").Result.StatusCode)
    End Sub

End Class
