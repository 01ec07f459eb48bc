' Shows the mDsDR.Notes table in grd. The table is filled from the project only while the project
' is recording, and cleared otherwise. Init is the common refresh: the refresh button, a change in
' recording state, a delete, and an add or edit confirmed with OK all end in Init. Init reloads
' the table, restores the selected row and sets which buttons are enabled. mPrj is declared
' WithEvents so StateChanged can trigger checkRecording.
Imports C1.Win.C1Document
Imports Landador
Imports Landador.Controlli
Imports Dratefen.Controlli
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Chart
Public Class ctlNote

    ''' <summary>
    ''' Values act as grid column indices, so Code is column 2 and Description column 3.
    ''' </summary>
    Private Enum columnName
        ID
        Timestamp
        Code
        Description
    End Enum


    Private WithEvents mPrj As Project
    ''' <summary>
    ''' Recording state seen at the last Init, so checkRecording can react only to a change.
    ''' </summary>
    Private mLastRecording As Boolean

    Public Sub Init()
        ' Defaults to the first data row. Reading RowSel is guarded because the grid may already
        ' be disposed, and any error is ignored.
        Dim rSelected As Integer = 1
        Try
            If Not grd.IsDisposed Then rSelected = grd.RowSel
        Catch ex As Exception
        End Try

        mPrj = modMainDR.Progetto
        If mPrj Is Nothing OrElse Not mPrj.Recording Then
            mDsDR.Notes.Clear()
            mLastRecording = False
            ' Leaves the emptied table with no pending changes.
            mDsDR.Notes.AcceptChanges()
        Else
            mPrj.GetNotes(mDsDR.Notes)
            mLastRecording = mPrj.Recording
        End If

        Try
            If Not grd.IsDisposed Then
                ' Row 0 is the fixed header row, so a RowSel of -1 or 0 becomes 1. The selection
                ' is restored only if that row still exists: with 3 rows in total, a saved row of
                ' 3 is skipped.
                If rSelected <= 0 Then rSelected = 1
                If rSelected < grd.Rows.Count Then
                    grd.Select(rSelected, 1)
                End If
            End If
        Catch ex As Exception
        End Try
        enableButtons()
    End Sub

    Private Sub enableButtons()
        Dim rec As Boolean = mPrj IsNot Nothing AndAlso mPrj.Recording
        btnAdd.Enabled = rec
        ' Add needs only recording, while Modify and Delete also need a valid grid selection.
        btnModify.Enabled = rec AndAlso grd.Selection.IsValid
        btnDelete.Enabled = rec AndAlso grd.Selection.IsValid
    End Sub

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        mPrj = Nothing
        Me.Dispose()
    End Sub

    Private Sub ctl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        With bp.Style.Blend
            .Style = BlendStyle.LeftRight
            .StartColor = GradientColor2
            .FinishColor = GradientColor1
        End With

        With grd
            .Styles.Item("Fixed").BackColor = GradientColor1
        End With

        setHeaderText()
    End Sub

    Private Sub setHeaderText()
        With grd
            .Cols.Item(columnName.Code).Caption = Risorse.Testi.Code
            .Cols.Item(columnName.Description).Caption = Testi.TestiComuni.Descrizione
        End With
    End Sub

    Private Sub checkRecording()
        Dim rec As Boolean
        If mPrj Is Nothing Then
            rec = False
        Else
            rec = mPrj.Recording
        End If
        ' Reloads only on a transition. For example, when recording stops, the list is cleared
        ' once.
        If mLastRecording <> rec Then Init()
    End Sub


    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim frm As New frmNote
        If frm.ShowDialog = DialogResult.OK Then
            Init()
        End If
    End Sub

    Private Sub btnAggiorna_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAggiorna.Click
        Init()
    End Sub

    Private Sub mPrj_StateChanged(ByVal sender As Object, ByVal e As EVLETIX.StateChangedEventArgs) Handles mPrj.StateChanged
        checkRecording()
        enableButtons()
    End Sub

    Private Sub grd_BeforeDoubleClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles grd.BeforeDoubleClick
        Dim g As C1FlexGrid = DirectCast(sender, C1FlexGrid)
        Dim ht As HitTestInfo = g.HitTest(e.X, e.Y)
        If ht.Type = HitTestTypeEnum.Cell Then
            ' Cancelling suppresses the grid's own double-click handling, so a cell double-click
            ' only opens the edit form for that row.
            e.Cancel = True
            If g Is grd Then
                ' The bound row's DataSource is a DataRowView whose Row is the typed notes row.
                Dim r As dsDR.NotesRow = DirectCast(DirectCast(grd.Rows(ht.Row).DataSource, DataRowView).Row, dsDR.NotesRow)
                Dim newFrm As New frmNote(r)
                If newFrm.ShowDialog() = DialogResult.OK Then
                    Init()
                End If
            End If
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim sel As CellRange = grd.Selection
        If sel.IsValid Then
            ' Walks the selection from bottom to top, deleting each row by ID and reloading the
            ' table after each deletion.
            For i As Integer = sel.BottomRow To sel.TopRow Step -1
                Dim r As dsDR.NotesRow = DirectCast(DirectCast(grd.Rows(i).DataSource, DataRowView).Row, dsDR.NotesRow)
                mPrj.DeleteNota(r.ID)
                Init()
            Next
        End If
    End Sub

    Private Sub btnModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModify.Click
        Dim sel As CellRange = grd.Selection
        If sel.IsValid Then
            ' Opens one edit form per selected row, from bottom to top, and reloads after each one
            ' confirmed with OK.
            For i As Integer = sel.BottomRow To sel.TopRow Step -1
                Dim r As dsDR.NotesRow = DirectCast(DirectCast(grd.Rows(i).DataSource, DataRowView).Row, dsDR.NotesRow)
                Dim newFrm As New frmNote(r)
                If newFrm.ShowDialog() = DialogResult.OK Then
                    Init()
                End If
            Next
        End If
    End Sub
End Class
