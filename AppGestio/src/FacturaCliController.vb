Imports System.Data.Entity
Imports System.Net
Imports System.Web.Mvc
Imports AppGestio.My.Resources
Imports AppGestio.ModelLayer
Imports AppGestio.DataLayer

''' <summary>
''' Serves the customer-invoice pages: a date-filtered list, a detail page whose posted button
''' drives deletion or a state change, a header edit form and a delete confirmation. Every read and
''' write goes through General, and the controller keeps no state between requests, so each action
''' looks the invoice up again by id. The button actions compare the posted text against localized
''' resource strings, so the views must submit exactly those strings. The Acceptar, Anular and
''' Facturar GET actions call the same General transitions as the detail buttons, but each ends by
''' redirecting to the list whatever the outcome.
''' </summary>
Public Class FacturaCliController
    Inherits System.Web.Mvc.Controller

    '#----------------------------------------------------------
    '# Index: carregar llista de factures 
    '#----------------------------------------------------------
    Function Index(Optional ByVal txtFechaIni As String = "", Optional ByVal txtFechaFin As String = "") As ActionResult

        ' Passes straight to the shared date-range helper, which also supplies the defaults when
        ' either date is blank or unparseable.
        Return LlistaEntreDates(txtFechaIni, txtFechaFin)

    End Function

    '#----------------------------------------------------------
    '# Details: carregar detall factura
    '#----------------------------------------------------------
    Function Details(ByVal id As Long?) As ActionResult

        ' A missing id gives 400 rather than 404, so a malformed request is kept apart from an
        ' invoice that does not exist.
        If Not id.HasValue Then
            Return New HttpStatusCodeResult(HttpStatusCode.BadRequest)
        End If

        Dim FacturaCli As FacturaCli = General.GetFacturaCliById(id.Value)

        If Not FacturaCli Is Nothing Then
            Return View(FacturaCli)
        End If

        Return HttpNotFound()

    End Function

    '#----------------------------------------------------------
    '# Details: carregar detall factura
    '#----------------------------------------------------------
    <HttpPost()> _
    <ValidateAntiForgeryToken()> _
    Function Details(ByVal id As Integer, ByVal boton As String) As ActionResult

        ' The buttons are tested in order and the first match wins. String.Equals is
        ' case-sensitive, so the posted value must equal the resource text exactly, and a request
        ' without boton throws here before any branch runs.
        If boton.Equals(Recursos.camps_eliminar) Then
            General.EliminarFactura(id)
            ' After deletion there is no invoice left to show, so the list is displayed instead of
            ' the detail view.
            Return RedirectToAction("Index")
        End If

        If boton.Equals(Recursos.button_anular) Then

            ' Each transition renders the detail view with the invoice General returns, so the
            ' page shows the new state without a second lookup.
            Return View(General.AnularFacturaClient(id))

        End If

        If boton.Equals(Recursos.button_acceptar) Then

            Return View(General.AcceptarFacturaClient(id))

        End If

        If boton.Equals(Recursos.button_facturar) Then

            Return View(General.FacturarFacturaClient(id))

        End If

        ' Any other button value simply redisplays the stored invoice unchanged.
        Dim FacturaCli As FacturaCli = General.GetFacturaCliById(id)

        Return View(FacturaCli)

    End Function

    '#----------------------------------------------------------
    '# Edit: carregar per a editar 
    '#----------------------------------------------------------
    Function Edit(ByVal id As Long) As ActionResult

        Dim facturacli As FacturaCli = General.GetFacturaCliById(id)

        If Not facturacli Is Nothing Then

            ' The edit form needs the client list for its selector; the list is requested by "nom"
            ' with an empty filter string.
            ViewData("clients") = General.GetClientsList("nom", "")

            Return View(facturacli)

        End If

        Return HttpNotFound()

    End Function

    '#----------------------------------------------------------
    '# Edit: graba factura
    '#----------------------------------------------------------
    <ValidateAntiForgeryToken()> _
    <HttpPost()> _
    Function Edit(ByVal facturacli As FacturaCli) As ActionResult

        Try

            ' An invalid model state throws on purpose so that it shares the catch path with
            ' storage failures; both redisplay the form with the client list reloaded.
            If ModelState.IsValid Then
                ' the form holds the header only: keep the stored lines (FromObject copies LiniesFactura)
                facturacli.LiniesFactura = General.GetFacturaCliById(facturacli.FacturaCliId).LiniesFactura
                ' Runs only after the stored lines are attached. If the invoice no longer exists,
                ' the lookup before this line throws a NullReferenceException, and the catch turns
                ' it into a redisplay of the form.
                General.Actualitza(facturacli)
            Else
                Throw New Exception
            End If

            Return RedirectToAction("Index")

        Catch

            ' The clients list must be rebuilt because this POST request does not have the
            ' ViewData set by the GET that first rendered the form.
            ViewData("clients") = General.GetClientsList("nom", "")
            Return View(facturacli)

        End Try
         
    End Function
 
    '#----------------------------------------------------------
    '# Delete: eliminar factura
    '#----------------------------------------------------------
    Function Delete(Optional ByVal id As Long = Nothing) As ActionResult
        ' An omitted id binds as 0, the Long default, and is looked up like any other id.
        Dim FacturaCli As FacturaCli = General.GetFacturaCliById(id)
        If IsNothing(FacturaCli) Then
            Return HttpNotFound()
        End If
        Return View(FacturaCli)
    End Function

    '#----------------------------------------------------------
    '# Delete:eliminar factura
    '#----------------------------------------------------------
    <HttpPost()> _
    <ActionName("Delete")> _
    <ValidateAntiForgeryToken()> _
    Function DeleteConfirmed(ByVal id As Integer, ByVal submitButton As String) As ActionResult

        ' Only the localized delete text removes the invoice; any other submit value falls through
        ' to the list with nothing changed.
        If (submitButton.Equals(Recursos.camps_eliminar)) Then

            General.EliminarFactura(id)

        End If

        Return RedirectToAction("Index")

    End Function

    '#----------------------------------------------------------
    '# Acceptar: 
    '#----------------------------------------------------------
    Public Function Acceptar(ByVal id As Long?) As ActionResult

        Dim factura As FacturaCli = Nothing

        Try
            ' The conversion and the call share one Try, so a failure in either is recorded as a
            ' model error instead of escaping. For example, an id of 3000000000 does not fit in an
            ' Integer, so CInt raises an overflow that is caught here.
            factura = General.AcceptarFacturaClient(CInt(id))
        Catch ex As Exception
            ModelState.AddModelError("", ex.Message)
        End Try

        If IsNothing(factura) Then
            ' A Nothing result that came without an exception is flagged with the generic
            ' unknown-error text.
            ModelState.AddModelError("", Recursos.err_desconocido)

        End If

        Return RedirectToAction("Index")

    End Function

    '#----------------------------------------------------------
    '# Anular: 
    '#----------------------------------------------------------
    Public Function Anular(ByVal id As Long?) As ActionResult

        Dim factura As FacturaCli = Nothing

        Try
            ' Follows the same pattern as Acceptar: conversion and transition failures are caught
            ' and recorded, and the outcome does not change the redirect.
            factura = General.AnularFacturaClient(CInt(id))
        Catch ex As Exception
            ModelState.AddModelError("", ex.Message)
        End Try

        If IsNothing(factura) Then
            ModelState.AddModelError("", Recursos.err_desconocido)
        End If

        Return RedirectToAction("Index")

    End Function

    '#----------------------------------------------------------
    '# Facturar: obté factura facturada
    '#----------------------------------------------------------
    Public Function Facturar(ByVal id As Long?) As ActionResult

        Dim factura As FacturaCli = Nothing

        Try
            ' Follows the same pattern as Acceptar, this time calling the invoicing transition.
            factura = General.FacturarFacturaClient(CInt(id))
        Catch ex As Exception
            ModelState.AddModelError("", ex.Message)
        End Try

        If IsNothing(factura) Then
            ModelState.AddModelError("", Recursos.err_desconocido)
        End If

        Return RedirectToAction("Index")

    End Function

#Region "Private"

    '#----------------------------------------------------------
    '# LlistaEntreDates: Factures entre dates
    '#----------------------------------------------------------
    Private Function LlistaEntreDates(ByVal DataIni As String, ByVal DataFi As String) As ActionResult

        Dim DiniValor As Date
        Dim DfiValor As Date
        Dim facturesList As IEnumerable(Of FacturaCli)

        ' A blank or unparseable start falls back to one month before now. For example, a request
        ' at 10:00 with no start date lists invoices from 10:00 one month earlier.
        If DataIni = "" OrElse Not IsDate(DataIni) Then
            DiniValor = Now.AddMonths(-1)
        Else
            ' Relies on the implicit String-to-Date conversion, which IsDate has already confirmed
            ' will succeed under the current culture.
            DiniValor = DataIni
        End If

        If DataFi = "" OrElse Not IsDate(DataFi) Then
            ' The end defaults to the current moment, so with both dates blank the list covers the
            ' last month up to now.
            DfiValor = Now
        Else
            DfiValor = DataFi
        End If

        Try
            facturesList = General.GetfacturesList(DiniValor, DfiValor)
        Catch ex As Exception
            ' A failure in General yields an empty list, so the page still renders.
            facturesList = New List(Of FacturaCli)
        End Try

        ' The view name is given explicitly, so the Index view is used whichever action calls this
        ' helper.
        Return View("Index", facturesList)

    End Function

#End Region

End Class
