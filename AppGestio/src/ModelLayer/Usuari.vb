' Maps a user record to the USUARIS table and marks it for data-contract serialization, with a
' database-generated identity key. Most settings are nullable, so an unset type, status or access
' flag stays Nothing until assigned. FromObject overwrites this instance with selected values from
' another user.
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.Runtime.Serialization

Namespace ModelLayer

<Table("USUARIS"), DataContract()> Public Class Usuari
    ''' <summary>
    ''' Identity column: the database assigns the value on insert, so a new user's 0 is replaced
    ''' once the row is saved.
    ''' </summary>
    <Key(), DatabaseGeneratedAttribute(DatabaseGeneratedOption.Identity), DataMember()>
    Public Property UsuariId As Integer

    <DataMember()>
    Public Property NomUsuari As String

    <DataMember()>
    Public Property NomComplet As String

    <DataMember()>
    Public Property Contrassenya As String

    ''' <summary>
    ''' DefaultValueAttribute is metadata only and assigns nothing. A new instance still has Tipus =
    ''' Nothing, and the same holds for Estat and every access flag.
    ''' </summary>
    <DataMember(), DefaultValueAttribute(EnumTipusUsuari.UsuariComu)>
    Public Property Tipus As EnumTipusUsuari?

    <DataMember()>
    Public Property DataAlta As DateTime?

    <DataMember(), DefaultValueAttribute(EnumEstatsUsuari.Actiu)>
    Public Property Estat As EnumEstatsUsuari?

    <DataMember()>
    Public Property DataBaixa As DateTime?

    <DataMember()>
    Public Property DataUltimAcces As DateTime?

    <DataMember()>
    Public Property Nom As String

    <DataMember(), DefaultValueAttribute(True)> Public Property AccesClients As Boolean?

    <DataMember(), DefaultValueAttribute(True)> Public Property AccesProveidors As Boolean?

    <DataMember(), DefaultValueAttribute(True)> Public Property AccesPressupostos As Boolean?

    <DataMember(), DefaultValueAttribute(True)> Public Property AccesPresupostos As Boolean?

    <DataMember(), DefaultValueAttribute(True)> Public Property AccesFacturesCli As Boolean?

    <DataMember(), DefaultValueAttribute(True)> Public Property AccesFacturesPro As Boolean?

    <DataMember(), DefaultValueAttribute(True)> Public Property AccesFacturesDes As Boolean?

    <DataMember(), DefaultValueAttribute(True)> Public Property AccesCobraments As Boolean?

    <DataMember(), DefaultValueAttribute(True)> Public Property AccesPagaments As Boolean?

    <DataMember(), DefaultValueAttribute(True)> Public Property AccesContabilitat As Boolean?

    <DataMember(), DefaultValueAttribute(True)> Public Property AccesWindowsPhone As Boolean?

    ''' <summary>
    ''' Copies identity, login name, full name, password, type, status and the three dates. Nom and
    ''' all access flags keep their current values on this instance. A Nothing argument throws on
    ''' the first read.
    ''' </summary>
    Public Sub FromObject(ByRef oUsuari As Usuari)
        With oUsuari
            Me.UsuariId = .UsuariId
            Me.NomUsuari = .NomUsuari
            Me.NomComplet = .NomComplet
            Me.Contrassenya = .Contrassenya
            Me.Tipus = .Tipus
            Me.Estat = .Estat
            Me.DataBaixa = .DataBaixa
            Me.DataUltimAcces = .DataUltimAcces
            Me.DataAlta = .DataAlta
        End With

    End Sub

End Class

End Namespace
