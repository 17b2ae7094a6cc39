' Defines the serializable data contracts for the Reformes service: Avis holds one invoice notice
' addressed to a person by email, and RespostaAvis repeats its type, invoice number and
' transaction id alongside two text fields.
Imports System.Runtime.Serialization

' The Reformes service sends these types; its clients expect them in the Reformes contract namespace.
<Assembly: ContractNamespace("http://schemas.datacontract.org/2004/07/Reformes", ClrNamespace:="AppGestio")>

''' <summary>
''' Without its own contract attributes, this enum is serialized by member name, so renaming a
''' member changes the transmitted value.
''' </summary>
Public Enum EnumTipusAvis
    Client
    Proveidor
End Enum

''' <summary>
''' DataContract serialization is opt-in, so a property added without DataMemberAttribute is
''' silently left out.
''' </summary>
<DataContract()>
Public Class Avis
    <DataMemberAttribute()>
    Public Property TipusAvis As EnumTipusAvis

    <DataMemberAttribute()>
    Public Property Factura As Integer

    <DataMemberAttribute()>
    Public Property DataFactura As Date

    <DataMemberAttribute()>
    Public Property idTransaccio As Integer

    <DataMemberAttribute()>
    Public Property Venciment As Date

    <DataMemberAttribute()>
    Public Property Import As Double

    <DataMemberAttribute()>
    Public Property NomPersona As String

    <DataMemberAttribute()>
    Public Property EmailEnvio As String

End Class

<DataContract()>
Public Class RespostaAvis
    <DataMemberAttribute()>
    Public Property TipusAvis As EnumTipusAvis

    <DataMemberAttribute()>
    Public Property Factura As Integer

    <DataMemberAttribute()>
    Public Property idTransaccio As Integer

    <DataMemberAttribute()>
    Public Property Enviat As String

    <DataMemberAttribute()>
    Public Property Missatge As String
End Class
