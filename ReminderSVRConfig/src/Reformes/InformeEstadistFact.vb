' Holds one set of statistics for transfer through DataContractSerializer: an Integer Any, twelve
' Double values Mes1 to Mes12 and a Double Total, under the contract name InformeEstadistFact. The
' class has no logic beyond storage. Each public property reads and writes its own private field,
' so whatever relation Total has to the Mes values is set by whoever fills the object. Elements in
' an incoming message that this contract does not declare are kept in ExtensionData and written
' out again when the same instance is serialized.
Option Explicit On
Option Strict On

Namespace Reformes
    ''' <summary>
    ''' The serializer matches the contract Name and Namespace given here, not the class name. The
    ''' class can therefore be renamed freely, but changing either value stops it reading the other
    ''' side's messages. DebuggerStepThrough makes the debugger step over these accessors.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.Runtime.Serialization.DataContractAttribute(Name:="InformeEstadistFact", [Namespace]:="http://schemas.datacontract.org/2004/07/Reformes")> _
    Public Class InformeEstadistFact
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject

        ''' <summary>
        ''' Filled only by the serializer during deserialization. It is not a data member itself,
        ''' and it stays Nothing on an instance built in code.
        ''' </summary>
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

        Private AnyField As Integer

        ''' <summary>
        ''' No DataMemberAttribute sets Order, so members are written in ordinal name order, which
        ''' is also the order these fields are declared in: Any, Mes1, Mes10, Mes11, Mes12, Mes2 to
        ''' Mes9, then Total. Mes10 follows Mes1 because comparison runs character by character and
        ''' the shorter name wins the tie. Mes10 comes before Mes2 because 1 sorts before 2.
        ''' </summary>
        Private Mes1Field As Double

        Private Mes10Field As Double

        Private Mes11Field As Double

        Private Mes12Field As Double

        Private Mes2Field As Double

        Private Mes3Field As Double

        Private Mes4Field As Double

        Private Mes5Field As Double

        Private Mes6Field As Double

        Private Mes7Field As Double

        Private Mes8Field As Double

        Private Mes9Field As Double

        Private TotalField As Double

        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set(value As System.Runtime.Serialization.ExtensionDataObject)
                Me.extensionDataField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property Any() As Integer
            Get
                ' IsRequired is left False, so a message without this element leaves 0, which
                ' cannot be told apart from an explicit 0.
                Return Me.AnyField
            End Get
            Set(value As Integer)
                Me.AnyField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property Mes1() As Double
            Get
                ' Each Mes value defaults to 0.0 when its element is absent. NaN and the
                ' infinities are also accepted, and are written as NaN, INF and -INF.
                Return Me.Mes1Field
            End Get
            Set(value As Double)
                Me.Mes1Field = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property Mes10() As Double
            Get
                Return Me.Mes10Field
            End Get
            Set(value As Double)
                Me.Mes10Field = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property Mes11() As Double
            Get
                Return Me.Mes11Field
            End Get
            Set(value As Double)
                Me.Mes11Field = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property Mes12() As Double
            Get
                Return Me.Mes12Field
            End Get
            Set(value As Double)
                Me.Mes12Field = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property Mes2() As Double
            Get
                Return Me.Mes2Field
            End Get
            Set(value As Double)
                Me.Mes2Field = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property Mes3() As Double
            Get
                Return Me.Mes3Field
            End Get
            Set(value As Double)
                Me.Mes3Field = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property Mes4() As Double
            Get
                Return Me.Mes4Field
            End Get
            Set(value As Double)
                Me.Mes4Field = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property Mes5() As Double
            Get
                Return Me.Mes5Field
            End Get
            Set(value As Double)
                Me.Mes5Field = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property Mes6() As Double
            Get
                Return Me.Mes6Field
            End Get
            Set(value As Double)
                Me.Mes6Field = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property Mes7() As Double
            Get
                Return Me.Mes7Field
            End Get
            Set(value As Double)
                Me.Mes7Field = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property Mes8() As Double
            Get
                Return Me.Mes8Field
            End Get
            Set(value As Double)
                Me.Mes8Field = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property Mes9() As Double
            Get
                Return Me.Mes9Field
            End Get
            Set(value As Double)
                Me.Mes9Field = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property Total() As Double
            Get
                ' Total is stored independently: nothing here recomputes it or checks it when a
                ' Mes value changes.
                Return Me.TotalField
            End Get
            Set(value As Double)
                Me.TotalField = value
            End Set
        End Property

    End Class
End Namespace
