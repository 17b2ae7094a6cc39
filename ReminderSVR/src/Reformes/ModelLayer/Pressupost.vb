' Quote contract extending Capcalera, tied to one client and at most one client invoice, with its
' lines and state. FacturaCli.Pressupost refers back to this class, so setting both links on the
' same objects forms a cycle.
Imports System.Runtime.Serialization

Namespace Reformes.ModelLayer

    <System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0")>
    <DebuggerStepThrough()>
    <DataContract(Name:="Pressupost", Namespace:="http://schemas.datacontract.org/2004/07/Reformes.ModelLayer")>
    Public Class Pressupost
        Inherits Capcalera

        <DataMember()>
        Public Property Client() As Client

        <DataMember()>
        Public Property EstatPressupost() As EnumEstatsPressupost

        <DataMember()>
        Public Property FacturaCli() As FacturaCli

        <DataMember()>
        Public Property LiniesPressupost() As PressupostLin()

        <DataMember()>
        Public Property PressupostId() As Long

    End Class

End Namespace
