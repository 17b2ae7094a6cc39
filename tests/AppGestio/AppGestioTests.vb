Imports System.IO
Imports System.Net
Imports System.Net.Http
Imports Xunit

''' <summary>
''' Starts MariaDB and the AppGestio site on port 8203 (its first start makes the database); the tests use the site
''' as a browser does and look at the rows in the shared dbo database, where other parts add rows of their own.
''' Other checkouts on this machine run these tests too: the site is theirs while /tmp/sites names their folder.
''' </summary>
Public Class AppGestioSite
    Implements IDisposable

    ''' <summary>
    ''' There is no trailing slash, because every request path the tests pass begins with '/'.
    ''' </summary>
    Public Const Url As String = "http://127.0.0.1:8203"
    ''' <summary>
    ''' Taken from the BaseDadesCnn entry of the site's own web.config, so the tests read the
    ''' database the site writes.
    ''' </summary>
    Private ReadOnly CnnStr As String

    Public Sub New()
        ' The database must be running before the site starts, because the site's first start
        ' creates the database.
        Run("bash stubs/mariadb.sh start")
        Start()
        CnnStr = XDocument.Load(Path.Combine(Root, "AppGestio/src/web.config")).Descendants("add").
            First(Function(a) a.@name = "BaseDadesCnn").@connectionString
    End Sub

    ''' <summary>Waits (5 minutes at most) while another checkout's test run has the site, then starts it.</summary>
    Public Sub Start()
        ' 150 tries two seconds apart give the five minutes; once they run out, the start is tried
        ' anyway.
        For i = 1 To 150
            If Not HeldByAnother() Then Exit For
            Threading.Thread.Sleep(2000)
        Next
        Run("bash scripts/site.sh start appgestio-tests AppGestio/src 8203")
    End Sub

    Public Sub [Stop]()
        ' A site held by another checkout is left running for that run.
        If Not HeldByAnother() Then Run("bash scripts/site.sh stop appgestio-tests")
    End Sub

    ''' <summary>
    ''' The site counts as held when the nginx pid file exists and the site file, which begins with
    ''' the served folder and a space, names a folder other than this checkout's AppGestio/src; if
    ''' either file is missing, the site is free.
    ''' </summary>
    Private Function HeldByAnother() As Boolean
        Const dir As String = "/tmp/sites/appgestio-tests/"
        Return File.Exists(dir & "nginx.pid") AndAlso File.Exists(dir & "site") AndAlso
            Not File.ReadAllText(dir & "site").StartsWith(Path.Combine(Root, "AppGestio/src") & " ")
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        [Stop]()
    End Sub

    ''' <summary>Runs one statement with @p0, @p1... and returns its first value.</summary>
    Public Function Sql(ByVal text As String, ParamArray values() As Object) As Object
        Return TestHelpers.Sql(CnnStr, text, values)
    End Function

    ''' <summary>A browser of its own: cookies kept, redirects not followed.</summary>
    Public Function Browser() As HttpClient
        Return TestHelpers.Browser(Url)
    End Function


    ''' <summary>A user of type UsuariComu with a name no other row holds; returns the name.</summary>
    Public Function NewUser(ByVal password As String) As String
        ' The name is 'u' plus 12 hex characters of a new GUID, 13 characters in all.
        Dim name = "u" & Guid.NewGuid().ToString("N").Substring(0, 12)
        ' Tipus 0 makes a common user; the name is also the display name, and the password is
        ' stored as given.
        Sql("INSERT INTO USUARIS (NomUsuari, Nom, Contrassenya, Tipus, Estat) VALUES (@p0, @p0, @p1, 0, 0)", name, password)
        Return name
    End Function

End Class

Public Class AppGestioTests
    Implements IClassFixture(Of AppGestioSite)

    Private ReadOnly Site As AppGestioSite

    Public Sub New(ByVal site As AppGestioSite)
        Me.Site = site
    End Sub

    ''' <summary>
    ''' Counts the listed migrations, the seeded clients, articles and suppliers, and the lines of
    ''' quotes 1 and 2 whose description equals their article's name, all joined with commas so one
    ''' comparison checks the five counts.
    ''' </summary>
    Private Function SeedCounts() As String
        Return String.Join(",", {
            Site.Sql("SELECT COUNT(*) FROM __MigrationHistory WHERE MigrationId IN ('201412152004514_Initial', '201501071953075_001_dates', '201501071959303_002_dates2', '201501092024338_documents')"),
            Site.Sql("SELECT COUNT(*) FROM CLIENTS WHERE NIF IN ('00000001A', '00000002B', '00000003C')"),
            Site.Sql("SELECT COUNT(*) FROM ARTICLES WHERE Nom IN ('Artícle Generic', 'Rajoles RX25 20cm x 20 cm', 'Sanefa RX25 7cm x 20 cm', 'Pintura Anti-humitat')"),
            Site.Sql("SELECT COUNT(*) FROM PRESSUPOSTOS_LIN l JOIN ARTICLES a ON a.ArticleId = l.ArticleId WHERE l.PressupostId IN (1, 2) AND a.Nom = l.Descripcio"),
            Site.Sql("SELECT COUNT(*) FROM PROVEIDORS WHERE NIF IN ('B00000001', 'A00000002', 'B00000003')")})
    End Function

    <Fact>
    Public Sub Start_MigrationsAndSeedMakeTheSampleRows_AndAnotherStartAddsNone()
        ' 4,3,4,3,3 means every listed migration and seed row is there once, and three lines of
        ' quotes 1 and 2 carry their article's name.
        Assert.Equal("4,3,4,3,3", SeedCounts())
        Assert.Equal("Pintar despatx", Site.Sql("SELECT Descripcio FROM PRESSUPOSTOS WHERE PressupostId = 2"))
        ' Restarting runs the site's startup again; the counts must stay the same, so the seed
        ' adds no duplicates.
        Site.Stop()
        Site.Start()
        Assert.Equal("4,3,4,3,3", SeedCounts())
    End Sub

    <Fact>
    Public Sub Home_SendsAnonymousToLogin_ShowsPages_ChangeCultureSetsCookie()
        Dim browser = Site.Browser()
        ' An anonymous browser is redirected from the home page to login, while About and Contact
        ' answer directly.
        Dim index = browser.GetAsync("/").Result
        Assert.Equal(HttpStatusCode.Redirect, index.StatusCode)
        Assert.Equal("/Account/Login", index.Headers.Location.OriginalString)
        Assert.Contains("Your app description page.", browser.GetStringAsync("/Home/About").Result)
        Assert.Contains("Your contact page.", browser.GetStringAsync("/Home/Contact").Result)

        Dim culture = browser.GetAsync("/Home/ChangeCulture?lang=es").Result
        ' ChangeCulture redirects to the root with the culture in the query and sets a lang
        ' cookie.
        Assert.Equal("/?culture=es", culture.Headers.Location.OriginalString)
        Assert.Contains(culture.Headers.GetValues("Set-Cookie"), Function(c) c.StartsWith("lang=es"))

        Dim name = Site.NewUser("pw1234")
        ' The login cookie stays in this browser, so the home page that follows is the signed-in
        ' one.
        PostForm(browser, "/Account/Login", "/Account/Login", "UserName", name, "Password", "pw1234")
        Assert.Contains("Modify this template", browser.GetStringAsync("/").Result)
        Site.Sql("DELETE FROM USUARIS WHERE NomUsuari = @p0", name)
    End Sub

    <Fact>
    Public Sub Home_ChangeCulture_ThePagesShowTheTextsOfTheChosenLanguage()
        Dim browser = Site.Browser()
        ' The language lives in this browser's cookie, so the later login page shows it, and
        ' switching to ca changes the heading again.
        browser.GetAsync("/Home/ChangeCulture?lang=es").Wait()
        Assert.Contains("<h2>Iniciar sesi&#243;n</h2>", browser.GetStringAsync("/Account/Login").Result)
        browser.GetAsync("/Home/ChangeCulture?lang=ca").Wait()
        Assert.Contains("<h2>Iniciar sessi&#243;</h2>", browser.GetStringAsync("/Account/Login").Result)
    End Sub

    <Fact>
    Public Sub Account_LoginThroughGeneralLogin_WrongOrEmptyShowsForm_LogOffSignsOut()
        Dim browser = Site.Browser()
        Dim name = Site.NewUser("Secret1")
        Try
            ' The password differs only in case and is refused: the form comes back with 200 and
            ' the error message.
            Dim wrong = PostForm(browser, "/Account/Login", "/Account/Login", "UserName", name, "Password", "secret1")
            Assert.Equal(HttpStatusCode.OK, wrong.StatusCode)
            Assert.Contains("El nom d&#39;usuari o la contrasenya no s&#243;n correctes.", wrong.Content.ReadAsStringAsync().Result)
            ' An empty password gives a validation error on the field.
            Dim empty = PostForm(browser, "/Account/Login", "/Account/Login", "UserName", name, "Password", "")
            Assert.Contains("field-validation-error", empty.Content.ReadAsStringAsync().Result)
            ' Neither failed attempt signed the browser in.
            Assert.Equal(HttpStatusCode.Redirect, browser.GetAsync("/").Result.StatusCode)

            ' The user name in upper case still signs in, so names are matched without regard to
            ' case, unlike the password above.
            Dim ok = PostForm(browser, "/Account/Login", "/Account/Login", "UserName", name.ToUpper(), "Password", "Secret1")
            Assert.Equal("/", ok.Headers.Location.OriginalString)
            Assert.Contains(">" & name & "</span>", browser.GetStringAsync("/").Result)

            ' LogOff is posted with the anti-forgery token of the home page form.
            PostForm(browser, "/", "/Account/LogOff")
            Assert.Equal("/Account/Login", browser.GetAsync("/").Result.Headers.Location.OriginalString)
        Finally
            Site.Sql("DELETE FROM USUARIS WHERE NomUsuari = @p0", name)
        End Try
    End Sub

    <Fact>
    Public Sub General_IsAdmin_GoesByTheStoredRoleNotTheDisplayName_EliminarUsuariRemovesTheUser()
        Dim name = Site.NewUser("pw1234")
        Try
            ' A common user is given the display name 'admin'; IsAdmin must still answer false,
            ' because it goes by the stored type.
            Site.Sql("UPDATE USUARIS SET Nom = 'admin' WHERE NomUsuari = @p0", name)
            ' GestioDomain.Run hands its extra arguments to the lambda as a, so a(0) is the user
            ' name here.
            Assert.False(CBool(GestioDomain.Run(Function(a) AppGestio.General.IsAdmin(CStr(a(0))), name)))
            ' The user's id is looked up first and passed to EliminarUsuari as a(0).
            GestioDomain.Run(Function(a) AppGestio.General.EliminarUsuari(CInt(a(0))), Site.Sql("SELECT UsuariId FROM USUARIS WHERE NomUsuari = @p0", name))
            Assert.Equal(0L, CLng(Site.Sql("SELECT COUNT(*) FROM USUARIS WHERE NomUsuari = @p0", name)))
        Finally
            Site.Sql("DELETE FROM USUARIS WHERE NomUsuari = @p0", name)
        End Try
    End Sub

    <Fact>
    Public Sub Account_RegisterMakesTheFirstAdministratorOnly()
        ' The first name is 'a' plus 12 hex characters; the second adds 'b', so neither name
        ' exists yet.
        Dim first = "a" & Guid.NewGuid().ToString("N").Substring(0, 12)
        Dim second = first & "b"
        Dim admins = Site.Sql("SELECT GROUP_CONCAT(UsuariId) FROM USUARIS WHERE Tipus = 1") ' made common users while the test runs
        Try
            ' Every current administrator becomes a common user, so registration sees no
            ' administrator; the Finally block gives type 1 back to the same ids.
            Site.Sql("UPDATE USUARIS SET Tipus = 0 WHERE FIND_IN_SET(UsuariId, @p0)", admins)
            ' With no administrator, an anonymous browser may register; the new user gets Tipus 1
            ' and is sent home.
            Dim made = PostForm(Site.Browser(), "/Account/Register", "/Account/Register", "UserName", first, "Password", "secret1", "ConfirmPassword", "secret1")
            Assert.Equal("/", made.Headers.Location.OriginalString)
            Assert.Equal(1L, CLng(Site.Sql("SELECT COUNT(*) FROM USUARIS WHERE NomUsuari = @p0 AND Tipus = 1", first)))
            Dim browser = Site.Browser()
            ' Once an administrator exists, a fresh anonymous browser is sent from the register
            ' page to login.
            Assert.Equal("/Account/Login", browser.GetAsync("/Account/Register").Result.Headers.Location.OriginalString)
            ' The register form is posted anyway, with the login page's token; it is refused and
            ' no user is made.
            Dim refused = PostForm(browser, "/Account/Login", "/Account/Register", "UserName", second, "Password", "secret1", "ConfirmPassword", "secret1")
            Assert.Contains("La creaci&#243; de l&#39;usuari s&#39;ha cancel&#183;lat.", refused.Content.ReadAsStringAsync().Result)
            Assert.Equal(0L, CLng(Site.Sql("SELECT COUNT(*) FROM USUARIS WHERE NomUsuari = @p0", second)))
        Finally
            ' Both names are deleted whether or not the test made them.
            Site.Sql("DELETE FROM USUARIS WHERE NomUsuari IN (@p0, @p1)", first, second)
            Site.Sql("UPDATE USUARIS SET Tipus = 1 WHERE FIND_IN_SET(UsuariId, @p0)", admins)
        End Try
    End Sub

End Class

Public Class ModelContractTests
    ''' <summary>Invoices, quotes and reports, computed totals included, go through the data contract serializer (as a service returns them).</summary>
    <Fact>
    Public Sub InvoicesQuotesAndReportsGoThroughTheDataContractSerializer()
        ' The lines add up to 2 x 50 = 100, so 21% VAT and the 10% discount give the figures 21
        ' and 10 asserted below.
        Dim pro As New AppGestio.ModelLayer.FacturaPro With {.PercDescompte = 10}
        pro.LiniesFactura.Add(New AppGestio.ModelLayer.FacturaProLin With {.Quantitat = 2, .Preu = 50, .PercIVA = 21})
        ' The empty invoice and quote show that default objects serialize as well.
        Dim values = New Object() {pro, New AppGestio.ModelLayer.FacturaCli, New AppGestio.ModelLayer.Pressupost,
                                   New AppGestio.InformeLlibreIVA With {.Repercutit = 210, .Suportat = 84}, New AppGestio.InformeEstadistFact With {.Mes1 = 100, .Mes2 = 50}}
        ' Each value is written, read back as the same type and kept in order, so xml(0) is the
        ' supplier invoice and xml(3) and xml(4) are the reports.
        Dim xml = values.Select(Function(v)
                                    Dim dcs As New Runtime.Serialization.DataContractSerializer(v.GetType())
                                    Using ms As New MemoryStream
                                        dcs.WriteObject(ms, v)
                                        ' The stream must be rewound before reading; ToArray
                                        ' afterwards still returns the whole stream.
                                        ms.Position = 0
                                        Assert.IsType(v.GetType(), dcs.ReadObject(ms))
                                        Return Text.Encoding.UTF8.GetString(ms.ToArray())
                                    End Using
                                End Function).ToList()
        Assert.Contains("<IVALinia>21</IVALinia>", xml(0))
        Assert.Contains("<Descompte>10</Descompte>", xml(0))
        ' 126 is 210 repercutit less 84 suportat; the 150 below is 100 plus 50 for the two months.
        Assert.Contains("<Total>126</Total>", xml(3))
        Assert.Contains("<Total>150</Total>", xml(4))
    End Sub
End Class
