' Converts the value read for one configured channel into engineering-unit values, tracks whether
' the last read was valid, and publishes the value and a save-to-database flag as internal driver
' variables. Formula channels compute their own value in UpdateValue through the parent project.
' For other channels Value and TimeStamp are set from outside, and Valido must be set after them,
' because its setter pushes the current OpcValue to the published variable. SamplingSample
' accumulates sum, min and max between SamplingReset calls. AlarmWrite detects alarm transitions,
' builds an SQL insert and drives an optional digital output channel, either at once or through a
' one-shot delay timer; Channels registers each channel's variables, ComparaChannel sorts channels
' and Media keeps a moving average.
Imports System.Runtime.InteropServices
Imports System.Timers
Imports EVLETIX.DataRec
Imports System.Data.Odbc
Imports C1.Win.C1FlexGrid
Imports Marcom.Utils
Imports TrendViewer

''' <summary>
''' Esegue la traduzione dal valore del canale dell’acquisitore
''' al valore numerico dell’unità di ingegneria.
''' Gestisce l’algoritmo di registrazione.
''' </summary>
''' <remarks></remarks>
Public Class Channel
    Implements Driver.IParentObject

    Private mParent As Project
    ''' <summary>
    ''' Configuration row behind almost every property; several getters write defaults back into it
    ''' (ToDatabase, Decimals, Color).
    ''' </summary>
    Private mChannel As DataRecDS.ChannelsRow
    Private mValido As Boolean

    ''' <summary>
    ''' Starts as a boxed 0 so that CDbl, CBool and ToString work before the first value is
    ''' assigned.
    ''' </summary>
    Private mValue As Object = 0
    Private mRegisterValue As UInt16  'Valore RAW (su registro) letto da PLC
    Private mTimeStamp As DateTime

    ''' <summary>
    ''' Write-request state: ValoreDaScrivere holds the target value and Scrivi is raised by the
    ''' alarm output logic or the delay timer; InScrittura is cleared whenever Valido becomes False.
    ''' </summary>
    Protected mScrivi As Boolean
    Protected mInScrittura As Boolean
    Protected mValoreDaScrivere As Object


    ''' <summary>
    ''' Exposed by reference through DataPoints, so callers fill and clear this list directly.
    ''' </summary>
    Private mDataPoints As List(Of Single) = New List(Of Single)
    ''' <summary>
    ''' Sampling accumulators; only meaningful after SamplingReset has run.
    ''' </summary>
    Private mSamplingIsValid As Boolean
    Private mSamplingSum As Double
    Private mSamplingMin As Double
    Private mSamplingMax As Double

    ''' <summary>
    ''' Last numeric alarm band; AlarmWrite compares the newly computed band with it to detect a
    ''' transition.
    ''' </summary>
    Private mAlarmType As DataRec.AlarmTypes = 0
    ''' <summary>
    ''' Last digital alarm state, also forced to False when the alarm licence check fails.
    ''' </summary>
    Private mAlarmState As Boolean = False
    Private mAlarmWrite As Boolean
    ''' <summary>
    ''' SQL text rebuilt by setAlarmQuery on every transition and read through AlarmQuery after
    ''' AlarmWrite returns True.
    ''' </summary>
    Private mAlarmQuery As String

    ''' <summary>
    ''' One-shot timer, created in OutputEnable only when OutputDelay is above zero; it is a
    ''' System.Timers.Timer, so its Elapsed handler runs on a thread-pool thread.
    ''' </summary>
    Private WithEvents mTimerDelay As System.Timers.Timer
    ''' <summary>
    ''' Cached result of resolving the output channel by name; OutputEnable fills it on first use.
    ''' </summary>
    Private mOutputChannel As Channel = Nothing

    Private mVariableValue As Driver.VarInternal
    Private mVariableSaveOnDB As Driver.VarInternal

#Region "Constructors"

    Public Sub New(ByVal parent As Project, ByVal row As DataRecDS.ChannelsRow)
        mParent = parent
        mChannel = row
        ' A null ToDatabase defaults to True before it becomes the initial value of the SaveOnDB
        ' variable.
        If mChannel.IsToDatabaseNull Then mChannel.ToDatabase = True
        ' Variable names are a fixed prefix plus TagOrName; SetTag rebuilds both variables the
        ' same way, passing Me as the Driver.IParentObject owner.
        mVariableValue = New Driver.VarInternal("Channel." & mChannel.TagOrName, String.Empty, False, 0, Me, True)
        mVariableSaveOnDB = New Driver.VarInternal("SaveOnDB." & mChannel.TagOrName, String.Empty, True, mChannel.ToDatabase, Me, True)
    End Sub

#End Region

    ReadOnly Property DataPoints As List(Of Single)
        Get
            Return mDataPoints
        End Get
    End Property
    Public Property Value() As Object
        Get
            Return mValue
        End Get
        Set(value As Object)
            mValue = value
        End Set
    End Property
    Public Property RegisterValue() As UInt16
        Get
            Return mRegisterValue
        End Get
        Set(ByVal value As UInt16)
            mRegisterValue = value
        End Set
    End Property
    ''' <summary>
    ''' Formula channels are computed on demand, so their timestamp is always the current time.
    ''' </summary>
    Public Property TimeStamp() As DateTime
        Get
            If ISFormula Then
                Return Now
            Else
                Return mTimeStamp
            End If
        End Get
        Set(value As DateTime)
            mTimeStamp = value
        End Set
    End Property
    ''' <summary>
    ''' Only formula channels are handled here. The parent evaluates the formula, returns validity
    ''' and puts the result in ret; errors, NaN and infinities all end as an invalid reading.
    ''' </summary>
    Public Sub UpdateValue()
        If ISFormula Then
            Dim valido As Boolean
            Dim ret As Double
            Try
                valido = mParent.ValoreCanaleCalcolato(ChannelRow.Formula, ret)
            Catch ex As Exception
                ' Reports the innermost message, at most two levels deep: with the chain outer,
                ' inner, inner-of-inner, the inner-of-inner message is logged.
                Dim txt As String = Risorse.Testi.Canale & " " & mChannel.Name & ": "
                If ex.InnerException IsNot Nothing Then
                    If ex.InnerException.InnerException IsNot Nothing Then
                        txt &= ex.InnerException.InnerException.Message
                    Else
                        txt &= ex.InnerException.Message
                    End If
                Else
                    txt &= ex.Message
                End If
                mParent.LogWrite(txt, Marcom.McLog.TipoLog.Errore)
                ' Keeps Value numeric after a failed evaluation.
                ret = 0
                valido = False
            End Try
            ' A formula such as x/0 yields Infinity in Double arithmetic; the value is still
            ' stored but the reading is marked invalid.
            If Double.IsInfinity(ret) OrElse Double.IsNaN(ret) Then
                valido = False
            End If
            ' For BOOL channels any nonzero result counts as True, for example 0.5 gives True.
            If DataType = EVLETIX.Modbus.TipoDiDati.BOOL Then
                mValue = Not ret = 0
            Else
                mValue = ret
            End If
            ' Set last, so the published variable receives the freshly stored value.
            Me.Valido = valido
        End If
    End Sub
    'Serve per identificare eventuali errori di connessione e/o letture.
    'Viene sempre impostato a False all’inizio dell’acquisizione,
    'e ad una delle successive variabili correttamente letta va impostato
    'a vero o falso a seconda dell’esito dell’operazione.
    Public Property Valido() As Boolean
        Get
            Return mValido
        End Get
        Set(ByVal value As Boolean)
            mValido = value
            ' An invalid read drops any write that is in progress.
            If value = False Then mInScrittura = False
            If mValido Then
                ' Good readings carry the channel timestamp; bad ones are stamped with the current
                ' time.
                mVariableValue.SetValue(OpcValue, Driver.Quality.Good, TimeStamp)
            Else
                mVariableValue.SetValue(OpcValue, Driver.Quality.Bad, Now)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Restituisce il numero di ms trascorsi
    ''' dall’ultimo campionamento.
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property MsTrascorsi() As Integer
        Get

            ' Capped at one hour: 3600 s times 10,000,000 ticks per second. A future TimeStamp
            ' gives a negative result, which the cap does not touch.
            Dim ts As TimeSpan = DateTime.Now.Subtract(TimeStamp)
            Const max As Long = 3600L * 10000000
            If ts.Ticks > max Then
                Return 3600000
            Else
                ' 10,000 ticks per millisecond. The Double result is converted implicitly with
                ' banker's rounding, so 15,000 ticks give 2 ms.
                Return ts.Ticks / 10000
            End If
        End Get
    End Property

    Public Property Scrivi() As Boolean
        Get
            Return mScrivi
        End Get
        Set(ByVal value As Boolean)
            mScrivi = value
        End Set
    End Property
    Public Property InScrittura() As Boolean
        Get
            Return mInScrittura
        End Get
        Set(ByVal value As Boolean)
            mInScrittura = value
        End Set
    End Property
    Public Property ValoreDaScrivere() As Object
        Get
            Return mValoreDaScrivere
        End Get
        Set(ByVal value As Object)
            mValoreDaScrivere = value
        End Set
    End Property

    Public ReadOnly Property ChannelRow() As DataRecDS.ChannelsRow
        Get
            Return mChannel
        End Get
    End Property

    ''' <summary>
    ''' ScaledValue contiene il valore dopo la trasformazione
    ''' da ingegneristica a tecnica e inverso del custom (è
    ''' quello che viene visualizzato su griglie e grafici)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ScaledValue As Double
        Get
            ' CDbl(True) is -1 in VB, so Math.Abs maps True to 1 and False to 0.
            If ISFormula Then
                Select Case DataType
                    Case EVLETIX.Modbus.TipoDiDati.BOOL
                        Return Math.Abs(CDbl(Value))
                    Case Else
                        Return CDbl(Value)
                End Select
            Else
                Select Case DataType
                    Case EVLETIX.Modbus.TipoDiDati.BOOL
                        Return Math.Abs(CDbl(Value))
                    Case Else
                        ' Unlike OpcValue, both the engineering-to-technical transformation and
                        ' the calibration are always applied here, whatever IsScaled and
                        ' IsCalibrated say.
                        With mChannel
                            Dim trIng As New LinearTransformation(.ISIng, .FSIng, .ISTec, .FSTec)
                            Dim trCalib As New LinearTransformation(.CalibQ, .CalibM)
                            Return trCalib.F(trIng.F(CDbl(Value)))
                        End With
                End Select
            End If
        End Get
    End Property
    ''' <summary>
    ''' OpcValue contiene  il valore dopo la trasformazione
    ''' da ingegneristica a tecnica e inverso del custom, 
    ''' oltre ad un eventuale scale
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property OpcValue() As Object
        Get
            If ISFormula Then
                Select Case DataType
                    Case EVLETIX.Modbus.TipoDiDati.BOOL
                        Return CBool(Value)
                    Case Else
                        Return CDbl(Value)
                End Select
            Else
                Select Case DataType
                    Case EVLETIX.Modbus.TipoDiDati.BOOL
                        Return CBool(Value)
                    Case Else
                        With mChannel
                            ' Without scaling or calibration the raw Value object is returned
                            ' unchanged and is not converted to Double.
                            If .IsScaled OrElse .IsCalibrated Then
                                Dim trIng As New LinearTransformation(.ISIng, .FSIng, .ISTec, .FSTec)
                                Dim trCalib As New LinearTransformation(.CalibQ, .CalibM)
                                Return trCalib.F(trIng.F(CDbl(Value)))
                            Else
                                Return Value
                            End If
                        End With
                End Select
            End If
        End Get
        Set(value As Object)

        End Set
    End Property
    ''' <summary>
    ''' RowValue contiene il valore dopo la sola trasformazione
    ''' da ingegneristica a tecnica (non inverso custom)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property RowValue As Double
        Get
            If ISFormula Then
                Select Case DataType
                    Case EVLETIX.Modbus.TipoDiDati.BOOL
                        Return Math.Abs(CDbl(Value))
                    Case Else
                        Return CDbl(Value)
                End Select
            Else
                Select Case DataType
                    Case EVLETIX.Modbus.TipoDiDati.BOOL
                        Return Math.Abs(CDbl(Value))
                    Case Else
                        With mChannel
                            ' Applies only the engineering-to-technical transformation;
                            ' calibration is left out.
                            Dim trIng As New LinearTransformation(.ISIng, .FSIng, .ISTec, .FSTec)
                            Return trIng.F(CDbl(Value))
                        End With
                End Select
            End If
        End Get
    End Property
    Public ReadOnly Property Bit() As Integer
        Get
            Return mChannel.Bit
        End Get
    End Property
    Public ReadOnly Property Address() As Int16
        Get
            Return mChannel.Address
        End Get
    End Property
    ''' <summary>
    ''' Indica il tipo di variabile (booleano, intero con segno,
    ''' intero senza segno, intero 32 bit...)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property DataType() As Modbus.TipoDiDati
        Get
            ' SINT and USINT are reported as INT, so callers only ever see INT among these types.
            Dim tipoVariabile As Modbus.TipoDiDati = mChannel.IDDataType
            Select Case tipoVariabile
                Case EVLETIX.Modbus.TipoDiDati.SINT, EVLETIX.Modbus.TipoDiDati.USINT
                    tipoVariabile = EVLETIX.Modbus.TipoDiDati.INT
            End Select
            Return tipoVariabile
        End Get
    End Property
    ''' <summary>
    ''' Indica il tipo della variabile letta dall’UR (holding register, input register ...)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property RegisterType() As Modbus.TipoVariabiliModbus
        Get
            Return mChannel.IDRegisterType
        End Get
    End Property
    Public Property Decimals() As Integer
        Get
            ' A null Decimals defaults to 2 and is stored back into the row.
            If mChannel.IsDecimalsNull Then mChannel.Decimals = 2
            Return mChannel.Decimals
        End Get
        Set(ByVal value As Integer)
            mChannel.Decimals = value
        End Set
    End Property
    Public Property PenColor() As Color
        Get
            ' A null colour defaults to black and is stored back as an ARGB integer.
            If mChannel.IsColorNull Then mChannel.Color = Color.Black.ToArgb
            Return Color.FromArgb(mChannel.Color)
        End Get
        Set(ByVal value As Color)
            mChannel.Color = value.ToArgb
        End Set
    End Property
    Public ReadOnly Property SlaveNumber() As Byte
        Get
            Return mChannel.SlaveNumber
        End Get
    End Property
    Public ReadOnly Property IsDigital() As Boolean
        Get
            ' Reads the related data-type row's id directly, not the DataType property.
            Return mChannel.DataTypeRow.IDDataType = 0
        End Get
    End Property

    Public ReadOnly Property ISFormula As Boolean
        Get
            Return mChannel.ISFormula
        End Get
    End Property

#Region "Sampling"
    ''' <summary>
    ''' Min and max start at the opposite extremes, so the first valid sample replaces both.
    ''' </summary>
    Public Sub SamplingReset()
        mSamplingIsValid = True
        mSamplingSum = 0#
        mSamplingMin = [Double].MaxValue
        mSamplingMax = [Double].MinValue
    End Sub
    ''' <summary>
    ''' One invalid reading invalidates the whole window until the next reset, and later samples are
    ''' ignored. No count is kept, so the caller must know how many samples were summed to average
    ''' them.
    ''' </summary>
    Public Sub SamplingSample()
        If Not mSamplingIsValid Then
            Return
        End If
        If Valido Then
            Dim v As Double = ScaledValue
            mSamplingSum += v
            If v < mSamplingMin Then
                mSamplingMin = v
            End If
            If v > mSamplingMax Then
                mSamplingMax = v
            End If
        Else
            mSamplingIsValid = False
        End If
    End Sub

    Public ReadOnly Property SamplingIsValid() As Boolean
        Get
            Return mSamplingIsValid
        End Get
    End Property

    Public ReadOnly Property SamplingSum() As Double
        Get
            Return mSamplingSum
        End Get
    End Property

    Public ReadOnly Property SamplingMin() As Double
        Get
            Return mSamplingMin
        End Get
    End Property

    Public ReadOnly Property SamplingMax() As Double
        Get
            Return mSamplingMax
        End Get
    End Property
#End Region

#Region "Alarming"
    Public ReadOnly Property AlarmQuery As String
        Get
            Return mAlarmQuery
        End Get
    End Property

    Public ReadOnly Property AlarmState As Boolean
        Get
            Return mAlarmState
        End Get
    End Property

    ''' <summary>
    ''' val means the output alarm is active. Calling OutputEnable first resolves OutputChannel and
    ''' creates the timer. When OutputDelay is above zero the write is only flagged when the timer
    ''' elapses; ValoreDaScrivere is set before the timer starts.
    ''' </summary>
    Private Sub checkOutputOnAlarm(ByVal val As Boolean)
        If OutputEnable Then
            If val Then
                If Not CBool(OutputChannel.Value) Then
                    OutputChannel.ValoreDaScrivere = True
                    If OutputDelay > 0 Then
                        mTimerDelay.Start()
                    Else
                        OutputChannel.Scrivi = True
                    End If
                Else
                    ' Alarm still active and output already on: a pending delayed write is
                    ' cancelled unless OutputRetain is set.
                    If Not OutputRetain Then
                        If OutputDelay > 0 Then mTimerDelay.Stop()
                    End If
                End If
            Else
                ' Alarm cleared: with OutputRetain the output stays on; otherwise a write of False
                ' is queued.
                If OutputChannel.Value Then
                    If Not OutputRetain Then
                        OutputChannel.ValoreDaScrivere = False
                        If OutputDelay > 0 Then
                            mTimerDelay.Start()
                        Else
                            OutputChannel.Scrivi = True
                        End If
                    End If
                Else
                    ' Output already off: any pending delayed write is cancelled.
                    If OutputDelay > 0 Then mTimerDelay.Stop()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' A getter with side effects, meant to run once per acquisition. It returns True only on a
    ''' transition, and AlarmQuery then holds the row to insert. Calling it twice in a row for the
    ''' same value returns False the second time.
    ''' </summary>
    Public ReadOnly Property AlarmWrite() As Boolean
        Get
            ' Unless demo mode is on or the alarm option is licensed, the digital state is cleared
            ' and nothing is reported.
            If (Not (mParent.DR.DemoMode = True OrElse LicenzaOpzioneOK(LicenzaTipoOpzione.Allarmi))) Then
                mAlarmState = False
                Return False
            End If

            ' An invalid reading or a disabled alarm leaves the stored state unchanged.
            If Not Valido OrElse Not mChannel.AlarmEnabled Then Return False

            If IsDigital Then
                Dim val As Boolean = CBool(Value)
                ' Inverted channels alarm on False.
                If mChannel.Inverted Then val = Not val
                If mAlarmState = val Then
                    Return False
                End If
                mAlarmState = val
                setAlarmQuery(AlarmTypes.None, mAlarmState)

                checkOutputOnAlarm(val)

                Return True
            Else
                Dim val As Double = ScaledValue
                Dim at As AlarmTypes
                ' Strict comparisons: with LowLow 10, Low 20, High 80 and HighHigh 90, a value of
                ' 5 gives LL, 10 gives L, 50 gives None, 80 gives H and 95 gives HH.
                If val < mChannel.LowLow Then
                    at = AlarmTypes.LL
                ElseIf val < mChannel.Low Then
                    at = AlarmTypes.L
                ElseIf val < mChannel.High Then
                    at = AlarmTypes.None
                ElseIf val < mChannel.HighHigh Then
                    at = AlarmTypes.H
                Else
                    at = AlarmTypes.HH
                End If

                If at = mAlarmType Then Return False

                Select Case at
                    Case AlarmTypes.HH, AlarmTypes.LL
                        setAlarmQuery(at, True)
                    Case AlarmTypes.L
                        ' AlarmType still returns the previous band here: going from LL up to L
                        ' logs "LL OFF" rather than "L ON".
                        If AlarmType = AlarmTypes.LL Then
                            setAlarmQuery(AlarmTypes.LL, False)
                        Else
                            setAlarmQuery(AlarmTypes.L, True)
                        End If
                    Case AlarmTypes.H
                        If AlarmType = AlarmTypes.HH Then
                            setAlarmQuery(AlarmTypes.HH, False)
                        Else
                            setAlarmQuery(AlarmTypes.H, True)
                        End If
                    Case AlarmTypes.None
                        ' Returning to the normal band logs the previous band as OFF.
                        setAlarmQuery(mAlarmType, False)
                End Select
                ' The output reacts only when the exact OutputAlarmType band is entered or left.
                ' With OutputAlarmType H, None to H switches it on and H to HH switches it off; HH
                ' does not count as H.
                If ((at = OutputAlarmType) = (mAlarmType = OutputAlarmType)) = False Then
                    checkOutputOnAlarm(at = OutputAlarmType)
                End If

                ' Updated last because the code above needs the previous band.
                mAlarmType = at
                Return True
            End If
        End Get
    End Property

    Public ReadOnly Property AlarmType() As AlarmTypes
        Get
            Return mAlarmType
        End Get
    End Property

#End Region '"Alarming"

#Region "Output digitale"

    Public ReadOnly Property OutputEnable As Boolean
        Get
            ' If the named channel is missing or not digital, the reference is dropped and the
            ' row's OutputChannel name is cleared, so every later call returns False. Otherwise
            ' the result is the output channel's validity, so writes are driven only while the
            ' output reads correctly.
            If Not mChannel.OutputEnable Then Return False
            If mOutputChannel Is Nothing Then
                mOutputChannel = mParent.Canali.GetChannelFromName(mChannel.OutputChannel)
                If mOutputChannel Is Nothing OrElse Not mOutputChannel.IsDigital Then
                    mOutputChannel = Nothing
                    mChannel.OutputChannel = String.Empty
                    Return False
                End If
                ' The timer interval is OutputDelay seconds, converted to milliseconds; AutoReset
                ' False makes each Start fire only once.
                If OutputDelay > 0 AndAlso mTimerDelay Is Nothing Then
                    mTimerDelay = New System.Timers.Timer(OutputDelay * 1000.0)
                    mTimerDelay.AutoReset = False
                End If
            End If
            Return mOutputChannel.Valido
        End Get
    End Property
    Public ReadOnly Property OutputRetain As Boolean
        Get
            Return mChannel.OutputRetain
        End Get
    End Property
    Public ReadOnly Property OutputDelay As Integer
        Get
            Return mChannel.OutputDelay
        End Get
    End Property
    Public ReadOnly Property OutputAlarmType As AlarmTypes
        Get
            Return mChannel.OutputAlarmType
        End Get
    End Property
    Public ReadOnly Property OutputChannel As Channel
        Get
            Return mOutputChannel
        End Get
    End Property
    ''' <summary>
    ''' Cancels a delayed write so that Scrivi is not raised for the output channel.
    ''' </summary>
    Public Sub ResetOutputTimer()
        If mTimerDelay IsNot Nothing AndAlso mTimerDelay.Enabled Then
            mTimerDelay.Stop()
        End If
    End Sub

#End Region 'Output digitale

#Region "Util privati"

    Private Sub setAlarmQuery(ByVal at As AlarmTypes, ByVal state As Boolean)
        ' Text is "<alarm type name> ON" or "OFF", with a space only when the name is not empty.
        ' Single quotes are doubled so the name and the text fit in SQL string literals; the three
        ' values are inserted by position.
        Dim txt As String = DataRec.Configuration.TipiAllarme(at).Nome
        If txt.Length > 0 Then txt &= " "

        If state Then
            txt &= "ON"
        Else
            txt &= "OFF"
        End If
        mAlarmQuery = "INSERT INTO [Alarm] VALUES ('" _
            & FunzioniDB.GetFormattedDate(TimeStamp) & "','" & Replace(mChannel.Name, "'", "''") & "','" & Replace(txt, "'", "''") & "')"

    End Sub
    Private Sub mTimerDelay_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles mTimerDelay.Elapsed
        ' Only raises the write flag; the value was already set in ValoreDaScrivere before the
        ' timer started.
        OutputChannel.Scrivi = True
    End Sub

    Public Overrides Function ToString() As String
        Dim ret As String = mChannel.Name
        If mValue IsNot Nothing Then
            ret = ret & " - " & Me.Value.ToString
        End If
        Return ret
    End Function

#End Region 'Util privati

#Region "Variabili OPC"

    Public ReadOnly Property VariableValue() As Driver.VarInternal
        Get
            Return mVariableValue
        End Get
    End Property

    Public ReadOnly Property VariableSaveOnDB As Driver.VarInternal
        Get
            Return mVariableSaveOnDB
        End Get
    End Property

    Public ReadOnly Property ItemID As String Implements Driver.IParentObject.ItemID
        Get
            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' Accepts a change only while the project is disconnected: newVal is coerced to Boolean,
    ''' stored as ToDatabase and returned through ByRef. When connected, newVal is reset to the
    ''' current ToDatabase and the write is refused. var is not inspected, so every variable owned
    ''' by this channel is handled the same way.
    ''' </summary>
    Public Function WriteVarInternal(var As Driver.VarInternal, ByRef newVal As Object) As Boolean Implements Driver.IParentObject.WriteVarInternal
        If mParent.Stato = StatoEnum.Disconnesso Then
            Dim b As Boolean = CBool(newVal)
            mChannel.ToDatabase = b
            newVal = b
            Return True
        Else
            newVal = mChannel.ToDatabase
            Return False
        End If
    End Function

#End Region 'Variabili OPC

    ''' <summary>
    ''' Old variables must be removed before the tag changes, because their names derive from
    ''' TagOrName. The new value variable starts as NotConnected until Valido is next set.
    ''' </summary>
    Public Sub SetTag(tag As String)
        RemoveTag(mVariableValue, Driver.Quality.Good)
        RemoveTag(mVariableSaveOnDB, Driver.Quality.Good)
        mChannel.Tag = tag
        mVariableValue = New Driver.VarInternal("Channel." & mChannel.TagOrName, String.Empty, False, 0, Me, True)
        mVariableSaveOnDB = New Driver.VarInternal("SaveOnDB." & mChannel.TagOrName, String.Empty, True, mChannel.ToDatabase, Me, True)
        AddTag(mVariableValue, Driver.Quality.NotConnected)
        AddTag(mVariableSaveOnDB, Driver.Quality.Good)
    End Sub

End Class

''' <summary>
''' Holds the sort mode as instance state, so OrdinaPer on the shared Default instance changes the
''' order for every user of Default.
''' </summary>
Friend Class ComparaChannel
    Implements IComparer(Of Channel)

    Private mAscendente As Boolean = True
    Private mTipoOrdinamento As TipoComparazione = TipoComparazione.Indirizzo

    Public Shared ReadOnly [Default] As New ComparaChannel
    ''' <summary>
    ''' Address order is always ascending. Choosing Nome from another mode keeps the current
    ''' direction, and choosing it again flips it: Indirizzo, then Nome gives name ascending, and
    ''' Nome again gives descending.
    ''' </summary>
    Public Sub OrdinaPer(tipoOrd As TipoComparazione)
        If tipoOrd = TipoComparazione.Indirizzo Then
            mAscendente = True
            mTipoOrdinamento = tipoOrd
        Else
            If mTipoOrdinamento = tipoOrd Then
                mAscendente = Not mAscendente
            Else
                mTipoOrdinamento = tipoOrd
            End If
        End If
    End Sub
    Public Function Compare(first As Channel, second As Channel) As Integer Implements IComparer(Of Channel).Compare
        Dim ret As Integer
        Select Case mTipoOrdinamento
            Case TipoComparazione.Nome
                ret = first.ChannelRow.Name.CompareTo(second.ChannelRow.Name)
            Case TipoComparazione.Indirizzo
                ' Address order compares slave number, then register type, then address, then bit.
                ret = first.SlaveNumber.CompareTo(second.SlaveNumber)
                If ret = 0 Then
                    ret = first.RegisterType.CompareTo(second.RegisterType)
                    If ret = 0 Then
                        ret = first.Address.CompareTo(second.Address)
                        If ret = 0 Then
                            ret = first.Bit.CompareTo(second.Bit)
                        End If
                    End If
                End If
        End Select
        If mAscendente Then
            Return ret
        Else
            ' ret - 2 * ret equals -ret, which reverses the order.
            Return ret - 2 * ret
        End If
    End Function


    Public Enum TipoComparazione
        Nome = 0
        Indirizzo = 1
    End Enum

End Class


''' <summary>
''' Gestisce la lista di canali del driver
''' </summary>
''' <remarks></remarks>
Public Class Channels
    Inherits List(Of Channel)

    Public Sub New()
    End Sub
    ''' <summary>
    ''' These Overloads hide, not override, the List methods: Add or Remove called through a List(Of
    ''' Channel) reference skips tag registration. A new value variable starts as NotConnected and
    ''' SaveOnDB as Good.
    ''' </summary>
    Public Overloads Sub Add(item As Channel)
        MyBase.Add(item)
        AddTag(item.VariableValue, Driver.Quality.NotConnected)
        AddTag(item.VariableSaveOnDB, Driver.Quality.Good)
    End Sub
    Public Overloads Sub Remove(item As Channel)
        ' Removing a channel that is not in the list does nothing and leaves the registry
        ' untouched.
        If Contains(item) Then
            RemoveTag(item.VariableValue, Driver.Quality.Good)
            RemoveTag(item.VariableSaveOnDB, Driver.Quality.Good)
            MyBase.Remove(item)
        End If
    End Sub
    Public Overloads Sub Remove(key As String)
        Dim c As Channel = Me(key)
        If c IsNot Nothing Then Remove(c)
    End Sub
    ''' <summary>
    ''' Key is the channel id as text, searched linearly; returns Nothing when there is no match.
    ''' </summary>
    Default Public Overloads ReadOnly Property Item(ByVal key As String) As Channel
        Get
            For Each channel As Channel In Me
                If channel.ChannelRow.IDChannel.ToString = key Then
                    Return channel
                End If
            Next
            Return Nothing
        End Get
    End Property

    Public Function GetChannelFromName(name As String) As Channel
        ' A null or empty name returns Nothing, which OutputEnable relies on after clearing a bad
        ' output name. Otherwise the first channel with an equal name is returned.
        If String.IsNullOrEmpty(name) Then Return Nothing
        For Each channel As Channel In Me
            If channel.ChannelRow.Name = name Then
                Return channel
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Restituisce l’indice del canale nella lista
    ''' </summary>
    ''' <param name="c"></param>
    ''' <returns></returns>
    Public Function GetChannelIndex(c As Channel) As Integer
        ' Compares references; returns -1 when the channel is not in the list.
        For i As Integer = 0 To Count - 1
            If MyBase.Item(i) Is c Then Return i
        Next
        Return -1
    End Function

End Class

''' <summary>
''' Classe che gestisce il valor medio tra i campioni
''' </summary>
''' <remarks></remarks>
Public Class Media
    ''' <summary>
    ''' Moving average over at most NumeroCampioni of the most recent values; the oldest value is at
    ''' index 0.
    ''' </summary>
    Private mNumeroCampioni As Integer = 1
    Private mCampioni As List(Of Double) = New List(Of Double)

    Sub New(ByVal numeroCampioni As Integer)
        mNumeroCampioni = numeroCampioni
    End Sub

    Property NumeroCampioni() As Integer
        Get
            Return mNumeroCampioni
        End Get
        Set(ByVal value As Integer)
            mNumeroCampioni = value
            ' Shrinking drops the oldest samples: with 5 stored and a new size of 3, the loop runs
            ' for i = 3 and 4 and removes two items from the front.
            For i As Integer = mNumeroCampioni To mCampioni.Count - 1
                mCampioni.RemoveAt(0)
            Next
        End Set
    End Property

    ReadOnly Property IsOK() As Boolean
        Get
            ' True only once the window is exactly full.
            Return mCampioni.Count = mNumeroCampioni
        End Get
    End Property

    ReadOnly Property Valore() As Double
        Get
            Dim s As Double = 0
            For i As Integer = 0 To mCampioni.Count - 1
                s += mCampioni(i)
            Next i
            ' With no samples this is 0/0, which gives NaN in Double arithmetic.
            s /= mCampioni.Count
            Return s
        End Get
    End Property

    Sub Reset()
        mCampioni.Clear()
    End Sub

    Sub Add(ByVal valore As Double)
        mCampioni.Add(valore)
        ' At most one removal happens here once the window is full, keeping only the newest
        ' NumeroCampioni values.
        For i As Integer = mNumeroCampioni To mCampioni.Count - 1
            mCampioni.RemoveAt(0)
        Next
    End Sub

End Class
