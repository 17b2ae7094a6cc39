@ModelType AppGestio.DenegarFileModel
@Code
    ViewData("Title") = My.Resources.Recursos.file_denegar
End Code

<h2>@My.Resources.Recursos.file_denegar</h2>

@Using Html.BeginForm()
    @Html.AntiForgeryToken()
    @Html.HiddenFor(Function(m) m.Id)
    @<p>@My.Resources.Recursos.label_obs<br />@Html.TextAreaFor(Function(m) m.Comentario)</p>
    @<p>@Html.CheckBoxFor(Function(m) m.EnviarMail) @My.Resources.Recursos.camps_Email</p>
    @<p>
        <input type="submit" value="@My.Resources.Recursos.file_denegar" /> |
        @Html.ActionLink(My.Resources.Recursos.file_llegirPend, "LlegirPendents")
    </p>
End Using
