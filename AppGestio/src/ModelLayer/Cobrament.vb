' Maps a collection received from a client against a customer invoice onto the COBRAMENTS table,
' adding both foreign keys and their navigations.
Imports System.Runtime.Serialization
Imports System.ComponentModel.DataAnnotations.Schema

Namespace ModelLayer
<DataContract>
<Table("COBRAMENTS")>
Public Class Cobrament
    Inherits Transaccio

    <DataMember()>
    Public Property ClientId As Long

    <DataMember>
    Public Property FacturaCliId() As Long

    <DataMember()>
    Public Overridable Property FacturaCli() As FacturaCli

    <DataMember()>
    Public Overridable Property Client() As Client


    Public Overrides Sub CanviarEstatTransaccio()
    End Sub

    ''' <summary>
    ''' Copies the base fields, then both key values; the FacturaCli and Client navigation
    ''' properties are not copied.
    ''' </summary>
    Public Overloads Sub FromObject(ByRef oCobrament As Cobrament)
        MyBase.FromObject(oCobrament)

        With oCobrament
            ClientId = .ClientId
            FacturaCliId = .FacturaCliId
        End With
    End Sub
End Class
End Namespace
