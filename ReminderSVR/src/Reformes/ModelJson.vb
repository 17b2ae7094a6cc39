' Data contracts for monthly totals, a per-user configuration entry, and a reminder notice with
' its reply, all under one Reformes contract namespace. A peer must use that same namespace, or
' the serializer will not match the elements. Each class keeps unrecognised incoming elements in
' ExtensionData, so they survive a read-and-write round trip. Avis and RespostaAvis share the
' members Factura, TipusAvis and idTransaccio with the same types. The classes hold no logic;
' whoever fills them sets every value.
Imports System.Runtime.Serialization

Namespace Reformes

    ''' <summary>
    ''' Classe amb els imports totals del dossier
    ''' </summary>
    <DebuggerStepThrough()> _
    <System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0")> _
    <DataContract(Namespace:="http://schemas.datacontract.org/2004/07/Reformes")> _
    Public Class InformeEstadistFact
        Implements IExtensibleDataObject

        ''' <summary>
        ''' Not a data member: on read the serializer stores elements it does not recognise here,
        ''' and on write it emits them again, so extra fields from a newer peer are not dropped.
        ''' </summary>
        Public Property ExtensionData As ExtensionDataObject Implements IExtensibleDataObject.ExtensionData

        ''' <summary>
        ''' The brackets only escape the identifier; the serialized member name is Any. No member
        ''' sets IsRequired, so a message without it leaves 0.
        ''' </summary>
        <DataMember()> _
        Public Property [Any]() As Integer

        ''' <summary>
        ''' Twelve separate Double members rather than an array. Nothing here computes Total from
        ''' Mes1 to Mes12, so whoever fills them must set Total too.
        ''' </summary>
        <DataMember()> _
        Public Property Mes1() As Double
        <DataMember()> _
        Public Property Mes2() As Double
        <DataMember()> _
        Public Property Mes3() As Double
        <DataMember()> _
        Public Property Mes4() As Double
        <DataMember()> _
        Public Property Mes5() As Double
        <DataMember()> _
        Public Property Mes6() As Double
        <DataMember()> _
        Public Property Mes7() As Double
        <DataMember()> _
        Public Property Mes8() As Double
        <DataMember()> _
        Public Property Mes9() As Double
        <DataMember()> _
        Public Property Mes10() As Double
        <DataMember()> _
        Public Property Mes11() As Double
        <DataMember()> _
        Public Property Mes12() As Double

        <DataMember()> _
        Public Property Total As Double

    End Class

    ''' <summary>
    ''' Classe de configuració
    ''' </summary>
    <DataContract(Namespace:="http://schemas.datacontract.org/2004/07/Reformes")> _
    <DebuggerStepThrough()> _
    <System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0")> _
    Public Class Configuracio
        Implements IExtensibleDataObject

        Public Property ExtensionData As ExtensionDataObject Implements IExtensibleDataObject.ExtensionData

        <DataMember()> _
        Public Property Opcio As String
        <DataMember()> _
        Public Property UsuariId As Integer
        <DataMember()> _
        Public Property Valor As String

    End Class


    ''' <summary>
    ''' Members without an Order are written in ordinal alphabetical order. Lowercase idTransaccio
    ''' (i = 0x69) therefore sorts after Venciment (V = 0x56) and comes last, which a peer with a
    ''' strict schema expects.
    ''' </summary>
    <DataContract(Namespace:="http://schemas.datacontract.org/2004/07/Reformes")> _
    <System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0")> _
    <DebuggerStepThrough()> _
    Public Class Avis
        Implements IExtensibleDataObject

        Public Property ExtensionData As ExtensionDataObject Implements IExtensibleDataObject.ExtensionData

        ''' <summary>
        ''' A non-nullable Date: if the element is omitted it stays Date.MinValue, 1/1/0001.
        ''' </summary>
        <DataMember()> _
        Public Property DataFactura As Date

        <DataMember()> _
        Public Property EmailEnvio As String

        <DataMember()> _
        Public Property Factura As Integer

        <DataMember()> _
        Public Property Import As Double

        <DataMember()> _
        Public Property NomPersona As String

        <DataMember()> _
        Public Property TipusAvis As EnumTipusAvis

        <DataMember()> _
        Public Property Venciment As Date

        <DataMember()> _
        Public Property idTransaccio As Integer

    End Class

    <DebuggerStepThrough()> _
    <DataContract(Namespace:="http://schemas.datacontract.org/2004/07/Reformes")> _
    <System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0")> _
    Public Class RespostaAvis
        Implements IExtensibleDataObject

        Public Property ExtensionData As ExtensionDataObject Implements IExtensibleDataObject.ExtensionData

        ''' <summary>
        ''' Enviat is a String, not a Boolean, so it holds whatever text the sender writes; nothing
        ''' here restricts its values.
        ''' </summary>
        <DataMember()> _
        Public Property Enviat As String

        <DataMember()> _
        Public Property Factura As Integer

        <DataMember()> _
        Public Property Missatge As String


        <DataMember()> _
        Public Property TipusAvis As EnumTipusAvis

        <DataMember()> _
        Public Property idTransaccio As Integer

    End Class

End Namespace
