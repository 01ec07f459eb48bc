' Builds a CSV export, a master visibility check box and the grid of pens for TrendControl. Each
' pen pairs a channel with a chart series. mPenne is the grid's bound list, and each pen's index
' in it is used as the chart row, so adding, deleting and sorting pens also keep the series list
' in step. Edits to a pen go through aggiornaPenne and pennaModificata, which reload data for
' mDataStart to mDataEnd and redraw that pen. The master check box (chkVisible) and the per-pen
' Checked flags drive each other through setChkVisible, with mVisibleCheckAll guarding against
' feedback during bulk changes.
Imports C1.Win.C1FlexGrid
Imports Marcom.Extensions
Imports C1.Win.C1Chart
Imports System.Text
Imports System.ComponentModel
Imports Marcom
Imports System.IO

Partial Public Class TrendControl
    Inherits System.Windows.Forms.UserControl

#Region "Membri privati"
#End Region

    Private Enum EnumScale As Integer
        Giornaliera = 1
        Settimanale = 7
        Mensile = 30
        Trimestrale = 90
        Annuale = 365
    End Enum

#Region "Esportazione CSV"

    ''' <summary>
    ''' Writes the trend data between the two dates to a new CSV file. Both bounds are exclusive,
    ''' since rows use strict &gt; and &lt;. With media set, it writes one row of column averages,
    ''' not every row.
    ''' </summary>
    Public Sub Esporta2(ByVal dataIniziale As DateTime, ByVal dataFinale As DateTime, ByVal esportaTutto As Boolean, media As Boolean)
        'carica i dati da visualizzare nella tabella mDati
        AggiornaDati(True)

        Dim sb As New StringBuilder
        'intestazione del file
        sb.Append(mDati.Columns(0).ToString())
        Dim i As Integer
        Dim j As Integer
        Dim campi As New List(Of String)
        ' The names collected in campi serve both as header text and as column keys into mDati.
        ' The checked-pens branch replaces spaces with underscores, so mDati must have columns
        ' named that way.
        If (esportaTutto) Then
            For i = 0 To mChannels.Count - 1
                Dim name As String = mChannels(i).Name
                sb.Append(";" & name)
                campi.Add(name)
            Next
        Else
            For i = 0 To mPenne.Count - 1
                If (mPenne(i).Checked) Then
                    Dim name As String = mPenne(i).Canale.Replace(" "c, "_"c)
                    sb.Append(";" & name)
                    campi.Add(name)
                End If
            Next
        End If
        sb.Append(vbCrLf)

        ' Example: in-range rows at 10:00, 10:05 and 10:10 with values 10, 20 and 30 give one row
        ' stamped 10:10 with the value 20.
        If (media) Then
            Dim campiValues(campi.Count - 1) As Double
            Dim campiCount As Integer = 0
            Dim tUltimo As DateTime = DateTime.MinValue
            For j = 0 To mDati.Rows.Count - 1
                Dim rTime As DateTime = CType(mDati.Rows(j)(0), DateTime)
                If rTime > dataIniziale AndAlso rTime < dataFinale Then
                    ' tUltimo ends up as the latest timestamp inside the range.
                    If tUltimo < rTime Then
                        tUltimo = rTime
                    End If
                    campiCount += 1
                    For i = 0 To campi.Count - 1
                        campiValues(i) += CDbl(mDati.Rows(j)(campi(i)))
                    Next
                End If
            Next

            If campiCount > 0 Then
                For i = 0 To campi.Count - 1
                    campiValues(i) = campiValues(i) / campiCount
                Next
            Else
                ' With no rows in range, the single row carries dataIniziale and zero for every
                ' column.
                tUltimo = dataIniziale
            End If

            sb.Append(tUltimo.ToString())
            For i = 0 To campi.Count - 1
                sb.Append(";" & campiValues(i).ToString())
            Next
            sb.Append(vbCrLf)
        Else
            For j = 0 To mDati.Rows.Count - 1
                Dim d As DateTime = CType(mDati.Rows(j)(0), DateTime)
                If d > dataIniziale AndAlso d < dataFinale Then
                    sb.Append(d.ToString())
                    For i = 0 To campi.Count - 1
                        sb.Append(";" & mDati.Rows(j)(campi(i)).ToString())
                    Next
                    sb.Append(vbCrLf)
                End If
            Next
        End If

        ' Picks the first free name beside File. For a File path of C:\d\trend.dat it tries
        ' C:\d\trend_2_1.csv, then _2_2 and so on, so an existing export is never overwritten.
        Dim path As String = System.IO.Path.GetDirectoryName(File)
        Dim fileName As String = path & "\" & System.IO.Path.GetFileNameWithoutExtension(File) & "_2_"

        i = 1
        Dim f As String
        Do
            f = fileName & i & ".csv"
            If Not System.IO.File.Exists(f) Then
                fileName = f
                Exit Do
            End If
            i += 1
        Loop
        Dim sw As New StreamWriter(fileName)
        sw.Write(sb.ToString())
        sw.Close()
        modMain.Logger.WriteInfo(TestiLoc.CSVGenerato.FormatWith(fileName))
        MessageBox.Show(TestiLoc.CSVGenerato.FormatWith(fileName), "Z-NET4 Trend Viewer", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

#End Region

#Region "chkVisible: tutti i canali"

    ''' <summary>
    ''' Indeterminate is ignored because setChkVisible sets that state itself when pens are mixed.
    ''' Only a real checked or unchecked state is pushed to every pen.
    ''' </summary>
    Private Sub chkVisible_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkVisible.CheckedChanged
        If chkVisible.CheckState <> CheckState.Indeterminate Then
            Dim checkVal As Boolean = chkVisible.Checked
            ' While mVisibleCheckAll is set, setChkVisible does nothing. The check state is then
            ' recomputed once after all pens are updated.
            mVisibleCheckAll = True
            For Each p As Penna In mPenne
                p.Checked = checkVal
            Next
            mVisibleCheckAll = False
            setChkVisible()
            aggiornaGraficoTot(rbLineaCont.Checked)
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the pens' Checked flags in the tri-state box. With no pens, both flags stay True and
    ''' the box ends up Checked.
    ''' </summary>
    Private Sub setChkVisible()
        If Not mVisibleCheckAll Then
            Dim allTrue As Boolean = True
            Dim allFalse As Boolean = True
            Dim p As Penna
            For Each p In mPenne
                If p.Checked Then
                    allFalse = False
                    Exit For
                End If
            Next
            For Each p In mPenne
                If Not p.Checked Then
                    allTrue = False
                    Exit For
                End If
            Next
            If allTrue Then
                chkVisible.CheckState = CheckState.Checked
            ElseIf allFalse Then
                chkVisible.CheckState = CheckState.Unchecked
            Else
                chkVisible.CheckState = CheckState.Indeterminate
            End If
        End If
    End Sub

#End Region

#Region "Right click controls"

    ''' <summary>
    ''' Moves the start of the shown range to the timestamp under the value label, then rebuilds the
    ''' control. The handler below does the same for the end.
    ''' </summary>
    Private Sub btnToDataIniziale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToDataIniziale.Click
        If mValueLabel IsNot Nothing Then
            mDataStart = mValueLabel.DateTimeValue
            doUpdateCtl(True)
        End If
    End Sub
    Private Sub btnToDataFinale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToDataFinale.Click
        If mValueLabel IsNot Nothing Then
            mDataEnd = mValueLabel.DateTimeValue
            doUpdateCtl(True)
        End If
    End Sub

#End Region

#Region "GridPenne"

    ''' <summary>
    ''' Returns the pen bound to a grid row. Header rows and out-of-range indices return Nothing, so
    ''' callers can pass grdPenne.Row unchecked.
    ''' </summary>
    Private Function getPennaFromRow(ByVal row As Integer) As Penna
        With grdPenne
            If row >= .Rows.Fixed AndAlso row < .Rows.Count Then
                Return CType(.Rows(row).DataSource, Penna)
            Else
                Return Nothing
            End If
        End With
    End Function

    Private Sub cmbCanale_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCanale.SelectedIndexChanged
        Dim p As Penna = getPennaFromRow(grdPenne.Row)
        If cmbCanale.SelectedItem IsNot Nothing AndAlso p IsNot Nothing Then
            ' Picking a channel also makes the pen visible before the whole pen refresh.
            p.SetCanale(CType(cmbCanale.SelectedItem, Channel))
            p.Checked = True
            aggiornaPenne()
        End If
    End Sub

    ''' <summary>
    ''' Only cells that hold a Color are custom drawn. Those cells get the normal background and
    ''' border, then a swatch inset by 4 pixels horizontally and 2 vertically, outlined in black.
    ''' </summary>
    Private Sub grdPenne_OwnerDrawCell(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.OwnerDrawCellEventArgs) Handles grdPenne.OwnerDrawCell
        If (Not TypeOf grdPenne(e.Row, e.Col) Is Color) Then Exit Sub
        Dim c As Color = CType(grdPenne(e.Row, e.Col), Color)
        If (c <> Nothing) Then
            e.DrawCell(DrawCellFlags.Background Or DrawCellFlags.Border)
            Dim r As Rectangle = e.Bounds
            r.Inflate(-4, -2)
            Using br As New SolidBrush(c)
                e.Graphics.FillRectangle(br, r)
                e.Graphics.DrawRectangle(Pens.Black, r)
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Opens a color picker preset to the cell's color. On OK it stores the new color and redraws
    ''' that pen.
    ''' </summary>
    Private Sub grdPenne_CellButtonClick(ByVal sender As Object, ByVal e As RowColEventArgs) Handles grdPenne.CellButtonClick
        Dim d As ColorDialog = New ColorDialog()
        Dim c As Color = CType(grdPenne(e.Row, e.Col), Color)
        If (c <> Nothing) Then
            d.Color = c
            If (d.ShowDialog() = DialogResult.OK) Then
                grdPenne(e.Row, e.Col) = d.Color
                Dim p As Penna = getPennaFromRow(e.Row)
                pennaModificata(p)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Redraws one pen on the chart. Nothing happens in design mode or while mUpdateCtl is set. If
    ''' there is no series list, it returns before the check box state is refreshed.
    ''' </summary>
    Private Sub pennaModificata(ByVal penna As Penna)
        If Me.DesignMode Then Exit Sub
        If Not mUpdateCtl Then
            Dim row As Integer = mPenne.IndexOf(penna)
            With penna
                If mSeriesList Is Nothing Then
                    Exit Sub
                End If
                'grafico
                fillDati(mDataStart, mDataEnd, PenneSelezionate)
                If mDati IsNot Nothing AndAlso mDati.Rows.Count > 0 Then
                    If (rbDigital.Checked) Then
                        .Serie.Y.Clear()
                    End If
                    .Serie.Label = .Canale
                    .Serie.TooltipText = dataSeriesTooltipText
                    aggiornaGrafico(row)
                    ' Show or hide is applied only when the series has points. A pen with no data
                    ' keeps its previous display state.
                    If .Serie.PointData.Length > 0 Then
                        If .Checked Then
                            .Serie.Display = SeriesDisplayEnum.Show
                            .Serie.LineStyle.Color = .Colore
                            .Serie.SymbolStyle.Color = .Colore
                        Else
                            .Serie.Display = SeriesDisplayEnum.Hide
                        End If
                    End If
                End If
            End With
        End If
        setChkVisible()
    End Sub

    Private Sub grdPenne_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles grdPenne.AfterEdit
        aggiornaPenne()
    End Sub

    ''' <summary>
    ''' Refreshes the grid from mPenne, redraws the current pen, then calls markerMoved with no
    ''' arguments to refresh the values shown at the cursor.
    ''' </summary>
    Private Sub aggiornaPenne()
        Dim p As Penna = getPennaFromRow(grdPenne.Row)
        bsPenne.ResetBindings(False)
        pennaModificata(p)
        markerMoved(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' The pen is added to mPenne before its series exists, so the binding reset shows a row whose
    ''' Serie is still unset.
    ''' </summary>
    Private Sub aggiungiPenna()
        Dim p As New Penna(Me)
        With p
            mPenne.Add(p)
            bsPenne.ResetBindings(False)
            .Serie = mSeriesList.AddNewSeries()
            With .Serie
                .FitType = FitTypeEnum.Line
                .LineStyle.Thickness = 2
                .SymbolStyle.Shape = SymbolShapeEnum.None
                ' Count is already at least 1 after adding. When another series exists, the new
                ' one copies the first series' X values and so shares its time axis.
                If mSeriesList.Count > 1 Then
                    .X.CopyDataIn(mSeriesList(0).X.CopyDataOut())
                End If
            End With
        End With
    End Sub

    ''' <summary>
    ''' Deletion is done here on mPenne and the series list, and the grid's own row removal is
    ''' cancelled. The bound list stays the only source of rows.
    ''' </summary>
    Private Sub grdPenne_BeforeDeleteRow(ByVal sender As Object, ByVal e As RowColEventArgs) Handles grdPenne.BeforeDeleteRow
        deleteRow(e.Row)
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' The row must hold a pen, because p is used without a Nothing check.
    ''' </summary>
    Private Sub deleteRow(ByVal row As Integer)
        Dim p As Penna = getPennaFromRow(row)
        mSeriesList.Remove(p.Serie)
        mPenne.Remove(p)
        bsPenne.ResetBindings(False)
        aggiornaGraficoTot(rbLineaCont.Checked)
    End Sub

    Private Sub grdPenne_AfterSort(ByVal sender As Object, ByVal e As SortColEventArgs) Handles grdPenne.AfterSort
        grdPenne.ShowSortAt(e.Order, e.Col)
    End Sub

    ''' <summary>
    ''' Only the listed columns can be sorted; any other column cancels the sort. The sort sets the
    ''' shared comparer's key and reorders mPenne itself.
    ''' </summary>
    Private Sub grdPenne_BeforeSort(ByVal sender As Object, ByVal e As SortColEventArgs) Handles grdPenne.BeforeSort
        Dim i As Integer
        With ComparaPenna.Default
            Select Case CType(e.Col, GridPenneColumns)
                Case GridPenneColumns.Checked, GridPenneColumns.Canale, GridPenneColumns.UdM, _
                     GridPenneColumns.Descrizione, GridPenneColumns.CursorValue, GridPenneColumns.Average, GridPenneColumns.Max, GridPenneColumns.Min
                    .OrdinaPer(CType(e.Col, GridPenneColumns))
                Case Else
                    e.Cancel = True
                    Exit Sub
            End Select
        End With
        mPenne.Sort(ComparaPenna.Default)
        bsPenne.ResetBindings(False)
        ' After sorting, each pen takes the series at its new index, so pen i and series i match
        ' again before the full redraw.
        For i = 0 To mPenne.Count - 1
            mPenne(i).Serie = mSeriesList(i)
        Next
        aggiornaGraficoTot(rbLineaCont.Checked)
    End Sub

    ''' <summary>
    ''' On right click, a data row outside the current selection becomes the current row. A click on
    ''' header rows or past the last row clears the current row, so the context menu has no pen to
    ''' act on.
    ''' </summary>
    Private Sub grd_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdPenne.MouseDown
        Dim g As C1FlexGrid = CType(sender, C1FlexGrid)
        If (e.Button = MouseButtons.Right) Then
            With g
                .Focus()
                Dim ht As HitTestInfo = .HitTest(e.X, e.Y)
                If ht.Row >= .Rows.Fixed AndAlso (Not .Selection.ContainsRow(ht.Row)) Then
                    .Col = ht.Column
                    .Row = ht.Row
                    Exit Sub
                End If
                If (ht.Row < .Rows.Fixed) OrElse (ht.Row >= .Rows.Count) Then
                    .Row = -1
                    Exit Sub
                End If
            End With
        End If
    End Sub

    Private Sub chkShowGraphLabel_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkShowGraphLabel.CheckedChanged
        markerMoved(Nothing, Nothing)
    End Sub

    Private Sub miCancella_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles miCancella.Click
        deleteRow(grdPenne.Row)
    End Sub

    ''' <summary>
    ''' Cancels the context menu when the current row holds no pen.
    ''' </summary>
    Private Sub cms_Opening(ByVal sender As Object, ByVal e As CancelEventArgs) Handles cms.Opening
        Dim p As Penna = getPennaFromRow(grdPenne.Row)
        If p Is Nothing Then
            e.Cancel = True
        End If
    End Sub

#End Region

End Class
