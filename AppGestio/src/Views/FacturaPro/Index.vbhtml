@ModelType IEnumerable(Of AppGestio.ModelLayer.FacturaPro)
@Code
    ViewData("Title") = My.Resources.Recursos.label_factures
End Code

<h2>@My.Resources.Recursos.label_factures - @My.Resources.Recursos.proveidor_proveidors</h2>

@Using Html.BeginForm("Index", "FacturaPro", FormMethod.Get)
    @<p>
        @My.Resources.Recursos.label_dataIni <input type="date" name="txtFechaIni" value="@Request("txtFechaIni")" />
        @My.Resources.Recursos.label_datafi <input type="date" name="txtFechaFin" value="@Request("txtFechaFin")" />
        <input type="submit" value="@My.Resources.Recursos.button_aplicar" />
    </p>
End Using

<p>@Html.ActionLink("+ " & My.Resources.Recursos.camps_factura, "Create") | @Html.ActionLink(My.Resources.Recursos.file_llegirPend, "LlegirPendents")</p>

<table>
    <tr>
        <th>@My.Resources.Recursos.camps_factura</th>
        <th>@My.Resources.Recursos.camps_data</th>
        <th>@My.Resources.Recursos.camps_proveidor</th>
        <th>@My.Resources.Recursos.camps_descripcio</th>
        <th>@My.Resources.Recursos.camps_estat</th>
        <th>@My.Resources.Recursos.camps_import</th>
        <th></th>
    </tr>
@For Each item In Model
    @<tr>
        <td>@item.FacturaProId</td>
        <td>@item.Data.ToString("d")</td>
        <td>@(If(item.Proveidor Is Nothing, "", item.Proveidor.Nom))</td>
        <td>@item.Descripcio</td>
        <td>@item.EstatFactura.ToString()</td>
        <td>@item.Import.ToString("N2")</td>
        <td>
            @Html.ActionLink(My.Resources.Recursos.camps_editar, "Edit", New With {.id = item.FacturaProId}) |
            @Html.ActionLink(My.Resources.Recursos.camps_visualitzar, "Details", New With {.id = item.FacturaProId}) |
            @Html.ActionLink(My.Resources.Recursos.camps_eliminar, "Delete", New With {.id = item.FacturaProId})
        </td>
    </tr>
Next
</table>
