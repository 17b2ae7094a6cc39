@ModelType AppGestio.ModelLayer.FacturaPro
@Code
    ViewData("Title") = My.Resources.Recursos.fact_eliminar
End Code

<h2>@My.Resources.Recursos.fact_eliminar</h2>
<h3>@My.Resources.Recursos.fact_vol_eliminar</h3>

<dl>
    <dt>@My.Resources.Recursos.camps_factura</dt><dd>@Model.FacturaProId</dd>
    <dt>@My.Resources.Recursos.camps_data</dt><dd>@Model.Data.ToString("g")</dd>
    <dt>@My.Resources.Recursos.camps_descripcio</dt><dd>@Model.Descripcio</dd>
    <dt>@My.Resources.Recursos.camps_import</dt><dd>@Model.Import.ToString("N2")</dd>
</dl>

@Using Html.BeginForm()
    @Html.AntiForgeryToken()
    @<p>
        <input type="submit" value="@My.Resources.Recursos.camps_eliminar" /> |
        @Html.ActionLink(My.Resources.Recursos.button_tornarALlista, "Index")
    </p>
End Using
