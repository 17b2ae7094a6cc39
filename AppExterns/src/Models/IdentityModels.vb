Imports System.Security.Claims
Imports Microsoft.AspNet.Identity
Imports Microsoft.AspNet.Identity.EntityFramework

' El usuario de la aplicación: la identidad de ASP.NET Identity, sin datos propios.
Public Class ApplicationUser
    Inherits IdentityUser

    ''' <summary>
    ''' The cookie identity of this user, made by the manager (Startup's cookie validator and the sign-in
    ''' manager call it).
    ''' </summary>
    Public Function GenerateUserIdentityAsync(manager As ApplicationUserManager) As Task(Of ClaimsIdentity)
        Return manager.CreateIdentityAsync(Me, DefaultAuthenticationTypes.ApplicationCookie)
    End Function
End Class

' El contexto de bd de los usuarios: la cadena de conexión DefaultConnection del web.config.
Public Class ApplicationDbContext
    Inherits IdentityDbContext(Of ApplicationUser)

    Public Sub New()
        MyBase.New("DefaultConnection", throwIfV1Schema:=False)
    End Sub

    Public Shared Function Create() As ApplicationDbContext
        Return New ApplicationDbContext()
    End Function
End Class
