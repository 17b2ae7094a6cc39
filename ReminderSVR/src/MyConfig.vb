''' <summary>
''' Settings of the reminder service, kept as JSON in ReminderSVR.json beside ReminderSVR.exe and
''' edited by ReminderSVRConfig, whose form binds these property names.
''' </summary>
Public Class MyConfig
    Public Property HoraComprobacio As Date = Date.Today.AddHours(8)
    Public Property HoraFiComprovacio As Date = Date.Today.AddHours(20)
    ''' <summary>Minutes between runs from HoraComprobacio to HoraFiComprovacio; 0 runs only at HoraComprobacio.</summary>
    Public Property Freqüencia As Integer
    Public Property DiesEntreEnviaments As Integer
    Public Property smtp_frommail As String = ""
    Public Property smpt_host As String = "localhost"
    Public Property smtp_port As Integer = 25
    Public Property smtp_user As String = ""
    Public Property smtp_password As String = ""
    Public Property smtp_ssl As Boolean
End Class
