' Stand-in for the maker's framework: a timer whose ticks fall on whole multiples of its interval on the clock (SyncTimer).
Imports System.Threading

Namespace Landador.Controlli

    Public Class ElapsedEventArgs
        Inherits EventArgs

        Public Sub New(ByVal signalTime As Date)
            Me.SignalTime = signalTime
        End Sub

        ''' <summary>The clock time the tick was due at.</summary>
        Public ReadOnly Property SignalTime As Date
    End Class

    ''' <summary>
    ''' A timer synchronised to the clock: with an interval of 30 s it ticks at :00 and :30 of every
    ''' minute. Elapsed is raised on a pool thread. With AutoReset off it ticks once and stops.
    ''' </summary>
    Public Class SyncTimer
        Implements IDisposable

        ''' <summary>The interval in seconds: any whole number from 1 (Sec1) to 86400 (Day1).</summary>
        Public Enum Intervals
            Sec1 = 1
            Min1 = 60
            Hour1 = 3600
            Day1 = 86400
        End Enum

        Private ReadOnly mLock As New Object
        Private mTimer As Timer
        Private mInterval As Intervals = Intervals.Sec1
        Private mEnabled As Boolean
        Private mNext As Date

        Public Event Elapsed(ByVal sender As Object, ByVal e As ElapsedEventArgs)

        Public Property AutoReset As Boolean = True

        ''' <summary>Throws ArgumentOutOfRangeException outside 1 s .. 1 day.</summary>
        Public Property Interval As Intervals
            Get
                Return mInterval
            End Get
            Set(ByVal value As Intervals)
                If value < Intervals.Sec1 OrElse value > Intervals.Day1 Then Throw New ArgumentOutOfRangeException(NameOf(Interval), CInt(value), "Interval not allowed (seconds).")
                mInterval = value
            End Set
        End Property

        Public ReadOnly Property Enabled As Boolean
            Get
                Return mEnabled
            End Get
        End Property

        Public Sub Start()
            SyncLock mLock
                mEnabled = True
                mNext = nextTick(Date.Now)
                schedule()
            End SyncLock
        End Sub

        Public Sub [Stop]()
            SyncLock mLock
                mEnabled = False
                If mTimer IsNot Nothing Then mTimer.Dispose()
                mTimer = Nothing
            End SyncLock
        End Sub

        Private Function nextTick(ByVal after As Date) As Date
            Dim period = TimeSpan.FromSeconds(CInt(mInterval)).Ticks
            Dim t = (after.Ticks \ period + 1) * period
            Return New Date(t, after.Kind)
        End Function

        Private Sub schedule()
            Dim wait = Math.Max(0, CLng((mNext - Date.Now).TotalMilliseconds))
            If mTimer Is Nothing Then mTimer = New Timer(AddressOf tick)
            mTimer.Change(wait, Timeout.Infinite)
        End Sub

        Private Sub tick(ByVal state As Object)
            Dim due As Date
            SyncLock mLock
                If Not mEnabled Then Return
                ' the timer may wake a little early: wait for the due time
                If Date.Now < mNext Then schedule() : Return
                due = mNext
                If AutoReset Then
                    mNext = nextTick(Date.Now)
                    schedule()
                Else
                    mEnabled = False
                End If
            End SyncLock
            RaiseEvent Elapsed(Me, New ElapsedEventArgs(due))
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            [Stop]()
        End Sub

    End Class

End Namespace
