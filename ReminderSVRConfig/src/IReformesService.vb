' Declares the WCF service contract that a client proxy uses to reach the remote service. Nearly
' every operation appears twice: once as a blocking method and once as a Task-returning method.
' Both carry the same Action and ReplyAction, so WCF treats the pair as one service operation and
' the caller chooses the calling style. The operations form one group per model type. Each group
' has list queries, a lookup by id, an Actualitza save and an Eliminar delete that return Boolean,
' and for some types state-changing calls that return the updated entity. The interface holds no
' state, and every call goes through the channel built from it, so the Action strings here must
' match the server's exactly or dispatch fails.
Option Strict On
Option Explicit On



''' <summary>
''' ConfigurationName links this contract to endpoint entries whose contract attribute reads
''' IReformesService. Renaming the interface leaves that link intact, but changing this string
''' breaks it. No implementation exists in the project; a channel or proxy built on the interface
''' supplies one at run time and turns each call into a SOAP message.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
 System.ServiceModel.ServiceContractAttribute(ConfigurationName:="IReformesService")>  _
Public Interface IReformesService
    
    ''' <summary>
    ''' Login is the only operation that takes a single request object and returns a single response
    ''' object instead of plain parameters. The wire shape of its body is therefore set by the
    ''' LoginRequest and LoginResponse types, not by this signature.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/Login", ReplyAction:="http://tempuri.org/IReformesService/LoginResponse")>  _
    Function Login(ByVal request As LoginRequest) As LoginResponse
    
    ''' <summary>
    ''' Shares Login's Action, so the server sees no separate operation. With the Task form, faults
    ''' and communication errors are normally observed when the task is awaited rather than when the
    ''' method is called.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/Login", ReplyAction:="http://tempuri.org/IReformesService/LoginResponse")>  _
    Function LoginAsync(ByVal request As LoginRequest) As System.Threading.Tasks.Task(Of LoginResponse)
    
    ''' <summary>
    ''' The parameter name usuariID becomes the element name in the request body. Renaming it
    ''' changes the message, and the server would then bind a default value instead of the id that
    ''' was sent.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetUsuariById", ReplyAction:="http://tempuri.org/IReformesService/GetUsuariByIdResponse")>  _
    Function GetUsuariById(ByVal usuariID As Long) As ReminderSVRConfig.Reformes.ModelLayer.Usuari
    
    ''' <summary>
    ''' Async twin of GetUsuariById. It must keep the same parameter name and type as the blocking
    ''' form, because both describe the same message.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetUsuariById", ReplyAction:="http://tempuri.org/IReformesService/GetUsuariByIdResponse")>  _
    Function GetUsuariByIdAsync(ByVal usuariID As Long) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.Usuari)
    
    ''' <summary>
    ''' Takes no arguments and returns an array. If the reply carries a nil result, the serializer
    ''' produces Nothing rather than an empty array, so check for Nothing before iterating.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetUsuarisList", ReplyAction:="http://tempuri.org/IReformesService/GetUsuarisListResponse")>  _
    Function GetUsuarisList() As ReminderSVRConfig.Reformes.ModelLayer.Usuari()
    
    ''' <summary>
    ''' The awaited result is the same Usuari array the blocking call returns, with the same
    ''' Nothing-versus-empty caveat.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetUsuarisList", ReplyAction:="http://tempuri.org/IReformesService/GetUsuarisListResponse")>  _
    Function GetUsuarisListAsync() As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.Usuari())
    
    ''' <summary>
    ''' The whole Usuari object is serialized into the request, so every data member it exposes
    ''' travels to the server. The Boolean only reports what the server chooses to return; a
    ''' server-side exception arrives as a FaultException instead.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/ActualitzaUsuari", ReplyAction:="http://tempuri.org/IReformesService/ActualitzaUsuariResponse")>  _
    Function ActualitzaUsuari(ByVal usuari As ReminderSVRConfig.Reformes.ModelLayer.Usuari) As Boolean
    
    ''' <summary>
    ''' Async form of ActualitzaUsuari. A False result and a faulted task are separate outcomes and
    ''' need separate handling.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/ActualitzaUsuari", ReplyAction:="http://tempuri.org/IReformesService/ActualitzaUsuariResponse")>  _
    Function ActualitzaUsuariAsync(ByVal usuari As ReminderSVRConfig.Reformes.ModelLayer.Usuari) As System.Threading.Tasks.Task(Of Boolean)
    
    ''' <summary>
    ''' The id is Integer here, while GetUsuariById takes a Long. Under Option Strict On, passing a
    ''' Long requires an explicit CInt, which throws OverflowException for values above
    ''' Integer.MaxValue.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/EliminarUsuari", ReplyAction:="http://tempuri.org/IReformesService/EliminarUsuariResponse")>  _
    Function EliminarUsuari(ByVal usuariId As Integer) As Boolean
    
    ''' <summary>
    ''' Same Integer id as the blocking EliminarUsuari, so the same narrowing rule applies before
    ''' the call.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/EliminarUsuari", ReplyAction:="http://tempuri.org/IReformesService/EliminarUsuariResponse")>  _
    Function EliminarUsuariAsync(ByVal usuariId As Integer) As System.Threading.Tasks.Task(Of Boolean)
    
    ''' <summary>
    ''' The orden and filtronombre strings are passed through unchanged; how they sort or filter is
    ''' decided on the server. A Nothing string is sent as a nil element, not as an empty string.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetClientsList", ReplyAction:="http://tempuri.org/IReformesService/GetClientsListResponse")>  _
    Function GetClientsList(ByVal orden As String, ByVal filtronombre As String) As ReminderSVRConfig.Reformes.ModelLayer.Client()
    
    ''' <summary>
    ''' Async twin of GetClientsList, sending both strings in the same order and under the same
    ''' element names.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetClientsList", ReplyAction:="http://tempuri.org/IReformesService/GetClientsListResponse")>  _
    Function GetClientsListAsync(ByVal orden As String, ByVal filtronombre As String) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.Client())
    
    ''' <summary>
    ''' Lookup by Long id. The returned Client may be Nothing if the server replies with a nil
    ''' result, so callers should test it before reading members.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetClientById", ReplyAction:="http://tempuri.org/IReformesService/GetClientByIdResponse")>  _
    Function GetClientById(ByVal clientID As Long) As ReminderSVRConfig.Reformes.ModelLayer.Client
    
    ''' <summary>
    ''' Shares the GetClientById Action; the awaited value follows the same Nothing rule.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetClientById", ReplyAction:="http://tempuri.org/IReformesService/GetClientByIdResponse")>  _
    Function GetClientByIdAsync(ByVal clientID As Long) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.Client)
    
    ''' <summary>
    ''' Sends the full Client graph in one message. Any data member left unset on the object goes
    ''' out with its default value.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/ActualitzaClient", ReplyAction:="http://tempuri.org/IReformesService/ActualitzaClientResponse")>  _
    Function ActualitzaClient(ByVal client As ReminderSVRConfig.Reformes.ModelLayer.Client) As Boolean
    
    ''' <summary>
    ''' Async form of ActualitzaClient, completing once the Boolean reply arrives.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/ActualitzaClient", ReplyAction:="http://tempuri.org/IReformesService/ActualitzaClientResponse")>  _
    Function ActualitzaClientAsync(ByVal client As ReminderSVRConfig.Reformes.ModelLayer.Client) As System.Threading.Tasks.Task(Of Boolean)
    
    ''' <summary>
    ''' Takes a Long id, unlike EliminarUsuari's Integer, so an id read from GetClientById can be
    ''' passed without conversion.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/EliminarClient", ReplyAction:="http://tempuri.org/IReformesService/EliminarClientResponse")>  _
    Function EliminarClient(ByVal clientId As Long) As Boolean
    
    ''' <summary>
    ''' Same Long id as the blocking form.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/EliminarClient", ReplyAction:="http://tempuri.org/IReformesService/EliminarClientResponse")>  _
    Function EliminarClientAsync(ByVal clientId As Long) As System.Threading.Tasks.Task(Of Boolean)
    
    ''' <summary>
    ''' Each Date is serialized as an xs:dateTime that reflects its Kind: Utc values carry a Z,
    ''' Local values carry an offset and Unspecified values carry neither. How the server reads the
    ''' two bounds therefore depends on how the caller built them.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetpressupostosListBetweenDates", ReplyAction:="http://tempuri.org/IReformesService/GetpressupostosListBetweenDatesResponse")>  _
    Function GetpressupostosListBetweenDates(ByVal DataInicial As Date, ByVal DataFinal As Date) As ReminderSVRConfig.Reformes.ModelLayer.Pressupost()
    
    ''' <summary>
    ''' Sends DataInicial and DataFinal under the same element names as the blocking call; swapping
    ''' the arguments swaps the bounds the server receives.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetpressupostosListBetweenDates", ReplyAction:="http://tempuri.org/IReformesService/GetpressupostosListBetweenDatesResponse")>  _
    Function GetpressupostosListBetweenDatesAsync(ByVal DataInicial As Date, ByVal DataFinal As Date) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.Pressupost())
    
    ''' <summary>
    ''' Lookup of a single Pressupost by Long id, returned as one object rather than an array.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetPressupostById", ReplyAction:="http://tempuri.org/IReformesService/GetPressupostByIdResponse")>  _
    Function GetPressupostById(ByVal pressupostID As Long) As ReminderSVRConfig.Reformes.ModelLayer.Pressupost
    
    ''' <summary>
    ''' The awaited Pressupost may be Nothing when the reply carries a nil result.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetPressupostById", ReplyAction:="http://tempuri.org/IReformesService/GetPressupostByIdResponse")>  _
    Function GetPressupostByIdAsync(ByVal pressupostID As Long) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.Pressupost)
    
    ''' <summary>
    ''' Takes the client id as Integer, while GetClientById and EliminarClient use Long. Under
    ''' Option Strict On, a Long client id must be narrowed with CInt first.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetpressupostosListFromClient", ReplyAction:="http://tempuri.org/IReformesService/GetpressupostosListFromClientResponse")>  _
    Function GetpressupostosListFromClient(ByVal idClient As Integer) As ReminderSVRConfig.Reformes.ModelLayer.Pressupost()
    
    ''' <summary>
    ''' Same Integer client id as the blocking form.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetpressupostosListFromClient", ReplyAction:="http://tempuri.org/IReformesService/GetpressupostosListFromClientResponse")>  _
    Function GetpressupostosListFromClientAsync(ByVal idClient As Integer) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.Pressupost())
    
    ''' <summary>
    ''' The enum is serialized by member name. A numeric value that is not a declared member of
    ''' EnumEstatsPressupost makes serialization fail on the client before anything is sent.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetpressupostosByEstat", ReplyAction:="http://tempuri.org/IReformesService/GetpressupostosByEstatResponse")>  _
    Function GetpressupostosByEstat(ByVal estat As ReminderSVRConfig.Reformes.EnumEstatsPressupost) As ReminderSVRConfig.Reformes.ModelLayer.Pressupost()
    
    ''' <summary>
    ''' Async form filtering by the same enum, so the same rule on undeclared values applies.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetpressupostosByEstat", ReplyAction:="http://tempuri.org/IReformesService/GetpressupostosByEstatResponse")>  _
    Function GetpressupostosByEstatAsync(ByVal estat As ReminderSVRConfig.Reformes.EnumEstatsPressupost) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.Pressupost())
    
    ''' <summary>
    ''' Takes a whole Pressupost and no separate line argument, so any line data must travel inside
    ''' that object's own members.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/PressupostAddLinea", ReplyAction:="http://tempuri.org/IReformesService/PressupostAddLineaResponse")>  _
    Function PressupostAddLinea(ByVal pressupost As ReminderSVRConfig.Reformes.ModelLayer.Pressupost) As Boolean
    
    ''' <summary>
    ''' Async twin of PressupostAddLinea, with the same single Pressupost argument.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/PressupostAddLinea", ReplyAction:="http://tempuri.org/IReformesService/PressupostAddLineaResponse")>  _
    Function PressupostAddLineaAsync(ByVal pressupost As ReminderSVRConfig.Reformes.ModelLayer.Pressupost) As System.Threading.Tasks.Task(Of Boolean)
    
    ''' <summary>
    ''' Has exactly the same signature as PressupostAddLinea. Only the Action tells them apart, so
    ''' copying the wrong attribute would silently route calls to the other operation.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/ActualitzaPressupost", ReplyAction:="http://tempuri.org/IReformesService/ActualitzaPressupostResponse")>  _
    Function ActualitzaPressupost(ByVal pressupost As ReminderSVRConfig.Reformes.ModelLayer.Pressupost) As Boolean
    
    ''' <summary>
    ''' Async form of ActualitzaPressupost, sharing its Action.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/ActualitzaPressupost", ReplyAction:="http://tempuri.org/IReformesService/ActualitzaPressupostResponse")>  _
    Function ActualitzaPressupostAsync(ByVal pressupost As ReminderSVRConfig.Reformes.ModelLayer.Pressupost) As System.Threading.Tasks.Task(Of Boolean)
    
    ''' <summary>
    ''' Deletes by Integer id, although GetPressupostById takes a Long; a Long id needs an explicit
    ''' CInt here.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/EliminarPressupost", ReplyAction:="http://tempuri.org/IReformesService/EliminarPressupostResponse")>  _
    Function EliminarPressupost(ByVal pressupostId As Integer) As Boolean
    
    ''' <summary>
    ''' Same Integer id as the blocking EliminarPressupost.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/EliminarPressupost", ReplyAction:="http://tempuri.org/IReformesService/EliminarPressupostResponse")>  _
    Function EliminarPressupostAsync(ByVal pressupostId As Integer) As System.Threading.Tasks.Task(Of Boolean)
    
    ''' <summary>
    ''' Takes a Pressupost id but returns a FacturaCli, so the caller receives a client-invoice
    ''' object from the reply and not the budget itself.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/AcceptarPressupost", ReplyAction:="http://tempuri.org/IReformesService/AcceptarPressupostResponse")>  _
    Function AcceptarPressupost(ByVal pressupostId As Integer) As ReminderSVRConfig.Reformes.ModelLayer.FacturaCli
    
    ''' <summary>
    ''' The awaited result is a FacturaCli, matching the blocking form.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/AcceptarPressupost", ReplyAction:="http://tempuri.org/IReformesService/AcceptarPressupostResponse")>  _
    Function AcceptarPressupostAsync(ByVal pressupostId As Integer) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.FacturaCli)
    
    ''' <summary>
    ''' Same date-range shape as GetpressupostosListBetweenDates, with the same dependence on each
    ''' Date's Kind, but it returns FacturaCli rows.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetFacturesListBetweenDates", ReplyAction:="http://tempuri.org/IReformesService/GetFacturesListBetweenDatesResponse")>  _
    Function GetFacturesListBetweenDates(ByVal DataInicial As Date, ByVal DataFinal As Date) As ReminderSVRConfig.Reformes.ModelLayer.FacturaCli()
    
    ''' <summary>
    ''' Async twin of GetFacturesListBetweenDates.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetFacturesListBetweenDates", ReplyAction:="http://tempuri.org/IReformesService/GetFacturesListBetweenDatesResponse")>  _
    Function GetFacturesListBetweenDatesAsync(ByVal DataInicial As Date, ByVal DataFinal As Date) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.FacturaCli())
    
    ''' <summary>
    ''' Lookup of a FacturaCli by Long id.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetFacturaCliById", ReplyAction:="http://tempuri.org/IReformesService/GetFacturaCliByIdResponse")>  _
    Function GetFacturaCliById(ByVal facturaCliID As Long) As ReminderSVRConfig.Reformes.ModelLayer.FacturaCli
    
    ''' <summary>
    ''' Shares the GetFacturaCliById Action and parameter name.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetFacturaCliById", ReplyAction:="http://tempuri.org/IReformesService/GetFacturaCliByIdResponse")>  _
    Function GetFacturaCliByIdAsync(ByVal facturaCliID As Long) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.FacturaCli)
    
    ''' <summary>
    ''' The client id is Integer here, as in GetpressupostosListFromClient.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetFacturesListFromClient", ReplyAction:="http://tempuri.org/IReformesService/GetFacturesListFromClientResponse")>  _
    Function GetFacturesListFromClient(ByVal idClient As Integer) As ReminderSVRConfig.Reformes.ModelLayer.FacturaCli()
    
    ''' <summary>
    ''' Async form of GetFacturesListFromClient, taking the same Integer id.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetFacturesListFromClient", ReplyAction:="http://tempuri.org/IReformesService/GetFacturesListFromClientResponse")>  _
    Function GetFacturesListFromClientAsync(ByVal idClient As Integer) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.FacturaCli())
    
    ''' <summary>
    ''' Filters by EnumEstatsFactura, the same enum that GetfacturesProByEstat uses, so changing
    ''' that enum's members affects both invoice kinds.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetfacturesClientByEstat", ReplyAction:="http://tempuri.org/IReformesService/GetfacturesClientByEstatResponse")>  _
    Function GetfacturesClientByEstat(ByVal estat As ReminderSVRConfig.Reformes.EnumEstatsFactura) As ReminderSVRConfig.Reformes.ModelLayer.FacturaCli()
    
    ''' <summary>
    ''' Async form of GetfacturesClientByEstat, with the same enum rule.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetfacturesClientByEstat", ReplyAction:="http://tempuri.org/IReformesService/GetfacturesClientByEstatResponse")>  _
    Function GetfacturesClientByEstatAsync(ByVal estat As ReminderSVRConfig.Reformes.EnumEstatsFactura) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.FacturaCli())
    
    ''' <summary>
    ''' Saves a FacturaCli that is sent whole, in the same pattern as the other Actualitza
    ''' operations.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/ActualitzaFacturaCli", ReplyAction:="http://tempuri.org/IReformesService/ActualitzaFacturaCliResponse")>  _
    Function ActualitzaFacturaCli(ByVal factura As ReminderSVRConfig.Reformes.ModelLayer.FacturaCli) As Boolean
    
    ''' <summary>
    ''' Async form of ActualitzaFacturaCli.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/ActualitzaFacturaCli", ReplyAction:="http://tempuri.org/IReformesService/ActualitzaFacturaCliResponse")>  _
    Function ActualitzaFacturaCliAsync(ByVal factura As ReminderSVRConfig.Reformes.ModelLayer.FacturaCli) As System.Threading.Tasks.Task(Of Boolean)
    
    ''' <summary>
    ''' The name lacks Cli, yet it is the counterpart of EliminarFacturaPro and deletes by Integer
    ''' id. Both the name and the Action must stay as written to match the server.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/EliminarFactura", ReplyAction:="http://tempuri.org/IReformesService/EliminarFacturaResponse")>  _
    Function EliminarFactura(ByVal facturaId As Integer) As Boolean
    
    ''' <summary>
    ''' Same Integer id as the blocking EliminarFactura.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/EliminarFactura", ReplyAction:="http://tempuri.org/IReformesService/EliminarFacturaResponse")>  _
    Function EliminarFacturaAsync(ByVal facturaId As Integer) As System.Threading.Tasks.Task(Of Boolean)
    
    ''' <summary>
    ''' AcceptarFacturaClient, FacturarFacturaClient and AnularFacturaClient share the signature
    ''' Integer in, FacturaCli out. Only their Actions decide which server operation runs, and each
    ''' returns the invoice object the server sends back.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/AcceptarFacturaClient", ReplyAction:="http://tempuri.org/IReformesService/AcceptarFacturaClientResponse")>  _
    Function AcceptarFacturaClient(ByVal facturaId As Integer) As ReminderSVRConfig.Reformes.ModelLayer.FacturaCli
    
    ''' <summary>
    ''' Async form of AcceptarFacturaClient.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/AcceptarFacturaClient", ReplyAction:="http://tempuri.org/IReformesService/AcceptarFacturaClientResponse")>  _
    Function AcceptarFacturaClientAsync(ByVal facturaId As Integer) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.FacturaCli)
    
    ''' <summary>
    ''' Same shape as AcceptarFacturaClient but bound to its own Action; the returned FacturaCli is
    ''' whatever the server sends back after the call.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/FacturarFacturaClient", ReplyAction:="http://tempuri.org/IReformesService/FacturarFacturaClientResponse")>  _
    Function FacturarFacturaClient(ByVal facturaId As Integer) As ReminderSVRConfig.Reformes.ModelLayer.FacturaCli
    
    ''' <summary>
    ''' Async form of FacturarFacturaClient.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/FacturarFacturaClient", ReplyAction:="http://tempuri.org/IReformesService/FacturarFacturaClientResponse")>  _
    Function FacturarFacturaClientAsync(ByVal facturaId As Integer) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.FacturaCli)
    
    ''' <summary>
    ''' The third of the Integer-to-FacturaCli transitions, distinguished from the other two only by
    ''' its Action.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/AnularFacturaClient", ReplyAction:="http://tempuri.org/IReformesService/AnularFacturaClientResponse")>  _
    Function AnularFacturaClient(ByVal facturaId As Integer) As ReminderSVRConfig.Reformes.ModelLayer.FacturaCli
    
    ''' <summary>
    ''' Async form of AnularFacturaClient.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/AnularFacturaClient", ReplyAction:="http://tempuri.org/IReformesService/AnularFacturaClientResponse")>  _
    Function AnularFacturaClientAsync(ByVal facturaId As Integer) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.FacturaCli)
    
    ''' <summary>
    ''' The contract treats all four filters as required: both dates, the EnumEstatsTransaccio state
    ''' and the Integer clientId are sent on every call. Any meaning of a particular value, such as
    ''' a zero clientId, is decided by the server.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetcobramentsList", ReplyAction:="http://tempuri.org/IReformesService/GetcobramentsListResponse")>  _
    Function GetcobramentsList(ByVal DataInicial As Date, ByVal DataFinal As Date, ByVal estat As ReminderSVRConfig.Reformes.EnumEstatsTransaccio, ByVal clientId As Integer) As ReminderSVRConfig.Reformes.ModelLayer.Cobrament()
    
    ''' <summary>
    ''' Async form of GetcobramentsList. An undeclared enum value fails here during serialization,
    ''' exactly as it does in the blocking form.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetcobramentsList", ReplyAction:="http://tempuri.org/IReformesService/GetcobramentsListResponse")>  _
    Function GetcobramentsListAsync(ByVal DataInicial As Date, ByVal DataFinal As Date, ByVal estat As ReminderSVRConfig.Reformes.EnumEstatsTransaccio, ByVal clientId As Integer) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.Cobrament())
    
    ''' <summary>
    ''' Lookup of a Cobrament by Long id; note the plural Cobraments in the name, which must match
    ''' the server as written.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetCobramentsById", ReplyAction:="http://tempuri.org/IReformesService/GetCobramentsByIdResponse")>  _
    Function GetCobramentsById(ByVal cobramentID As Long) As ReminderSVRConfig.Reformes.ModelLayer.Cobrament
    
    ''' <summary>
    ''' Async twin of GetCobramentsById.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetCobramentsById", ReplyAction:="http://tempuri.org/IReformesService/GetCobramentsByIdResponse")>  _
    Function GetCobramentsByIdAsync(ByVal cobramentID As Long) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.Cobrament)
    
    ''' <summary>
    ''' Saves a whole Cobrament and returns the server's Boolean.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/ActualitzaCobrament", ReplyAction:="http://tempuri.org/IReformesService/ActualitzaCobramentResponse")>  _
    Function ActualitzaCobrament(ByVal cobrament As ReminderSVRConfig.Reformes.ModelLayer.Cobrament) As Boolean
    
    ''' <summary>
    ''' Async form of ActualitzaCobrament.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/ActualitzaCobrament", ReplyAction:="http://tempuri.org/IReformesService/ActualitzaCobramentResponse")>  _
    Function ActualitzaCobramentAsync(ByVal cobrament As ReminderSVRConfig.Reformes.ModelLayer.Cobrament) As System.Threading.Tasks.Task(Of Boolean)
    
    ''' <summary>
    ''' Deletes by Integer id, while GetCobramentsById uses Long.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/EliminarCobrament", ReplyAction:="http://tempuri.org/IReformesService/EliminarCobramentResponse")>  _
    Function EliminarCobrament(ByVal cobramentId As Integer) As Boolean
    
    ''' <summary>
    ''' Same Integer id as the blocking EliminarCobrament.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/EliminarCobrament", ReplyAction:="http://tempuri.org/IReformesService/EliminarCobramentResponse")>  _
    Function EliminarCobramentAsync(ByVal cobramentId As Integer) As System.Threading.Tasks.Task(Of Boolean)
    
    ''' <summary>
    ''' ProcessarCobrament and CancelarCobrament both take an Integer id and return a Cobrament. The
    ''' returned object should be used instead of any copy held locally, since it is what the server
    ''' sent back.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/ProcessarCobrament", ReplyAction:="http://tempuri.org/IReformesService/ProcessarCobramentResponse")>  _
    Function ProcessarCobrament(ByVal cobramentId As Integer) As ReminderSVRConfig.Reformes.ModelLayer.Cobrament
    
    ''' <summary>
    ''' Async form of ProcessarCobrament.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/ProcessarCobrament", ReplyAction:="http://tempuri.org/IReformesService/ProcessarCobramentResponse")>  _
    Function ProcessarCobramentAsync(ByVal cobramentId As Integer) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.Cobrament)
    
    ''' <summary>
    ''' Same signature as ProcessarCobrament, so only this Action separates the two calls.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/CancelarCobrament", ReplyAction:="http://tempuri.org/IReformesService/CancelarCobramentResponse")>  _
    Function CancelarCobrament(ByVal cobramentId As Integer) As ReminderSVRConfig.Reformes.ModelLayer.Cobrament
    
    ''' <summary>
    ''' Async form of CancelarCobrament.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/CancelarCobrament", ReplyAction:="http://tempuri.org/IReformesService/CancelarCobramentResponse")>  _
    Function CancelarCobramentAsync(ByVal cobramentId As Integer) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.Cobrament)
    
    ''' <summary>
    ''' Same orden and filtronombre shape as GetClientsList and GetArticlesList, returning Proveidor
    ''' rows.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetProveidorList", ReplyAction:="http://tempuri.org/IReformesService/GetProveidorListResponse")>  _
    Function GetProveidorList(ByVal orden As String, ByVal filtronombre As String) As ReminderSVRConfig.Reformes.ModelLayer.Proveidor()
    
    ''' <summary>
    ''' Async form of GetProveidorList.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetProveidorList", ReplyAction:="http://tempuri.org/IReformesService/GetProveidorListResponse")>  _
    Function GetProveidorListAsync(ByVal orden As String, ByVal filtronombre As String) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.Proveidor())
    
    ''' <summary>
    ''' Lookup of a Proveidor by Long id.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetProveidorById", ReplyAction:="http://tempuri.org/IReformesService/GetProveidorByIdResponse")>  _
    Function GetProveidorById(ByVal proveidorID As Long) As ReminderSVRConfig.Reformes.ModelLayer.Proveidor
    
    ''' <summary>
    ''' Async twin of GetProveidorById.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetProveidorById", ReplyAction:="http://tempuri.org/IReformesService/GetProveidorByIdResponse")>  _
    Function GetProveidorByIdAsync(ByVal proveidorID As Long) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.Proveidor)
    
    ''' <summary>
    ''' Saves a whole Proveidor, in the same pattern as ActualitzaClient.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/ActualitzaProveidor", ReplyAction:="http://tempuri.org/IReformesService/ActualitzaProveidorResponse")>  _
    Function ActualitzaProveidor(ByVal proveidor As ReminderSVRConfig.Reformes.ModelLayer.Proveidor) As Boolean
    
    ''' <summary>
    ''' Async form of ActualitzaProveidor.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/ActualitzaProveidor", ReplyAction:="http://tempuri.org/IReformesService/ActualitzaProveidorResponse")>  _
    Function ActualitzaProveidorAsync(ByVal proveidor As ReminderSVRConfig.Reformes.ModelLayer.Proveidor) As System.Threading.Tasks.Task(Of Boolean)
    
    ''' <summary>
    ''' The capital R in EliminarPRoveidor is part of both the method name and the Action, and
    ''' Action matching is case-sensitive, so it must stay exactly as written. The id is Integer.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/EliminarPRoveidor", ReplyAction:="http://tempuri.org/IReformesService/EliminarPRoveidorResponse")>  _
    Function EliminarPRoveidor(ByVal proveidorId As Integer) As Boolean
    
    ''' <summary>
    ''' Async form of EliminarPRoveidor, with the same spelling constraint.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/EliminarPRoveidor", ReplyAction:="http://tempuri.org/IReformesService/EliminarPRoveidorResponse")>  _
    Function EliminarPRoveidorAsync(ByVal proveidorId As Integer) As System.Threading.Tasks.Task(Of Boolean)
    
    ''' <summary>
    ''' Date-range list of FacturaPro rows; its bounds are serialized by Kind, as in the other
    ''' date-range calls.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetfacturesProListBetweenDates", ReplyAction:="http://tempuri.org/IReformesService/GetfacturesProListBetweenDatesResponse")>  _
    Function GetfacturesProListBetweenDates(ByVal DataInicial As Date, ByVal DataFinal As Date) As ReminderSVRConfig.Reformes.ModelLayer.FacturaPro()
    
    ''' <summary>
    ''' Async form of GetfacturesProListBetweenDates.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetfacturesProListBetweenDates", ReplyAction:="http://tempuri.org/IReformesService/GetfacturesProListBetweenDatesResponse")>  _
    Function GetfacturesProListBetweenDatesAsync(ByVal DataInicial As Date, ByVal DataFinal As Date) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.FacturaPro())
    
    ''' <summary>
    ''' Despite the FromClient name and Action, the value sent is an Integer under the element name
    ''' idProveidor. The name must stay as written to match the server.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetfacturesProListFromClient", ReplyAction:="http://tempuri.org/IReformesService/GetfacturesProListFromClientResponse")>  _
    Function GetfacturesProListFromClient(ByVal idProveidor As Integer) As ReminderSVRConfig.Reformes.ModelLayer.FacturaPro()
    
    ''' <summary>
    ''' Async form of GetfacturesProListFromClient, sending the same idProveidor element.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetfacturesProListFromClient", ReplyAction:="http://tempuri.org/IReformesService/GetfacturesProListFromClientResponse")>  _
    Function GetfacturesProListFromClientAsync(ByVal idProveidor As Integer) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.FacturaPro())
    
    ''' <summary>
    ''' Filters supplier invoices by the EnumEstatsFactura value shared with
    ''' GetfacturesClientByEstat.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetfacturesProByEstat", ReplyAction:="http://tempuri.org/IReformesService/GetfacturesProByEstatResponse")>  _
    Function GetfacturesProByEstat(ByVal estat As ReminderSVRConfig.Reformes.EnumEstatsFactura) As ReminderSVRConfig.Reformes.ModelLayer.FacturaPro()
    
    ''' <summary>
    ''' Async form of GetfacturesProByEstat.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetfacturesProByEstat", ReplyAction:="http://tempuri.org/IReformesService/GetfacturesProByEstatResponse")>  _
    Function GetfacturesProByEstatAsync(ByVal estat As ReminderSVRConfig.Reformes.EnumEstatsFactura) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.FacturaPro())
    
    ''' <summary>
    ''' Lookup of a FacturaPro by Long id.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetFacturaProById", ReplyAction:="http://tempuri.org/IReformesService/GetFacturaProByIdResponse")>  _
    Function GetFacturaProById(ByVal facturaProID As Long) As ReminderSVRConfig.Reformes.ModelLayer.FacturaPro
    
    ''' <summary>
    ''' Async twin of GetFacturaProById.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetFacturaProById", ReplyAction:="http://tempuri.org/IReformesService/GetFacturaProByIdResponse")>  _
    Function GetFacturaProByIdAsync(ByVal facturaProID As Long) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.FacturaPro)
    
    ''' <summary>
    ''' Mirrors PressupostAddLinea: a whole FacturaPro is sent with no separate line argument.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/FacturaProAddLinea", ReplyAction:="http://tempuri.org/IReformesService/FacturaProAddLineaResponse")>  _
    Function FacturaProAddLinea(ByVal factura As ReminderSVRConfig.Reformes.ModelLayer.FacturaPro) As Boolean
    
    ''' <summary>
    ''' Async form of FacturaProAddLinea.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/FacturaProAddLinea", ReplyAction:="http://tempuri.org/IReformesService/FacturaProAddLineaResponse")>  _
    Function FacturaProAddLineaAsync(ByVal factura As ReminderSVRConfig.Reformes.ModelLayer.FacturaPro) As System.Threading.Tasks.Task(Of Boolean)
    
    ''' <summary>
    ''' Same signature as FacturaProAddLinea, told apart only by its Action.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/ActualitzaFacturaPro", ReplyAction:="http://tempuri.org/IReformesService/ActualitzaFacturaProResponse")>  _
    Function ActualitzaFacturaPro(ByVal factura As ReminderSVRConfig.Reformes.ModelLayer.FacturaPro) As Boolean
    
    ''' <summary>
    ''' Async form of ActualitzaFacturaPro.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/ActualitzaFacturaPro", ReplyAction:="http://tempuri.org/IReformesService/ActualitzaFacturaProResponse")>  _
    Function ActualitzaFacturaProAsync(ByVal factura As ReminderSVRConfig.Reformes.ModelLayer.FacturaPro) As System.Threading.Tasks.Task(Of Boolean)
    
    ''' <summary>
    ''' Deletes a FacturaPro by Integer id, while GetFacturaProById takes a Long.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/EliminarFacturaPro", ReplyAction:="http://tempuri.org/IReformesService/EliminarFacturaProResponse")>  _
    Function EliminarFacturaPro(ByVal facturaId As Integer) As Boolean
    
    ''' <summary>
    ''' Async form of EliminarFacturaPro.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/EliminarFacturaPro", ReplyAction:="http://tempuri.org/IReformesService/EliminarFacturaProResponse")>  _
    Function EliminarFacturaProAsync(ByVal facturaId As Integer) As System.Threading.Tasks.Task(Of Boolean)
    
    ''' <summary>
    ''' FacturarFacturaPro and AnularFacturaPro take an Integer id and return the FacturaPro that
    ''' the server sends back.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/FacturarFacturaPro", ReplyAction:="http://tempuri.org/IReformesService/FacturarFacturaProResponse")>  _
    Function FacturarFacturaPro(ByVal facturaId As Integer) As ReminderSVRConfig.Reformes.ModelLayer.FacturaPro
    
    ''' <summary>
    ''' Async form of FacturarFacturaPro.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/FacturarFacturaPro", ReplyAction:="http://tempuri.org/IReformesService/FacturarFacturaProResponse")>  _
    Function FacturarFacturaProAsync(ByVal facturaId As Integer) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.FacturaPro)
    
    ''' <summary>
    ''' Same signature as FacturarFacturaPro; only the Action selects this operation.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/AnularFacturaPro", ReplyAction:="http://tempuri.org/IReformesService/AnularFacturaProResponse")>  _
    Function AnularFacturaPro(ByVal facturaId As Integer) As ReminderSVRConfig.Reformes.ModelLayer.FacturaPro
    
    ''' <summary>
    ''' Async form of AnularFacturaPro.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/AnularFacturaPro", ReplyAction:="http://tempuri.org/IReformesService/AnularFacturaProResponse")>  _
    Function AnularFacturaProAsync(ByVal facturaId As Integer) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.FacturaPro)
    
    ''' <summary>
    ''' Mirrors GetcobramentsList with proveidorId in place of clientId and shares
    ''' EnumEstatsTransaccio, so all four values are sent on every call.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetpagamentList", ReplyAction:="http://tempuri.org/IReformesService/GetpagamentListResponse")>  _
    Function GetpagamentList(ByVal DataInicial As Date, ByVal DataFinal As Date, ByVal estat As ReminderSVRConfig.Reformes.EnumEstatsTransaccio, ByVal proveidorId As Integer) As ReminderSVRConfig.Reformes.ModelLayer.Pagament()
    
    ''' <summary>
    ''' Async form of GetpagamentList.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetpagamentList", ReplyAction:="http://tempuri.org/IReformesService/GetpagamentListResponse")>  _
    Function GetpagamentListAsync(ByVal DataInicial As Date, ByVal DataFinal As Date, ByVal estat As ReminderSVRConfig.Reformes.EnumEstatsTransaccio, ByVal proveidorId As Integer) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.Pagament())
    
    ''' <summary>
    ''' Lookup of a Pagament by Long id.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetPagamentById", ReplyAction:="http://tempuri.org/IReformesService/GetPagamentByIdResponse")>  _
    Function GetPagamentById(ByVal pagamentID As Long) As ReminderSVRConfig.Reformes.ModelLayer.Pagament
    
    ''' <summary>
    ''' Async twin of GetPagamentById.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetPagamentById", ReplyAction:="http://tempuri.org/IReformesService/GetPagamentByIdResponse")>  _
    Function GetPagamentByIdAsync(ByVal pagamentID As Long) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.Pagament)
    
    ''' <summary>
    ''' Saves a whole Pagament and returns the server's Boolean.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/ActualitzaPagament", ReplyAction:="http://tempuri.org/IReformesService/ActualitzaPagamentResponse")>  _
    Function ActualitzaPagament(ByVal pagament As ReminderSVRConfig.Reformes.ModelLayer.Pagament) As Boolean
    
    ''' <summary>
    ''' Async form of ActualitzaPagament.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/ActualitzaPagament", ReplyAction:="http://tempuri.org/IReformesService/ActualitzaPagamentResponse")>  _
    Function ActualitzaPagamentAsync(ByVal pagament As ReminderSVRConfig.Reformes.ModelLayer.Pagament) As System.Threading.Tasks.Task(Of Boolean)
    
    ''' <summary>
    ''' Deletes by Integer id, while GetPagamentById uses Long.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/EliminarPagament", ReplyAction:="http://tempuri.org/IReformesService/EliminarPagamentResponse")>  _
    Function EliminarPagament(ByVal pagamentId As Integer) As Boolean
    
    ''' <summary>
    ''' Async form of EliminarPagament.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/EliminarPagament", ReplyAction:="http://tempuri.org/IReformesService/EliminarPagamentResponse")>  _
    Function EliminarPagamentAsync(ByVal pagamentId As Integer) As System.Threading.Tasks.Task(Of Boolean)
    
    ''' <summary>
    ''' Takes an Integer id and returns a Pagament, in the same pattern as ProcessarCobrament.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/ProcessarPagament", ReplyAction:="http://tempuri.org/IReformesService/ProcessarPagamentResponse")>  _
    Function ProcessarPagament(ByVal pagamentId As Integer) As ReminderSVRConfig.Reformes.ModelLayer.Pagament
    
    ''' <summary>
    ''' Async form of ProcessarPagament.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/ProcessarPagament", ReplyAction:="http://tempuri.org/IReformesService/ProcessarPagamentResponse")>  _
    Function ProcessarPagamentAsync(ByVal pagamentId As Integer) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.Pagament)
    
    ''' <summary>
    ''' Same signature as ProcessarPagament, so only the Action separates them.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/CancelarPagament", ReplyAction:="http://tempuri.org/IReformesService/CancelarPagamentResponse")>  _
    Function CancelarPagament(ByVal pagamentId As Integer) As ReminderSVRConfig.Reformes.ModelLayer.Pagament
    
    ''' <summary>
    ''' Async form of CancelarPagament.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/CancelarPagament", ReplyAction:="http://tempuri.org/IReformesService/CancelarPagamentResponse")>  _
    Function CancelarPagamentAsync(ByVal pagamentId As Integer) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.Pagament)
    
    ''' <summary>
    ''' Returns Article rows using the same two string arguments as GetClientsList.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetArticlesList", ReplyAction:="http://tempuri.org/IReformesService/GetArticlesListResponse")>  _
    Function GetArticlesList(ByVal orden As String, ByVal filtronombre As String) As ReminderSVRConfig.Reformes.ModelLayer.Article()
    
    ''' <summary>
    ''' Async form of GetArticlesList.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetArticlesList", ReplyAction:="http://tempuri.org/IReformesService/GetArticlesListResponse")>  _
    Function GetArticlesListAsync(ByVal orden As String, ByVal filtronombre As String) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.Article())
    
    ''' <summary>
    ''' Lookup of an Article by Long id.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetArticleById", ReplyAction:="http://tempuri.org/IReformesService/GetArticleByIdResponse")>  _
    Function GetArticleById(ByVal articleID As Long) As ReminderSVRConfig.Reformes.ModelLayer.Article
    
    ''' <summary>
    ''' Async twin of GetArticleById.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetArticleById", ReplyAction:="http://tempuri.org/IReformesService/GetArticleByIdResponse")>  _
    Function GetArticleByIdAsync(ByVal articleID As Long) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.ModelLayer.Article)
    
    ''' <summary>
    ''' Saves a whole Article and returns the server's Boolean.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/ActualitzaArticle", ReplyAction:="http://tempuri.org/IReformesService/ActualitzaArticleResponse")>  _
    Function ActualitzaArticle(ByVal article As ReminderSVRConfig.Reformes.ModelLayer.Article) As Boolean
    
    ''' <summary>
    ''' Async form of ActualitzaArticle.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/ActualitzaArticle", ReplyAction:="http://tempuri.org/IReformesService/ActualitzaArticleResponse")>  _
    Function ActualitzaArticleAsync(ByVal article As ReminderSVRConfig.Reformes.ModelLayer.Article) As System.Threading.Tasks.Task(Of Boolean)
    
    ''' <summary>
    ''' Takes a Long id, like EliminarClient, so ids from GetArticleById pass without conversion.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/EliminarArticle", ReplyAction:="http://tempuri.org/IReformesService/EliminarArticleResponse")>  _
    Function EliminarArticle(ByVal articleId As Long) As Boolean
    
    ''' <summary>
    ''' Async form of EliminarArticle.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/EliminarArticle", ReplyAction:="http://tempuri.org/IReformesService/EliminarArticleResponse")>  _
    Function EliminarArticleAsync(ByVal articleId As Long) As System.Threading.Tasks.Task(Of Boolean)
    
    ''' <summary>
    ''' Returns a single InformeBalanc, unlike the two report calls that follow, which return
    ''' arrays. Its date parameters are named dataIni and dataFi rather than DataInicial and
    ''' DataFinal, and those names are the element names on the wire.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetDadessBalanc", ReplyAction:="http://tempuri.org/IReformesService/GetDadessBalancResponse")>  _
    Function GetDadessBalanc(ByVal dataIni As Date, ByVal dataFi As Date) As ReminderSVRConfig.Reformes.InformeBalanc
    
    ''' <summary>
    ''' Async form of GetDadessBalanc, keeping the dataIni and dataFi element names.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetDadessBalanc", ReplyAction:="http://tempuri.org/IReformesService/GetDadessBalancResponse")>  _
    Function GetDadessBalancAsync(ByVal dataIni As Date, ByVal dataFi As Date) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.InformeBalanc)
    
    ''' <summary>
    ''' Returns an array of InformeLlibreIVA for the date range. Callers should handle Nothing if
    ''' the reply carries a nil result.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetDadessLlibreIva", ReplyAction:="http://tempuri.org/IReformesService/GetDadessLlibreIvaResponse")>  _
    Function GetDadessLlibreIva(ByVal dataIni As Date, ByVal dataFi As Date) As ReminderSVRConfig.Reformes.InformeLlibreIVA()
    
    ''' <summary>
    ''' Async form of GetDadessLlibreIva.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetDadessLlibreIva", ReplyAction:="http://tempuri.org/IReformesService/GetDadessLlibreIvaResponse")>  _
    Function GetDadessLlibreIvaAsync(ByVal dataIni As Date, ByVal dataFi As Date) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.InformeLlibreIVA())
    
    ''' <summary>
    ''' Spelled with one s after Dade, unlike GetDadessBalanc and GetDadessLlibreIva. Each name must
    ''' match its own server Action exactly.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetDadesFacturacio", ReplyAction:="http://tempuri.org/IReformesService/GetDadesFacturacioResponse")>  _
    Function GetDadesFacturacio(ByVal dataIni As Date, ByVal dataFi As Date) As ReminderSVRConfig.Reformes.InformeEstadistFact()
    
    ''' <summary>
    ''' Async form of GetDadesFacturacio.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetDadesFacturacio", ReplyAction:="http://tempuri.org/IReformesService/GetDadesFacturacioResponse")>  _
    Function GetDadesFacturacioAsync(ByVal dataIni As Date, ByVal dataFi As Date) As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.InformeEstadistFact())
    
    ''' <summary>
    ''' Takes no arguments and returns the full Configuracio array in one reply.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetConfiguracioReminder", ReplyAction:="http://tempuri.org/IReformesService/GetConfiguracioReminderResponse")>  _
    Function GetConfiguracioReminder() As ReminderSVRConfig.Reformes.Configuracio()
    
    ''' <summary>
    ''' Async form of GetConfiguracioReminder.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetConfiguracioReminder", ReplyAction:="http://tempuri.org/IReformesService/GetConfiguracioReminderResponse")>  _
    Function GetConfiguracioReminderAsync() As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.Configuracio())
    
    ''' <summary>
    ''' Sends the whole Configuracio array in a single message, so a large array is subject to the
    ''' receiving binding's message size limits. A Nothing array is sent as nil rather than as an
    ''' empty list.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/SetConfiguracioReminder", ReplyAction:="http://tempuri.org/IReformesService/SetConfiguracioReminderResponse")>  _
    Function SetConfiguracioReminder(ByVal oLista() As ReminderSVRConfig.Reformes.Configuracio) As Boolean
    
    ''' <summary>
    ''' Async form of SetConfiguracioReminder.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/SetConfiguracioReminder", ReplyAction:="http://tempuri.org/IReformesService/SetConfiguracioReminderResponse")>  _
    Function SetConfiguracioReminderAsync(ByVal oLista() As ReminderSVRConfig.Reformes.Configuracio) As System.Threading.Tasks.Task(Of Boolean)
    
    ''' <summary>
    ''' Takes no arguments and returns the Avis array.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetAvisos", ReplyAction:="http://tempuri.org/IReformesService/GetAvisosResponse")>  _
    Function GetAvisos() As ReminderSVRConfig.Reformes.Avis()
    
    ''' <summary>
    ''' Async form of GetAvisos.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetAvisos", ReplyAction:="http://tempuri.org/IReformesService/GetAvisosResponse")>  _
    Function GetAvisosAsync() As System.Threading.Tasks.Task(Of ReminderSVRConfig.Reformes.Avis())
    
    ''' <summary>
    ''' Sends every RespostaAvis in one array and returns one Boolean for the whole batch, so the
    ''' result does not show per-item outcomes.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/SetAvisosRespostes", ReplyAction:="http://tempuri.org/IReformesService/SetAvisosRespostesResponse")>  _
    Function SetAvisosRespostes(ByVal oLista() As ReminderSVRConfig.Reformes.RespostaAvis) As Boolean
    
    ''' <summary>
    ''' Async form of SetAvisosRespostes.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/SetAvisosRespostes", ReplyAction:="http://tempuri.org/IReformesService/SetAvisosRespostesResponse")>  _
    Function SetAvisosRespostesAsync(ByVal oLista() As ReminderSVRConfig.Reformes.RespostaAvis) As System.Threading.Tasks.Task(Of Boolean)
    
End Interface
