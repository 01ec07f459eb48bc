' Drives periodic sampling and saving from one SyncTimer. Start arms a single shot of the saving
' time. Its first Elapsed raises Sample with both flags False and rearms the timer to repeat at
' the sampling time. After that, every tick raises Sample with Sampling True, and some ticks also
' have Saving True. mStarting is set by Start and cleared by that first Elapsed, and it tells the
' two phases apart.
Imports Landador.Controlli

''' <summary>
''' SamplingTimer timer di campionamento/salvataggio
''' </summary>
Public Class SamplingTimer
    Private mSamplingTime As Integer = 1 'Secondi
    Private mSavingTime As Integer = 30 'Secondi
    Private WithEvents mSyncTimer As New SyncTimer
    Private mStarting As Boolean
    Private mSamplingNumber As Integer

    Public Event Sample As SampleEventHandler

    Public Sub New(ByVal samplingTime As Integer, ByVal savingTime As Integer)
        mSamplingTime = samplingTime
        mSavingTime = savingTime
    End Sub

    Public ReadOnly Property Enabled As Boolean
        Get
            Return mSyncTimer.Enabled
        End Get
    End Property

    Public Sub [Start]()
        mSyncTimer.AutoReset = False
        Try
            mSyncTimer.Interval = CType(mSavingTime, SyncTimer.Intervals)
        Catch ex As Exception
            ' If setting the saving interval throws, both the exception and the value are logged,
            ' and the first shot falls back to interval 1 instead of aborting Start.
            Logger.WriteException("Eccezione gestita: " & ex.ToString)
            Logger.WriteException("Saving Time: " & mSavingTime.ToString)
            mSyncTimer.Interval = CType(1, SyncTimer.Intervals)
        End Try
        mStarting = True
        mSyncTimer.Start()
    End Sub

    Public Sub [Stop]()
        mSyncTimer.Stop()
    End Sub

    Protected Overridable Sub OnSample(ByVal e As SampleEventArgs)
        RaiseEvent Sample(Me, e)
    End Sub

    Private Sub mSyncTimer_Elapsed(ByVal sender As Object, ByVal e As ElapsedEventArgs) Handles mSyncTimer.Elapsed
        If mStarting Then
            mStarting = False
            ' The counter is reset here, so the count toward the first Saving tick begins at the
            ' end of the first shot, not at Start.
            mSamplingNumber = 0
            OnSample(New SampleEventArgs(e.SignalTime, False, False))
            mSyncTimer.AutoReset = True
            mSyncTimer.Interval = CType(mSamplingTime, SyncTimer.Intervals)
            mSyncTimer.Start()
        Else
            mSamplingNumber += 1
            ' Example: sampling 1 and saving 30 give a ratio of 30, so ticks 1 to 29 raise Saving
            ' False and tick 30 raises True and zeroes the counter. If sampling exceeds saving,
            ' the ratio is 0 and the counter, already at least 1, never matches it. A sampling
            ' time of 0 makes the division throw.
            If mSamplingNumber = mSavingTime \ mSamplingTime Then
                mSamplingNumber = 0
                OnSample(New SampleEventArgs(e.SignalTime, True, True))
            Else
                OnSample(New SampleEventArgs(e.SignalTime, True, False))
            End If

        End If
    End Sub

End Class

Public Delegate Sub SampleEventHandler(ByVal sender As Object, ByVal e As SampleEventArgs)

Public Class SampleEventArgs
    Inherits EventArgs

    Private mSignalTime As Date
    Private mSampling As Boolean
    Private mSaving As Boolean

    Friend Sub New(ByVal signalTime As Date, ByVal sampling As Boolean, ByVal saving As Boolean)
        mSignalTime = signalTime
        mSampling = sampling
        mSaving = saving
    End Sub

    Public ReadOnly Property SignalTime As Date
        Get
            Return mSignalTime
        End Get
    End Property

    Public ReadOnly Property Sampling As Boolean
        Get
            Return mSampling
        End Get
    End Property

    Public ReadOnly Property Saving As Boolean
        Get
            Return mSaving
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return String.Format("SignalTime: {0}, Sampling: {1}, Saving: {2}", mSignalTime.ToString, mSampling, mSaving)
    End Function
End Class
