' Client contract that extends Persona with a Long id and arrays of its payments, invoices and
' quotes. Unlike the sibling classes, it stores each value in an explicit private field behind a
' plain property. The accessors add no checks, so behaviour matches an auto-property.
Imports System.Runtime.Serialization

Namespace Reformes.ModelLayer

    <DebuggerStepThrough()>
    <System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0")>
    <DataContract(Name:="Client", Namespace:="http://schemas.datacontract.org/2004/07/Reformes.ModelLayer")>
    Public Class Client
        Inherits Persona

        ''' <summary>
        ''' DataMember sits on the properties, not on these fields, so only ClientId, Cobraments,
        ''' FacturaClis and Pressuposts appear in the serialized form.
        ''' </summary>
        Private ClientIdField As Long
        Private CobramentsField() As Cobrament
        Private FacturaClisField() As FacturaCli
        Private PressupostsField() As Pressupost

        <DataMember()>
        Public Property ClientId() As Long
            Get
                Return Me.ClientIdField
            End Get
            Set(ByVal value As Long)
                Me.ClientIdField = value
            End Set
        End Property

        ''' <summary>
        ''' An absent element leaves the array Nothing, while an empty element gives a zero-length
        ''' array, so test for Nothing before looping.
        ''' </summary>
        <DataMember()>
        Public Property Cobraments() As Cobrament()
            Get
                Return Me.CobramentsField
            End Get
            Set(ByVal value As Cobrament())
                Me.CobramentsField = value
            End Set
        End Property

        <DataMember()>
        Public Property FacturaClis() As FacturaCli()
            Get
                Return Me.FacturaClisField
            End Get
            Set(ByVal value As FacturaCli())
                Me.FacturaClisField = value
            End Set
        End Property

        <DataMember()>
        Public Property Pressuposts() As Pressupost()
            Get
                Return Me.PressupostsField
            End Get
            Set(ByVal value As Pressupost())
                Me.PressupostsField = value
            End Set
        End Property

    End Class

End Namespace
