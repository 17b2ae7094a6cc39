@ModelType AppGestio.ModelLayer.FacturaCli
@Code
    ViewData("Title") = Recursos.fact_eliminar
End Code

<h2>@Recursos.fact_eliminar</h2>
<h3>@Recursos.fact_vol_eliminar</h3>

<dl class="dl-horizontal">
    <dt>@Recursos.camps_factura</dt><dd>@Model.FacturaCliId</dd>
    <dt>@Recursos.camps_client</dt><dd>@Model.Client.Nom</dd>
    <dt>@Recursos.camps_data</dt><dd>@Model.Data.ToShortDateString()</dd>
    <dt>@Recursos.camps_descripcio</dt><dd>@Model.Descripcio</dd>
    <dt>@Recursos.camps_import</dt><dd>@Model.Import.ToString("N2")</dd>
</dl>

@Using Html.BeginForm()
    @Html.AntiForgeryToken()
    @<p>
        <input type="submit" name="submitButton" value="@Recursos.camps_eliminar" />
        @Html.ActionLink(Recursos.button_tornarALlista, "Index")
    </p>
End Using
