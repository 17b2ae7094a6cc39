' Holds the view models for the account forms (login, registration, password change and
' external-login registration) and a plain record of one external provider login. All validation
' comes from data-annotation attributes read when a validator checks the model. The Display names
' appear in Spanish and fill the {0} placeholder of each error message.
Imports System.ComponentModel.DataAnnotations

Namespace ModelLayer
#Region "Modelos"

    Public Class RegisterExternalLoginModel
        <Required()> _
        <Display(name:="Nombre de usuario")> _
        Public Property UserName As String

        ''' <summary>
        ''' With no attributes on it, an empty or missing value passes validation.
        ''' </summary>
        Public Property ExternalLoginData As String
    End Class

    Public Class LocalPasswordModel
        <Required()> _
        <DataType(DataType.Password)> _
        <Display(name:="Contraseña actual")> _
        Public Property OldPassword As String

        ''' <summary>
        ''' Here {2} is the MinimumLength, so a 5-character password fails with this message and
        ''' anything from 6 to 100 characters passes.
        ''' </summary>
        <Required()> _
        <StringLength(100, ErrorMessage:="El número de caracteres de {0} debe ser al menos {2}.", MinimumLength:=6)> _
        <DataType(DataType.Password)> _
        <Display(name:="Nueva contraseña")> _
        Public Property NewPassword As String

        ''' <summary>
        ''' This is not Required, yet Compare still fails when it is empty while NewPassword is
        ''' filled, because the two values differ.
        ''' </summary>
        <DataType(DataType.Password)> _
        <Display(name:="Confirmar la nueva contraseña")> _
        <Compare("NewPassword", ErrorMessage:="La nueva contraseña y la contraseña de confirmación no coinciden.")> _
        Public Property ConfirmPassword As String
    End Class

    Public Class LoginModel
        <Required()> _
        <Display(name:="Nombre de usuario")> _
        Public Property UserName As String

        <Required()> _
        <DataType(DataType.Password)> _
        <Display(name:="Contraseña")> _
        Public Property Password As String

        ''' <summary>
        ''' Optional; a Boolean left unset is False.
        ''' </summary>
        <Display(name:="¿Recordar cuenta?")> _
        Public Property RememberMe As Boolean
    End Class

    Public Class RegisterModel
        <Required()> _
        <Display(name:="Nombre de usuario")> _
        Public Property UserName As String


        <Required()> _
        <StringLength(100, ErrorMessage:="El número de caracteres de {0} debe ser al menos {2}.", MinimumLength:=6)> _
        <DataType(DataType.Password)> _
        <Display(name:="Contraseña")> _
        Public Property Password As String

        <DataType(DataType.Password)> _
        <Display(name:="Confirmar contraseña")> _
        <Compare("Password", ErrorMessage:="La contraseña y la contraseña de confirmación no coinciden.")> _
        Public Property ConfirmPassword As String
    End Class

    Public Class ExternalLogin
        Public Property Provider As String
        Public Property ProviderDisplayName As String
        Public Property ProviderUserId As String
    End Class

#End Region
End Namespace
