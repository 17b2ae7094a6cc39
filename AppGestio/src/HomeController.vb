Imports System.Data.Entity
Imports System.Web
Imports System.Web.Mvc
Imports System.Web.Routing

''' <summary>
''' Hosts the landing page, which sends anonymous users to the login page, plus two static pages and
''' a language switch. The switch stores the chosen culture in a "lang" cookie and redirects home
''' with that culture as a route value.
''' </summary>
Public Class HomeController
    Inherits System.Web.Mvc.Controller

    Function Index() As ActionResult

        ViewData("Message") = "Modify this template to jump-start your ASP.NET MVC application."

        If Not Request.IsAuthenticated Then

            Return RedirectToAction("Login", "Account")

        Else

            Return View()

        End If

    End Function

    Function About() As ActionResult

        ViewData("Message") = "Your app description page."

        Return View()

    End Function

    Function Contact() As ActionResult

        ViewData("Message") = "Your contact page."

        Return View()

    End Function

    Function ChangeCulture(lang As String) As ActionResult

        Dim cookieLang = New HttpCookie("lang", lang)

        ' No expiry is set, so the browser keeps the cookie only for its current session.
        Response.AppendCookie(cookieLang)

        ''Route values with the new culture
        Dim routeVal = New RouteValueDictionary()
        routeVal.Add("culture", lang)

        ''Redirect to the route
        Return RedirectToAction("Index", "Home", routeVal)

    End Function

End Class
