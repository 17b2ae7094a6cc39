' Supplier invoice extending Capcalera, holding its lines, its state, an EsDespesa flag, and its
' supplier both as a Proveidor object and as ProveidorId.
Imports System.Runtime.Serialization

Namespace Reformes.ModelLayer

    <DataContract(Name:="FacturaPro", Namespace:="http://schemas.datacontract.org/2004/07/Reformes.ModelLayer")>
    <System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0")>
    <DebuggerStepThrough()>
    Public Class FacturaPro
        Inherits Capcalera

        <DataMember()>
        Public Property EsDespesa() As Boolean

        <DataMember()>
        Public Property EstatFactura() As EnumEstatsFactura

        <DataMember()>
        Public Property FacturaProId() As Long

        <DataMember()>
        Public Property LiniesFactura() As FacturaProLin()

        ''' <summary>
        ''' Proveidor.FacturaPros refers back to these invoices. Setting both directions on the same
        ''' objects forms a cycle, which the serializer rejects without reference tracking.
        ''' </summary>
        <DataMember()>
        Public Property Proveidor() As Proveidor

        <DataMember()>
        Public Property ProveidorId() As Long

    End Class

End Namespace
