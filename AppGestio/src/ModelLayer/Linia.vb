Imports System.Runtime.Serialization

Namespace ModelLayer
<DataContract()> _
Public MustInherit Class Linia

    <DataMember()> _
    Public Property ArticleId As Nullable(Of Long)
    <DataMember()> _
    Public Property Descripcio As String
    <DataMember()> _
    Public Property Quantitat As Single
    <DataMember()> _
    Public Property Preu As Double
    <DataMember()> _
    Public Property PercDescompte As Single
    <DataMember()> _
    Public Property PercIVA As Single
    <DataMember()> _
    Public Property Unitats As String
    <DataMember()> _
    Public Overridable Property Article As Article

    ''' <summary>
    ''' NotMapped, this gets no Entity Framework column and is recomputed on each read.
    ''' </summary>
    <DataMember(), ComponentModel.DataAnnotations.Schema.NotMapped()> _
    Public Property Base As Double
        Get
            ' PercDescompte is out of 100. Preu 10, Quantitat 3 and PercDescompte 20 give 0.8 * 10
            ' * 3 = 24.
            Return ((100 - Me.PercDescompte) / 100) * Me.Preu * CDbl(Me.Quantitat)
        End Get
        ' computed: the private setter is there only because the data contract serializer needs one
        Private Set(value As Double)
        End Set
    End Property

    <DataMember(), ComponentModel.DataAnnotations.Schema.NotMapped()> _
    Public Property IVALinia As Double
        Get
            ' PercIVA is out of 100, as PercDescompte. Base 24 with PercIVA 21 gives 5.04.
            Return Me.Base * Me.PercIVA / 100
        End Get
        Private Set(value As Double)
        End Set
    End Property

    <DataMember(), ComponentModel.DataAnnotations.Schema.NotMapped()> _
    Public Property Import As Double
        Get
            Return Me.Base + Me.IVALinia
        End Get
        Private Set(value As Double)
        End Set
    End Property

    ''' <summary>
    ''' Copies ArticleId but not the Article navigation property.
    ''' </summary>
    Public Sub FromObject(ByRef oLinia As Linia)
        With oLinia
            Me.ArticleId = .ArticleId
            Me.Descripcio = .Descripcio
            Me.Quantitat = .Quantitat
            Me.Preu = .Preu
            Me.PercDescompte = .PercDescompte
            Me.PercIVA = .PercIVA
            Me.Unitats = .Unitats
        End With
    End Sub

End Class
End Namespace
