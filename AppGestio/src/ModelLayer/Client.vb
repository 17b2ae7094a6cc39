' Maps a client onto the CLIENTS table. It adds a Long key and three navigable collections
' (budgets, customer invoices and collections) to the inherited person fields. FromObject copies
' another client's values into this one, and GetSampleList supplies fixed in-memory clients.
Imports System.Collections.Generic
Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.Runtime.Serialization

Namespace ModelLayer
<Table("CLIENTS")>
Public Class Client
    Inherits Persona

    Public Sub New()
        MyBase.New()

        ' Starting every collection as an empty list lets callers add related records to a new
        ' client without a null check.
        Pressuposts = New List(Of Pressupost)
        FacturaClis = New List(Of FacturaCli)
        Cobraments = New List(Of Cobrament)
    End Sub

    <Key>
    <DataMember()>
    Public Property ClientId() As Long

    <DataMember()>
    Public Overridable Property Pressuposts() As ICollection(Of Pressupost)

    <DataMember()>
    Public Overridable Property FacturaClis() As ICollection(Of FacturaCli)

    <DataMember()>
    Public Overridable Property Cobraments() As ICollection(Of Cobrament)

    ''' <summary>
    ''' Copies the inherited fields through the base FromObject, then the key; the three collections
    ''' of this instance stay untouched.
    ''' </summary>
    Public Overloads Sub FromObject(ByRef oClient As Client)
        MyBase.FromObject(oClient)

        With oClient
            ClientId = .ClientId
        End With
    End Sub

    ''' <summary>
    ''' Each call builds new objects with keys 1 and 2, so edits to one returned list never reach
    ''' another.
    ''' </summary>
    Public Shared Function GetSampleList() As List(Of Client)
        Dim List As New List(Of Client)

        With List
            .Add(New Client With {.ClientId = 1,
                                  .Nom = "Joan Exemple", .NIF = "000000001A",
                                  .Direccio = "Carrer Exemple 1", .Poblacio = "Barcelona", .Provincia = "Barcelona",
                                  .CP = 8543, .Pais = "ESP", .Telefon = "900000001", .Movil = "600000001",
                                  .Email = "client1@exemple.example"})
            .Add(New Client With {.ClientId = 2,
                                  .Nom = "Maria Mostra", .NIF = "000000002B",
                                  .Direccio = "Carrer Exemple 2", .Poblacio = "Barcelona", .Provincia = "Barcelona",
                                  .CP = 8040, .Pais = "ESP", .Telefon = "900000002", .Movil = "600000002",
                                  .Email = "client2@exemple.example"})
        End With

        Return List
    End Function

End Class
End Namespace
