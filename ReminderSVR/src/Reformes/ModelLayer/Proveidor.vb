' Supplier contract extending Persona, with a contact person, web login fields, an activation
' flag, and arrays of its invoices and payments.
Imports System.Runtime.Serialization

Namespace Reformes.ModelLayer

    <System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0")>
    <DataContract(Name:="Proveidor", Namespace:="http://schemas.datacontract.org/2004/07/Reformes.ModelLayer")>
    <DebuggerStepThrough()>
    Public Class Proveidor
        Inherits Persona

        <DataMember()>
        Public Property ActivatEnWeb() As Boolean

        ''' <summary>
        ''' This string is a data member like the rest, so it is written out whenever a Proveidor is
        ''' serialized.
        ''' </summary>
        <DataMember()>
        Public Property ContrasenyaWeb() As String

        <DataMember()>
        Public Property FacturaPros() As FacturaPro()

        <DataMember()>
        Public Property NomContacte() As String

        <DataMember()>
        Public Property NomUsuariWeb() As String

        <DataMember()>
        Public Property Pagaments() As Pagament()

        <DataMember()>
        Public Property ProveidorId() As Long

        <DataMember()>
        Public Property TelefonContacte() As String

    End Class
End Namespace
