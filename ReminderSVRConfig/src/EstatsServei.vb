''' <summary>
''' Three states with integer values 0 to 2, where 0 is the default.
''' </summary>
Public Enum EstatsServei

    NoInstalat = 0
    Actiu = 1
    NoActiu = 2

End Enum
