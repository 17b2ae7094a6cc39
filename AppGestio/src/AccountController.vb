Imports System.Web.Security
Imports AppGestio.ModelLayer

''' <summary>
''' Sign-in through General.Login with a forms cookie, sign-out, and the registration of the first administrator,
''' open only while General.ExistsAdmin is False.
''' </summary>
Public Class AccountController
    Inherits System.Web.Mvc.Controller

    ''' <summary>
    ''' The view gets returnUrl to post back, and RegistrarAdmin True while no administrator exists,
    ''' so it can offer registering the first one.
    ''' </summary>
    Function Login(ByVal returnUrl As String) As ActionResult
        ViewData("ReturnUrl") = returnUrl
        ViewData("RegistrarAdmin") = Not General.ExistsAdmin()
        Return View()
    End Function

    <HttpPost()> _
    <ValidateAntiForgeryToken()> _
    Function Login(ByVal model As LoginModel, ByVal returnUrl As String) As ActionResult
        ' Failed validation and wrong credentials both fall through to redisplay the form with the
        ' typed model and the same returnUrl.
        If ModelState.IsValid Then
            Dim usuari As New Usuari With {.NomUsuari = model.UserName, .Contrassenya = model.Password}
            ' The forms cookie carries only the user name, and is persistent when RememberMe is
            ' set.
            If General.Login(usuari) Then
                FormsAuthentication.SetAuthCookie(usuari.NomUsuari, model.RememberMe)
                ' Only a local address is followed; an empty or outside returnUrl goes to
                ' Home/Index.
                If Url.IsLocalUrl(returnUrl) Then Return Redirect(returnUrl)
                Return RedirectToAction("Index", "Home")
            End If
            ModelState.AddModelError("", Recursos.err_usuariopasswordexistent)
        End If
        ViewData("ReturnUrl") = returnUrl
        Return View(model)
    End Function

    <HttpPost()> _
    <ValidateAntiForgeryToken()> _
    Function LogOff() As ActionResult
        FormsAuthentication.SignOut()
        Return RedirectToAction("Index", "Home")
    End Function

    Function Register() As ActionResult
        ' Once any administrator exists, registration is closed and the GET sends users to Login.
        If General.ExistsAdmin() Then Return RedirectToAction("Login")
        Return View()
    End Function

    <HttpPost()> _
    <ValidateAntiForgeryToken()> _
    Function Register(ByVal model As RegisterModel) As ActionResult
        ' Checked again on POST, so a form opened before the first admin was saved is rejected.
        If General.ExistsAdmin() Then
            ModelState.AddModelError("", LocalizationMessages.LocalizationMsgStrings(EnumMessageTypes.err_UserRejected))
        ElseIf ModelState.IsValid Then
            If General.GetUsuariByName(model.UserName) IsNot Nothing Then
                ModelState.AddModelError("", LocalizationMessages.LocalizationMsgStrings(EnumMessageTypes.err_DuplicateUserName))
            Else
                ' The new user is an active Administrador whose Nom is the user name; a
                ' session-only cookie then signs it in.
                General.Actualitza(New Usuari With {.NomUsuari = model.UserName, .Nom = model.UserName, .Contrassenya = model.Password, .Tipus = EnumTipusUsuari.Administrador, .Estat = EnumEstatsUsuari.Actiu, .DataAlta = Now})
                FormsAuthentication.SetAuthCookie(model.UserName, False)
                Return RedirectToAction("Index", "Home")
            End If
        End If
        Return View(model)
    End Function

End Class
