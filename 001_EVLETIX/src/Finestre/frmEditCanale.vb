' Edits one channel row of a DataRecDS dataset in a dialog, either an existing row or a new one
' created when the form loads. On load, null fields are defaulted across the channel table, then
' row2Form copies the row into the controls, keeping the addressing data (slave, address, module,
' variable, bit, register and data type) in label Text for display and label Tag for the numeric
' value; btnSelezionaVariabile fills those labels from a picker dialog. form2Row writes the
' controls back and, for a new row, adds it to the table and to the project on the first save.
' Value-change handlers keep each scale's ends at least DIFF_SCALA apart and keep the alarm
' thresholds ordered inside the technical scale. The shared changed handler refreshes control
' enabling and the OK button, but only after mStarted is set at the end of loading.
Imports Landador
Imports Landador.Extensions
Imports System.Windows.Forms
Imports EVLETIX.Variabili
Imports EVLETIX.DataRec
Imports C1.Win.C1List

Namespace Finestre
Public Class frmEditCanale
    ''' <summary>
    ''' Supplies the module list, the PLC variables, the RTU1 module and the family flags used to
    ''' resolve module numbers.
    ''' </summary>
    Private mTWS As TWS
    ''' <summary>
    ''' True when constructed without a row; form2Row clears it after adding the row, so a second OK
    ''' updates the row instead of adding it again.
    ''' </summary>
    Private mNuovo As Boolean = False
    ''' <summary>
    ''' Holds the last value passed to setModificato.
    ''' </summary>
    Private mModificato As Boolean
    ''' <summary>
    ''' Stays False until frm_Load has filled the controls, so changed ignores the events raised
    ''' while row2Form populates them.
    ''' </summary>
    Private mStarted As Boolean = False
    ''' <summary>
    ''' Row being edited; it is Nothing for a new channel until frm_Load creates a detached row.
    ''' </summary>
    Private mRow As DataRecDS.ChannelsRow

    ''' <summary>
    ''' Minimum gap kept between the start and end of the engineering and technical scales by their
    ''' ValueChanged handlers.
    ''' </summary>
    Private Const DIFF_SCALA As Double = 0.009999999776482582

    ''' <summary>
    ''' Passing Nothing as row selects new-channel mode; the row itself is created later in
    ''' frm_Load.
    ''' </summary>
    Public Sub New(ByVal dataRecDS As DataRecDS, ByVal tws As TWS, ByVal row As DataRecDS.ChannelsRow)
        MyBase.New()
        InitializeComponent()

        mDS = dataRecDS
        mTWS = tws
        mRow = row
        mNuovo = (mRow Is Nothing)
    End Sub

    ''' <summary>
    ''' Replaces null alarm flags, thresholds and color with False, 0 and black, because typed
    ''' DataSet properties throw when read on a null column and row2Form reads these
    ''' unconditionally.
    ''' </summary>
    Private Sub checkValues(ByVal cr As DataRecDS.ChannelsRow)
        If cr.IsAlarmEnabledNull Then cr.AlarmEnabled = False
        If cr.IsInvertedNull Then cr.Inverted = False
        If cr.IsHighHighNull Then cr.HighHigh = 0
        If cr.IsHighNull Then cr.High = 0
        If cr.IsLowLowNull Then cr.LowLow = 0
        If cr.IsLowNull Then cr.Low = 0
        If cr.IsColorNull Then cr.Color = System.Drawing.Color.Black.ToArgb
    End Sub

    ''' <summary>
    ''' popola la combo dei canali di uscita
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub fillOutputChannel()
        ' Lists the names of channels whose data type is 0 (the value abilitazioneControlli treats
        ' as digital), that are not formulas and are not the edited channel; only names are added,
        ' so OutputChannel is stored and matched as text.
        cmbOutputChannel.Items.Clear()
        For Each cr As DataRecDS.ChannelsRow In mDS.Channels
            ' An exception on one row only leaves that row out of the list; the loop continues
            ' with the next.
            Try
                If (Not cr.IsIDDataTypeNull AndAlso cr.DataTypeRow.IDDataType = 0 AndAlso
                    Not cr.ISFormula AndAlso Not cr.IDChannel = mRow.IDChannel) Then

                    cmbOutputChannel.Items.Add(cr.Name)
                End If
            Catch ex As Exception

            End Try
        Next
    End Sub

    ''' <summary>
    ''' Order matters: defaults first, then the combos are filled, then the row is shown, and
    ''' mStarted is set last so populating the controls does not mark the form modified.
    ''' </summary>
    Private Sub frm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Icon = Res.CommonRes.IconEVLETIX

        ' Every row of the table receives the defaults, not only the edited one.
        For Each cr As DataRecDS.ChannelsRow In mDS.Channels
            checkValues(cr)
        Next

        Landador.Utils.ControlUtils.LoadComboBox(cmbTipoAllarme, DataRec.Configuration.TipiAllarme)

        ' row2Form selects the unit by setting SelectedValue to the row's IDUdM, and form2Row
        ' reads it back the same way.
        With cmbUdM
            .HoldFields()
            .DataMember = "UdM"
            .DataSource = mDS
            .DisplayMember = "UdM.Name"
        End With


        If mRow Is Nothing Then
            ' NewChannelsRow creates a detached row; it joins the table only in form2Row.
            mRow = mDS.Channels.NewChannelsRow
            checkValues(mRow)

            row2Form()
            ' The form is shown before PerformClick, so it is already visible when the variable
            ' picker opens over it.
            Me.Show()

            ' la verifica va fatta rispetto ai dati della form
            ' perché mRow, anche se nuovo, ha il valore "Enabled"
            ' uguale a True (non posso reimpostarlo, perché per i
            ' canali preesistenti questo valore è Null)            
            setModificato(True)

            ' A new channel opens the variable picker straight away.
            btnSelezionaVariabile.PerformClick()
        Else
            row2Form()
            setModificato(False)
        End If

        ' From here on, control changes go through changed.
        mStarted = True
    End Sub

    ''' <summary>
    ''' Copies mRow into the controls; the label Tags carry the values form2Row saves, with -1 or
    ''' Nothing meaning not set.
    ''' </summary>
    Private Sub row2Form()
        fillOutputChannel()

        Dim cr As DataRecDS.ChannelsRow = mRow
        txtNome.Enabled = True
        txtDescrizione.Enabled = True
        cmbUdM.Enabled = True

        btnSelezionaVariabile.Enabled = True


        ''-----------------------------------------------------
        ''   PARTE RELATIVA AD ACQUISIZIONE VARIABILE
        ''-----------------------------------------------------
        lblID.Text = cr.IDChannel.ToString
        If cr.IsNull("Name") Then
            txtNome.Text = String.Empty
        Else
            txtNome.Text = cr.Name
        End If

        If cr.IsDescriptionNull Then
            txtDescrizione.Text = String.Empty
        Else
            txtDescrizione.Text = cr.Description
        End If

        If cr.IsSlaveNumberNull Then
            lblNumeroSlave.Text = String.Empty
        Else
            lblNumeroSlave.Text = cr.SlaveNumber.ToString
        End If

        If cr.IsAddressNull Then
            lblIndirizzo.Text = String.Empty
        Else
            lblIndirizzo.Text = cr.Address.ToString
        End If

        chkEnabled.Checked = cr.Enabled

        ' idx is the lowest accepted module number: 0 normally, -1 (PLC variables) for the TWS4
        ' family, -2 (RTU1 module) when the device is also RTU1. For example, a non-RTU1 TWS4
        ' device with ModuleNumber -2 falls to the Else branch and all labels are cleared.
        Dim idx As Integer = 0
        If mTWS.IsTWS4_Family Then
            If mTWS.IsRTU1 Then
                idx = -2
            Else
                idx = -1
            End If
        End If
        If Not cr.IsModuleNumberNull AndAlso cr.ModuleNumber >= idx AndAlso Not cr.IsVariableNumberNull AndAlso cr.VariableNumber >= 0 Then
            Dim vars As Variables
            Dim modulo As EVLETIX.Moduli.Modulo = Nothing
            ' -1 reads the device's own Variables, -2 the RTU1 module, and any other value indexes
            ' Moduli.
            If cr.ModuleNumber = -1 Then
                lblModuleNumber.Text = "PLC"
                vars = mTWS.Variables
            Else
                If cr.ModuleNumber = -2 Then
                    modulo = mTWS.ModuloRTU1
                Else
                    modulo = mTWS.Moduli(cr.ModuleNumber)
                End If
                lblModuleNumber.Text = modulo.ToString
                vars = modulo.Variables
            End If
            lblModuleNumber.Tag = cr.ModuleNumber

            lblVariableNumber.Tag = cr.VariableNumber
            ' A negative Bit means a whole variable, and VariableNumber indexes Variables;
            ' otherwise VariableNumber indexes the module's Bits list.
            If cr.Bit < 0 Then
                lblBit.Text = String.Empty
                lblBit.Tag = -1

                lblVariableNumber.Text = vars(cr.VariableNumber).Nome
            Else
                lblBit.Text = cr.Bit.ToString
                lblBit.Tag = cr.Bit

                lblVariableNumber.Text = CType(modulo.Bits, List(Of EVLETIX.Variabili.VariableBit))(cr.VariableNumber).Nome
            End If
        Else
            ' Absent or out-of-range addressing leaves -1 in every Tag, so getScaleEnabled returns
            ' False and form2Row saves -1.
            lblModuleNumber.Text = String.Empty
            lblModuleNumber.Tag = -1
            lblVariableNumber.Text = String.Empty
            lblVariableNumber.Tag = -1
            lblBit.Text = String.Empty
            lblBit.Tag = -1
        End If

        ' A Nothing Tag marks a missing register type, which form2Row turns back into a null
        ' column.
        If cr.IsIDRegisterTypeNull Then
            lblRegisterType.Text = String.Empty
            lblRegisterType.Tag = Nothing
        Else
            lblRegisterType.Text = cr.RegisterTypeRow.Name
            lblRegisterType.Tag = cr.IDRegisterType
        End If

        ' abilitazioneControlli reads this Tag; Nothing disables both the scaling and the alarm
        ' groups.
        If cr.IsIDDataTypeNull Then
            lblDataType.Text = String.Empty
            lblDataType.Tag = Nothing
        Else
            lblDataType.Text = cr.DataTypeRow.Name
            lblDataType.Tag = cr.IDDataType
        End If

        txtISIng.Value = cr.ISIng
        txtFSIng.Value = cr.FSIng
        txtISTec.Value = cr.ISTec
        txtFSTec.Value = cr.FSTec

        ''-----------------------------------------------------
        ''   PARTE RELATIVA AD ALLARME
        ''-----------------------------------------------------

        chkAlarmEnabled.Checked = cr.AlarmEnabled
        chkInverted.Checked = cr.Inverted

        txtHighHigh.Value = cr.HighHigh
        txtHigh.Value = cr.High
        txtLow.Value = cr.Low
        txtLowLow.Value = cr.LowLow

        ''-----------------------------------------------------
        ''   PARTE RELATIVA ALLA SCRITTURA DELL'ALLARME
        ''   SU CANALI DI USCITA
        ''-----------------------------------------------------
        If cr.IsIDUdMNull Then
            ' Clearing the selection makes form2Row save a null unit.
            cmbUdM.SelectedIndex = -1
        Else
            cmbUdM.SelectedValue = cr.IDUdM
        End If

        chkOutputEnable.Checked = cr.OutputEnable
        chkOutputRetain.Checked = cr.OutputRetain

        txtOutputDelay.SetValue(cr.OutputDelay)

        ' The text is set directly, so a stored name that is not in the list is still shown.
        cmbOutputChannel.Text = cr.OutputChannel
        ' The stored OutputAlarmType is used as the index into the alarm types loaded on form
        ' load.
        cmbTipoAllarme.SelectedIndex = cr.OutputAlarmType

        ' The scaling checkbox is not stored; it is derived from the four scale values.
        chkScalaturaAbilitata.Checked = scalaturaAttivata()

        abilitazioneControlli()
    End Sub

    ''' <summary>
    ''' Data type 0 counts as digital: scaling is off, the digital panel follows the alarm checkbox
    ''' and the alarm-type combo is locked. For example, Tag 1 with alarms checked enables scaling,
    ''' the analog panel and the output panel.
    ''' </summary>
    Private Sub abilitazioneControlli()
        If lblDataType.Tag Is Nothing Then
            gbScalamento.Enabled = False
            gbAllarme.Enabled = False
        Else
            gbAllarme.Enabled = True

            Dim isDigital As Boolean = CType(lblDataType.Tag, Integer) = 0

            gbScalamento.Enabled = Not isDigital

            pnlDigital.Enabled = isDigital AndAlso chkAlarmEnabled.Checked
            pnlAnalog.Enabled = Not isDigital AndAlso chkAlarmEnabled.Checked

            pnlOutputAlarm.Enabled = chkAlarmEnabled.Checked

            cmbTipoAllarme.Enabled = Not isDigital
        End If

        ' A -1 module Tag makes getScaleEnabled return False, disabling the button.
        btnGetScale.Enabled = getScaleEnabled(CType(lblModuleNumber.Tag, Integer), CType(lblVariableNumber.Tag, Integer))
    End Sub

    ''' <summary>
    ''' Writes the controls back into mRow; Short.Parse throws if the slave or address label is
    ''' empty, and btnOK_Click reports that in a message box.
    ''' </summary>
    Private Sub form2Row()
        Dim cr As DataRecDS.ChannelsRow = mRow

        ''-----------------------------------------------------
        ''   PARTE RELATIVA AD ACQUISIZIONE VARIABILE
        ''-----------------------------------------------------
        cr.Name = txtNome.Text
        cr.Description = txtDescrizione.Text

        cr.SlaveNumber = Short.Parse(lblNumeroSlave.Text)
        cr.Address = Short.Parse(lblIndirizzo.Text)

        cr.Enabled = chkEnabled.Checked

        ' Saving from this form always turns the channel into a plain acquisition, clearing any
        ' formula.
        cr.Formula = String.Empty
        cr.ISFormula = False

        cr.Bit = CType(lblBit.Tag, Short)
        cr.ModuleNumber = CType(lblModuleNumber.Tag, Integer)
        cr.VariableNumber = CType(lblVariableNumber.Tag, Integer)
        ' BloccoMax comes from the module for module numbers 0 and above; PLC (-1) and RTU1 (-2)
        ' get 16.
        If cr.ModuleNumber >= 0 Then
            cr.BloccoMax = mTWS.Moduli(cr.ModuleNumber).BloccoMax
        Else
            cr.BloccoMax = 16
        End If

        ' TWS4 devices always swap words; otherwise a real module supplies its Inverted flag, and
        ' a negative module number gives True.
        If mTWS.IsTWS4_Family Then
            cr.SwapWord = True
        Else
            If cr.ModuleNumber >= 0 Then
                cr.SwapWord = mTWS.Moduli(cr.ModuleNumber).Inverted
            Else
                cr.SwapWord = True
            End If
        End If

        If lblRegisterType.Tag Is Nothing Then
            cr.SetIDRegisterTypeNull()
        Else
            cr.IDRegisterType = CType(lblRegisterType.Tag, Integer)
        End If
        If lblDataType.Tag Is Nothing Then
            cr.SetIDDataTypeNull()
        Else
            cr.IDDataType = CType(lblDataType.Tag, Integer)
        End If
        If cmbUdM.SelectedValue Is Nothing Then
            cr.SetIDUdMNull()
        Else
            cr.IDUdM = CInt(cmbUdM.SelectedValue)
        End If

        cr.ISIng = CDbl(txtISIng.Value)
        cr.FSIng = CDbl(txtFSIng.Value)
        cr.ISTec = CDbl(txtISTec.Value)
        cr.FSTec = CDbl(txtFSTec.Value)

        ''-----------------------------------------------------
        ''   PARTE RELATIVA AD ALLARME
        ''-----------------------------------------------------
        cr.AlarmEnabled = chkAlarmEnabled.Checked
        cr.Inverted = chkInverted.Checked

        cr.HighHigh = CDbl(txtHighHigh.Value)
        cr.High = CDbl(txtHigh.Value)
        cr.Low = CDbl(txtLow.Value)
        cr.LowLow = CDbl(txtLowLow.Value)

        ''-----------------------------------------------------
        ''   PARTE RELATIVA ALLA SCRITTURA DELL'ALLARME
        ''   SU CANALI DI USCITA
        ''-----------------------------------------------------
        cr.OutputEnable = chkOutputEnable.Checked
        cr.OutputRetain = chkOutputRetain.Checked

        ' Decimal.ToInt32 drops the fractional part and throws if the value exceeds the Integer
        ' range.
        cr.OutputDelay = Decimal.ToInt32(txtOutputDelay.Value)

        cr.OutputChannel = cmbOutputChannel.Text
        cr.OutputAlarmType = cmbTipoAllarme.SelectedIndex

        ' A new row is added to the table and the project only on the first save; clearing mNuovo
        ' makes later saves update it in place.
        If mNuovo Then
            mNuovo = False
            mDS.Channels.AddChannelsRow(mRow)
            modMainDR.Progetto.AddChannel(mRow)
        End If
    End Sub

    ''' <summary>
    ''' OK is allowed only with a name, slave and address, and only while the project state is
    ''' Disconnesso.
    ''' </summary>
    Private Function isOK() As Boolean
        Return (txtNome.Text.Length > 0 AndAlso lblNumeroSlave.Text.Length > 0 AndAlso lblIndirizzo.Text.Length > 0 AndAlso
                modMainDR.Progetto.Stato = StatoEnum.Disconnesso)
    End Function

    Private Sub frmEditCanale_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Under Mono, OK's DialogResult closes the form before btnOK_Click reads the controls.
        If DialogResult = DialogResult.OK Then Exit Sub
        ' Closing in any way other than OK reloads the controls from mRow, discarding unsaved
        ' edits; the row is written only by btnOK_Click.
        row2Form()
        setModificato(False)
    End Sub

    ''' <summary>
    ''' The OK button is re-evaluated on every call and depends only on isOK, not on the flag passed
    ''' in.
    ''' </summary>
    Private Sub setModificato(ByVal modificato As Boolean)
        mModificato = modificato

        btnOK.Enabled = isOK()
    End Sub

    ''' <summary>
    ''' A single handler for all editable controls: it refreshes enabling and marks the form
    ''' modified, doing nothing until loading has finished.
    ''' </summary>
    Private Sub changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNome.TextChanged, txtDescrizione.TextChanged, chkEnabled.CheckedChanged, _
        chkAlarmEnabled.CheckedChanged, txtOutputDelay.ValueChanged, chkOutputRetain.CheckedChanged, chkOutputEnable.CheckedChanged, cmbTipoAllarme.SelectedIndexChanged, cmbOutputChannel.TextChanged, _
        cmbUdM.SelectedValueChanged, txtLowLow.ValueChanged, txtLow.ValueChanged, txtHighHigh.ValueChanged, txtHigh.ValueChanged, txtISIng.ValueChanged, txtFSIng.ValueChanged, txtISTec.ValueChanged, txtFSTec.ValueChanged, chkInverted.CheckedChanged

        If mStarted Then
            abilitazioneControlli()

            setModificato(True)
        End If
    End Sub

    Private Sub chkOutputEnable_CheckedChanged(sender As Object, e As EventArgs) Handles chkOutputEnable.CheckedChanged
        ' Together with cmbTipoAllarme_SelectedIndexChanged, this keeps alarm-type index 0 and
        ' output enable from being active together while the combo is enabled: checking output
        ' with index 0 moves the combo to index 1.
        If cmbTipoAllarme.Enabled AndAlso chkOutputEnable.Checked Then
            If cmbTipoAllarme.SelectedIndex = 0 Then
                cmbTipoAllarme.SelectedIndex = 1
            End If
        End If
    End Sub

    Private Sub cmbTipoAllarme_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoAllarme.SelectedIndexChanged
        ' Choosing index 0 while output is checked unchecks output; the index set to 1 by the
        ' other handler does not re-enter this branch.
        If cmbTipoAllarme.Enabled AndAlso chkOutputEnable.Checked Then
            If cmbTipoAllarme.SelectedIndex = 0 Then
                chkOutputEnable.Checked = False
            End If
        End If
    End Sub

    Private Sub btnSelezionaVariabile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelezionaVariabile.Click
        ' M100_PLC projects use a picker that can return module -1 (PLC) or -2 (RTU1); other
        ' projects use the I/O picker, which returns module indexes into Moduli.
        If mTWS.TipoProgetto = Config.TipiProgetto.M100_PLC Then
            Dim frmScelta As New frmSceltaVarDR(mTWS)
            If frmScelta.ShowDialog() = DialogResult.OK Then
                Dim modulo As EVLETIX.Moduli.Modulo = Nothing
                If frmScelta.IndiceModulo = -1 Then
                    lblModuleNumber.Text = "PLC"
                Else
                    If frmScelta.IndiceModulo = -2 Then
                        modulo = mTWS.ModuloRTU1
                    Else
                        modulo = mTWS.Moduli(frmScelta.IndiceModulo)
                    End If
                    lblModuleNumber.Text = modulo.ToString()
                End If
                lblModuleNumber.Tag = frmScelta.IndiceModulo
                lblVariableNumber.Tag = frmScelta.IndiceVariabile

                ' A whole variable always gets slave 1 and its Offset as address; digital
                ' variables map to output coils and all others to output registers.
                If frmScelta.Bit < 0 Then
                    lblBit.Text = String.Empty
                    lblBit.Tag = -1

                    Dim variabile As EVLETIX.Variabili.Variable
                    If frmScelta.IndiceModulo = -1 Then
                        variabile = mTWS.Variables(frmScelta.IndiceVariabile)
                    Else
                        variabile = modulo.Variables(frmScelta.IndiceVariabile)
                    End If

                    lblVariableNumber.Text = variabile.Nome

                    ' Name and description are copied only when empty, so user-typed text is kept.
                    If txtNome.Text.Length = 0 Then
                        txtNome.Text = variabile.Nome
                    End If
                    If txtDescrizione.Text.Length = 0 Then
                        txtDescrizione.Text = variabile.Descrizione
                    End If

                    lblNumeroSlave.Text = "1"
                    lblIndirizzo.Text = variabile.Offset.ToString()

                    If variabile.TipoDato = TipiDatoVar.tipoDigitale Then
                        lblRegisterType.Text = mDS.RegisterType.FindByIDRegisterType(DataRec.RegisterTypeNames.modbusOutputCoil).Name
                        lblRegisterType.Tag = Modbus.TipoVariabiliModbus.modbusOutputCoil
                    Else
                        lblRegisterType.Text = mDS.RegisterType.FindByIDRegisterType(DataRec.RegisterTypeNames.modbusOutputRegister).Name
                        lblRegisterType.Tag = Modbus.TipoVariabiliModbus.modbusOutputRegister
                    End If

                    ' Scaled variables are recorded as analog whatever their own TipoDato.
                    If variabile.Scaled Then
                        lblDataType.Text = mDS.DataType.FindByIDDataType(DataRec.DataTypeNames.Analogico).Name
                        lblDataType.Tag = TipiDatoVar.tipoAnalogico
                    Else
                        lblDataType.Text = mDS.DataType.FindByIDDataType(CType(variabile.TipoDato, Integer)).Name
                        lblDataType.Tag = variabile.TipoDato
                    End If


                Else
                    ' On the TWS4 family, the bit number is not kept: Tag 0 still makes row2Form
                    ' treat the entry as a bit and look it up in Bits.
                    If mTWS.IsTWS4_Family Then
                        lblBit.Text = String.Empty
                        lblBit.Tag = 0
                    Else
                        lblBit.Text = frmScelta.Bit.ToString()
                        lblBit.Tag = frmScelta.Bit
                    End If


                    Dim variabile As EVLETIX.Variabili.VariableBit = CType(modulo.Bits, List(Of Variabili.VariableBit))(frmScelta.IndiceVariabile)
                    lblVariableNumber.Text = variabile.Nome

                    If txtNome.Text.Length = 0 Then
                        txtNome.Text = variabile.Nome
                    End If
                    If txtDescrizione.Text.Length = 0 Then
                        txtDescrizione.Text = variabile.Descrizione
                    End If

                    lblNumeroSlave.Text = "1"
                    lblIndirizzo.Text = variabile.Offset.ToString()

                    lblRegisterType.Text = mDS.RegisterType.FindByIDRegisterType(RegisterTypeNames.modbusOutputCoil).Name
                    lblRegisterType.Tag = Modbus.TipoVariabiliModbus.modbusOutputCoil
                    lblDataType.Text = mDS.DataType.FindByIDDataType(DataTypeNames.Digitale).Name
                    lblDataType.Tag = TipiDatoVar.tipoDigitale
                End If

                ' Label changes do not raise changed, so enabling and the modified state are
                ' updated explicitly.
                abilitazioneControlli()

                setModificato(True)

                txtNome.Focus()
            End If
        Else
            Dim frmScelta As New frmSceltaVarDR_IO(mTWS)
            If frmScelta.ShowDialog() = DialogResult.OK Then

                ' In I/O projects, slave and address come from the variable's module address and
                ' register number, and its register type is used as stored.
                lblModuleNumber.Text = mTWS.Moduli(frmScelta.IndiceModulo).ToString()
                lblModuleNumber.Tag = frmScelta.IndiceModulo
                lblVariableNumber.Tag = frmScelta.IndiceVariabile

                If frmScelta.Bit < 0 Then
                    lblBit.Text = String.Empty
                    lblBit.Tag = -1

                    Dim modulo As EVLETIX.Moduli.Modulo = mTWS.Moduli(frmScelta.IndiceModulo)
                    Dim variabile As EVLETIX.Variabili.Variable = modulo.Variables(frmScelta.IndiceVariabile)
                    lblVariableNumber.Text = variabile.Nome

                    If txtNome.Text.Length = 0 Then
                        txtNome.Text = variabile.Nome
                    End If
                    If txtDescrizione.Text.Length = 0 Then
                        txtDescrizione.Text = variabile.Descrizione
                    End If

                    lblNumeroSlave.Text = variabile.IndirizzoModulo.ToString()
                    lblIndirizzo.Text = variabile.NumRegistro.ToString()

                    lblRegisterType.Text = mDS.RegisterType.FindByIDRegisterType(variabile.TipoRegistro).Name
                    lblRegisterType.Tag = variabile.TipoRegistro

                    lblDataType.Text = mDS.DataType.FindByIDDataType(CType(variabile.TipoDato, Integer)).Name
                    lblDataType.Tag = variabile.TipoDato
                Else
                    lblBit.Text = frmScelta.Bit.ToString()
                    lblBit.Tag = frmScelta.Bit

                    Dim modulo As EVLETIX.Moduli.Modulo = mTWS.Moduli(frmScelta.IndiceModulo)
                    Dim variabile As EVLETIX.Variabili.VariableBit = CType(modulo.Bits, List(Of EVLETIX.Variabili.VariableBit))(frmScelta.IndiceVariabile)
                    lblVariableNumber.Text = variabile.Nome

                    If txtNome.Text.Length = 0 Then
                        txtNome.Text = variabile.Nome
                    End If
                    If txtDescrizione.Text.Length = 0 Then
                        txtDescrizione.Text = variabile.Descrizione
                    End If

                    ' Bit entries take their addressing and register type from the parent
                    ' variable.
                    lblNumeroSlave.Text = variabile.Variabile.IndirizzoModulo.ToString()
                    lblIndirizzo.Text = variabile.Variabile.NumRegistro.ToString()

                    lblRegisterType.Text = mDS.RegisterType.FindByIDRegisterType(variabile.Variabile.TipoRegistro).Name
                    lblRegisterType.Tag = variabile.Variabile.TipoRegistro

                    lblDataType.Text = mDS.DataType.FindByIDDataType(DataTypeNames.Digitale).Name
                    lblDataType.Tag = TipiDatoVar.tipoDigitale
                End If
                ' As in the PLC branch, labels do not trigger changed, so both updates are made
                ' here.
                abilitazioneControlli()

                setModificato(True)

                txtNome.Focus()
            End If
        End If


    End Sub

    ''' <summary>
    ''' The default scale is 0 to 10000 for both engineering and technical values; any difference,
    ''' for example ISTec 4, counts as active scaling, while a conversion failure returns False.
    ''' </summary>
    Private Function scalaturaAttivata() As Boolean
        Try
            Return CDbl(txtISIng.Value) <> 0.0 OrElse CDbl(txtFSIng.Value) <> 10000.0 OrElse CDbl(txtISTec.Value) <> 0.0 OrElse CDbl(txtFSTec.Value) <> 10000.0
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Negative module numbers (PLC, RTU1 or unset) return False without querying a module;
    ''' otherwise the module reports through GetScalatura's output arguments whether scaling exists.
    ''' </summary>
    Private Function getScaleEnabled(ByVal moduleNumber As Integer, ByVal variableNumber As Integer) As Boolean
        If moduleNumber < 0 Then Return False

        Dim modulo As Moduli.Modulo = mTWS.Moduli(moduleNumber)
        Dim scaleEnabled As Boolean
        Dim scaleMin, scaleMax As Double
        modulo.GetScalatura(variableNumber, scaleEnabled, scaleMin, scaleMax)

        Return scaleEnabled
    End Function

    ''' <summary>
    ''' Copies the module's minimum and maximum into both scales; checking the box first enables the
    ''' four fields. Each assignment passes through the scale handlers, so an intermediate push by
    ''' DIFF_SCALA is overwritten by the next assignment.
    ''' </summary>
    Private Sub getScaleValue(ByVal moduleNumber As Integer, ByVal variableNumber As Integer)
        If moduleNumber < 0 Then Return

        Dim modulo As Moduli.Modulo = mTWS.Moduli(moduleNumber)
        Dim scaleEnabled As Boolean
        Dim scaleMin, scaleMax As Double
        modulo.GetScalatura(variableNumber, scaleEnabled, scaleMin, scaleMax)

        chkScalaturaAbilitata.Checked = True

        txtISIng.Value = scaleMin
        txtISTec.Value = scaleMin
        txtFSIng.Value = scaleMax
        txtFSTec.Value = scaleMax
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Try
            ' Any exception from form2Row is shown in a message box and the modified state stays
            ' unchanged.
            form2Row()
            setModificato(False)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub txtFSIng_ValueChanged(sender As Object, e As EventArgs) Handles txtFSIng.ValueChanged
        Try
            ' Lowering FSIng to within DIFF_SCALA of ISIng pushes ISIng down, for example FSIng 5
            ' with ISIng 5 moves ISIng to about 4.99.
            If CDbl(txtFSIng.Value) - CDbl(txtISIng.Value) < DIFF_SCALA Then
                txtISIng.Value = CDbl(txtFSIng.Value) - DIFF_SCALA
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtISIng_ValueChanged(sender As Object, e As EventArgs) Handles txtISIng.ValueChanged
        Try
            ' Raising ISIng to within the gap pushes FSIng up by DIFF_SCALA.
            If CDbl(txtFSIng.Value) - CDbl(txtISIng.Value) < DIFF_SCALA Then
                txtFSIng.Value = CDbl(txtISIng.Value) + DIFF_SCALA
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtFSTec_ValueChanged(sender As Object, e As EventArgs) Handles txtFSTec.ValueChanged
        Try
            If CDbl(txtFSTec.Value) - CDbl(txtISTec.Value) < DIFF_SCALA Then
                txtISTec.Value = CDbl(txtFSTec.Value) - DIFF_SCALA
            End If
            ' The HighHigh threshold is also pulled down so it never exceeds the technical full
            ' scale.
            If CDbl(txtFSTec.Value) < CDbl(txtHighHigh.Value) Then
                txtHighHigh.Value = txtFSTec.Value
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtISTec_ValueChanged(sender As Object, e As EventArgs) Handles txtISTec.ValueChanged
        Try
            If CDbl(txtFSTec.Value) - CDbl(txtISTec.Value) < DIFF_SCALA Then
                txtFSTec.Value = CDbl(txtISTec.Value) + DIFF_SCALA
            End If
            ' The LowLow threshold is also pulled up so it is never below the technical start.
            If CDbl(txtISTec.Value) > CDbl(txtLowLow.Value) Then
                txtLowLow.Value = txtISTec.Value
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtLowLow_ValueChanged(sender As Object, e As EventArgs) Handles txtLowLow.ValueChanged
        Try
            ' LowLow is first clamped into the technical scale; the clamp re-raises this handler
            ' with the new value, and then Low, High and HighHigh are raised to it where they are
            ' lower. For example, with scale 0 to 100 and Low 10, setting LowLow to 20 raises Low
            ' to 20.
            Dim val As Double = CDbl(txtLowLow.Value)

            If CDbl(txtISTec.Value) > val Then
                txtLowLow.Value = txtISTec.Value
            Else
                If CDbl(txtFSTec.Value) < val Then
                    txtLowLow.Value = txtFSTec.Value
                Else
                    If CDbl(txtLow.Value) < val Then
                        txtLow.Value = txtLowLow.Value
                    End If

                    If CDbl(txtHigh.Value) < val Then
                        txtHigh.Value = txtLowLow.Value
                    End If

                    If CDbl(txtHighHigh.Value) < val Then
                        txtHighHigh.Value = txtLowLow.Value
                    End If
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtLow_ValueChanged(sender As Object, e As EventArgs) Handles txtLow.ValueChanged
        Try
            ' Low is clamped into the technical scale, then High is raised or LowLow lowered to
            ' keep LowLow ≤ Low ≤ High; HighHigh follows through High's own handler.
            Dim val As Double = CDbl(txtLow.Value)

            If CDbl(txtFSTec.Value) < val Then
                txtLow.Value = txtFSTec.Value
            Else
                If CDbl(txtISTec.Value) > val Then
                    txtLow.Value = txtISTec.Value
                Else
                    If val > CDbl(txtHigh.Value) Then
                        txtHigh.Value = txtLow.Value
                    End If

                    If val < CDbl(txtLowLow.Value) Then
                        txtLowLow.Value = txtLow.Value
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtHighHigh_ValueChanged(sender As Object, e As EventArgs) Handles txtHighHigh.ValueChanged
        Try
            ' HighHigh is clamped into the technical scale, then any lower threshold above it is
            ' pulled down to it.
            Dim val As Double = CDbl(txtHighHigh.Value)

            If CDbl(txtFSTec.Value) < val Then
                txtHighHigh.Value = txtFSTec.Value
            Else
                If CDbl(txtISTec.Value) > val Then
                    txtHighHigh.Value = txtISTec.Value
                Else
                    If CDbl(txtHigh.Value) > val Then
                        txtHigh.Value = txtHighHigh.Value
                    End If

                    If CDbl(txtLow.Value) > val Then
                        txtLow.Value = txtHighHigh.Value
                    End If

                    If CDbl(txtLowLow.Value) > val Then
                        txtLowLow.Value = txtHighHigh.Value
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtHigh_ValueChanged(sender As Object, e As EventArgs) Handles txtHigh.ValueChanged
        Try
            ' High is clamped into the technical scale, then Low is lowered or HighHigh raised to
            ' keep the order.
            Dim val As Double = CDbl(txtHigh.Value)

            If CDbl(txtFSTec.Value) < val Then
                txtHigh.Value = txtFSTec.Value
            Else
                If CDbl(txtISTec.Value) > val Then
                    txtHigh.Value = txtISTec.Value
                Else
                    If CDbl(txtLow.Value) > val Then
                        txtLow.Value = txtHigh.Value
                    End If

                    If val > CDbl(txtHighHigh.Value) Then
                        txtHighHigh.Value = txtHigh.Value
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub


    Private Sub chkScalaturaAbilitata_CheckedChanged(sender As Object, e As EventArgs) Handles chkScalaturaAbilitata.CheckedChanged
        txtISIng.Enabled = chkScalaturaAbilitata.Checked
        txtISTec.Enabled = chkScalaturaAbilitata.Checked
        txtFSIng.Enabled = chkScalaturaAbilitata.Checked
        txtFSTec.Enabled = chkScalaturaAbilitata.Checked

        ' Unchecking restores the default 0 to 10000 scale; these assignments run the scale
        ' handlers and changed like user edits.
        If Not chkScalaturaAbilitata.Checked Then
            txtISIng.Value = 0.0
            txtISTec.Value = 0.0
            txtFSIng.Value = 10000.0
            txtFSTec.Value = 10000.0
        End If

    End Sub

    Private Sub btnGetScale_Click(sender As Object, e As EventArgs) Handles btnGetScale.Click
        ' Module and variable are read from the label Tags; -1 makes getScaleValue return without
        ' changes.
        getScaleValue(CType(lblModuleNumber.Tag, Integer), CType(lblVariableNumber.Tag, Integer))
    End Sub

    Private Sub cmbUdM_KeyDown(sender As Object, e As KeyEventArgs) Handles cmbUdM.KeyDown
        ' Pressing Delete clears the unit, which form2Row then saves as null.
        If e.KeyCode = Keys.Delete Then
            cmbUdM.SelectedIndex = -1
        End If
    End Sub
End Class
End Namespace
