''' <summary>
''' Implements the WCF contract as a thin pass-through: each operation forwards its arguments
''' unchanged to the matching shared DAOFactory method and returns its result. As a result, all
''' error handling and return-code conventions come from DAOFactory.
''' </summary>
Public Class ReformesService
    Implements IReformesService

    ''' <summary>
    ''' Maps to IsValidProveidor; on failure NomProveidor comes back empty.
    ''' </summary>
    Public Function LoginExtern(ByVal Usuari As String, ByVal pass As String, ByRef idProv As Double, ByRef NomProveidor As String) As Boolean Implements IReformesService.LoginExtern

        Return DAOFactory.IsValidProveidor(Usuari, pass, idProv, NomProveidor)

    End Function

    ''' <summary>
    ''' Returns the new document id, -1 when the insert did not add a row, or 0 on an error; that id
    ''' is what AddDataToFacturaPro expects.
    ''' </summary>
    Public Function AddFacturaPro( _
                                ByVal ProveidorID As Long, _
                                ByVal NomFitxer As String, _
                                ByVal longitud As Long, _
                                ByVal ContentType As String, _
                                ByVal data As String, ByVal nif As String, _
                                ByVal datafactura As Date, _
                                ByVal import As Double) As Long Implements IReformesService.AddFacturaPro

        Return DAOFactory.SetFactura(ProveidorID, NomFitxer, longitud, ContentType, data, nif, datafactura, import)

    End Function

    ''' <summary>
    ''' Appends a further chunk to a document created by AddFacturaPro; False when no row has that
    ''' id or an error occurs.
    ''' </summary>
    Public Function AddDataToFacturaPro(ByVal FileId As Long, ByVal data As String) As Boolean Implements IReformesService.AddDataToFacturaPro
        Return DAOFactory.AddDataToFacturaPro(FileId, data)
    End Function

    Public Function GetAvisos(ByVal CantDiesEntreAvisos As Integer) As List(Of Avis) Implements IReformesService.GetAvisos
        Return DAOFactory.GetAvisos(CantDiesEntreAvisos)
    End Function

    Public Function GetConfiguracioReminder() As List(Of Configuracio) Implements IReformesService.GetConfiguracioReminder
        Return DAOFactory.GetConfiguracioReminder()
    End Function

    Public Function SetAvisosRespostes(oLista As List(Of RespostaAvis)) As Boolean Implements IReformesService.SetAvisosRespostes
        Return DAOFactory.SetAvisosRespostes(oLista)
    End Function

    Public Function SetConfiguracioReminder(oLista As List(Of Configuracio)) As Boolean Implements IReformesService.SetConfiguracioReminder
        Return DAOFactory.SetConfiguracioReminder(oLista)
    End Function

End Class
