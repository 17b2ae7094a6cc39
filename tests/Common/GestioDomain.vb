Imports System.Data.Entity
Imports System.IO
Imports AppGestio.DataLayer

''' <summary>
''' The one AppDomain of the test process in which the tests' AppGestio work runs (General, the EF model): it reads the
''' site's AppGestio/src/web.config (connection string, EF's codeConfigurationType). EF keeps one DbConfiguration a
''' domain, and other tests use EF in the main domain with its default one. Made on first use, kept until the process ends.
''' </summary>
Public Class GestioDomain
    Inherits MarshalByRefObject

    Private Shared ReadOnly Domain As New Lazy(Of AppDomain)(AddressOf Open)
    Private Shared ReadOnly Runner As New Lazy(Of GestioDomain)(AddressOf Worker(Of GestioDomain))

    Public Sub New()
        Database.SetInitializer(Of ServiceWCFContext)(Nothing) ' the site migrates it
    End Sub

    Private Shared Function Open() As AppDomain
        Dim made = AppDomain.CreateDomain("AppGestio", Nothing, New AppDomainSetup With {
            .ApplicationBase = Path.GetDirectoryName(GetType(GestioDomain).Assembly.Location), .ConfigurationFile = Path.Combine(Root, "AppGestio/src/web.config")})
        made.CreateInstance(GetType(GestioDomain).Assembly.FullName, GetType(GestioDomain).FullName) ' its initializer before any context starts there
        Return made
    End Function

    ''' <summary>An object of type T made in the domain: its methods run there, and what they give back crosses by value.</summary>
    Public Shared Function Worker(Of T As MarshalByRefObject)() As T
        Return CType(Domain.Value.CreateInstanceAndUnwrap(GetType(T).Assembly.FullName, GetType(T).FullName), T)
    End Function

    ''' <summary>Runs body (a lambda that captures nothing: its values come in args) in the domain; gives its result.</summary>
    Public Shared Function Run(ByVal body As Func(Of Object(), Object), ParamArray args() As Object) As Object
        Return Runner.Value.Call(body, args)
    End Function

    Public Function [Call](ByVal body As Func(Of Object(), Object), ByVal args() As Object) As Object
        Return body(args)
    End Function

    Public Overrides Function InitializeLifetimeService() As Object
        Return Nothing ' lives as long as the domain
    End Function
End Class
