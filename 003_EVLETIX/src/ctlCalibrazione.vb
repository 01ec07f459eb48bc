' Manages calibration sets, bound to the project's Calib table, and for the selected set lets the
' user choose and order the non-digital channels it covers. The grid and two list views share one
' DataRecDS taken from the project in Init. Selecting a grid row rebuilds both lists through
' grd_SelChange, which other handlers call again to refresh. Init must run before any button
' handler, because they all dereference mTables or mPrj. Every data edit ends with OnTextChanged,
' the only change notification this control raises.
Imports EVLETIX.DataRec
Imports EVLETIX.DataRec.DataRecDS

Public Class ctlCalibrazione

    Private mTables As DataRecDS
    ''' <summary>
    ''' The CalibRow under the grid selection, or Nothing when no data row is selected; the channel
    ''' buttons and the calibration dialog act on it.
    ''' </summary>
    Private mCalibrazioneSelezionta As CalibRow
    ''' <summary>
    ''' WithEvents so that StateChanged updates button enabling; setting it to Nothing in
    ''' btnChiudi_Click detaches that handler.
    ''' </summary>
    Private WithEvents mPrj As Project

    Public Sub Init(ByVal progetto As Project)
        ' Only the first call binds the grid; later calls skip to refreshing the button states.
        If mPrj Is Nothing Then
            mPrj = progetto
            mTables = progetto.DR.Tabelle

            With Me.grd
                .DataMember = String.Empty
                .DataSource = mTables.Calib
                .Cols("IDCalib").Visible = False
                ' Row 0 is the fixed header row, so a data row exists only when Count > 1;
                ' selecting (1,1) fills the channel lists straight away.
                If .Rows.Count > 1 Then .Select(1, 1)
                .Rows(0).Height = .Rows(0).HeightDisplay * 2
            End With
        End If
        enableBtnDoCalibration()

    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        With mTables.Calib
            ' The default name is the localized prefix plus the new row count, e.g. "…3" when two
            ' sets already exist.
            .AddCalibRow(Risorse.Testi.Calibration & (.Rows.Count + 1), 2)
        End With
        ' The new data row is the grid's last row; editing starts on column 1 so the user can
        ' rename it at once.
        Me.grd.StartEditing(Me.grd.Rows.Count - 1, 1)
        OnTextChanged(EventArgs.Empty)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If Me.grd.RowSel < 1 Then Exit Sub
        ' Grid rows are offset by one from table rows because of the header row, so grid row 3
        ' removes table row 2.
        mTables.Calib.Rows.RemoveAt(Me.grd.RowSel - 1)
        OnTextChanged(EventArgs.Empty)
    End Sub

    Private Sub grd_SelChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.SelChange
        ' RowSel is 0 or lower when only the header or nothing is selected, which hides the
        ' channel panel below.
        If Me.grd.RowSel > 0 Then
            Dim lChannels As New ArrayList
            mCalibrazioneSelezionta = mTables.Calib(Me.grd.RowSel - 1)


            With mCalibrazioneSelezionta
                Dim lItem As ListViewItem

                Me.lvCanaliSelezionati.Items.Clear()
                Me.lvCanaliNonSelezionati.Items.Clear()

                ' GetChannelCalibRows returns an array, so deleting rows from the table inside
                ' this loop does not disturb the enumeration.
                For Each cc As ChannelCalibRow In .GetChannelCalibRows
                    If Not ChannelIsDigital(cc.ChannelsRow) Then
                        lItem = New ListViewItem(cc.Ordine.ToString)
                        lItem.SubItems.Add(cc.ChannelsRow.Name)
                        lItem.SubItems.Add(cc.ChannelsRow.CalibM.ToString("0.00"))
                        lItem.SubItems.Add(cc.ChannelsRow.CalibQ.ToString("0.00"))
                        lItem.Tag = cc
                        Me.lvCanaliSelezionati.Items.Add(lItem)
                        lChannels.Add(cc.ChannelsRow)
                    Else
                        mTables.ChannelCalib.RemoveChannelCalibRow(cc)
                    End If
                Next

                ' The right list gets every non-digital channel not already in the set, matched by
                ' ChannelsRow identity collected above.
                For Each c As ChannelsRow In mTables.Channels
                    If Not ChannelIsDigital(c) AndAlso Not lChannels.Contains(c) Then
                        lItem = New ListViewItem(c.Name)
                        lItem.Tag = c
                        Me.lvCanaliNonSelezionati.Items.Add(lItem)
                    End If
                Next
            End With
        Else
            mCalibrazioneSelezionta = Nothing
        End If

        ' All channel controls follow one visibility flag: shown only while a calibration set is
        ' selected.
        Me.lvCanaliNonSelezionati.Visible = Not mCalibrazioneSelezionta Is Nothing
        Me.lvCanaliSelezionati.Visible = Me.lvCanaliNonSelezionati.Visible
        Me.btnDX.Visible = Me.lvCanaliNonSelezionati.Visible
        Me.btnGiu.Visible = Me.lvCanaliNonSelezionati.Visible
        Me.btnSU.Visible = Me.lvCanaliNonSelezionati.Visible
        Me.btnSX.Visible = Me.lvCanaliNonSelezionati.Visible
        Me.lblCanaliSelezionati.Visible = Me.lvCanaliNonSelezionati.Visible
        Me.lblCanaliNonSelezionati.Visible = Me.lvCanaliNonSelezionati.Visible
        Me.btnDoCalibration.Visible = Me.lvCanaliNonSelezionati.Visible
    End Sub


    Private Sub btnSX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSX.Click

        Dim lItems As ListView.SelectedListViewItemCollection = Me.lvCanaliNonSelezionati.SelectedItems

        ' Removing each moved item from the source list also drops it from SelectedItems, so index
        ' 0 is always the next unprocessed item and the loop runs once per originally selected
        ' item.
        For x As Integer = 0 To lItems.Count - 1
            Dim cc As ChannelCalibRow = mTables.ChannelCalib.NewChannelCalibRow
            cc.ChannelsRow = CType(lItems(0).Tag, ChannelsRow)
            cc.CalibRow = mCalibrazioneSelezionta
            ' The new channel is appended at the end: with three channels listed it gets Ordine 4.
            cc.Ordine = Me.lvCanaliSelezionati.Items.Count + 1
            mTables.ChannelCalib.AddChannelCalibRow(cc)

            Dim lItem As New ListViewItem(cc.Ordine.ToString)

            lItem.SubItems.Add(cc.ChannelsRow.Name)
            lItem.SubItems.Add(cc.ChannelsRow.CalibM.ToString("0.00"))
            lItem.SubItems.Add(cc.ChannelsRow.CalibQ.ToString("0.00"))
            lItem.Tag = cc
            Me.lvCanaliSelezionati.Items.Add(lItem)
            Me.lvCanaliNonSelezionati.Items.Remove(lItems(0))
        Next
        lItems = Nothing
        OnTextChanged(EventArgs.Empty)
    End Sub


    Private Sub btnDX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDX.Click

        Dim lItems As ListView.SelectedListViewItemCollection = Me.lvCanaliSelezionati.SelectedItems

        ' Same pattern as btnSX_Click: the removal at the end of each pass shifts the next
        ' selected item to index 0.
        For x As Integer = 0 To lItems.Count - 1
            Dim cc As ChannelCalibRow = CType(lItems(0).Tag, ChannelCalibRow)

            Dim lItem As New ListViewItem(cc.ChannelsRow.Name)
            lItem.Tag = cc.ChannelsRow
            Me.lvCanaliNonSelezionati.Items.Add(lItem)
            mTables.ChannelCalib.RemoveChannelCalibRow(cc)
            Me.lvCanaliSelezionati.Items.Remove(lItems(0))
        Next
        lItems = Nothing

        ' The remaining channels are renumbered 1..n from their list position so that Ordine stays
        ' contiguous, e.g. removing the second of three makes the old third become 2.
        For Each lItem As ListViewItem In Me.lvCanaliSelezionati.Items
            lItem.Text = (lItem.Index + 1).ToString
            CType(lItem.Tag, ChannelCalibRow).Ordine = lItem.Index + 1
        Next
        OnTextChanged(EventArgs.Empty)
    End Sub

    Private Sub btnSU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSU.Click

        Dim lItems As ListView.SelectedListViewItemCollection = Me.lvCanaliSelezionati.SelectedItems

        If lItems.Count > 0 Then
            ' Only the first selected item moves, and not when it is already at the top.
            If lItems(0).Index > 0 Then
                Dim cc As ChannelCalibRow = CType(lItems(0).Tag, ChannelCalibRow)
                ' With the item at index 2 (number 3), it takes number 2 and its upper neighbour
                ' at index 1 takes 3; Sort then reorders the rows.
                lItems(0).Text = lItems(0).Index.ToString
                cc.Ordine = lItems(0).Index
                Dim ii As ListViewItem = Me.lvCanaliSelezionati.Items(lItems(0).Index - 1)
                ii.Text = (lItems(0).Index + 1).ToString
                CType(ii.Tag, ChannelCalibRow).Ordine = lItems(0).Index + 1
                Me.lvCanaliSelezionati.Sort()
            End If
        End If

        lItems = Nothing
        OnTextChanged(EventArgs.Empty)
    End Sub

    Private Sub btnGiu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGiu.Click

        Dim lItems As ListView.SelectedListViewItemCollection = Me.lvCanaliSelezionati.SelectedItems

        If lItems.Count > 0 Then
            ' Mirror of btnSU_Click: the item at index 1 (number 2) takes 3, and the neighbour
            ' below takes 2.
            If lItems(0).Index < Me.lvCanaliSelezionati.Items.Count - 1 Then
                Dim cc As ChannelCalibRow = CType(lItems(0).Tag, ChannelCalibRow)
                lItems(0).Text = (lItems(0).Index + 2).ToString
                cc.Ordine = lItems(0).Index + 2
                Dim ii As ListViewItem = Me.lvCanaliSelezionati.Items(lItems(0).Index + 1)
                ii.Text = (lItems(0).Index + 1).ToString
                CType(ii.Tag, ChannelCalibRow).Ordine = lItems(0).Index + 1
                Me.lvCanaliSelezionati.Sort()
            End If
        End If
        lItems = Nothing
        OnTextChanged(EventArgs.Empty)
    End Sub

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        ' Clearing mPrj before disposing releases the StateChanged subscription.
        mPrj = Nothing
        Me.Dispose()
    End Sub

    Private Sub ctl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Me.bp.Style.Blend
            .Style = Marcom.Controlli.BlendStyle.Vertical
            .StartColor = GradientColor2
            .FinishColor = GradientColor1

        End With

        Me.lvCanaliSelezionati.HeaderBackColor = GradientColor1

        With Me.grd
            .Styles("Fixed").BackColor = GradientColor1
            .Cols("Name").Caption = Risorse.Testi.Name
            .Cols("Punti").Caption = Risorse.Testi.Punti
        End With
        Me.chCanale.Text = Risorse.Testi.Name
    End Sub

    Private Sub grdPagine_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grd.AfterEdit
        ' An edit in column 2 rebuilds the channel lists; every grid edit counts as a change.
        If e.Col = 2 Then grd_SelChange(Nothing, Nothing)
        OnTextChanged(EventArgs.Empty)
    End Sub

    Private Sub enableBtnDoCalibration()
        ' Running a calibration needs a project that is connected and not recording; adding,
        ' deleting and resetting need only that it is not recording.
        Me.btnDoCalibration.Enabled = Not mPrj Is Nothing AndAlso
                                      Not mPrj.Recording AndAlso
                                      mPrj.Stato = StatoEnum.Connesso
        Me.btnAdd.Enabled = Not mPrj Is Nothing AndAlso
                            Not mPrj.Recording
        Me.btnDelete.Enabled = Me.btnAdd.Enabled
        Me.btnCalibCancel.Enabled = Me.btnAdd.Enabled
    End Sub

    Private Sub mPrj_StateChanged(ByVal sender As Object, ByVal e As StateChangedEventArgs) Handles mPrj.StateChanged
        enableBtnDoCalibration()
    End Sub

    Private Sub btnDoCalibration_Click(sender As Object, e As EventArgs) Handles btnDoCalibration.Click
        Dim l As New frmCalibration(mPrj, mCalibrazioneSelezionta)

        ' The dialog is modal; once it closes the lists are rebuilt so they show the channels'
        ' current CalibM and CalibQ.
        l.ShowDialog(Me.ParentForm)
        l.Dispose()
        grd_SelChange(Nothing, Nothing)
    End Sub

    Private Sub btnCalibCancel_Click(sender As Object, e As EventArgs) Handles btnCalibCancel.Click
        If mCalibrazioneSelezionta Is Nothing Then Exit Sub
        Dim lChannelsCalibRows() As ChannelCalibRow = mCalibrazioneSelezionta.GetChannelCalibRows()
        Dim currCalib As ChannelCalibRow

        ' Each channel in the selected set is reset to CalibM = 1 and CalibQ = 0 and timestamped
        ' with the current time.
        For Each currCalib In lChannelsCalibRows
            With currCalib.ChannelsRow
                .CalibM = 1
                .CalibQ = 0
                .DataCalibrazione = Now
            End With

        Next

        ' The set itself and its channel list remain; only the channels' coefficients change, so
        ' the rebuilt list shows 1.00 and 0.00.
        Logger.WriteInfo("Calibrazione " + mCalibrazioneSelezionta.Name + " cancellata.")
        grd_SelChange(Nothing, Nothing)
        OnTextChanged(EventArgs.Empty)

    End Sub

End Class
