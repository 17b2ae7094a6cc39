' Calls a SOAP service through WCF on behalf of the rest of the application. Callers create a
' ReformesServiceClient, and each of its methods forwards to the channel that ClientBase builds
' for the IReformesService contract. That channel turns arguments into request messages carrying
' the Action names declared on the contract, then turns replies back into return values.
' LoginExtern alone uses wrapped message contracts, and a convenience overload copies idProv and
' NomProveidor back through ByRef arguments. The Reformes namespace holds the data contracts
' exchanged by the reminder and notice operations. Each contract operation has an Async twin with
' the same Action, so both call one service operation.
Imports System.ComponentModel
Imports System.Runtime.Serialization
Imports System.ServiceModel



''' <summary>
''' Request body for LoginExtern. IsWrapped puts the four members inside one LoginExtern element.
''' Order fixes their sequence as Usuari, pass, idProv, NomProveidor. Renaming a field or changing
''' an Order value changes the XML the service has to accept.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
 System.ServiceModel.MessageContractAttribute(WrapperName:="LoginExtern", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true),  _
 System.Diagnostics.DebuggerStepThroughAttribute()>  _
Public Class LoginExternRequest
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
    Public Usuari As String
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=1)>  _
    Public pass As String
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=2)>  _
    Public idProv As Double
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=3)>  _
    Public NomProveidor As String
    
    '''<remarks/>
    Public Sub New()
        ' The ByRef LoginExtern overload in ReformesServiceClient uses this constructor, then
        ' fills the fields one at a time.
        MyBase.New
    End Sub
    
    '''<remarks/>
    Public Sub New(ByVal Usuari As String, ByVal pass As String, ByVal idProv As Double, ByVal NomProveidor As String)
        ' Sets all four body members in one call.
        MyBase.New
        ' The parameters have the same names as the fields, so Me. is needed here. Without it,
        ' each line would assign the parameter to itself and leave the field at Nothing or 0.
        Me.Usuari = Usuari
        Me.pass = pass
        Me.idProv = idProv
        Me.NomProveidor = NomProveidor
    End Sub
End Class

''' <summary>
''' Reply body for LoginExtern, wrapped in a LoginExternResponse element. The Boolean result comes
''' first, followed by idProv and NomProveidor as sent back by the service. idProv is a Double here,
''' while AddFacturaPro takes a Long, and VB's CLng rounds halves to even: 12.5 becomes 12 and 13.5
''' becomes 14.
''' </summary>
<System.ServiceModel.MessageContractAttribute(WrapperName:="LoginExternResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
Public Class LoginExternResponse
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
    Public LoginExternResult As Boolean
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=1)>  _
    Public idProv As Double
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=2)>  _
    Public NomProveidor As String
    
    '''<remarks/>
    Public Sub New()
        ' The channel fills the fields from the reply, so any element missing from the reply
        ' leaves False, 0 or Nothing.
        MyBase.New
    End Sub
    
    '''<remarks/>
    Public Sub New(ByVal LoginExternResult As Boolean, ByVal idProv As Double, ByVal NomProveidor As String)
        ' Builds a complete reply in one call. This is useful when a caller constructs a response
        ' itself rather than receiving one from the channel.
        MyBase.New
        Me.LoginExternResult = LoginExternResult
        Me.idProv = idProv
        Me.NomProveidor = NomProveidor
    End Sub
End Class

'''<remarks/>
<System.ServiceModel.ServiceContractAttribute(ConfigurationName:="IReformesService"),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
Public Interface IReformesService
    
    '''<remarks/>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/LoginExtern", ReplyAction:="http://tempuri.org/IReformesService/LoginExternResponse")>  _
    Function LoginExtern(ByVal request As LoginExternRequest) As LoginExternResponse
    
    '''<remarks/>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/LoginExtern", ReplyAction:="http://tempuri.org/IReformesService/LoginExternResponse")>  _
    Function LoginExternAsync(ByVal request As LoginExternRequest) As System.Threading.Tasks.Task(Of LoginExternResponse)
    
    '''<remarks/>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/AddFacturaPro", ReplyAction:="http://tempuri.org/IReformesService/AddFacturaProResponse")>  _
    Function AddFacturaPro(ByVal ProveidorID As Long, ByVal NomFitxer As String, ByVal longitud As Long, ByVal ContentType As String, ByVal data As String, ByVal nif As String, ByVal datafactura As Date, ByVal import As Double) As Long
    
    '''<remarks/>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/AddFacturaPro", ReplyAction:="http://tempuri.org/IReformesService/AddFacturaProResponse")>  _
    Function AddFacturaProAsync(ByVal ProveidorID As Long, ByVal NomFitxer As String, ByVal longitud As Long, ByVal ContentType As String, ByVal data As String, ByVal nif As String, ByVal datafactura As Date, ByVal import As Double) As System.Threading.Tasks.Task(Of Long)
    
    '''<remarks/>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/AddDataToFacturaPro", ReplyAction:="http://tempuri.org/IReformesService/AddDataToFacturaProResponse")>  _
    Function AddDataToFacturaPro(ByVal FileId As Long, ByVal data As String) As Boolean
    
    '''<remarks/>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/AddDataToFacturaPro", ReplyAction:="http://tempuri.org/IReformesService/AddDataToFacturaProResponse")>  _
    Function AddDataToFacturaProAsync(ByVal FileId As Long, ByVal data As String) As System.Threading.Tasks.Task(Of Boolean)
    
    '''<remarks/>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetConfiguracioReminder", ReplyAction:="http://tempuri.org/IReformesService/GetConfiguracioReminderResponse")>  _
    Function GetConfiguracioReminder() As AppExterns.Reformes.Configuracio()
    
    '''<remarks/>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetConfiguracioReminder", ReplyAction:="http://tempuri.org/IReformesService/GetConfiguracioReminderResponse")>  _
    Function GetConfiguracioReminderAsync() As System.Threading.Tasks.Task(Of AppExterns.Reformes.Configuracio())
    
    '''<remarks/>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/SetConfiguracioReminder", ReplyAction:="http://tempuri.org/IReformesService/SetConfiguracioReminderResponse")>  _
    Function SetConfiguracioReminder(ByVal oLista() As AppExterns.Reformes.Configuracio) As Boolean
    
    '''<remarks/>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/SetConfiguracioReminder", ReplyAction:="http://tempuri.org/IReformesService/SetConfiguracioReminderResponse")>  _
    Function SetConfiguracioReminderAsync(ByVal oLista() As AppExterns.Reformes.Configuracio) As System.Threading.Tasks.Task(Of Boolean)
    
    '''<remarks/>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetAvisos", ReplyAction:="http://tempuri.org/IReformesService/GetAvisosResponse")>  _
    Function GetAvisos(ByVal CantDiesEntreAvisos As Integer) As AppExterns.Reformes.Avis()
    
    '''<remarks/>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/GetAvisos", ReplyAction:="http://tempuri.org/IReformesService/GetAvisosResponse")>  _
    Function GetAvisosAsync(ByVal CantDiesEntreAvisos As Integer) As System.Threading.Tasks.Task(Of AppExterns.Reformes.Avis())
    
    '''<remarks/>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/SetAvisosRespostes", ReplyAction:="http://tempuri.org/IReformesService/SetAvisosRespostesResponse")>  _
    Function SetAvisosRespostes(ByVal oLista() As AppExterns.Reformes.RespostaAvis) As Boolean
    
    '''<remarks/>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IReformesService/SetAvisosRespostes", ReplyAction:="http://tempuri.org/IReformesService/SetAvisosRespostesResponse")>  _
    Function SetAvisosRespostesAsync(ByVal oLista() As AppExterns.Reformes.RespostaAvis) As System.Threading.Tasks.Task(Of Boolean)
End Interface

'''<remarks/>
<System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
Public Class ReformesServiceClient
    Inherits System.ServiceModel.ClientBase(Of AppExterns.IReformesService)
    Implements AppExterns.IReformesService
    
    '''<remarks/>
    Public Sub New()
        ' Uses the endpoint configured for the contract name IReformesService in the application
        ' configuration. If no usable endpoint is found, ClientBase throws during construction.
        MyBase.New
    End Sub
    
    '''<remarks/>
    Public Sub New(ByVal endpointConfigurationName As String)
        ' Chooses one named endpoint element from configuration. This is needed when several
        ' endpoints share the same contract.
        MyBase.New(endpointConfigurationName)
    End Sub
    
    '''<remarks/>
    Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
        ' Takes binding and behaviors from the named configuration but uses this address instead.
        ' The string must be an absolute URI, or building the EndpointAddress fails.
        MyBase.New(endpointConfigurationName, remoteAddress)
    End Sub
    
    '''<remarks/>
    Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
        ' Same as the string overload, but the caller supplies an EndpointAddress, which can also
        ' carry an identity or headers.
        MyBase.New(endpointConfigurationName, remoteAddress)
    End Sub
    
    '''<remarks/>
    Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
        ' Needs no configuration at all. The binding has to match the service's binding, or the
        ' first call fails at the transport or message level.
        MyBase.New(binding, remoteAddress)
    End Sub
    
    '''<remarks/>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Function LoginExtern(ByVal request As LoginExternRequest) As LoginExternResponse Implements IReformesService.LoginExtern
        ' This is the interface member, hidden from IntelliSense in favour of the ByRef overload
        ' below. ClientBase creates and opens the channel on the first access to Channel and
        ' reuses it afterwards. Once the channel has faulted, every later call on this client
        ' throws, so callers must create a new client.
        Return MyBase.Channel.LoginExtern(request)
    End Function
    
    '''<remarks/>
    Public Function LoginExtern(ByVal Usuari As String, ByVal pass As String, ByRef idProv As Double, ByRef NomProveidor As String) As Boolean
        ' idProv and NomProveidor go out as inputs too, because the request contract includes
        ' them.
        Dim inValue As LoginExternRequest = New LoginExternRequest()
        inValue.Usuari = Usuari
        inValue.pass = pass
        inValue.idProv = idProv
        inValue.NomProveidor = NomProveidor
        ' Sends through the interface member above, so the request travels the same channel path.
        ' Any fault or timeout propagates from here, leaving the caller's ByRef variables exactly
        ' as they were passed.
        Dim retVal As LoginExternResponse = CType(Me,IReformesService).LoginExtern(inValue)
        ' These values are copied back whether LoginExternResult is True or False. For example, if
        ' the caller passes idProv 0 and the reply carries 7, the caller's variable reads 7
        ' afterwards even on a False result.
        idProv = retVal.idProv
        NomProveidor = retVal.NomProveidor
        ' Only the Boolean is returned; the other two values reach the caller through the ByRef
        ' arguments.
        Return retVal.LoginExternResult
    End Function
    
    '''<remarks/>
    Public Function LoginExternAsync(ByVal request As LoginExternRequest) As System.Threading.Tasks.Task(Of LoginExternResponse) Implements IReformesService.LoginExternAsync
        ' There is no ByRef form for the async call. Callers read idProv and NomProveidor from the
        ' completed LoginExternResponse.
        Return MyBase.Channel.LoginExternAsync(request)
    End Function
    
    '''<remarks/>
    Public Function AddFacturaPro(ByVal ProveidorID As Long, ByVal NomFitxer As String, ByVal longitud As Long, ByVal ContentType As String, ByVal data As String, ByVal nif As String, ByVal datafactura As Date, ByVal import As Double) As Long Implements IReformesService.AddFacturaPro
        ' The channel serializes the eight arguments in order as elements. It names them after the
        ' parameters in the IReformesService declaration, not after this method's parameters. The
        ' Long it returns is whatever the service sends back.
        Return MyBase.Channel.AddFacturaPro(ProveidorID, NomFitxer, longitud, ContentType, data, nif, datafactura, import)
    End Function
    
    '''<remarks/>
    Public Function AddFacturaProAsync(ByVal ProveidorID As Long, ByVal NomFitxer As String, ByVal longitud As Long, ByVal ContentType As String, ByVal data As String, ByVal nif As String, ByVal datafactura As Date, ByVal import As Double) As System.Threading.Tasks.Task(Of Long) Implements IReformesService.AddFacturaProAsync
        ' Shares its Action with AddFacturaPro. A fault or timeout surfaces as an exception on the
        ' returned Task, not at the call.
        Return MyBase.Channel.AddFacturaProAsync(ProveidorID, NomFitxer, longitud, ContentType, data, nif, datafactura, import)
    End Function
    
    '''<remarks/>
    Public Function AddDataToFacturaPro(ByVal FileId As Long, ByVal data As String) As Boolean Implements IReformesService.AddDataToFacturaPro
        ' Sends FileId and data unchanged. The Boolean is the service's answer, and a service
        ' fault arrives here as an exception, not as False.
        Return MyBase.Channel.AddDataToFacturaPro(FileId, data)
    End Function
    
    '''<remarks/>
    Public Function AddDataToFacturaProAsync(ByVal FileId As Long, ByVal data As String) As System.Threading.Tasks.Task(Of Boolean) Implements IReformesService.AddDataToFacturaProAsync
        ' The async twin of AddDataToFacturaPro, completing when the reply arrives.
        Return MyBase.Channel.AddDataToFacturaProAsync(FileId, data)
    End Function
    
    '''<remarks/>
    Public Function GetConfiguracioReminder() As AppExterns.Reformes.Configuracio() Implements IReformesService.GetConfiguracioReminder
        ' Takes no arguments. The DataContractSerializer returns Nothing for a nil array and an
        ' empty array for an empty one, so callers should handle both.
        Return MyBase.Channel.GetConfiguracioReminder
    End Function
    
    '''<remarks/>
    Public Function GetConfiguracioReminderAsync() As System.Threading.Tasks.Task(Of AppExterns.Reformes.Configuracio()) Implements IReformesService.GetConfiguracioReminderAsync
        ' The async twin, with the same Nothing-or-empty outcome for the array.
        Return MyBase.Channel.GetConfiguracioReminderAsync
    End Function
    
    '''<remarks/>
    Public Function SetConfiguracioReminder(ByVal oLista() As AppExterns.Reformes.Configuracio) As Boolean Implements IReformesService.SetConfiguracioReminder
        ' Sends the whole array in one message. The ExtensionData of each element is written back
        ' out with it, so data received from GetConfiguracioReminder goes back intact.
        Return MyBase.Channel.SetConfiguracioReminder(oLista)
    End Function
    
    '''<remarks/>
    Public Function SetConfiguracioReminderAsync(ByVal oLista() As AppExterns.Reformes.Configuracio) As System.Threading.Tasks.Task(Of Boolean) Implements IReformesService.SetConfiguracioReminderAsync
        ' The async twin of SetConfiguracioReminder.
        Return MyBase.Channel.SetConfiguracioReminderAsync(oLista)
    End Function
    
    '''<remarks/>
    Public Function GetAvisos(ByVal CantDiesEntreAvisos As Integer) As AppExterns.Reformes.Avis() Implements IReformesService.GetAvisos
        ' The count is passed through with no range check, so zero or negative values reach the
        ' service unchanged.
        Return MyBase.Channel.GetAvisos(CantDiesEntreAvisos)
    End Function
    
    '''<remarks/>
    Public Function GetAvisosAsync(ByVal CantDiesEntreAvisos As Integer) As System.Threading.Tasks.Task(Of AppExterns.Reformes.Avis()) Implements IReformesService.GetAvisosAsync
        ' The async twin of GetAvisos.
        Return MyBase.Channel.GetAvisosAsync(CantDiesEntreAvisos)
    End Function
    
    '''<remarks/>
    Public Function SetAvisosRespostes(ByVal oLista() As AppExterns.Reformes.RespostaAvis) As Boolean Implements IReformesService.SetAvisosRespostes
        ' Sends every RespostaAvis in one message. If any element has a TipusAvis outside the
        ' enum's members, serialization throws before anything is sent.
        Return MyBase.Channel.SetAvisosRespostes(oLista)
    End Function
    
    '''<remarks/>
    Public Function SetAvisosRespostesAsync(ByVal oLista() As AppExterns.Reformes.RespostaAvis) As System.Threading.Tasks.Task(Of Boolean) Implements IReformesService.SetAvisosRespostesAsync
        ' The async twin of SetAvisosRespostes.
        Return MyBase.Channel.SetAvisosRespostesAsync(oLista)
    End Function
End Class

Namespace Reformes
    
    ''' <summary>
    ''' Name and Namespace must match the service's schema, or incoming elements are not recognised
    ''' as Configuracio. The members have no Order, so the serializer writes them alphabetically:
    ''' Opcio, UsuariId, Valor.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="Configuracio", [Namespace]:="http://schemas.datacontract.org/2004/07/Reformes")>  _
    Public Class Configuracio
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject
        
        ''' <summary>
        ''' Holds reply elements this type does not declare. The serializer writes them back out, so
        ''' a get-then-set round trip keeps data added on the service side.
        ''' </summary>
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        Private OpcioField As String
        
        ''' <summary>
        ''' Stays 0 when the reply omits UsuariId.
        ''' </summary>
        Private UsuariIdField As Integer
        
        Private ValorField As String
        
        ''' <summary>
        ''' ExtensionData is hidden from the debugger and is not a DataMember. It is filled and read
        ''' only through IExtensibleDataObject.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerBrowsableAttribute(Global.System.Diagnostics.DebuggerBrowsableState.Never)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' With no Name given, the element name is the property name, so renaming the property
        ''' changes what goes on the wire.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Opcio() As String
            Get
                Return Me.OpcioField
            End Get
            Set
                Me.OpcioField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property UsuariId() As Integer
            Get
                Return Me.UsuariIdField
            End Get
            Set
                Me.UsuariIdField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Valor() As String
            Get
                Return Me.ValorField
            End Get
            Set
                Me.ValorField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="Avis", [Namespace]:="http://schemas.datacontract.org/2004/07/Reformes")>  _
    Public Class Avis
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject
        
        ''' <summary>
        ''' Holds unknown elements from GetAvisos replies, the same way Configuracio does.
        ''' </summary>
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' The serializer sorts Avis members by ordinal comparison, where uppercase sorts before
        ''' lowercase. The resulting order is DataFactura, EmailEnvio, Factura, Import, NomPersona,
        ''' TipusAvis, Venciment, idTransaccio.
        ''' </summary>
        Private DataFacturaField As DateTime
        
        Private EmailEnvioField As String
        
        Private FacturaField As Integer
        
        Private ImportField As Double
        
        Private NomPersonaField As String
        
        ''' <summary>
        ''' If the reply omits this element, it stays 0, which is Client.
        ''' </summary>
        Private TipusAvisField As EnumTipusAvis
        
        ''' <summary>
        ''' Like DataFactura, this stays DateTime.MinValue when the reply omits it.
        ''' </summary>
        Private VencimentField As DateTime
        
        ''' <summary>
        ''' Because of the lowercase first letter, this member sorts last on the wire.
        ''' </summary>
        Private idTransaccioField As Integer
        
        '''<remarks/>
        <Global.System.Diagnostics.DebuggerBrowsableAttribute(Global.System.Diagnostics.DebuggerBrowsableState.Never)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DataFactura() As DateTime
            Get
                Return Me.DataFacturaField
            End Get
            Set
                Me.DataFacturaField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property EmailEnvio() As String
            Get
                Return Me.EmailEnvioField
            End Get
            Set
                Me.EmailEnvioField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Factura() As Integer
            Get
                Return Me.FacturaField
            End Get
            Set
                Me.FacturaField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Import() As Double
            Get
                Return Me.ImportField
            End Get
            Set
                Me.ImportField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property NomPersona() As String
            Get
                Return Me.NomPersonaField
            End Get
            Set
                Me.NomPersonaField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TipusAvis() As EnumTipusAvis
            Get
                Return Me.TipusAvisField
            End Get
            Set
                Me.TipusAvisField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Venciment() As DateTime
            Get
                Return Me.VencimentField
            End Get
            Set
                Me.VencimentField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property idTransaccio() As Integer
            Get
                Return Me.idTransaccioField
            End Get
            Set
                Me.idTransaccioField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="RespostaAvis", [Namespace]:="http://schemas.datacontract.org/2004/07/Reformes")>  _
    Public Class RespostaAvis
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject
        
        ''' <summary>
        ''' Keeps unknown elements so they are written back when the object is sent again.
        ''' </summary>
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' The ordinal sort gives Enviat, Factura, Missatge, TipusAvis, idTransaccio. Factura,
        ''' TipusAvis and idTransaccio have the same names and types as in Avis.
        ''' </summary>
        Private EnviatField As String
        
        Private FacturaField As Integer
        
        Private MissatgeField As String
        
        ''' <summary>
        ''' EnumTipusAvis marks only Client (0) and Proveidor (1) with EnumMember. A value such as
        ''' CType(2, EnumTipusAvis) makes the serializer throw when the object is sent.
        ''' </summary>
        Private TipusAvisField As EnumTipusAvis
        
        Private idTransaccioField As Integer
        
        '''<remarks/>
        <Global.System.Diagnostics.DebuggerBrowsableAttribute(Global.System.Diagnostics.DebuggerBrowsableState.Never)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Enviat() As String
            Get
                Return Me.EnviatField
            End Get
            Set
                Me.EnviatField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Factura() As Integer
            Get
                Return Me.FacturaField
            End Get
            Set
                Me.FacturaField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Missatge() As String
            Get
                Return Me.MissatgeField
            End Get
            Set
                Me.MissatgeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TipusAvis() As EnumTipusAvis
            Get
                Return Me.TipusAvisField
            End Get
            Set
                Me.TipusAvisField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property idTransaccio() As Integer
            Get
                Return Me.idTransaccioField
            End Get
            Set
                Me.idTransaccioField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Runtime.Serialization.DataContractAttribute(Name:="EnumTipusAvis", [Namespace]:="http://schemas.datacontract.org/2004/07/Reformes"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")>  _
    Public Enum EnumTipusAvis
        
        '''<remarks/>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Client = 0
        
        '''<remarks/>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Proveidor = 1
    End Enum
End Namespace
