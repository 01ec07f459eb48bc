' Binds a recorder's scheduling settings to a form panel and writes every edit straight back.
' DR2Ctl must run first: it stores the project and recorder, fills the lists, builds the arrays of
' fixed-time and day controls, and loads the values; only then does mInitOK let ctl2DR write. Each
' change handler ends in ctl2DR, which copies the whole panel back into the recorder and raises
' TextChanged so the host learns of the edit. Three start modes (digital-input, periodic and
' fixed-time) are kept mutually exclusive by their checkbox handlers, and a running scheduler
' locks all editing.
Imports EVLETIX.DataRec


Public Class ctlSchedulatore

#Region " Variabili e Form Designer Code "

    Private mPrj As Project
    Private mDR As EVLETIX.DataRec.DataRecorder
    ''' <summary>
    ''' Stays False until DR2Ctl has loaded every value, so the change events raised while the
    ''' controls are being filled do not write half-loaded values back into the recorder.
    ''' </summary>
    Private mInitOK As Boolean = False
    ''' <summary>
    ''' These three lists are filled in init and are indexed in parallel, so the same index must
    ''' point to matching controls in each list.
    ''' </summary>
    Private mChkOrarioFissoAbilitatoArray As List(Of CheckBox)
    Private mChkGiornoArray As List(Of CheckBox)
    Private mDtpArray As List(Of DateTimePicker)
    Private mEP As New ErrorProvider(Me)


#End Region

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
#End Region

    ''' <summary>
    ''' The getter reads only dtpOra.Enabled, which the setter always updates, so it reflects the
    ''' last value set.
    ''' </summary>
    Public Property EditEnabled As Boolean
        Get
            Return dtpOra.Enabled
        End Get
        Set(value As Boolean)
            ' DR2Ctl sets this property before init has built the arrays, so on that first call
            ' the lists are still Nothing and only the fixed controls are updated.
            If mDtpArray IsNot Nothing Then
                Dim I As Integer
                For I = 0 To mDtpArray.Count - 1
                    ' controllo che esiste perche' alcuni controlli dell'array vengono creati dopo, anche se inizializzo le 
                    ' variabili qui all'inizio. Non chiedetemi perche', il designer fa questi math!
                    mDtpArray(I).Enabled = value
                    ' AutoCheck is used rather than Enabled, so the box still shows its state but
                    ' cannot be toggled by clicking.
                    mChkOrarioFissoAbilitatoArray(I).AutoCheck = value
                    mChkGiornoArray(I).AutoCheck = value
                Next
            End If

            chkOrarioPeriodicoAbilitato.AutoCheck = value

            chkAbilitaRec.AutoCheck = value

            dtpOra.Enabled = value

            cmbPeriodo.Enabled = value

            dtpDurataRec.Enabled = value

            chkConnSeDisc.AutoCheck = value

            chkAbilitaRecDI.AutoCheck = value
            cmbRecChannel.Enabled = value

            cmbStartReg.Enabled = value
        End Set
    End Property


    Private Sub ctl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        With bp.Style.Blend
            .Style = Landador.Controlli.BlendStyle.ForwardDiagonal
            .StartColor = GradientColor2
            .FinishColor = GradientColor1
        End With
    End Sub

    ''' <summary>
    ''' Index 0 of cmbStartReg means manual start and index 1 means scheduler start; DR2Ctl, ctl2DR
    ''' and cmbStartReg_SelectedIndexChanged all rely on this order of the Add calls.
    ''' </summary>
    Private Sub init()
        cmbStartReg.Items.Add(Risorse.Testi.AvvioManuale)
        cmbStartReg.Items.Add(Risorse.Testi.AvvioSchedulatore)

        With cmbPeriodo
            .DataSource = EVLETIX.DataRec.Configuration.Periodo
            .ValueMember = "ID"
            .DisplayMember = "Nome"
        End With

        Dim I As Integer

        Dim ch As DataRecDS.ChannelsRow
        ' Only channels that ChannelIsDigital accepts are offered as the recording trigger; the
        ' combo holds their names, matching RecDIChannel.
        For Each ch In mDR.Tabelle.Channels
            If ChannelIsDigital(ch) Then
                cmbRecChannel.Items.Add(ch.Name)
            End If
        Next

        mChkOrarioFissoAbilitatoArray = Landador.Utils.ControlUtils.GetControlList(Of CheckBox)(gbOrariPartenza, chk0)
        mChkGiornoArray = Landador.Utils.ControlUtils.GetControlList(Of CheckBox)(gbGiorniAvvio, chkGiorno0)
        mDtpArray = Landador.Utils.ControlUtils.GetControlList(Of DateTimePicker)(gbOrariPartenza, dtp0)
        ' The loop is bounded by the fixed-time checkbox count but indexes the day and picker
        ' lists too, so those lists need at least as many entries.
        For I = 0 To mChkOrarioFissoAbilitatoArray.Count - 1
            AddHandler mChkOrarioFissoAbilitatoArray(I).CheckedChanged, AddressOf modificato
            AddHandler mChkGiornoArray(I).CheckedChanged, AddressOf chkOrarioPeriodicoAbilitato_CheckedChanged
            AddHandler mDtpArray(I).ValueChanged, AddressOf modificato
        Next

    End Sub

    Public Sub DR2Ctl(ByVal prj As Project)
        mPrj = prj
        mDR = prj.DR
        ' Editing is allowed only while the project is disconnected; nomePulsanteScheduler later
        ' overrides this if the scheduler is running.
        Me.EditEnabled = prj.Stato = StatoEnum.Disconnesso
        init()
        With mDR
            If .IsScheduler Then
                cmbStartReg.SelectedIndex = 1
            Else
                cmbStartReg.SelectedIndex = 0
            End If
            dtpDurataRec.Value = .DurataRec
            chkConnSeDisc.Checked = .ConnettiSeDisconnesso

            chkOrarioPeriodicoAbilitato.Checked = .OrarioPeriodicoAbilitato

            chkAbilitaRec.Checked = .OrarioFissoEnabled

            dtpOra.Value = .Ora
            cmbPeriodo.SelectedValue = .Periodo

            Dim I As Integer
            For I = 0 To mChkGiornoArray.Count - 1
                mChkOrarioFissoAbilitatoArray(I).Checked = .Ora2Abilitato(I)
                mDtpArray(I).Value = .Ora2(I)
                mChkGiornoArray(I).Checked = .Giorno2(I)
            Next

            chkAbilitaRecDI.Checked = .RecDIAbilitato
            cmbRecChannel.SelectedItem = .RecDIChannel

            nomePulsanteScheduler()
            ' Set last, after all controls hold recorder values, so later user edits are written
            ' back.
            mInitOK = True
        End With
    End Sub


    ''' <summary>
    ''' Rebuilds every recorder setting from the controls, whatever the source of the change, so one
    ''' edit rewrites all values.
    ''' </summary>
    Private Sub ctl2DR(ByVal e As System.EventArgs)
        If mInitOK Then
            With mDR
                .IsScheduler = (cmbStartReg.SelectedIndex = 1)
                .DurataRec = dtpDurataRec.Value
                .ConnettiSeDisconnesso = chkConnSeDisc.Checked

                .OrarioPeriodicoAbilitato = chkOrarioPeriodicoAbilitato.Checked

                .OrarioFissoEnabled = chkAbilitaRec.Checked
                .Ora = dtpOra.Value
                .Periodo = CInt(cmbPeriodo.SelectedValue)

                Dim I As Integer
                For I = 0 To mChkGiornoArray.Count - 1
                    .Ora2Abilitato(I) = mChkOrarioFissoAbilitatoArray(I).Checked
                    .Ora2(I) = mDtpArray(I).Value
                    .Giorno2(I) = mChkGiornoArray(I).Checked
                Next

                .RecDIAbilitato = chkAbilitaRecDI.Checked
                If cmbRecChannel.SelectedItem Is Nothing Then
                    ' With no channel selected, the recorder gets an empty name instead of
                    ' Nothing.
                    .RecDIChannel = String.Empty
                Else
                    .RecDIChannel = cmbRecChannel.SelectedItem.ToString
                End If

            End With
            ' TextChanged is reused as the control's notification that settings changed.
            Me.OnTextChanged(e)
        End If
    End Sub

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btnChiudi.Click
        MyBase.Dispose()
    End Sub

    Private Sub modificato(ByVal sender As System.Object, ByVal e As EventArgs) _
    Handles dtpOra.ValueChanged, dtpDurataRec.ValueChanged, _
    cmbPeriodo.SelectedIndexChanged, chkConnSeDisc.CheckedChanged, cmbRecChannel.SelectedIndexChanged
        ' Only RegExTextBox2 senders get validation feedback; an empty message clears the error
        ' icon.
        If TypeOf sender Is Landador.Controlli.RegExTextBox2 Then
            Dim txt As Landador.Controlli.RegExTextBox2 = DirectCast(sender, Landador.Controlli.RegExTextBox2)
            If txt.IsValid Then
                mEP.SetError(txt, String.Empty)
            Else
                mEP.SetError(txt, txt.GetErrorMessage)
            End If
        End If
        ctl2DR(e)
    End Sub

    Private Sub cmbStartReg_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbStartReg.SelectedIndexChanged
        ' Every scheduling group and the scheduler button are enabled only in scheduler mode
        ' (index 1).
        Dim sc As Boolean = (cmbStartReg.SelectedIndex = 1)
        gbOrariFissi.Enabled = sc
        gbRegContinua.Enabled = sc
        gbRegOnDI.Enabled = sc
        gbOpzioni.Enabled = sc
        btnScheduler.Enabled = sc
        ctl2DR(e)
    End Sub

    Private Sub nomePulsanteScheduler()
        ' While the scheduler runs all editing is locked regardless of connection state; once
        ' stopped, editing again follows whether the project is disconnected.
        If mPrj.SchedulerStarted Then
            EditEnabled = False
            btnScheduler.Text = Risorse.Testi.StopScheduler
        Else
            EditEnabled = mPrj.Stato = StatoEnum.Disconnesso
            btnScheduler.Text = Risorse.Testi.StartScheduler
        End If
    End Sub

    Private Sub btnScheduler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScheduler.Click
        ' Toggles the scheduler, then refreshes the button text and the edit lock to match.
        mPrj.SchedulerStarted = Not mPrj.SchedulerStarted
        nomePulsanteScheduler()
        If mPrj.SchedulerStarted Then
            FormMain.TimerLicenza.Start() ' lo scheduler e' stato attivato e non so - a differenza della Navigazione
            ' quando e' il prossimo avvio. Per cui controllo periodicamente la licenza
        End If
    End Sub


    ''' <summary>
    ''' The first day checkbox acts as an every-day switch over the next seven boxes, so the day
    ''' list needs at least eight entries.
    ''' </summary>
    Private Sub chkGiorno0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkGiorno0.CheckedChanged
        If chkGiorno0.Checked Then
            Dim I As Integer
            For I = 1 To 7
                ' Days are forced checked and locked while the every-day box is checked.
                mChkGiornoArray(I).Enabled = False
                mChkGiornoArray(I).Checked = True
            Next
        Else
            Dim I As Integer
            For I = 1 To 7
                ' Unlocking follows EditEnabled, so days stay locked if editing is disabled.
                mChkGiornoArray(I).Enabled = EditEnabled
            Next
        End If
    End Sub

    Private Sub chkAbilitaRecDI_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAbilitaRecDI.CheckedChanged
        ' Unchecking the other two mode boxes fires their handlers; because they are now unchecked
        ' they skip their own exclusion and only call ctl2DR.
        If chkAbilitaRecDI.Checked Then
            chkOrarioPeriodicoAbilitato.Checked = False
            chkAbilitaRec.Checked = False
        End If
        ctl2DR(e)
    End Sub

    Private Sub chkOrarioPeriodicoAbilitato_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkOrarioPeriodicoAbilitato.CheckedChanged
        If chkOrarioPeriodicoAbilitato.Checked Then
            chkAbilitaRecDI.Checked = False
            chkAbilitaRec.Checked = False
        End If
        ctl2DR(e)
    End Sub

    Private Sub chkAbilitaRec_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkAbilitaRec.CheckedChanged
        If chkAbilitaRec.Checked Then
            chkAbilitaRecDI.Checked = False
            chkOrarioPeriodicoAbilitato.Checked = False
        End If
        ctl2DR(e)
    End Sub

End Class
