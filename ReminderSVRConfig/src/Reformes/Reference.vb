' Declares three enumerations, EnumEstatsFactura, EnumEstatsTransaccio and EnumFormesPagament,
' that the data contract serializer maps to contracts in the Reformes schema namespace. They share
' no state and need no call order.
Option Strict On
Option Explicit On

Imports System.Runtime.Serialization

Namespace Reformes
    
    ''' <summary>
    ''' The Name and Namespace given here must match the other side's contract, or values of this
    ''' type will not be exchanged.
    ''' </summary>
    <System.Runtime.Serialization.DataContractAttribute(Name:="EnumEstatsFactura", [Namespace]:="http://schemas.datacontract.org/2004/07/Reformes")>  _
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")>  _
    Public Enum EnumEstatsFactura
        
        ''' <summary>
        ''' With no Value set, EnumMemberAttribute serializes each member by its own name, so
        ''' renaming a member changes what is sent.
        ''' </summary>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Generada = 0
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Acceptada = 1
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Facturada = 2
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        CobradaParcialment = 3
        
        ''' <summary>
        ''' An incoming name not listed in this enum fails deserialization.
        ''' </summary>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Cobrada = 4
    End Enum
    
    <System.Runtime.Serialization.DataContractAttribute(Name:="EnumEstatsTransaccio", [Namespace]:="http://schemas.datacontract.org/2004/07/Reformes")>  _
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")>  _
    Public Enum EnumEstatsTransaccio
        
        ''' <summary>
        ''' An unset field of this type holds 0, which is NoCobrat.
        ''' </summary>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        NoCobrat = 0
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Cobrat = 1
    End Enum
    
    <System.Runtime.Serialization.DataContractAttribute(Name:="EnumFormesPagament", [Namespace]:="http://schemas.datacontract.org/2004/07/Reformes")>  _
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")>  _
    Public Enum EnumFormesPagament
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Comptat = 0
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Targeta = 1
        
        ''' <summary>
        ''' This name contains an accented letter, and that exact text is serialized, so both sides
        ''' must spell it the same way.
        ''' </summary>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Taló = 2
    End Enum
End Namespace
