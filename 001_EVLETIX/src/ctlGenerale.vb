Imports Landador.Controlli
Imports EVLETIX.DataRec

''' <summary>
''' Impostazioni generali del progetto: file di registrazione, cartella di download,
''' configurazione del TrendViewer, comunicazione Modbus e tempi di campionamento e
''' salvataggio. Ogni modifica è scritta nel DataRecorder e segnalata con TextChanged.
''' </summary>
Public Class ctlGenerale
    ''' <summary>
    ''' Project whose DataRecorder settings are shown. It stays Nothing until DR2Ctl runs, and until
    ''' then changed ignores every event.
    ''' </summary>
    Private mPrj As Project
    ''' <summary>
    ''' True while DR2Ctl fills the controls, so the change events those assignments raise do not
    ''' write half-loaded values back into the DataRecorder.
    ''' </summary>
    Private mCaricamento As Boolean

    ''' <summary>
    ''' Loads the DataRecorder settings into the controls. It must run before any user edit can be
    ''' saved.
    ''' </summary>
    Public Sub DR2Ctl(ByVal prj As Project)
        mPrj = prj
        mCaricamento = True
        With mPrj.DR
            txtNomeFileRec.Text = .NomeFileRec
            txtCartellaDownload.Text = .CartellaDownload
            txtTrendViewer.Text = .TrendViewerConfiguration
            cmbProtocollo.SelectedItem = .Protocollo
            txtIndirizzoIP.Text = .IndirizzoIP
            ' NumericUpDown.Value throws when given a value out of range, so the saved port is
            ' clamped first. For example, 0 with a minimum of 1 becomes 1.
            nudPorta.Value = Math.Min(Math.Max(.Porta, nudPorta.Minimum), nudPorta.Maximum)
            cmbPortaSeriale.Text = .PortaSeriale
            cmbBaudRate.Text = .BaudRate.ToString
            cmbParita.SelectedItem = .Parita
            selezionaTempo(cmbCampionamento, .TempoCampionamento)
            selezionaTempo(cmbSalvataggio, .TempoSalvataggio)
        End With
        mCaricamento = False
        ' Runs explicitly because changed was suppressed during loading and would not have set the
        ' TCP/serial enabling.
        abilitazioneControlli()
        ' The same rule is also enforced by the Set below; the Get reports only the recording
        ' group.
        EditEnabled = (mPrj.Stato = StatoEnum.Disconnesso) AndAlso Not mPrj.SchedulerStarted
    End Sub

    ''' <summary>
    ''' Le impostazioni si modificano solo a progetto disconnesso e schedulatore fermo.
    ''' </summary>
    Public Property EditEnabled As Boolean
        Get
            Return gbRegistrazione.Enabled
        End Get
        Set(value As Boolean)
            gbRegistrazione.Enabled = value
            gbComunicazione.Enabled = value
            gbTrendViewer.Enabled = value
        End Set
    End Property

    Private Sub ctl2DR()
        With mPrj.DR
            .NomeFileRec = txtNomeFileRec.Text
            .CartellaDownload = txtCartellaDownload.Text
            .TrendViewerConfiguration = txtTrendViewer.Text
            .Protocollo = cmbProtocollo.SelectedItem
            .IndirizzoIP = txtIndirizzoIP.Text
            .Porta = CInt(nudPorta.Value)
            .PortaSeriale = cmbPortaSeriale.Text
            Dim baud As Integer
            ' Text that does not parse, such as "96x", leaves the previous BaudRate unchanged
            ' instead of failing.
            If Integer.TryParse(cmbBaudRate.Text, baud) Then .BaudRate = baud
            .Parita = cmbParita.SelectedItem
            ' The combo items are Integers added in the constructor or by selezionaTempo, so CInt
            ' only unboxes them.
            .TempoCampionamento = CInt(cmbCampionamento.SelectedItem)
            .TempoSalvataggio = CInt(cmbSalvataggio.SelectedItem)
        End With
    End Sub

    ''' <summary>
    ''' I tempi sono gli intervalli del timer di campionamento (SyncTimer.Intervals, in secondi);
    ''' un valore del file che non è tra questi resta visibile.
    ''' </summary>
    Private Sub selezionaTempo(ByVal cmb As ComboBox, ByVal secondi As Integer)
        ' Example: a saved time of 7 that is not an interval is appended to the list and then
        ' selected, so the value is kept rather than lost.
        If Not cmb.Items.Contains(secondi) Then cmb.Items.Add(secondi)
        cmb.SelectedItem = secondi
    End Sub

    ''' <summary>
    ''' TCP usa indirizzo e porta, RTU la porta seriale con velocità e parità.
    ''' </summary>
    Private Sub abilitazioneControlli()
        ' With nothing selected the protocol counts as not TCP, so the serial-port controls are
        ' the ones enabled.
        Dim tcp As Boolean = (cmbProtocollo.SelectedItem IsNot Nothing AndAlso CType(cmbProtocollo.SelectedItem, Modbus.Protocollo) = Modbus.Protocollo.ModbusTCP)
        txtIndirizzoIP.Enabled = tcp
        nudPorta.Enabled = tcp
        cmbPortaSeriale.Enabled = Not tcp
        cmbBaudRate.Enabled = Not tcp
        cmbParita.Enabled = Not tcp
    End Sub

    Private Sub changed(ByVal sender As Object, ByVal e As EventArgs) Handles txtNomeFileRec.TextChanged, txtCartellaDownload.TextChanged,
        txtTrendViewer.TextChanged, cmbProtocollo.SelectedIndexChanged, txtIndirizzoIP.TextChanged,
        nudPorta.ValueChanged, cmbPortaSeriale.TextChanged, cmbBaudRate.TextChanged, cmbParita.SelectedIndexChanged,
        cmbCampionamento.SelectedIndexChanged, cmbSalvataggio.SelectedIndexChanged

        ' Events raised while loading, or before any project is set, are ignored.
        If mCaricamento OrElse mPrj Is Nothing Then Exit Sub
        ' Enabling is updated first, then every control is copied into the DataRecorder, and only
        ' then is TextChanged raised. So any edit saves all fields at once, not just the one that
        ' changed.
        abilitazioneControlli()
        ctl2DR()
        MyBase.OnTextChanged(EventArgs.Empty)
    End Sub

    Private Sub btnCartellaDownload_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCartellaDownload.Click
        Using fbd As New FolderBrowserDialog
            ' The dialog opens on the folder already typed in. Assigning the Text afterwards
            ' raises changed, which saves the new folder.
            fbd.SelectedPath = txtCartellaDownload.Text
            If fbd.ShowDialog() = DialogResult.OK Then txtCartellaDownload.Text = fbd.SelectedPath
        End Using
    End Sub

    Private Sub btnTrendViewer_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnTrendViewer.Click
        Using ofd As New OpenFileDialog
            ' The first filter shows .ini files and the second shows all files.
            ofd.Filter = "*.ini|*.ini|*.*|*.*"
            ofd.FileName = txtTrendViewer.Text
            If ofd.ShowDialog() = DialogResult.OK Then txtTrendViewer.Text = ofd.FileName
        End Using
    End Sub

    Private Sub btnChiudi_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnChiudi.Click
        Me.Dispose()
    End Sub

    Private Sub ctl_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        With bp.Style.Blend
            .Style = BlendStyle.Vertical
            .StartColor = GradientColor2
            .FinishColor = GradientColor1
        End With
    End Sub

    Public Sub New()
        InitializeComponent()
        ' The combos hold the enum values themselves, so the SelectedItem assignments in DR2Ctl
        ' and ctl2DR compare and return enum values.
        For Each p As Modbus.Protocollo In [Enum].GetValues(GetType(Modbus.Protocollo))
            cmbProtocollo.Items.Add(p)
        Next
        For Each p As Modbus.ParityEnum In [Enum].GetValues(GetType(Modbus.ParityEnum))
            cmbParita.Items.Add(p)
        Next
        ' Serial ports are listed once, at construction. A port added later can still be typed,
        ' because the saved value is assigned through Text.
        cmbPortaSeriale.Items.AddRange(IO.Ports.SerialPort.GetPortNames())
        ' Enum values are taken as Integer, so the same boxed Integers match what selezionaTempo
        ' looks up with Contains.
        For Each t As Integer In [Enum].GetValues(GetType(SyncTimer.Intervals))
            cmbCampionamento.Items.Add(t)
            cmbSalvataggio.Items.Add(t)
        Next
        ' Baud rates are stored as strings because DR2Ctl sets the Text from BaudRate.ToString and
        ' ctl2DR parses the Text back.
        cmbBaudRate.Items.AddRange(New Object() {"1200", "2400", "4800", "9600", "19200", "38400", "57600", "115200"})
    End Sub
End Class
