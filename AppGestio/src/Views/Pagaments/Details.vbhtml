@ModelType Pagament
@Code
    ViewData("Title") = Recursos.label_pagaments
End Code

<h2>@Recursos.label_pagaments</h2>

@Html.Partial("_Fields", Model)

<p>
    @Html.ActionLink(Recursos.camps_editar, "Edit", New With {.id = Model.Id}) |
    @Html.ActionLink(Recursos.button_tornarALlista, "Index")
</p>
