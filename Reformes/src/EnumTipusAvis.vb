''' <summary>
''' Marks a reminder as concerning a client charge or a provider payment.
''' </summary>
Public Enum EnumTipusAvis
    Client = 0
    Proveidor = 1
End Enum
