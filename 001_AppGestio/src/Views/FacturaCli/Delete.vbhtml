@ModelType AppGestio.ModelLayer.FacturaCli
@Code
    ViewData("Title") = My.Resources.Recursos.fact_eliminar
End Code

<h2>@My.Resources.Recursos.fact_eliminar</h2>
<h3>@My.Resources.Recursos.fact_vol_eliminar</h3>

<dl class="dl-horizontal">
    <dt>@My.Resources.Recursos.camps_factura</dt><dd>@Model.FacturaCliId</dd>
    <dt>@My.Resources.Recursos.camps_client</dt><dd>@Model.Client.Nom</dd>
    <dt>@My.Resources.Recursos.camps_data</dt><dd>@Model.Data.ToShortDateString()</dd>
    <dt>@My.Resources.Recursos.camps_descripcio</dt><dd>@Model.Descripcio</dd>
    <dt>@My.Resources.Recursos.camps_import</dt><dd>@Model.Import.ToString("N2")</dd>
</dl>

@Using Html.BeginForm()
    @Html.AntiForgeryToken()
    @<p>
        <input type="submit" name="submitButton" value="@My.Resources.Recursos.camps_eliminar" />
        @Html.ActionLink(My.Resources.Recursos.button_tornarALlista, "Index")
    </p>
End Using
