' A user control that lists the notes stored in a SQLite database file in a grid and lets the user
' add, edit, delete and reload them. Setting File opens a connection to that file, and loadNotes
' then fills the grid. loadNotes creates the Notes table if it is missing, refills mDsDR.Notes,
' restores the selected row and updates the buttons. Every change goes through the frmNote dialog
' or DeleteNota and is followed by a reload. The connection is disposed when the control is
' disposed.
Imports System.Data.SQLite
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid
Imports Landador.Testi

Public Class ctlNote

#Region "Data member"
    ''' <summary>
    ''' Col per selezione. 
    ''' </summary>
    ''' <remarks></remarks>
    Private Enum columnName
        ''' <summary>
        ''' Grid column indexes, with ID in column 0.
        ''' </summary>
        ID = 0
        Timestamp
        Code
        Description
    End Enum
    ''' <summary>
    ''' File associato a control.
    ''' </summary>
    ''' <remarks></remarks>
    Private mFile As String
    Private mConn As SQLiteConnection
#End Region

    <System.ComponentModel.Editor(GetType(System.Windows.Forms.Design.FileNameEditor), GetType(System.Drawing.Design.UITypeEditor))>
    Public Property File() As String
        Get
            Return mFile
        End Get
        Set(ByVal value As String)
            mFile = value
            ' A new connection is opened only for a file that exists. Otherwise the previous
            ' connection stays in use, and loadNotes still runs.
            If Me.mFile IsNot Nothing AndAlso Me.mFile.Length <> 0 AndAlso System.IO.File.Exists(Me.mFile) Then
                If Me.mConn IsNot Nothing Then
                    Me.mConn.Close()
                End If
                Me.mConn = New SQLiteConnection(GetConnectionString(Me.mFile))
            End If
            loadNotes()
        End Set
    End Property

    Private Sub enableButtons()
        Me.btnAdd.Enabled = Me.mConn IsNot Nothing
        ' Modify and Delete also need a valid grid selection.
        Me.btnModify.Enabled = Me.mConn IsNot Nothing AndAlso Me.grd.Selection.IsValid
        Me.btnDelete.Enabled = Me.mConn IsNot Nothing AndAlso Me.grd.Selection.IsValid
    End Sub
    Private Sub creaTabellaNote(ByVal c As SQLiteConnection)
        ' ID is an auto-increment key. TimeStamp and Description are required, and Code may be
        ' null.
        Dim sql As String = "CREATE TABLE " + "[Notes]" + " ([" + "ID"
        sql += "] " + "integer NOT NULL PRIMARY KEY AUTOINCREMENT"
        sql += ", [" + "TimeStamp" + "] " + "DateTime Not NULL"
        sql += ", [" + "Description" + "] " + "String (256) Not NULL"
        sql += ", [" + "Code" + "] " + "String (16)"
        sql += ")"
        EseguiComando(c, sql)
    End Sub

    ''' <summary>
    ''' Legge le note e le inserisce nella griglia.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub loadNotes()
        ' Keeps the current row so the selection can be restored after the reload. Any grid error
        ' is ignored, and the row falls back to 1.
        Dim index As Integer = 1
        Try
            If Not Me.grd.IsDisposed Then
                index = Me.grd.RowSel
            End If
        Catch ex As Exception
        End Try
        If Me.mConn Is Nothing Then
            ' With no connection the table is emptied, and AcceptChanges leaves no pending
            ' deletions.
            Me.mDsDR.Notes.Clear()
            Me.mDsDR.Notes.AcceptChanges()
        Else
            Dim tables As Collections.Generic.List(Of String) = GetTables(Me.mConn)
            ' A file without a Notes table gets an empty one the first time it is loaded.
            If Not tables.Contains("Notes") Then
                creaTabellaNote(Me.mConn)
            End If
            GetNotes(Me.mConn, Me.mDsDR.Notes)
        End If
        Try
            If Not Me.grd.IsDisposed Then
                ' A saved row of 0 or less becomes 1. The row is selected only if it still exists.
                ' For example, if row 5 was selected and the grid now has 5 rows, nothing is
                ' selected.
                If index <= 0 Then
                    index = 1
                End If

                If index < Me.grd.Rows.Count Then
                    Me.grd.Select(index, 1)
                End If
            End If
        Catch ex As Exception

        End Try
        ' Buttons follow the connection and the restored selection.
        enableButtons()
    End Sub
    ''' <summary>
    ''' Imposta le testate della griglia con testi localizzati.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setHeaderText()
        With Me.grd
            .Cols(columnName.Code).Caption = TestiLoc.Code
            .Cols(columnName.Description).Caption = TestiComuni.Descrizione
        End With
    End Sub
    ''' <summary>
    ''' Carica il controllo.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctl_Load(sender As Object, e As EventArgs) Handles Me.Load
        setHeaderText()
    End Sub
    ''' <summary>
    ''' Releases the SQLite connection that the File setter opened.
    ''' </summary>
    Private Sub ctl_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        If Me.mConn IsNot Nothing Then
            Me.mConn.Dispose()
            Me.mConn = Nothing
        End If
    End Sub
    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        ' Without a row, the dialog is opened to create a new note.
        Using f As New EVLETIX.frmNote(Me.mConn)
            If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
                loadNotes()
            End If
        End Using
    End Sub

    Private Sub btnAggiorna_Click(sender As Object, e As EventArgs) Handles btnAggiorna.Click
        loadNotes()
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        Dim sel As CellRange = Me.grd.Selection
        If sel.IsValid Then
            ' Walks from the bottom up and reloads after each delete. Each reload removes a lower
            ' row, so the rows above it keep their indexes.
            For index As Integer = sel.BottomRow To sel.TopRow Step -1
                Dim dr As dsDR.NotesRow = CType(CType(Me.grd.Rows(index).DataSource, DataRowView).Row, dsDR.NotesRow)
                DeleteNota(Me.mConn, dr.ID)
                loadNotes()
            Next
        End If
    End Sub

    Private Sub btnModify_Click(sender As Object, e As EventArgs) Handles btnModify.Click
        Dim sel As CellRange = Me.grd.Selection
        If sel.IsValid Then
            ' Opens one edit dialog per selected row, from the bottom up, and reloads after each
            ' dialog closed with OK.
            For index As Integer = sel.BottomRow To sel.TopRow Step -1
                Dim dr As dsDR.NotesRow = CType(CType(Me.grd.Rows(index).DataSource, DataRowView).Row, dsDR.NotesRow)
                Using f As New frmNote(Me.mConn, dr)
                    If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        loadNotes()
                    End If
                End Using

            Next
        End If
    End Sub

    Private Sub grd_BeforeDoubleClick(sender As Object, e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles grd.BeforeDoubleClick
        Dim g As C1FlexGrid = CType(sender, C1FlexGrid)
        Dim ht As HitTestInfo = g.HitTest(e.X, e.Y)
        If ht.Type = HitTestTypeEnum.Cell Then
            ' A double-click on a cell cancels the grid's default handling and opens that row's
            ' note for editing.
            e.Cancel = True
            If g Is Me.grd Then
                Dim dr As dsDR.NotesRow = CType(CType(Me.grd.Rows(ht.Row).DataSource, DataRowView).Row, dsDR.NotesRow)
                Using f As New EVLETIX.frmNote(Me.mConn, dr)
                    If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        loadNotes()
                    End If
                End Using
            End If
        End If
    End Sub
End Class
