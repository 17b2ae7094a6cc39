Imports System.Data.Entity
Imports System.Web.Mvc
Imports AppGestio.ModelLayer
Imports AppGestio.DataLayer

''' <summary>
''' Provides list, detail, create, edit and delete pages for payments, working directly on one data
''' context per controller instance instead of through General. Every action that renders the create
''' or edit form rebuilds the invoice and supplier drop-down lists. The context is disposed together
''' with the controller.
''' </summary>
Public Class PagamentsController
    Inherits System.Web.Mvc.Controller

    ''' <summary>
    ''' One context serves every action of the request and is released in Dispose.
    ''' </summary>
    Private db As New ServiceWCFContext

    Function Index() As ActionResult

        ' Include loads each payment's invoice and supplier in the same query, so the list view
        ' can show them.
        Dim Pagaments = db.PAGAMENTS.Include(Function(p) p.FacturaPro).Include(Function(p) p.Proveidor)

        Return View(Pagaments.ToList())

    End Function

    Function Details(Optional ByVal id As Long = Nothing) As ActionResult

        ' An omitted id binds as 0. Find returns Nothing for any missing key, which gives 404.
        Dim pagament As Pagament = db.PAGAMENTS.Find(id)

        If IsNothing(pagament) Then

            Return HttpNotFound()

        End If

        Return View(pagament)

    End Function

    Function Create() As ActionResult

        ' The drop-downs show the invoice Descripcio and the supplier NomContacte while posting
        ' their ids.
        ViewBag.FacturaProId = New SelectList(db.FACTURES_PRO, "FacturaProId", "Descripcio")

        ViewBag.ProveidorId = New SelectList(db.PROVEIDORS, "ProveidorId", "NomContacte")

        Return View()

    End Function

    <ValidateAntiForgeryToken()> _
    <HttpPost()> _
    Function Create(ByVal pagament As Pagament) As ActionResult

        If ModelState.IsValid Then

            db.PAGAMENTS.Add(pagament)
            db.SaveChanges()

            Return RedirectToAction("Index")

        End If

        ' On invalid input the lists are rebuilt with the posted ids preselected, because ViewBag
        ' does not carry over from the GET.
        ViewBag.FacturaProId = New SelectList(db.FACTURES_PRO, "FacturaProId", "Descripcio", pagament.FacturaProId)

        ViewBag.ProveidorId = New SelectList(db.PROVEIDORS, "ProveidorId", "NomContacte", pagament.ProveidorId)

        Return View(pagament)

    End Function

    Function Edit(Optional ByVal id As Long = Nothing) As ActionResult

        Dim pagament As Pagament = db.PAGAMENTS.Find(id)

        If IsNothing(pagament) Then

            Return HttpNotFound()

        End If

        ViewBag.FacturaProId = New SelectList(db.FACTURES_PRO, "FacturaProId", "Descripcio", pagament.FacturaProId)

        ViewBag.ProveidorId = New SelectList(db.PROVEIDORS, "ProveidorId", "NomContacte", pagament.ProveidorId)

        Return View(pagament)

    End Function

    <HttpPost()> _
    <ValidateAntiForgeryToken()> _
    Function Edit(ByVal pagament As Pagament) As ActionResult

        If ModelState.IsValid Then

            ' Marking the detached entity Modified makes SaveChanges update every mapped column
            ' from the posted values, so fields absent from the form are written as their
            ' defaults.
            db.Entry(pagament).State = EntityState.Modified
            db.SaveChanges()

            Return RedirectToAction("Index")

        End If

        ViewBag.FacturaProId = New SelectList(db.FACTURES_PRO, "FacturaProId", "Descripcio", pagament.FacturaProId)

        ViewBag.ProveidorId = New SelectList(db.PROVEIDORS, "ProveidorId", "NomContacte", pagament.ProveidorId)

        Return View(pagament)

    End Function

    Function Delete(Optional ByVal id As Long = Nothing) As ActionResult

        Dim pagament As Pagament = db.PAGAMENTS.Find(id)

        If IsNothing(pagament) Then

            Return HttpNotFound()

        End If

        Return View(pagament)

    End Function

    <HttpPost()> _
    <ActionName("Delete")> _
    <ValidateAntiForgeryToken()> _
    Function DeleteConfirmed(ByVal id As Long) As RedirectToRouteResult

        ' The row is loaded first because Remove needs an entity the context is tracking.
        Dim pagament As Pagament = db.PAGAMENTS.Find(id)

        db.PAGAMENTS.Remove(pagament)

        db.SaveChanges()

        Return RedirectToAction("Index")

    End Function
     
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Disposes the context shared by all actions before the base controller's own cleanup.
        db.Dispose()
        MyBase.Dispose(disposing)
    End Sub
End Class
