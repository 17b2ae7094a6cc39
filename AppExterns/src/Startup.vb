Imports Microsoft.AspNet.Identity
Imports Microsoft.AspNet.Identity.Owin
Imports Microsoft.Owin
Imports Microsoft.Owin.Security.Cookies
Imports Owin

Public Class Startup
    ''' <summary>
    ''' The auth cookie rechecks the user's security stamp every 30 minutes, and the two-step cookie
    ''' lasts 5 minutes.
    ''' </summary>
    Public Sub Configuration(ByVal app As IAppBuilder)
        ConfigureAuth(app)
    End Sub

    ' Para obtener más información sobre cómo configurar la autenticación, visite http://go.microsoft.com/fwlink/?LinkId=301864
    Public Sub ConfigureAuth(ByVal app As IAppBuilder)
        ' Configure el contexto de bd, el administrador de usuario y el administrador de inicios de sesión para usar una instancia por solicitud
        app.CreatePerOwinContext(AddressOf ApplicationDbContext.Create)
        ' The order matters: each factory reads the one registered before it from the request
        ' context, first the database context and then this user manager.
        app.CreatePerOwinContext(Of ApplicationUserManager)(AddressOf ApplicationUserManager.Create)
        ' Must follow the user manager registration, since ApplicationSignInManager.Create reads
        ' the user manager from the context.
        app.CreatePerOwinContext(Of ApplicationSignInManager)(AddressOf ApplicationSignInManager.Create)

        ' Habilitar la aplicación para almacenar una cookie con la información de inicio de sesión del usuario
        app.UseCookieAuthentication(New CookieAuthenticationOptions() With {
                .AuthenticationType = DefaultAuthenticationTypes.ApplicationCookie,
                .LoginPath = New PathString("/Account/Login"),
                .Provider = New CookieAuthenticationProvider() With {
                    .OnValidateIdentity = SecurityStampValidator.OnValidateIdentity(Of ApplicationUserManager, ApplicationUser)(TimeSpan.FromMinutes(30), Function(manager, user) user.GenerateUserIdentityAsync(manager))
                }
            })
        ' Use la cookie para almacenar temporalmente información sobre un usuario que inicia sesión con un proveedor de inicio de sesión de terceros
        app.UseExternalSignInCookie(DefaultAuthenticationTypes.ExternalCookie)
        ' Use la cookie para almacenar temporalmente la información sobre un usuario mientras está en el proceso de comprobación de dos factores
        app.UseTwoFactorSignInCookie(DefaultAuthenticationTypes.TwoFactorCookie, TimeSpan.FromMinutes(5))
        ' Use la cookie para recordar el explorador durante los procesos de comprobación de dos factores
        app.UseTwoFactorRememberBrowserCookie(DefaultAuthenticationTypes.TwoFactorRememberBrowserCookie)
    End Sub
End Class
