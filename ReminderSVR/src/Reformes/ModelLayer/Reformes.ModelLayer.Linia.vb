' Defines the data contract for a document line and three subclasses, each tying a line to its
' parent document and to that document's id. The base Linia holds the pricing fields: quantity,
' unit price, discount and VAT percentages, base, VAT amount and total. None of these values is
' derived here, so the producer must keep Base, IVALinia and Import in agreement with Preu,
' Quantitat and the percentages. The KnownType list lets a Linia-typed member, such as
' Capcalera.Linies, carry any of the three subclasses through serialization.
Imports System.Runtime.Serialization
Namespace Reformes.ModelLayer
<DataContract(Name:="Linia", [Namespace]:="http://schemas.datacontract.org/2004/07/Reformes.ModelLayer")> _
<KnownType(GetType(FacturaCliLin))> _
<KnownType(GetType(PressupostLin))> _
<KnownType(GetType(FacturaProLin))> _
<System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0")> _
<System.Diagnostics.DebuggerStepThrough()> _
Public Class Linia
    Implements IExtensibleDataObject

    Public Property ExtensionData As ExtensionDataObject Implements IExtensibleDataObject.ExtensionData

    ''' <summary>
    ''' The Article object and ArticleId are serialized independently. A line can carry an id
    ''' without the object, or neither, which is why ArticleId is nullable.
    ''' </summary>
    <DataMember()> _
    Public Property Article As Article


    <DataMember()> _
    Public Property ArticleId As System.Nullable(Of Long)

    <DataMember()> _
    Public Property Base As Double

    <DataMember()> _
    Public Property Descripcio As String

    <DataMember()> _
    Public Property IVALinia As Double

    <DataMember()> _
    Public Property Import() As Double

    <DataMember()> _
    Public Property PercDescompte As Single

    <DataMember()> _
    Public Property PercIVA As Single

    <DataMember()> _
    Public Property Preu() As Double

    <DataMember()> _
    Public Property Quantitat() As Single

    <DataMember()> _
    Public Property Unitats As String

End Class

''' <summary>
''' Line of a FacturaCli document. FacturaCliId links it by key, and the FacturaCli property links
''' it by object reference.
''' </summary>
<DataContract(Name:="FacturaCliLin", [Namespace]:="http://schemas.datacontract.org/2004/07/Reformes.ModelLayer")> _
<System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0")> _
<System.Diagnostics.DebuggerStepThrough()> _
Public Class FacturaCliLin
    Inherits Global.ReminderSVR.Reformes.ModelLayer.Linia

    <DataMember()>
    Public Property FacturaCli As FacturaCli


    <DataMember()>
    Public Property FacturaCliId As Long


    ''' <summary>
    ''' Position of the line within its document, held as a Byte. Only values from 0 to 255 fit, and
    ''' assigning a larger number raises an overflow.
    ''' </summary>
    <DataMember()>
    Public Property Linia As Byte
End Class

<DataContract(Name:="FacturaProLin", [Namespace]:="http://schemas.datacontract.org/2004/07/Reformes.ModelLayer")> _
<System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0")> _
<System.Diagnostics.DebuggerStepThrough()> _
Public Class FacturaProLin
    Inherits Global.ReminderSVR.Reformes.ModelLayer.Linia

    ''' <summary>
    ''' Back-reference to the parent document. Serializing a graph that contains both parent and
    ''' lines only terminates if the serializer preserves object references.
    ''' </summary>
    <DataMember()>
    Public Property FacturaPro As FacturaPro

    <DataMember()>
    Public Property FacturaProId As Long

    <DataMember()>
    Public Property Linia As Byte
End Class

<DataContract(Name:="PressupostLin", [Namespace]:="http://schemas.datacontract.org/2004/07/Reformes.ModelLayer")> _
<System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0")> _
<System.Diagnostics.DebuggerStepThrough()> _
Public Class PressupostLin
    Inherits Global.ReminderSVR.Reformes.ModelLayer.Linia

    <DataMember()>
    Public Property Linia As Byte

    ''' <summary>
    ''' Parent budget document for this line. PressupostId holds the same link as a key.
    ''' </summary>
    <DataMember()>
    Public Property Pressupost As Pressupost

    <DataMember()>
    Public Property PressupostId As Long

End Class
End Namespace
