''' <summary>
''' Declares fixed value sets for user kinds and statuses, the states of quotes, invoices, documents
''' and transactions, balance sides and payment methods.
''' </summary>
Public Enum EnumTipusUsuari
    UsuariComu
    Administrador
End Enum

Public Enum EnumEstatsUsuari
    Actiu
    Inactiu
    Bloquejat
End Enum

Public Enum EnumEstatsPressupost
    Generat
    Acceptat
    Cancelat
End Enum

Public Enum EnumEstatsFacturaPro
    Generada
    Facturada
End Enum

Public Enum EnumEstatsDocument
    Pendent
    Acceptat
    Rebutjat
    RebutjatEnviarEmail
End Enum

''' <summary>
''' Values count from zero in declaration order, so inserting a member shifts every later one.
''' </summary>
Public Enum EnumEstatsFactura
    Generada
    Acceptada
    Facturada
    CobradaParcialment
    Cobrada
End Enum

Public Enum EnumTipusBalanc
    Deure
    Haber
End Enum

Public Enum EnumEstatsTransaccio
    NoCobrat
    Cobrat
End Enum

Public Enum EnumFormesPagament
    Comptat
    Targeta
    Taló
End Enum
