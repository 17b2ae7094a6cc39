Imports Microsoft.AspNet.Identity
Imports Microsoft.AspNet.Identity.EntityFramework
Imports Microsoft.AspNet.Identity.Owin
Imports Microsoft.Owin
Imports System.Net.Mail
Imports System.Threading.Tasks

' Envía los correos del administrador de usuario con el servidor SMTP de system.net/mailSettings (web.config).
Public Class EmailService
    Implements IIdentityMessageService

    Public Function SendAsync(message As IdentityMessage) As Task Implements IIdentityMessageService.SendAsync
        ' El remitente es el "from" de mailSettings.
        Dim mail = New MailMessage() With {.Subject = message.Subject, .Body = message.Body}
        mail.To.Add(message.Destination)
        Return New SmtpClient().SendMailAsync(mail)
    End Function
End Class

' Los SMS del administrador de usuario: no hay pasarela de SMS, el mensaje no se envía.
Public Class SmsService
    Implements IIdentityMessageService

    Public Function SendAsync(message As IdentityMessage) As Task Implements IIdentityMessageService.SendAsync
        Return Task.FromResult(0)
    End Function
End Class

' Configure el administrador de usuario de aplicación que se usa en esta aplicación. UserManager se define en ASP.NET Identity y se usa en la aplicación.
Public Class ApplicationUserManager
    Inherits UserManager(Of ApplicationUser)

    ''' <summary>
    ''' ApplicationUserManager holds no state of its own; all sign-up rules are set on each instance
    ''' in Create.
    ''' </summary>
    Public Sub New(ByVal store As IUserStore(Of ApplicationUser))
        MyBase.New(store)
    End Sub

    Public Shared Function Create(ByVal options As IdentityFactoryOptions(Of ApplicationUserManager), ByVal context As IOwinContext) As ApplicationUserManager
        ' The store uses the ApplicationDbContext created for this request, so that context must
        ' be registered with OWIN before this factory runs.
        Dim manager = New ApplicationUserManager(New UserStore(Of ApplicationUser)(context.[Get](Of ApplicationDbContext)()))
        ' Configure la lógica de validación del nombre de usuario
        manager.UserValidator = New UserValidator(Of ApplicationUser)(manager) With {
         .AllowOnlyAlphanumericUserNames = False,
         .RequireUniqueEmail = True
        }

        ' Configure la lógica de validación de contraseñas
        manager.PasswordValidator = New PasswordValidator() With {
            .RequiredLength = 6,
            .RequireNonLetterOrDigit = True,
            .RequireDigit = True,
            .RequireLowercase = True,
            .RequireUppercase = True
        }

        ' Registre proveedores de autenticación en dos fases. Esta aplicación usa mensajes SMS y correo electrónico como pasos de recepción del código para comprobar si el usuario ha iniciado sesión. Opcionalmente, puede conectar clases adicionales de servicios de mensajes para que las usen los proveedores que se conectan en el administrador de usuario de la aplicación.
        manager.RegisterTwoFactorProvider("Código telefónico", New PhoneNumberTokenProvider(Of ApplicationUser)() With {
            .MessageFormat = "Su código de seguridad es {0}"
        })
        ' These names are the keys that pick a two-step provider later, so renaming one means
        ' changing every place that passes the name.
        manager.RegisterTwoFactorProvider("Código de correo electrónico", New EmailTokenProvider(Of ApplicationUser)() With {
            .Subject = "Código de seguridad",
            .BodyFormat = "Su código de seguridad es {0}"
        })

        ' Configure los valores predeterminados del bloqueo de usuario
        manager.UserLockoutEnabledByDefault = True
        ' Lockout applies to new users by default: five failed attempts in a row lock the account
        ' for five minutes.
        manager.DefaultAccountLockoutTimeSpan = TimeSpan.FromMinutes(5)
        manager.MaxFailedAccessAttemptsBeforeLockout = 5

        manager.EmailService = New EmailService()
        manager.SmsService = New SmsService()
        Dim dataProtectionProvider = options.DataProtectionProvider
        ' Password reset and confirmation tokens need this provider; it stays unset when the host
        ' supplies no data protection provider.
        If (dataProtectionProvider IsNot Nothing) Then
            manager.UserTokenProvider = New DataProtectorTokenProvider(Of ApplicationUser)(dataProtectionProvider.Create("ASP.NET Identity"))
        End If
        Return manager
    End Function
End Class
' Configure el administrador de inicios de sesión de la aplicación que se usa en esta aplicación.
Public Class ApplicationSignInManager
    Inherits SignInManager(Of ApplicationUser, String)

    Public Sub New(ByVal userManager As ApplicationUserManager, ByVal authenticationManager As Microsoft.Owin.Security.IAuthenticationManager)
        MyBase.New(userManager, authenticationManager)
    End Sub

    Public Overrides Function CreateUserIdentityAsync(ByVal user As ApplicationUser) As Task(Of System.Security.Claims.ClaimsIdentity)
        ' The cast holds because Create always builds this manager from an ApplicationUserManager.
        Return user.GenerateUserIdentityAsync(DirectCast(UserManager, ApplicationUserManager))
    End Function

    Public Shared Function Create(ByVal options As IdentityFactoryOptions(Of ApplicationSignInManager), ByVal context As IOwinContext) As ApplicationSignInManager
        ' Reads the per-request user manager, so that registration must come before this one in
        ' Startup.
        Return New ApplicationSignInManager(context.GetUserManager(Of ApplicationUserManager)(), context.Authentication)
    End Function
End Class
