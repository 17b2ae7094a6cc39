' Stand-in for Microsoft.AspNet.FriendlyUrls (not served here), compiled into AppExterns: only what RouteConfig
' calls. EnableFriendlyUrls adds a route that serves a page at its address without the .aspx extension; with
' AutoRedirectMode Off the .aspx address is served as before, with no redirect.
Imports System.Runtime.CompilerServices
Imports System.Web
Imports System.Web.Hosting
Imports System.Web.Routing

Namespace Global.Microsoft.AspNet.FriendlyUrls

    Public Enum RedirectMode
        Off = 0
    End Enum

    Public Class FriendlyUrlSettings
        Public Property AutoRedirectMode As RedirectMode
    End Class

    Public Module RouteCollectionExtensions
        <Extension()>
        Public Sub EnableFriendlyUrls(routes As RouteCollection, settings As FriendlyUrlSettings)
            routes.Add(New FriendlyUrlRoute())
        End Sub
    End Module

    ''' <summary>Maps "~/Folder/Page" to "~/Folder/Page.aspx" when that file exists.</summary>
    Friend Class FriendlyUrlRoute
        Inherits RouteBase

        Public Overrides Function GetRouteData(httpContext As HttpContextBase) As RouteData
            Dim path = httpContext.Request.AppRelativeCurrentExecutionFilePath
            If VirtualPathUtility.GetExtension(path) <> "" OrElse path.EndsWith("/") Then Return Nothing
            Dim page = path & ".aspx"
            If Not HostingEnvironment.VirtualPathProvider.FileExists(page) Then Return Nothing
            Return New RouteData(Me, New PageRouteHandler(page))
        End Function

        Public Overrides Function GetVirtualPath(requestContext As RequestContext, values As RouteValueDictionary) As VirtualPathData
            Return Nothing
        End Function
    End Class

End Namespace
