' Stand-in for ComponentOne's C1.Win.C1TrueDBGrid: the grid over a hosted WinForms DataGridView.
Imports System.ComponentModel
Imports System.Drawing.Printing

Namespace C1.Win.C1TrueDBGrid

    Public Enum MultiSelectEnum
        None = 0
        [Simple] = 1
    End Enum

    Public Enum VisualStyle
        Custom = 0
        Office2007Blue = 2
    End Enum

    Public Class PreviewInfo
        Public Property Location As Point
        Public Property Size As Size
        Public Property ZoomFactor As Double = 100
    End Class

    Public Class PrintInfo
        Public Property PageSettings As PageSettings
    End Class

    ''' <summary>A column of the grid, found by its data field name.</summary>
    Public Class C1DataColumn
        Private ReadOnly mOwner As C1TrueDBGrid
        Private ReadOnly mName As String

        Friend Sub New(owner As C1TrueDBGrid, name As String)
            mOwner = owner
            mName = name
        End Sub

        Public Property Caption As String
            Get
                Dim c As DataGridViewColumn = mOwner.FindColumn(mName)
                If c IsNot Nothing Then Return c.HeaderText
                Dim s As String = Nothing
                Return If(mOwner.Captions.TryGetValue(mName, s), s, mName)
            End Get
            Set(value As String)
                mOwner.Captions(mName) = value
                Dim c As DataGridViewColumn = mOwner.FindColumn(mName)
                If c IsNot Nothing Then c.HeaderText = value
            End Set
        End Property
    End Class

    Public Class C1DataColumnCollection
        Private ReadOnly mOwner As C1TrueDBGrid

        Friend Sub New(owner As C1TrueDBGrid)
            mOwner = owner
        End Sub

        Default Public ReadOnly Property Item(name As String) As C1DataColumn
            Get
                Return New C1DataColumn(mOwner, name)
            End Get
        End Property
    End Class

    ''' <summary>Indices of the selected records (0 = first record), kept by the code.</summary>
    Public Class SelectedRowCollection
        Private ReadOnly mOwner As C1TrueDBGrid
        Private ReadOnly mRows As New List(Of Integer)

        Friend Sub New(owner As C1TrueDBGrid)
            mOwner = owner
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return mRows.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As Integer
            Get
                Return mRows(index)
            End Get
        End Property

        Public Function Add(row As Integer) As Integer
            If Not mRows.Contains(row) Then mRows.Add(row)
            mOwner.ShowSelection()
            Return mRows.IndexOf(row)
        End Function

        Public Sub Clear()
            mRows.Clear()
            mOwner.ShowSelection()
        End Sub

        Friend Function Contains(row As Integer) As Boolean
            Return mRows.Contains(row)
        End Function
    End Class

    ''' <summary>
    ''' Grid bound to DataSource + DataMember through a hosted DataGridView. Rows are numbered from 0
    ''' (the first record); SelectedRows is the list the code fills, shown as highlighted rows.
    ''' </summary>
    Public Class C1TrueDBGrid
        Inherits Control
        Implements ISupportInitialize

        Private WithEvents mView As DataGridView
        Private mDataSource As Object
        Private mDataMember As String = String.Empty
        Private mInit As Boolean
        Private ReadOnly mSelected As SelectedRowCollection
        Friend ReadOnly Captions As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        Public ReadOnly Property Images As New List(Of Image)
        ''' <summary>
        ''' MultiSelect is stored but never read, and the hosted view keeps its own MultiSelect off,
        ''' so clicks never add to or remove from SelectedRows; in C1TrueDBGrid, Simple lets each
        ''' click add or remove a record in SelectedRows.
        ''' </summary>
        Public Property MultiSelect As MultiSelectEnum = MultiSelectEnum.Simple
        ''' <summary>
        ''' PreviewInfo and PrintInfo only hold values here, and the grid has no print or preview,
        ''' whereas in C1TrueDBGrid these settings drive printing and the print preview window.
        ''' </summary>
        Public ReadOnly Property PreviewInfo As New PreviewInfo
        Public ReadOnly Property PrintInfo As New PrintInfo
        Public Property UseCompatibleTextRendering As Boolean
        ''' <summary>
        ''' VisualStyle is stored but never applied to the hosted view, unlike C1TrueDBGrid, where a
        ''' style such as Office2007Blue recolours the grid.
        ''' </summary>
        Public Property VisualStyle As VisualStyle
        ''' <summary>Grid layout XML (stored; the columns come from the data source).</summary>
        Public Property PropBag As String

        Public Sub New()
            mSelected = New SelectedRowCollection(Me)
            mView = New DataGridView With {
                .Dock = DockStyle.Fill,
                .ReadOnly = True,
                .AllowUserToAddRows = False,
                .AllowUserToDeleteRows = False,
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect,
                .MultiSelect = False,
                .RowHeadersWidth = 24,
                .AutoGenerateColumns = True}
            Controls.Add(mView)
        End Sub

        Public ReadOnly Property Columns As New C1DataColumnCollection(Me)

        Public ReadOnly Property SelectedRows As SelectedRowCollection
            Get
                Return mSelected
            End Get
        End Property

        <AttributeProvider(GetType(IListSource))>
        Public Property DataSource As Object
            Get
                Return mDataSource
            End Get
            Set(value As Object)
                mDataSource = value
                Bind()
            End Set
        End Property

        Public Property DataMember As String
            Get
                Return mDataMember
            End Get
            Set(value As String)
                mDataMember = If(value, String.Empty)
                Bind()
            End Set
        End Property

        ''' <summary>The current record, or -1 when there is none.</summary>
        Public ReadOnly Property Row As Integer
            Get
                Return If(mView.CurrentCell Is Nothing, -1, mView.CurrentCell.RowIndex)
            End Get
        End Property

        ''' <summary>Record and column under the point (client coordinates); False outside the cells.</summary>
        Public Function CellContaining(x As Integer, y As Integer, ByRef rowAt As Integer, ByRef colAt As Integer) As Boolean
            Dim ht As DataGridView.HitTestInfo = mView.HitTest(x, y)
            rowAt = ht.RowIndex
            colAt = ht.ColumnIndex
            Return ht.Type = DataGridViewHitTestType.Cell
        End Function

        Friend Function FindColumn(name As String) As DataGridViewColumn
            For Each c As DataGridViewColumn In mView.Columns
                If String.Equals(c.DataPropertyName, name, StringComparison.OrdinalIgnoreCase) OrElse
                   String.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase) Then Return c
            Next
            Return Nothing
        End Function

        Friend Sub ShowSelection()
            For Each r As DataGridViewRow In mView.Rows
                r.Selected = mSelected.Contains(r.Index)
            Next
        End Sub

        Private Sub Bind()
            If mInit Then Exit Sub
            mView.DataSource = mDataSource
            mView.DataMember = mDataMember
        End Sub

        Private Sub mView_ColumnAdded(sender As Object, e As DataGridViewColumnEventArgs) Handles mView.ColumnAdded
            Dim s As String = Nothing
            If Captions.TryGetValue(e.Column.DataPropertyName, s) Then e.Column.HeaderText = s
        End Sub

        Private Sub mView_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles mView.DataBindingComplete
            ShowSelection()
        End Sub

        ' The hosted view's mouse and key events are the grid's own.
        Private Sub mView_MouseUp(sender As Object, e As MouseEventArgs) Handles mView.MouseUp
            OnMouseUp(e)
        End Sub

        Private Sub mView_MouseDown(sender As Object, e As MouseEventArgs) Handles mView.MouseDown
            OnMouseDown(e)
        End Sub

        Private Sub mView_DoubleClick(sender As Object, e As EventArgs) Handles mView.DoubleClick
            OnDoubleClick(e)
        End Sub

        Private Sub mView_KeyUp(sender As Object, e As KeyEventArgs) Handles mView.KeyUp
            OnKeyUp(e)
        End Sub

        Private Sub mView_KeyDown(sender As Object, e As KeyEventArgs) Handles mView.KeyDown
            OnKeyDown(e)
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            mView.Focus()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            mInit = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            mInit = False
            Bind()
        End Sub
    End Class

End Namespace
