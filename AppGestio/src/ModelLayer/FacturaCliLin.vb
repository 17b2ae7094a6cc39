' Maps one customer invoice line onto FACTURAS_CLI_LIN, keyed by the invoice id plus a line
' number.
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.ComponentModel.DataAnnotations
Imports System.Runtime.Serialization

Namespace ModelLayer
<DataContract>
<Table("FACTURAS_CLI_LIN")>
Public Class FacturaCliLin
    Inherits Linia


    ''' <summary>
    ''' Column orders 1 and 2 fix the composite key order; a Byte line number limits each invoice to
    ''' 256 lines, numbered 0 to 255.
    ''' </summary>
    <Column(Order:=1)>
    <Key()>
    <DataMember()>
    Public Property FacturaCliId() As Long

    <Column(Order:=2)>
    <Key()>
    <DataMember()>
    Public Property Linia() As Byte

    <DataMember()>
    Public Overridable Property FacturaCli() As FacturaCli

End Class
End Namespace
