' Declares three data contracts in the Reformes namespace: Configuracio, holding Opcio and Valor
' strings with a UsuariId; Avis, with dates, an amount, EmailEnvio, NomPersona and a TipusAvis;
' and RespostaAvis. None holds logic. Each uses auto-implemented properties marked as data
' members, plus an ExtensionData slot so elements unknown to this side survive a read-and-resend.
' Avis and RespostaAvis share the members Factura, TipusAvis and idTransaccio with the same types.
Option Explicit On
Option Strict On

Namespace Reformes
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://schemas.datacontract.org/2004/07/Reformes", Name:="Configuracio")> _
    Public Class Configuracio
        Implements System.Runtime.Serialization.IExtensibleDataObject

        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set(value As System.Runtime.Serialization.ExtensionDataObject)
                Me.extensionDataField = value
            End Set
        End Property

        ''' <summary>
        ''' Auto-implemented properties serialize under their own names, Opcio, UsuariId and Valor,
        ''' and go out in that ordinal order whatever the declaration order. An absent UsuariId
        ''' reads as 0, and absent strings read as Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property Opcio As String
        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property UsuariId As Integer
        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property Valor As String
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://schemas.datacontract.org/2004/07/Reformes", Name:="Avis")> _
    Public Class Avis
        Implements System.Runtime.Serialization.IExtensibleDataObject

        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set(value As System.Runtime.Serialization.ExtensionDataObject)
                Me.extensionDataField = value
            End Set
        End Property

        ''' <summary>
        ''' DataMember and DataMemberAttribute name the same attribute. The Date members are not
        ''' nullable, so an absent DataFactura or Venciment reads back as Date.MinValue.
        ''' </summary>
        <System.Runtime.Serialization.DataMember()> _
        Public Property DataFactura As Date
        <System.Runtime.Serialization.DataMember()> _
        Public Property EmailEnvio As String
        <System.Runtime.Serialization.DataMember()> _
        Public Property Factura As Integer
        <System.Runtime.Serialization.DataMember()> _
        Public Property Import As Double
        <System.Runtime.Serialization.DataMember()> _
        Public Property NomPersona As String
        <System.Runtime.Serialization.DataMember()> _
        Public Property TipusAvis As EnumTipusAvis
        <System.Runtime.Serialization.DataMember()> _
        Public Property Venciment As Date
        ''' <summary>
        ''' The lowercase i makes ordinal ordering place idTransaccio after every uppercase name, so
        ''' it is the last Avis element. Element names are case-sensitive, so renaming it
        ''' IdTransaccio would stop it matching.
        ''' </summary>
        <System.Runtime.Serialization.DataMember()> _
        Public Property idTransaccio As Integer
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://schemas.datacontract.org/2004/07/Reformes", Name:="RespostaAvis")> _
    Public Class RespostaAvis
        Implements System.Runtime.Serialization.IExtensibleDataObject

        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set(value As System.Runtime.Serialization.ExtensionDataObject)
                Me.extensionDataField = value
            End Set
        End Property

        ''' <summary>
        ''' Enviat is carried as a String, not a Boolean, and no parsing is done here. It is written
        ''' in ordinal order with Factura, Missatge, TipusAvis and idTransaccio following it.
        ''' </summary>
        <System.Runtime.Serialization.DataMember()> _
        Public Property Enviat As String
        <System.Runtime.Serialization.DataMember()> _
        Public Property Factura As Integer
        <System.Runtime.Serialization.DataMember()> _
        Public Property Missatge As String
        <System.Runtime.Serialization.DataMember()> _
        Public Property TipusAvis As EnumTipusAvis
        <System.Runtime.Serialization.DataMember()> _
        Public Property idTransaccio As Integer
    End Class

End Namespace
