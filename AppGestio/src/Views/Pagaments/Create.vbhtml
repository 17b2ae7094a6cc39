@ModelType Pagament
@Code
    ViewData("Title") = "Afegir pagament"
End Code

<h2>Afegir pagament</h2>

@Using Html.BeginForm()
    @Html.AntiForgeryToken()
    @Html.Partial("_Form", Model)
    @<p><input type="submit" value="@Recursos.button_guardar" /></p>
End Using

<p>@Html.ActionLink(Recursos.button_tornarALlista, "Index")</p>
