@ModelType AppGestio.ModelLayer.FacturaCli
@Code
    ViewData("Title") = Recursos.fact_gestioDeFactures
End Code

<h2>@Recursos.camps_factura @Model.FacturaCliId</h2>

@Using Html.BeginForm()
    @Html.AntiForgeryToken()
    @Html.ValidationSummary()
    @Html.HiddenFor(Function(m) m.FacturaCliId)
    @Html.HiddenFor(Function(m) m.EstatFactura)
    @Html.HiddenFor(Function(m) m.Usuari)
    @Html.HiddenFor(Function(m) m.FormaPagament)
    @<dl class="dl-horizontal">
        <dt>@Recursos.camps_client</dt>
        <dd>@Html.DropDownListFor(Function(m) m.ClientId, New SelectList(CType(ViewData("clients"), IEnumerable(Of Client)), "ClientId", "Nom"))</dd>
        <dt>@Recursos.camps_data</dt>
        <dd>@Html.TextBoxFor(Function(m) m.Data) @Html.ValidationMessageFor(Function(m) m.Data)</dd>
        <dt>@Recursos.camps_descripcio</dt>
        <dd>@Html.TextBoxFor(Function(m) m.Descripcio)</dd>
        <dt>@Recursos.label_descompte</dt>
        <dd>@Html.TextBoxFor(Function(m) m.PercDescompte) @Html.ValidationMessageFor(Function(m) m.PercDescompte)</dd>
        <dt>@Recursos.camps_estat</dt>
        <dd>@Model.EstatFactura.ToString()</dd>
        <dt>@Recursos.label_num_venc</dt>
        <dd>@Html.TextBoxFor(Function(m) m.NumVenciments) @Html.ValidationMessageFor(Function(m) m.NumVenciments)</dd>
        <dt>@Recursos.label_obs</dt>
        <dd>@Html.TextAreaFor(Function(m) m.Observacions)</dd>
    </dl>
    @<p>
        <input type="submit" value="@Recursos.button_guardar" />
        @Html.ActionLink(Recursos.button_tornarALlista, "Index")
    </p>
End Using
