' Declares the data contract for a payment transaction, whose KnownType attributes let Cobrament
' and Pagament instances travel where a Transaccio is declared. It records invoice and due dates,
' the amount, number, state, payment method, a message, whether it was sent, and the last reminder
' date.
Namespace Reformes.ModelLayer
<System.Runtime.Serialization.DataContract(Name:="Transaccio", [Namespace]:="http://schemas.datacontract.org/2004/07/Reformes.ModelLayer")>
<System.Runtime.Serialization.KnownType(GetType(Cobrament))>
<System.Runtime.Serialization.KnownType(GetType(Pagament))>
<System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0")>
<System.Diagnostics.DebuggerStepThrough()>
Public Class Transaccio
    Implements System.Runtime.Serialization.IExtensibleDataObject

    Public Property ExtensionData As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData

    <System.Runtime.Serialization.DataMember()>
    Public Property DataFactura As DateTime

    <System.Runtime.Serialization.DataMember()>
    Public Property DataVenciment As DateTime

    ''' <summary>
    ''' Plain flag carried by the contract; nothing in this class sets or reads it.
    ''' </summary>
    <System.Runtime.Serialization.DataMember()>
    Public Property Enviat As Boolean

    <System.Runtime.Serialization.DataMember()>
    Public Property Estat As EnumEstatsTransaccio

    <System.Runtime.Serialization.DataMember()>
    Public Property FormaPagament As EnumFormesPagament

    <System.Runtime.Serialization.DataMember()>
    Public Property Id As Long

    <System.Runtime.Serialization.DataMember()>
    Public Property Import As Double

    <System.Runtime.Serialization.DataMember()>
    Public Property Missatge As String

    <System.Runtime.Serialization.DataMember()>
    Public Property Numero As Integer

    ''' <summary>
    ''' Not nullable, so a transaction that has never been reminded arrives as DateTime.MinValue
    ''' rather than Nothing.
    ''' </summary>
    <System.Runtime.Serialization.DataMember()>
    Public Property UltimaReclamacio As DateTime

End Class
End Namespace
