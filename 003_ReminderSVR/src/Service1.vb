Imports System.Timers
Public Class Service1
    Dim WithEvents _timer As Timers.Timer
    Dim cfg As MyConfig

    Protected Overrides Sub OnStart(ByVal args() As String)

        _timer = New Timers.Timer
        cfg = GetParams()
        ' Milliseconds until the next start; Interval must be above zero, so a start at or before
        ' Now throws.
        _timer.Interval = (GetSeguentHoraInici(cfg) - Now).TotalMilliseconds
        _timer.Enabled = True

    End Sub

    Protected Overrides Sub OnStop()
        _timer.Enabled = False
        _timer.Dispose()
        _timer = Nothing
    End Sub

    Private Sub _timer_Elapsed(sender As Object, e As ElapsedEventArgs) Handles _timer.Elapsed
        Try
            _timer.Enabled = False
        Catch ex As Exception
        Finally
            ' Recomputed each run so the next firing lands on the configured time.
            _timer.Interval = (GetSeguentHoraInici(cfg) - Now).TotalMilliseconds
            _timer.Enabled = True
        End Try
    End Sub



End Class
