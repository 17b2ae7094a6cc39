Imports System.IO
Imports System.Net
Imports AppExterns
Imports AppExterns.LordaNix.UtilitiesLayer
Imports Microsoft.AspNet.Identity.Owin
Imports Microsoft.Owin
Imports Owin
Imports Xunit

' The AppExterns site (its folder plus the test page AspUtilites.aspx) started by scripts/site.sh on port 8102.
Public Class AppExternsSite
    Implements IDisposable
    ''' <summary>
    ''' GetPage appends the page name directly to this address, so it keeps its trailing slash; the
    ''' AspUtilites test also expects this exact text as the application address.
    ''' </summary>
    Public Const Url = "http://127.0.0.1:8102/"
    ''' <summary>
    ''' The start page test reads this file after its requests and fails if the word Exception
    ''' appears anywhere in it.
    ''' </summary>
    Public Const Log = "/tmp/sites/appexterns-test/fastcgi.log"

    ''' <summary>
    ''' Each fixture rebuilds the site folder: the old one is removed, the sources are symlinked so
    ''' the site serves the checkout's current files, and only the test page is copied in before the
    ''' script starts the site on port 8102.
    ''' </summary>
    Public Sub New()
        Run("d=/tmp/appexterns/site; rm -rf $d && mkdir -p $d && ln -s ""$PWD""/AppExterns/src/* $d/ && " &
            "cp tests/AppExterns/AspUtilites.aspx $d/ && bash scripts/site.sh start appexterns-test $d 8102")
    End Sub

    ''' <summary>
    ''' Stops the site under the same name the constructor started it with, so the site runs as long
    ''' as the fixture lives.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Run("bash scripts/site.sh stop appexterns-test")
    End Sub

    ''' <summary>
    ''' Runs the command through bash from Root and throws with the standard error text when the
    ''' exit code is not zero; standard error is read to its end before waiting, so a full error
    ''' pipe cannot stall the wait.
    ''' </summary>
    Private Shared Sub Run(command As String)
        Dim info = New ProcessStartInfo("bash", "-c '" & command & "'") With {.UseShellExecute = False, .RedirectStandardError = True,
            .WorkingDirectory = Root}
        Using p = Process.Start(info)
            Dim errors = p.StandardError.ReadToEnd()
            p.WaitForExit()
            If p.ExitCode <> 0 Then Throw New Exception(errors)
        End Using
    End Sub

    ''' <summary>
    ''' Reads the page as UTF-8 text; when forwardedFor is given it is sent as X-Forwarded-For, so a
    ''' test can see which client address the page reports.
    ''' </summary>
    Public Shared Function GetPage(page As String, Optional forwardedFor As String = Nothing) As String
        Using client = New WebClient() With {.Encoding = Text.Encoding.UTF8}
            If forwardedFor IsNot Nothing Then client.Headers.Add("X-Forwarded-For", forwardedFor)
            Return client.DownloadString(Url & page)
        End Using
    End Function
End Class

Public Class AppExternsSiteTests
    Implements IClassFixture(Of AppExternsSite)

    <Fact>
    Public Sub StartPageRendersThroughTheMobileMasterWithAndWithoutExtension()
        ' The same start page is asked for by full name, without the extension and as the bare
        ' root, and each form must render through the mobile master.
        For Each page In {"Default.aspx", "Default", ""}
            Dim html = AppExternsSite.GetPage(page)
            Assert.Contains("<h1>AppExterns</h1>", html)
            Assert.Contains("id=""viewSwitcher""", html)
            Assert.Contains("<form method=""post""", html)
        Next
        Assert.DoesNotContain("Exception", File.ReadAllText(AppExternsSite.Log))
    End Sub

    <Fact>
    Public Sub AspUtilitesGiveTheSiteAddressInARequestAndTheRootOutside()
        ' The test page answers three values split by '|': the application's full address, the
        ' client address and a confirm-and-redirect script; Trim drops surrounding whitespace
        ' first.
        Dim parts = AppExternsSite.GetPage("AspUtilites").Trim().Split("|"c)
        Assert.Equal({AppExternsSite.Url, "127.0.0.1", "confirm('Desat');" & Environment.NewLine & "window.location.href = '" & AppExternsSite.Url & "Llista.aspx'"}, parts)
        ' With an X-Forwarded-For header, the second value becomes the forwarded address.
        Assert.Equal("203.0.113.7", AppExternsSite.GetPage("AspUtilites", "203.0.113.7").Split("|"c)(1))
        ' Called in the test process, outside any request, the application path is the root and
        ' the redirect goes to '/default.aspx'.
        Assert.Equal("/", AspUtilites.FullyQualifiedApplicationPath())
        Assert.EndsWith("window.location.href = '/default.aspx'", AspUtilites.ClientSideScript_ConfirmMsgAndRedirect("m"))
        Assert.StartsWith("confirm('L\u0027import \""5\""\n');", AspUtilites.ClientSideScript_ConfirmMsgAndRedirect("L'import ""5""" & vbLf))
    End Sub
End Class

Public Class AppExternsStartupTests
    <Fact>
    Public Sub UnauthorisedRequestIsSentToLoginWithTheIdentityManagersCreated()
        Dim app = New Builder.AppBuilder()
        ' As Microsoft.Owin.Host.SystemWeb does: the app's name, and data protection by the machine key.
        app.Properties("host.AppName") = "AppExterns"
        app.Properties("security.DataProtectionProvider") = New Func(Of String(), Tuple(Of Func(Of Byte(), Byte()), Func(Of Byte(), Byte())))(
            Function(purposes) Tuple.Create(Of Func(Of Byte(), Byte()), Func(Of Byte(), Byte()))(
                Function(data) Web.Security.MachineKey.Protect(data, purposes), Function(data) Web.Security.MachineKey.Unprotect(data, purposes)))
        ' Startup adds its middleware first, so the terminal handler below runs only when none of
        ' that middleware ends the request.
        Call New Startup().Configuration(app)
        Dim signIn As ApplicationSignInManager = Nothing
        ' Records the sign-in manager the pipeline put in the context, then answers 401 so the
        ' cookie middleware can turn the answer into a login redirect.
        app.Run(Function(c)
                    signIn = c.Get(Of ApplicationSignInManager)()
                    c.Response.StatusCode = 401
                    Return Task.FromResult(0)
                End Function)
        ' Build gives the raw OWIN delegate over the environment dictionary, which is called
        ' directly below.
        Dim pipeline = CType(app.Build(GetType(Func(Of IDictionary(Of String, Object), Task))), Func(Of IDictionary(Of String, Object), Task))
        Dim ctx = New OwinContext()
        ctx.Request.Method = "GET" : ctx.Request.Scheme = "http" : ctx.Request.Host = New HostString("127.0.0.1")
        ctx.Request.PathBase = PathString.Empty : ctx.Request.Path = New PathString("/Factures")
        Dim beforeHeaders = New List(Of Action)
        ' Collects the callbacks that middleware registers for the moment headers go out, newest
        ' first, because the redirect is set in such a callback.
        ctx.Set(Of Action(Of Action(Of Object), Object))("server.OnSendingHeaders", Sub(callback, state) beforeHeaders.Insert(0, Sub() callback(state)))
        pipeline(ctx.Environment).Wait()
        ' Runs the collected callbacks after the pipeline has finished; without this step the
        ' status would stay 401.
        beforeHeaders.ForEach(Sub(a) a())
        Assert.Equal(302, ctx.Response.StatusCode)
        ' ReturnUrl carries the requested path URL-encoded, so '/Factures' becomes %2FFactures.
        Assert.Equal("http://127.0.0.1/Account/Login?ReturnUrl=%2FFactures", ctx.Response.Headers("Location"))
        Assert.NotNull(signIn)
    End Sub
End Class
