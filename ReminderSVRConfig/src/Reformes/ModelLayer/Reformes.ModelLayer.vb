' Declares the data contracts that DataContractSerializer reads and writes for the
' Reformes.ModelLayer namespace: Usuari with its nullable Acces flags and dates, a Persona base
' extended by Client and Proveidor, and the documents those two own. Client holds arrays of
' Cobrament, FacturaCli and Pressupost, and Proveidor holds arrays of FacturaPro and Pagament. The
' documents point back to their owner by object reference, some also by a Long id, and FacturaCli
' and Pressupost point at each other. Every class only stores values in private fields behind
' properties, so nothing keeps object references, ids and arrays in step. Member order on the
' wire, the handling of Nothing and which subclasses may stand in for Persona all follow from the
' attributes placed here.
Option Explicit On
Option Strict On

Imports System.Runtime.Serialization

Namespace Reformes.ModelLayer

    ''' <summary>
    ''' Classe per a la gestió d'usuaris dins l'accés al sistema.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"), _
    System.Diagnostics.DebuggerStepThroughAttribute(), _
    System.Runtime.Serialization.DataContractAttribute(Name:="Usuari", [Namespace]:="http://schemas.datacontract.org/2004/07/Reformes.ModelLayer")> _
    Public Class Usuari
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject

        ''' <summary>
        ''' Collects elements received under the Usuari contract that this class does not declare. A
        ''' Usuari read from a newer sender and sent back therefore keeps them. The slot is not
        ''' serialized as a member of its own.
        ''' </summary>
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

        ''' <summary>
        ''' Every Acces flag is Nullable(Of Boolean), so three states travel: True, False and
        ''' Nothing. Nothing is written as a nil element and read back as Nothing rather than False.
        ''' Code reading a flag has to decide what Nothing means; in Visual Basic, If flag Then on a
        ''' Nothing value takes the Else branch.
        ''' </summary>
        Private AccesClientsField As System.Nullable(Of Boolean)

        Private AccesCobramentsField As System.Nullable(Of Boolean)

        Private AccesContabilitatField As System.Nullable(Of Boolean)

        Private AccesFacturesCliField As System.Nullable(Of Boolean)

        Private AccesFacturesDesField As System.Nullable(Of Boolean)

        Private AccesFacturesProField As System.Nullable(Of Boolean)

        Private AccesPagamentsField As System.Nullable(Of Boolean)

        ''' <summary>
        ''' AccesPressupostos and AccesPresupostos below are two separate members with separate
        ''' elements, and assigning one leaves the other as it was. Ordinal order writes
        ''' AccesPressupostos first, because after the shared AccesPres the next character s sorts
        ''' before u.
        ''' </summary>
        Private AccesPressupostosField As System.Nullable(Of Boolean)

        Private AccesPresupostosField As System.Nullable(Of Boolean)

        Private AccesProveidorsField As System.Nullable(Of Boolean)

        Private AccesWindowsPhoneField As System.Nullable(Of Boolean)

        Private ContrassenyaField As String

        ''' <summary>
        ''' The three dates are nullable, so Nothing means no date was sent, where a plain Date
        ''' would fall back to Date.MinValue. The serializer also records whether each value is UTC,
        ''' local or unspecified.
        ''' </summary>
        Private DataAltaField As System.Nullable(Of Date)

        Private DataBaixaField As System.Nullable(Of Date)

        Private DataUltimAccesField As System.Nullable(Of Date)

        ''' <summary>
        ''' Nullable, so an absent Estat stays Nothing instead of taking the zero value of
        ''' EnumEstatsUsuari. Tipus below behaves the same way.
        ''' </summary>
        Private EstatField As System.Nullable(Of EnumEstatsUsuari)

        Private NomField As String

        Private NomCompletField As String

        Private NomUsuariField As String

        Private TipusField As System.Nullable(Of EnumTipusUsuari)

        ''' <summary>
        ''' UsuariId is a plain Integer, so unlike the flags it cannot express "not set": a message
        ''' without it yields 0.
        ''' </summary>
        Private UsuariIdField As Integer

        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                ' The serializer calls this accessor itself: it reads the slot when writing and
                ' assigns it when reading. Replacing or clearing the slot drops any unknown
                ' elements that would otherwise be echoed back.
                Return Me.extensionDataField
            End Get
            Set(value As System.Runtime.Serialization.ExtensionDataObject)
                Me.extensionDataField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property AccesClients() As System.Nullable(Of Boolean)
            Get
                Return Me.AccesClientsField
            End Get
            Set(value As System.Nullable(Of Boolean))
                Me.AccesClientsField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property AccesCobraments() As System.Nullable(Of Boolean)
            Get
                Return Me.AccesCobramentsField
            End Get
            Set(value As System.Nullable(Of Boolean))
                Me.AccesCobramentsField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property AccesContabilitat() As System.Nullable(Of Boolean)
            Get
                Return Me.AccesContabilitatField
            End Get
            Set(value As System.Nullable(Of Boolean))
                Me.AccesContabilitatField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property AccesFacturesCli() As System.Nullable(Of Boolean)
            Get
                Return Me.AccesFacturesCliField
            End Get
            Set(value As System.Nullable(Of Boolean))
                Me.AccesFacturesCliField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property AccesFacturesDes() As System.Nullable(Of Boolean)
            Get
                Return Me.AccesFacturesDesField
            End Get
            Set(value As System.Nullable(Of Boolean))
                Me.AccesFacturesDesField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property AccesFacturesPro() As System.Nullable(Of Boolean)
            Get
                Return Me.AccesFacturesProField
            End Get
            Set(value As System.Nullable(Of Boolean))
                Me.AccesFacturesProField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property AccesPagaments() As System.Nullable(Of Boolean)
            Get
                Return Me.AccesPagamentsField
            End Get
            Set(value As System.Nullable(Of Boolean))
                Me.AccesPagamentsField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property AccesPressupostos() As System.Nullable(Of Boolean)
            Get
                Return Me.AccesPressupostosField
            End Get
            Set(value As System.Nullable(Of Boolean))
                Me.AccesPressupostosField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property AccesPresupostos() As System.Nullable(Of Boolean)
            Get
                Return Me.AccesPresupostosField
            End Get
            Set(value As System.Nullable(Of Boolean))
                Me.AccesPresupostosField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property AccesProveidors() As System.Nullable(Of Boolean)
            Get
                Return Me.AccesProveidorsField
            End Get
            Set(value As System.Nullable(Of Boolean))
                Me.AccesProveidorsField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property AccesWindowsPhone() As System.Nullable(Of Boolean)
            Get
                Return Me.AccesWindowsPhoneField
            End Get
            Set(value As System.Nullable(Of Boolean))
                Me.AccesWindowsPhoneField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property Contrassenya() As String
            Get
                Return Me.ContrassenyaField
            End Get
            Set(value As String)
                Me.ContrassenyaField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property DataAlta() As System.Nullable(Of Date)
            Get
                Return Me.DataAltaField
            End Get
            Set(value As System.Nullable(Of Date))
                Me.DataAltaField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property DataBaixa() As System.Nullable(Of Date)
            Get
                Return Me.DataBaixaField
            End Get
            Set(value As System.Nullable(Of Date))
                Me.DataBaixaField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property DataUltimAcces() As System.Nullable(Of Date)
            Get
                Return Me.DataUltimAccesField
            End Get
            Set(value As System.Nullable(Of Date))
                Me.DataUltimAccesField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property Estat() As System.Nullable(Of EnumEstatsUsuari)
            Get
                Return Me.EstatField
            End Get
            Set(value As System.Nullable(Of EnumEstatsUsuari))
                Me.EstatField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property Nom() As String
            Get
                ' Nom, NomComplet and NomUsuari are three independent strings with no derivation
                ' between them. Usuari.Nom is unrelated to Persona.Nom.
                Return Me.NomField
            End Get
            Set(value As String)
                Me.NomField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property NomComplet() As String
            Get
                Return Me.NomCompletField
            End Get
            Set(value As String)
                Me.NomCompletField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property NomUsuari() As String
            Get
                Return Me.NomUsuariField
            End Get
            Set(value As String)
                Me.NomUsuariField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property Tipus() As System.Nullable(Of EnumTipusUsuari)
            Get
                Return Me.TipusField
            End Get
            Set(value As System.Nullable(Of EnumTipusUsuari))
                Me.TipusField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property UsuariId() As Integer
            Get
                Return Me.UsuariIdField
            End Get
            Set(value As Integer)
                Me.UsuariIdField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Classe dedicada a controlar operacions de clients.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.Runtime.Serialization.DataContractAttribute(Name:="Client", [Namespace]:="http://schemas.datacontract.org/2004/07/Reformes.ModelLayer")> _
    Public Class Client
        Inherits ReminderSVRConfig.Reformes.ModelLayer.Persona

        ''' <summary>
        ''' Members inherited from Persona are written before these. Within Client the order is
        ''' ClientId, Cobraments, FacturaClis, Pressuposts by ordinal name. ClientId is a Long,
        ''' unlike the Integer UsuariId, so narrowing it with CInt throws OverflowException above
        ''' 2,147,483,647.
        ''' </summary>
        Private ClientIdField As Long

        ''' <summary>
        ''' The document collections are arrays. A Nothing array is written as a nil element and
        ''' read back as Nothing, while an empty array round-trips as zero elements, so code looping
        ''' over them must check for Nothing first.
        ''' </summary>
        Private CobramentsField() As ReminderSVRConfig.Reformes.ModelLayer.Cobrament

        ''' <summary>
        ''' FacturaCli and Cobrament objects in these arrays can point back to a Client, and no
        ''' contract here sets IsReference. Serializing a graph in which they refer to this same
        ''' Client therefore needs a serializer configured to preserve object references; without
        ''' that, the serializer rejects the cycle.
        ''' </summary>
        Private FacturaClisField() As ReminderSVRConfig.Reformes.ModelLayer.FacturaCli

        Private PressupostsField() As ReminderSVRConfig.Reformes.ModelLayer.Pressupost

        '''<summary>
        '''Gets or sets the clientId field.
        '''</summary>
        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property ClientId() As Long
            Get
                Return Me.ClientIdField
            End Get
            Set(value As Long)
                Me.ClientIdField = value
            End Set
        End Property

        '''<summary>
        '''Gets or sets the cobraments field.
        '''</summary>
        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property Cobraments() As ReminderSVRConfig.Reformes.ModelLayer.Cobrament()
            Get
                Return Me.CobramentsField
            End Get
            Set(value As ReminderSVRConfig.Reformes.ModelLayer.Cobrament())
                Me.CobramentsField = value
            End Set
        End Property

        '''<summary>
        '''Gets or sets the facturaClis field.
        '''</summary>
        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property FacturaClis() As ReminderSVRConfig.Reformes.ModelLayer.FacturaCli()
            Get
                Return Me.FacturaClisField
            End Get
            Set(value As ReminderSVRConfig.Reformes.ModelLayer.FacturaCli())
                Me.FacturaClisField = value
            End Set
        End Property

        '''<summary>
        '''Gets or sets the pressuposts field.
        '''</summary>
        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property Pressuposts() As ReminderSVRConfig.Reformes.ModelLayer.Pressupost()
            Get
                ' Returns the stored array itself, not a copy, so changing an element through the
                ' returned array changes this Client's contents.
                Return Me.PressupostsField
            End Get
            Set(value As ReminderSVRConfig.Reformes.ModelLayer.Pressupost())
                Me.PressupostsField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Classe dedicada a controlar operacions amb persones, clients o proveidors.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.Runtime.Serialization.DataContractAttribute(Name:="Persona", [Namespace]:="http://schemas.datacontract.org/2004/07/Reformes.ModelLayer"), _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(ReminderSVRConfig.Reformes.ModelLayer.Proveidor)), _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(ReminderSVRConfig.Reformes.ModelLayer.Client))> _
    Public Class Persona
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject

        ''' <summary>
        ''' Persona is the only class in this inheritance chain that implements
        ''' IExtensibleDataObject, so Client and Proveidor share this one slot for unknown elements
        ''' at any level of the derived object. The KnownType attributes let a member declared as
        ''' Persona carry a Client or Proveidor, marked by xsi:type in the message. Another subclass
        ''' would need its own KnownType entry, or the serializer refuses it there.
        ''' </summary>
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

        ''' <summary>
        ''' CP is an Integer: text such as 08001 in a message becomes 8001 and the leading zero is
        ''' not kept. An absent element leaves 0.
        ''' </summary>
        Private CPField As Integer

        ''' <summary>
        ''' The text members are stored as assigned, with no trimming, length limit or format check.
        ''' Nothing is written as a nil element.
        ''' </summary>
        Private DireccioField As String

        Private EmailField As String

        Private MovilField As String

        Private NIFField As String

        ''' <summary>
        ''' NIF is written before Nom because ordinal comparison places uppercase I (0x49) before
        ''' lowercase o (0x6F). The same rule orders the rest of the Persona members, from CP to
        ''' Web.
        ''' </summary>
        Private NomField As String

        Private PaisField As String

        Private PoblacioField As String

        Private ProvinciaField As String

        Private TelefonField As String

        Private WebField As String

        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set(value As System.Runtime.Serialization.ExtensionDataObject)
                Me.extensionDataField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property CP() As Integer
            Get
                Return Me.CPField
            End Get
            Set(value As Integer)
                Me.CPField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property Direccio() As String
            Get
                Return Me.DireccioField
            End Get
            Set(value As String)
                Me.DireccioField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property Email() As String
            Get
                Return Me.EmailField
            End Get
            Set(value As String)
                Me.EmailField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property Movil() As String
            Get
                Return Me.MovilField
            End Get
            Set(value As String)
                Me.MovilField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property NIF() As String
            Get
                Return Me.NIFField
            End Get
            Set(value As String)
                Me.NIFField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property Nom() As String
            Get
                ' On a Client this is the only name member. Proveidor adds NomContacte as a
                ' separate string alongside it.
                Return Me.NomField
            End Get
            Set(value As String)
                Me.NomField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property Pais() As String
            Get
                Return Me.PaisField
            End Get
            Set(value As String)
                Me.PaisField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property Poblacio() As String
            Get
                Return Me.PoblacioField
            End Get
            Set(value As String)
                Me.PoblacioField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property Provincia() As String
            Get
                Return Me.ProvinciaField
            End Get
            Set(value As String)
                Me.ProvinciaField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property Telefon() As String
            Get
                Return Me.TelefonField
            End Get
            Set(value As String)
                Me.TelefonField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property Web() As String
            Get
                Return Me.WebField
            End Get
            Set(value As String)
                Me.WebField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Classe dedicada a controlar operacions de proveidors.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.Runtime.Serialization.DataContractAttribute(Name:="Proveidor", [Namespace]:="http://schemas.datacontract.org/2004/07/Reformes.ModelLayer")> _
    Public Class Proveidor
        Inherits ReminderSVRConfig.Reformes.ModelLayer.Persona

        ''' <summary>
        ''' Plain Boolean, so a message without ActivatEnWeb reads as False. It has no Nothing
        ''' state, unlike the Acces flags on Usuari.
        ''' </summary>
        Private ActivatEnWebField As Boolean

        Private ContrasenyaWebField As String

        ''' <summary>
        ''' Each FacturaPro and Pagament in these arrays can refer back to a Proveidor. The same
        ''' cycle rule as for Client applies when a graph points back to this object.
        ''' </summary>
        Private FacturaProsField() As ReminderSVRConfig.Reformes.ModelLayer.FacturaPro

        Private NomContacteField As String

        Private NomUsuariWebField As String

        Private PagamentsField() As ReminderSVRConfig.Reformes.ModelLayer.Pagament

        ''' <summary>
        ''' A Long, like ClientId. The inherited Persona members carry no identifier, so this is the
        ''' only id on a Proveidor.
        ''' </summary>
        Private ProveidorIdField As Long

        ''' <summary>
        ''' TelefonContacte is its own member, separate from the inherited Telefon. Each has its own
        ''' element, with Telefon written earlier in the Persona block.
        ''' </summary>
        Private TelefonContacteField As String

        '''<summary>
        '''Gets or sets the activatEnWeb field.
        '''</summary>
        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property ActivatEnWeb() As Boolean
            Get
                Return Me.ActivatEnWebField
            End Get
            Set(value As Boolean)
                Me.ActivatEnWebField = value
            End Set
        End Property

        '''<summary>
        '''Gets or sets the contrasenyaWeb field.
        '''</summary>
        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property ContrasenyaWeb() As String
            Get
                Return Me.ContrasenyaWebField
            End Get
            Set(value As String)
                Me.ContrasenyaWebField = value
            End Set
        End Property

        '''<summary>
        '''Gets or sets the facturaPros field.
        '''</summary>
        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property FacturaPros() As ReminderSVRConfig.Reformes.ModelLayer.FacturaPro()
            Get
                ' Returns the same array instance that was assigned or deserialized, so edits
                ' through it are visible on this Proveidor.
                Return Me.FacturaProsField
            End Get
            Set(value As ReminderSVRConfig.Reformes.ModelLayer.FacturaPro())
                Me.FacturaProsField = value
            End Set
        End Property

        '''<summary>
        '''Gets or sets the nomContacte field.
        '''</summary>
        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property NomContacte() As String
            Get
                Return Me.NomContacteField
            End Get
            Set(value As String)
                Me.NomContacteField = value
            End Set
        End Property

        '''<summary>
        '''Gets or sets the nomUsuariWeb field.
        '''</summary>
        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property NomUsuariWeb() As String
            Get
                Return Me.NomUsuariWebField
            End Get
            Set(value As String)
                Me.NomUsuariWebField = value
            End Set
        End Property

        '''<summary>
        '''Gets or sets the pagaments field.
        '''</summary>
        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property Pagaments() As ReminderSVRConfig.Reformes.ModelLayer.Pagament()
            Get
                Return Me.PagamentsField
            End Get
            Set(value As ReminderSVRConfig.Reformes.ModelLayer.Pagament())
                Me.PagamentsField = value
            End Set
        End Property

        '''<summary>
        '''Gets or sets the proveidorId field.
        '''</summary>
        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property ProveidorId() As Long
            Get
                Return Me.ProveidorIdField
            End Get
            Set(value As Long)
                Me.ProveidorIdField = value
            End Set
        End Property

        '''<summary>
        '''Gets or sets the telefonContacte field.
        '''</summary>
        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property TelefonContacte() As String
            Get
                Return Me.TelefonContacteField
            End Get
            Set(value As String)
                Me.TelefonContacteField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Classe dedicada a controlar operacions de cobraments.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.Runtime.Serialization.DataContractAttribute(Name:="Cobrament", [Namespace]:="http://schemas.datacontract.org/2004/07/Reformes.ModelLayer")> _
    Public Class Cobrament
        Inherits ReminderSVRConfig.Reformes.ModelLayer.Transaccio

        ''' <summary>
        ''' Cobrament keeps its Client both as an object and as ClientId, and its FacturaCli both as
        ''' an object and as FacturaCliId. The setters are independent, so assigning Client does not
        ''' change ClientId, and the pair can disagree unless the caller sets both. These four
        ''' members follow the inherited Transaccio members on the wire.
        ''' </summary>
        Private ClientField As ReminderSVRConfig.Reformes.ModelLayer.Client

        Private ClientIdField As Long

        Private FacturaCliField As ReminderSVRConfig.Reformes.ModelLayer.FacturaCli

        Private FacturaCliIdField As Long

        '''<summary>
        '''Gets or sets the client field.
        '''</summary>
        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property Client() As ReminderSVRConfig.Reformes.ModelLayer.Client
            Get
                ' Without reference preservation, each occurrence in a message is read into its
                ' own instance. This Client and the owner reached through FacturaCli.Client are
                ' then separate objects even when they describe the same record.
                Return Me.ClientField
            End Get
            Set(value As ReminderSVRConfig.Reformes.ModelLayer.Client)
                Me.ClientField = value
            End Set
        End Property

        '''<summary>
        '''Gets or sets the clientId field.
        '''</summary>
        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property ClientId() As Long
            Get
                ' When only the id is sent, Client stays Nothing and this is the sole link to the
                ' owner; nothing here loads the object from it.
                Return Me.ClientIdField
            End Get
            Set(value As Long)
                Me.ClientIdField = value
            End Set
        End Property

        '''<summary>
        '''Gets or sets the facturaCli field.
        '''</summary>
        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property FacturaCli() As ReminderSVRConfig.Reformes.ModelLayer.FacturaCli
            Get
                Return Me.FacturaCliField
            End Get
            Set(value As ReminderSVRConfig.Reformes.ModelLayer.FacturaCli)
                Me.FacturaCliField = value
            End Set
        End Property

        '''<summary>
        '''Gets or sets the facturaCliId field.
        '''</summary>
        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property FacturaCliId() As Long
            Get
                Return Me.FacturaCliIdField
            End Get
            Set(value As Long)
                Me.FacturaCliIdField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Classe dedicada a controlar operacions factures de venta de client.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.Runtime.Serialization.DataContractAttribute(Name:="FacturaCli", [Namespace]:="http://schemas.datacontract.org/2004/07/Reformes.ModelLayer")> _
    Public Class FacturaCli
        Inherits ReminderSVRConfig.Reformes.ModelLayer.Capcalera

        ''' <summary>
        ''' FacturaCli has no ClientId member, so its owner is known only through this object
        ''' reference. A FacturaCli sent with Client left Nothing names no owner.
        ''' </summary>
        Private ClientField As ReminderSVRConfig.Reformes.ModelLayer.Client

        ''' <summary>
        ''' Cobraments here and Cobrament.FacturaCli link the two types in both directions. Keeping
        ''' the two sides consistent is up to the caller.
        ''' </summary>
        Private CobramentsField() As ReminderSVRConfig.Reformes.ModelLayer.Cobrament

        ''' <summary>
        ''' Not nullable: an absent element leaves the zero value of EnumEstatsFactura, so a
        ''' FacturaCli never arrives without some state.
        ''' </summary>
        Private EstatFacturaField As ReminderSVRConfig.Reformes.ModelLayer.EnumEstatsFactura

        Private FacturaCliIdField As Long

        ''' <summary>
        ''' The lines are an array of FacturaCliLin and may be Nothing. Nothing here totals them or
        ''' checks them against other members.
        ''' </summary>
        Private LiniesFacturaField() As ReminderSVRConfig.Reformes.ModelLayer.FacturaCliLin

        ''' <summary>
        ''' Pressupost.FacturaCli points the other way, so an invoice and its Pressupost can refer
        ''' to each other and form a cycle when serialized.
        ''' </summary>
        Private PressupostField As ReminderSVRConfig.Reformes.ModelLayer.Pressupost

        '''<summary>
        '''Gets or sets the client field.
        '''</summary>
        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property Client() As ReminderSVRConfig.Reformes.ModelLayer.Client
            Get
                Return Me.ClientField
            End Get
            Set(value As ReminderSVRConfig.Reformes.ModelLayer.Client)
                Me.ClientField = value
            End Set
        End Property

        '''<summary>
        '''Gets or sets the cobraments field.
        '''</summary>
        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property Cobraments() As ReminderSVRConfig.Reformes.ModelLayer.Cobrament()
            Get
                Return Me.CobramentsField
            End Get
            Set(value As ReminderSVRConfig.Reformes.ModelLayer.Cobrament())
                Me.CobramentsField = value
            End Set
        End Property

        '''<summary>
        '''Gets or sets the estatFactura field.
        '''</summary>
        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property EstatFactura() As ReminderSVRConfig.Reformes.ModelLayer.EnumEstatsFactura
            Get
                Return Me.EstatFacturaField
            End Get
            Set(value As ReminderSVRConfig.Reformes.ModelLayer.EnumEstatsFactura)
                Me.EstatFacturaField = value
            End Set
        End Property

        '''<summary>
        '''Gets or sets the facturaCliId field.
        '''</summary>
        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property FacturaCliId() As Long
            Get
                Return Me.FacturaCliIdField
            End Get
            Set(value As Long)
                Me.FacturaCliIdField = value
            End Set
        End Property

        '''<summary>
        '''Gets or sets the liniesFactura field.
        '''</summary>
        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property LiniesFactura() As ReminderSVRConfig.Reformes.ModelLayer.FacturaCliLin()
            Get
                Return Me.LiniesFacturaField
            End Get
            Set(value As ReminderSVRConfig.Reformes.ModelLayer.FacturaCliLin())
                Me.LiniesFacturaField = value
            End Set
        End Property

        '''<summary>
        '''Gets or sets the pressupost field.
        '''</summary>
        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property Pressupost() As ReminderSVRConfig.Reformes.ModelLayer.Pressupost
            Get
                Return Me.PressupostField
            End Get
            Set(value As ReminderSVRConfig.Reformes.ModelLayer.Pressupost)
                Me.PressupostField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Classe dedicada a controlar operacions pressupostos de client.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.Runtime.Serialization.DataContractAttribute(Name:="Pressupost", [Namespace]:="http://schemas.datacontract.org/2004/07/Reformes.ModelLayer")> _
    Public Class Pressupost
        Inherits ReminderSVRConfig.Reformes.ModelLayer.Capcalera

        ''' <summary>
        ''' Pressupost members follow the inherited Capcalera members on the wire, in the order
        ''' Client, EstatPressupost, FacturaCli, LiniesPressupost, PressupostId.
        ''' </summary>
        Private ClientField As ReminderSVRConfig.Reformes.ModelLayer.Client

        ''' <summary>
        ''' Not nullable, so a Pressupost read without this element takes the zero value of
        ''' EnumEstatsPressupost.
        ''' </summary>
        Private EstatPressupostField As ReminderSVRConfig.Reformes.ModelLayer.EnumEstatsPressupost

        Private FacturaCliField As ReminderSVRConfig.Reformes.ModelLayer.FacturaCli

        Private LiniesPressupostField() As ReminderSVRConfig.Reformes.ModelLayer.PressupostLin

        ''' <summary>
        ''' Like FacturaCli, Pressupost has no ClientId; its owner is reachable only through the
        ''' Client object. PressupostId is a Long that defaults to 0 when absent.
        ''' </summary>
        Private PressupostIdField As Long

        '''<summary>
        '''Gets or sets the client field.
        '''</summary>
        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property Client() As ReminderSVRConfig.Reformes.ModelLayer.Client
            Get
                Return Me.ClientField
            End Get
            Set(value As ReminderSVRConfig.Reformes.ModelLayer.Client)
                Me.ClientField = value
            End Set
        End Property

        '''<summary>
        '''Gets or sets the estatPressupost field.
        '''</summary>
        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property EstatPressupost() As ReminderSVRConfig.Reformes.ModelLayer.EnumEstatsPressupost
            Get
                Return Me.EstatPressupostField
            End Get
            Set(value As ReminderSVRConfig.Reformes.ModelLayer.EnumEstatsPressupost)
                Me.EstatPressupostField = value
            End Set
        End Property

        '''<summary>
        '''Gets or sets the facturaCli field.
        '''</summary>
        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property FacturaCli() As ReminderSVRConfig.Reformes.ModelLayer.FacturaCli
            Get
                ' Following FacturaCli and then its Pressupost leads back to an object of this
                ' type, but nothing ensures it is this instance.
                Return Me.FacturaCliField
            End Get
            Set(value As ReminderSVRConfig.Reformes.ModelLayer.FacturaCli)
                Me.FacturaCliField = value
            End Set
        End Property

        '''<summary>
        '''Gets or sets the liniesPressupost field.
        '''</summary>
        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property LiniesPressupost() As ReminderSVRConfig.Reformes.ModelLayer.PressupostLin()
            Get
                Return Me.LiniesPressupostField
            End Get
            Set(value As ReminderSVRConfig.Reformes.ModelLayer.PressupostLin())
                Me.LiniesPressupostField = value
            End Set
        End Property

        '''<summary>
        '''Gets or sets the PressupostId field.
        '''</summary>
        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property PressupostId() As Long
            Get
                Return Me.PressupostIdField
            End Get
            Set(value As Long)
                Me.PressupostIdField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Classe dedicada a controlar operacions factures de compra de proveidor.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.Runtime.Serialization.DataContractAttribute(Name:="FacturaPro", [Namespace]:="http://schemas.datacontract.org/2004/07/Reformes.ModelLayer")> _
    Public Class FacturaPro
        Inherits ReminderSVRConfig.Reformes.ModelLayer.Capcalera

        ''' <summary>
        ''' EsDespesa sorts before EstatFactura because its third character, uppercase D, precedes
        ''' lowercase t. As a plain Boolean it reads as False when absent.
        ''' </summary>
        Private EsDespesaField As Boolean

        ''' <summary>
        ''' Uses the same EnumEstatsFactura as FacturaCli and is not nullable, so an absent state
        ''' becomes the enum's zero value.
        ''' </summary>
        Private EstatFacturaField As ReminderSVRConfig.Reformes.ModelLayer.EnumEstatsFactura

        Private FacturaProIdField As Long

        ''' <summary>
        ''' Same member name as FacturaCli.LiniesFactura but a different element type,
        ''' FacturaProLin, so line arrays cannot be passed between the two invoice types.
        ''' </summary>
        Private LiniesFacturaField() As ReminderSVRConfig.Reformes.ModelLayer.FacturaProLin

        ''' <summary>
        ''' Proveidor and ProveidorId are independent fields; setting one leaves the other
        ''' unchanged. They can therefore name different Proveidor records unless both are assigned.
        ''' </summary>
        Private ProveidorField As ReminderSVRConfig.Reformes.ModelLayer.Proveidor

        Private ProveidorIdField As Long

        '''<summary>
        '''Gets or sets the esDespesa field.
        '''</summary>
        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property EsDespesa() As Boolean
            Get
                Return Me.EsDespesaField
            End Get
            Set(value As Boolean)
                Me.EsDespesaField = value
            End Set
        End Property

        '''<summary>
        '''Gets or sets the estatFactura field.
        '''</summary>
        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property EstatFactura() As ReminderSVRConfig.Reformes.ModelLayer.EnumEstatsFactura
            Get
                Return Me.EstatFacturaField
            End Get
            Set(value As ReminderSVRConfig.Reformes.ModelLayer.EnumEstatsFactura)
                Me.EstatFacturaField = value
            End Set
        End Property

        '''<summary>
        '''Gets or sets the facturaProId field.
        '''</summary>
        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property FacturaProId() As Long
            Get
                Return Me.FacturaProIdField
            End Get
            Set(value As Long)
                Me.FacturaProIdField = value
            End Set
        End Property

        '''<summary>
        '''Gets or sets the liniesFactura field.
        '''</summary>
        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property LiniesFactura() As ReminderSVRConfig.Reformes.ModelLayer.FacturaProLin()
            Get
                Return Me.LiniesFacturaField
            End Get
            Set(value As ReminderSVRConfig.Reformes.ModelLayer.FacturaProLin())
                Me.LiniesFacturaField = value
            End Set
        End Property

        '''<summary>
        '''Gets or sets the proveidor field.
        '''</summary>
        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property Proveidor() As ReminderSVRConfig.Reformes.ModelLayer.Proveidor
            Get
                Return Me.ProveidorField
            End Get
            Set(value As ReminderSVRConfig.Reformes.ModelLayer.Proveidor)
                Me.ProveidorField = value
            End Set
        End Property

        '''<summary>
        '''Gets or sets the proveidorId field.
        '''</summary>
        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property ProveidorId() As Long
            Get
                Return Me.ProveidorIdField
            End Get
            Set(value As Long)
                Me.ProveidorIdField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Classe dedicada a controlar operacions de Pagaments.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.Runtime.Serialization.DataContractAttribute(Name:="Pagament", [Namespace]:="http://schemas.datacontract.org/2004/07/Reformes.ModelLayer")> _
    Public Class Pagament
        Inherits ReminderSVRConfig.Reformes.ModelLayer.Transaccio

        ''' <summary>
        ''' Pagament links to its FacturaPro and Proveidor both by object and by Long id, and all
        ''' four are set independently. FacturaPro has no array of Pagament, unlike FacturaCli's
        ''' Cobraments. The payments of a FacturaPro are found through Proveidor.Pagaments or by
        ''' matching FacturaProId.
        ''' </summary>
        Private FacturaProField As ReminderSVRConfig.Reformes.ModelLayer.FacturaPro

        Private FacturaProIdField As Long

        Private ProveidorField As ReminderSVRConfig.Reformes.ModelLayer.Proveidor

        Private ProveidorIdField As Long

        '''<summary>
        '''Gets or sets the facturaPro field.
        '''</summary>
        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property FacturaPro() As ReminderSVRConfig.Reformes.ModelLayer.FacturaPro
            Get
                ' Returns the FacturaPro as assigned; when only FacturaProId was set, this stays
                ' Nothing.
                Return Me.FacturaProField
            End Get
            Set(value As ReminderSVRConfig.Reformes.ModelLayer.FacturaPro)
                Me.FacturaProField = value
            End Set
        End Property

        '''<summary>
        '''Gets or sets the facturaProId field.
        '''</summary>
        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property FacturaProId() As Long
            Get
                Return Me.FacturaProIdField
            End Get
            Set(value As Long)
                Me.FacturaProIdField = value
            End Set
        End Property

        '''<summary>
        '''Gets or sets the proveidor field.
        '''</summary>
        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property Proveidor() As ReminderSVRConfig.Reformes.ModelLayer.Proveidor
            Get
                Return Me.ProveidorField
            End Get
            Set(value As ReminderSVRConfig.Reformes.ModelLayer.Proveidor)
                Me.ProveidorField = value
            End Set
        End Property

        '''<summary>
        '''Gets or sets the proveidorId field.
        '''</summary>
        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property ProveidorId() As Long
            Get
                Return Me.ProveidorIdField
            End Get
            Set(value As Long)
                Me.ProveidorIdField = value
            End Set
        End Property
    End Class

End Namespace
