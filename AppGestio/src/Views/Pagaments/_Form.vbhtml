@ModelType Pagament
@* The editable fields of a payment (Create, Edit); the lists come in ViewBag.FacturaProId and ViewBag.ProveidorId. *@
@Html.ValidationSummary(True)
<div>
    @Html.Label("FacturaProId", Recursos.camps_factura)
    @Html.DropDownList("FacturaProId")
    @Html.ValidationMessageFor(Function(m) m.FacturaProId)
</div>
<div>
    @Html.Label("ProveidorId", Recursos.camps_proveidor)
    @Html.DropDownList("ProveidorId")
    @Html.ValidationMessageFor(Function(m) m.ProveidorId)
</div>
<div>
    @Html.Label("Numero", "Número")
    @Html.EditorFor(Function(m) m.Numero)
    @Html.ValidationMessageFor(Function(m) m.Numero)
</div>
<div>
    @Html.Label("DataFactura", Recursos.camps_data)
    @Html.EditorFor(Function(m) m.DataFactura)
    @Html.ValidationMessageFor(Function(m) m.DataFactura)
</div>
<div>
    @Html.Label("DataVenciment", "Venciment")
    @Html.EditorFor(Function(m) m.DataVenciment)
    @Html.ValidationMessageFor(Function(m) m.DataVenciment)
</div>
<div>
    @Html.Label("Import", Recursos.camps_import)
    @Html.EditorFor(Function(m) m.Import)
    @Html.ValidationMessageFor(Function(m) m.Import)
</div>
<div>
    @Html.Label("Estat", Recursos.camps_estat)
    @Html.EnumDropDownListFor(Function(m) m.Estat)
</div>
<div>
    @Html.Label("FormaPagament", "Forma de pagament")
    @Html.EnumDropDownListFor(Function(m) m.FormaPagament)
</div>
<div>
    @Html.Label("UltimaReclamacio", "Última reclamació")
    @Html.EditorFor(Function(m) m.UltimaReclamacio)
    @Html.ValidationMessageFor(Function(m) m.UltimaReclamacio)
</div>
<div>
    @Html.Label("Enviat", "Enviat")
    @Html.EditorFor(Function(m) m.Enviat)
</div>
<div>
    @Html.Label("Missatge", "Missatge")
    @Html.EditorFor(Function(m) m.Missatge)
</div>
