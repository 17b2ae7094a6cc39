Imports System.Data.SqlClient

''' <summary>
''' Static-only data access class: the public methods open or reuse one shared SqlConnection and
''' mostly report database failures through their return values rather than by throwing.
''' </summary>
Friend NotInheritable Class DAOFactory

    ''' <summary>
    ''' One connection shared by every call through the class; OpenConnection creates it lazily and
    ''' reopens it when it is not open, and nothing in this class closes it.
    ''' </summary>
    Private Shared oCnn As SqlConnection

#Region "Propietats Privades"
    ''' <summary>
    ''' Constructor privat per evitar que s′instanciï
    ''' </summary>
    Private Sub New()

    End Sub

    ''' <summary>
    ''' Indica si es valid un proveidor
    ''' </summary>
    ''' <param name="UserName">Nom d′usuari web</param>
    ''' <param name="Pass">Constrasenya web</param>
    ''' <param name="idProv">Id del proveidor si existeix</param>
    ''' <param name="NomProveidor">Nom del proveidor si existeix</param>
    Public Shared Function IsValidProveidor(ByVal UserName As String, ByVal Pass As String, ByRef idProv As Double, ByRef NomProveidor As String) As Boolean
        Dim bRet As Boolean
        ' Cleared up front so callers get an empty name on every failure path, while idProv is
        ' left as the caller passed it when the lookup fails or finds no row.
        NomProveidor = ""

        ' agafem el proveidors  
        Dim oDt As New DataTable

        Try
            Dim oCmd As SqlCommand = GetCommand()
            ' Besides matching user name and password, the ActivatEnWeb<>0 filter makes an
            ' inactive provider fail exactly like wrong credentials.
            oCmd.CommandText = "Select ProveidorId, Nom from dbo.PROVEIDORS where NomUsuariWeb=@usuari and ContrasenyaWeb=@pass and ActivatEnWeb<>0 "
            ' Nothing is turned into an empty string so each parameter always carries a value.
            oCmd.Parameters.AddWithValue("@usuari", If(UserName, ""))
            oCmd.Parameters.AddWithValue("@pass", If(Pass, ""))
            Dim oAdap As New SqlDataAdapter(oCmd)
            oAdap.Fill(oDt)
        Catch ex As Exception
            ' A connection or query error is reported as a failed login, the same as wrong
            ' credentials.
            Return False
        End Try

        ' si no existeix el proveidor, return
        If oDt Is Nothing Then Return False
        ' When several providers match the same credentials, only the first returned row is used.
        If oDt.Rows.Count = 0 Then
            Return False
        Else
            ' A null id maps to -1, which the idProv > -1 test below turns into False; for example
            ' ProveidorId 17 with Nom "X" gives True, idProv 17 and NomProveidor "X".
            idProv = If(oDt.Rows(0).IsNull("ProveidorId"), -1, CInt(oDt.Rows(0)("ProveidorId")))
            NomProveidor = If(oDt.Rows(0).IsNull("Nom"), "", oDt.Rows(0)("Nom").ToString())
        End If

        ' retornem el resultat
        bRet = idProv > -1

        Return bRet
    End Function

    ''' <summary>
    ''' Inserts one document row for a provider and returns its new identity id, -1 when the insert
    ''' affected a row count other than one, or 0 when an exception occurs. The returned id is the
    ''' key AddDataToFacturaPro uses to append more text to the dades column of the same row.
    ''' </summary>
    Public Shared Function SetFactura(ByVal ProveidorID As Long, ByVal NomFitxer As String, ByVal longitud As Long, ByVal ContentType As String, ByVal data As String, ByVal nif As String, ByVal datafactura As Date, ByVal import As Double) As Long
        Dim lResult As Long
        ' id de l′arxiu generat

        Try

            ' primer guardem el detall
            Dim sSQL = "INSERT INTO dbo.document (ProveidorId, Nom, Longitud, ContentType, dades, nif, DataFactura, import, Estat) VALUES (@pro, @nom, @long, @cont, @dades, @nif, @dataf, @import, @estat)"
            Dim oCmd As SqlCommand = GetCommand()

            ' primer afegim les dades d′entrada
            oCmd.Parameters.Add("@pro", SqlDbType.BigInt)
            oCmd.Parameters.Item("@pro").Value = ProveidorID
            oCmd.Parameters.Add("@nom", SqlDbType.NVarChar)
            oCmd.Parameters.Item("@nom").Value = NomFitxer
            oCmd.Parameters.Add("@long", SqlDbType.BigInt)
            oCmd.Parameters.Item("@long").Value = longitud
            oCmd.Parameters.Add("@cont", SqlDbType.NVarChar)
            oCmd.Parameters.Item("@cont").Value = ContentType
            oCmd.Parameters.Add("@dades", SqlDbType.NVarChar)
            oCmd.Parameters.Item("@dades").Value = data
            oCmd.Parameters.Add("@nif", SqlDbType.NVarChar)
            oCmd.Parameters.Item("@nif").Value = nif
            oCmd.Parameters.Add("@dataf", SqlDbType.DateTime)
            oCmd.Parameters.Item("@dataf").Value = datafactura
            oCmd.Parameters.Add("@import", SqlDbType.Float)
            oCmd.Parameters.Item("@import").Value = import
            oCmd.Parameters.Add("@estat", SqlDbType.Int)
            ' New documents always start in state Pendent, and callers cannot choose another state
            ' here.
            oCmd.Parameters.Item("@estat").Value = EnumEstatsDocument.Pendent
            oCmd.CommandText = sSQL

            ' comprovem el resultat
            If oCmd.ExecuteNonQuery() = 1 Then
                ' agafem el id que ha generat aquest insert (no el maxim del proveidor, que pot ser d'una altra pujada)
                oCmd.Parameters.Clear()
                ' Parameters are cleared because this query takes none, and it runs on the same
                ' shared connection, so it reads the last identity value generated in that
                ' session.
                oCmd.CommandText = "SELECT @@IDENTITY"
                ' The identity comes back as a numeric value, which CLng converts to the Long id.
                lResult = CLng(oCmd.ExecuteScalar())
            Else
                ' -1 means the statement ran without error but did not add exactly one row, which
                ' keeps it distinct from the 0 returned on an exception.
                lResult = -1
            End If

        Catch ex As Exception
            Return 0
        End Try

        Return lResult

    End Function

    ''' <summary>
    ''' Appends text to the dades column of an existing document, so a large payload can be sent
    ''' over several calls after SetFactura created the row. The result is True only when exactly
    ''' one row matched; an unknown id updates 0 rows and gives False, and errors also give False.
    ''' </summary>
    Public Shared Function AddDataToFacturaPro(ByVal FileId As Long, ByVal data As String) As Boolean
        Dim bResult As Boolean

        Try

            ' afegim les dades
            Dim sSQL = "UPDATE dbo.document SET dades=dades + @dades WHERE Id=@Id"
            Dim oCmd As SqlCommand = GetCommand()

            ' primer afegim les dades d′entrada
            oCmd.Parameters.Add("@Id", SqlDbType.BigInt)
            oCmd.Parameters.Item("@Id").Value = FileId
            oCmd.Parameters.Add("@dades", SqlDbType.NVarChar)
            oCmd.Parameters.Item("@dades").Value = data
            oCmd.CommandText = sSQL

            ' comprovem el resultat
            bResult = oCmd.ExecuteNonQuery() = 1

        Catch ex As Exception
            Return False
        End Try

        Return bResult

    End Function

    ''' <summary>
    ''' Reads the reminder settings and returns them as Configuracio objects, never Nothing: a query
    ''' failure yields an empty list, and a row that fails conversion is skipped on its own.
    ''' </summary>
    Public Shared Function GetConfiguracioReminder() As List(Of Configuracio)
        Dim oReturn As New List(Of Configuracio)

        Dim dt As DataTable

        Try
            ' In LIKE the underscore is a one-character wildcard, so the filter matches any Opcio
            ' made of "rem", at least one more character and anything after it.
            dt = GetTable("SELECT * FROM dbo.CONFIGURACIO Where Opcio Like 'rem_%'")
            If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
                For Each oRow As DataRow In dt.Rows
                    Try
                        ' UsuariId is always set to -1 rather than read from the row, matching the
                        ' -1 that SetConfiguracioReminder writes; a null valor becomes an empty
                        ' string.
                        oReturn.Add(New Configuracio With {.Opcio = oRow("Opcio").ToString(), .UsuariId = -1, .Valor = If(oRow.IsNull("valor"), "", CStr(oRow("valor")))})
                    Catch ex As Exception

                    End Try

                Next
            End If

        Catch ex As Exception

        End Try

        Return oReturn

    End Function

    ''' <summary>
    ''' Replaces the reminder settings wholesale: it deletes every matching row, then inserts the
    ''' whole list in one batched command. A failed delete is ignored, so insertion still runs.
    ''' There is no transaction, so if the insert fails after the delete, no settings remain and the
    ''' method returns False. With an empty or Nothing list only the delete runs and the result is
    ''' True.
    ''' </summary>
    Public Shared Function SetConfiguracioReminder(ByVal oLista As List(Of Configuracio)) As Boolean

        Try
            ExecuteNonQuery("DELETE FROM dbo.CONFIGURACIO Where Opcio Like 'rem_%'")
        Catch ex As Exception

        End Try

        Try
            If Not oLista Is Nothing AndAlso oLista.Count > 0 Then
                Dim oBuilder As New Text.StringBuilder()
                Dim oCmd As SqlCommand = GetCommand()
                Dim i As Integer = 0
                For Each oConfiguracio As Configuracio In oLista
                    ' Parameter names carry the item index; for two items the batch is two INSERT
                    ' statements using @opcio0/@valor0 and @opcio1/@valor1.
                    oBuilder.AppendFormat("INSERT INTO dbo.CONFIGURACIO (UsuariId, Opcio, Valor) VALUES (-1, @opcio{0}, @valor{0});", i)
                    oCmd.Parameters.AddWithValue("@opcio" & i, If(oConfiguracio.Opcio, ""))
                    ' A Nothing Opcio or Valor is stored as an empty string.
                    oCmd.Parameters.AddWithValue("@valor" & i, If(oConfiguracio.Valor, ""))
                    i += 1
                Next

                oCmd.CommandText = oBuilder.ToString
                oCmd.ExecuteNonQuery()

            End If
        Catch ex As Exception
            Return False
        End Try


        Return True

    End Function


    ''' <summary>
    ''' Collects reminders for overdue unpaid items: COBRAMENTS joined to CLIENTS and PAGAMENTS
    ''' joined to PROVEIDORS, keeping rows with Estat=0, a due date before now, a non-null email,
    ''' and either no earlier reminder or one at least CantDiesEntreAvisos day boundaries ago. For
    ''' example, with 7, a row last reminded 5 days ago is left out and one reminded 7 days ago is
    ''' included.
    ''' </summary>
    Public Shared Function GetAvisos(ByVal CantDiesEntreAvisos As Integer) As List(Of Avis)
        Dim lAvisos As New List(Of Avis)
        Dim oBuilder As New System.Text.StringBuilder
        oBuilder.AppendFormat("SELECT co.*, cl.Email, cl.Nom FROM dbo.COBRAMENTS As co INNER JOIN dbo.CLIENTS As cl ON co.ClientId=cl.ClientId WHERE co.Estat=0 and (co.UltimaReclamacio IS NULL OR DATEDIFF(day, co.UltimaReclamacio, GETDATE()) >= {0}) AND  co.DataVenciment < GETDATE() AND cl.Email IS NOT NULL", CantDiesEntreAvisos)

        Try
            ' Client reminders are added first and provider reminders after them, so the list
            ' keeps that order.
            Dim dtClients = GetTable(oBuilder.ToString)

            If Not dtClients Is Nothing AndAlso dtClients.Rows.Count > 0 Then
                For Each oRow As DataRow In dtClients.Rows
                    Try
                        ' A row whose Id, invoice number or Import is null or cannot be converted
                        ' throws and is skipped silently; null dates become Date.MinValue and a
                        ' null name becomes an empty string.
                        lAvisos.Add(New Avis With {.TipusAvis = EnumTipusAvis.Client,
                                                   .idTransaccio = CInt(oRow("Id")),
                                                   .Factura = CInt(oRow("FacturaCliId")),
                                                   .DataFactura = CDate(If(oRow.IsNull("DataFactura"), Date.MinValue, oRow("DataFactura"))),
                                                   .Import = CDbl(oRow("Import")),
                                                   .NomPersona = CStr(If(oRow.IsNull("Nom"), "", oRow("Nom"))),
                                                   .Venciment = CDate(If(oRow.IsNull("DataVenciment"), Date.MinValue, oRow("DataVenciment"))),
                                                   .EmailEnvio = CStr(oRow("Email"))
                                                  })
                    Catch ex As Exception

                    End Try

                Next
            End If

        Catch ex As Exception

        End Try

        ' The provider query has its own Try, so a failure in either query does not stop the other
        ' from contributing rows.
        Try
            oBuilder.Clear()
            oBuilder.AppendFormat("SELECT co.*, cl.Email, cl.Nom FROM dbo.PAGAMENTS As co INNER JOIN dbo.PROVEIDORS As cl ON co.ProveidorId=cl.ProveidorId WHERE co.Estat=0 and (co.UltimaReclamacio IS NULL OR DATEDIFF(day, co.UltimaReclamacio, GETDATE()) >= {0}) AND  co.DataVenciment < GETDATE() AND cl.Email IS NOT NULL", CantDiesEntreAvisos)
            Dim dtProveidors = GetTable(oBuilder.ToString)

            If Not dtProveidors Is Nothing AndAlso dtProveidors.Rows.Count > 0 Then
                For Each oRow As DataRow In dtProveidors.Rows
                    Try
                        lAvisos.Add(New Avis With {.TipusAvis = EnumTipusAvis.Proveidor,
                                                   .idTransaccio = CInt(oRow("Id")),
                                                   .Factura = CInt(oRow("FacturaProId")),
                                                   .DataFactura = CDate(If(oRow.IsNull("DataFactura"), Date.MinValue, oRow("DataFactura"))),
                                                   .Import = CDbl(oRow("Import")),
                                                   .NomPersona = CStr(If(oRow.IsNull("Nom"), "", oRow("Nom"))),
                                                   .Venciment = CDate(If(oRow.IsNull("DataVenciment"), Date.MinValue, oRow("DataVenciment"))),
                                                   .EmailEnvio = CStr(oRow("Email"))
                                                  })
                    Catch ex As Exception
                    End Try

                Next
            End If

        Catch ex As Exception
        End Try

        ' Never Nothing; the list is empty when both queries fail or nothing is due.
        Return lAvisos

    End Function


    ''' <summary>
    ''' Records the outcome of each reminder sent by writing the server time to UltimaReclamacio,
    ''' plus Enviat and the message, on the row chosen by TipusAvis and idTransaccio. Stamping
    ''' UltimaReclamacio keeps the row out of GetAvisos until the interval has passed again.
    ''' </summary>
    Public Shared Function SetAvisosRespostes(ByVal oLista As List(Of RespostaAvis)) As Boolean
        ' False when any answer could not be recorded; the others are still recorded.
        Dim bRet As Boolean = True

        Try
            'emplenem la llista de paràmetres
            For Each oResposta As RespostaAvis In oLista
                Try
                    Dim oCmd As SqlCommand = GetCommand()
                    ' Any TipusAvis other than Client updates PAGAMENTS.
                    If oResposta.TipusAvis = EnumTipusAvis.Client Then
                        ' Enviat goes into the SQL text as a literal 1 or 0 taken from CBool,
                        ' while the message and id are passed as parameters.
                        oCmd.CommandText = String.Format("UPDATE COBRAMENTS SET UltimaReclamacio=GETDATE(), Enviat={0}, Missatge=@missatge WHERE Id=@id",
                                                  If(CBool(oResposta.Enviat), "1", "0"))
                    Else
                        oCmd.CommandText = String.Format("UPDATE PAGAMENTS SET UltimaReclamacio=GETDATE(), Enviat={0}, Missatge=@missatge WHERE Id=@id",
                                                    If(CBool(oResposta.Enviat), "1", "0"))

                    End If
                    oCmd.Parameters.AddWithValue("@missatge", If(oResposta.Missatge, ""))
                    oCmd.Parameters.AddWithValue("@id", oResposta.idTransaccio)
                    oCmd.ExecuteNonQuery()
                Catch ex As Exception
                    bRet = False
                End Try
            Next

        Catch ex As Exception
            ' Reached when the loop itself fails, for instance when oLista is Nothing; an empty
            ' list returns True.
            Return False
        End Try

        Return bRet

    End Function


#End Region

#Region "Metodes comuns Sql"


    ''' <summary>
    ''' Creates the shared connection from My.Settings.cnn_str on first use and opens it whenever
    ''' its state is not Open; a failed Open throws to the caller rather than returning False.
    ''' </summary>
    Private Shared Function OpenConnection() As Boolean

        If oCnn Is Nothing Then
            oCnn = New SqlConnection(My.Settings.cnn_str)
        End If
        If Not oCnn.State = ConnectionState.Open Then
            oCnn.Open()
        End If
        Return oCnn.State = ConnectionState.Open

    End Function

    ''' <summary>
    ''' Each call returns a new command bound to the shared connection, so parameters never carry
    ''' over between operations.
    ''' </summary>
    Private Shared Function GetCommand() As SqlCommand
        If OpenConnection() Then
            Return New SqlCommand("", oCnn)
        Else
            Return Nothing
        End If
    End Function


    ''' <summary>
    ''' Returns an empty table rather than Nothing when the connection is not open, and lets query
    ''' errors propagate to the caller's Try.
    ''' </summary>
    Private Shared Function GetTable(ByVal sqlText As String) As DataTable

        Dim dt As New DataTable
        If OpenConnection() Then
            Dim oAdap As New SqlDataAdapter(sqlText, oCnn)
            oAdap.Fill(dt)

        End If

        Return dt

    End Function

    ''' <summary>
    ''' Returns the first column of the first row, or Nothing when the query returns no rows.
    ''' </summary>
    Private Shared Function ExecuteScalar(ByVal sqlText As String) As Object
        Dim oCmd As SqlCommand = GetCommand()
        oCmd.CommandText = sqlText
        Return oCmd.ExecuteScalar

    End Function

    ''' <summary>
    ''' Returns the affected row count; SetConfiguracioReminder uses it for its delete.
    ''' </summary>
    Private Shared Function ExecuteNonQuery(ByVal sqlText As String) As Integer
        Dim oCmd As SqlCommand = GetCommand()
        oCmd.CommandText = sqlText
        Return oCmd.ExecuteNonQuery

    End Function

#End Region

End Class
