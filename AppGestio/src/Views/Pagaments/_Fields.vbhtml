@ModelType Pagament
@* The fields a payment shows (Details, Delete). *@
<dl class="dl-horizontal">
    <dt>@Recursos.camps_factura</dt>
    <dd>@Model.FacturaProId @Html.DisplayFor(Function(m) m.FacturaPro.Descripcio)</dd>
    <dt>@Recursos.camps_proveidor</dt>
    <dd>@Html.DisplayFor(Function(m) m.Proveidor.Nom)</dd>
    <dt>Número</dt>
    <dd>@Html.DisplayFor(Function(m) m.Numero)</dd>
    <dt>@Recursos.camps_data</dt>
    <dd>@Html.DisplayFor(Function(m) m.DataFactura)</dd>
    <dt>Venciment</dt>
    <dd>@Html.DisplayFor(Function(m) m.DataVenciment)</dd>
    <dt>@Recursos.camps_import</dt>
    <dd>@Html.DisplayFor(Function(m) m.Import)</dd>
    <dt>@Recursos.camps_estat</dt>
    <dd>@Html.DisplayFor(Function(m) m.Estat)</dd>
    <dt>Forma de pagament</dt>
    <dd>@Html.DisplayFor(Function(m) m.FormaPagament)</dd>
    <dt>Última reclamació</dt>
    <dd>@Html.DisplayFor(Function(m) m.UltimaReclamacio)</dd>
    <dt>Enviat</dt>
    <dd>@Html.DisplayFor(Function(m) m.Enviat)</dd>
    <dt>Missatge</dt>
    <dd>@Html.DisplayFor(Function(m) m.Missatge)</dd>
</dl>
