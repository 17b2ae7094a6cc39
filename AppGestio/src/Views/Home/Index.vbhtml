@Code
    ViewData("Title") = Recursos.general_index
End Code

<h2>@Recursos.nom_empresa</h2>
<p>@ViewData("Message")</p>
