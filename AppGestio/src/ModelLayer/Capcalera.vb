' Abstract serializable base that holds the header fields shared by documents, with a routine that
' copies another header's values into this one.
Imports System.Runtime.Serialization

Namespace ModelLayer
<DataContract()> _
Public MustInherit Class Capcalera

    <DataMember()> _
    Public Property Descripcio As String
    <DataMember()> _
    Public Property Data As Date
    <DataMember()> _
    Public Property Usuari As Integer
    <DataMember()>
    Public Property PercDescompte As Single
    <DataMember()> _
    Public Property FormaPagament As EnumFormesPagament
    <DataMember()> _
    Public Property NumVenciments As Byte
    <DataMember()> _
    Public Property Observacions As String

    ''' <summary>
    ''' Copies all seven fields from oCapcalera; ByRef never reassigns it, and passing Nothing
    ''' throws at the first read.
    ''' </summary>
    Public Sub FromObject(ByRef oCapcalera As Capcalera)
        With oCapcalera
            Me.Descripcio = .Descripcio
            Me.Data = .Data
            Me.Usuari = .Usuari
            Me.PercDescompte = .PercDescompte
            Me.FormaPagament = .FormaPagament
            Me.NumVenciments = .NumVenciments
            Me.Observacions = .Observacions
        End With
    End Sub

End Class

End Namespace
