Imports Microsoft.AspNet.FriendlyUrls

Public Module RouteConfig
    Public Sub RegisterRoutes(ByVal routes As System.Web.Routing.RouteCollection)
        'Obtenemos Archivos que no se generar/Remueve las extensiones. (pero no los permalink)
        'Con AutoRedirectMode = 0, podemos tener URLs amigables.
        Dim settings = New FriendlyUrlSettings With {
            .AutoRedirectMode = RedirectMode.Off
        }
        ' With redirects off, pages answer both with and without the .aspx extension instead of
        ' being sent to the extensionless address.
        routes.EnableFriendlyUrls(settings)
    End Sub
End Module
