<!DOCTYPE html>
<html>
<head>
    <meta charset="utf-8" />
    <title>@ViewData("Title") - @Recursos.nom_empresa</title>
</head>
<body>
    <header>
        <h1>@Html.ActionLink(Recursos.nom_empresa, "Index", "Home")</h1>
        <p>@Recursos.slogan</p>
        <nav>
            @Html.ActionLink(Recursos.general_index, "Index", "Home") |
            @Html.ActionLink(Recursos.label_factures, "Index", "FacturaCli") |
            @Html.ActionLink(Recursos.proveidor_proveidors, "Index", "FacturaPro") |
            @Html.ActionLink(Recursos.file_llegirPend, "LlegirPendents", "FacturaPro") |
            @Html.ActionLink(Recursos.label_pagaments, "Index", "Pagaments") |
            @Html.ActionLink("About", "About", "Home") |
            @Html.ActionLink("Contact", "Contact", "Home") |
            @Html.ActionLink("ca", "ChangeCulture", "Home", New With {.lang = "ca"}, Nothing)
            @Html.ActionLink("es", "ChangeCulture", "Home", New With {.lang = "es"}, Nothing)
        </nav>
        <section id="login">
            @If Request.IsAuthenticated Then
                Using Html.BeginForm("LogOff", "Account", FormMethod.Post, New With {.id = "logoutForm"})
                    @Html.AntiForgeryToken()
                    @<text>@Recursos.msg_sessioninicomo <span class="username">@User.Identity.Name</span>
                    <input type="submit" value="@Recursos.login_tancarsessio" /></text>
                End Using
            Else
                @Html.ActionLink(Recursos.login_iniciarSessio, "Login", "Account")
            End If
        </section>
    </header>
    <div id="body">
        @RenderBody()
    </div>
</body>
</html>
