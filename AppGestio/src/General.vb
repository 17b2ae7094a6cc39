Imports System.Data.Entity
Imports AppGestio.ModelLayer
Imports AppGestio.DataLayer
Imports AppGestio.My.Resources

''' <summary>
''' Groups every data operation of the application as shared functions over one shared context, so
''' callers never create or dispose a context. Each write ends in SaveChanges, and the overloaded
''' Actualitza functions pick the entity set by the argument's type.
''' </summary>
Public Class General

#Region "Declaracions"
    ''' <summary>
    ''' Shared by all methods for the life of the process. Entities loaded by one call stay tracked
    ''' for the next, and any SaveChanges writes every pending change in the context, not only the
    ''' changes made by the calling method.
    ''' </summary>
    Public Shared ctx As New ServiceWCFContext

#End Region

    ''' <summary>
    ''' Finds the user named Usuari.NomUsuari whose password is Usuari.Contrassenya; on a match Usuari becomes
    ''' the stored user.
    ''' </summary>
    Public Shared Function Login(ByRef Usuari As Usuari) As Boolean
        ' The name lookup through GetUsuariByName ignores case, but the password comparison with
        ' <> is an ordinal, case-sensitive string comparison.
        Dim usu As Usuari = GetUsuariByName(Usuari.NomUsuari)
        ' A missing user and a wrong password both give False and leave the caller's Usuari
        ' untouched, so the caller cannot tell the two cases apart.
        If usu Is Nothing OrElse usu.Contrassenya <> Usuari.Contrassenya Then Return False
        ' ByRef replaces the caller's object with the tracked entity, so the caller then holds the
        ' stored Id, Tipus and other fields rather than only the name and password it sent.
        Usuari = usu
        Return True
    End Function

#Region "Usuaris"
    ''' <summary>
    ''' Filtering and sorting run in the database. orden picks the sort key by a case-insensitive
    ''' name such as "nom_desc"; an unknown, empty or Nothing value sorts by UsuariId ascending.
    ''' </summary>
    Public Shared Function GetUsuarisList(orden As String, filtronombre As String) As List(Of Usuari)
        Dim query As IQueryable(Of Usuari)
        Dim llista As List(Of Usuari)
        Try
            query = (From u In ctx.USUARIS
                    Select u)


            If (orden Is Nothing) Then
                orden = ""
            End If

            ' Case-insensitive substring match on Nom only, and an empty or Nothing filter returns
            ' all users. For filtronombre "AN", a user named "Joan" matches.
            If (Not String.IsNullOrEmpty(filtronombre)) Then
                query = query.Where(Function(x) x.Nom.ToLower().Contains(filtronombre.ToLower))
            End If


            Select Case orden.ToLower
                Case "id_desc"
                    query = query.OrderByDescending(Function(c) c.UsuariId)
                Case "nom"
                    query = query.OrderBy(Function(c) c.Nom)
                Case "nom_desc"
                    query = query.OrderByDescending(Function(c) c.Nom)
                Case "dataalta"
                    query = query.OrderBy(Function(c) c.DataAlta)
                Case "dataalta_desc"
                    query = query.OrderByDescending(Function(c) c.DataAlta)
                Case Else
                    query = query.OrderBy(Function(c) c.UsuariId)
            End Select

            ' The query only runs here, so database errors are raised inside the Try.
            llista = query.ToList()
        Catch ex As Exception
            ' Any failure, such as a lost connection, yields an empty list instead of an
            ' exception, so callers see the same result as "no matches".
            llista = New List(Of Usuari)
        End Try
        Return llista
    End Function
    Public Shared Function GetUsuariById(usuariID As Long) As Usuari
        Return ctx.USUARIS.FirstOrDefault(Function(x) x.UsuariId = usuariID)
    End Function

    Public Shared Function GetUsuariByName(UserName As String) As Usuari
        ' Compares lowercased names, so "Admin" and "admin" find the same row. If several rows
        ' differ only in case, FirstOrDefault returns whichever the database yields first.
        Return ctx.USUARIS.FirstOrDefault(Function(x) x.NomUsuari.ToLower() = UserName.ToLower())
    End Function
    ''' <summary>
    ''' An Id below zero marks a user that is not stored yet, and the object is added as it is.
    ''' Otherwise the stored row with that Id is updated through FromObject, or the object is added
    ''' when no row has that Id. The function always returns True, and a failing SaveChanges throws
    ''' instead.
    ''' </summary>
    Public Shared Function Actualitza(usuari As Usuari) As Boolean
        If (usuari.UsuariId < 0) Then
            ctx.USUARIS.Add(usuari)
        Else
            Dim curUsuari As Usuari
            curUsuari = ctx.USUARIS.FirstOrDefault(Function(x) x.UsuariId = usuari.UsuariId)
            If (curUsuari Is Nothing) Then
                ctx.USUARIS.Add(usuari)
            Else
                ' The tracked row, not the incoming instance, is what SaveChanges writes, so the
                ' incoming object stays detached.
                curUsuari.FromObject(usuari)
            End If
        End If
        ctx.SaveChanges()
        Return True
    End Function
    ''' <summary>
    ''' Returns True whether or not a user with that Id existed.
    ''' </summary>
    Public Shared Function EliminarUsuari(usuariId As Int32) As Boolean
        Dim u As Usuari
        u = ctx.USUARIS.FirstOrDefault(Function(x) x.UsuariId = usuariId)
        If u IsNot Nothing Then
            ctx.USUARIS.Remove(u)
            ctx.SaveChanges()
        End If
        Return True
    End Function
    ''' <summary>
    ''' Any failure is caught and reported as False. This includes an unknown name, where usu is
    ''' Nothing and the property access throws.
    ''' </summary>
    Public Shared Function IsAdmin(UserName As String) As Boolean
        Dim usu As Usuari

        Try
            usu = GetUsuariByName(UserName)
            ' The names "administrador" and "admin", in any case, count as administrators whatever
            ' Tipus holds.
            If usu.NomUsuari.ToLower = "administrador" OrElse usu.NomUsuari.ToLower = "admin" Then
                Return True
            End If
            ' A user with no Tipus set is never an administrator unless the name matched above.
            If (usu.Tipus.HasValue) Then
                Return (usu.Tipus.Value = EnumTipusUsuari.Administrador)
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Unlike IsAdmin, only Tipus is checked here, so a user named "admin" whose Tipus is not
    ''' Administrador does not count. With no users at all, the filtered count is skipped and the
    ''' answer is False.
    ''' </summary>
    Public Shared Function ExistsAdmin() As Boolean
        If ctx.USUARIS.Count = 0 Then Return False
        Return (ctx.USUARIS.Where(Function(u) u.Tipus = EnumTipusUsuari.Administrador).Count > 0)
    End Function
#End Region

#Region "Clients"
    ''' <summary>
    ''' Same pattern as GetUsuarisList, but the filter also searches NIF and the extra sort keys
    ''' "nif" and "nif_desc" are accepted. Errors give an empty list.
    ''' </summary>
    Public Shared Function GetClientsList(orden As String, filtronombre As String) As List(Of Client)
        Dim query As IQueryable(Of Client)
        Dim llista As List(Of Client)
        Try
            query = (From c In ctx.CLIENTS
                    Select c)

            If (orden Is Nothing) Then
                orden = ""
            End If

            If (Not String.IsNullOrEmpty(filtronombre)) Then
                ' Or acts here as a logical OR inside the database query. A client matches when
                ' the text appears in either Nom or NIF, ignoring case.
                query = query.Where(Function(x) x.Nom.ToLower().Contains(filtronombre.ToLower) Or x.NIF.ToLower.Contains(filtronombre.ToLower))
            End If

            Select Case orden.ToLower
                Case "id_desc"
                    query = query.OrderByDescending(Function(c) c.ClientId)
                Case "nom"
                    query = query.OrderBy(Function(c) c.Nom)
                Case "nom_desc"
                    query = query.OrderByDescending(Function(c) c.Nom)
                Case "nif"
                    query = query.OrderBy(Function(c) c.NIF)
                Case "nif_desc"
                    query = query.OrderByDescending(Function(c) c.NIF)
                Case Else
                    query = query.OrderBy(Function(c) c.ClientId)
            End Select

            llista = query.ToList()
        Catch ex As Exception
            llista = New List(Of Client)
        End Try
        Return llista
    End Function
    Public Shared Function GetClientById(clientID As Long) As Client
        ' Find checks the entities already tracked by the shared context before querying, so it
        ' can return an object that has unsaved changes.
        Return ctx.CLIENTS.Find(clientID)
    End Function
    ''' <summary>
    ''' Ids of zero or below count as new here, whereas the user overload treats only negative Ids
    ''' as new. An existing client is updated in place and explicitly flagged Modified, so every
    ''' column is written.
    ''' </summary>
    Public Shared Function Actualitza(client As Client) As Boolean
        Dim cli As Client
        If (client.ClientId <= 0) Then
            cli = client
            ctx.CLIENTS.Add(cli)
        Else
            cli = ctx.CLIENTS.Find(client.ClientId)
            If (cli Is Nothing) Then
                cli = client
                ctx.CLIENTS.Add(cli)
            Else
                cli.FromObject(client)
                ctx.Entry(cli).State = EntityState.Modified
            End If
        End If
        ctx.SaveChanges()
        Return True
    End Function
    ''' <summary>
    ''' Returns False when no client has that Id, unlike EliminarUsuari, which always returns True.
    ''' </summary>
    Public Shared Function EliminarClient(clientId As Long) As Boolean
        Dim u As Client
        u = ctx.CLIENTS.FirstOrDefault(Function(x) x.ClientId = clientId)
        If u IsNot Nothing Then
            ctx.CLIENTS.Remove(u)
            ctx.SaveChanges()
            Return True
        Else
            Return False
        End If
    End Function
#End Region

#Region "Pressupostos"
    ''' <summary>
    ''' The next budget number is the current maximum plus one, or 1 for an empty table. For
    ''' example, stored ids 1, 2 and 5 give 6, and gaps are never reused.
    ''' </summary>
    Friend Shared Function GetNewIdPressupost() As Long
        If ctx.PRESSUPOSTOS.Count = 0 Then
            Return 1
        Else
            Return ctx.PRESSUPOSTOS.Select(Function(x) x.PressupostId).Max + 1
        End If
    End Function

    ''' <summary>
    ''' Filters on the stored state, and the whole matching set is loaded into memory.
    ''' </summary>
    Public Shared Function GetpressupostosByEstat(estat As EnumEstatsPressupost) As List(Of Pressupost)
        Return ctx.PRESSUPOSTOS.Where(Function(x) x.EstatPressupost = estat).ToList
    End Function
    Public Shared Function GetpressupostosList(idClient As Int32) As List(Of Pressupost)
        ' Budgets without a client are skipped by the IsNot Nothing test before the ClientId
        ' comparison.
        Return ctx.PRESSUPOSTOS.Where(Function(x) x.Client IsNot Nothing AndAlso x.Client.ClientId = idClient).ToList
    End Function

    Public Shared Function GetPressupostById(pressupostID As Long) As Pressupost
        Return ctx.PRESSUPOSTOS.FirstOrDefault(Function(x) x.PressupostId = pressupostID)
    End Function

    ''' <summary>
    ''' Appends one empty line, with quantity 1 and price 0, to a budget and saves it. A budget with
    ''' a negative Id is first stored by Actualitza so the line can carry its real Id. Returns False
    ''' on Nothing input, on a failed save or on any exception.
    ''' </summary>
    Public Shared Function PressupostAddLinea(pressupost As Pressupost) As Boolean
        Try
            Dim maxLinia As Integer = 1
            If (pressupost Is Nothing) Then
                Return False
            End If

            ' un pressupost nou (id negatiu) encara no és a la base de dades: es desa a continuació
            pressupost = If(GetPressupostById(pressupost.PressupostId), pressupost)

            ' A budget with no line collection gets an empty one, and its first line is number 1.
            If (pressupost.LiniesPressupost Is Nothing) Then
                pressupost.LiniesPressupost = New List(Of PressupostLin)
            ElseIf (pressupost.LiniesPressupost.Count > 0) Then
                maxLinia = pressupost.LiniesPressupost.Select(Function(x) x.Linia).Max + 1
            End If
            ' Saving first replaces the negative Id with the number from GetNewIdPressupost, and
            ' the new line's PressupostId must match that number.
            If pressupost.PressupostId < 0 Then
                If Not Actualitza(pressupost) Then Return False
            End If
            pressupost.LiniesPressupost.Add(New PressupostLin With {.Linia = maxLinia, .PressupostId = pressupost.PressupostId, .Pressupost = pressupost, .Quantitat = 1, .Preu = 0})

            If Not Actualitza(pressupost) Then Return False

            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' A negative Id and an Id not found in the table both get a fresh number from
    ''' GetNewIdPressupost, so a caller's chosen positive Id can be discarded. The object is changed
    ''' in place, so the caller sees the assigned Id. Any exception, including one from SaveChanges,
    ''' is returned as False.
    ''' </summary>
    Public Shared Function Actualitza(pressupost As Pressupost) As Boolean
        Try
            If (pressupost.PressupostId < 0) Then
                pressupost.PressupostId = GetNewIdPressupost()
                ' A new budget whose ClientId matches no client is attached to the first client
                ' the query returns. With no clients at all, FirstOrDefault gives 0.
                If ctx.CLIENTS.Find(pressupost.ClientId) Is Nothing Then pressupost.ClientId = ctx.CLIENTS.Select(Function(c) c.ClientId).FirstOrDefault
                ctx.PRESSUPOSTOS.Add(pressupost)
            Else
                Dim curPressupost As Pressupost
                curPressupost = ctx.PRESSUPOSTOS.FirstOrDefault(Function(x) x.PressupostId = pressupost.PressupostId)
                If (curPressupost Is Nothing) Then
                    pressupost.PressupostId = GetNewIdPressupost()
                    ctx.PRESSUPOSTOS.Add(pressupost)
                Else
                    curPressupost.FromObject(pressupost)
                End If
            End If
            ctx.SaveChanges()
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Adds or updates one line inside its stored budget. The budget with Lin.PressupostId must
    ''' exist, or the LiniesPressupost access throws.
    ''' </summary>
    Public Shared Function Actualitza(Lin As PressupostLin) As Boolean
        If (Lin Is Nothing) Then
            Return False
        End If
        Dim pressupost As Pressupost
        pressupost = GetPressupostById(Lin.PressupostId)
        Dim currentlin As PressupostLin
        currentlin = pressupost.LiniesPressupost.Where(Function(L) L.Linia = Lin.Linia).FirstOrDefault
        ' Linia -1 forces an insert. An unknown line number also inserts, but the given number is
        ' replaced by the next free one.
        If (Lin.Linia = -1) OrElse (currentlin Is Nothing) Then
            'cal afegir la linia
            Try
                Lin.Linia = pressupost.LiniesPressupost.Select(Function(L) L.Linia).Max + 1
            Catch ex As Exception
                Lin.Linia = 1
            End Try
            pressupost.LiniesPressupost.Add(Lin)
            ctx.Entry(pressupost).State = EntityState.Modified
        Else
            ' Only the article, quantity, price and VAT percentage are taken from Lin. Other line
            ' fields, such as the description, keep their stored values.
            currentlin.ArticleId = Lin.ArticleId
            currentlin.Quantitat = Lin.Quantitat
            currentlin.Preu = Lin.Preu
            currentlin.PercIVA = Lin.PercIVA
            ctx.Entry(pressupost).State = EntityState.Modified
        End If
        ctx.SaveChanges()
        Return True

    End Function

    ''' <summary>
    ''' Returns False when either the budget or the line is missing. Otherwise it returns the result
    ''' of removing the line from the budget's collection.
    ''' </summary>
    Public Shared Function EliminarLiniaPresupost(PressupostId As Long, Linia As Byte) As Boolean
        Dim lin As PressupostLin
        Dim ret As Boolean
        Dim p As Pressupost = GetPressupostById(PressupostId)
        If p Is Nothing Then
            Return False
        End If
        lin = p.LiniesPressupost.Where(Function(xlin) xlin.Linia = Linia).FirstOrDefault
        If lin Is Nothing Then
            Return False
        End If
        ret = p.LiniesPressupost.Remove(lin)
        ctx.Entry(p).State = EntityState.Modified
        ctx.SaveChanges()
        Return ret
    End Function

    ''' <summary>
    ''' Returns False when no budget has that Id.
    ''' </summary>
    Public Shared Function EliminarPressupost(pressupostId As Int32) As Boolean
        Dim u As Pressupost
        u = ctx.PRESSUPOSTOS.FirstOrDefault(Function(x) x.PressupostId = pressupostId)
        If u IsNot Nothing Then
            ctx.PRESSUPOSTOS.Remove(u)
            ctx.SaveChanges()
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Turns a budget in state Generat into a new client invoice in state Generada and marks the
    ''' budget Acceptat, saving both in one SaveChanges. An accepted budget, or one in any other
    ''' state, returns Nothing and nothing is saved. A missing budget throws at the Select Case.
    ''' </summary>
    Public Shared Function AcceptarPressupost(pressupostId As Int32) As FacturaCli
        Dim p As Pressupost
        Dim f As FacturaCli
        p = ctx.PRESSUPOSTOS.FirstOrDefault(Function(x) x.PressupostId = pressupostId)
        f = Nothing

        Select Case p.EstatPressupost
            Case EnumEstatsPressupost.Acceptat
                Return Nothing
            Case EnumEstatsPressupost.Generat
                f = New FacturaCli()
                ' The invoice number is taken before anything is saved, from the current maximum
                ' plus one.
                f.FacturaCliId = GetNewIdFactura()
                f.Data = Now()
                f.EstatFactura = EnumEstatsFactura.Generada
                f.Pressupost = p
                f.Client = p.Client
                f.Descripcio = p.Descripcio
                ' The payment method is always set to cash (Comptat) here, whatever the budget
                ' held.
                f.FormaPagament = EnumFormesPagament.Comptat
                ' NumVenciments travels with the invoice and later sets how many instalments
                ' FacturarFacturaClient creates.
                f.NumVenciments = p.NumVenciments
                f.PercDescompte = p.PercDescompte
                f.Usuari = p.Usuari
                f.LiniesFactura = New List(Of FacturaCliLin)
                For Each xPressLin In p.LiniesPressupost
                    ' Each budget line becomes an invoice line with the same line number and
                    ' amounts, and a Nothing description becomes an empty string.
                    f.LiniesFactura.Add(New FacturaCliLin With {.Article = xPressLin.Article, .ArticleId = xPressLin.ArticleId, .Descripcio = If(xPressLin.Descripcio Is Nothing, "", xPressLin.Descripcio), .FacturaCli = f, .FacturaCliId = f.FacturaCliId, .PercDescompte = xPressLin.PercDescompte, .PercIVA = xPressLin.PercIVA, .Preu = xPressLin.Preu, .Quantitat = xPressLin.Quantitat, .Unitats = xPressLin.Unitats, .Linia = xPressLin.Linia})
                Next
                ' The budget state and the new invoice are written by the same SaveChanges call
                ' below, which runs as one transaction, so either both reach the database or
                ' neither does.
                p.EstatPressupost = EnumEstatsPressupost.Acceptat
                ctx.Entry(p).State = EntityState.Modified

                ctx.FACTURES_CLI.Add(f)
                ctx.SaveChanges()
        End Select

        Return f
    End Function

#End Region

#Region "FacturesCli"
    ''' <summary>
    ''' Same max-plus-one numbering as GetNewIdPressupost, applied to client invoices.
    ''' </summary>
    Friend Shared Function GetNewIdFactura() As Long
        If ctx.FACTURES_CLI.Count = 0 Then
            Return 1
        Else
            Return ctx.FACTURES_CLI.Select(Function(x) x.FacturaCliId).Max + 1
        End If
    End Function

    Public Shared Function GetfacturesClientByEstat(estat As EnumEstatsFactura) As List(Of FacturaCli)
        Return ctx.FACTURES_CLI.Where(Function(x) x.EstatFactura = estat).ToList
    End Function
    Public Shared Function GetfacturesList(idClient As Int32) As List(Of FacturaCli)
        Return ctx.FACTURES_CLI.Where(Function(x) x.Client IsNot Nothing AndAlso x.Client.ClientId = idClient).ToList
    End Function
    ''' <summary>
    ''' Both bounds are whole days. DataFinal is moved to midnight of the next day and used as an
    ''' exclusive limit, so a range from 1 to 31 January includes invoices at any time on 31
    ''' January.
    ''' </summary>
    Public Shared Function GetfacturesList(DataInicial As Date, DataFinal As Date) As List(Of FacturaCli)
        Dim DataIni As Date = DataInicial.Date, DataFi As Date = DataFinal.Date.AddDays(1)
        Return ctx.FACTURES_CLI.Where(Function(x) x.Data >= DataIni AndAlso x.Data < DataFi).ToList
    End Function
    Public Shared Function GetFacturaCliById(facturaCliID As Long) As FacturaCli
        Return ctx.FACTURES_CLI.FirstOrDefault(Function(x) x.FacturaCliId = facturaCliID)

    End Function
    ''' <summary>
    ''' Negative or unknown Ids get a new number from GetNewIdFactura and the invoice is added. A
    ''' stored invoice is updated in place. The function always returns True, and save errors throw.
    ''' </summary>
    Public Shared Function Actualitza(factura As FacturaCli) As Boolean
        If (factura.FacturaCliId < 0) Then
            factura.FacturaCliId = GetNewIdFactura()
            ctx.FACTURES_CLI.Add(factura)
        Else
            Dim curFactura As FacturaCli
            curFactura = ctx.FACTURES_CLI.FirstOrDefault(Function(x) x.FacturaCliId = factura.FacturaCliId)
            If (curFactura Is Nothing) Then
                factura.FacturaCliId = GetNewIdFactura()
                ctx.FACTURES_CLI.Add(factura)
            Else
                curFactura.FromObject(factura)
            End If
        End If
        ctx.SaveChanges()
        Return True
    End Function
    Public Shared Function EliminarFactura(facturaId As Int32) As Boolean
        Dim u As FacturaCli
        u = ctx.FACTURES_CLI.FirstOrDefault(Function(x) x.FacturaCliId = facturaId)
        If u IsNot Nothing Then
            ctx.FACTURES_CLI.Remove(u)
            ctx.SaveChanges()
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Moves an invoice from Generada to Acceptada. In any other state, or for an unknown Id,
    ''' nothing changes. The invoice (or Nothing) is returned either way, so the caller can read its
    ''' current state.
    ''' </summary>
    Public Shared Function AcceptarFacturaClient(facturaId As Int32) As FacturaCli
        Dim f = ctx.FACTURES_CLI.FirstOrDefault(Function(x) x.FacturaCliId = facturaId)
        If f IsNot Nothing Then
            If f.EstatFactura = EnumEstatsFactura.Generada Then
                f.EstatFactura = EnumEstatsFactura.Acceptada
                ctx.SaveChanges()
            End If

        End If

        Return f
    End Function

    ''' <summary>
    ''' Turns an Acceptada invoice into Facturada and creates its instalments (Cobraments), one per
    ''' month starting on the invoice date. Invoices in any other state are left unchanged.
    ''' </summary>
    Public Shared Function FacturarFacturaClient(facturaId As Int32) As FacturaCli
        Dim f = ctx.FACTURES_CLI.FirstOrDefault(Function(x) x.FacturaCliId = facturaId)
        If f IsNot Nothing Then
            If f.EstatFactura = EnumEstatsFactura.Acceptada Then
                ' Any instalments already in the collection are replaced by the new list.
                f.Cobraments = New List(Of Cobrament)
                Dim ValCobramentAnterior As Double = 0
                Dim ValCobrament As Double
                ' Zero instalments is treated as one, so the whole amount falls due on the invoice
                ' date.
                If f.NumVenciments = 0 Then
                    f.NumVenciments = 1
                End If
                For i As Int32 = 1 To f.NumVenciments
                    If (i < f.NumVenciments) Then
                        ' Every instalment but the last is the amount in cents divided by the
                        ' count with integer division, then turned back into units. The last
                        ' instalment takes the remainder, so the total equals Import. For 100 over
                        ' 3: 10000 \ 3 = 3333, giving 33.33, 33.33 and 100 - 66.66 = 33.34.
                        ValCobrament = (f.Import * 100 \ f.NumVenciments) / 100
                        ValCobramentAnterior += ValCobrament
                    Else
                        ValCobrament = f.Import - ValCobramentAnterior
                    End If
                    ' AddMonths keeps the day where it can and otherwise clamps to the month's
                    ' end. An invoice dated 31 January gets its second due date on the last day of
                    ' February.
                    Dim data As Date = f.Data.AddMonths(i - 1)
                    ' Rebuilding the date from year, month and day drops the time of day, so due
                    ' dates fall at midnight.
                    data = DateSerial(data.Year, data.Month, data.Day)
                    ' Each instalment starts as NoCobrat, numbered 1 to NumVenciments, with
                    ' UltimaReclamacio at Date.MinValue. f.Client must be loaded because its
                    ' ClientId is read.
                    Dim cob As Cobrament = New Cobrament With {.Client = f.Client, .ClientId = f.Client.ClientId, .DataFactura = f.Data, .DataVenciment = data, .UltimaReclamacio = Date.MinValue, .Estat = EnumEstatsTransaccio.NoCobrat, .FacturaCli = f, .FacturaCliId = f.FacturaCliId, .FormaPagament = f.FormaPagament, .Numero = i, .Import = ValCobrament}
                    f.Cobraments.Add(cob)
                Next
                f.EstatFactura = EnumEstatsFactura.Facturada
                ctx.SaveChanges()
            End If
        End If
        Return f
    End Function

    ''' <summary>
    ''' Steps an invoice back one state. Acceptada returns to Generada, and Facturada returns to
    ''' Acceptada after its instalments are deleted. Other states and unknown Ids are left as they
    ''' are.
    ''' </summary>
    Public Shared Function AnularFacturaClient(facturaId As Int32) As FacturaCli
        Dim f = ctx.FACTURES_CLI.FirstOrDefault(Function(x) x.FacturaCliId = facturaId)
        If f IsNot Nothing Then
            If f.EstatFactura = EnumEstatsFactura.Acceptada Then
                f.EstatFactura = EnumEstatsFactura.Generada
                ctx.SaveChanges()
            ElseIf f.EstatFactura = EnumEstatsFactura.Facturada Then
                If f.Cobraments IsNot Nothing Then
                    ' The instalments are first copied to a separate list because removing an
                    ' entity from the context can also take it out of f.Cobraments, which would
                    ' break a loop over that collection.
                    Dim cobraments = New List(Of Cobrament)
                    For Each cob As Cobrament In f.Cobraments
                        cobraments.Add(cob)
                    Next
                    For Each cob As Cobrament In cobraments
                        ctx.COBRAMENTS.Remove(cob)
                    Next
                End If
                f.Cobraments = New List(Of Cobrament)
                f.EstatFactura = EnumEstatsFactura.Acceptada
                ctx.SaveChanges()
            End If

        End If
        Return f
    End Function
#End Region

#Region "Cobraments"
    ''' <summary>
    ''' Returns instalments whose due date falls in the whole-day range. An estat of 255 means any
    ''' state and a clientId of -1 means any client; each filter is added to the query only when
    ''' set.
    ''' </summary>
    Public Shared Function GetcobramentsList(DataInicial As Date, DataFinal As Date, Optional estat As EnumEstatsTransaccio = 255, Optional clientId As Int32 = -1) As List(Of Cobrament)
        Dim DataIni As Date = DataInicial.Date, DataFi As Date = DataFinal.Date.AddDays(1)
        Dim query = ctx.COBRAMENTS.Where(Function(x) x.DataVenciment >= DataIni AndAlso x.DataVenciment < DataFi)
        If estat <> 255 Then
            query = query.Where(Function(x) x.Estat = estat)
        End If
        If clientId <> -1 Then
            query = query.Where(Function(x) x.ClientId = clientId)
        End If

        Return query.ToList
    End Function

    ''' <summary>
    ''' Negative or unknown Ids are added and stored ones are updated in place. Unlike invoices, no
    ''' Id is generated here.
    ''' </summary>
    Public Shared Function Actualitza(cobrament As Cobrament) As Boolean
        If (cobrament.Id < 0) Then
            ctx.COBRAMENTS.Add(cobrament)
        Else
            Dim curCobrament As Cobrament
            curCobrament = ctx.COBRAMENTS.FirstOrDefault(Function(x) x.Id = cobrament.Id)
            If (curCobrament Is Nothing) Then
                ctx.COBRAMENTS.Add(cobrament)
            Else
                curCobrament.FromObject(cobrament)
            End If
        End If
        ctx.SaveChanges()
        Return True
    End Function

    Public Shared Function GetCobramentsById(cobramentID As Long) As Cobrament
        Return ctx.COBRAMENTS.FirstOrDefault(Function(x) x.Id = cobramentID)
    End Function

    Public Shared Function EliminarCobrament(cobramentId As Int32) As Boolean
        Dim u As Cobrament
        u = ctx.COBRAMENTS.FirstOrDefault(Function(x) x.Id = cobramentId)
        If u IsNot Nothing Then
            ctx.COBRAMENTS.Remove(u)
            ctx.SaveChanges()
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Marks one instalment as collected and recomputes its invoice's state: Cobrada when no
    ''' NoCobrat instalment is left, otherwise CobradaParcialment. With three instalments, paying
    ''' the first leaves two unpaid, so the invoice becomes CobradaParcialment.
    ''' </summary>
    Public Shared Function ProcessarCobrament(cobramentId As Int32) As Cobrament
        Dim c As Cobrament
        c = ctx.COBRAMENTS.FirstOrDefault(Function(x) x.Id = cobramentId)
        If c IsNot Nothing Then
            c.Estat = EnumEstatsTransaccio.Cobrat
            ' The count runs over the invoice's collection, which holds c itself, so c's new state
            ' is already counted.
            If c.FacturaCli.Cobraments.Where(Function(x) x.Estat = EnumEstatsTransaccio.NoCobrat).Count = 0 Then
                c.FacturaCli.EstatFactura = EnumEstatsFactura.Cobrada
            Else
                c.FacturaCli.EstatFactura = EnumEstatsFactura.CobradaParcialment
            End If
            ctx.SaveChanges()
        End If
        Return c
    End Function

    ''' <summary>
    ''' The reverse of ProcessarCobrament. Once no instalment is Cobrat the invoice returns to
    ''' Facturada; otherwise it is set to CobradaParcialment.
    ''' </summary>
    Public Shared Function CancelarCobrament(cobramentId As Int32) As Cobrament
        Dim c As Cobrament
        c = ctx.COBRAMENTS.FirstOrDefault(Function(x) x.Id = cobramentId)
        If c IsNot Nothing Then
            c.Estat = EnumEstatsTransaccio.NoCobrat
            If c.FacturaCli.Cobraments.Where(Function(x) x.Estat = EnumEstatsTransaccio.Cobrat).Count = 0 Then
                c.FacturaCli.EstatFactura = EnumEstatsFactura.Facturada
            Else
                c.FacturaCli.EstatFactura = EnumEstatsFactura.CobradaParcialment
            End If
            ctx.SaveChanges()
        End If
        Return c
    End Function

#End Region

#Region "Proveidor"

    ''' <summary>
    ''' Same filtering and sorting as GetClientsList, applied to suppliers. Errors give an empty
    ''' list.
    ''' </summary>
    Public Shared Function GetProveidorList(orden As String, filtronombre As String) As List(Of Proveidor)
        Dim query As IQueryable(Of Proveidor)
        Dim llista As List(Of Proveidor)
        Try
            query = (From c In ctx.PROVEIDORS
                    Select c)

            If (orden Is Nothing) Then
                orden = ""
            End If

            If (Not String.IsNullOrEmpty(filtronombre)) Then
                query = query.Where(Function(x) x.Nom.ToLower().Contains(filtronombre.ToLower) Or x.NIF.ToLower.Contains(filtronombre.ToLower))
            End If

            Select Case orden.ToLower
                Case "id_desc"
                    query = query.OrderByDescending(Function(c) c.ProveidorId)
                Case "nom"
                    query = query.OrderBy(Function(c) c.Nom)
                Case "nom_desc"
                    query = query.OrderByDescending(Function(c) c.Nom)
                Case "nif"
                    query = query.OrderBy(Function(c) c.NIF)
                Case "nif_desc"
                    query = query.OrderByDescending(Function(c) c.NIF)
                Case Else
                    query = query.OrderBy(Function(c) c.ProveidorId)
            End Select

            llista = query.ToList()
        Catch ex As Exception
            llista = New List(Of Proveidor)
        End Try
        Return llista
    End Function

    Public Shared Function GetProveidorById(proveidorID As Long) As Proveidor
        Return ctx.PROVEIDORS.Find(proveidorID)
    End Function

    ''' <summary>
    ''' Ids of zero or below are added as new. Otherwise the tracked supplier is updated, or the
    ''' object is added when no supplier has that Id.
    ''' </summary>
    Public Shared Function Actualitza(proveidor As Proveidor) As Boolean
        Dim proveidorActualitzat As Proveidor
        If (proveidor.ProveidorId <= 0) Then
            proveidorActualitzat = proveidor
            ctx.PROVEIDORS.Add(proveidorActualitzat)
        Else
            proveidorActualitzat = ctx.PROVEIDORS.Find(proveidor.ProveidorId)
            If (proveidorActualitzat Is Nothing) Then
                proveidorActualitzat = proveidor
                ctx.PROVEIDORS.Add(proveidorActualitzat)
            Else
                proveidorActualitzat.FromObject(proveidor)
            End If
            ctx.Entry(proveidorActualitzat).State = EntityState.Modified
        End If
        ctx.SaveChanges()
        Return True
    End Function

    Public Shared Function EliminarPRoveidor(proveidorId As Int32) As Boolean
        Dim u As Proveidor
        u = ctx.PROVEIDORS.FirstOrDefault(Function(x) x.ProveidorId = proveidorId)
        If u IsNot Nothing Then
            ctx.PROVEIDORS.Remove(u)
            ctx.SaveChanges()
            Return True
        Else
            Return False
        End If
    End Function

#End Region

#Region "FacturesPro"
    ''' <summary>
    ''' Max-plus-one numbering over supplier invoices, or 1 when the table is empty.
    ''' </summary>
    Friend Shared Function GetNewIdFacturaPro() As Long
        If ctx.FACTURES_PRO.Count = 0 Then
            Return 1
        Else
            Return ctx.FACTURES_PRO.Select(Function(x) x.FacturaProId).Max + 1
        End If
    End Function

    Public Shared Function GetfacturesProByEstat(estat As EnumEstatsFactura) As List(Of FacturaPro)
        Return ctx.FACTURES_PRO.Where(Function(x) x.EstatFactura = estat).ToList
    End Function
    Public Shared Function GetfacturesProList(idProveidor As Int32) As List(Of FacturaPro)
        Return ctx.FACTURES_PRO.Where(Function(x) x.Proveidor IsNot Nothing AndAlso x.Proveidor.ProveidorId = idProveidor).ToList
    End Function
    ''' <summary>
    ''' Same whole-day range rule as the client invoice overload.
    ''' </summary>
    Public Shared Function GetfacturesProList(DataInicial As Date, DataFinal As Date) As List(Of FacturaPro)
        Dim DataIni As Date = DataInicial.Date, DataFi As Date = DataFinal.Date.AddDays(1)
        Return ctx.FACTURES_PRO.Where(Function(x) x.Data >= DataIni AndAlso x.Data < DataFi).ToList
    End Function
    Public Shared Function GetFacturaProById(facturaProID As Long) As FacturaPro
        Return ctx.FACTURES_PRO.FirstOrDefault(Function(x) x.FacturaProId = facturaProID)

    End Function
    ''' <summary>
    ''' A new supplier invoice (negative or unknown Id) gets a number and is tied to the supplier
    ''' with ProveidorId, or to the first supplier found when that Id matches none; at least one
    ''' supplier must exist. A stored invoice is updated in place and flagged Modified.
    ''' </summary>
    Public Shared Function Actualitza(factura As FacturaPro) As Boolean
        If (factura.FacturaProId < 0) Then
            factura.FacturaProId = GetNewIdFacturaPro()
            factura.Proveidor = If(ctx.PROVEIDORS.Find(factura.ProveidorId), ctx.PROVEIDORS.FirstOrDefault())
            ' ProveidorId is rewritten from the resolved supplier, so the key and the navigation
            ' property agree.
            factura.ProveidorId = factura.Proveidor.ProveidorId
            ctx.FACTURES_PRO.Add(factura)
        Else
            Dim curFactura As FacturaPro
            curFactura = ctx.FACTURES_PRO.FirstOrDefault(Function(x) x.FacturaProId = factura.FacturaProId)
            If (curFactura Is Nothing) Then
                factura.FacturaProId = GetNewIdFacturaPro()
                factura.Proveidor = If(ctx.PROVEIDORS.Find(factura.ProveidorId), ctx.PROVEIDORS.FirstOrDefault())
                factura.ProveidorId = factura.Proveidor.ProveidorId
                ctx.FACTURES_PRO.Add(factura)
            Else
                curFactura.FromObject(factura)
                ctx.Entry(curFactura).State = EntityState.Modified
            End If
        End If
        ctx.SaveChanges()
        Return True
    End Function

    ''' <summary>
    ''' Same add-or-update rules as the budget line overload. Linia -1 or an unknown number appends
    ''' with the next number (1 when the invoice has no lines); otherwise only the article,
    ''' quantity, price and VAT are updated. The invoice with Lin.FacturaProId must exist.
    ''' </summary>
    Public Shared Function Actualitza(Lin As FacturaProLin) As Boolean
        If (Lin Is Nothing) Then
            Return False
        End If
        Dim Fac As FacturaPro
        Fac = GetFacturaProById(Lin.FacturaProId)
        Dim currentlin As FacturaProLin
        currentlin = Fac.LiniesFactura.Where(Function(L) L.Linia = Lin.Linia).FirstOrDefault
        If (Lin.Linia = -1) OrElse (currentlin Is Nothing) Then
            'cal afegir la linia
            Try
                Lin.Linia = Fac.LiniesFactura.Select(Function(L) L.Linia).Max + 1
            Catch ex As Exception
                Lin.Linia = 1
            End Try
            Fac.LiniesFactura.Add(Lin)
            ctx.Entry(Fac).State = EntityState.Modified
        Else
            currentlin.ArticleId = Lin.ArticleId
            currentlin.Quantitat = Lin.Quantitat
            currentlin.Preu = Lin.Preu
            currentlin.PercIVA = Lin.PercIVA
            ctx.Entry(Fac).State = EntityState.Modified
        End If
        ctx.SaveChanges()
        Return True

    End Function
    Public Shared Function EliminarFacturaPro(facturaId As Int64) As Boolean
        Dim u As FacturaPro
        u = ctx.FACTURES_PRO.FirstOrDefault(Function(x) x.FacturaProId = facturaId)
        If u IsNot Nothing Then
            ctx.FACTURES_PRO.Remove(u)
            ctx.SaveChanges()
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Returns False when the invoice or the line is missing. Otherwise it returns the result of
    ''' removing the line from the invoice's collection.
    ''' </summary>
    Public Shared Function EliminarLiniaFacturaPro(FacturaProId As Long, Linia As Byte) As Boolean
        Dim lin As FacturaProLin
        Dim ret As Boolean
        Dim f = GetFacturaProById(FacturaProId)
        If f Is Nothing Then
            Return False
        End If
        lin = f.LiniesFactura.Where(Function(xlin) xlin.Linia = Linia).FirstOrDefault
        If lin Is Nothing Then
            Return False
        End If
        ret = f.LiniesFactura.Remove(lin)
        ctx.Entry(f).State = EntityState.Modified
        ctx.SaveChanges()
        Return ret
    End Function

    ''' <summary>
    ''' Supplier invoices go straight from Generada to Facturada, with no Acceptada step. One
    ''' Pagament is created per month, using the same split as client instalments: 100 over 3 gives
    ''' 33.33, 33.33 and 33.34.
    ''' </summary>
    Public Shared Function FacturarFacturaPro(facturaId As Int64) As FacturaPro
        Dim f = ctx.FACTURES_PRO.FirstOrDefault(Function(x) x.FacturaProId = facturaId)
        If f IsNot Nothing Then
            If (f.EstatFactura = EnumEstatsFacturaPro.Generada) Then
                f.Pagaments = New List(Of Pagament)
                Dim ValPagamentAnterior As Double = 0
                Dim ValPagament As Double
                If f.NumVenciments = 0 Then
                    f.NumVenciments = 1
                End If
                For i As Int32 = 1 To f.NumVenciments
                    If (i < f.NumVenciments) Then
                        ValPagament = (f.Import * 100 \ f.NumVenciments) / 100
                        ValPagamentAnterior += ValPagament
                    Else
                        ValPagament = f.Import - ValPagamentAnterior
                    End If
                    Dim data As Date = f.Data.AddMonths(i - 1)
                    data = DateSerial(data.Year, data.Month, data.Day)
                    ' Payments start as NoCobrat, from the same transaction state enum that client
                    ' instalments use.
                    f.Pagaments.Add(New Pagament With {.Proveidor = f.Proveidor, .ProveidorId = f.ProveidorId, .DataFactura = f.Data, .DataVenciment = data, .UltimaReclamacio = Date.MinValue, .Estat = EnumEstatsTransaccio.NoCobrat, .FacturaPro = f, .FacturaProId = f.FacturaProId, .FormaPagament = f.FormaPagament, .Numero = i, .Import = ValPagament})
                Next
                f.EstatFactura = EnumEstatsFacturaPro.Facturada
                ctx.Entry(f).State = EntityState.Modified
                ctx.SaveChanges()
            End If
        End If
        Return f
    End Function

    ''' <summary>
    ''' Only a Facturada invoice is undone: its payments are deleted and it returns to Generada.
    ''' ToList takes a snapshot, so RemoveRange does not enumerate the collection it changes.
    ''' </summary>
    Public Shared Function AnularFacturaPro(facturaId As Int64) As FacturaPro
        Dim f = ctx.FACTURES_PRO.FirstOrDefault(Function(x) x.FacturaProId = facturaId)
        If f IsNot Nothing Then
            If f.EstatFactura = EnumEstatsFacturaPro.Facturada Then
                If f.Pagaments IsNot Nothing Then
                    ctx.PAGAMENTS.RemoveRange(f.Pagaments.ToList())
                End If
                f.EstatFactura = EnumEstatsFacturaPro.Generada
                ctx.SaveChanges()
            End If

        End If
        Return f
    End Function
#End Region

#Region "Documents"
    ''' <summary>
    ''' On success, fills dades with the decrypted and decompressed file content and tipus with its
    ''' content type. For an unknown Id it returns False and leaves both ByRef arguments as they
    ''' were.
    ''' </summary>
    Public Shared Function ObtenirDadesFile(id As Int64, ByRef dades As Byte(), ByRef tipus As String) As Boolean
        Dim d As Document = ctx.DOCUMENTS.FirstOrDefault(Function(x) x.Id = id)
        If d Is Nothing Then
            Return False
        Else
            Dim vector As Byte()
            ' The IV and key are rebuilt from fixed strings on every call, so they must stay
            ' identical to the ones used when the file was stored.
            vector = CompressionUtilites.StringAsciiToBytes("<encryption-iv>", -1)
            Dim key As Byte() = CompressionUtilites.MD5HashToByte("<encryption-key>")
            Dim datos As String = d.dades
            ' Encoding.Default is the system's code page, so the stored string must turn back into
            ' exactly the bytes produced when it was written.
            dades = System.Text.Encoding.Default.GetBytes(datos)
            dades = CompressionUtilites.ZipDecryptAndDecompress(dades, vector, key)
            tipus = d.ContentType
            Return True
        End If
    End Function
    ''' <summary>
    ''' Accepting a document marks it Acceptat and creates a one-line supplier invoice for the
    ''' document's supplier and date. Both changes are written by one SaveChanges and the new
    ''' invoice is returned, or Nothing for an unknown Id.
    ''' </summary>
    Public Shared Function AcceptarFile(id As Int64) As FacturaPro
        Dim d = ctx.DOCUMENTS.FirstOrDefault(Function(x) x.Id = id)
        If d Is Nothing Then
            Return Nothing
        Else
            d.Estat = EnumEstatsDocument.Acceptat
            ctx.Entry(d).State = EntityState.Modified

            Dim factura As New FacturaPro
            With factura
                .ProveidorId = d.ProveidorId
                .Data = d.DataFactura
                .EsDespesa = False
                .Usuari = 0
                .FacturaProId = GetNewIdFacturaPro()
                ' The description is a resource text followed by the new invoice number.
                .Descripcio = Recursos.camps_factura & " " & .FacturaProId
            End With
            ' The document's Import is taken as VAT-inclusive at 21%, so the line price is the net
            ' amount: 121 / 1.21 = 100. Inside the initializer, .PercIVA reads the line's own
            ' value, already set to 21.
            factura.LiniesFactura.Add(New FacturaProLin With {.Descripcio = factura.Descripcio, .FacturaPro = factura, .FacturaProId = factura.FacturaProId, .Linia = 1, .PercDescompte = 0, .Quantitat = 1, .PercIVA = 21, .Preu = d.Import / (1.0 + .PercIVA / 100.0)})
            ctx.FACTURES_PRO.Add(factura)
            ctx.SaveChanges()
            Return factura
        End If
    End Function

    ''' <summary>
    ''' Stores the comment and sets the rejected state that requests an email only when enviarmail
    ''' is True. Returns False for an unknown Id.
    ''' </summary>
    Public Shared Function DenegarFile(id As Int64, comentario As String, enviarmail As Boolean) As Boolean
        Dim d As Document
        d = ctx.DOCUMENTS.FirstOrDefault(Function(x) x.Id = id)
        If d Is Nothing Then
            Return False
        End If
        d.Observacions = comentario
        If (enviarmail) Then
            d.Estat = EnumEstatsDocument.RebutjatEnviarEmail
        Else
            d.Estat = EnumEstatsDocument.Rebutjat
        End If
        ctx.SaveChanges()
        Return True
    End Function
#End Region


#Region "Pagaments"
    ''' <summary>
    ''' Same filters as GetcobramentsList, but estat defaults to NoCobrat, so by default only
    ''' pending payments are returned. Pass 255 to get every state.
    ''' </summary>
    Public Shared Function GetpagamentList(DataInicial As Date, DataFinal As Date, Optional estat As EnumEstatsTransaccio = EnumEstatsTransaccio.NoCobrat, Optional proveidorId As Int32 = -1) As List(Of Pagament)
        Dim DataIni As Date = DataInicial.Date, DataFi As Date = DataFinal.Date.AddDays(1)
        Dim query = ctx.PAGAMENTS.Where(Function(x) x.DataVenciment >= DataIni AndAlso x.DataVenciment < DataFi)
        If estat <> 255 Then
            query = query.Where(Function(x) x.Estat = estat)
        End If
        If proveidorId <> -1 Then
            query = query.Where(Function(x) x.ProveidorId = proveidorId)
        End If

        Return query.ToList
    End Function
    Public Shared Function GetPagamentById(pagamentID As Long) As Pagament
        Return ctx.PAGAMENTS.FirstOrDefault(Function(x) x.Id = pagamentID)
    End Function
    ''' <summary>
    ''' Negative or unknown Ids are added and stored ones are updated in place. The function always
    ''' returns True.
    ''' </summary>
    Public Shared Function Actualitza(pagament As Pagament) As Boolean
        If (pagament.Id < 0) Then
            ctx.PAGAMENTS.Add(pagament)
        Else
            Dim curPagament As Pagament
            curPagament = ctx.PAGAMENTS.FirstOrDefault(Function(x) x.Id = pagament.Id)
            If (curPagament Is Nothing) Then
                ctx.PAGAMENTS.Add(pagament)
            Else
                curPagament.FromObject(pagament)
            End If
        End If
        ctx.SaveChanges()
        Return True
    End Function
    Public Shared Function EliminarPagament(pagamentId As Int32) As Boolean
        Dim u As Pagament
        u = ctx.PAGAMENTS.FirstOrDefault(Function(x) x.Id = pagamentId)
        If u IsNot Nothing Then
            ctx.PAGAMENTS.Remove(u)
            ctx.SaveChanges()
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Marks the payment Cobrat. Unlike ProcessarCobrament, it does not recompute the supplier
    ''' invoice's state.
    ''' </summary>
    Public Shared Function ProcessarPagament(pagamentId As Int32) As Pagament
        Dim c As Pagament
        c = ctx.PAGAMENTS.FirstOrDefault(Function(x) x.Id = pagamentId)
        If c IsNot Nothing Then
            c.Estat = EnumEstatsTransaccio.Cobrat
            ctx.SaveChanges()
        End If
        Return c
    End Function

    ''' <summary>
    ''' Sets the payment back to NoCobrat, again without touching the invoice state.
    ''' </summary>
    Public Shared Function CancelarPagament(pagamentId As Int32) As Pagament
        Dim c As Pagament
        c = ctx.PAGAMENTS.FirstOrDefault(Function(x) x.Id = pagamentId)
        If c IsNot Nothing Then
            c.Estat = EnumEstatsTransaccio.NoCobrat
            ctx.SaveChanges()
        End If
        Return c
    End Function

#End Region

#Region "Articles"
    ''' <summary>
    ''' Filters on Nom only and sorts by id or name. An unknown or missing orden sorts by ArticleId,
    ''' and errors give an empty list.
    ''' </summary>
    Public Shared Function GetArticlesList(orden As String, filtronombre As String) As List(Of Article)
        Dim query As IQueryable(Of Article)
        Dim llista As List(Of Article)
        Try
            query = (From a In ctx.ARTICLES
                    Select a)

            If (orden Is Nothing) Then
                orden = ""
            End If

            If (Not String.IsNullOrEmpty(filtronombre)) Then
                query = query.Where(Function(x) x.Nom.ToLower().Contains(filtronombre.ToLower))
            End If

            Select Case orden.ToLower
                Case "id_desc"
                    query = query.OrderByDescending(Function(c) c.ArticleId)
                Case "nom"
                    query = query.OrderBy(Function(c) c.Nom)
                Case "nom_desc"
                    query = query.OrderByDescending(Function(c) c.Nom)
                Case Else
                    query = query.OrderBy(Function(c) c.ArticleId)
            End Select

            llista = query.ToList()
        Catch ex As Exception
            llista = New List(Of Article)
        End Try
        Return llista
    End Function
    Public Shared Function GetArticleById(articleID As Long) As Article
        Return ctx.ARTICLES.Find(articleID)
    End Function
    ''' <summary>
    ''' Same rules as the supplier overload: Ids of zero or below are new, and others update the
    ''' tracked article or add the object when no article has that Id.
    ''' </summary>
    Public Shared Function Actualitza(article As Article) As Boolean
        Dim art As Article
        If (article.ArticleId <= 0) Then
            art = article
            ctx.ARTICLES.Add(art)
        Else
            art = ctx.ARTICLES.Find(article.ArticleId)
            If (art Is Nothing) Then
                art = article
                ctx.ARTICLES.Add(art)
            Else
                art.FromObject(article)
            End If
            ctx.Entry(art).State = EntityState.Modified
        End If
        ctx.SaveChanges()
        Return True
    End Function
    Public Shared Function EliminarArticle(articleId As Int64) As Boolean
        Dim u As Article
        u = ctx.ARTICLES.FirstOrDefault(Function(x) x.ArticleId = articleId)
        If u IsNot Nothing Then
            ctx.ARTICLES.Remove(u)
            ctx.SaveChanges()
            Return True
        Else
            Return False
        End If
    End Function
#End Region

#Region "Fitxes auxiliars"

    ''' <summary>
    ''' Two fixed entries, each pairing a numeric user-type value with an English label.
    ''' </summary>
    Public Shared Function GetTipusUsuari() As List(Of KeyValuePair(Of Int32, String))
        Dim l As New List(Of KeyValuePair(Of Int32, String))
        l.Add(New KeyValuePair(Of Int32, String)(EnumTipusUsuari.UsuariComu, "Common"))
        l.Add(New KeyValuePair(Of Int32, String)(EnumTipusUsuari.Administrador, "Admin"))
        Return l
    End Function

#End Region

End Class
