' Supplier payment extending Transaccio, the supplier-side counterpart of Cobrament. It links a
' FacturaPro and a Proveidor, each by object and by Long id, and nothing here keeps each pair in
' step.
Imports System.Runtime.Serialization

Namespace Reformes.ModelLayer

    <System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0")>
    <DataContract(Name:="Pagament", Namespace:="http://schemas.datacontract.org/2004/07/Reformes.ModelLayer")>
    <DebuggerStepThrough()>
    Public Class Pagament
        Inherits Transaccio

        <DataMember()>
        Public Property FacturaPro() As FacturaPro

        <DataMember()>
        Public Property FacturaProId() As Long

        <DataMember()>
        Public Property Proveidor() As Proveidor

        <DataMember()>
        Public Property ProveidorId() As Long

    End Class

End Namespace
