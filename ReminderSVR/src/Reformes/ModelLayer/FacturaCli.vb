' Client invoice extending Capcalera, with its client, payments, lines, state and originating
' quote. Client.FacturaClis and Cobrament.FacturaCli point back to this class. Unless the
' serializer preserves object references, setting both sides of one link makes serialization fail
' on the cycle.
Imports System.Runtime.Serialization

Namespace Reformes.ModelLayer

    <DataContract(Name:="FacturaCli", Namespace:="http://schemas.datacontract.org/2004/07/Reformes.ModelLayer")>
    <System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0")>
    <DebuggerStepThrough()>
    Public Class FacturaCli
        Inherits Capcalera

        <DataMember()>
        Public Property Client() As Client

        <DataMember()>
        Public Property Cobraments() As Cobrament()

        <DataMember()>
        Public Property EstatFactura() As EnumEstatsFactura

        <DataMember()>
        Public Property FacturaCliId() As Long

        <DataMember()>
        Public Property LiniesFactura() As FacturaCliLin()

        <DataMember()>
        Public Property Pressupost() As Pressupost

    End Class

End Namespace
