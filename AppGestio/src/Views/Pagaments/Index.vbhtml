@ModelType IEnumerable(Of Pagament)
@Code
    ViewData("Title") = Recursos.label_pagaments
End Code

<h2>@Recursos.label_pagaments</h2>

<p>@Html.ActionLink("Afegir pagament", "Create")</p>

<table class="table">
    <tr>
        <th>@Recursos.camps_factura</th>
        <th>@Recursos.camps_proveidor</th>
        <th>Número</th>
        <th>@Recursos.camps_data</th>
        <th>Venciment</th>
        <th>@Recursos.camps_import</th>
        <th>@Recursos.camps_estat</th>
        <th></th>
    </tr>
@For Each item In Model
    Dim currentItem = item
    @<tr>
        <td>@currentItem.FacturaProId @Html.DisplayFor(Function(m) currentItem.FacturaPro.Descripcio)</td>
        <td>@Html.DisplayFor(Function(m) currentItem.Proveidor.Nom)</td>
        <td>@Html.DisplayFor(Function(m) currentItem.Numero)</td>
        <td>@Html.DisplayFor(Function(m) currentItem.DataFactura)</td>
        <td>@Html.DisplayFor(Function(m) currentItem.DataVenciment)</td>
        <td>@Html.DisplayFor(Function(m) currentItem.Import)</td>
        <td>@Html.DisplayFor(Function(m) currentItem.Estat)</td>
        <td>
            @Html.ActionLink(Recursos.camps_editar, "Edit", New With {.id = currentItem.Id}) |
            @Html.ActionLink(Recursos.camps_visualitzar, "Details", New With {.id = currentItem.Id}) |
            @Html.ActionLink(Recursos.camps_eliminar, "Delete", New With {.id = currentItem.Id})
        </td>
    </tr>
Next
</table>
