''' <summary>
''' Declares the WCF operations the service exposes: provider login, uploading an invoice document
''' and then appending its data in further calls, reading and replacing reminder settings, and
''' listing due reminders and recording their outcomes. ReformesService implements each operation by
''' delegating to DAOFactory.
''' </summary>
<System.ServiceModel.ServiceContract()>
Public Interface IReformesService

    ''' <summary>
    ''' idProv and NomProveidor are ByRef, so the login returns the provider id and name to the
    ''' caller along with the Boolean.
    ''' </summary>
    <System.ServiceModel.OperationContract()>
    Function LoginExtern(ByVal Usuari As String, ByVal pass As String, ByRef idProv As Double, ByRef NomProveidor As String) As Boolean

    <System.ServiceModel.OperationContract()>
    Function AddFacturaPro( _
                            ByVal ProveidorID As Long, _
                            ByVal NomFitxer As String, _
                            ByVal longitud As Long, _
                            ByVal ContentType As String, _
                            ByVal data As String, ByVal nif As String, _
                            ByVal datafactura As Date, _
                            ByVal import As Double) As Long

    <System.ServiceModel.OperationContract()>
    Function AddDataToFacturaPro(ByVal FileId As Long, ByVal data As String) As Boolean


    <System.ServiceModel.OperationContract()>
    Function GetConfiguracioReminder() As List(Of Configuracio)

    <System.ServiceModel.OperationContract()>
    Function SetConfiguracioReminder(ByVal oLista As List(Of Configuracio)) As Boolean

    <System.ServiceModel.OperationContract()>
    Function GetAvisos(ByVal CantDiesEntreAvisos As Integer) As List(Of Avis)

    <System.ServiceModel.OperationContract()>
    Function SetAvisosRespostes(ByVal oLista As List(Of RespostaAvis)) As Boolean


End Interface
