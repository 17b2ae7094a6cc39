Imports System.Web.Mvc
Imports System.Web.Routing
Imports AppGestio.ModelLayer
Imports AppGestio.My.Resources
Imports AppGestio.DataLayer

''' <summary>
''' Drives the supplier-invoice workflow: a date-filtered list, creation of a blank invoice, an edit
''' page whose lines are added and removed by script calls, invoicing or cancelling from the detail
''' page, and review of pending documents. A pending document can be accepted, which yields an
''' invoice opened in Edit, or rejected with an optional mail. The id of the invoice being worked on
''' is kept in Session("currFacPro"). The Details and Edit GETs set it, while the Details and Edit
''' posts, UpdateRecord and DeleteRecord read it, so those calls must follow a GET of that invoice
''' in the same session. Persistence goes through General, except in LlegirPendents, which queries
''' the context directly, and most posted actions swallow exceptions and answer with the current
''' page or a false JSON result.
''' </summary>
Public Class FacturaProController
    Inherits System.Web.Mvc.Controller

    '-----------------------------------------------------------------------------------------
    '--- Index: Llista de factures 
    '-----------------------------------------------------------------------------------------
    Function Index(Optional ByVal txtFechaIni As String = "", Optional ByVal txtFechaFin As String = "") As ActionResult

        '== Factures entre dates
        Dim DiniValor As Date
        Dim DfiValor As Date
        Dim facturespro As List(Of FacturaPro)

        ' A blank or unparseable start falls back to one month before now.
        If txtFechaIni = "" OrElse Not IsDate(txtFechaIni) Then
            DiniValor = Now.AddMonths(-1)
        Else
            DiniValor = txtFechaIni
        End If

        If txtFechaFin = "" OrElse Not IsDate(txtFechaFin) Then
            ' The end defaults to tomorrow at the current time, so anything timestamped later
            ' today still falls before the bound.
            DfiValor = Now.AddDays(1)
        Else
            DfiValor = txtFechaFin
        End If

        Try
            ' A failure in General yields an empty list, so the page still renders.
            facturespro = General.GetfacturesProList(DiniValor, DfiValor)
        Catch ex As Exception
            facturespro = New List(Of FacturaPro)
        End Try

        Return View(facturespro)

    End Function

    '-----------------------------------------------------------------------------------------
    '--- Details: Detall de la factura
    '-----------------------------------------------------------------------------------------
    Function Details(ByVal id As Long) As ActionResult

        Dim FacturaPro As FacturaPro = General.GetFacturaProById(id)

        ' A stored invoice without lines gets an empty list, so the view can iterate the lines
        ' without a null check.
        If Not FacturaPro Is Nothing AndAlso FacturaPro.LiniesFactura Is Nothing Then
            FacturaPro.LiniesFactura = New List(Of FacturaProLin)
        End If

        If Not FacturaPro Is Nothing Then

            ' Records which invoice the later posts and line edits apply to.
            Session("currFacPro") = FacturaPro.FacturaProId
            ViewData("proveidors") = General.GetProveidorList("nom", "")

            Return View(FacturaPro)
        End If

        Return HttpNotFound()

    End Function

    '-----------------------------------------------------------------------------------------
    '--- Details: Detall de la factura
    '-----------------------------------------------------------------------------------------
    <HttpPost()> _
    <ValidateAntiForgeryToken()> _
    Function Details(ByVal P As FacturaPro, ByVal boton As String, ByVal collection As FormCollection) As ActionResult

        '== Processar botons
        '---------------------------------------------------------------------
        Try

            ' An empty session slot converts to 0 under VB's implicit conversion, and the invoice
            ' is then looked up by that id. The posted P is replaced by the stored copy, so the
            ' field values posted with the form are not what gets saved in this action.
            Dim FacturaProId As Long = Session("currFacPro")
            P = General.GetFacturaProById(FacturaProId)

            '== botons facturar o anullar
            '---------------------------------------------------------------------
            If boton.Equals(Recursos.button_facturar) Then

                If Not P Is Nothing Then
                    General.Actualitza(P) 'potser s'ha modificat alguna cosa abans de facturar-la
                    ' P becomes the invoice General returns after the transition, and the view
                    ' then shows that invoice.
                    P = General.FacturarFacturaPro(FacturaProId)
                End If

            ElseIf boton.Equals(Recursos.button_anular) Then

                If Not P Is Nothing Then
                    General.Actualitza(P) 'potser s'ha modificat alguna cosa abans de anular-la
                    P = General.AnularFacturaPro(FacturaProId)
                End If

            End If

        Catch
        End Try

        ' la factura de la sessió ja no existeix (o la sessió ha caducat)
        If P Is Nothing Then Return HttpNotFound()

        ' Stores the id again so the session stays pointed at the invoice now on screen.
        Session("currFacPro") = P.FacturaProId
        ViewData("proveidors") = General.GetProveidorList("nom", "")

        Return View(P)

    End Function
     
    '-----------------------------------------------------------------------------------------
    '--- Create: obté el objecte a grabar i redirecciona a formulari d'edició 
    '-----------------------------------------------------------------------------------------
    Function Create() As ActionResult

        ' A new invoice starts in the Generada state, dated now; Generada is the only state in
        ' which Edit lets the user change it.
        Dim ObjecteNou As New FacturaPro()

        ' The id starts at -1, and the redirect uses whatever id the object holds after Actualitza
        ' returns.
        ObjecteNou.FacturaProId = -1
        ObjecteNou.EstatFactura = EnumEstatsFacturaPro.Generada
        ObjecteNou.Data = Now

        General.Actualitza(ObjecteNou)

        ' Goes to Edit rather than Details, because Edit is the page that accepts Generada
        ' invoices.
        Return RedirectToAction("Edit", New With {.Id = ObjecteNou.FacturaProId})

    End Function

    '-----------------------------------------------------------------------------------------
    '--- UpdateRecord: per a actualitzar el detall de la factura
    '--- (dades enviades amb POST des del jquery, amb el testimoni antifalsificació: per a d'afegir Linia=3&desc=TestFile&Quantitat=2&Preu=1&PercIVA=0)
    '-----------------------------------------------------------------------------------------
    <HttpPost()> _
    <ValidateAntiForgeryToken()> _
    Function UpdateRecord(ByVal Linia As Byte, ByVal Desc As String, ByVal Quantitat As Single, ByVal preu As Double, ByVal PercIva As Single) As JsonResult

        ' False is the reply for any failure, including a save that throws.
        Dim ret As Boolean = False

        Try
            Dim FacturaProId As Long = Session("currFacPro")

            Dim ObjecteNou As New FacturaProLin()

            ObjecteNou.FacturaProId = FacturaProId
            ObjecteNou.Linia = Linia
            ObjecteNou.Descripcio = Desc
            ObjecteNou.Quantitat = Quantitat
            ObjecteNou.Preu = preu
            ObjecteNou.PercIVA = PercIva

            ' Actualitza's Boolean result goes straight into the JSON reply.
            ret = General.Actualitza(ObjecteNou)

        Catch ex As System.Exception
        End Try

        ' The calling script reads the outcome from the "value" property. AllowGet only governs
        ' JSON serialisation; the action itself still accepts POST only.
        Return Json(New With {.value = ret}, JsonRequestBehavior.AllowGet)

    End Function

    '-----------------------------------------------------------------------------------------
    '--- DeleteRecord: per a eliminar la línia
    '--- (dades enviades amb POST des del jquery, amb el testimoni antifalsificació: Linia=1)
    '-----------------------------------------------------------------------------------------
    <HttpPost()> _
    <ValidateAntiForgeryToken()> _
    Function DeleteRecord(ByVal Linia As Byte) As JsonResult

        Dim ret As Boolean = False

        Try
            Dim FacturaProId As Long = Session("currFacPro")
            ' Removes line Linia of the session's invoice, and the reply carries General's result.
            ret = General.EliminarLiniaFacturaPro(FacturaProId, Linia)
        Catch ex As System.Exception
        End Try

        Return Json(New With {.value = ret}, JsonRequestBehavior.AllowGet)

    End Function

    '-----------------------------------------------------------------------------------------
    '--- Edit: redirecció cap a la vista de detalls de la factura 
    '-----------------------------------------------------------------------------------------
    Function Edit(ByVal id As Integer?) As ActionResult

        If Not id.HasValue Then
            ' Without an id in the route, the session's current invoice is used instead; an absent
            ' or non-numeric session value gives 404.
            If Not Session("currFacPro") Is Nothing AndAlso IsNumeric(Session("currFacPro")) Then
                id = CInt(Session("currFacPro"))
            Else
                Return HttpNotFound()
            End If
        End If

        Dim FacturaPro As FacturaPro = General.GetFacturaProById(id.Value)

        If Not FacturaPro Is Nothing Then

            ' Only Generada invoices are editable, so every other state is sent to the detail
            ' page.
            If (FacturaPro.EstatFactura <> EnumEstatsFacturaPro.Generada) Then

                'Retornar al detall si la factura no està pendent
                Return RedirectToAction("Details", New With {.Id = FacturaPro.FacturaProId})
            Else

                ' Pins the session to this invoice so the line calls and the Edit post act on it.
                Session("currFacPro") = FacturaPro.FacturaProId
                ViewData("proveidors") = General.GetProveidorList("nom", "")

                Return View(FacturaPro)
            End If
        End If

        Return HttpNotFound()

    End Function

    '-----------------------------------------------------------------------------------------
    '--- Edit: guardar canvis a la factura 
    '-----------------------------------------------------------------------------------------
    <ValidateAntiForgeryToken()> _
    <HttpPost()> _
    Function Edit(ByVal P As FacturaPro, ByVal boton As String, ByVal collection As FormCollection) As ActionResult

        Dim currId As Long

        '== Processar botons
        '---------------------------------------------------------------------
        Try

            ' The posted id is overwritten with the session's, so the form always saves onto the
            ' invoice loaded by the last Edit or Details GET.
            currId = Session("currFacPro")
            P.FacturaProId = currId

            '== botons guardar o facturar
            '---------------------------------------------------------------------
            If boton.Equals(Recursos.button_guardar) Then

                If Not P Is Nothing Then
                    General.Actualitza(P)
                End If

                Return RedirectToAction("Index")

            ElseIf boton.Equals(Recursos.button_facturar) Then

                If Not P Is Nothing Then
                    General.Actualitza(P) 'potser s'ha modificat alguna cosa abans de facturar-la
                    General.FacturarFacturaPro(P.FacturaProId)
                    Return RedirectToAction("Details", "FacturaPro", New With {.Id = P.FacturaProId})
                Else
                    Return View(P)
                End If
            End If

        Catch
        End Try

        ' Any other button, or an exception in either branch, redisplays the edit form with the
        ' supplier list rebuilt.
        Session("currFacPro") = P.FacturaProId
        ViewData("proveidors") = General.GetProveidorList("nom", "")

        Return View(P)

    End Function

    '-----------------------------------------------------------------------------------------
    '--- Delete: confirmar eliminar factura 
    '-----------------------------------------------------------------------------------------
    Function Delete(Optional ByVal id As Long = Nothing) As ActionResult

        ' An omitted id binds as 0 and is looked up like any other id.
        Dim FacturaPro As FacturaPro = General.GetFacturaProById(id)

        If IsNothing(FacturaPro) Then
            Return HttpNotFound()
        End If

        Return View(FacturaPro)

    End Function

    '-----------------------------------------------------------------------------------------
    '--- DeleteConfirmed: eliminar factura
    '-----------------------------------------------------------------------------------------
    <HttpPost()> _
    <ActionName("Delete")> _
    <ValidateAntiForgeryToken()> _
    Function DeleteConfirmed(ByVal id As Long) As RedirectToRouteResult

        ' No submit value is checked here, so any post to Delete removes the invoice.
        General.EliminarFacturaPro(id)

        Return RedirectToAction("Index")

    End Function
 
    '-----------------------------------------------------------------------------------------
    '--- LlegirPendents: legir les factures llegides i posar-les com a pendents de revisar 
    '-----------------------------------------------------------------------------------------
    Public Function LlegirPendents() As ActionResult
        Using db As New ServiceWCFContext
            ' ToList runs the query inside the Using block, so the list is fully loaded before the
            ' context is disposed; a deferred query would fail when the view enumerated it.
            Return View((From d In db.DOCUMENTS Where d.Estat = EnumEstatsDocument.Pendent).ToList())
        End Using

    End Function

    '-----------------------------------------------------------------------------------------
    '--- DownloadFile: Obtenir dades del document digital per a moure la factura
    '-----------------------------------------------------------------------------------------
    Function DownloadFile(ByVal id As Long) As ActionResult

        Dim fileContent As Byte() = Nothing
        Dim mimeType As String = ""

        ' When ObtenirDadesFile returns True, fileContent and mimeType are sent as the download;
        ' otherwise the user goes back to the invoice list.
        If General.ObtenirDadesFile(id, fileContent, mimeType) Then
            Return File(fileContent, mimeType)
        End If

        Return RedirectToAction("Index")

    End Function

    '-----------------------------------------------------------------------------------------
    '--- AcceptarFile: obre la factura acceptada
    '-----------------------------------------------------------------------------------------
    Function AcceptarFile(ByVal id As Long) As ActionResult

        ' The document id goes to General.AcceptarFile. The FacturaPro it returns is opened in
        ' Edit, while Nothing returns the user to the pending list.
        Dim factura As FacturaPro = General.AcceptarFile(id)

        If Not factura Is Nothing Then
            Return RedirectToAction("Edit", "FacturaPro", New With {.Id = factura.FacturaProId})
        End If

        Return RedirectToAction("LlegirPendents")

    End Function

    '-----------------------------------------------------------------------------------------
    '--- DenegarFile: Denegar mostrant comentari 
    '-----------------------------------------------------------------------------------------
    Function DenegarFile(ByVal id As Long) As ActionResult

        ' The rejection form starts with an empty comment and mail sending switched off.
        Dim model As New DenegarFileModel

        model.Id = id
        model.EnviarMail = False
        model.Comentario = ""

        Return View(model)

    End Function

    '-----------------------------------------------------------------------------------------
    '--- DenegarFile: Denegar mostrant comentari per correu electrònic 
    '-----------------------------------------------------------------------------------------
    <HttpPost()> _
    <ValidateAntiForgeryToken()> _
    Function DenegarFile(ByVal dfm As DenegarFileModel) As ActionResult

        ' The rejection and any mail are left to General, and the user returns to the pending
        ' list.
        General.DenegarFile(dfm.Id, dfm.Comentario, dfm.EnviarMail)
        Return RedirectToAction("LlegirPendents")

    End Function

End Class
