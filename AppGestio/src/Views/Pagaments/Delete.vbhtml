@ModelType Pagament
@Code
    ViewData("Title") = Recursos.camps_eliminar
End Code

<h2>@Recursos.camps_eliminar</h2>

<h3>Vol eliminar aquest pagament?</h3>

@Html.Partial("_Fields", Model)

@Using Html.BeginForm()
    @Html.AntiForgeryToken()
    @<p>
        <input type="submit" value="@Recursos.camps_eliminar" /> |
        @Html.ActionLink(Recursos.button_tornarALlista, "Index")
    </p>
End Using
