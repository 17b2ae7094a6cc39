' Defines the data contract for an article exchanged with the Reformes service: its identifier,
' name, integer price and units. Incoming members it does not know are kept in ExtensionData, so a
' round trip does not drop them.
Imports System.Runtime.Serialization
Namespace Reformes.ModelLayer
<DataContract(Name:="Article", [Namespace]:="http://schemas.datacontract.org/2004/07/Reformes.ModelLayer")> _
<System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0")> _
<System.Diagnostics.DebuggerStepThrough()> _
Public Class Article
    Implements IExtensibleDataObject

    Public Property ExtensionData As ExtensionDataObject Implements IExtensibleDataObject.ExtensionData

    <DataMember()> _
    Public Property ArticleId As Long

    <DataMember()> _
    Public Property Nom As String

    <DataMember()> _
    Public Property Preu As Integer

    <DataMember()> _
    Public Property Unitats As String

End Class
End Namespace
