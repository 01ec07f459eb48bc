' Edits one calculated channel, a row of the Channels table whose value comes from a formula, and
' lets the user build that formula from channel names and library functions. Load fills defaults
' into every channel row and creates a detached row when none was given; row2Form copies the row
' into the controls and form2Row writes them back on OK. While editing, the shared changed handler
' refreshes which panels are enabled and re-runs isOK. The ValueChanged handlers keep the scale
' limits and alarm thresholds ordered. Closing without OK reloads the row into the controls.
Imports Landador.Extensions

Namespace Finestre
Public Class frmEditCanaleCalcolato
    Private mTWS As TWS
    ''' <summary>
    ''' True when the constructor got no row; form2Row clears it once the row has been added to the
    ''' table and registered.
    ''' </summary>
    Private mNuovo As Boolean = False
    Private mRow As DataRec.DataRecDS.ChannelsRow
    Private mModificato As Boolean
    ''' <summary>
    ''' Stays False until Load has filled the controls, so the values set during loading do not
    ''' count as edits.
    ''' </summary>
    Private mStarted As Boolean = False
    ''' <summary>
    ''' Resolves variable names through getVariable, so formulas are checked against the channel
    ''' names in the data set.
    ''' </summary>
    Private mEval As Landador.Parser.Evaluator
    Private mEP As New ErrorProvider(Me)

    ''' <summary>
    ''' Minimum gap kept between the start-of-scale and end-of-scale values by their ValueChanged
    ''' handlers.
    ''' </summary>
    Private Const DIFF_SCALA As Double = 0.009999999776482582

    Sub New(ByVal dataRecDS As DataRec.DataRecDS, ByVal tws As TWS, ByVal row As DataRec.DataRecDS.ChannelsRow)
        InitializeComponent()
        Me.mDS = dataRecDS

        mEval = New Landador.Parser.Evaluator(AddressOf getVariable)
        mEval.AddFunctions(Landador.Parser.Functions.MathFunctions.Default)
        mEval.AddFunctions(EVLETIX.Parser.Functions.EvletixFunctions.Default)

        Me.mTWS = tws
        Me.mRow = row
        mNuovo = (row Is Nothing)
    End Sub

    ''' <summary>
    ''' Null fields in every channel get defaults. The typed row properties that row2Form reads
    ''' would throw on a null value.
    ''' </summary>
    Private Sub checkValues()
        For Each rc As DataRec.DataRecDS.ChannelsRow In Me.mDS.Channels
            If rc.IsAlarmEnabledNull Then rc.AlarmEnabled = False
            If rc.IsInvertedNull Then rc.Inverted = False
            If rc.IsHighHighNull Then rc.HighHigh = 0
            If rc.IsHighNull Then rc.High = 0
            If rc.IsLowLowNull Then rc.LowLow = 0
            If rc.IsLowNull Then rc.Low = 0
            If rc.IsColorNull Then rc.Color = Color.Black.ToArgb
        Next
    End Sub

    ''' <summary>
    ''' Offers only digital channels that are not formulas, and never the channel being edited. A
    ''' row that throws while being checked is skipped, and the rest are still listed.
    ''' </summary>
    Private Sub fillOutputChannel()
        Me.cmbOutputChannel.Items.Clear()
        For Each rc As DataRec.DataRecDS.ChannelsRow In Me.mDS.Channels
            Try
                If Not rc.IsIDDataTypeNull AndAlso rc.DataTypeRow.IDDataType = DataRec.DataTypeEnum.Digitale AndAlso Not rc.ISFormula Then
                    If rc.IDChannel <> Me.mRow.IDChannel Then Me.cmbOutputChannel.Items.Add(rc.Name)
                End If
            Catch ex As Exception
            End Try
        Next
    End Sub

    Private Sub frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = Res.CommonRes.IconEVLETIX
        checkValues()
        Landador.Utils.ControlUtils.LoadComboBox(Me.cmbTipoAllarme, DataRec.Configuration.TipiAllarme)

        Me.dw.Table = Me.mDS.Channels
        ' dw shows only formula channels, and dwReali shows only real ones. lblID follows the
        ' current row of dw.
        Me.dw.RowFilter = String.Format("{0} = True", DataRec.ChannelsFields.ISFormula)
        Me.dwReali.Table = Me.mDS.Channels
        Me.dwReali.RowFilter = String.Format("{0} = False", DataRec.ChannelsFields.ISFormula)
        Me.lblID.DataBindings.Add("Text", Me.dw, DataRec.ChannelsFields.IDChannel.ToString)

        'Bindings della combo UdM su tabella UDM del DataRec
        With Me.cmbUdM
            .HoldFields()
            .DataMember = "UdM"
            .DataSource = Me.mDS
            .DisplayMember = "UdM.Name"
        End With

        ' A new row stays detached from the table until form2Row adds it. Marking it modified only
        ' re-runs isOK, and that enables OK once a name and a valid formula are present.
        If Me.mRow Is Nothing Then
            Me.mRow = mDS.Channels.NewChannelsRow

            'Passaggio su form
            row2Form()
            Me.Show()
            setModificato(True)
        Else
            'Passaggio su form
            row2Form()
            setModificato(False)
        End If
        ' Set last, so the change events fired while the controls were loaded have been ignored by
        ' changed.
        mStarted = True
    End Sub

    ''' <summary>
    ''' Fills the list of output channels first, so the text set for OutputChannel below can match
    ''' one of its entries.
    ''' </summary>
    Private Sub row2Form()
        fillOutputChannel()
        With Me.mRow
            txtNome.Enabled = True
            txtDescrizione.Enabled = True
            Me.cmbUdM.Enabled = True

            txtEspressione.Text = .Formula

            If .IsNull("Name") Then
                txtNome.Text = String.Empty
            Else
                txtNome.Text = .Name
            End If

            If .IsDescriptionNull Then
                txtDescrizione.Text = String.Empty
            Else
                txtDescrizione.Text = .Description
            End If

            Me.chkEnabled.Checked = .Enabled

            Me.txtISTec.Value = .ISTec
            Me.txtFSTec.Value = .FSTec

            Me.chkAlarmEnabled.Checked = .AlarmEnabled
            Me.txtHighHigh.Value = .HighHigh
            Me.txtHigh.Value = .High
            Me.txtLow.Value = .Low
            Me.txtLowLow.Value = .LowLow

            If .IsIDUdMNull Then
                Me.cmbUdM.SelectedIndex = -1
            Else
                Me.cmbUdM.SelectedValue = .IDUdM
            End If

            ' Any type other than numeric or digital is written back to the row as numeric, even
            ' if the user later cancels.
            If .IsIDDataTypeNull OrElse (.IDDataType <> DataRec.DataTypeEnum.Numerica AndAlso .IDDataType <> DataRec.DataTypeEnum.Digitale) Then
                .IDDataType = DataRec.DataTypeEnum.Numerica
            End If

            rbAnalog.Checked = (.IDDataType = DataRec.DataTypeEnum.Numerica)
            rbDigital.Checked = Not rbAnalog.Checked

            Me.chkInverted.Checked = .Inverted

            Me.chkOutputEnable.Checked = .OutputEnable
            Me.chkOutputRetain.Checked = .OutputRetain
            Me.txtOutputDelay.SetValue(.OutputDelay)
            Me.cmbOutputChannel.Text = .OutputChannel
            Me.cmbTipoAllarme.SelectedIndex = .OutputAlarmType
        End With
        abilitazioneControlli()
    End Sub

    ''' <summary>
    ''' Analog channels use the scaling group and the analog threshold panel. Digital channels use
    ''' the digital panel. Both threshold panels also need alarms enabled, and only analog channels
    ''' may pick an alarm type.
    ''' </summary>
    Private Sub abilitazioneControlli()
        Me.gbScalamento.Enabled = Not Me.rbDigital.Checked
        Me.pnlDigital.Enabled = Me.rbDigital.Checked AndAlso chkAlarmEnabled.Checked
        pnlAnalog.Enabled = Not Me.rbDigital.Checked AndAlso chkAlarmEnabled.Checked
        pnlOutputAlarm.Enabled = Me.chkAlarmEnabled.Checked
        Me.cmbTipoAllarme.Enabled = Not Me.rbDigital.Checked
    End Sub

    ''' <summary>
    ''' Writes every control back into the row and marks it as a formula channel. An OutputDelay
    ''' outside the Int32 range makes Decimal.ToInt32 throw, and btnOK_Click shows that error. A
    ''' fractional delay is truncated, so 2.7 is stored as 2.
    ''' </summary>
    Private Sub form2Row()
        With Me.mRow
            .Name = txtNome.Text

            .Description = txtDescrizione.Text

            .Enabled = chkEnabled.Checked

            .Formula = txtEspressione.Text
            .ISFormula = True
            If (Me.rbAnalog.Checked) Then
                .IDDataType = DataRec.DataTypeEnum.Numerica
            Else
                .IDDataType = DataRec.DataTypeEnum.Digitale
            End If

            If Me.cmbUdM.SelectedValue Is Nothing Then
                .SetIDUdMNull()
            Else
                .IDUdM = Me.cmbUdM.SelectedValue
            End If

            .ISTec = Me.txtISTec.Value
            .FSTec = Me.txtFSTec.Value

            .AlarmEnabled = chkAlarmEnabled.Checked
            .Inverted = Me.chkInverted.Checked
            .HighHigh = Me.txtHighHigh.Value
            .High = Me.txtHigh.Value
            .Low = Me.txtLow.Value
            .LowLow = Me.txtLowLow.Value

            .OutputEnable = Me.chkOutputEnable.Checked
            .OutputRetain = Me.chkOutputRetain.Checked
            .OutputDelay = Decimal.ToInt32(Me.txtOutputDelay.Value)
            .OutputChannel = Me.cmbOutputChannel.Text
            .OutputAlarmType = Me.cmbTipoAllarme.SelectedIndex
        End With

        If mNuovo Then
            ' Cleared only once the row is added and registered, so a second OK on the same form
            ' updates the row instead of adding it again.
            If Me.mRow.RowState = System.Data.DataRowState.Detached Then Me.mDS.Channels.AddChannelsRow(Me.mRow)
            Progetto.AddChannel(Me.mRow)
            mNuovo = False
        End If
    End Sub

    ''' <summary>
    ''' OK needs a name and a non-empty formula that the evaluator accepts. The project must also be
    ''' disconnected.
    ''' </summary>
    Private Function isOK() As Boolean

        Return txtNome.Text.Length > 0 AndAlso mEval.IsValid(txtEspressione.Text) AndAlso
            txtEspressione.Text.Length > 0 AndAlso Progetto.Stato = StatoEnum.Disconnesso
    End Function

    Private Sub frmEditCanale_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Under Mono, OK's DialogResult closes the form before btnOK_Click reads the controls.
        If DialogResult = DialogResult.OK Then Exit Sub
        ' Cancelling or closing reloads the row's stored values into the controls, dropping
        ' unsaved edits.
        row2Form()

        setModificato(False)
    End Sub

    ''' <summary>
    ''' Recomputes the OK button every time, so any edit re-validates the name, the formula and the
    ''' connection state.
    ''' </summary>
    Private Sub setModificato(ByVal modificato As Boolean)
        mModificato = modificato
        btnOK.Enabled = isOK()
    End Sub

    ''' <summary>
    ''' Shared handler for every editable control. It does nothing until Load has set mStarted.
    ''' </summary>
    Private Sub changed(sender As Object, e As EventArgs) Handles chkAlarmEnabled.CheckedChanged,
        chkInverted.CheckedChanged, rbAnalog.CheckedChanged, rbDigital.CheckedChanged,
        txtHigh.ValueChanged, txtHighHigh.ValueChanged, txtLow.ValueChanged,
        txtLowLow.ValueChanged, txtDescrizione.TextChanged, txtNome.TextChanged, cmbUdM.SelectedValueChanged, txtEspressione.TextChanged,
        txtOutputDelay.ValueChanged, chkOutputRetain.CheckedChanged, cmbOutputChannel.TextChanged, cmbOutputChannel.TextChanged,
        chkEnabled.CheckedChanged, txtISTec.ValueChanged, txtFSTec.ValueChanged, chkOutputEnable.CheckedChanged,
        cmbTipoAllarme.SelectedIndexChanged

        If mStarted Then
            abilitazioneControlli()
            setModificato(True)
        End If
    End Sub

    ''' <summary>
    ''' Alarm type index 0 cannot be combined with an enabled output, so enabling the output moves
    ''' the type to 1. The change then re-enters cmbTipoAllarme_SelectedIndexChanged, which does
    ''' nothing because the index is no longer 0.
    ''' </summary>
    Private Sub chkOutputEnable_CheckedChanged(sender As Object, e As EventArgs) Handles chkOutputEnable.CheckedChanged
        If Me.cmbTipoAllarme.Enabled AndAlso Me.chkOutputEnable.Checked AndAlso Me.cmbTipoAllarme.SelectedIndex = 0 Then Me.cmbTipoAllarme.SelectedIndex = 1
    End Sub

    ''' <summary>
    ''' Mirror of the rule above: choosing type 0 while output is on turns the output off. That
    ''' raises chkOutputEnable_CheckedChanged, which does nothing because the box is now unchecked.
    ''' </summary>
    Private Sub cmbTipoAllarme_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoAllarme.SelectedIndexChanged
        If Me.cmbTipoAllarme.Enabled AndAlso Me.chkOutputEnable.Checked AndAlso Me.cmbTipoAllarme.SelectedIndex = 0 Then Me.chkOutputEnable.Checked = False
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Try
            form2Row()
            setModificato(False)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the end of scale at least DIFF_SCALA above the start and no lower than HighHigh. With
    ''' ISTec 10 and FSTec set to 10, the difference is 0, so ISTec becomes 10 minus DIFF_SCALA. Any
    ''' exception leaves the values as they are.
    ''' </summary>
    Private Sub txtFSTec_ValueChanged(sender As Object, e As EventArgs) Handles txtFSTec.ValueChanged
        Try
            If CDbl(Me.txtFSTec.Value) - CDbl(Me.txtISTec.Value) < DIFF_SCALA Then Me.txtISTec.Value = CDbl(Me.txtFSTec.Value) - DIFF_SCALA
            If CDbl(Me.txtFSTec.Value) < CDbl(Me.txtHighHigh.Value) Then Me.txtHighHigh.Value = Me.txtFSTec.Value
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Counterpart for the start of scale: it pushes FSTec up to keep the gap, and raises LowLow so
    ''' it is not below the new start.
    ''' </summary>
    Private Sub txtISTec_ValueChanged(sender As Object, e As EventArgs) Handles txtISTec.ValueChanged
        Try
            If CDbl(Me.txtFSTec.Value) - CDbl(Me.txtISTec.Value) < DIFF_SCALA Then Me.txtFSTec.Value = CDbl(Me.txtISTec.Value) + DIFF_SCALA
            If CDbl(Me.txtISTec.Value) > CDbl(Me.txtLowLow.Value) Then Me.txtLowLow.Value = Me.txtISTec.Value
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' First clamps LowLow into the scale range. Setting Value fires this handler again with the
    ''' clamped value, and that pass reaches the Else branch. There it raises Low, High and HighHigh
    ''' so none sits below LowLow. With scale 0..100, Low 20, High 80 and HighHigh 90, setting
    ''' LowLow to 50 raises Low to 50 and leaves the others alone.
    ''' </summary>
    Private Sub txtLowLow_ValueChanged(sender As Object, e As EventArgs) Handles txtLowLow.ValueChanged
        Try
            Dim val As Double = Me.txtLowLow.Value

            If CDbl(Me.txtISTec.Value) > val Then
                Me.txtLowLow.Value = Me.txtISTec.Value
            ElseIf CDbl(Me.txtFSTec.Value) < val Then
                Me.txtLowLow.Value = Me.txtFSTec.Value
            Else
                If CDbl(Me.txtLow.Value) < val Then Me.txtLow.Value = Me.txtLowLow.Value
                If CDbl(Me.txtHigh.Value) < val Then Me.txtHigh.Value = Me.txtLowLow.Value
                If CDbl(Me.txtHighHigh.Value) < val Then Me.txtHighHigh.Value = Me.txtLowLow.Value
            End If
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Clamps Low into the scale, then raises High and lowers LowLow as needed to keep LowLow &lt;=
    ''' Low &lt;= High. Each of those assignments starts its own handler in turn.
    ''' </summary>
    Private Sub txtLow_ValueChanged(sender As Object, e As EventArgs) Handles txtLow.ValueChanged
        Try
            Dim val As Double = Me.txtLow.Value

            If CDbl(Me.txtFSTec.Value) < val Then
                Me.txtLow.Value = Me.txtFSTec.Value
            ElseIf CDbl(Me.txtISTec.Value) > val Then
                Me.txtLow.Value = Me.txtISTec.Value
            Else
                If val > CDbl(Me.txtHigh.Value) Then Me.txtHigh.Value = Me.txtLow.Value
                If val < CDbl(Me.txtLowLow.Value) Then Me.txtLowLow.Value = Me.txtLow.Value
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Clamps HighHigh into the scale, then lowers High, Low and LowLow that exceed it. With High
    ''' at 80 and HighHigh set to 70, High becomes 70. Then High's handler lowers Low if Low is
    ''' above 70.
    ''' </summary>
    Private Sub txtHighHigh_ValueChanged(sender As Object, e As EventArgs) Handles txtHighHigh.ValueChanged
        Try
            Dim val As Double = Me.txtHighHigh.Value

            If CDbl(Me.txtFSTec.Value) < val Then
                Me.txtHighHigh.Value = Me.txtFSTec.Value
            ElseIf CDbl(Me.txtISTec.Value) > val Then
                Me.txtHighHigh.Value = Me.txtISTec.Value
            Else
                If CDbl(Me.txtHigh.Value) > val Then Me.txtHigh.Value = Me.txtHighHigh.Value
                If CDbl(Me.txtLow.Value) > val Then Me.txtLow.Value = Me.txtHighHigh.Value
                If CDbl(Me.txtLowLow.Value) > val Then Me.txtLowLow.Value = Me.txtHighHigh.Value
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Clamps High into the scale, then lowers Low or raises HighHigh to keep Low &lt;= High &lt;=
    ''' HighHigh.
    ''' </summary>
    Private Sub txtHigh_ValueChanged(sender As Object, e As EventArgs) Handles txtHigh.ValueChanged
        Try
            Dim val As Double = Me.txtHigh.Value

            If CDbl(Me.txtFSTec.Value) < val Then
                Me.txtHigh.Value = Me.txtFSTec.Value
            ElseIf CDbl(Me.txtISTec.Value) > val Then
                Me.txtHigh.Value = Me.txtISTec.Value
            Else
                If CDbl(Me.txtLow.Value) > val Then Me.txtLow.Value = Me.txtHigh.Value
                If val > CDbl(Me.txtHighHigh.Value) Then Me.txtHighHigh.Value = Me.txtHigh.Value
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Inserts the chosen function at the caret. For a digital function the caret goes after the
    ''' inserted text. For an analog one it goes before its last character.
    ''' </summary>
    Private Sub btnAddFunzione_Click(sender As Object, e As EventArgs) Handles btnAddFunzione.Click
        Dim fr As New frmAddFunzione
        If fr.ShowDialog <> Windows.Forms.DialogResult.Cancel Then
            Dim index As Integer = Me.txtEspressione.SelectionStart
            Me.txtEspressione.Text = Me.txtEspressione.Text.Insert(index, fr.Funzione)
            Select Case fr.Tipo
                Case frmAddFunzione.TipoFunzione.digitale
                    Me.txtEspressione.SelectionStart = index + fr.Funzione.Length
                Case frmAddFunzione.TipoFunzione.analogica
                    Me.txtEspressione.SelectionStart = index + fr.Funzione.Length - 1
            End Select
            Me.txtEspressione.SelectionLength = 0
            Me.txtEspressione.Focus()
        End If
    End Sub

    Private Sub txtEspressione_TextChanged(sender As Object, e As EventArgs) Handles txtEspressione.TextChanged
        Try
            ' Marks the formula with the evaluator's error message and a tinted background. A
            ' parser exception is shown the same way.
            Dim valid As Boolean = mEval.IsValid(Me.txtEspressione.Text)
            If valid Then
                mEP.SetError(Me.txtEspressione, String.Empty)
                Me.txtEspressione.BackColor = SystemColors.Window
            Else
                mEP.SetError(Me.txtEspressione, mEval.ErrorString)
                Me.txtEspressione.BackColor = Color.LemonChiffon
            End If
        Catch ex As Landador.Parser.ParserException
            mEP.SetError(Me.txtEspressione, ex.Message)
            Me.txtEspressione.BackColor = Color.LemonChiffon
        End Try
    End Sub

    ''' <summary>
    ''' Validation callback for the evaluator. Any existing channel name resolves to 1.0, and an
    ''' unknown name gives Nothing.
    ''' </summary>
    Private Function getVariable(ByVal name As String) As Object
        For Each ch As DataRec.DataRecDS.ChannelsRow In Me.mDS.Channels
            If ch.Name = name Then Return 1.0
        Next
        Return Nothing
    End Function

    Private Sub cmbCanali_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbCanali.SelectedValueChanged
        If Not Me.cmbCanali.SelectedValue Is Nothing Then
            Dim index As Integer = txtEspressione.SelectionStart
            Dim s As String = Me.cmbCanali.SelectedValue.ToString
            Me.txtEspressione.Text = Me.txtEspressione.Text.Insert(index, s)
            Me.txtEspressione.SelectionStart = index + s.Length
            Me.txtEspressione.SelectionLength = 0
            ' Clearing the selection lets the same channel be inserted again. The
            ' SelectedValueChanged raised by this finds no value and only returns focus.
            Me.cmbCanali.SelectedIndex = -1
        End If
        Me.txtEspressione.Focus()
    End Sub
End Class
End Namespace
