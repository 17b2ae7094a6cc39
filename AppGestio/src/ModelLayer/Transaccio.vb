' Abstract serializable base for a dated amount with a due date, state, payment form and reminder
' data. Subclasses must supply CanviarEstatTransaccio, and FromObject copies one transaction's
' values into another.
Imports System.Runtime.Serialization
Imports System.ComponentModel.DataAnnotations.Schema

Namespace ModelLayer
<DataContract()> _
Public MustInherit Class Transaccio
    Public Event EstatChanged As EventHandler
    Public MustOverride Sub CanviarEstatTransaccio()

    <DataMember()> _
    Public Property Id As Long
    <DataMember()> _
    Public Property Numero As Integer
    ''' <summary>
    ''' The DateTime2 type name is read by the MySqlEF convention registered in ServiceWCFContext.
    ''' </summary>
    <DataMember()> _
    <Column(TypeName:="DateTime2")> _
    Public Property DataFactura As Nullable(Of Date)
    <DataMember()> _
    Public Property Import As Double
    <DataMember()> _
    <Column(TypeName:="DateTime2")> _
    Public Property DataVenciment As Nullable(Of Date)
    <DataMember()> _
    Public Property Estat As EnumEstatsTransaccio
    <DataMember()> _
    Public Property FormaPagament As EnumFormesPagament
    <Column(TypeName:="DateTime2")> _
    <DataMember()> _
    Public Property UltimaReclamacio As Nullable(Of Date)
    <DataMember()> _
    Public Property Enviat As Boolean
    <DataMember()> _
    Public Property Missatge As String

    Public Sub FromObject(ByRef oTransaccio As Transaccio)
        With oTransaccio
            ' The key Id is copied along with the data, so the target ends up with the source's
            ' Id.
            Me.Id = .Id
            Me.DataFactura = .DataFactura
            Me.Import = .Import
            Me.DataVenciment = .DataVenciment
            Me.Estat = .Estat
            Me.FormaPagament = .FormaPagament
            Me.UltimaReclamacio = .UltimaReclamacio
            Me.Enviat = .Enviat
            Me.Missatge = .Missatge
        End With
    End Sub

End Class
End Namespace
