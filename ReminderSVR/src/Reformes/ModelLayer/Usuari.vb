' User account contract with login names and password, dates, state and type, plus a set of
' nullable Acces flags. Almost every value is nullable, so a missing or null member stays Nothing
' rather than False or Date.MinValue, and readers must handle Nothing explicitly. UsuariId is an
' Integer, unlike the Long ids in the ModelLayer contracts.
Imports System.Runtime.Serialization

Namespace Reformes.ModelLayer

    <System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0")>
    <DataContract(Name:="Usuari", Namespace:="http://schemas.datacontract.org/2004/07/Reformes.ModelLayer")>
    <DebuggerStepThrough()>
    Public Class Usuari
        Implements IExtensibleDataObject

        Public Property ExtensionData As ExtensionDataObject Implements IExtensibleDataObject.ExtensionData

        ''' <summary>
        ''' Nothing differs from False. If u.AccesClients Then skips the block for Nothing, but
        ''' u.AccesClients = False yields Nothing, not True, so both tests reject a Nothing flag.
        ''' </summary>
        <DataMember()>
        Public Property AccesClients As System.Nullable(Of Boolean)

        <DataMember()>
        Public Property AccesCobraments As System.Nullable(Of Boolean)

        <DataMember()>
        Public Property AccesContabilitat As System.Nullable(Of Boolean)

        <DataMember()>
        Public Property AccesFacturesCli As System.Nullable(Of Boolean)

        <DataMember()>
        Public Property AccesFacturesDes As System.Nullable(Of Boolean)

        <DataMember()>
        Public Property AccesFacturesPro As System.Nullable(Of Boolean)

        <DataMember()>
        Public Property AccesPagaments As System.Nullable(Of Boolean)

        ''' <summary>
        ''' AccesPressupostos and AccesPresupostos are distinct members, each serialized under its
        ''' own name; setting one leaves the other unchanged.
        ''' </summary>
        <DataMember()>
        Public Property AccesPressupostos As System.Nullable(Of Boolean)

        <DataMember()>
        Public Property AccesPresupostos As System.Nullable(Of Boolean)

        <DataMember()>
        Public Property AccesProveidors As System.Nullable(Of Boolean)

        <DataMember()>
        Public Property AccesWindowsPhone As System.Nullable(Of Boolean)

        ''' <summary>
        ''' Contrassenya is a data member, so it is written whenever a Usuari is serialized.
        ''' </summary>
        <DataMember()>
        Public Property Contrassenya As String

        <DataMember()>
        Public Property DataAlta As System.Nullable(Of Date)

        <DataMember()>
        Public Property DataBaixa As System.Nullable(Of Date)

        <DataMember()>
        Public Property DataUltimAcces As System.Nullable(Of Date)

        <DataMember()>
        Public Property Estat As System.Nullable(Of EnumEstatsUsuari)

        <DataMember()>
        Public Property Nom As String

        <DataMember()>
        Public Property NomComplet As String

        <DataMember()>
        Public Property NomUsuari As String

        <DataMember()>
        Public Property Tipus As System.Nullable(Of EnumTipusUsuari)

        <DataMember()>
        Public Property UsuariId As Integer

    End Class

End Namespace
