Imports System.Data.Entity
Imports System.Web.Routing
Imports AppGestio.DataLayer

Public Class MvcApplication
    Inherits System.Web.HttpApplication

    ''' <summary>
    ''' Routes {controller}/{action}/{id}, Home/Index by default. The database is brought to the last migration, with
    ''' Migrations.Configuration's Seed, as the site starts.
    ''' </summary>
    Sub Application_Start()
        RouteTable.Routes.IgnoreRoute("{resource}.axd/{*pathInfo}")
        RouteTable.Routes.MapRoute("Default", "{controller}/{action}/{id}", New With {.controller = "Home", .action = "Index", .id = UrlParameter.Optional})

        Database.SetInitializer(New MigrateDatabaseToLatestVersion(Of ServiceWCFContext, Migrations.Configuration)())
        General.ctx.Database.Initialize(False)
    End Sub

    ''' <summary>
    ''' The texts (My.Resources.Recursos) in the language chosen with Home/ChangeCulture, its cookie lang; only the UI
    ''' culture, since the culture that parses forms and values stays. No cookie, or an empty or unknown lang: the default.
    ''' </summary>
    Sub Application_BeginRequest()
        Try
            Dim lang = Request.Cookies("lang")?.Value
            If lang <> "" Then Threading.Thread.CurrentThread.CurrentUICulture = Globalization.CultureInfo.GetCultureInfo(lang)
        Catch ex As Globalization.CultureNotFoundException
        End Try
    End Sub

End Class
