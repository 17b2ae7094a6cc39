' Base contract with contact and address fields shared by Client and Proveidor. The KnownType
' entries let either subclass travel where a Persona is declared, with the serialized element
' naming its actual type. Without those entries the serializer rejects the derived instance.
' ExtensionData declared here serves both subclasses.
Imports System.Runtime.Serialization

Namespace Reformes.ModelLayer

    <DebuggerStepThrough()>
    <DataContract(Name:="Persona", Namespace:="http://schemas.datacontract.org/2004/07/Reformes.ModelLayer")>
    <KnownType(GetType(Proveidor))>
    <System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0")>
    <KnownType(GetType(Client))>
    Public Class Persona
        Implements System.Runtime.Serialization.IExtensibleDataObject

        Public Property ExtensionData As ExtensionDataObject Implements IExtensibleDataObject.ExtensionData

        ''' <summary>
        ''' CP is numeric while the other address fields are strings, so a value with letters or
        ''' leading zeros cannot be held as written.
        ''' </summary>
        <DataMember()>
        Public Property CP() As Integer

        <DataMember()>
        Public Property Direccio() As String

        <DataMember()>
        Public Property Email() As String

        <DataMember()>
        Public Property Movil() As String

        <DataMember()>
        Public Property NIF() As String

        <DataMember()>
        Public Property Nom() As String

        <DataMember()>
        Public Property Pais() As String

        <DataMember()>
        Public Property Poblacio() As String

        <DataMember()>
        Public Property Provincia() As String

        <DataMember()>
        Public Property Telefon() As String

        <DataMember()>
        Public Property Web() As String

    End Class

End Namespace
