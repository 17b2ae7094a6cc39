Imports System.Data.Entity
Imports System.IO
Imports System.Linq.Expressions
Imports System.Reflection
Imports AppGestio
Imports AppGestio.DataLayer
Imports Newtonsoft.Json

''' <summary>
''' The one AppDomain of the test process in which the tests' AppGestio work runs (General, the EF model): it reads the
''' site's 001_AppGestio/src/web.config (connection string, EF's codeConfigurationType). EF keeps one DbConfiguration a
''' domain, and other tests use EF in the main domain with its default one. Made on first use, kept until the process ends.
''' </summary>
Public Class GestioDomain
    Inherits MarshalByRefObject

    Private Shared ReadOnly Domain As New Lazy(Of AppDomain)(AddressOf Open)
    Private Shared ReadOnly Caller As New Lazy(Of GestioDomain)(AddressOf Worker(Of GestioDomain))
    Private Shared ReadOnly Settings As New JsonSerializerSettings With {
        .PreserveReferencesHandling = PreserveReferencesHandling.Objects, .ObjectCreationHandling = ObjectCreationHandling.Replace}

    Public Sub New()
        Database.SetInitializer(Of ServiceWCFContext)(Nothing) ' the site migrates it
    End Sub

    Private Shared Function Open() As AppDomain
        Dim made = AppDomain.CreateDomain("AppGestio", Nothing, New AppDomainSetup With {
            .ApplicationBase = Path.GetDirectoryName(GetType(GestioDomain).Assembly.Location), .ConfigurationFile = Path.Combine(Root, "001_AppGestio/src/web.config")})
        made.CreateInstance(GetType(GestioDomain).Assembly.FullName, GetType(GestioDomain).FullName) ' its initializer before any context starts there
        Return made
    End Function

    ''' <summary>An object of type T made in the domain: its methods run there, and what they give back crosses by value.</summary>
    Public Shared Function Worker(Of T As MarshalByRefObject)() As T
        Return CType(Domain.Value.CreateInstanceAndUnwrap(GetType(T).Assembly.FullName, GetType(T).FullName), T)
    End Function

    ''' <summary>
    ''' Runs the call, to a Shared method (General's, or a test's own on the EF model), in the domain. The values and the
    ''' result cross as JSON, the result as far as it is loaded; what the call changes in an argument object comes back into it.
    ''' </summary>
    Public Shared Function Run(Of T)(ByVal [call] As Expression(Of Func(Of T))) As T
        Dim body = CType([call].Body, MethodCallExpression)
        Dim args = body.Arguments.Select(Function(a) Expression.Lambda(Of Func(Of Object))(Expression.Convert(a, GetType(Object))).Compile()()).ToArray()
        Dim answer = Caller.Value.Invoke(body.Method, args.Select(Function(a) JsonConvert.SerializeObject(a, Settings)).ToArray())
        For i = 0 To args.Length - 1
            If args(i) IsNot Nothing AndAlso Not args(i).GetType().IsValueType AndAlso TypeOf args(i) IsNot String Then JsonConvert.PopulateObject(answer(i + 1), args(i), Settings)
        Next
        Return JsonConvert.DeserializeObject(Of T)(answer(0), Settings)
    End Function

    ''' <summary>In the domain: the method's result, then its arguments after the call, as JSON.</summary>
    Public Function Invoke(ByVal method As MethodInfo, ByVal values() As String) As String()
        Dim types = method.GetParameters().Select(Function(p) p.ParameterType).ToArray()
        Dim args = values.Select(Function(v, i) JsonConvert.DeserializeObject(v, types(i), Settings)).ToArray()
        Dim result = method.Invoke(Nothing, args)
        Dim lazy = General.ctx.Configuration.LazyLoadingEnabled
        General.ctx.Configuration.LazyLoadingEnabled = False
        Try
            Return {result}.Concat(args).Select(Function(o) JsonConvert.SerializeObject(o, Settings)).ToArray()
        Finally
            General.ctx.Configuration.LazyLoadingEnabled = lazy
        End Try
    End Function

    ''' <summary>In the domain: the row of type T with this key as stored now, read by a context of its own, or Nothing.</summary>
    Public Shared Function Stored(Of T As Class)(ByVal id As Long) As T
        Using db As New ServiceWCFContext
            db.Configuration.ProxyCreationEnabled = False
            Return db.Set(Of T).Find(id)
        End Using
    End Function

    Public Overrides Function InitializeLifetimeService() As Object
        Return Nothing ' lives as long as the domain
    End Function
End Class
