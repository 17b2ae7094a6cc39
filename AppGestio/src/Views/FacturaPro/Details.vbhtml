@ModelType AppGestio.ModelLayer.FacturaPro
@Code
    ViewData("Title") = My.Resources.Recursos.fact_detalls
    Dim proveidor = CType(ViewData("proveidors"), IEnumerable(Of AppGestio.ModelLayer.Proveidor)).FirstOrDefault(Function(p) p.ProveidorId = Model.ProveidorId)
End Code

<h2>@My.Resources.Recursos.fact_detalls @Model.FacturaProId</h2>

<dl>
    <dt>@My.Resources.Recursos.camps_proveidor</dt><dd>@(If(proveidor Is Nothing, "", proveidor.Nom))</dd>
    <dt>@My.Resources.Recursos.camps_data</dt><dd>@Model.Data.ToString("g")</dd>
    <dt>@My.Resources.Recursos.camps_descripcio</dt><dd>@Model.Descripcio</dd>
    <dt>@My.Resources.Recursos.camps_estat</dt><dd id="estat">@Model.EstatFactura.ToString()</dd>
    <dt>@My.Resources.Recursos.label_num_venc</dt><dd>@Model.NumVenciments</dd>
    <dt>@My.Resources.Recursos.label_obs</dt><dd>@Model.Observacions</dd>
</dl>

<table>
    <tr>
        <th>@My.Resources.Recursos.label_linia</th>
        <th>@My.Resources.Recursos.camps_descripcio</th>
        <th>@My.Resources.Recursos.camps_quantitat</th>
        <th>@My.Resources.Recursos.camps_preu</th>
        <th>@My.Resources.Recursos.camps_iva</th>
        <th>@My.Resources.Recursos.camps_import</th>
    </tr>
@For Each lin In Model.LiniesFactura.OrderBy(Function(l) l.Linia)
    @<tr>
        <td>@lin.Linia</td>
        <td>@lin.Descripcio</td>
        <td>@lin.Quantitat</td>
        <td>@lin.Preu.ToString("N2")</td>
        <td>@lin.PercIVA</td>
        <td>@lin.Import.ToString("N2")</td>
    </tr>
Next
</table>

<p>
    @My.Resources.Recursos.label_suma: @Model.Suma.ToString("N2") |
    @My.Resources.Recursos.label_descompte: @Model.Descompte.ToString("N2") |
    @My.Resources.Recursos.label_IVA: @Model.IVA.ToString("N2") |
    @My.Resources.Recursos.label_import: <span id="import">@Model.Import.ToString("N2")</span>
</p>

<h3>@My.Resources.Recursos.label_pagaments</h3>
<table>
@If Model.Pagaments IsNot Nothing Then
    For Each pag In Model.Pagaments.OrderBy(Function(p) p.Numero)
        @<tr>
            <td>@pag.Numero</td>
            <td>@String.Format("{0:d}", pag.DataVenciment)</td>
            <td>@pag.Import.ToString("N2")</td>
            <td>@pag.Estat.ToString()</td>
        </tr>
    Next
End If
</table>

@Using Html.BeginForm("Details", "FacturaPro", New With {.id = Model.FacturaProId}, FormMethod.Post)
    @Html.AntiForgeryToken()
    @<p>
        <input type="submit" name="boton" value="@My.Resources.Recursos.button_facturar" />
        <input type="submit" name="boton" value="@My.Resources.Recursos.button_anular" />
    </p>
End Using

<p>@Html.ActionLink(My.Resources.Recursos.camps_editar, "Edit", New With {.id = Model.FacturaProId}) | @Html.ActionLink(My.Resources.Recursos.button_tornarALlista, "Index")</p>
