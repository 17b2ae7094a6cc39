' Declares four status enumerations as data contracts that share one contract namespace, so the
' DataContractSerializer can exchange their values by name. Each enum sets every member's number
' explicitly, starting at zero.
Option Strict On
Option Explicit On


Namespace Reformes
    
    ''' <summary>
    ''' The contract Name and Namespace set the identity the serializer matches on, so changing
    ''' either breaks agreement with the other endpoint.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="EnumEstatsFactura", [Namespace]:="http://schemas.datacontract.org/2004/07/Reformes")>  _
    Public Enum EnumEstatsFactura
        
        ''' <summary>
        ''' EnumMember without a Value writes the member name, such as "Generada", rather than 0, so
        ''' renaming a member changes the serialized text.
        ''' </summary>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Generada = 0
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Acceptada = 1
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Facturada = 2
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        CobradaParcialment = 3
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Cobrada = 4
    End Enum
    
    ''' <summary>
    ''' Uses the same contract namespace as the other enums.
    ''' </summary>
    <System.Runtime.Serialization.DataContractAttribute(Name:="EnumEstatsPressupost", [Namespace]:="http://schemas.datacontract.org/2004/07/Reformes"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")>  _
    Public Enum EnumEstatsPressupost
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Generat = 0
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Acceptat = 1
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Cancelat = 2
    End Enum
    
    ''' <summary>
    ''' Holds two states, and its numbers 0 and 1 are set explicitly.
    ''' </summary>
    <System.Runtime.Serialization.DataContractAttribute(Name:="EnumEstatsTransaccio", [Namespace]:="http://schemas.datacontract.org/2004/07/Reformes"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")>  _
    Public Enum EnumEstatsTransaccio
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        NoCobrat = 0
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Cobrat = 1
    End Enum
    
    <System.Runtime.Serialization.DataContractAttribute(Name:="EnumEstatsUsuari", [Namespace]:="http://schemas.datacontract.org/2004/07/Reformes"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")>  _
    Public Enum EnumEstatsUsuari
        
        ''' <summary>
        ''' Actiu is 0, which is the default value of an unassigned field of this enum type.
        ''' </summary>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Actiu = 0
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Inactiu = 1
        
        ''' <summary>
        ''' A member name not declared here fails to deserialize, so new states must be added on
        ''' both ends.
        ''' </summary>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Bloquejat = 2
    End Enum
End Namespace
