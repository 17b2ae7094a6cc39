' Client side of a WCF service for users, clients, budgets (pressupostos), customer and supplier
' invoices, collections (cobraments), payments (pagaments), articles, reports, reminder
' configuration and notices (avisos). ReformesServiceClient inherits ClientBase(Of
' IReformesService): a constructor picks the endpoint, then each method except Login hands its
' arguments unchanged to MyBase.Channel and returns the channel's result, in a blocking form and a
' Task-returning form. Login instead wraps the user in a LoginRequest, sends it through the
' interface, and writes the returned user back into the caller's variable. The channel and its
' connection belong to the ClientBase instance, so all calls on one client share it until the
' client is closed or aborted. The two classes in the Reformes namespace are serializable report
' rows that some of these calls return. Option Strict On forbids implicit narrowing conversions,
' which is why Login converts Me to the interface with an explicit CType.
Option Strict On
Option Explicit On



''' <summary>
''' DebuggerStepThrough makes the debugger step over these pass-through methods, so stepping into a
''' service call from user code does not stop inside them. Because the class inherits ClientBase,
''' once its channel has faulted after a failed call, later calls on the same instance also fail; in
''' that case callers should abort it and create a new client rather than reuse it.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute()>  _
Public Class ReformesServiceClient
    Inherits System.ServiceModel.ClientBase(Of ReminderSVRConfig.IReformesService)
    Implements ReminderSVRConfig.IReformesService
    
    ''' <summary>
    ''' Reads the binding and address from the application configuration file. ClientBase requires
    ''' exactly one client endpoint there for IReformesService; if there is none, or there are
    ''' several, construction throws InvalidOperationException.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' Selects the configured client endpoint whose name attribute equals
    ''' endpointConfigurationName. This is the constructor to use when the configuration file lists
    ''' more than one endpoint for the same contract.
    ''' </summary>
    Public Sub New(ByVal endpointConfigurationName As String)
        MyBase.New(endpointConfigurationName)
    End Sub
    
    ''' <summary>
    ''' Takes the binding and behaviours from the named configuration endpoint but sends calls to
    ''' remoteAddress. The string must be a valid absolute URI for that binding's scheme, or
    ''' ClientBase rejects it.
    ''' </summary>
    Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
        MyBase.New(endpointConfigurationName, remoteAddress)
    End Sub
    
    ''' <summary>
    ''' Same as the string overload, but the address is already an EndpointAddress, so it can also
    ''' carry identity and headers that a plain URI string cannot.
    ''' </summary>
    Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
        MyBase.New(endpointConfigurationName, remoteAddress)
    End Sub
    
    ''' <summary>
    ''' Builds the channel from code alone, without reading the configuration file. The binding type
    ''' must match what the service exposes at remoteAddress, for example both basic HTTP, or the
    ''' first call fails when the messages are exchanged.
    ''' </summary>
    Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
        MyBase.New(binding, remoteAddress)
    End Sub
    
    ''' <summary>
    ''' EditorBrowsable Advanced hides this member from ordinary IntelliSense lists, steering
    ''' callers to the friendlier Login overload below.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Function IReformesService_Login(ByVal request As ReminderSVRConfig.LoginRequest) As ReminderSVRConfig.LoginResponse Implements ReminderSVRConfig.IReformesService.Login
        ' Implements the interface's Login, which uses a request/response wrapper pair. Because it
        ' is mapped under a separate member name, the class's own Login can have a different,
        ' ByRef signature without clashing with the interface member.
        Return MyBase.Channel.Login(request)
    End Function
    
    ''' <summary>
    ''' Blocking login. The caller passes a user object and gets back only LoginResult; the server's
    ''' version of the user arrives through the ByRef parameter. Example: after "ok =
    ''' client.Login(u)", u refers to the instance deserialized from the response, not the one
    ''' passed in, so any other references to the original object do not see server-side changes.
    ''' </summary>
    Public Function Login(ByRef Usuari As ReminderSVRConfig.Reformes.ModelLayer.Usuari) As Boolean
        Dim inValue As ReminderSVRConfig.LoginRequest = New ReminderSVRConfig.LoginRequest()
        inValue.Usuari = Usuari
        ' Casting Me to IReformesService sends the call to the interface's request/response form
        ' of Login, not back into this ByRef overload of the same name.
        Dim retVal As ReminderSVRConfig.LoginResponse = CType(Me,ReminderSVRConfig.IReformesService).Login(inValue)
        ' This line runs only if the call returned normally. If the channel throws, for example
        ' with a FaultException or CommunicationException, the exception leaves the method first
        ' and the caller's Usuari variable keeps its original reference.
        Usuari = retVal.Usuari
        Return retVal.LoginResult
    End Function
    
    ''' <summary>
    ''' No ByRef wrapper exists for the Task form, because an asynchronous method cannot assign to a
    ''' ByRef argument after it completes. Callers read the user and the login result from the
    ''' LoginResponse that the task produces. A failure is raised when the task is awaited, not when
    ''' this method returns.
    ''' </summary>
    Public Function LoginAsync(ByVal request As ReminderSVRConfig.LoginRequest) As System.Threading.Tasks.Task(Of ReminderSVRConfig.LoginResponse) Implements ReminderSVRConfig.IReformesService.LoginAsync
        Return MyBase.Channel.LoginAsync(request)
    End Function
    
    ''' <summary>
    ''' Looks a user up by a Long id. A lookup by id may return Nothing when no match exists;
    ''' whether it does, or raises a fault instead, is decided by the service, so callers should
    ''' check before using the result.
    ''' </summary>
    Public Function GetUsuariById(ByVal usuariID As Long) As ReminderSVRConfig.Reformes.ModelLayer.Usuari Implements ReminderSVRConfig.IReformesService.GetUsuariById
        Return MyBase.Channel.GetUsuariById(usuariID)
    End Function
    
    ''' <summary>
    ''' Task form of the lookup by id. Service faults surface only when the returned task is awaited
    ''' or its Result is read.
    ''' </summary>
    Public Function GetUsuariByIdAsync(ByVal usuariID As Long) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.Usuari) Implements ReminderSVRConfig.IReformesService.GetUsuariByIdAsync
        Return MyBase.Channel.GetUsuariByIdAsync(usuariID)
    End Function
    
    ''' <summary>
    ''' Takes no arguments and returns an array of users. After deserialization the array may be
    ''' empty or Nothing, so callers should test both before indexing into it.
    ''' </summary>
    Public Function GetUsuarisList() As ReminderSVRConfig.Reformes.ModelLayer.Usuari() Implements ReminderSVRConfig.IReformesService.GetUsuarisList
        Return MyBase.Channel.GetUsuarisList
    End Function
    
    Public Function GetUsuarisListAsync() As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.Usuari()) Implements ReminderSVRConfig.IReformesService.GetUsuarisListAsync
        Return MyBase.Channel.GetUsuarisListAsync
    End Function
    
    ''' <summary>
    ''' Sends the whole Usuari object; the returned Boolean is the service's own success flag. A
    ''' False result is not turned into an exception, so callers must check it themselves.
    ''' </summary>
    Public Function ActualitzaUsuari(ByVal usuari As ReminderSVRConfig.Reformes.ModelLayer.Usuari) As Boolean Implements ReminderSVRConfig.IReformesService.ActualitzaUsuari
        Return MyBase.Channel.ActualitzaUsuari(usuari)
    End Function
    
    Public Function ActualitzaUsuariAsync(ByVal usuari As ReminderSVRConfig.Reformes.ModelLayer.Usuari) As System.Threading.Tasks.Task(Of Boolean) Implements ReminderSVRConfig.IReformesService.ActualitzaUsuariAsync
        Return MyBase.Channel.ActualitzaUsuariAsync(usuari)
    End Function
    
    ''' <summary>
    ''' This delete takes an Integer id, while the matching lookup takes a Long. Under Option Strict
    ''' a Long id must be converted explicitly, and CInt throws OverflowException for values above
    ''' 2,147,483,647.
    ''' </summary>
    Public Function EliminarUsuari(ByVal usuariId As Integer) As Boolean Implements ReminderSVRConfig.IReformesService.EliminarUsuari
        Return MyBase.Channel.EliminarUsuari(usuariId)
    End Function
    
    Public Function EliminarUsuariAsync(ByVal usuariId As Integer) As System.Threading.Tasks.Task(Of Boolean) Implements ReminderSVRConfig.IReformesService.EliminarUsuariAsync
        Return MyBase.Channel.EliminarUsuariAsync(usuariId)
    End Function
    
    ''' <summary>
    ''' orden and filtronombre go to the service as they are, and the ordering and name filter are
    ''' applied there. Passing Nothing sends a null string, which is distinct from an empty one on
    ''' the wire; how each is treated depends on the service.
    ''' </summary>
    Public Function GetClientsList(ByVal orden As String, ByVal filtronombre As String) As ReminderSVRConfig.Reformes.ModelLayer.Client() Implements ReminderSVRConfig.IReformesService.GetClientsList
        Return MyBase.Channel.GetClientsList(orden, filtronombre)
    End Function
    
    Public Function GetClientsListAsync(ByVal orden As String, ByVal filtronombre As String) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.Client()) Implements ReminderSVRConfig.IReformesService.GetClientsListAsync
        Return MyBase.Channel.GetClientsListAsync(orden, filtronombre)
    End Function
    
    ''' <summary>
    ''' Client lookup by Long id. The array-returning list above and this single lookup use the same
    ''' Client data contract, so a row from the list can be passed straight to ActualitzaClient.
    ''' </summary>
    Public Function GetClientById(ByVal clientID As Long) As ReminderSVRConfig.Reformes.ModelLayer.Client Implements ReminderSVRConfig.IReformesService.GetClientById
        Return MyBase.Channel.GetClientById(clientID)
    End Function
    
    Public Function GetClientByIdAsync(ByVal clientID As Long) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.Client) Implements ReminderSVRConfig.IReformesService.GetClientByIdAsync
        Return MyBase.Channel.GetClientByIdAsync(clientID)
    End Function
    
    ''' <summary>
    ''' Saves a full Client object and returns the service's Boolean result. Unlike the other
    ''' deletes, EliminarClient below takes a Long id, so an id read from a Client can be passed
    ''' without narrowing.
    ''' </summary>
    Public Function ActualitzaClient(ByVal client As ReminderSVRConfig.Reformes.ModelLayer.Client) As Boolean Implements ReminderSVRConfig.IReformesService.ActualitzaClient
        Return MyBase.Channel.ActualitzaClient(client)
    End Function
    
    Public Function ActualitzaClientAsync(ByVal client As ReminderSVRConfig.Reformes.ModelLayer.Client) As System.Threading.Tasks.Task(Of Boolean) Implements ReminderSVRConfig.IReformesService.ActualitzaClientAsync
        Return MyBase.Channel.ActualitzaClientAsync(client)
    End Function
    
    Public Function EliminarClient(ByVal clientId As Long) As Boolean Implements ReminderSVRConfig.IReformesService.EliminarClient
        Return MyBase.Channel.EliminarClient(clientId)
    End Function
    
    Public Function EliminarClientAsync(ByVal clientId As Long) As System.Threading.Tasks.Task(Of Boolean) Implements ReminderSVRConfig.IReformesService.EliminarClientAsync
        Return MyBase.Channel.EliminarClientAsync(clientId)
    End Function
    
    ''' <summary>
    ''' Returns budgets between two Date bounds. Both values are serialized with any time-of-day
    ''' part they carry, so whether an end date such as 31 March 00:00 includes that day's records
    ''' depends on how the service compares them.
    ''' </summary>
    Public Function GetpressupostosListBetweenDates(ByVal DataInicial As Date, ByVal DataFinal As Date) As ReminderSVRConfig.Reformes.ModelLayer.Pressupost() Implements ReminderSVRConfig.IReformesService.GetpressupostosListBetweenDates
        Return MyBase.Channel.GetpressupostosListBetweenDates(DataInicial, DataFinal)
    End Function
    
    Public Function GetpressupostosListBetweenDatesAsync(ByVal DataInicial As Date, ByVal DataFinal As Date) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.Pressupost()) Implements ReminderSVRConfig.IReformesService.GetpressupostosListBetweenDatesAsync
        Return MyBase.Channel.GetpressupostosListBetweenDatesAsync(DataInicial, DataFinal)
    End Function
    
    Public Function GetPressupostById(ByVal pressupostID As Long) As ReminderSVRConfig.Reformes.ModelLayer.Pressupost Implements ReminderSVRConfig.IReformesService.GetPressupostById
        Return MyBase.Channel.GetPressupostById(pressupostID)
    End Function
    
    Public Function GetPressupostByIdAsync(ByVal pressupostID As Long) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.Pressupost) Implements ReminderSVRConfig.IReformesService.GetPressupostByIdAsync
        Return MyBase.Channel.GetPressupostByIdAsync(pressupostID)
    End Function
    
    ''' <summary>
    ''' Filters budgets by an Integer client id. Client lookups elsewhere use Long, so ids passed
    ''' here need an explicit CInt, which overflows above Integer.MaxValue.
    ''' </summary>
    Public Function GetpressupostosListFromClient(ByVal idClient As Integer) As ReminderSVRConfig.Reformes.ModelLayer.Pressupost() Implements ReminderSVRConfig.IReformesService.GetpressupostosListFromClient
        Return MyBase.Channel.GetpressupostosListFromClient(idClient)
    End Function
    
    Public Function GetpressupostosListFromClientAsync(ByVal idClient As Integer) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.Pressupost()) Implements ReminderSVRConfig.IReformesService.GetpressupostosListFromClientAsync
        Return MyBase.Channel.GetpressupostosListFromClientAsync(idClient)
    End Function
    
    ''' <summary>
    ''' Filters budgets by a state value of EnumEstatsPressupost. The enum value is serialized by
    ''' name, so the client and service must share the same set of members.
    ''' </summary>
    Public Function GetpressupostosByEstat(ByVal estat As ReminderSVRConfig.Reformes.EnumEstatsPressupost) As ReminderSVRConfig.Reformes.ModelLayer.Pressupost() Implements ReminderSVRConfig.IReformesService.GetpressupostosByEstat
        Return MyBase.Channel.GetpressupostosByEstat(estat)
    End Function
    
    Public Function GetpressupostosByEstatAsync(ByVal estat As ReminderSVRConfig.Reformes.EnumEstatsPressupost) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.Pressupost()) Implements ReminderSVRConfig.IReformesService.GetpressupostosByEstatAsync
        Return MyBase.Channel.GetpressupostosByEstatAsync(estat)
    End Function
    
    ''' <summary>
    ''' Adds a line by sending the whole Pressupost object, lines included, and not a separate line
    ''' object. The Boolean is the service's own result.
    ''' </summary>
    Public Function PressupostAddLinea(ByVal pressupost As ReminderSVRConfig.Reformes.ModelLayer.Pressupost) As Boolean Implements ReminderSVRConfig.IReformesService.PressupostAddLinea
        Return MyBase.Channel.PressupostAddLinea(pressupost)
    End Function
    
    Public Function PressupostAddLineaAsync(ByVal pressupost As ReminderSVRConfig.Reformes.ModelLayer.Pressupost) As System.Threading.Tasks.Task(Of Boolean) Implements ReminderSVRConfig.IReformesService.PressupostAddLineaAsync
        Return MyBase.Channel.PressupostAddLineaAsync(pressupost)
    End Function
    
    ''' <summary>
    ''' Saves the complete budget object. Callers who edited a copy returned by a list call send
    ''' that copy back here.
    ''' </summary>
    Public Function ActualitzaPressupost(ByVal pressupost As ReminderSVRConfig.Reformes.ModelLayer.Pressupost) As Boolean Implements ReminderSVRConfig.IReformesService.ActualitzaPressupost
        Return MyBase.Channel.ActualitzaPressupost(pressupost)
    End Function
    
    Public Function ActualitzaPressupostAsync(ByVal pressupost As ReminderSVRConfig.Reformes.ModelLayer.Pressupost) As System.Threading.Tasks.Task(Of Boolean) Implements ReminderSVRConfig.IReformesService.ActualitzaPressupostAsync
        Return MyBase.Channel.ActualitzaPressupostAsync(pressupost)
    End Function
    
    ''' <summary>
    ''' Deletes a budget by Integer id; the Boolean reports the service's outcome and is not raised
    ''' as an exception when it is False.
    ''' </summary>
    Public Function EliminarPressupost(ByVal pressupostId As Integer) As Boolean Implements ReminderSVRConfig.IReformesService.EliminarPressupost
        Return MyBase.Channel.EliminarPressupost(pressupostId)
    End Function
    
    Public Function EliminarPressupostAsync(ByVal pressupostId As Integer) As System.Threading.Tasks.Task(Of Boolean) Implements ReminderSVRConfig.IReformesService.EliminarPressupostAsync
        Return MyBase.Channel.EliminarPressupostAsync(pressupostId)
    End Function
    
    ''' <summary>
    ''' Accepting a budget returns a FacturaCli, the client invoice produced by the service. The
    ''' result can be passed straight to the client-invoice methods below without a second lookup.
    ''' </summary>
    Public Function AcceptarPressupost(ByVal pressupostId As Integer) As ReminderSVRConfig.Reformes.ModelLayer.FacturaCli Implements ReminderSVRConfig.IReformesService.AcceptarPressupost
        Return MyBase.Channel.AcceptarPressupost(pressupostId)
    End Function
    
    Public Function AcceptarPressupostAsync(ByVal pressupostId As Integer) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.FacturaCli) Implements ReminderSVRConfig.IReformesService.AcceptarPressupostAsync
        Return MyBase.Channel.AcceptarPressupostAsync(pressupostId)
    End Function
    
    ''' <summary>
    ''' Client invoices whose dates fall between the two bounds; as with budgets, the time-of-day
    ''' parts are sent unchanged.
    ''' </summary>
    Public Function GetFacturesListBetweenDates(ByVal DataInicial As Date, ByVal DataFinal As Date) As ReminderSVRConfig.Reformes.ModelLayer.FacturaCli() Implements ReminderSVRConfig.IReformesService.GetFacturesListBetweenDates
        Return MyBase.Channel.GetFacturesListBetweenDates(DataInicial, DataFinal)
    End Function
    
    Public Function GetFacturesListBetweenDatesAsync(ByVal DataInicial As Date, ByVal DataFinal As Date) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.FacturaCli()) Implements ReminderSVRConfig.IReformesService.GetFacturesListBetweenDatesAsync
        Return MyBase.Channel.GetFacturesListBetweenDatesAsync(DataInicial, DataFinal)
    End Function
    
    ''' <summary>
    ''' Client invoice lookup by Long id.
    ''' </summary>
    Public Function GetFacturaCliById(ByVal facturaCliID As Long) As ReminderSVRConfig.Reformes.ModelLayer.FacturaCli Implements ReminderSVRConfig.IReformesService.GetFacturaCliById
        Return MyBase.Channel.GetFacturaCliById(facturaCliID)
    End Function
    
    Public Function GetFacturaCliByIdAsync(ByVal facturaCliID As Long) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.FacturaCli) Implements ReminderSVRConfig.IReformesService.GetFacturaCliByIdAsync
        Return MyBase.Channel.GetFacturaCliByIdAsync(facturaCliID)
    End Function
    
    ''' <summary>
    ''' Client invoices for one client, filtered by an Integer client id.
    ''' </summary>
    Public Function GetFacturesListFromClient(ByVal idClient As Integer) As ReminderSVRConfig.Reformes.ModelLayer.FacturaCli() Implements ReminderSVRConfig.IReformesService.GetFacturesListFromClient
        Return MyBase.Channel.GetFacturesListFromClient(idClient)
    End Function
    
    Public Function GetFacturesListFromClientAsync(ByVal idClient As Integer) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.FacturaCli()) Implements ReminderSVRConfig.IReformesService.GetFacturesListFromClientAsync
        Return MyBase.Channel.GetFacturesListFromClientAsync(idClient)
    End Function
    
    ''' <summary>
    ''' Filters client invoices by an EnumEstatsFactura value; the supplier-invoice filter further
    ''' down takes the same enum type.
    ''' </summary>
    Public Function GetfacturesClientByEstat(ByVal estat As ReminderSVRConfig.Reformes.EnumEstatsFactura) As ReminderSVRConfig.Reformes.ModelLayer.FacturaCli() Implements ReminderSVRConfig.IReformesService.GetfacturesClientByEstat
        Return MyBase.Channel.GetfacturesClientByEstat(estat)
    End Function
    
    Public Function GetfacturesClientByEstatAsync(ByVal estat As ReminderSVRConfig.Reformes.EnumEstatsFactura) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.FacturaCli()) Implements ReminderSVRConfig.IReformesService.GetfacturesClientByEstatAsync
        Return MyBase.Channel.GetfacturesClientByEstatAsync(estat)
    End Function
    
    ''' <summary>
    ''' Saves a full FacturaCli and returns the service's Boolean result.
    ''' </summary>
    Public Function ActualitzaFacturaCli(ByVal factura As ReminderSVRConfig.Reformes.ModelLayer.FacturaCli) As Boolean Implements ReminderSVRConfig.IReformesService.ActualitzaFacturaCli
        Return MyBase.Channel.ActualitzaFacturaCli(factura)
    End Function
    
    Public Function ActualitzaFacturaCliAsync(ByVal factura As ReminderSVRConfig.Reformes.ModelLayer.FacturaCli) As System.Threading.Tasks.Task(Of Boolean) Implements ReminderSVRConfig.IReformesService.ActualitzaFacturaCliAsync
        Return MyBase.Channel.ActualitzaFacturaCliAsync(factura)
    End Function
    
    ''' <summary>
    ''' Deletes a client invoice by Integer id.
    ''' </summary>
    Public Function EliminarFactura(ByVal facturaId As Integer) As Boolean Implements ReminderSVRConfig.IReformesService.EliminarFactura
        Return MyBase.Channel.EliminarFactura(facturaId)
    End Function
    
    Public Function EliminarFacturaAsync(ByVal facturaId As Integer) As System.Threading.Tasks.Task(Of Boolean) Implements ReminderSVRConfig.IReformesService.EliminarFacturaAsync
        Return MyBase.Channel.EliminarFacturaAsync(facturaId)
    End Function
    
    ''' <summary>
    ''' The accept, invoice (Facturar) and cancel (Anular) calls each take an invoice id and return
    ''' the FacturaCli as the service left it, so callers can refresh their copy from the result
    ''' instead of reloading it.
    ''' </summary>
    Public Function AcceptarFacturaClient(ByVal facturaId As Integer) As ReminderSVRConfig.Reformes.ModelLayer.FacturaCli Implements ReminderSVRConfig.IReformesService.AcceptarFacturaClient
        Return MyBase.Channel.AcceptarFacturaClient(facturaId)
    End Function
    
    Public Function AcceptarFacturaClientAsync(ByVal facturaId As Integer) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.FacturaCli) Implements ReminderSVRConfig.IReformesService.AcceptarFacturaClientAsync
        Return MyBase.Channel.AcceptarFacturaClientAsync(facturaId)
    End Function
    
    ''' <summary>
    ''' Moves the client invoice to its invoiced state on the service and returns the updated
    ''' object.
    ''' </summary>
    Public Function FacturarFacturaClient(ByVal facturaId As Integer) As ReminderSVRConfig.Reformes.ModelLayer.FacturaCli Implements ReminderSVRConfig.IReformesService.FacturarFacturaClient
        Return MyBase.Channel.FacturarFacturaClient(facturaId)
    End Function
    
    Public Function FacturarFacturaClientAsync(ByVal facturaId As Integer) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.FacturaCli) Implements ReminderSVRConfig.IReformesService.FacturarFacturaClientAsync
        Return MyBase.Channel.FacturarFacturaClientAsync(facturaId)
    End Function
    
    ''' <summary>
    ''' Cancels the client invoice on the service and returns the updated object.
    ''' </summary>
    Public Function AnularFacturaClient(ByVal facturaId As Integer) As ReminderSVRConfig.Reformes.ModelLayer.FacturaCli Implements ReminderSVRConfig.IReformesService.AnularFacturaClient
        Return MyBase.Channel.AnularFacturaClient(facturaId)
    End Function
    
    Public Function AnularFacturaClientAsync(ByVal facturaId As Integer) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.FacturaCli) Implements ReminderSVRConfig.IReformesService.AnularFacturaClientAsync
        Return MyBase.Channel.AnularFacturaClientAsync(facturaId)
    End Function
    
    ''' <summary>
    ''' Collections query with four filters at once: a date range, a transaction state, and an
    ''' Integer client id. The service decides which values, if any, mean "no filter"; this method
    ''' passes them all through unchanged.
    ''' </summary>
    Public Function GetcobramentsList(ByVal DataInicial As Date, ByVal DataFinal As Date, ByVal estat As ReminderSVRConfig.Reformes.EnumEstatsTransaccio, ByVal clientId As Integer) As ReminderSVRConfig.Reformes.ModelLayer.Cobrament() Implements ReminderSVRConfig.IReformesService.GetcobramentsList
        Return MyBase.Channel.GetcobramentsList(DataInicial, DataFinal, estat, clientId)
    End Function
    
    Public Function GetcobramentsListAsync(ByVal DataInicial As Date, ByVal DataFinal As Date, ByVal estat As ReminderSVRConfig.Reformes.EnumEstatsTransaccio, ByVal clientId As Integer) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.Cobrament()) Implements ReminderSVRConfig.IReformesService.GetcobramentsListAsync
        Return MyBase.Channel.GetcobramentsListAsync(DataInicial, DataFinal, estat, clientId)
    End Function
    
    ''' <summary>
    ''' Single collection lookup by Long id.
    ''' </summary>
    Public Function GetCobramentsById(ByVal cobramentID As Long) As ReminderSVRConfig.Reformes.ModelLayer.Cobrament Implements ReminderSVRConfig.IReformesService.GetCobramentsById
        Return MyBase.Channel.GetCobramentsById(cobramentID)
    End Function
    
    Public Function GetCobramentsByIdAsync(ByVal cobramentID As Long) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.Cobrament) Implements ReminderSVRConfig.IReformesService.GetCobramentsByIdAsync
        Return MyBase.Channel.GetCobramentsByIdAsync(cobramentID)
    End Function
    
    ''' <summary>
    ''' Saves a full Cobrament and returns the service's Boolean result.
    ''' </summary>
    Public Function ActualitzaCobrament(ByVal cobrament As ReminderSVRConfig.Reformes.ModelLayer.Cobrament) As Boolean Implements ReminderSVRConfig.IReformesService.ActualitzaCobrament
        Return MyBase.Channel.ActualitzaCobrament(cobrament)
    End Function
    
    Public Function ActualitzaCobramentAsync(ByVal cobrament As ReminderSVRConfig.Reformes.ModelLayer.Cobrament) As System.Threading.Tasks.Task(Of Boolean) Implements ReminderSVRConfig.IReformesService.ActualitzaCobramentAsync
        Return MyBase.Channel.ActualitzaCobramentAsync(cobrament)
    End Function
    
    ''' <summary>
    ''' Deletes a collection by Integer id.
    ''' </summary>
    Public Function EliminarCobrament(ByVal cobramentId As Integer) As Boolean Implements ReminderSVRConfig.IReformesService.EliminarCobrament
        Return MyBase.Channel.EliminarCobrament(cobramentId)
    End Function
    
    Public Function EliminarCobramentAsync(ByVal cobramentId As Integer) As System.Threading.Tasks.Task(Of Boolean) Implements ReminderSVRConfig.IReformesService.EliminarCobramentAsync
        Return MyBase.Channel.EliminarCobramentAsync(cobramentId)
    End Function
    
    ''' <summary>
    ''' Processing and cancelling a collection both take an Integer id and return the Cobrament as
    ''' the service left it after the state change.
    ''' </summary>
    Public Function ProcessarCobrament(ByVal cobramentId As Integer) As ReminderSVRConfig.Reformes.ModelLayer.Cobrament Implements ReminderSVRConfig.IReformesService.ProcessarCobrament
        Return MyBase.Channel.ProcessarCobrament(cobramentId)
    End Function
    
    Public Function ProcessarCobramentAsync(ByVal cobramentId As Integer) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.Cobrament) Implements ReminderSVRConfig.IReformesService.ProcessarCobramentAsync
        Return MyBase.Channel.ProcessarCobramentAsync(cobramentId)
    End Function
    
    ''' <summary>
    ''' Cancels a collection on the service and returns the updated object.
    ''' </summary>
    Public Function CancelarCobrament(ByVal cobramentId As Integer) As ReminderSVRConfig.Reformes.ModelLayer.Cobrament Implements ReminderSVRConfig.IReformesService.CancelarCobrament
        Return MyBase.Channel.CancelarCobrament(cobramentId)
    End Function
    
    Public Function CancelarCobramentAsync(ByVal cobramentId As Integer) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.Cobrament) Implements ReminderSVRConfig.IReformesService.CancelarCobramentAsync
        Return MyBase.Channel.CancelarCobramentAsync(cobramentId)
    End Function
    
    ''' <summary>
    ''' Supplier list with the same order and name-filter pair as GetClientsList, both passed
    ''' through unchanged.
    ''' </summary>
    Public Function GetProveidorList(ByVal orden As String, ByVal filtronombre As String) As ReminderSVRConfig.Reformes.ModelLayer.Proveidor() Implements ReminderSVRConfig.IReformesService.GetProveidorList
        Return MyBase.Channel.GetProveidorList(orden, filtronombre)
    End Function
    
    Public Function GetProveidorListAsync(ByVal orden As String, ByVal filtronombre As String) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.Proveidor()) Implements ReminderSVRConfig.IReformesService.GetProveidorListAsync
        Return MyBase.Channel.GetProveidorListAsync(orden, filtronombre)
    End Function
    
    ''' <summary>
    ''' Supplier lookup by Long id.
    ''' </summary>
    Public Function GetProveidorById(ByVal proveidorID As Long) As ReminderSVRConfig.Reformes.ModelLayer.Proveidor Implements ReminderSVRConfig.IReformesService.GetProveidorById
        Return MyBase.Channel.GetProveidorById(proveidorID)
    End Function
    
    Public Function GetProveidorByIdAsync(ByVal proveidorID As Long) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.Proveidor) Implements ReminderSVRConfig.IReformesService.GetProveidorByIdAsync
        Return MyBase.Channel.GetProveidorByIdAsync(proveidorID)
    End Function
    
    ''' <summary>
    ''' Saves a full Proveidor and returns the service's Boolean result.
    ''' </summary>
    Public Function ActualitzaProveidor(ByVal proveidor As ReminderSVRConfig.Reformes.ModelLayer.Proveidor) As Boolean Implements ReminderSVRConfig.IReformesService.ActualitzaProveidor
        Return MyBase.Channel.ActualitzaProveidor(proveidor)
    End Function
    
    Public Function ActualitzaProveidorAsync(ByVal proveidor As ReminderSVRConfig.Reformes.ModelLayer.Proveidor) As System.Threading.Tasks.Task(Of Boolean) Implements ReminderSVRConfig.IReformesService.ActualitzaProveidorAsync
        Return MyBase.Channel.ActualitzaProveidorAsync(proveidor)
    End Function
    
    ''' <summary>
    ''' Deletes a supplier by Integer id; a Long id from GetProveidorById needs an explicit
    ''' conversion first.
    ''' </summary>
    Public Function EliminarPRoveidor(ByVal proveidorId As Integer) As Boolean Implements ReminderSVRConfig.IReformesService.EliminarPRoveidor
        Return MyBase.Channel.EliminarPRoveidor(proveidorId)
    End Function
    
    Public Function EliminarPRoveidorAsync(ByVal proveidorId As Integer) As System.Threading.Tasks.Task(Of Boolean) Implements ReminderSVRConfig.IReformesService.EliminarPRoveidorAsync
        Return MyBase.Channel.EliminarPRoveidorAsync(proveidorId)
    End Function
    
    ''' <summary>
    ''' Supplier invoices between two dates, the FacturaPro counterpart of
    ''' GetFacturesListBetweenDates.
    ''' </summary>
    Public Function GetfacturesProListBetweenDates(ByVal DataInicial As Date, ByVal DataFinal As Date) As ReminderSVRConfig.Reformes.ModelLayer.FacturaPro() Implements ReminderSVRConfig.IReformesService.GetfacturesProListBetweenDates
        Return MyBase.Channel.GetfacturesProListBetweenDates(DataInicial, DataFinal)
    End Function
    
    Public Function GetfacturesProListBetweenDatesAsync(ByVal DataInicial As Date, ByVal DataFinal As Date) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.FacturaPro()) Implements ReminderSVRConfig.IReformesService.GetfacturesProListBetweenDatesAsync
        Return MyBase.Channel.GetfacturesProListBetweenDatesAsync(DataInicial, DataFinal)
    End Function
    
    ''' <summary>
    ''' Although the method name ends in FromClient, the argument is a supplier id (idProveidor),
    ''' and it is forwarded as that supplier's id.
    ''' </summary>
    Public Function GetfacturesProListFromClient(ByVal idProveidor As Integer) As ReminderSVRConfig.Reformes.ModelLayer.FacturaPro() Implements ReminderSVRConfig.IReformesService.GetfacturesProListFromClient
        Return MyBase.Channel.GetfacturesProListFromClient(idProveidor)
    End Function
    
    Public Function GetfacturesProListFromClientAsync(ByVal idProveidor As Integer) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.FacturaPro()) Implements ReminderSVRConfig.IReformesService.GetfacturesProListFromClientAsync
        Return MyBase.Channel.GetfacturesProListFromClientAsync(idProveidor)
    End Function
    
    ''' <summary>
    ''' Filters supplier invoices by the same EnumEstatsFactura type used for client invoices.
    ''' </summary>
    Public Function GetfacturesProByEstat(ByVal estat As ReminderSVRConfig.Reformes.EnumEstatsFactura) As ReminderSVRConfig.Reformes.ModelLayer.FacturaPro() Implements ReminderSVRConfig.IReformesService.GetfacturesProByEstat
        Return MyBase.Channel.GetfacturesProByEstat(estat)
    End Function
    
    Public Function GetfacturesProByEstatAsync(ByVal estat As ReminderSVRConfig.Reformes.EnumEstatsFactura) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.FacturaPro()) Implements ReminderSVRConfig.IReformesService.GetfacturesProByEstatAsync
        Return MyBase.Channel.GetfacturesProByEstatAsync(estat)
    End Function
    
    ''' <summary>
    ''' Supplier invoice lookup by Long id.
    ''' </summary>
    Public Function GetFacturaProById(ByVal facturaProID As Long) As ReminderSVRConfig.Reformes.ModelLayer.FacturaPro Implements ReminderSVRConfig.IReformesService.GetFacturaProById
        Return MyBase.Channel.GetFacturaProById(facturaProID)
    End Function
    
    Public Function GetFacturaProByIdAsync(ByVal facturaProID As Long) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.FacturaPro) Implements ReminderSVRConfig.IReformesService.GetFacturaProByIdAsync
        Return MyBase.Channel.GetFacturaProByIdAsync(facturaProID)
    End Function
    
    ''' <summary>
    ''' Like PressupostAddLinea, this sends the whole FacturaPro, lines included, rather than a
    ''' single line.
    ''' </summary>
    Public Function FacturaProAddLinea(ByVal factura As ReminderSVRConfig.Reformes.ModelLayer.FacturaPro) As Boolean Implements ReminderSVRConfig.IReformesService.FacturaProAddLinea
        Return MyBase.Channel.FacturaProAddLinea(factura)
    End Function
    
    Public Function FacturaProAddLineaAsync(ByVal factura As ReminderSVRConfig.Reformes.ModelLayer.FacturaPro) As System.Threading.Tasks.Task(Of Boolean) Implements ReminderSVRConfig.IReformesService.FacturaProAddLineaAsync
        Return MyBase.Channel.FacturaProAddLineaAsync(factura)
    End Function
    
    ''' <summary>
    ''' Saves a full FacturaPro and returns the service's Boolean result.
    ''' </summary>
    Public Function ActualitzaFacturaPro(ByVal factura As ReminderSVRConfig.Reformes.ModelLayer.FacturaPro) As Boolean Implements ReminderSVRConfig.IReformesService.ActualitzaFacturaPro
        Return MyBase.Channel.ActualitzaFacturaPro(factura)
    End Function
    
    Public Function ActualitzaFacturaProAsync(ByVal factura As ReminderSVRConfig.Reformes.ModelLayer.FacturaPro) As System.Threading.Tasks.Task(Of Boolean) Implements ReminderSVRConfig.IReformesService.ActualitzaFacturaProAsync
        Return MyBase.Channel.ActualitzaFacturaProAsync(factura)
    End Function
    
    ''' <summary>
    ''' Deletes a supplier invoice by Integer id.
    ''' </summary>
    Public Function EliminarFacturaPro(ByVal facturaId As Integer) As Boolean Implements ReminderSVRConfig.IReformesService.EliminarFacturaPro
        Return MyBase.Channel.EliminarFacturaPro(facturaId)
    End Function
    
    Public Function EliminarFacturaProAsync(ByVal facturaId As Integer) As System.Threading.Tasks.Task(Of Boolean) Implements ReminderSVRConfig.IReformesService.EliminarFacturaProAsync
        Return MyBase.Channel.EliminarFacturaProAsync(facturaId)
    End Function
    
    ''' <summary>
    ''' The invoice and cancel calls for supplier invoices mirror the client-invoice ones: Integer
    ''' id in, updated FacturaPro out.
    ''' </summary>
    Public Function FacturarFacturaPro(ByVal facturaId As Integer) As ReminderSVRConfig.Reformes.ModelLayer.FacturaPro Implements ReminderSVRConfig.IReformesService.FacturarFacturaPro
        Return MyBase.Channel.FacturarFacturaPro(facturaId)
    End Function
    
    Public Function FacturarFacturaProAsync(ByVal facturaId As Integer) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.FacturaPro) Implements ReminderSVRConfig.IReformesService.FacturarFacturaProAsync
        Return MyBase.Channel.FacturarFacturaProAsync(facturaId)
    End Function
    
    ''' <summary>
    ''' Cancels a supplier invoice on the service and returns the updated object.
    ''' </summary>
    Public Function AnularFacturaPro(ByVal facturaId As Integer) As ReminderSVRConfig.Reformes.ModelLayer.FacturaPro Implements ReminderSVRConfig.IReformesService.AnularFacturaPro
        Return MyBase.Channel.AnularFacturaPro(facturaId)
    End Function
    
    Public Function AnularFacturaProAsync(ByVal facturaId As Integer) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.FacturaPro) Implements ReminderSVRConfig.IReformesService.AnularFacturaProAsync
        Return MyBase.Channel.AnularFacturaProAsync(facturaId)
    End Function
    
    ''' <summary>
    ''' Payments query with the same four-filter shape as GetcobramentsList, here keyed by an
    ''' Integer supplier id.
    ''' </summary>
    Public Function GetpagamentList(ByVal DataInicial As Date, ByVal DataFinal As Date, ByVal estat As ReminderSVRConfig.Reformes.EnumEstatsTransaccio, ByVal proveidorId As Integer) As ReminderSVRConfig.Reformes.ModelLayer.Pagament() Implements ReminderSVRConfig.IReformesService.GetpagamentList
        Return MyBase.Channel.GetpagamentList(DataInicial, DataFinal, estat, proveidorId)
    End Function
    
    Public Function GetpagamentListAsync(ByVal DataInicial As Date, ByVal DataFinal As Date, ByVal estat As ReminderSVRConfig.Reformes.EnumEstatsTransaccio, ByVal proveidorId As Integer) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.Pagament()) Implements ReminderSVRConfig.IReformesService.GetpagamentListAsync
        Return MyBase.Channel.GetpagamentListAsync(DataInicial, DataFinal, estat, proveidorId)
    End Function
    
    ''' <summary>
    ''' Payment lookup by Long id.
    ''' </summary>
    Public Function GetPagamentById(ByVal pagamentID As Long) As ReminderSVRConfig.Reformes.ModelLayer.Pagament Implements ReminderSVRConfig.IReformesService.GetPagamentById
        Return MyBase.Channel.GetPagamentById(pagamentID)
    End Function
    
    Public Function GetPagamentByIdAsync(ByVal pagamentID As Long) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.Pagament) Implements ReminderSVRConfig.IReformesService.GetPagamentByIdAsync
        Return MyBase.Channel.GetPagamentByIdAsync(pagamentID)
    End Function
    
    ''' <summary>
    ''' Saves a full Pagament and returns the service's Boolean result.
    ''' </summary>
    Public Function ActualitzaPagament(ByVal pagament As ReminderSVRConfig.Reformes.ModelLayer.Pagament) As Boolean Implements ReminderSVRConfig.IReformesService.ActualitzaPagament
        Return MyBase.Channel.ActualitzaPagament(pagament)
    End Function
    
    Public Function ActualitzaPagamentAsync(ByVal pagament As ReminderSVRConfig.Reformes.ModelLayer.Pagament) As System.Threading.Tasks.Task(Of Boolean) Implements ReminderSVRConfig.IReformesService.ActualitzaPagamentAsync
        Return MyBase.Channel.ActualitzaPagamentAsync(pagament)
    End Function
    
    ''' <summary>
    ''' Deletes a payment by Integer id.
    ''' </summary>
    Public Function EliminarPagament(ByVal pagamentId As Integer) As Boolean Implements ReminderSVRConfig.IReformesService.EliminarPagament
        Return MyBase.Channel.EliminarPagament(pagamentId)
    End Function
    
    Public Function EliminarPagamentAsync(ByVal pagamentId As Integer) As System.Threading.Tasks.Task(Of Boolean) Implements ReminderSVRConfig.IReformesService.EliminarPagamentAsync
        Return MyBase.Channel.EliminarPagamentAsync(pagamentId)
    End Function
    
    ''' <summary>
    ''' Processing and cancelling a payment each return the Pagament after the service's state
    ''' change.
    ''' </summary>
    Public Function ProcessarPagament(ByVal pagamentId As Integer) As ReminderSVRConfig.Reformes.ModelLayer.Pagament Implements ReminderSVRConfig.IReformesService.ProcessarPagament
        Return MyBase.Channel.ProcessarPagament(pagamentId)
    End Function
    
    Public Function ProcessarPagamentAsync(ByVal pagamentId As Integer) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.Pagament) Implements ReminderSVRConfig.IReformesService.ProcessarPagamentAsync
        Return MyBase.Channel.ProcessarPagamentAsync(pagamentId)
    End Function
    
    ''' <summary>
    ''' Cancels a payment on the service and returns the updated object.
    ''' </summary>
    Public Function CancelarPagament(ByVal pagamentId As Integer) As ReminderSVRConfig.Reformes.ModelLayer.Pagament Implements ReminderSVRConfig.IReformesService.CancelarPagament
        Return MyBase.Channel.CancelarPagament(pagamentId)
    End Function
    
    Public Function CancelarPagamentAsync(ByVal pagamentId As Integer) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.Pagament) Implements ReminderSVRConfig.IReformesService.CancelarPagamentAsync
        Return MyBase.Channel.CancelarPagamentAsync(pagamentId)
    End Function
    
    ''' <summary>
    ''' Article list with the same order and name-filter pair as the client and supplier lists.
    ''' </summary>
    Public Function GetArticlesList(ByVal orden As String, ByVal filtronombre As String) As ReminderSVRConfig.Reformes.ModelLayer.Article() Implements ReminderSVRConfig.IReformesService.GetArticlesList
        Return MyBase.Channel.GetArticlesList(orden, filtronombre)
    End Function
    
    Public Function GetArticlesListAsync(ByVal orden As String, ByVal filtronombre As String) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.Article()) Implements ReminderSVRConfig.IReformesService.GetArticlesListAsync
        Return MyBase.Channel.GetArticlesListAsync(orden, filtronombre)
    End Function
    
    ''' <summary>
    ''' Article lookup by Long id.
    ''' </summary>
    Public Function GetArticleById(ByVal articleID As Long) As ReminderSVRConfig.Reformes.ModelLayer.Article Implements ReminderSVRConfig.IReformesService.GetArticleById
        Return MyBase.Channel.GetArticleById(articleID)
    End Function
    
    Public Function GetArticleByIdAsync(ByVal articleID As Long) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.Article) Implements ReminderSVRConfig.IReformesService.GetArticleByIdAsync
        Return MyBase.Channel.GetArticleByIdAsync(articleID)
    End Function
    
    ''' <summary>
    ''' Saves a full Article and returns the service's Boolean result.
    ''' </summary>
    Public Function ActualitzaArticle(ByVal article As ReminderSVRConfig.Reformes.ModelLayer.Article) As Boolean Implements ReminderSVRConfig.IReformesService.ActualitzaArticle
        Return MyBase.Channel.ActualitzaArticle(article)
    End Function
    
    Public Function ActualitzaArticleAsync(ByVal article As ReminderSVRConfig.Reformes.ModelLayer.Article) As System.Threading.Tasks.Task(Of Boolean) Implements ReminderSVRConfig.IReformesService.ActualitzaArticleAsync
        Return MyBase.Channel.ActualitzaArticleAsync(article)
    End Function
    
    ''' <summary>
    ''' Unlike most deletes here, the article delete takes a Long id, matching GetArticleById, so no
    ''' narrowing is needed.
    ''' </summary>
    Public Function EliminarArticle(ByVal articleId As Long) As Boolean Implements ReminderSVRConfig.IReformesService.EliminarArticle
        Return MyBase.Channel.EliminarArticle(articleId)
    End Function
    
    Public Function EliminarArticleAsync(ByVal articleId As Long) As System.Threading.Tasks.Task(Of Boolean) Implements ReminderSVRConfig.IReformesService.EliminarArticleAsync
        Return MyBase.Channel.EliminarArticleAsync(articleId)
    End Function
    
    ''' <summary>
    ''' Returns one InformeBalanc for the period from dataIni to dataFi. The totals in it are
    ''' whatever the service computed; this class does no arithmetic on them.
    ''' </summary>
    Public Function GetDadessBalanc(ByVal dataIni As Date, ByVal dataFi As Date) As ReminderSVRConfig.Reformes.InformeBalanc Implements ReminderSVRConfig.IReformesService.GetDadessBalanc
        Return MyBase.Channel.GetDadessBalanc(dataIni, dataFi)
    End Function
    
    Public Function GetDadessBalancAsync(ByVal dataIni As Date, ByVal dataFi As Date) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.InformeBalanc) Implements ReminderSVRConfig.IReformesService.GetDadessBalancAsync
        Return MyBase.Channel.GetDadessBalancAsync(dataIni, dataFi)
    End Function
    
    ''' <summary>
    ''' Returns an array of InformeLlibreIVA rows for the period, one object per entry as built by
    ''' the service.
    ''' </summary>
    Public Function GetDadessLlibreIva(ByVal dataIni As Date, ByVal dataFi As Date) As ReminderSVRConfig.Reformes.InformeLlibreIVA() Implements ReminderSVRConfig.IReformesService.GetDadessLlibreIva
        Return MyBase.Channel.GetDadessLlibreIva(dataIni, dataFi)
    End Function
    
    Public Function GetDadessLlibreIvaAsync(ByVal dataIni As Date, ByVal dataFi As Date) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.InformeLlibreIVA()) Implements ReminderSVRConfig.IReformesService.GetDadessLlibreIvaAsync
        Return MyBase.Channel.GetDadessLlibreIvaAsync(dataIni, dataFi)
    End Function
    
    ''' <summary>
    ''' Returns billing statistics rows for the period as InformeEstadistFact objects.
    ''' </summary>
    Public Function GetDadesFacturacio(ByVal dataIni As Date, ByVal dataFi As Date) As ReminderSVRConfig.Reformes.InformeEstadistFact() Implements ReminderSVRConfig.IReformesService.GetDadesFacturacio
        Return MyBase.Channel.GetDadesFacturacio(dataIni, dataFi)
    End Function
    
    Public Function GetDadesFacturacioAsync(ByVal dataIni As Date, ByVal dataFi As Date) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.InformeEstadistFact()) Implements ReminderSVRConfig.IReformesService.GetDadesFacturacioAsync
        Return MyBase.Channel.GetDadesFacturacioAsync(dataIni, dataFi)
    End Function
    
    ''' <summary>
    ''' Reads the reminder configuration as an array of Configuracio entries;
    ''' SetConfiguracioReminder sends an array of the same type back.
    ''' </summary>
    Public Function GetConfiguracioReminder() As ReminderSVRConfig.Reformes.Configuracio() Implements ReminderSVRConfig.IReformesService.GetConfiguracioReminder
        Return MyBase.Channel.GetConfiguracioReminder
    End Function
    
    Public Function GetConfiguracioReminderAsync() As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.Configuracio()) Implements ReminderSVRConfig.IReformesService.GetConfiguracioReminderAsync
        Return MyBase.Channel.GetConfiguracioReminderAsync
    End Function
    
    ''' <summary>
    ''' Sends the whole configuration array in one call. Whether the service replaces the stored set
    ''' or merges it is decided on the service side; the Boolean is its result.
    ''' </summary>
    Public Function SetConfiguracioReminder(ByVal oLista() As ReminderSVRConfig.Reformes.Configuracio) As Boolean Implements ReminderSVRConfig.IReformesService.SetConfiguracioReminder
        Return MyBase.Channel.SetConfiguracioReminder(oLista)
    End Function
    
    Public Function SetConfiguracioReminderAsync(ByVal oLista() As ReminderSVRConfig.Reformes.Configuracio) As System.Threading.Tasks.Task(Of Boolean) Implements ReminderSVRConfig.IReformesService.SetConfiguracioReminderAsync
        Return MyBase.Channel.SetConfiguracioReminderAsync(oLista)
    End Function
    
    ''' <summary>
    ''' Fetches the pending notices (avisos). Answers to them go back through SetAvisosRespostes as
    ''' RespostaAvis objects, not by editing the Avis objects.
    ''' </summary>
    Public Function GetAvisos() As ReminderSVRConfig.Reformes.Avis() Implements ReminderSVRConfig.IReformesService.GetAvisos
        Return MyBase.Channel.GetAvisos
    End Function
    
    Public Function GetAvisosAsync() As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.Avis()) Implements ReminderSVRConfig.IReformesService.GetAvisosAsync
        Return MyBase.Channel.GetAvisosAsync
    End Function
    
    ''' <summary>
    ''' Sends all notice answers as one array in a single call; the Boolean is the service's result.
    ''' </summary>
    Public Function SetAvisosRespostes(ByVal oLista() As ReminderSVRConfig.Reformes.RespostaAvis) As Boolean Implements ReminderSVRConfig.IReformesService.SetAvisosRespostes
        Return MyBase.Channel.SetAvisosRespostes(oLista)
    End Function
    
    Public Function SetAvisosRespostesAsync(ByVal oLista() As ReminderSVRConfig.Reformes.RespostaAvis) As System.Threading.Tasks.Task(Of Boolean) Implements ReminderSVRConfig.IReformesService.SetAvisosRespostesAsync
        Return MyBase.Channel.SetAvisosRespostesAsync(oLista)
    End Function
End Class

Namespace Reformes
    
    ''' <summary>
    ''' Balance report contract. The Name given in DataContract fixes the name used on the wire, so
    ''' renaming the class does not change the messages as long as Name stays the same. Implementing
    ''' IExtensibleDataObject lets members this class does not know about survive a read-modify-send
    ''' round trip.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="InformeBalanc", [Namespace]:="http://schemas.datacontract.org/2004/07/Reformes")>  _
    Public Class InformeBalanc
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject
        
        ''' <summary>
        ''' Filled by the serializer with any incoming members that have no matching property here,
        ''' and written out again when the object is serialized. It stays Nothing when the message
        ''' held nothing extra.
        ''' </summary>
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' Nothing in this class links HasData to the totals. A new instance starts with HasData
        ''' False and every total at 0.0, so a zero total alone does not tell callers whether data
        ''' was present.
        ''' </summary>
        Private HasDataField As Boolean
        
        ''' <summary>
        ''' The six totals are plain Double fields set only through their properties. As binary
        ''' floating point they can carry rounding error, so comparing them for exact equality with
        ''' currency amounts can fail.
        ''' </summary>
        Private TotalCobramentsField As Double
        
        Private TotalFacturatField As Double
        
        Private TotalFacturesProField As Double
        
        Private TotalPagosField As Double
        
        Private TotalPteCobramentField As Double
        
        Private TotalPtePagoField As Double
        
        ''' <summary>
        ''' Browsable(false) keeps ExtensionData out of PropertyGrid and other TypeDescriptor-based
        ''' views, so binding a report object to a grid shows only the data members.
        ''' </summary>
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' With no Name or Order given, the member is serialized under its property name. Members
        ''' are written in alphabetical order, and IsRequired defaults to False, so a missing
        ''' element leaves the field at its default.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property HasData() As Boolean
            Get
                Return Me.HasDataField
            End Get
            Set
                Me.HasDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Total of collections for the period as the service sent it.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TotalCobraments() As Double
            Get
                Return Me.TotalCobramentsField
            End Get
            Set
                Me.TotalCobramentsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Total amount invoiced to clients for the period.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TotalFacturat() As Double
            Get
                Return Me.TotalFacturatField
            End Get
            Set
                Me.TotalFacturatField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Total of supplier invoices for the period.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TotalFacturesPro() As Double
            Get
                Return Me.TotalFacturesProField
            End Get
            Set
                Me.TotalFacturesProField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Total of payments made in the period.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TotalPagos() As Double
            Get
                Return Me.TotalPagosField
            End Get
            Set
                Me.TotalPagosField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Amount still pending collection, as reported; it is not computed here from TotalFacturat
        ''' and TotalCobraments.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TotalPteCobrament() As Double
            Get
                Return Me.TotalPteCobramentField
            End Get
            Set
                Me.TotalPteCobramentField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Amount still pending payment, as reported; it is not computed here from TotalFacturesPro
        ''' and TotalPagos.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TotalPtePago() As Double
            Get
                Return Me.TotalPtePagoField
            End Get
            Set
                Me.TotalPtePagoField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One entry of the VAT book report; GetDadessLlibreIva returns an array of these. It uses the
    ''' same extension-data round-trip mechanism as InformeBalanc.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="InformeLlibreIVA", [Namespace]:="http://schemas.datacontract.org/2004/07/Reformes")>  _
    Public Class InformeLlibreIVA
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject
        
        ''' <summary>
        ''' Holds unknown incoming members so they survive a later serialization, as in
        ''' InformeBalanc.
        ''' </summary>
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' A String data member; when the element is missing or null in the message, this property
        ''' is Nothing, not an empty string.
        ''' </summary>
        Private ConcepteField As String
        
        ''' <summary>
        ''' Date has no null value, so when the element is missing this property holds Date.MinValue
        ''' (1 January 0001).
        ''' </summary>
        Private DataField As Date
        
        ''' <summary>
        ''' VAT charged on the entry as sent by the service.
        ''' </summary>
        Private RepercutitField As Double
        
        ''' <summary>
        ''' VAT borne on the entry as sent by the service.
        ''' </summary>
        Private SuportatField As Double
        
        Private TotalField As Double
        
        ''' <summary>
        ''' Hidden from property grids and designer views, like the ExtensionData property in
        ''' InformeBalanc.
        ''' </summary>
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Concept text of the entry; callers displaying it should allow for Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Concepte() As String
            Get
                Return Me.ConcepteField
            End Get
            Set
                Me.ConcepteField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Entry date; test for Date.MinValue to detect an absent value.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Data() As Date
            Get
                Return Me.DataField
            End Get
            Set
                Me.DataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Repercutit value exactly as deserialized; no rounding is applied here.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Repercutit() As Double
            Get
                Return Me.RepercutitField
            End Get
            Set
                Me.RepercutitField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Suportat value exactly as deserialized; no rounding is applied here.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Suportat() As Double
            Get
                Return Me.SuportatField
            End Get
            Set
                Me.SuportatField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Total is stored as received. Nothing here recomputes it from Repercutit and Suportat, so
        ''' the three values can disagree if the service sends inconsistent figures.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Total() As Double
            Get
                Return Me.TotalField
            End Get
            Set
                Me.TotalField = value
            End Set
        End Property
    End Class
End Namespace
