' Maps one budget line onto PRESSUPOSTOS_LIN, keyed by the budget id plus a line number.
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.ComponentModel.DataAnnotations
Imports System.Runtime.Serialization

Namespace ModelLayer
<Table("PRESSUPOSTOS_LIN")>
<DataContract>
Public Class PressupostLin
    Inherits Linia

    ''' <summary>
    ''' Column orders 1 and 2 fix the composite key order; a Byte line number limits each budget to
    ''' 256 lines, numbered 0 to 255.
    ''' </summary>
    <DataMember()>
    <Key()>
    <Column(Order:=1)>
    Public Property PressupostId() As Long

    <DataMember()>
    <Key()>
    <Column(Order:=2)>
    Public Property Linia() As Byte

    <DataMember()>
    Public Overridable Property Pressupost() As Pressupost

End Class
End Namespace
