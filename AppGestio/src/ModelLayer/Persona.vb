' Abstract serializable base with the identity and contact fields of a person, plus a method that
' copies them from another instance.
Imports System.Runtime.Serialization

Namespace ModelLayer
<DataContract()> _
Public MustInherit Class Persona

    <DataMember()> _
    Public Property Nom As String
    <DataMember()> _
    Public Property NIF As String
    <DataMember()> _
    Public Property Direccio As String
    <DataMember()> _
    Public Property CP As Integer
    <DataMember()> _
    Public Property Poblacio As String
    <DataMember()> _
    Public Property Provincia As String
    <DataMember()> _
    Public Property Pais As String
    <DataMember()> _
    Public Property Telefon As String
    <DataMember()> _
    Public Property Movil As String
    <DataMember()> _
    Public Property Email As String
    <DataMember()> _
    Public Property Web As String

    ''' <summary>
    ''' Overwrites all eleven fields with oPersona's values, Nothing values included, so empty
    ''' source fields clear the target; a Nothing oPersona throws on the first read.
    ''' </summary>
    Public Sub FromObject(ByRef oPersona As Persona)
        With oPersona
            Me.Nom = .Nom
            Me.NIF = .NIF
            Me.Direccio = .Direccio
            Me.CP = .CP
            Me.Poblacio = .Poblacio
            Me.Provincia = .Provincia
            Me.Pais = .Pais
            Me.Telefon = .Telefon
            Me.Movil = .Movil
            Me.Email = .Email
            Me.Web = .Web
        End With
    End Sub

End Class
End Namespace
