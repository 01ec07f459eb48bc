' Edits calibration definitions from the project's data set: a grid bound to the Calib table picks
' one calibration, and two list views split the non-digital channels into those assigned to it and
' those still free. Init must run first, because it stores the project and tables that every
' handler reads. The grid's selection handler rebuilds both lists and caches the current
' calibration row in mCalibrazioneSelezionta, which the move, reorder, calibrate and cancel
' handlers all act on. Every edit ends by raising TextChanged, and project state changes
' re-evaluate which buttons are enabled.
Imports EVLETIX.DataRec
Imports Landador.Controlli
Public Class ctlCalibrazione

    ''' <summary>
    ''' Tables of the project's DR object; set once by Init and shared by all handlers.
    ''' </summary>
    Dim mTables As DataRecDS
    ''' <summary>
    ''' Calibration row behind the current grid selection, or Nothing when no data row is selected.
    ''' </summary>
    Dim mCalibrazioneSelezionta As DataRecDS.CalibRow
    ''' <summary>
    ''' Declared WithEvents so StateChanged keeps the button states current while a project is
    ''' attached.
    ''' </summary>
    Private WithEvents mPrj As Project

    ''' <summary>
    ''' Binds only on the first call, so later calls just refresh the button states.
    ''' </summary>
    Public Sub Init(ByVal progetto As Project)
        If mPrj Is Nothing Then
            mPrj = progetto
            mTables = progetto.DR.Tabelle
            With grd
                .DataMember = String.Empty
                .DataSource = mTables.Calib
                ' The key column stays in the bound table but is not shown to the user.
                CType(.Cols("IDCalib"), C1.Win.C1FlexGrid.RowCol).Visible = False
                ' Row 0 is the fixed header, so a count above 1 means at least one calibration
                ' exists to preselect.
                If .Rows.Count > 1 Then
                    Call .Select(1, 1)
                End If
                ' Doubles the header height, giving room for two lines of caption text.
                .Rows(0).Height = .Rows(0).HeightDisplay * 2
            End With
        End If
        enableBtnDoCalibration()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        With mTables.Calib
            ' The new name is the localized word plus the count after adding, e.g. with 2 rows
            ' present the new one ends in "3".
            .AddCalibRow(Risorse.Testi.Calibration & CStr(.Rows.Count + 1), 2)
        End With
        ' Opens the newly added last row's name cell for editing.
        Call grd.StartEditing(grd.Rows.Count - 1, 1)
        Call OnTextChanged(EventArgs.Empty)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' Grid row 0 is the header, so grid row N maps to table row N-1; RowSel 0 or less means
        ' nothing to delete.
        If grd.RowSel > 0 Then
            Call mTables.Calib.Rows.RemoveAt(grd.RowSel - 1)
        End If
        Call OnTextChanged(EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Also called directly with Nothing arguments after edits, calibration or cancel, to rebuild
    ''' both lists from the table.
    ''' </summary>
    Private Sub grd_SelChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.SelChange
        If grd.RowSel > 0 Then
            Dim canaliPreseti As New ArrayList
            ' Header offset again: RowSel 3 reads Calib(2).
            mCalibrazioneSelezionta = mTables.Calib(grd.RowSel - 1)
            With mCalibrazioneSelezionta
                lvCanaliSelezionati.Items.Clear()
                lvCanaliNonSelezionati.Items.Clear()
                ' GetChannelCalibRows returns an array, so removing rows inside this loop does not
                ' disturb the enumeration.
                For Each rowChannelCalib As DataRecDS.ChannelCalibRow In .GetChannelCalibRows
                    If Not ChannelIsDigital(rowChannelCalib.ChannelsRow) Then
                        Dim item As New ListViewItem(rowChannelCalib.Ordine.ToString)
                        item.SubItems.Add(rowChannelCalib.ChannelsRow.Name)
                        item.SubItems.Add(rowChannelCalib.ChannelsRow.CalibM.ToString("0.00"))
                        item.SubItems.Add(rowChannelCalib.ChannelsRow.CalibQ.ToString("0.00"))

                        item.Tag = rowChannelCalib
                        lvCanaliSelezionati.Items.Add(item)
                        canaliPreseti.Add(rowChannelCalib.ChannelsRow)
                    Else
                        ' Digital channels are pruned from the calibration whenever it is
                        ' displayed.
                        mTables.ChannelCalib.RemoveChannelCalibRow(rowChannelCalib)
                    End If
                Next
                ' The free list holds every non-digital channel not already gathered in
                ' canaliPreseti.
                For Each rowChannel As DataRecDS.ChannelsRow In mTables.Channels
                    If Not ChannelIsDigital(rowChannel) Then
                        If Not canaliPreseti.Contains(rowChannel) Then
                            Dim item As New ListViewItem(rowChannel.Name)
                            item.Tag = rowChannel
                            lvCanaliNonSelezionati.Items.Add(item)
                        End If
                    End If
                Next
            End With
        Else
            mCalibrazioneSelezionta = Nothing
        End If
        ' All the channel-editing controls are shown only while a calibration is selected.
        lvCanaliNonSelezionati.Visible = mCalibrazioneSelezionta IsNot Nothing
        lvCanaliSelezionati.Visible = lvCanaliNonSelezionati.Visible
        btnDX.Visible = lvCanaliNonSelezionati.Visible
        btnGiu.Visible = lvCanaliNonSelezionati.Visible
        btnSU.Visible = lvCanaliNonSelezionati.Visible
        btnSX.Visible = lvCanaliNonSelezionati.Visible
        lblCanaliSelezionati.Visible = lvCanaliNonSelezionati.Visible
        lblCanaliNonSelezionati.Visible = lvCanaliNonSelezionati.Visible
        btnDoCalibration.Visible = lvCanaliNonSelezionati.Visible
    End Sub

    Private Sub btnSX_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSX.Click
        Dim items As ListView.SelectedListViewItemCollection = lvCanaliNonSelezionati.SelectedItems
        ' Removing items(0) from its list view also drops it from the SelectedItems collection, so
        ' items(0) moves on to the next selected item each pass; the bound is fixed at the initial
        ' count.
        For i As Integer = 0 To items.Count - 1
            Dim row As DataRecDS.ChannelCalibRow = mTables.ChannelCalib.NewChannelCalibRow
            row.ChannelsRow = CType(items(0).Tag, DataRecDS.ChannelsRow)
            row.CalibRow = mCalibrazioneSelezionta
            ' Appends at the end, e.g. with 3 assigned channels the new one gets Ordine 4.
            row.Ordine = lvCanaliSelezionati.Items.Count + 1
            mTables.ChannelCalib.AddChannelCalibRow(row)
            Dim item As New ListViewItem(row.Ordine.ToString)
            item.SubItems.Add(row.ChannelsRow.Name)
            item.SubItems.Add(row.ChannelsRow.CalibM.ToString("0.00"))
            item.SubItems.Add(row.ChannelsRow.CalibQ.ToString("0.00"))

            item.Tag = row
            lvCanaliSelezionati.Items.Add(item)
            lvCanaliNonSelezionati.Items.Remove(items(0))

        Next
        Call OnTextChanged(EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Unassigns the selected channels, deleting their ChannelCalib rows and returning them to the
    ''' free list.
    ''' </summary>
    Private Sub btnDX_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDX.Click
        Dim items As ListView.SelectedListViewItemCollection = lvCanaliSelezionati.SelectedItems
        For i As Integer = 0 To items.Count - 1
            Dim chCalib As DataRecDS.ChannelCalibRow = CType(items(0).Tag, DataRecDS.ChannelCalibRow)
            Dim item As New ListViewItem(chCalib.ChannelsRow.Name)
            item.Tag = chCalib.ChannelsRow
            lvCanaliNonSelezionati.Items.Add(item)
            mTables.ChannelCalib.RemoveChannelCalibRow(chCalib)
            lvCanaliSelezionati.Items.Remove(items(0))
        Next
        ' Renumbers the remaining items 1..n so Ordine stays contiguous after removals.
        For Each it As ListViewItem In lvCanaliSelezionati.Items
            it.Text = (it.Index + 1).ToString
            CType(it.Tag, DataRecDS.ChannelCalibRow).Ordine = it.Index + 1
        Next
        Call OnTextChanged(EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Swaps the first selected item with the one above it: at index 2 (Ordine 3) it becomes 2 and
    ''' its upper neighbour becomes 3.
    ''' </summary>
    Private Sub btnSU_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSU.Click
        Dim items As ListView.SelectedListViewItemCollection = lvCanaliSelezionati.SelectedItems
        If items.Count > 0 Then
            If items(0).Index > 0 Then
                ' Index is read before Sort reorders the list, so Index and Index+1 are the old
                ' positions.
                items(0).Text = items(0).Index.ToString
                CType(items(0).Tag, DataRecDS.ChannelCalibRow).Ordine = items(0).Index
                Dim item As ListViewItem = lvCanaliSelezionati.Items(items(0).Index - 1)
                item.Text = (items(0).Index + 1).ToString
                CType(item.Tag, DataRecDS.ChannelCalibRow).Ordine = items(0).Index + 1
                ' Called after both numbers change so the list reorders.
                lvCanaliSelezionati.Sort()
            End If
        End If
        Call OnTextChanged(EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Mirror of btnSU: at index 1 the selected item gets Ordine 3 and the item below gets 2; the
    ''' last item cannot move down.
    ''' </summary>
    Private Sub btnGiu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGiu.Click
        Dim items As ListView.SelectedListViewItemCollection = lvCanaliSelezionati.SelectedItems
        If items.Count > 0 Then
            If items(0).Index < lvCanaliSelezionati.Items.Count - 1 Then
                items(0).Text = (items(0).Index + 2).ToString
                CType(items(0).Tag, DataRecDS.ChannelCalibRow).Ordine = items(0).Index + 2
                Dim item As ListViewItem = lvCanaliSelezionati.Items(items(0).Index + 1)
                item.Text = (items(0).Index + 1).ToString
                CType(item.Tag, DataRecDS.ChannelCalibRow).Ordine = items(0).Index + 1
                lvCanaliSelezionati.Sort()
            End If
        End If
        Call OnTextChanged(EventArgs.Empty)
    End Sub

    Private Sub btnChiudi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        ' Clearing the WithEvents field also unhooks the StateChanged handler before disposal.
        mPrj = Nothing
        Call MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Applies the shared gradient colours and localized captions.
    ''' </summary>
    Private Sub ctl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        With bp.Style.Blend
            .Style = BlendStyle.ShortDiagonal
            .StartColor = GradientColor2
            .FinishColor = GradientColor1
        End With

        lvCanaliSelezionati.HeaderBackColor = GradientColor1

        With grd
            .Styles("Fixed").BackColor = GradientColor1
            .Cols("Name").Caption = Risorse.Testi.Name
            .Cols("Punti").Caption = Risorse.Testi.Punti
        End With
        chCanale.Text = Risorse.Testi.Name

    End Sub

    Private Sub grdPagine_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grd.AfterEdit
        ' Editing column 2 re-runs the selection handler to rebuild the channel lists.
        If e.Col = 2 Then
            Call grd_SelChange(Nothing, Nothing)
        End If
        Call OnTextChanged(EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Running a calibration needs a connected, non-recording project; adding, deleting and
    ''' cancelling need only that it is not recording.
    ''' </summary>
    Private Sub enableBtnDoCalibration()
        btnDoCalibration.Enabled = ((mPrj IsNot Nothing) AndAlso Not mPrj.Recording AndAlso (mPrj.Stato = StatoEnum.Connesso))
        btnAdd.Enabled = ((mPrj IsNot Nothing) AndAlso Not mPrj.Recording)
        btnDelete.Enabled = btnAdd.Enabled
        btnCalibCancel.Enabled = btnAdd.Enabled
    End Sub

    Private Sub mPrj_StateChanged(ByVal sender As Object, ByVal e As StateChangedEventArgs) Handles mPrj.StateChanged
        Call enableBtnDoCalibration()
    End Sub

    Private Sub btnDoCalibration_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDoCalibration.Click
        ' Modal dialog on the selected calibration; afterwards the lists are rebuilt so the M and
        ' Q columns show the current values.
        Dim frm As New frmCalibration(mPrj, mCalibrazioneSelezionta)
        frm.ShowDialog(ParentForm)
        frm.Dispose()
        Call grd_SelChange(Nothing, Nothing)
    End Sub

    Private Sub btnCalibCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalibCancel.Click
        ' Cancel is ignored when no calibration is selected.
        If mCalibrazioneSelezionta Is Nothing Then Exit Sub
        Dim rows() As DataRecDS.ChannelCalibRow = mCalibrazioneSelezionta.GetChannelCalibRows
        ' Each channel assigned to the calibration is set back to CalibM 1.0 and CalibQ 0.0, and
        ' its calibration date is set to now.
        For Each r As DataRecDS.ChannelCalibRow In rows
            With r.ChannelsRow
                .CalibM = 1.0
                .CalibQ = 0.0
                .DataCalibrazione = Now
            End With
        Next
        Logger.WriteInfo("Calibrazione " & mCalibrazioneSelezionta.Name & " cancellata.")
        Call grd_SelChange(Nothing, Nothing)
        Call OnTextChanged(EventArgs.Empty)
    End Sub
End Class
