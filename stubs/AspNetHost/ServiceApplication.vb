' Host glue standing in for IIS: Mono's ASP.NET reads a site's applicationSettings from web.config
' only while an HTTP request is current, and WCF runs the service's operations outside one, where
' My.Settings would fall back to its built-in defaults. Global.asax makes this class the site's
' application, which loads the settings from web.config once, at start.
Public Class ServiceApplication
    Inherits System.Web.HttpApplication

    Protected Sub Application_Start()
        ' reading one setting loads them all
        Dim cnnStr As String = My.Settings.cnn_str
    End Sub
End Class
