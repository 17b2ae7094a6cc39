@ModelType LoginModel
@Code
    ViewData("Title") = Recursos.login_iniciarSessio
End Code

<h2>@ViewData("Title")</h2>

@Using Html.BeginForm(New With {.ReturnUrl = ViewData("ReturnUrl")})
    @Html.AntiForgeryToken()
    @Html.ValidationSummary(True)

    @<fieldset>
        <legend>@Recursos.login_iniciarSessio</legend>
        <ol>
            <li>
                @Html.LabelFor(Function(m) m.UserName)
                @Html.TextBoxFor(Function(m) m.UserName)
                @Html.ValidationMessageFor(Function(m) m.UserName)
            </li>
            <li>
                @Html.LabelFor(Function(m) m.Password)
                @Html.PasswordFor(Function(m) m.Password)
                @Html.ValidationMessageFor(Function(m) m.Password)
            </li>
            <li>
                @Html.CheckBoxFor(Function(m) m.RememberMe)
                @Html.LabelFor(Function(m) m.RememberMe)
            </li>
        </ol>
        <input type="submit" value="@Recursos.login_iniciarSessio" />
    </fieldset>
End Using

@If ViewData("RegistrarAdmin") Then
    @<p>@Html.ActionLink(Recursos.login_regadmin, "Register")</p>
End If
