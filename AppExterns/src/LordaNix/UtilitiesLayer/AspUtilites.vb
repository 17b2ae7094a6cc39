Imports System.Text
Imports System.Web
Imports System.Web.UI

Namespace LordaNix.UtilitiesLayer
Public NotInheritable Class AspUtilites

    Private Sub New()

    End Sub

    ''' <summary>
    ''' Returns the Fully Qualified Url to the Application
    ''' </summary>
    ''' <returns>Fully Qualified Url to the Application</returns>
    Public Shared Function FullyQualifiedApplicationPath() As String
        ' Stays empty outside a request, so the result is then just "/".
        Dim result As String = String.Empty

        ' Return variable
        Dim context As HttpContext = HttpContext.Current
        ' Get a reference to the Current Request's Context
        If Not context Is Nothing Then
            ' Url (include folders) not including the Query String
            result = String.Format("{0}://{1}{2}{3}", context.Request.Url.Scheme,
                context.Request.Url.Host,
                If(context.Request.Url.Port = 80, String.Empty, ":" & context.Request.Url.Port),
                context.Request.ApplicationPath)
        End If

        ' ApplicationPath is "/" for a root app, so a slash is added only when it is missing,
        ' which avoids a double slash.
        If Not result.EndsWith("/") Then result &= "/"
        ' Add a trailing slash to make it easier when building page Urls in code

        Return result
    End Function

    ''' <summary>
    ''' Given the current request context retrieve the Client IP address (maybe a proxy/firewall). Have to account for forwarding addresses, and similar
    ''' </summary>
    ''' <returns>Public requesting IP address</returns>
    Public Shared Function GetClientIP() As String
        Dim strIPAddress = String.Empty
        ' The forwarded header is returned as is, and it may hold several addresses separated by
        ' commas.
        strIPAddress = HttpContext.Current.Request.ServerVariables("HTTP_X_FORWARDED_FOR")
        If String.IsNullOrEmpty(strIPAddress) Then strIPAddress = HttpContext.Current.Request.ServerVariables("REMOTE_ADDR").ToString()
        Return strIPAddress
    End Function

    ''' <summary>
    ''' Consruct a Javascript snippet, given a message and a webpage to redirect to
    ''' </summary>
    ''' <param name="mensaje">The message to show</param>
    ''' <param name="redirectPage">The page to redirect to after show</param>
    ''' <returns>javascript client-side snippet</returns>
    Public Shared Function ClientSideScript_ConfirmMsgAndRedirect(ByVal mensaje As String, Optional ByVal redirectPage As String = "default.aspx") As String
        Dim sbConfirm As StringBuilder = New StringBuilder()
        sbConfirm.AppendFormat("confirm('{0}');", HttpUtility.JavaScriptStringEncode(mensaje))
        sbConfirm.AppendLine()
        ' redirectPage is relative to the application root. The redirect runs whatever the user
        ' answers.
        sbConfirm.AppendFormat("window.location.href = '{0}{1}'", FullyQualifiedApplicationPath(), redirectPage)
        Return sbConfirm.ToString()
    End Function
End Class
End Namespace
