@ModelType Pagament
@Code
    ViewData("Title") = Recursos.camps_editar
End Code

<h2>@Recursos.camps_editar</h2>

@Using Html.BeginForm()
    @Html.AntiForgeryToken()
    @Html.HiddenFor(Function(m) m.Id)
    @Html.Partial("_Form", Model)
    @<p><input type="submit" value="@Recursos.button_guardar" /></p>
End Using

<p>@Html.ActionLink(Recursos.button_tornarALlista, "Index")</p>
