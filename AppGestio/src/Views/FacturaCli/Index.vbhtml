@ModelType IEnumerable(Of AppGestio.ModelLayer.FacturaCli)
@Code
    ViewData("Title") = Recursos.fact_gestioDeFactures
End Code

<h2>@Recursos.fact_gestioDeFactures</h2>

@Using Html.BeginForm("Index", "FacturaCli", FormMethod.Get)
    @<p>
        @Recursos.label_dataIni @Html.TextBox("txtFechaIni", Request("txtFechaIni"))
        @Recursos.label_datafi @Html.TextBox("txtFechaFin", Request("txtFechaFin"))
        <input type="submit" value="@Recursos.label_filtre" />
    </p>
End Using

<table class="table">
    <tr>
        <th>@Recursos.camps_factura</th>
        <th>@Recursos.camps_data</th>
        <th>@Recursos.camps_client</th>
        <th>@Recursos.camps_descripcio</th>
        <th>@Recursos.camps_estat</th>
        <th>@Recursos.camps_import</th>
        <th></th>
    </tr>
    @For Each item In Model
        @<tr>
            <td>@item.FacturaCliId</td>
            <td>@item.Data.ToShortDateString()</td>
            <td>@item.Client.Nom</td>
            <td>@item.Descripcio</td>
            <td>@item.EstatFactura.ToString()</td>
            <td>@item.Import.ToString("N2")</td>
            <td>
                @Html.ActionLink(Recursos.camps_visualitzar, "Details", New With {.id = item.FacturaCliId}) |
                @Html.ActionLink(Recursos.camps_editar, "Edit", New With {.id = item.FacturaCliId}) |
                @Html.ActionLink(Recursos.camps_eliminar, "Delete", New With {.id = item.FacturaCliId}) |
                @Html.ActionLink(Recursos.button_acceptar, "Acceptar", New With {.id = item.FacturaCliId}) |
                @Html.ActionLink(Recursos.button_facturar, "Facturar", New With {.id = item.FacturaCliId}) |
                @Html.ActionLink(Recursos.button_anular, "Anular", New With {.id = item.FacturaCliId})
            </td>
        </tr>
    Next
</table>
