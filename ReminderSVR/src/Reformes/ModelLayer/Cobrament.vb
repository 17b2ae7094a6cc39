' Payment record extending Transaccio, linked to a client and to a client invoice both by object
' and by Long id. Nothing here keeps each object and its id in agreement.
Imports System.Runtime.Serialization

Namespace Reformes.ModelLayer

    <DataContract(Name:="Cobrament", Namespace:="http://schemas.datacontract.org/2004/07/Reformes.ModelLayer")>
    <System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0")>
    <DebuggerStepThrough()>
    Public Class Cobrament
        Inherits Transaccio

        <DataMember()>
        Public Property Client() As Client

        <DataMember()>
        Public Property ClientId() As Long

        <DataMember()>
        Public Property FacturaCli() As FacturaCli

        <DataMember()>
        Public Property FacturaCliId() As Long

    End Class

End Namespace
