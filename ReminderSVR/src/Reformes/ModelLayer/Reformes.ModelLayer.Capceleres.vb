' Declares the data-contract class Capcalera. Its KnownType attributes let the serializer accept
' FacturaPro, FacturaCli or Pressupost instances wherever a Capcalera is declared. It carries a
' date, discounts, payment method, VAT, totals, an array of lines and a user id. Nothing here
' computes or checks amounts, so whoever fills the object must keep Suma, Descompte, IVA and
' Import consistent.
Imports System.Runtime.Serialization
Namespace Reformes.ModelLayer
<DataContract(Name:="Capcalera", [Namespace]:="http://schemas.datacontract.org/2004/07/Reformes.ModelLayer")>
<KnownType(GetType(FacturaPro))>
<KnownType(GetType(FacturaCli))>
<KnownType(GetType(Pressupost))>
<System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0")>
<System.Diagnostics.DebuggerStepThrough()>
Public Class Capcalera
    Implements IExtensibleDataObject

    Public Property ExtensionData As ExtensionDataObject Implements IExtensibleDataObject.ExtensionData

    <DataMember()>
    Public Property Data As DateTime

    <DataMember()>
    Public Property Descompte As Double

    <DataMember()>
    Public Property Descripcio As String

    <DataMember()>
    Public Property FormaPagament As EnumFormesPagament

    <DataMember()>
    Public Property ID As Long

    <DataMember()>
    Public Property IVA As Double

    <DataMember()>
    Public Property Import As Double

    ''' <summary>
    ''' Each element may be a Linia or one of its known subtypes. The array stays Nothing when the
    ''' sender omits the member.
    ''' </summary>
    <DataMember()>
    Public Property Linies As Linia()

    <DataMember()>
    Public Property NumVenciments As Byte

    <DataMember()>
    Public Property Observacions As String

    <DataMember()>
    Public Property PercDescompte As Single

    <DataMember()>
    Public Property Suma As Double

    <DataMember()>
    Public Property Usuari As Integer

End Class
End Namespace
