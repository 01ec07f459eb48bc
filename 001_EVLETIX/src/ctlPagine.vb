' A user control that edits the page list of a DataRecDS and the ordered channels assigned to each
' page. The grid binds to the Pages table. For the page selected in it, two list views show the
' channels assigned through ChannelPage rows and the channels still available. Only channels whose
' ChannelIsDigital result matches the page (Type 0 means digital) are listed. Init must run before
' any button or grid handler, since they all dereference the stored tables. Every edit raises
' TextChanged so the host can see that the data changed.
Imports Landador.Controlli
Imports EVLETIX.DataRec
Public Class ctlPagine
    ''' <summary>
    ''' Set only by the first Init call and used by every handler afterwards.
    ''' </summary>
    Private mTables As DataRecDS
    ''' <summary>
    ''' Page row behind the grid selection, rebuilt by grdPagine_SelChange; Nothing when no data row
    ''' is selected. btnSX uses it as the parent of new ChannelPage rows.
    ''' </summary>
    Private mPaginaSelezionta As DataRecDS.PagesRow

    Public Sub Init(ByVal tables As DataRecDS)
        ' Later calls are ignored, so the control stays bound to the first tables passed.
        If mTables Is Nothing Then
            mTables = tables
            With grdPagine
                .DataMember = String.Empty
                .DataSource = mTables.Pages
                .Cols("IDPage").Visible = False
                ' Grid row 0 is the fixed header, so grid row n shows Pages(n - 1); row 1 is the
                ' first page, if there is one.
                If .Rows.Count > 1 Then
                    .Select(1, 1)
                End If
                Dim columns(0) As String
                columns(0) = "Nome"
                ' Column 2 values are displayed through a lookup that matches them against the ID
                ' column of Configuration.TipiPagina and shows its Nome column.
                .Cols(2).DataMap = New C1.Win.C1FlexGrid.MultiColumnDictionary(Configuration.TipiPagina, "ID", columns, 0)

                .Cols(1).Width = 100
                .Cols(2).Width = 70
                .Cols(3).Width = 70
                .Cols(4).Width = 60

                ' The header row is made three lines tall for the captions set in ctl_Load.
                .Rows(0).Height = .Rows(0).HeightDisplay * 3
            End With
        End If

    End Sub


    Private Sub btnAddPagina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddPagina.Click
        With mTables.Pages
            ' The default name is the resource text plus the count after adding; with 3 pages the
            ' new one ends in "4". Type 1 makes it a non-digital page.
            .AddPagesRow(Risorse.Testi.Pagina & (.Rows.Count + 1), 1, False, False, False)
        End With
        ' The new page is the last grid row, and editing starts in its name column.
        grdPagine.StartEditing(grdPagine.Rows.Count - 1, 1)
        MyBase.OnTextChanged(EventArgs.Empty)
    End Sub

    Private Sub btnDeletePagina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeletePagina.Click
        ' RowSel 0 is the header row, so there is nothing to delete.
        If grdPagine.RowSel < 1 Then Exit Sub
        ' Converts the grid row to a table index; with RowSel 2, Pages row 1 is removed.
        mTables.Pages.Rows.RemoveAt(grdPagine.RowSel - 1)
        MyBase.OnTextChanged(EventArgs.Empty)
    End Sub

    Private Sub grdPagine_SelChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdPagine.SelChange
        If grdPagine.RowSel > 0 Then
            Dim lv As Windows.Forms.ListViewItem
            Dim tmp As New ArrayList
            Dim isDigital As Boolean
            mPaginaSelezionta = mTables.Pages(grdPagine.RowSel - 1)
            With mPaginaSelezionta
                ' A null Type is written back as 1, so the page counts as non-digital.
                If .IsTypeNull Then .Type = 1
                isDigital = (.Type = 0)
                lvCanaliSelezionati.Items.Clear()
                lvCanaliNonSelezionati.Items.Clear()

                For Each row As DataRecDS.ChannelPageRow In .GetChannelPageRows
                    ' Assignments whose channel kind differs from the page's are removed, which
                    ' drops them after the page type changes.
                    If isDigital = ChannelIsDigital(row.ChannelsRow) Then
                        'canali presenti nella pagina corrente
                        lv = New Windows.Forms.ListViewItem(row.Ordine.ToString)
                        lv.SubItems.Add(row.ChannelsRow.Name)
                        lv.Tag = row
                        lvCanaliSelezionati.Items.Add(lv)

                        ' Collects the assigned channels so the second loop leaves them out of the
                        ' available list.
                        tmp.Add(row.ChannelsRow)
                    Else
                        mTables.ChannelPage.RemoveChannelPageRow(row)
                    End If
                Next

                'canali non presenti nella pagina corrente
                For Each canale As DataRecDS.ChannelsRow In mTables.Channels
                    If isDigital = ChannelIsDigital(canale) AndAlso Not tmp.Contains(canale) Then
                        lv = New Windows.Forms.ListViewItem(canale.Name)
                        lv.Tag = canale
                        lvCanaliNonSelezionati.Items.Add(lv)
                    End If
                Next

            End With
        Else
            mPaginaSelezionta = Nothing
        End If

        ' The lists, arrows and labels are shown only while a page is selected.
        Me.lvCanaliNonSelezionati.Visible = (mPaginaSelezionta IsNot Nothing)
        Me.lvCanaliSelezionati.Visible = Me.lvCanaliNonSelezionati.Visible
        Me.btnDX.Visible() = Me.lvCanaliNonSelezionati.Visible
        Me.btnGiu.Visible() = Me.lvCanaliNonSelezionati.Visible
        Me.btnSU.Visible() = Me.lvCanaliNonSelezionati.Visible
        Me.btnSX.Visible() = Me.lvCanaliNonSelezionati.Visible
        Me.lblCanaliSelezionati.Visible() = Me.lvCanaliNonSelezionati.Visible
        Me.lblCanaliNonSelezionati.Visible() = Me.lvCanaliNonSelezionati.Visible

    End Sub

    Private Sub btnSX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSX.Click
        Dim selectedItems As Windows.Forms.ListView.SelectedListViewItemCollection = Me.lvCanaliNonSelezionati.SelectedItems
        Dim lv As Windows.Forms.ListViewItem
        Dim row As DataRecDS.ChannelPageRow
        ' Count is read once. Item 0 is taken on each pass because removing it at the end of the
        ' pass deselects it; with 3 selected, each is moved in turn.
        For i As Integer = 0 To selectedItems.Count - 1

            row = mTables.ChannelPage.NewChannelPageRow
            row.ChannelsRow = selectedItems(0).Tag()
            row.PagesRow = mPaginaSelezionta
            ' Appends at the end; with 2 channels assigned, the new ones get Ordine 3, then 4.
            row.Ordine = Me.lvCanaliSelezionati.Items.Count + 1
            mTables.ChannelPage.AddChannelPageRow(row)
            lv = New Windows.Forms.ListViewItem(row.Ordine.ToString)
            lv.SubItems.Add(row.ChannelsRow.Name)
            lv.Tag = row
            Me.lvCanaliSelezionati.Items.Add(lv)
            lvCanaliNonSelezionati.Items.Remove(selectedItems(0))

        Next

        MyBase.OnTextChanged(EventArgs.Empty)
    End Sub

    Private Sub btnDX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDX.Click
        Dim selectedItems As Windows.Forms.ListView.SelectedListViewItemCollection = Me.lvCanaliSelezionati.SelectedItems
        Dim lv As Windows.Forms.ListViewItem
        Dim row As DataRecDS.ChannelPageRow
        For i As Integer = 0 To selectedItems.Count - 1
            ' Items in the assigned list carry their ChannelPageRow as Tag; items in the available
            ' list carry a ChannelsRow.
            row = selectedItems(0).Tag()
            lv = New Windows.Forms.ListViewItem(row.ChannelsRow.Name)
            lv.Tag = row.ChannelsRow
            lvCanaliNonSelezionati.Items.Add(lv)
            mTables.ChannelPage.RemoveChannelPageRow(row)
            Me.lvCanaliSelezionati.Items.Remove(selectedItems(0))
        Next
        ' Renumbers the remaining items 1..n in list order; removing the second of 3 turns the old
        ' third into 2.
        For Each lv In Me.lvCanaliSelezionati.Items
            lv.Text = (lv.Index + 1).ToString
            CType(lv.Tag, DataRecDS.ChannelPageRow).Ordine = lv.Index + 1
        Next
        MyBase.OnTextChanged(EventArgs.Empty)
    End Sub

    Private Sub btnSU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSU.Click
        Dim lv As Windows.Forms.ListViewItem
        Dim selectedItems As Windows.Forms.ListView.SelectedListViewItemCollection = Me.lvCanaliSelezionati.SelectedItems
        If selectedItems.Count > 0 Then
            If selectedItems(0).Index > 0 Then
                ' Swaps with the previous item. The selected item at index 2 gets "2" and Ordine
                ' 2, and the item above it gets "3"; Sort then relies on the list's sorting setup
                ' to reorder them.
                selectedItems(0).Text = selectedItems(0).Index.ToString
                CType(selectedItems(0).Tag, DataRecDS.ChannelPageRow).Ordine = selectedItems(0).Index
                lv = Me.lvCanaliSelezionati.Items(selectedItems(0).Index - 1)
                lv.Text = (selectedItems(0).Index + 1).ToString
                CType(lv.Tag, DataRecDS.ChannelPageRow).Ordine = selectedItems(0).Index + 1
                Me.lvCanaliSelezionati.Sort()
            End If
        End If

        ' Raised even when nothing moved.
        MyBase.OnTextChanged(EventArgs.Empty)
    End Sub

    Private Sub btnGiu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGiu.Click
        Dim lv As Windows.Forms.ListViewItem
        Dim selectedItems As Windows.Forms.ListView.SelectedListViewItemCollection = Me.lvCanaliSelezionati.SelectedItems
        If selectedItems.Count > 0 Then
            If selectedItems(0).Index < Me.lvCanaliSelezionati.Items.Count - 1 Then
                ' Swaps with the next item. The selected item at index 1 gets "3" and Ordine 3,
                ' and the item below it gets "2".
                selectedItems(0).Text = (selectedItems(0).Index + 2).ToString
                CType(selectedItems(0).Tag, DataRecDS.ChannelPageRow).Ordine = selectedItems(0).Index + 2
                lv = Me.lvCanaliSelezionati.Items(selectedItems(0).Index + 1)
                lv.Text = (selectedItems(0).Index + 1).ToString
                CType(lv.Tag, DataRecDS.ChannelPageRow).Ordine = selectedItems(0).Index + 1
                Me.lvCanaliSelezionati.Sort()
            End If
        End If
        MyBase.OnTextChanged(EventArgs.Empty)
    End Sub

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        ' Disposing removes the control from its parent.
        Me.Dispose()
    End Sub

    Private Sub ctl_Load(sender As Object, e As EventArgs) Handles Me.Load
        With bp.Style.Blend
            .Style = BlendStyle.UpDiagonal
            .StartColor = GradientColor2
            .FinishColor = GradientColor1
        End With

        With grdPagine
            .Styles("Fixed").BackColor = GradientColor1
            ' Captions come from resource strings, looked up by bound column name.
            .Cols("Name").Caption = Risorse.Testi.Name
            .Cols("Type").Caption = Risorse.Testi.Type
            .Cols("ReportGraph").Caption = Risorse.Testi.ReportGraph
            .Cols("ReportTable").Caption = Risorse.Testi.ReportTable
        End With
    End Sub

    Private Sub grdPagine_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdPagine.AfterEdit
        ' A change in column 2 rebuilds the channel lists for the new kind, which also removes
        ' assignments that no longer match.
        If e.Col = 2 Then
            Me.grdPagine_SelChange(Nothing, Nothing)
        End If
        MyBase.OnTextChanged(EventArgs.Empty)
    End Sub
End Class
