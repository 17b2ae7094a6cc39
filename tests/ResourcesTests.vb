Imports Xunit

Public Class ResourcesTests

    <Fact>
    Public Sub EveryTextIsInTheEmbeddedResource()
        ' The resource properties are Shared, so GetValue takes Nothing; at least 120 strings are
        ' expected, each one not blank, with the property name as the failure message.
        Dim props = GetType(My.Resources.Recursos).GetProperties().Where(Function(p) p.PropertyType Is GetType(String))
        Assert.True(props.Count() >= 120)
        For Each p In props
            Assert.False(String.IsNullOrWhiteSpace(CStr(p.GetValue(Nothing))), p.Name)
        Next
    End Sub

    <Fact>
    Public Sub ButtonTextsThatActionsCompareDiffer()
        Dim texts = {My.Resources.Recursos.button_acceptar, My.Resources.Recursos.button_anular, My.Resources.Recursos.button_facturar,
                     My.Resources.Recursos.button_guardar, My.Resources.Recursos.camps_eliminar, My.Resources.Recursos.button_modificar,
                     My.Resources.Recursos.button_aplicar, My.Resources.Recursos.button_addLinea, My.Resources.Recursos.button_tornarALlista}
        ' Distinct drops repeats, so any two equal texts among these nine would make the counts
        ' differ.
        Assert.Equal(texts.Length, texts.Distinct().Count())
    End Sub

End Class
