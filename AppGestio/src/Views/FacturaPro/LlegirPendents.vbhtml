@ModelType IEnumerable(Of AppGestio.ModelLayer.Document)
@Code
    ViewData("Title") = My.Resources.Recursos.file_llegirPend
End Code

<h2>@My.Resources.Recursos.file_llegirPend</h2>

<table>
    <tr>
        <th>@My.Resources.Recursos.camps_nom</th>
        <th>@My.Resources.Recursos.camps_NIF</th>
        <th>@My.Resources.Recursos.camps_data</th>
        <th>@My.Resources.Recursos.camps_import</th>
        <th></th>
    </tr>
@For Each doc In Model
    @<tr>
        <td>@doc.Nom</td>
        <td>@doc.nif</td>
        <td>@doc.DataFactura.ToString("d")</td>
        <td>@doc.Import.ToString("N2")</td>
        <td>
            @Html.ActionLink(My.Resources.Recursos.camps_visualitzar, "DownloadFile", New With {.id = doc.Id}) |
            @Html.ActionLink(My.Resources.Recursos.button_acceptar, "AcceptarFile", New With {.id = doc.Id}) |
            @Html.ActionLink(My.Resources.Recursos.file_denegar, "DenegarFile", New With {.id = doc.Id})
        </td>
    </tr>
Next
</table>

<p>@Html.ActionLink(My.Resources.Recursos.button_tornarALlista, "Index")</p>
