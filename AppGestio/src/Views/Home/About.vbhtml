@Code
    ViewData("Title") = "About"
End Code

<h2>@ViewData("Title")</h2>
<p>@ViewData("Message")</p>
