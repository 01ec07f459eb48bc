' Lists the project's channels that are neither digital nor formulas in a grid, where their tags
' can be edited, their calibration reset, and their M/Q calibration exported to or imported from
' .calib files. Init binds the grid to that filtered list once. The Tag and export columns are
' unbound and served through GetUnboundValue/SetUnboundValue, and each row's export flag lives in
' that row's UserData. Grid row i+1 shows mCanali item i, because row 0 is the fixed header;
' CheckDuplicate and the export loop rely on that offset. Button states follow the project's
' recording and connection state through StateChanged, and edits are reported to the host through
' OnTextChanged.
Option Strict On
Public Class ctlCanaliCalibrati

    ''' <summary>
    ''' Set only by the first Init call; while it is not Nothing, later Init calls skip rebuilding
    ''' and rebinding.
    ''' </summary>
    Private mTables As DataRec.DataRecDS
    Private WithEvents mPrj As Project
    ''' <summary>
    ''' Grid data source, filled once in Init; its order fixes the row-to-channel mapping used by
    ''' CheckDuplicate and esportaCalibrazione.
    ''' </summary>
    Private mCanali As New List(Of DataRec.DataRecDS.ChannelsRow)
    ''' <summary>
    ''' Every call refreshes the buttons, but only the first one binds the grid. After binding, cell
    ''' (1,1) is selected only when there is at least one data row, since Rows.Count includes the
    ''' header.
    ''' </summary>
    Public Sub Init(tables As DataRec.DataRecDS)
        If mTables Is Nothing Then
            ' Because mPrj is declared WithEvents, this assignment also hooks the project's
            ' StateChanged event.
            mPrj = Progetto
            mTables = tables
            For Each ch As DataRec.DataRecDS.ChannelsRow In mTables.Channels
                If (Not ch.IsDigital AndAlso Not ch.ISFormula) Then
                    mCanali.Add(ch)
                End If
            Next
            With grd
                .SetDataBinding(mCanali, String.Empty, True)
                If (.Rows.Count > 1) Then
                    .Select(1, 1)
                End If
            End With
        End If
        Me.enableButtons()
    End Sub

    ''' <summary>
    ''' Grid column indexes used for captions, cell styles, editing rights and unbound values; they
    ''' must match the column layout the grid produces from the binding.
    ''' </summary>
    Private Enum columnName
        IDChannel = 0
        Esporta = 1
        Name = 2
        Tag = 3
        M = 4
        Q = 5
        Data = 6
        Description = 7

    End Enum

    ''' <summary>
    ''' Import needs a project that is not recording and is disconnected. Export needs that too,
    ''' plus at least one row flagged for export. The Tag column is editable exactly when import is
    ''' enabled. Errors while reading rows or columns are ignored, so the button states are still
    ''' set.
    ''' </summary>
    Private Sub enableButtons()

        Dim da_esportare = False
        Try
            With grd
                If .IsHandleCreated Then
                    ' Starts at 1 to skip the header row; the first flagged row is enough, so the
                    ' loop stops there.
                    For irow As Integer = 1 To grd.Rows.Count - 1
                        If .Rows(irow).UserData IsNot Nothing AndAlso CBool(.Rows(irow).UserData) Then
                            da_esportare = True
                            Exit For
                        End If


                    Next
                End If
            End With
        Catch ex As Exception
        End Try

        Me.btnCalibImport.Enabled = (mPrj IsNot Nothing AndAlso Not mPrj.Recording AndAlso mPrj.Stato = StatoEnum.Disconnesso)
        Me.btnCalibExport.Enabled = Me.btnCalibImport.Enabled AndAlso da_esportare
        Try
            grd.Cols(columnName.Tag).AllowEditing = btnCalibImport.Enabled
        Catch ex As Exception

        End Try
    End Sub

    Private Sub mPrj_StateChanged(sender As Object, e As StateChangedEventArgs) Handles mPrj.StateChanged
        enableButtons()
    End Sub
    Private Sub btnChiudi_Click(sender As Object, e As EventArgs) Handles btnChiudi.Click
        ' Setting the WithEvents field to Nothing unhooks StateChanged before the control is
        ' disposed.
        mPrj = Nothing
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Registers the "Error" and "Tag" cell styles that CheckDuplicate applies, then sets the
    ''' captions.
    ''' </summary>
    Private Sub ctl_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With Me.bp.Style.Blend
            .Style = Marcom.Controlli.BlendStyle.Horizontal
            .StartColor = GradientColor2
            .FinishColor = GradientColor1
        End With
        With grd
            .Styles("Fixed").BackColor = GradientColor1

            With .Styles.Add("Error", "Normal")
                .BackColor = Color.Red
            End With

            With .Styles.Add("Tag", "Normal")
                .BackColor = Color.LemonChiffon
            End With

        End With
        setHeaderText()

    End Sub

    ''' <summary>
    ''' Also called right after the grid is rebound in the import handler, so the captions are
    ''' applied again.
    ''' </summary>
    Private Sub setHeaderText()

        With grd
            .Cols(columnName.Esporta).Caption = Risorse.Testi.Esporta
            .Cols(columnName.Name).Caption = Risorse.Testi.Name
            .Cols(columnName.Tag).Caption = "Tag"
            .Cols(columnName.M).Caption = "M"
            .Cols(columnName.Q).Caption = "Q"
            .Cols(columnName.Data).Caption = Marcom.Testi.TestiComuni.Data
            .Cols(columnName.Description).Caption = Marcom.Testi.TestiComuni.Descrizione
        End With

    End Sub

    ''' <summary>
    ''' A Tag edit is written to the project's Channel, found by the row's channel name, rather than
    ''' to the grid row itself. A rejected value puts the stored tag back in the cell. Either way
    ''' duplicates are rechecked and TextChanged is raised.
    ''' </summary>
    Private Sub grd_SetUnboundValue(sender As Object, ByVal e As C1.Win.C1FlexGrid.UnboundValueEventArgs) _
        Handles grd.SetUnboundValue
        If e.Col = columnName.Tag Then
            Dim rec As DataRec.DataRecDS.ChannelsRow = CType(grd.Rows(e.Row).DataSource, DataRec.DataRecDS.ChannelsRow)

            ' The whole value must be 1 to 32 word characters: "T_01" is accepted, while "T 01"
            ' (space) or a 33-character name is rejected.
            Dim regexString As String = "^((\w{1,32}))$"
            Dim RegEx As New System.Text.RegularExpressions.Regex(regexString)

            Dim origine As String = e.Value.ToString

            If (RegEx.IsMatch(origine)) Then
                Dim ch As Channel = mPrj.Canali.GetChannelFromName(rec.Name)
                ch.SetTag(e.Value.ToString)
            Else
                e.Value = rec.Tag
            End If
            CheckDuplicate()
            OnTextChanged(EventArgs.Empty)

        End If

        ' The flag is toggled rather than taken from e.Value. A row with no UserData counts as
        ' unflagged, so the first click sets it to True.
        If e.Col = columnName.Esporta Then

            With Me.grd.Rows(e.Row)

                If .UserData Is Nothing Then
                    .UserData = True
                Else
                    .UserData = Not CBool(.UserData)
                End If
            End With
            enableButtons()

        End If
    End Sub

    Private Sub grd_GetUnboundValue(sender As Object, ByVal e As C1.Win.C1FlexGrid.UnboundValueEventArgs) _
        Handles grd.GetUnboundValue
        ' Row 0 is the header and has no bound channel row.
        If e.Row > 0 Then
            If e.Col = columnName.Tag Then
                Dim rec As DataRec.DataRecDS.ChannelsRow = CType(Me.grd.Rows(e.Row).DataSource, DataRec.DataRecDS.ChannelsRow)
                ' Shows TagOrName, the same key the export uses to find tags in the file.
                e.Value = rec.TagOrName
            End If

            If e.Col = columnName.Esporta Then
                With Me.grd.Rows(e.Row)

                    If .UserData Is Nothing Then
                        e.Value = False
                    Else
                        e.Value = CBool(.UserData)
                    End If
                End With
            End If

        End If
    End Sub

    ''' <summary>
    ''' Compares each listed channel against the whole Channels table and paints its Tag cell in row
    ''' i+1 with the "Error" or "Tag" style.
    ''' </summary>
    Public Sub CheckDuplicate()

        For i As Integer = 0 To mCanali.Count - 1
            Dim rec As DataRec.DataRecDS.ChannelsRow = mCanali.Item(i)
            If (FunzioniDB.IsTagDuplicate(rec, mTables.Channels)) Then
                grd.SetCellStyle(i + 1, columnName.Tag, "Error")
            Else
                grd.SetCellStyle(i + 1, columnName.Tag, "Tag")
            End If
        Next
    End Sub


    Private Sub btnCalibExport_Click(sender As Object, e As EventArgs) Handles btnCalibExport.Click
        Dim exportDlg As New SaveFileDialog()
        exportDlg.Filter = "File Calibrazione (*.calib)|*.calib"
        exportDlg.FilterIndex = 1
        exportDlg.RestoreDirectory = True
        exportDlg.CheckFileExists = False
        ' No overwrite prompt is needed because an existing file is updated, not replaced.
        exportDlg.OverwritePrompt = False
        If exportDlg.ShowDialog() = DialogResult.OK Then
            esportaCalibrazione(exportDlg.FileName)
        End If
    End Sub


    ''' <summary>
    ''' Starts from the file's current contents, or an empty set. Each flagged channel updates the
    ''' tag with the same TagOrName, or adds a new one. Tags for channels that are not flagged stay
    ''' in the file as they were. The file is saved once, after the loop.
    ''' </summary>
    Private Sub esportaCalibrazione(file As String)
        Dim tf As Calib.FileTags = Calib.FileTags.RestoreOrEmpty(file)

        Dim rec As DataRec.DataRecDS.ChannelsRow

        For i As Integer = 0 To mCanali.Count - 1
            rec = mCanali.Item(i)
            Dim esporta As Boolean = False

            With grd.Rows(i + 1)
                esporta = (.UserData IsNot Nothing AndAlso CBool(.UserData))
            End With
            If (esporta) Then
                Dim tag As Calib.Tag = tf.GetTagFromName(rec.TagOrName)
                Dim newTag = tag Is Nothing
                If (newTag) Then
                    tag = New Calib.Tag With {.Name = rec.TagOrName}
                End If

                tag.M = rec.CalibM
                tag.Q = rec.CalibQ
                ' A channel with no calibration date gets the current time as its date.
                If (rec.IsDataCalibrazioneNull) Then
                    tag.Data = Now
                Else
                    tag.Data = rec.DataCalibrazione
                End If

                If (newTag) Then 'Aggiunge il tag solo se nuovo...
                    tf.Tags.Add(tag)
                End If

            End If
        Next

        tf.Save()
        Logger.WriteInfo("Creato/aggiornato file calibrazione: " & file)
    End Sub

    Private Sub btnCalibImport_Click(sender As Object, e As EventArgs) Handles btnCalibImport.Click
        Dim importDlg As New OpenFileDialog()
        importDlg.Filter = "File Calibrazione (*.calib)|*.calib"
        importDlg.FilterIndex = 1
        importDlg.RestoreDirectory = True
        importDlg.CheckFileExists = True
        If importDlg.ShowDialog() = DialogResult.OK Then
            Dim tf As Calib.FileTags = Calib.FileTags.RestoreOrEmpty(importDlg.FileName)
            ' The file's tags are sorted by name before they are handed to the import dialog.
            Calib.ComparaTag.Default.OrdinaPer(Calib.ComparaTag.TipoComparazione.Nome)
            tf.Tags.Sort(Calib.ComparaTag.Default)
            Logger.WriteInfo("Letto file calibrazione: " & importDlg.FileName)
            Using importCalib As New frmImportCalib(mCanali, tf)
                If (importCalib.ShowDialog = DialogResult.OK) Then
                    ' Binding to Nothing and then back to mCanali makes the grid reread rows the
                    ' dialog may have changed. Captions and duplicate styles are then reapplied.
                    grd.SetDataBinding(Nothing, String.Empty, True)
                    grd.SetDataBinding(mCanali, String.Empty, True)
                    setHeaderText()
                    OnTextChanged(EventArgs.Empty)
                    CheckDuplicate()

                End If
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Clears the tag of each selected data row through its project Channel. Refresh makes the
    ''' unbound Tag column read the values again.
    ''' </summary>
    Private Sub btnReimpostaTag_Click(sender As Object, e As EventArgs) Handles btnReimpostaTag.Click
        With grd
            If (.Selection.IsValid) Then
                For irow As Integer = .Rows.Fixed To .Rows.Count - 1
                    If (.Rows(irow).Selected) Then
                        Dim rec As DataRec.DataRecDS.ChannelsRow = CType(.Rows(irow).DataSource, DataRec.DataRecDS.ChannelsRow)
                        Dim ch As Channel = mPrj.Canali.GetChannelFromName(rec.Name)
                        ch.SetTag(String.Empty)
                    End If
                Next
                .Refresh()
                OnTextChanged(EventArgs.Empty)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Writes 1 to M and 0 to Q directly on each selected channel row, then refreshes the grid and
    ''' reports the change.
    ''' </summary>
    Private Sub btnAzzeraCalibrazione_Click(sender As Object, e As EventArgs) Handles btnAzzeraCalibrazione.Click
        With grd
            If (.Selection.IsValid) Then
                For irow As Integer = .Rows.Fixed To .Rows.Count - 1
                    If (.Rows(irow).Selected) Then
                        Dim rec As DataRec.DataRecDS.ChannelsRow = CType(.Rows(irow).DataSource, DataRec.DataRecDS.ChannelsRow)
                        rec.CalibM = 1D
                        rec.CalibQ = 0D
                    End If
                Next
                .Refresh()
                OnTextChanged(EventArgs.Empty)
            End If

        End With
    End Sub

    ''' <summary>
    ''' Overwrites every data row's individual export flag with the checkbox state, then
    ''' re-evaluates the export button.
    ''' </summary>
    Private Sub chkExportSelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles chkExportSelectAll.CheckedChanged
        With grd
            Dim select_all As Boolean = chkExportSelectAll.Checked
            For i As Integer = .Rows.Fixed To .Rows.Count - 1
                With .Rows(i)
                    .UserData = select_all
                End With
            Next
            .Refresh()
        End With
        enableButtons()
    End Sub
End Class
