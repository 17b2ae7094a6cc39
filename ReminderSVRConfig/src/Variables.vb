''' <summary>
''' Holds one shared string constant, usable across the project without qualification.
''' </summary>
Module Variables

   Public Const NomServei As String = "ReminderSVR"


End Module
