''' <summary>
''' Holds the service name used when logging errors, and a state enum.
''' </summary>
Friend Module Variables
    Public Const NomServei As String = "ReminderSVR"

End Module

Public Enum EstatsServei
    NoInstalat = 0
    Actiu = 1
    NoActiu = 2
End Enum
