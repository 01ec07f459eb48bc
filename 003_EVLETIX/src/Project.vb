Imports System.ComponentModel
Imports System.Data.SQLite
Imports System.IO
Imports System.Threading
Imports EVLETIX.DataRec
Imports EVLETIX.Driver.Common

''' <summary>
''' Progetto aperto: i canali del DataRecorder, la connessione ai moduli di I/O (Modbus TCP o RTU),
''' l'acquisizione, la registrazione nel database SQLite letto dal TrendViewer, le note, gli allarmi,
''' le uscite e lo schedulatore.
''' </summary>
Public Class Project

    ''' <summary>
    ''' Raised through onStateChanged, which moves it onto the main window's thread when needed.
    ''' </summary>
    Public Event StateChanged As StateChangedEventHandler

    ''' <summary>Ciclo di lettura dei moduli (ms).</summary>
    Private Const CICLO_MS As Integer = 500
    ''' <summary>Timeout di una richiesta Modbus (ms).</summary>
    Private Const TIMEOUT_MS As Integer = 2000
    ''' <summary>Punti del grafico: ctlGraph disegna le etichette sull'indice 599.</summary>
    Private Const PUNTI_GRAFICO As Integer = 600
    ''' <summary>Registri letti al più in una richiesta quando il canale non dà BloccoMax.</summary>
    Private Const BLOCCO_MAX As Integer = 100
    ''' <summary>Colonne di canale al più in una tabella DataTable*.</summary>
    Private Const CANALI_PER_TABELLA As Integer = 300
    ''' <summary>
    ''' Prefix of the data tables, numbered from 1 (DataTable1, DataTable2, …).
    ''' </summary>
    Private Const DATA_TABLE As String = "DataTable"

    Private mDR As DataRec.DataRecorder
    Private mParent As ISynchronizeInvoke
    Private mCanali As New Channels
    ''' <summary>
    ''' Connetti acts only from this state and Disconnetti does nothing in it.
    ''' </summary>
    Private mStato As StatoEnum = StatoEnum.Disconnesso
    Private mRecording As Boolean
    Private mPause As Boolean
    Private mSchedulerStarted As Boolean
    Private mNomeFileDB As String = String.Empty
    Private mSelectedPage As Integer
    Private mTimePoints As New List(Of DateTime)
    ''' <summary>
    ''' Starting at MinValue makes the first cycle after Connetti add a graph point at once.
    ''' </summary>
    Private mUltimoPuntoGrafico As DateTime = DateTime.MinValue

    ' Connessione
    Private mMaster As ModbusMaster
    Private mThread As Thread
    ''' <summary>
    ''' Set by Disconnetti and polled by the Modbus thread between blocks and during its wait.
    ''' </summary>
    Private mStop As Boolean
    ''' <summary>
    ''' Built once in Connetti, so channels added while connected are not read until the next
    ''' connection.
    ''' </summary>
    Private mBlocchi As List(Of Blocco)

    ' Registrazione
    Private WithEvents mSamplingTimer As SamplingTimer
    Private mConn As SQLiteConnection
    ''' <summary>
    ''' Guards mConn, which the Modbus thread (alarms), the sampling timer (rows) and the UI (notes)
    ''' all use.
    ''' </summary>
    Private ReadOnly mDbLock As New Object
    ''' <summary>
    ''' Data table name paired with the channels whose columns it holds, in column order.
    ''' </summary>
    Private mTabelle As List(Of KeyValuePair(Of String, List(Of Channel)))
    ''' <summary>
    ''' Samples taken since the last reset, used as the divisor for averages.
    ''' </summary>
    Private mNumeroCampioni As Integer

    ' Schedulatore
    Private WithEvents mTimerScheduler As System.Timers.Timer
    ''' <summary>
    ''' Marks a recording started by the scheduler. The scheduler stops only such recordings and
    ''' leaves manual ones alone.
    ''' </summary>
    Private mAvviatoDaScheduler As Boolean
    ''' <summary>
    ''' MaxValue means no pending end or period change; MinValue means no fixed start yet.
    ''' </summary>
    Private mFineRegistrazione As DateTime = DateTime.MaxValue
    Private mProssimoPeriodo As DateTime = DateTime.MaxValue
    Private mUltimoAvvioFisso As DateTime = DateTime.MinValue

    ''' <summary>
    ''' parent (la finestra principale) riceve gli eventi StateChanged sul proprio thread.
    ''' </summary>
    Public Sub New(ByVal dr As DataRec.DataRecorder, ByVal parent As ISynchronizeInvoke)
        mDR = dr
        mParent = parent
        ' One Channel per row in the DataRecorder's Channels table, in table order.
        For Each row As DataRecDS.ChannelsRow In mDR.Tabelle.Channels
            mCanali.Add(New Channel(Me, row))
        Next
    End Sub

#Region "Proprietà"

    Public ReadOnly Property DR As DataRec.DataRecorder
        Get
            Return mDR
        End Get
    End Property

    Public ReadOnly Property Canali As Channels
        Get
            Return mCanali
        End Get
    End Property

    Public ReadOnly Property Stato As StatoEnum
        Get
            Return mStato
        End Get
    End Property

    Public ReadOnly Property Recording As Boolean
        Get
            Return mRecording
        End Get
    End Property

    ''' <summary>
    ''' In pausa la registrazione resta aperta ma non vi si scrivono righe né allarmi.
    ''' </summary>
    Public Property Pause As Boolean
        Get
            Return mPause
        End Get
        Set(ByVal value As Boolean)
            ' Pause cannot be on without a recording, and no event is raised when the value does
            ' not change.
            If Not mRecording Then value = False
            If mPause = value Then Return
            mPause = value
            onStateChanged()
        End Set
    End Property

    Public Property SchedulerStarted As Boolean
        Get
            Return mSchedulerStarted
        End Get
        Set(ByVal value As Boolean)
            If mSchedulerStarted = value Then Return
            mSchedulerStarted = value
            ' Starting the scheduler clears the periodic and fixed-time markers. The timer ticks
            ' every second, and SynchronizingObject makes Elapsed run on the main window's thread.
            If value Then
                mFineRegistrazione = DateTime.MaxValue
                mProssimoPeriodo = DateTime.MaxValue
                mUltimoAvvioFisso = DateTime.MinValue
                mTimerScheduler = New System.Timers.Timer(1000)
                mTimerScheduler.SynchronizingObject = mParent
                mTimerScheduler.Start()
            Else
                If mTimerScheduler IsNot Nothing Then mTimerScheduler.Stop()
                mTimerScheduler = Nothing
                ' Stopping the scheduler ends only a recording that it started itself.
                If mAvviatoDaScheduler AndAlso mRecording Then StopRecording()
            End If
            onStateChanged()
        End Set
    End Property

    Public ReadOnly Property NomeFileDB As String
        Get
            Return mNomeFileDB
        End Get
    End Property

    Public Property SelectedPage As Integer
        Get
            Return mSelectedPage
        End Get
        Set(ByVal value As Integer)
            mSelectedPage = value
        End Set
    End Property

    ''' <summary>
    ''' Istanti dei punti del grafico (al più 600, sull'intera GraphDuration); ogni canale tiene
    ''' in DataPoints i valori corrispondenti.
    ''' </summary>
    Public ReadOnly Property TimePoints As List(Of DateTime)
        Get
            Return mTimePoints
        End Get
    End Property

#End Region

    Public Sub AddChannel(ByVal row As DataRecDS.ChannelsRow)
        ' Used when channels are added to the table outside the constructor, for example from
        ' ctlCanali.
        mCanali.Add(New Channel(Me, row))
    End Sub

    Public Sub LogWrite(ByVal txt As String, ByVal tipo As Marcom.McLog.TipoLog)
        ' Without a logger, messages are silently dropped.
        If Logger Is Nothing Then Return
        If tipo = Marcom.McLog.TipoLog.Errore Then
            Logger.WriteError(txt)
        Else
            Logger.WriteInfo(txt)
        End If
    End Sub

#Region "Connessione"

    ''' <summary>
    ''' Apre la comunicazione Modbus come dicono le impostazioni del progetto e avvia la lettura
    ''' ciclica. Se il dispositivo non risponde lo stato è Errore e la lettura riprova a ogni ciclo.
    ''' </summary>
    Public Sub Connetti()
        ' A second call while connecting, connected or in error is ignored.
        If mStato <> StatoEnum.Disconnesso Then Return
        setStato(StatoEnum.Connecting)
        ' Blocks are built and graph history is cleared before the thread starts, so the thread
        ' never sees stale data.
        mBlocchi = creaBlocchi()
        mTimePoints.Clear()
        For Each c As Channel In mCanali
            c.DataPoints.Clear()
        Next
        mUltimoPuntoGrafico = DateTime.MinValue
        ' The first open attempt runs on the calling thread. If it fails the state becomes Errore,
        ' yet the thread still starts and retries on each cycle.
        apriMaster()
        mStop = False
        mThread = New Thread(AddressOf ciclo)
        ' A background thread does not keep the process alive on exit.
        mThread.IsBackground = True
        mThread.Name = "Modbus"
        mThread.Start()
    End Sub

    Public Sub Disconnetti()
        If mStato = StatoEnum.Disconnesso Then Return
        ' Recording stops first, so the database is closed before communication ends.
        StopRecording()
        mStop = True
        ' Waits at most 4000 ms (2 × TIMEOUT_MS), enough for a request in progress to time out. It
        ' skips the Join when called from the Modbus thread itself, which would otherwise wait on
        ' itself.
        If mThread IsNot Nothing AndAlso mThread IsNot Thread.CurrentThread Then mThread.Join(TIMEOUT_MS * 2)
        mThread = Nothing
        chiudiMaster()
        ' After disconnection no value counts as valid and pending output timers are reset.
        For Each c As Channel In mCanali
            c.ResetOutputTimer()
            c.Valido = False
        Next
        setStato(StatoEnum.Disconnesso)
    End Sub

    Private Function creaMaster() As ModbusMaster
        If mDR.Protocollo = Modbus.Protocollo.ModbusTCP Then
            Return New ModbusTcpMaster(mDR.IndirizzoIP, mDR.Porta, TIMEOUT_MS)
        Else
            Return New ModbusRtuMaster(mDR.PortaSeriale, mDR.BaudRate, mDR.Parita, TIMEOUT_MS)
        End If
    End Function

    Private Function apriMaster() As Boolean
        Dim m As ModbusMaster = Nothing
        Try
            m = creaMaster()
            m.Open()
            mMaster = m
            setStato(StatoEnum.Connesso)
            Return True
        Catch ex As Exception
            ' A master that was created but failed to open is closed, so the serial port or socket
            ' is not left held.
            If m IsNot Nothing Then m.Close()
            mMaster = Nothing
            ' Only the first failure is logged. Retries every cycle while already in Errore would
            ' otherwise fill the log.
            If mStato <> StatoEnum.Errore Then LogWrite(ex.Message, Marcom.McLog.TipoLog.Errore)
            setStato(StatoEnum.Errore)
            Return False
        End Try
    End Function

    Private Sub chiudiMaster()
        Dim m As ModbusMaster = mMaster
        mMaster = Nothing
        If m IsNot Nothing Then m.Close()
    End Sub

    ''' <summary>
    ''' Ciclo di acquisizione: legge i blocchi, calcola i canali formula, scrive le uscite richieste,
    ''' controlla gli allarmi e aggiunge i punti del grafico.
    ''' </summary>
    Private Sub ciclo()
        Do While Not mStop
            Dim inizio As DateTime = DateTime.Now
            ' With no open master, each cycle tries to open it again.
            If mMaster Is Nothing Then apriMaster()
            If mMaster IsNot Nothing Then
                Try
                    leggiCanali()
                    scriviUscite()
                    ' setStato raises an event only on change, so repeated successful cycles raise
                    ' nothing.
                    setStato(StatoEnum.Connesso)
                Catch ex As Exception
                    LogWrite(ex.Message, Marcom.McLog.TipoLog.Errore)
                    chiudiMaster()
                    invalidaCanali()
                    setStato(StatoEnum.Errore)
                End Try
            End If
            If mStop Then Exit Do
            ' Works on a copy of the collection, so a channel added from another thread during the
            ' loop does not break the enumeration. Formulas run after the reads, so they use this
            ' cycle's values.
            For Each c As Channel In mCanali.ToArray
                If c.ISFormula Then c.UpdateValue()
            Next
            controllaAllarmi()
            aggiungiPuntoGrafico(DateTime.Now)
            ' Example: a cycle that took 180 ms waits 320 ms as six 50 ms sleeps plus one of 20
            ' ms, so mStop is noticed within 50 ms. A cycle over 500 ms starts the next one at
            ' once.
            Dim attesa As Integer = CICLO_MS - CInt(DateTime.Now.Subtract(inizio).TotalMilliseconds)
            Do While attesa > 0 AndAlso Not mStop
                Thread.Sleep(Math.Min(attesa, 50))
                attesa -= 50
            Loop
        Loop
    End Sub

    Private Sub invalidaCanali()
        For Each c As Channel In mCanali.ToArray
            ' Formula channels are skipped because their validity comes from the channels they
            ' use.
            If Not c.ISFormula Then c.Valido = False
        Next
    End Sub

    ''' <summary>
    ''' Un canale acquisito è letto se abilitato; quelli dello stesso slave e tipo di registro sono
    ''' letti insieme finché il blocco non supera BloccoMax registri.
    ''' </summary>
    Private Function creaBlocchi() As List(Of Blocco)
        Dim ret As New List(Of Blocco)
        ' Disabled and formula channels are never read; a null Enabled counts as enabled. Sorting
        ' by slave, type and address puts channels that can share a request next to each other.
        Dim canali = From c In mCanali
                     Where Not c.ISFormula AndAlso (c.ChannelRow.IsNull("Enabled") OrElse CBool(c.ChannelRow("Enabled")))
                     Order By c.SlaveNumber, c.RegisterType, c.Address
        Dim b As Blocco = Nothing
        For Each c As Channel In canali
            Dim n As Integer = lunghezza(c)
            Dim max As Integer = BLOCCO_MAX
            If Not c.ChannelRow.IsNull("BloccoMax") AndAlso CInt(c.ChannelRow("BloccoMax")) > 0 Then max = CInt(c.ChannelRow("BloccoMax"))
            ' A new block starts when the slave or type changes or the span would exceed the
            ' smaller of the block and channel limits. Example: block start 0, limit 100. A
            ' 2-register channel at 40 gives 42 and joins. A 4-register channel at 98 gives 102
            ' and starts a new block at 98.
            If b Is Nothing OrElse b.Slave <> c.SlaveNumber OrElse b.Tipo <> c.RegisterType OrElse
               c.Address + n - b.Inizio > Math.Min(max, b.Max) Then
                b = New Blocco With {.Slave = c.SlaveNumber, .Tipo = c.RegisterType, .Inizio = c.Address, .Max = max}
                ret.Add(b)
            End If
            ' The block's limit shrinks to the smallest BloccoMax of any channel in it.
            b.Max = Math.Min(b.Max, max)
            ' Quanti reaches the furthest channel end, so gaps between channels are read too. An
            ' overlapping shorter channel does not reduce it.
            b.Quanti = Math.Max(b.Quanti, c.Address + n - b.Inizio)
            b.Canali.Add(c)
        Next
        Return ret
    End Function

    Private Shared Function lunghezza(ByVal c As Channel) As Integer
        Select Case c.RegisterType
            Case Modbus.TipoVariabiliModbus.modbusOutputCoil, Modbus.TipoVariabiliModbus.modbusInputCoil
                Return 1
            Case Else
                ' The register count depends on the data type, so a 32-bit type takes more
                ' registers than a 16-bit one.
                Return ModbusConverter.RegisterCount(CType(c.ChannelRow.IDDataType, Modbus.TipoDiDati))
        End Select
    End Function

    Private Shared Function swapWord(ByVal c As Channel) As Boolean
        ' A missing SwapWord counts as False.
        Return Not c.ChannelRow.IsNull("SwapWord") AndAlso CBool(c.ChannelRow("SwapWord"))
    End Function

    Private Sub leggiCanali()
        For Each b As Blocco In mBlocchi
            If mStop Then Return
            Dim bits() As Boolean = Nothing
            Dim regs() As UShort = Nothing
            Try
                Select Case b.Tipo
                    Case Modbus.TipoVariabiliModbus.modbusOutputCoil
                        ' CUShort throws an OverflowException for an address or count above 65535.
                        ' That exception escapes this method and is handled as a connection error
                        ' by ciclo.
                        bits = mMaster.ReadCoils(b.Slave, CUShort(b.Inizio), CUShort(b.Quanti))
                    Case Modbus.TipoVariabiliModbus.modbusInputCoil
                        bits = mMaster.ReadDiscreteInputs(b.Slave, CUShort(b.Inizio), CUShort(b.Quanti))
                    Case Modbus.TipoVariabiliModbus.modbusInputRegister
                        regs = mMaster.ReadInputRegisters(b.Slave, CUShort(b.Inizio), CUShort(b.Quanti))
                    Case Else
                        regs = mMaster.ReadHoldingRegisters(b.Slave, CUShort(b.Inizio), CUShort(b.Quanti))
                End Select
            Catch ex As ModbusException
                ' Un'eccezione dello slave invalida solo i canali del blocco.
                If b.Valido Then LogWrite(ex.Message, Marcom.McLog.TipoLog.Errore)
                b.Valido = False
                For Each c As Channel In b.Canali
                    c.Valido = False
                Next
                Continue For
            End Try
            b.Valido = True
            Dim ora As DateTime = DateTime.Now
            For Each c As Channel In b.Canali
                ' The channel's offset within the response. It indexes bits for coils and is the
                ' first register for register types.
                Dim i As Integer = c.Address - b.Inizio
                If bits IsNot Nothing Then
                    c.Value = bits(i)
                    c.RegisterValue = If(bits(i), 1US, 0US)
                Else
                    c.Value = ModbusConverter.ToValue(regs, i, CType(c.ChannelRow.IDDataType, Modbus.TipoDiDati), swapWord(c), c.Bit)
                    c.RegisterValue = regs(i)
                End If
                ' Every channel in the block gets the same timestamp, taken after the response
                ' arrives.
                c.TimeStamp = ora
                c.Valido = True
            Next
        Next
    End Sub

    ''' <summary>
    ''' Scrive sul dispositivo i canali con Scrivi impostato (uscite degli allarmi, ResetOutput):
    ''' coil con la funzione 5, registri con 6 o 16; un bit di registro legge, modifica e riscrive.
    ''' </summary>
    Private Sub scriviUscite()
        For Each c As Channel In mCanali.ToArray
            If Not c.Scrivi OrElse c.ISFormula Then Continue For
            ' The request is cleared before the write, so a failed write is logged but not
            ' retried.
            c.Scrivi = False
            c.InScrittura = True
            Dim v As Object = c.ValoreDaScrivere
            Dim slave As Byte = c.SlaveNumber
            Dim addr As UShort = CUShort(c.Address)
            Try
                Select Case c.RegisterType
                    Case Modbus.TipoVariabiliModbus.modbusOutputCoil
                        mMaster.WriteSingleCoil(slave, addr, CBool(v))
                    Case Modbus.TipoVariabiliModbus.modbusOutputRegister
                        ' Single bit in a holding register: the register is read, the bit changed,
                        ' then written back. Example: Bit 3 with register 0x0001 and True gives
                        ' mask 0x0008 and writes 0x0009; False clears only bit 3.
                        If c.Bit >= 0 AndAlso c.ChannelRow.IDDataType = Modbus.TipoDiDati.BOOL Then
                            Dim r As UShort = mMaster.ReadHoldingRegisters(slave, addr, 1)(0)
                            Dim mask As UShort = CUShort(1 << c.Bit)
                            r = If(CBool(v), r Or mask, r And Not mask)
                            mMaster.WriteSingleRegister(slave, addr, r)
                        Else
                            Dim regs() As UShort = ModbusConverter.ToRegisters(v, CType(c.ChannelRow.IDDataType, Modbus.TipoDiDati), swapWord(c))
                            ' One register uses function 6; more registers, for example a 32-bit
                            ' value, use function 16.
                            If regs.Length = 1 Then
                                mMaster.WriteSingleRegister(slave, addr, regs(0))
                            Else
                                mMaster.WriteMultipleRegisters(slave, addr, regs)
                            End If
                        End If
                    ' Input coils and input registers cannot be written, so the request is logged
                    ' and dropped.
                    Case Else
                        LogWrite(Risorse.Testi.Canale & " " & c.ChannelRow.Name & ": read only", Marcom.McLog.TipoLog.Errore)
                        c.InScrittura = False
                        Continue For
                End Select
                ' Value is updated only after the device accepted the write without an exception.
                c.Value = v
            Catch ex As ModbusException
                LogWrite(Risorse.Testi.Canale & " " & c.ChannelRow.Name & ": " & ex.Message, Marcom.McLog.TipoLog.Errore)
            End Try
            c.InScrittura = False
        Next
    End Sub

    ''' <summary>
    ''' Rimette a riposo le uscite comandate dagli allarmi, anche quelle ritenute.
    ''' </summary>
    Public Sub ResetOutput()
        For Each c As Channel In mCanali.ToArray
            c.ResetOutputTimer()
            ' Each channel whose alarm output is on gets a False write queued. The actual write
            ' happens in scriviUscite on the next Modbus cycle.
            If c.OutputEnable AndAlso CBool(c.OutputChannel.Value) Then
                c.OutputChannel.ValoreDaScrivere = False
                c.OutputChannel.Scrivi = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' Valore di una formula sui valori scalati dei canali; False se un canale usato non è valido
    ''' o il risultato non è un numero.
    ''' </summary>
    Public Function ValoreCanaleCalcolato(ByVal formula As String, ByRef ret As Double) As Boolean
        Dim valido As Boolean = True
        ' The evaluator resolves each name through this callback. An unknown name yields Nothing,
        ' and an invalid channel clears the result flag but still returns its scaled value.
        Dim eval As New Landador.Parser.Evaluator(Function(name As String) As Object
                                                      Dim c As Channel = mCanali.GetChannelFromName(name)
                                                      If c Is Nothing Then Return Nothing
                                                      If Not c.Valido Then valido = False
                                                      Return c.ScaledValue
                                                  End Function)
        eval.AddFunctions(Landador.Parser.Functions.MathFunctions.Default)
        eval.AddFunctions(EVLETIX.Parser.Functions.EvletixFunctions.Default)
        ' Errors from Evaluate or from the conversion to Double are not caught here; they go to
        ' the caller.
        ret = CDbl(eval.Evaluate(formula))
        Return valido
    End Function

    ''' <summary>
    ''' Channels with AlarmWrite set have their AlarmQuery run on the recording database. Nothing is
    ''' written while no database is open or while paused, and errors are only logged.
    ''' </summary>
    Private Sub controllaAllarmi()
        For Each c As Channel In mCanali.ToArray
            If c.AlarmWrite Then
                Dim sql As String = c.AlarmQuery
                SyncLock mDbLock
                    If mConn IsNot Nothing AndAlso Not mPause Then
                        Try
                            FunzioniDB.EseguiComando(mConn, sql)
                        Catch ex As Exception
                            LogWrite(ex.Message, Marcom.McLog.TipoLog.Errore)
                        End Try
                    End If
                End SyncLock
            End If
        Next
    End Sub

    ''' <summary>
    ''' Un punto ogni GraphDuration (minuti) / 600; un canale non valido lascia un buco
    ''' (Single.MaxValue).
    ''' </summary>
    Private Sub aggiungiPuntoGrafico(ByVal ora As DateTime)
        ' Example: a GraphDuration of 10 minutes gives 600 s / 600 = 1 s per point. With 500 ms
        ' cycles that adds a point about every other cycle, and the 600 points cover the whole
        ' duration.
        Dim passo As Double = mDR.GraphDuration * 60.0 / PUNTI_GRAFICO
        If ora.Subtract(mUltimoPuntoGrafico).TotalSeconds < passo Then Return
        mUltimoPuntoGrafico = ora
        ' The channel points and the timestamps are updated under the same lock, so code that
        ' locks TimePoints sees both lists at the same length.
        SyncLock mTimePoints
            For Each c As Channel In mCanali.ToArray
                Dim v As Single = Single.MaxValue
                If c.Valido Then v = CSng(c.ScaledValue)
                c.DataPoints.Add(v)
                ' Oldest values are removed from the front, so the list never holds more than 600
                ' points.
                Do While c.DataPoints.Count > PUNTI_GRAFICO
                    c.DataPoints.RemoveAt(0)
                Loop
            Next
            mTimePoints.Add(ora)
            Do While mTimePoints.Count > PUNTI_GRAFICO
                mTimePoints.RemoveAt(0)
            Loop
        End SyncLock
    End Sub

#End Region

#Region "Registrazione"

    ''' <summary>
    ''' Crea il database della registrazione (NomeFileRec e data/ora di avvio, nella cartella di
    ''' download o in quella del progetto) e avvia il timer di campionamento e salvataggio.
    ''' </summary>
    Public Sub StartRecording()
        ' Any state other than Disconnesso allows recording, Errore included.
        If mRecording OrElse mStato = StatoEnum.Disconnesso Then Return
        Dim cartella As String = mDR.CartellaDownload
        If String.IsNullOrWhiteSpace(cartella) Then cartella = mDR.Folder
        Dim nome As String = mDR.NomeFileRec
        If String.IsNullOrWhiteSpace(nome) Then nome = mDR.NomeFile
        Try
            Directory.CreateDirectory(cartella)
            ' The file name is the recording name, an underscore, the start time as
            ' yyyyMMdd_HHmmss and the database extension, so each start creates a different file.
            Dim file As String = Path.Combine(cartella, nome & "_" & DateTime.Now.ToString("yyyyMMdd_HHmmss") & FunzioniDB.DbExt)
            creaDatabase(file)
            mNomeFileDB = file
        Catch ex As Exception
            LogWrite(ex.Message, Marcom.McLog.TipoLog.Errore)
            ' On failure the database is closed, the flags are not changed and no timer starts.
            chiudiDatabase()
            Return
        End Try
        mPause = False
        mRecording = True
        ' A new timer per recording, with the current sampling and saving times.
        mSamplingTimer = New SamplingTimer(mDR.TempoCampionamento, mDR.TempoSalvataggio)
        mSamplingTimer.Start()
        If Logger IsNot Nothing Then Logger.WriteInfo("Start recording: " & mNomeFileDB)
        onStateChanged()
    End Sub

    Public Sub StopRecording()
        If Not mRecording Then Return
        ' The timer stops before the database closes, so no sample tick writes to a closing
        ' connection.
        If mSamplingTimer IsNot Nothing Then mSamplingTimer.Stop()
        mSamplingTimer = Nothing
        mRecording = False
        mPause = False
        ' Any stop, manual or scheduled, clears scheduler ownership.
        mAvviatoDaScheduler = False
        chiudiDatabase()
        If Logger IsNot Nothing Then Logger.WriteInfo("Stop recording: " & mNomeFileDB)
        onStateChanged()
    End Sub

    ''' <summary>
    ''' Tabelle lette dal TrendViewer: Channels, DataTable1.. (TimeStamp più una colonna per canale,
    ''' con _Min e _Max per gli analogici), Alarm e Notes.
    ''' </summary>
    Private Sub creaDatabase(ByVal file As String)
        SQLiteConnection.CreateFile(file)
        Dim conn As New SQLiteConnection(FunzioniDB.GetConnectionString(file))
        conn.Open()
        ' Assigned under the lock because alarms and notes read mConn from other threads.
        SyncLock mDbLock
            mConn = conn
        End SyncLock
        FunzioniDB.EseguiComando(conn, "CREATE TABLE [Channels] ([Name] TEXT, [Description] TEXT, [IsDigital] BOOLEAN, [UdM] TEXT, [BeginningScale] DOUBLE, [EndScale] DOUBLE, [SamplingTime] INT)")
        FunzioniDB.EseguiComando(conn, "CREATE TABLE [Alarm] ([TimeStamp] DATETIME NOT NULL, [Channel] TEXT, [Event] TEXT)")
        FunzioniDB.EseguiComando(conn, "CREATE TABLE [Notes] ([ID] INTEGER NOT NULL PRIMARY KEY AUTOINCREMENT, [TimeStamp] DATETIME NOT NULL, [Description] TEXT NOT NULL, [Code] TEXT)")

        mTabelle = New List(Of KeyValuePair(Of String, List(Of Channel)))
        Dim registrati As New List(Of Channel)
        For Each c As Channel In mCanali
            With c.ChannelRow
                ' A null ToDatabase counts as recorded.
                If .IsToDatabaseNull OrElse .ToDatabase Then registrati.Add(c)
            End With
        Next
        ' Channels are split into tables of at most 300. Example: 650 channels give DataTable1
        ' (indexes 0–299), DataTable2 (300–599) and DataTable3 (600–649, 50 channels).
        For i As Integer = 0 To registrati.Count - 1 Step CANALI_PER_TABELLA
            Dim nome As String = DATA_TABLE & (i \ CANALI_PER_TABELLA + 1).ToString
            Dim canali As List(Of Channel) = registrati.GetRange(i, Math.Min(CANALI_PER_TABELLA, registrati.Count - i))
            mTabelle.Add(New KeyValuePair(Of String, List(Of Channel))(nome, canali))
            Dim sql As String = "CREATE TABLE [" & nome & "] ([TimeStamp] DATETIME NOT NULL"
            For Each c As Channel In canali
                sql &= ", [" & colonna(c) & "] DOUBLE"
                ' An analog channel gets three columns (value, _Min and _Max); a digital channel
                ' gets one.
                If Not c.IsDigital Then sql &= ", [" & colonna(c) & "_Min] DOUBLE, [" & colonna(c) & "_Max] DOUBLE"
            Next
            FunzioniDB.EseguiComando(conn, sql & ")")
        Next

        ' Only recorded channels are listed, in the same order as the data columns.
        For Each c As Channel In registrati
            Using cmd As New SQLiteCommand("INSERT INTO [Channels] ([Name], [Description], [IsDigital], [UdM], [BeginningScale], [EndScale], [SamplingTime]) VALUES (@n, @d, @dig, @u, @b, @e, @s)", conn)
                With c.ChannelRow
                    cmd.Parameters.AddWithValue("@n", .Name)
                    cmd.Parameters.AddWithValue("@d", If(.IsNull("Description"), String.Empty, .Item("Description").ToString))
                    cmd.Parameters.AddWithValue("@dig", c.IsDigital)
                    cmd.Parameters.AddWithValue("@u", If(.IsIDUdMNull, String.Empty, .UdMRow.Name))
                    cmd.Parameters.AddWithValue("@b", .ISTec)
                    cmd.Parameters.AddWithValue("@e", .FSTec)
                    ' Il TrendViewer legge qui l'intervallo fra le righe registrate, cioè il tempo di salvataggio.
                    cmd.Parameters.AddWithValue("@s", mDR.TempoSalvataggio)
                End With
                cmd.ExecuteNonQuery()
            End Using
        Next
    End Sub

    Private Shared Function colonna(ByVal c As Channel) As String
        ' Column names are channel names with spaces replaced by underscores, and salvaRiga builds
        ' the same names.
        Return c.ChannelRow.Name.Replace(" ", "_")
    End Function

    Private Sub chiudiDatabase()
        SyncLock mDbLock
            If mConn IsNot Nothing Then
                mConn.Close()
                mConn = Nothing
            End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' Primo tick: azzera i campioni. Tick di campionamento: somma, minimo e massimo di ogni canale.
    ''' Tick di salvataggio: una riga per tabella con media, minimo e massimo (NULL se un campione
    ''' non era valido), poi di nuovo azzera.
    ''' </summary>
    Private Sub mSamplingTimer_Sample(ByVal sender As Object, ByVal e As SampleEventArgs) Handles mSamplingTimer.Sample
        ' Iterates a copy of the channels, because the collection can change on the UI thread.
        Dim canali() As Channel = mCanali.ToArray
        ' Example: sampling 1 s and saving 5 s. Ticks 1–4 accumulate and return early. Tick 5
        ' takes its sample, saves the average of 5, then falls through to reset. A tick that
        ' neither samples nor saves only resets.
        If e.Sampling Then
            For Each c As Channel In canali
                c.SamplingSample()
            Next
            mNumeroCampioni += 1
            If e.Saving Then
                ' While paused, samples are still taken and reset at the save tick, so that
                ' interval's row is dropped.
                If Not mPause Then salvaRiga(e.SignalTime)
            Else
                Return
            End If
        End If
        For Each c As Channel In canali
            c.SamplingReset()
        Next
        mNumeroCampioni = 0
    End Sub

    Private Sub salvaRiga(ByVal ora As DateTime)
        SyncLock mDbLock
            ' The lock is held through all inserts, so the connection cannot close in the middle
            ' of a row.
            If mConn Is Nothing OrElse mTabelle Is Nothing Then Return
            Try
                For Each t In mTabelle
                    Using cmd As New SQLiteCommand(String.Empty, mConn)
                        Dim campi As String = "[TimeStamp]"
                        Dim valori As String = "@t"
                        cmd.Parameters.AddWithValue("@t", FunzioniDB.GetFormattedDate(ora))
                        Dim k As Integer = 0
                        For Each c As Channel In t.Value
                            ' A value is written only if the channel stayed valid over the
                            ' interval and at least one sample was taken. Example: a sum of 12.5
                            ' over 5 samples stores 2.5. A digital channel stores its current
                            ' value instead of an average.
                            Dim valido As Boolean = c.SamplingIsValid AndAlso mNumeroCampioni > 0
                            Dim v As Object = DBNull.Value
                            If valido Then v = If(c.IsDigital, c.ScaledValue, c.SamplingSum / mNumeroCampioni)
                            campi &= ", [" & colonna(c) & "]"
                            ' Parameters are numbered in column order. Example: an analog channel
                            ' then a digital one use @p0, @p1, @p2 and @p3.
                            valori &= ", @p" & k
                            cmd.Parameters.AddWithValue("@p" & k, v)
                            k += 1
                            If Not c.IsDigital Then
                                campi &= ", [" & colonna(c) & "_Min], [" & colonna(c) & "_Max]"
                                valori &= ", @p" & k & ", @p" & (k + 1)
                                ' CObj gives both branches of If the type Object, so DBNull.Value
                                ' can be the other result.
                                cmd.Parameters.AddWithValue("@p" & k, If(valido, CObj(c.SamplingMin), DBNull.Value))
                                cmd.Parameters.AddWithValue("@p" & (k + 1), If(valido, CObj(c.SamplingMax), DBNull.Value))
                                k += 2
                            End If
                        Next
                        cmd.CommandText = "INSERT INTO [" & t.Key & "] (" & campi & ") VALUES (" & valori & ")"
                        cmd.ExecuteNonQuery()
                    End Using
                Next
            Catch ex As Exception
                LogWrite(ex.Message, Marcom.McLog.TipoLog.Errore)
            End Try
        End SyncLock
    End Sub

#End Region

#Region "Note"

    Public Sub GetNotes(ByVal dt As dsDR.NotesDataTable)
        ' The table is cleared even without an open database, so the list is empty when not
        ' recording.
        dt.Clear()
        SyncLock mDbLock
            If mConn IsNot Nothing Then
                Using da As New SQLiteDataAdapter("SELECT [ID], [TimeStamp], [Description], [Code] FROM [Notes]", mConn)
                    da.Fill(dt)
                End Using
            End If
        End SyncLock
        ' Marks the loaded rows as Unchanged, so they are not seen as edits.
        dt.AcceptChanges()
    End Sub

    Public Sub AddNota(ByVal timestamp As DateTime, ByVal descrizione As String, ByVal codice As String)
        ' Passes 0 as the ID. The INSERT does not use @id, and the ID comes from AUTOINCREMENT.
        eseguiNota("INSERT INTO [Notes] ([TimeStamp], [Description], [Code]) VALUES (@t, @d, @c)", 0, timestamp, descrizione, codice)
    End Sub

    Public Sub UpdateNota(ByVal id As Long, ByVal timestamp As DateTime, ByVal descrizione As String, ByVal codice As String)
        eseguiNota("UPDATE [Notes] SET [TimeStamp] = @t, [Description] = @d, [Code] = @c WHERE [ID] = @id", id, timestamp, descrizione, codice)
    End Sub

    Public Sub DeleteNota(ByVal id As Long)
        ' Only the ID matters here. The null texts become empty strings through If, and the
        ' timestamp is the default date.
        eseguiNota("DELETE FROM [Notes] WHERE [ID] = @id", id, Nothing, Nothing, Nothing)
    End Sub

    Private Sub eseguiNota(ByVal sql As String, ByVal id As Long, ByVal timestamp As DateTime, ByVal descrizione As String, ByVal codice As String)
        SyncLock mDbLock
            ' Without an open recording, the note is dropped without an error.
            If mConn Is Nothing Then Return
            Using cmd As New SQLiteCommand(sql, mConn)
                cmd.Parameters.AddWithValue("@id", id)
                cmd.Parameters.AddWithValue("@t", FunzioniDB.GetFormattedDate(timestamp))
                cmd.Parameters.AddWithValue("@d", If(descrizione, String.Empty))
                cmd.Parameters.AddWithValue("@c", If(codice, String.Empty))
                cmd.ExecuteNonQuery()
            End Using
        End SyncLock
    End Sub

#End Region

#Region "Schedulatore"

    ''' <summary>
    ''' Ogni secondo, con lo schedulatore avviato e il progetto in modalità schedulatore: registra
    ''' finché l'ingresso digitale è attivo, oppure di continuo con un nuovo file a ogni periodo
    ''' (a partire da Ora), oppure agli orari fissi nei giorni scelti per DurataRec.
    ''' </summary>
    Private Sub mTimerScheduler_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles mTimerScheduler.Elapsed
        ' Runs on the main window's thread through the timer's SynchronizingObject. It also stops
        ' when the project is not in scheduler mode.
        If Not mSchedulerStarted OrElse Not mDR.IsScheduler Then Return
        Schedula(DateTime.Now)
    End Sub

    Private Sub Schedula(ByVal ora As DateTime)
        ' Digital-input mode can connect on its own if ConnettiSeDisconnesso allows it, and it
        ' also starts the license timer.
        If mDR.RecDIAbilitato Then
            If mStato = StatoEnum.Disconnesso AndAlso mDR.ConnettiSeDisconnesso Then
                Connetti()
                FormMain.TimerLicenza.Start()
            End If
            Dim di As Channel = mCanali.GetChannelFromName(mDR.RecDIChannel)
            ' A missing or invalid input channel changes nothing this second, so a running
            ' recording continues.
            If di Is Nothing OrElse Not di.Valido Then Return
            If CBool(di.Value) Then
                If Not mRecording Then avviaDaScheduler()
            ElseIf mRecording AndAlso mAvviatoDaScheduler Then
                StopRecording()
            End If
        ElseIf mDR.OrarioPeriodicoAbilitato Then
            ' The period is at least 1 minute, so a period of 0 or less cannot stall the loops
            ' below.
            Dim periodo As TimeSpan = TimeSpan.FromMinutes(Math.Max(1, mDR.Periodo))
            ' If StartRecording fails, mRecording stays False and the start is retried every
            ' second.
            If Not mRecording OrElse ora >= mProssimoPeriodo Then
                If mRecording Then StopRecording()
                avviaDaScheduler()
                ' Il periodo successivo parte da Ora di oggi, a passi di Periodo.
                Dim t As DateTime = ora.Date.Add(mDR.Ora.TimeOfDay)
                Do While t > ora
                    t = t.Subtract(periodo)
                Loop
                Do While t <= ora
                    t = t.Add(periodo)
                Loop
                mProssimoPeriodo = t
            End If
        ElseIf mDR.OrarioFissoEnabled Then
            ' A fixed-time recording ends at its computed end, and only if the scheduler started
            ' it.
            If mRecording AndAlso mAvviatoDaScheduler AndAlso ora >= mFineRegistrazione Then StopRecording()
            If mRecording Then Return
            ' Monday to Saturday map to 1–6 and Sunday to 7. Element 0 of Giorno2 set lets every
            ' day pass.
            Dim giorno As Integer = If(ora.DayOfWeek = DayOfWeek.Sunday, 7, CInt(ora.DayOfWeek))
            If Not (mDR.Giorno2(0) OrElse mDR.Giorno2(giorno)) Then Return
            Dim minuto As New DateTime(ora.Year, ora.Month, ora.Day, ora.Hour, ora.Minute, 0)
            ' A start is allowed once per minute, so a recording that ends or fails within its
            ' start minute does not restart at once.
            If minuto = mUltimoAvvioFisso Then Return
            ' Eight start times are checked and the first enabled match wins.
            For i As Integer = 0 To 7
                If mDR.Ora2Abilitato(i) AndAlso mDR.Ora2(i).Hour = ora.Hour AndAlso mDR.Ora2(i).Minute = ora.Minute Then
                    mUltimoAvvioFisso = minuto
                    avviaDaScheduler()
                    ' The end time is the start plus the time of day of DurataRec. Example: 09:30
                    ' with 01:15 ends at 10:45.
                    mFineRegistrazione = ora.Add(mDR.DurataRec.TimeOfDay)
                    Exit For
                End If
            Next
        End If
    End Sub

    Private Sub avviaDaScheduler()
        If mStato = StatoEnum.Disconnesso Then
            ' If disconnected and not allowed to connect, nothing starts. After Connetti the state
            ' may be Errore, which still lets StartRecording go ahead.
            If Not mDR.ConnettiSeDisconnesso Then Return
            Connetti()
            FormMain.TimerLicenza.Start()
        End If
        StartRecording()
        ' Ownership is set only when the recording actually started.
        If mRecording Then mAvviatoDaScheduler = True
    End Sub

#End Region

    Private Sub setStato(ByVal s As StatoEnum)
        ' Setting the same state again raises no event.
        If mStato = s Then Return
        mStato = s
        onStateChanged()
    End Sub

    ''' <summary>
    ''' StateChanged arriva sul thread della finestra principale (il ciclo Modbus e i timer girano su
    ''' altri thread).
    ''' </summary>
    Private Sub onStateChanged()
        If mParent IsNot Nothing AndAlso mParent.InvokeRequired Then
            ' BeginInvoke does not block the background thread. raiseStateChanged reads mStato
            ' only when it runs, so a queued event carries the state at that moment, not the one
            ' that triggered it.
            mParent.BeginInvoke(New Action(AddressOf raiseStateChanged), Nothing)
        Else
            raiseStateChanged()
        End If
    End Sub

    Private Sub raiseStateChanged()
        RaiseEvent StateChanged(Me, New StateChangedEventArgs(mStato))
    End Sub

    ''' <summary>
    ''' Registri (o bit) consecutivi di uno slave letti con una sola richiesta.
    ''' </summary>
    Private Class Blocco
        Public Slave As Byte
        Public Tipo As Modbus.TipoVariabiliModbus
        ''' <summary>
        ''' First address of the request; channel offsets are counted from it.
        ''' </summary>
        Public Inizio As Integer
        ''' <summary>
        ''' Registers or bits requested: from Inizio to the end of the furthest channel.
        ''' </summary>
        Public Quanti As Integer
        ''' <summary>
        ''' The smallest register limit among the block's channels.
        ''' </summary>
        Public Max As Integer
        ''' <summary>
        ''' Result of the last read, used to log a failure only once.
        ''' </summary>
        Public Valido As Boolean = True
        Public Canali As New List(Of Channel)
    End Class

End Class
