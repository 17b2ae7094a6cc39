' Describes a user role for serialization: an Int64 id, a name, and a set of Boolean flags, one
' per application area, each saying whether the role may access it.
Imports System.Runtime.Serialization

Namespace ModelLayer

    ''' <summary>
    ''' Only members marked DataMember are serialized; every property here is marked, so a new
    ''' property without the attribute would be left out.
    ''' </summary>
    <DataContract()>
    Public Class RolUsuari
        <DataMember()>
        Public Property RolId As Int64
        <DataMember()>
        Public Property Nom As String
        <DataMember()>
        Public Property AccesClients As Boolean
        <DataMember()>
        Public Property AccesProveidors As Boolean
        <DataMember()>
        Public Property AccesPressupostos As Boolean
        <DataMember()>
        Public Property AccesPresupostos As Boolean
        <DataMember()>
        Public Property AccesFacturesCli As Boolean
        <DataMember()>
        Public Property AccesFacturesPro As Boolean
        <DataMember()>
        Public Property AccesFacturesDes As Boolean
        <DataMember()>
        Public Property AccesCobraments As Boolean
        <DataMember()>
        Public Property AccesPagaments As Boolean
        <DataMember()>
        Public Property AccesContabilitat As Boolean
        <DataMember()>
        Public Property AccesWindowsPhone As Boolean
    End Class

End Namespace
