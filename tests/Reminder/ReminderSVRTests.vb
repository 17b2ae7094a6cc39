Imports System.Reflection
Imports ReminderSVR
Imports Xunit

Public Class ReminderSVRTests

    ''' <summary>
    ''' Start and end are minute offsets from the same ara that the test compares against; freq is
    ''' in minutes.
    ''' </summary>
    Private Shared Function Seguent(ara As Date, inici As Double, fi As Double, freq As Integer) As Date
        Return GetSeguentHoraInici(New MyConfig With {.HoraComprobacio = ara.AddMinutes(inici), .HoraFiComprovacio = ara.AddMinutes(fi), .Freqüencia = freq})
    End Function

    <Fact>
    Public Sub GetSeguentHoraInici_IsTheNextStartAfterNow()
        ' Taken once so every expected value comes from the same instant; with start -100 and step
        ' 30, the slots are -100, -70, -40, -10 and +20.
        Dim ara = Now
        ' Every 30 minutes from 100 minutes ago: the slot 20 minutes from now.
        Assert.Equal(ara.AddMinutes(20), Seguent(ara, -100, 120, 30))
        ' Once a day (0): today's time if still to come, else tomorrow's, and never now itself.
        Assert.Equal(ara.AddHours(1), Seguent(ara, 60, 0, 0))
        ' A daily time 60 minutes past is gone for today, so the next one is 24 hours minus 1: 23
        ' hours ahead.
        Assert.Equal(ara.AddHours(23), Seguent(ara, -60, 0, 0))
        ' A start equal to now counts as past, so the answer is a full day ahead.
        Assert.Equal(ara.AddDays(1), Seguent(ara, 0, 0, 0))
        ' The window has ended: tomorrow's first start.
        Assert.Equal(ara.AddHours(21), Seguent(ara, -180, -60, 30))
    End Sub

    <Fact>
    Public Sub OnStart_ArmsTheTimerFromTheSettings_Elapsed_RearmsIt()
        SetParams(New MyConfig With {.HoraComprobacio = Now.AddMinutes(-100), .HoraFiComprovacio = Now.AddHours(2), .Freqüencia = 30})
        Dim svc As New Service1, flags = BindingFlags.Instance Or BindingFlags.NonPublic
        Dim timer = Function() CType(GetType(Service1).GetProperty("_timer", flags).GetValue(svc), Timers.Timer)
        GetType(Service1).GetMethod("OnStart", flags).Invoke(svc, {New String() {}})
        Assert.True(timer().Enabled)
        ' Slots every 30 minutes from 100 minutes ago put the next one 20 minutes ahead; the range
        ' allows for the time between setting and starting.
        Assert.InRange(timer().Interval, 19 * 60000.0, 20 * 60000.0)
        ' The interval is shrunk and the handler is called directly; finding about 20 minutes
        ' again shows the interval is worked out anew, not kept.
        timer().Interval = 1
        GetType(Service1).GetMethod("_timer_Elapsed", flags).Invoke(svc, {Nothing, Nothing})
        Assert.True(timer().Enabled)
        Assert.InRange(timer().Interval, 19 * 60000.0, 20 * 60000.0)
        ' Stops the service so its timer does not fire after the test.
        GetType(Service1).GetMethod("OnStop", flags).Invoke(svc, Nothing)
    End Sub

End Class
