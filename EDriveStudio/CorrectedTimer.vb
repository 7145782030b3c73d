Imports System.Timers
Imports System.IO
''' <summary>
''' Re-arms a Timers.Timer on every tick so ticks stay on multiples of Interval, measured by the
''' stopwatch, instead of drifting by the time each handler takes.
''' </summary>
Public Class CorrectedTimer
    Private WithEvents T As New Timers.Timer
    Private sw As New Stopwatch
    Private iInterval As UInteger = 100
    Private iEnabled As Boolean = False
    Private Counter As Integer
    Private fs As FileStream

    Sub New()

    End Sub

    Sub New(ByVal Interval As UInteger)
        iInterval = Interval
    End Sub

    ''' <summary>
    ''' Raised on a thread-pool thread, because no SynchronizingObject is set on T.
    ''' </summary>
    Public Event Tick()

    Public Property Interval As UInteger
        Get
            Return iInterval
        End Get
        Set(ByVal value As UInteger)
            ' The running timer is not changed here; the new value applies at the next tick or the
            ' next time Enabled is set to True.
            iInterval = value
        End Set
    End Property

    Public Property Enabled As Boolean
        Get
            Return iEnabled
        End Get
        Set(ByVal value As Boolean)
            If value = True Then
                ' Interval must be above zero, because Timers.Timer rejects 0.
                T.Interval = iInterval
                T.Enabled = True
                ' Counter and stopwatch restart together, so tick n is expected at n * Interval
                ' ms.
                Counter = 0
                sw.Reset()
                sw.Start()
            Else
                T.Enabled = False
                T.Stop()
                sw.Stop()
            End If
            iEnabled = value
        End Set
    End Property

    Private Sub T_Tick(ByVal sender As Object, ByVal e As ElapsedEventArgs) Handles T.Elapsed
        ' A tick already queued can still arrive after Enabled is cleared; in that case it only
        ' stops the timer.
        If iEnabled = True Then
            iTick()
        Else
            T.Stop()
        End If
    End Sub

    Private Sub iTick()
        Dim ts As TimeSpan = sw.Elapsed
        Dim t1 As Double
        Dim remainder As Double
        Dim newTick As Integer

        Counter += 1
        ' With Interval 100 and 230 ms elapsed, t1 is 200 and remainder is 30.
        t1 = (Math.Truncate(ts.TotalSeconds * 1000 / Interval) * Interval)
        remainder = (Math.Truncate(ts.TotalSeconds * 1000) Mod Interval)

        ' On schedule (second tick, t1 = 200), the next wait is 100 - 30 = 70 ms, landing at 300.
        ' If the counts differ, for example 330 ms on the second tick, a full extra Interval is
        ' added: 100 + 70 = 170 ms, and Counter moves on to the tick at 500, so later ticks are
        ' on schedule again.
        If Counter * Interval = t1 Then
            newTick = CInt(Interval - CInt(remainder))
        Else
            newTick = CInt(Interval + (Interval - CInt(remainder)))
            Counter = CInt(t1 / Interval) + 1
        End If

        T.Interval = newTick

        RaiseEvent Tick()

    End Sub

End Class
