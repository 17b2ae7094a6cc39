@ModelType AppGestio.ModelLayer.FacturaPro
@Code
    ViewData("Title") = My.Resources.Recursos.camps_factura & " " & Model.FacturaProId
End Code

<h2>@My.Resources.Recursos.camps_factura @Model.FacturaProId</h2>

@Using Html.BeginForm("Edit", "FacturaPro", New With {.id = Model.FacturaProId}, FormMethod.Post)
    @Html.AntiForgeryToken()
    @Html.HiddenFor(Function(m) m.EstatFactura)
    @Html.HiddenFor(Function(m) m.Usuari)
    @Html.HiddenFor(Function(m) m.EsDespesa)
    @<table>
        <tr><td>@My.Resources.Recursos.camps_proveidor</td><td>@Html.DropDownList("ProveidorId", New SelectList(CType(ViewData("proveidors"), System.Collections.IEnumerable), "ProveidorId", "Nom", Model.ProveidorId))</td></tr>
        <tr><td>@My.Resources.Recursos.camps_data</td><td>@Html.TextBox("Data", Model.Data.ToString("yyyy-MM-dd HH:mm:ss"))</td></tr>
        <tr><td>@My.Resources.Recursos.camps_descripcio</td><td>@Html.TextBoxFor(Function(m) m.Descripcio)</td></tr>
        <tr><td>@My.Resources.Recursos.label_descompte</td><td>@Html.TextBoxFor(Function(m) m.PercDescompte)</td></tr>
        <tr><td>@My.Resources.Recursos.label_num_venc</td><td>@Html.TextBoxFor(Function(m) m.NumVenciments)</td></tr>
        <tr><td>@My.Resources.Recursos.label_pagaments</td><td>@Html.EnumDropDownListFor(Function(m) m.FormaPagament)</td></tr>
        <tr><td>@My.Resources.Recursos.label_obs</td><td>@Html.TextAreaFor(Function(m) m.Observacions)</td></tr>
    </table>
    @<p>
        <input type="submit" name="boton" value="@My.Resources.Recursos.button_guardar" />
        <input type="submit" name="boton" value="@My.Resources.Recursos.button_facturar" />
    </p>
End Using

<table id="linies">
    <tr>
        <th>@My.Resources.Recursos.label_linia</th>
        <th>@My.Resources.Recursos.camps_descripcio</th>
        <th>@My.Resources.Recursos.camps_quantitat</th>
        <th>@My.Resources.Recursos.camps_preu</th>
        <th>@My.Resources.Recursos.camps_iva</th>
        <th>@My.Resources.Recursos.camps_import</th>
        <th></th>
    </tr>
@For Each lin In Model.LiniesFactura.OrderBy(Function(l) l.Linia)
    @<tr id="lin@(lin.Linia)">
        <td>@lin.Linia</td>
        <td><input class="desc" value="@lin.Descripcio" /></td>
        <td><input class="quant" value="@lin.Quantitat.ToString(Globalization.CultureInfo.InvariantCulture)" /></td>
        <td><input class="preu" value="@lin.Preu.ToString(Globalization.CultureInfo.InvariantCulture)" /></td>
        <td><input class="iva" value="@lin.PercIVA.ToString(Globalization.CultureInfo.InvariantCulture)" /></td>
        <td>@lin.Import.ToString("N2")</td>
        <td>
            <button type="button" onclick="desar(@lin.Linia)">@My.Resources.Recursos.button_modificar</button>
            <button type="button" onclick="eliminar(@lin.Linia)">@My.Resources.Recursos.camps_eliminar</button>
        </td>
    </tr>
Next
    <tr id="lin0">
        <td></td>
        <td><input class="desc" /></td>
        <td><input class="quant" value="1" /></td>
        <td><input class="preu" value="0" /></td>
        <td><input class="iva" value="21" /></td>
        <td></td>
        <td><button type="button" onclick="desar(0)">@My.Resources.Recursos.button_addLinea</button></td>
    </tr>
</table>

<p>
    @My.Resources.Recursos.label_suma: @Model.Suma.ToString("N2") |
    @My.Resources.Recursos.label_descompte: @Model.Descompte.ToString("N2") |
    @My.Resources.Recursos.label_IVA: @Model.IVA.ToString("N2") |
    @My.Resources.Recursos.label_import: <span id="import">@Model.Import.ToString("N2")</span>
</p>

<p>@Html.ActionLink(My.Resources.Recursos.button_tornarALlista, "Index")</p>

<script src="@Url.Content("~/Scripts/jquery-1.10.2.min.js")"></script>
<script>
    function resposta(r) {
        if (r.value) { location.reload(); } else { alert(@Html.Raw(HttpUtility.JavaScriptStringEncode(My.Resources.Recursos.err_desconocido, True))); }
    }
    // the lines go by POST with the form's anti-forgery token
    function enviar(accio, dades) {
        dades.__RequestVerificationToken = $('input[name="__RequestVerificationToken"]').val();
        $.post(accio, dades, resposta, 'json');
    }
    function desar(linia) {
        var fila = $('#lin' + linia);
        enviar('@Url.Action("UpdateRecord")', { Linia: linia, Desc: fila.find('.desc').val(), Quantitat: fila.find('.quant').val(), Preu: fila.find('.preu').val(), PercIva: fila.find('.iva').val() });
    }
    function eliminar(linia) {
        enviar('@Url.Action("DeleteRecord")', { Linia: linia });
    }
</script>
