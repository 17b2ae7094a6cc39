@ModelType AppGestio.ModelLayer.FacturaCli
@Code
    ViewData("Title") = Recursos.fact_detalls
End Code

<h2>@Recursos.fact_detalls</h2>

<dl class="dl-horizontal">
    <dt>@Recursos.camps_factura</dt><dd>@Model.FacturaCliId</dd>
    <dt>@Recursos.camps_client</dt><dd>@Model.Client.Nom</dd>
    <dt>@Recursos.camps_data</dt><dd>@Model.Data.ToShortDateString()</dd>
    <dt>@Recursos.camps_descripcio</dt><dd>@Model.Descripcio</dd>
    <dt>@Recursos.camps_estat</dt><dd>@Model.EstatFactura.ToString()</dd>
    <dt>@Recursos.label_num_venc</dt><dd>@Model.NumVenciments</dd>
    <dt>@Recursos.label_obs</dt><dd>@Model.Observacions</dd>
</dl>

<table class="table">
    <tr>
        <th>@Recursos.label_linia</th>
        <th>@Recursos.camps_descripcio</th>
        <th>@Recursos.camps_quantitat</th>
        <th>@Recursos.camps_unitats</th>
        <th>@Recursos.camps_preu</th>
        <th>@Recursos.label_descompte</th>
        <th>@Recursos.camps_iva</th>
        <th>@Recursos.camps_import</th>
    </tr>
    @If Model.LiniesFactura IsNot Nothing Then
        For Each lin In Model.LiniesFactura
            @<tr>
                <td>@lin.Linia</td>
                <td>@lin.Descripcio</td>
                <td>@lin.Quantitat</td>
                <td>@lin.Unitats</td>
                <td>@lin.Preu.ToString("N2")</td>
                <td>@lin.PercDescompte</td>
                <td>@lin.PercIVA</td>
                <td>@lin.Import.ToString("N2")</td>
            </tr>
        Next
    End If
</table>

<dl class="dl-horizontal">
    <dt>@Recursos.label_suma</dt><dd id="suma">@Model.Suma.ToString("N2")</dd>
    <dt>@Recursos.label_IVA</dt><dd id="iva">@Model.IVA.ToString("N2")</dd>
    <dt>@Recursos.label_descompte</dt><dd id="descompte">@Model.Descompte.ToString("N2")</dd>
    <dt>@Recursos.label_import</dt><dd id="import">@Model.Import.ToString("N2")</dd>
</dl>

@Using Html.BeginForm()
    @Html.AntiForgeryToken()
    @<p>
        <input type="submit" name="boton" value="@Recursos.camps_eliminar" />
        <input type="submit" name="boton" value="@Recursos.button_anular" />
        <input type="submit" name="boton" value="@Recursos.button_acceptar" />
        <input type="submit" name="boton" value="@Recursos.button_facturar" />
    </p>
End Using

<p>
    @Html.ActionLink(Recursos.camps_editar, "Edit", New With {.id = Model.FacturaCliId}) |
    @Html.ActionLink(Recursos.button_tornarALlista, "Index")
</p>
