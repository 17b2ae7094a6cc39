' Defines the message shapes exchanged through DataContractSerializer: header documents
' (Capcalera) that hold an array of lines (Linia), each line optionally pointing at an Article,
' and payment records (Transaccio). The line subclasses each add a back-reference to their owning
' document, that document's key and a line number. KnownType attributes on the base classes let a
' member declared with a base type carry one of the listed subtypes. Every property here only
' reads or writes its backing field, with no validation or computation, so totals, percentages and
' keys hold whatever the caller or the incoming message put there. ExtensionData keeps
' unrecognised elements so that a read, change and write round trip keeps them.
Option Strict On
Option Explicit On


Namespace Reformes.ModelLayer
    
    ''' <summary>
    ''' Name and Namespace are set explicitly, so renaming the class leaves the wire contract
    ''' unchanged, while changing either value stops messages from matching the other endpoint.
    ''' Without the KnownType entries, reading a FacturaPro, Pressupost or FacturaCli where a
    ''' Capcalera is declared fails with a SerializationException.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute([Name]:="Capcalera", [Namespace]:="http://schemas.datacontract.org/2004/07/Reformes.ModelLayer"),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(FacturaPro)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(Pressupost)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(FacturaCli))>  _
    Public Class Capcalera
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject
        
        ''' <summary>
        ''' Holds incoming elements that match no member of this class and writes them back on
        ''' serialization. Copying the values into a new instance drops them.
        ''' </summary>
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' An unset Date holds Date.MinValue. No member sets IsRequired, so a message that lacks
        ''' this element also leaves it at Date.MinValue, which compares earlier than any real date.
        ''' </summary>
        Private DataField As Date
        
        ''' <summary>
        ''' Descompte and PercDescompte are stored independently. Setting PercDescompte to 10 leaves
        ''' Descompte unchanged, so callers must keep the amount and the percentage consistent
        ''' themselves.
        ''' </summary>
        Private DescompteField As Double
        
        Private DescripcioField As String
        
        ''' <summary>
        ''' Enum values travel by member name, so a numeric value that EnumFormesPagament does not
        ''' define cannot be serialized.
        ''' </summary>
        Private FormaPagamentField As EnumFormesPagament
        
        ''' <summary>
        ''' No member sets Order, so members go on the wire in ordinal name order. That is why ID,
        ''' IVA and Import appear in that order: D sorts before V, and uppercase V (0x56) sorts
        ''' before lowercase m (0x6D).
        ''' </summary>
        Private IDField As Long
        
        Private IVAField As Double
        
        Private ImportField As Double
        
        ''' <summary>
        ''' The property returns and stores this array itself, not a copy, so changes made through
        ''' either reference show in both. It stays Nothing until it is assigned or read from a
        ''' message that has the element.
        ''' </summary>
        Private LiniesField() As Linia
        
        ''' <summary>
        ''' Byte limits the value to 0 through 255. CByte(256) throws OverflowException before the
        ''' setter runs.
        ''' </summary>
        Private NumVencimentsField As Byte
        
        Private ObservacionsField As String
        
        Private PercDescompteField As Single
        
        Private SumaField As Double
        
        Private UsuariField As Integer
        
        ''' <summary>
        ''' Browsable(false) hides this property from property grids and designers. It is not a
        ''' DataMember, so no element named ExtensionData is written; only the elements it holds are
        ''' written back.
        ''' </summary>
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each DataMember uses its property name as the element name and keeps the default
        ''' EmitDefaultValue, so zero, False and Nothing values are still written to the message.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Data() As Date
            Get
                Return Me.DataField
            End Get
            Set
                Me.DataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Descompte() As Double
            Get
                Return Me.DescompteField
            End Get
            Set
                Me.DescompteField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Descripcio() As String
            Get
                Return Me.DescripcioField
            End Get
            Set
                Me.DescripcioField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property FormaPagament() As EnumFormesPagament
            Get
                Return Me.FormaPagamentField
            End Get
            Set
                Me.FormaPagamentField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The element is named ID here but Id on Transaccio. XML names are case-sensitive, so
        ''' renaming either one changes the contract.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ID() As Long
            Get
                Return Me.IDField
            End Get
            Set
                Me.IDField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IVA() As Double
            Get
                Return Me.IVAField
            End Get
            Set
                Me.IVAField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Import() As Double
            Get
                Return Me.ImportField
            End Get
            Set
                Me.ImportField = value
            End Set
        End Property
        
        ''' <summary>
        ''' An element declared as Linia may arrive as FacturaCliLin, FacturaProLin or
        ''' PressupostLin, marked with xsi:type. Check the runtime type before casting.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Linies() As Linia()
            Get
                Return Me.LiniesField
            End Get
            Set
                Me.LiniesField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property NumVenciments() As Byte
            Get
                Return Me.NumVencimentsField
            End Get
            Set
                Me.NumVencimentsField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Observacions() As String
            Get
                Return Me.ObservacionsField
            End Get
            Set
                Me.ObservacionsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Single, unlike the Double amounts. Under Option Strict, a Double such as 12.5R needs
        ''' CSng before it can be assigned here.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property PercDescompte() As Single
            Get
                Return Me.PercDescompteField
            End Get
            Set
                Me.PercDescompteField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Suma() As Double
            Get
                Return Me.SumaField
            End Get
            Set
                Me.SumaField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Usuari() As Integer
            Get
                Return Me.UsuariField
            End Get
            Set
                Me.UsuariField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Same explicit naming as Capcalera. Any new line subclass must also be added to this
    ''' KnownType list, or it cannot be read through a member declared as Linia.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute([Name]:="Linia", [Namespace]:="http://schemas.datacontract.org/2004/07/Reformes.ModelLayer"),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(FacturaCliLin)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(FacturaProLin)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(PressupostLin))>  _
    Public Class Linia
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject
        
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' Article and ArticleId are independent fields, so assigning one does not set the other.
        ''' </summary>
        Private ArticleField As Article
        
        ''' <summary>
        ''' Nothing means the line has no article. Test HasValue before reading Value, which throws
        ''' InvalidOperationException when the value is empty.
        ''' </summary>
        Private ArticleIdField As System.Nullable(Of Long)
        
        ''' <summary>
        ''' No member derives Base, IVALinia or Import from Preu, Quantitat and the percentages.
        ''' Each one is sent exactly as it was assigned.
        ''' </summary>
        Private BaseField As Double
        
        Private DescripcioField As String
        
        Private IVALiniaField As Double
        
        Private ImportField As Double
        
        Private PercDescompteField As Single
        
        Private PercIVAField As Single
        
        Private PreuField As Double
        
        ''' <summary>
        ''' Single keeps about seven significant digits. For example, 1234567.8 is stored as
        ''' 1234567.75.
        ''' </summary>
        Private QuantitatField As Single
        
        Private UnitatsField As String
        
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Article() As Article
            Get
                Return Me.ArticleField
            End Get
            Set
                Me.ArticleField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ArticleId() As System.Nullable(Of Long)
            Get
                Return Me.ArticleIdField
            End Get
            Set
                Me.ArticleIdField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Base() As Double
            Get
                Return Me.BaseField
            End Get
            Set
                Me.BaseField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Descripcio() As String
            Get
                Return Me.DescripcioField
            End Get
            Set
                Me.DescripcioField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IVALinia() As Double
            Get
                Return Me.IVALiniaField
            End Get
            Set
                Me.IVALiniaField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Import() As Double
            Get
                Return Me.ImportField
            End Get
            Set
                Me.ImportField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property PercDescompte() As Single
            Get
                Return Me.PercDescompteField
            End Get
            Set
                Me.PercDescompteField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property PercIVA() As Single
            Get
                Return Me.PercIVAField
            End Get
            Set
                Me.PercIVAField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Preu() As Double
            Get
                Return Me.PreuField
            End Get
            Set
                Me.PreuField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Quantitat() As Single
            Get
                Return Me.QuantitatField
            End Get
            Set
                Me.QuantitatField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Unitats() As String
            Get
                Return Me.UnitatsField
            End Get
            Set
                Me.UnitatsField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Serialized with the inherited Linia members first, followed by FacturaPro, FacturaProId and
    ''' Linia in ordinal order. No KnownType is needed on this class because the base class already
    ''' lists it.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute([Name]:="FacturaProLin", [Namespace]:="http://schemas.datacontract.org/2004/07/Reformes.ModelLayer")>  _
    Public Class FacturaProLin
        Inherits Linia
        
        ''' <summary>
        ''' Points back to the owning document. The contract does not set IsReference, so if that
        ''' document's Linies contains this line, a default DataContractSerializer finds a cycle and
        ''' throws. This reference must be Nothing, or must not lead back to this line, when the
        ''' graph is sent.
        ''' </summary>
        Private FacturaProField As FacturaPro
        
        ''' <summary>
        ''' Kept separately from FacturaPro. Setting one leaves the other as it was, so the two
        ''' match only when both are set.
        ''' </summary>
        Private FacturaProIdField As Long
        
        Private LiniaField As Byte
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property FacturaPro() As FacturaPro
            Get
                Return Me.FacturaProField
            End Get
            Set
                Me.FacturaProField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property FacturaProId() As Long
            Get
                Return Me.FacturaProIdField
            End Get
            Set
                Me.FacturaProIdField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Inside this class the name Linia resolves to this Byte property, so the base type must
        ''' be qualified with its namespace here. Byte caps line numbers at 255.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Linia() As Byte
            Get
                Return Me.LiniaField
            End Get
            Set
                Me.LiniaField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' This class has no KnownType list, so only Article itself can be read where an Article is
    ''' declared.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute([Name]:="Article", [Namespace]:="http://schemas.datacontract.org/2004/07/Reformes.ModelLayer")>  _
    Public Class Article
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject
        
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' A plain Long here, while Linia.ArticleId is nullable. Under Option Strict, copying from
        ''' a line requires .Value, which throws when the line has no article.
        ''' </summary>
        Private ArticleIdField As Long
        
        Private NomField As String
        
        ''' <summary>
        ''' Integer here but Double on Linia.Preu. Copying a line price into an article needs CInt,
        ''' which rounds halves to even: 2.5 becomes 2 and 3.5 becomes 4.
        ''' </summary>
        Private PreuField As Integer
        
        Private UnitatsField As String
        
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ArticleId() As Long
            Get
                Return Me.ArticleIdField
            End Get
            Set
                Me.ArticleIdField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Nom() As String
            Get
                Return Me.NomField
            End Get
            Set
                Me.NomField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Preu() As Integer
            Get
                Return Me.PreuField
            End Get
            Set
                Me.PreuField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Unitats() As String
            Get
                Return Me.UnitatsField
            End Get
            Set
                Me.UnitatsField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Same layout as FacturaProLin. The inherited members are written first, followed by
    ''' FacturaCli, FacturaCliId and Linia.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute([Name]:="FacturaCliLin", [Namespace]:="http://schemas.datacontract.org/2004/07/Reformes.ModelLayer")>  _
    Public Class FacturaCliLin
        Inherits Linia
        
        ''' <summary>
        ''' The cycle rule described for FacturaProLin.FacturaPro applies here too, through
        ''' FacturaCli's lines.
        ''' </summary>
        Private FacturaCliField As FacturaCli
        
        Private FacturaCliIdField As Long
        
        Private LiniaField As Byte
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property FacturaCli() As FacturaCli
            Get
                Return Me.FacturaCliField
            End Get
            Set
                Me.FacturaCliField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property FacturaCliId() As Long
            Get
                Return Me.FacturaCliIdField
            End Get
            Set
                Me.FacturaCliIdField = value
            End Set
        End Property
        
        ''' <summary>
        ''' This property also hides the Linia type name inside the class. Its value is limited to 0
        ''' through 255.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Linia() As Byte
            Get
                Return Me.LiniaField
            End Get
            Set
                Me.LiniaField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' The fields are declared in ordinal wire order: Linia, Pressupost, PressupostId, all after
    ''' the inherited members.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute([Name]:="PressupostLin", [Namespace]:="http://schemas.datacontract.org/2004/07/Reformes.ModelLayer")>  _
    Public Class PressupostLin
        Inherits Linia
        
        Private LiniaField As Byte
        
        ''' <summary>
        ''' The same cycle rule applies if the owning Pressupost lists this line among its Linies.
        ''' </summary>
        Private PressupostField As Pressupost
        
        Private PressupostIdField As Long
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Linia() As Byte
            Get
                Return Me.LiniaField
            End Get
            Set
                Me.LiniaField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Pressupost() As Pressupost
            Get
                Return Me.PressupostField
            End Get
            Set
                Me.PressupostField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property PressupostId() As Long
            Get
                Return Me.PressupostIdField
            End Get
            Set
                Me.PressupostIdField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' The KnownType entries let Cobrament and Pagament instances travel where a Transaccio is
    ''' declared. Unknown elements are kept in ExtensionData, as in the other base classes.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute([Name]:="Transaccio", [Namespace]:="http://schemas.datacontract.org/2004/07/Reformes.ModelLayer"),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(Cobrament)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(Pagament))>  _
    Public Class Transaccio
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject
        
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' DataFactura, DataVenciment and UltimaReclamacio cannot be empty. An unset or missing
        ''' value reads as Date.MinValue.
        ''' </summary>
        Private DataFacturaField As Date
        
        Private DataVencimentField As Date
        
        ''' <summary>
        ''' False until it is set. Nothing here changes it when Estat changes, or the other way
        ''' round.
        ''' </summary>
        Private EnviatField As Boolean
        
        ''' <summary>
        ''' Travels by member name like FormaPagament, so an undefined numeric state cannot be
        ''' written.
        ''' </summary>
        Private EstatField As EnumEstatsTransaccio
        
        Private FormaPagamentField As EnumFormesPagament
        
        Private IdField As Long
        
        Private ImportField As Double
        
        ''' <summary>
        ''' May be Nothing when the message omits it, so check for Nothing before calling string
        ''' methods on it.
        ''' </summary>
        Private MissatgeField As String
        
        Private NumeroField As Integer
        
        Private UltimaReclamacioField As Date
        
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DataFactura() As Date
            Get
                Return Me.DataFacturaField
            End Get
            Set
                Me.DataFacturaField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DataVenciment() As Date
            Get
                Return Me.DataVencimentField
            End Get
            Set
                Me.DataVencimentField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Enviat() As Boolean
            Get
                Return Me.EnviatField
            End Get
            Set
                Me.EnviatField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Estat() As EnumEstatsTransaccio
            Get
                Return Me.EstatField
            End Get
            Set
                Me.EstatField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property FormaPagament() As EnumFormesPagament
            Get
                Return Me.FormaPagamentField
            End Get
            Set
                Me.FormaPagamentField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written as Id, unlike Capcalera.ID. This class does not enforce uniqueness for Id or
        ''' Numero.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Id() As Long
            Get
                Return Me.IdField
            End Get
            Set
                Me.IdField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Import() As Double
            Get
                Return Me.ImportField
            End Get
            Set
                Me.ImportField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Missatge() As String
            Get
                Return Me.MissatgeField
            End Get
            Set
                Me.MissatgeField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Numero() As Integer
            Get
                Return Me.NumeroField
            End Get
            Set
                Me.NumeroField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property UltimaReclamacio() As Date
            Get
                Return Me.UltimaReclamacioField
            End Get
            Set
                Me.UltimaReclamacioField = value
            End Set
        End Property
    End Class
    
End Namespace
