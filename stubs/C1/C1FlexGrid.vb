' Stand-in for ComponentOne's C1.Win.C1FlexGrid: the grid control over a hosted WinForms DataGridView.
Imports System.ComponentModel

Namespace C1.Win.C1FlexGrid

    ''' <summary>
    ''' Grid with C1 indices: grid row 0 is the fixed header row (Rows.Fixed = 1), so data row r is
    ''' grid row r + Rows.Fixed; column c is the c-th of Cols. Bound to DataSource + DataMember (a
    ''' DataTable, DataSet, BindingSource or list), a column whose Name is a field of the items shows
    ''' that field, any other column is unbound (GetUnboundValue/SetUnboundValue). Unbound grids
    ''' keep their own cells (Rows.Count, SetData/GetData). Column layout comes from ColumnInfo:
    ''' columns separated by "|", each "key=value;..." with Name, Caption, Width, DataType, Visible,
    ''' Format, AllowEditing, ComboList.
    ''' </summary>
    Public Class C1FlexGrid
        Inherits Control
        Implements ISupportInitialize

        Private WithEvents mView As FlexView
        Private WithEvents mNewRow As DataGridView
        Private WithEvents mMapEditor As ComboBox
        Private ReadOnly mMapKeys As New List(Of Object)
        Private ReadOnly mCols As ColumnCollection
        Private ReadOnly mRows As RowCollection
        Private ReadOnly mStyles As CellStyleCollection
        Private ReadOnly mCellStyles As New Dictionary(Of Point, String)
        Private mProps As PropertyDescriptorCollection
        Private mDataSource As Object
        Private mDataMember As String = String.Empty
        Private mUnboundRows As Integer
        Private mInit As Boolean
        Private mBuilding As Boolean
        Private mSettingCell As Boolean
        Private mAutoGenerate As Boolean = True
        Private mAllowEditing As Boolean = True
        Private mAllowDelete As Boolean
        Private mAllowAddNew As Boolean
        Private mAllowSorting As AllowSortingEnum = AllowSortingEnum.Free
        Private mAllowDragging As AllowDraggingEnum = AllowDraggingEnum.Columns
        Private mAllowResizing As AllowResizingEnum = AllowResizingEnum.Columns
        Private mSelectionMode As SelectionModeEnum = SelectionModeEnum.Default
        Private mExtendLastCol As Boolean
        Private mColumnInfo As String = String.Empty
        Private mEditorColumn As Column
        Private mEditorRow As Integer
        Private mBoundList As IBindingList

        Public Event AfterEdit As EventHandler(Of RowColEventArgs)
        Public Event AfterResizeColumn As EventHandler(Of RowColEventArgs)
        Public Event BeforeDeleteRow As EventHandler(Of RowColEventArgs)
        Public Event CellButtonClick As EventHandler(Of RowColEventArgs)
        Public Event BeforeSort As EventHandler(Of SortColEventArgs)
        Public Event AfterSort As EventHandler(Of SortColEventArgs)
        Public Event BeforeDoubleClick As EventHandler(Of BeforeMouseDownEventArgs)
        Public Event OwnerDrawCell As EventHandler(Of OwnerDrawCellEventArgs)
        Public Event GetUnboundValue As EventHandler(Of UnboundValueEventArgs)
        Public Event SetUnboundValue As EventHandler(Of UnboundValueEventArgs)
        Public Event SelChange As EventHandler

        Public Sub New()
            mCols = New ColumnCollection(Me)
            mRows = New RowCollection(Me)
            mStyles = New CellStyleCollection(AddressOf fixedStyleChanged, AddressOf normalStyleChanged)
            mView = New FlexView(Me) With {
                .AutoGenerateColumns = False,
                .AllowUserToAddRows = False,
                .AllowUserToDeleteRows = False,
                .AllowUserToResizeRows = False,
                .RowHeadersVisible = False,
                .EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2,
                .EnableHeadersVisualStyles = False}
            ' The line for a new item is the grid's own: a one-row view under the data rows that adds
            ' an item to the bound list only when the user enters a value in it.
            mNewRow = New DataGridView With {
                .AutoGenerateColumns = False,
                .AllowUserToAddRows = False,
                .AllowUserToDeleteRows = False,
                .AllowUserToResizeRows = False,
                .AllowUserToResizeColumns = False,
                .RowHeadersVisible = False,
                .ColumnHeadersVisible = False,
                .BorderStyle = BorderStyle.None,
                .ScrollBars = ScrollBars.None,
                .EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2,
                .Visible = False}
            Controls.Add(mNewRow)
            Controls.Add(mView)
            ' A new grid has ten unbound columns until ColumnInfo or a data source says otherwise.
            For i As Integer = 0 To 9
                ' These ten columns are all data columns, since this stub has no fixed column on
                ' the left and the view's row headers are hidden. In C1FlexGrid, a new grid's
                ' first column is a fixed header column, so the data columns start one place
                ' further right.
                mCols.Add(New Column(Me, String.Empty))
            Next
            mUnboundRows = 49
            ApplyLayout()
        End Sub

#Region "Properties"

        Public ReadOnly Property Cols As ColumnCollection
            Get
                Return mCols
            End Get
        End Property

        Public ReadOnly Property Rows As RowCollection
            Get
                Return mRows
            End Get
        End Property

        Public ReadOnly Property Styles As CellStyleCollection
            Get
                Return mStyles
            End Get
        End Property

        ''' <summary>Column layout in the agreed text form (see the class remarks).</summary>
        Public Property ColumnInfo As String
            Get
                Return mColumnInfo
            End Get
            Set(value As String)
                mColumnInfo = If(value, String.Empty)
                mCols.Clear()
                For Each part As String In mColumnInfo.Split("|"c)
                    If part.Trim.Length = 0 Then Continue For
                    Dim c As New Column(Me, String.Empty)
                    mBuilding = True
                    For Each kv As String In part.Split(";"c)
                        Dim eq As Integer = kv.IndexOf("="c)
                        If eq <= 0 Then Continue For
                        Dim key As String = kv.Substring(0, eq).Trim
                        Dim v As String = kv.Substring(eq + 1).Trim
                        Select Case key.ToLowerInvariant
                            Case "name" : c.Name = v
                            Case "caption" : c.Caption = v
                            Case "width" : c.Width = CInt(v)
                            Case "datatype" : c.DataType = FindType(v)
                            Case "visible" : c.Visible = CBool(v)
                            Case "format" : c.Format = v
                            Case "allowediting" : c.AllowEditing = CBool(v)
                            Case "combolist" : c.ComboList = v
                        End Select
                    Next
                    mBuilding = False
                    mCols.Add(c)
                Next
                ApplyLayout()
            End Set
        End Property

        ''' <summary>Style sheet text: stored, its content is not applied.</summary>
        Public Property StyleInfo As String

        <AttributeProvider(GetType(IListSource))>
        Public Property DataSource As Object
            Get
                Return mDataSource
            End Get
            Set(value As Object)
                mDataSource = value
                ApplyLayout()
            End Set
        End Property

        Public Property DataMember As String
            Get
                Return mDataMember
            End Get
            Set(value As String)
                mDataMember = If(value, String.Empty)
                ApplyLayout()
            End Set
        End Property

        ''' <summary>
        ''' The holdColumns argument is ignored here. When AutoGenerateColumns is on, the columns
        ''' are built again from the source's fields on every call. C1FlexGrid instead keeps its
        ''' current column layout when holdColumns is True.
        ''' </summary>
        Public Sub SetDataBinding(dataSource As Object, dataMember As String, holdColumns As Boolean)
            mDataSource = dataSource
            mDataMember = If(dataMember, String.Empty)
            ApplyLayout()
        End Sub

        Public Property AutoGenerateColumns As Boolean
            Get
                Return mAutoGenerate
            End Get
            Set(value As Boolean)
                mAutoGenerate = value
                ApplyLayout()
            End Set
        End Property

        ''' <summary>Sizes generated columns to their content when the grid binds.</summary>
        Public Property AutoResize As Boolean = True

        Public Property AllowEditing As Boolean
            Get
                Return mAllowEditing
            End Get
            Set(value As Boolean)
                mAllowEditing = value
                applyViewSettings()
            End Set
        End Property

        ''' <summary>The Delete key removes the selected rows (after BeforeDeleteRow).</summary>
        Public Property AllowDelete As Boolean
            Get
                Return mAllowDelete
            End Get
            Set(value As Boolean)
                mAllowDelete = value
            End Set
        End Property

        ''' <summary>Shows the grid's own empty line under the rows; a value entered in it adds one item to the bound list.</summary>
        Public Property AllowAddNew As Boolean
            Get
                Return mAllowAddNew
            End Get
            Set(value As Boolean)
                mAllowAddNew = value
                applyViewSettings()
            End Set
        End Property

        Public Property AllowSorting As AllowSortingEnum
            Get
                Return mAllowSorting
            End Get
            Set(value As AllowSortingEnum)
                mAllowSorting = value
            End Set
        End Property

        Public Property AllowDragging As AllowDraggingEnum
            Get
                Return mAllowDragging
            End Get
            Set(value As AllowDraggingEnum)
                mAllowDragging = value
                applyViewSettings()
            End Set
        End Property

        Public Property AllowResizing As AllowResizingEnum
            Get
                Return mAllowResizing
            End Get
            Set(value As AllowResizingEnum)
                mAllowResizing = value
                applyViewSettings()
            End Set
        End Property

        Public Property SelectionMode As SelectionModeEnum
            Get
                Return mSelectionMode
            End Get
            Set(value As SelectionModeEnum)
                mSelectionMode = value
                applyViewSettings()
            End Set
        End Property

        ''' <summary>OwnerDraw raises OwnerDrawCell for every cell painted.</summary>
        Public Property DrawMode As DrawModeEnum

        ''' <summary>The last visible column fills the width left over.</summary>
        Public Property ExtendLastCol As Boolean
            Get
                Return mExtendLastCol
            End Get
            Set(value As Boolean)
                mExtendLastCol = value
                applyViewSettings()
            End Set
        End Property

        ''' <summary>Grid row of the cursor, or -1.</summary>
        Public Property Row As Integer
            Get
                Return If(mView.CurrentCell Is Nothing, -1, mView.CurrentCell.RowIndex + mRows.Fixed)
            End Get
            Set(value As Integer)
                If value < mRows.Fixed Then
                    mView.CurrentCell = Nothing
                Else
                    [Select](value, If(Col < 0, 0, Col))
                End If
            End Set
        End Property

        ''' <summary>Column of the cursor, or -1.</summary>
        Public Property Col As Integer
            Get
                Return If(mView.CurrentCell Is Nothing, -1, mView.CurrentCell.ColumnIndex)
            End Get
            Set(value As Integer)
                If Row >= mRows.Fixed Then [Select](Row, value)
            End Set
        End Property

        ''' <summary>Row at the moving end of the selection (the cursor row), or -1.</summary>
        Public ReadOnly Property RowSel As Integer
            Get
                ' RowSel here is always the cursor row, even when a range of rows is selected. In
                ' C1FlexGrid, RowSel is the far end of an extended selection, so it can differ
                ' from Row.
                Return Row
            End Get
        End Property

        Public ReadOnly Property Selection As CellRange
            Get
                Dim r As New CellRange With {.r1 = -1, .c1 = -1, .r2 = -1, .c2 = -1}
                For Each c As DataGridViewCell In mView.SelectedCells
                    Dim gr As Integer = c.RowIndex + mRows.Fixed
                    If r.r1 < 0 OrElse gr < r.r1 Then r.r1 = gr
                    If gr > r.r2 Then r.r2 = gr
                    If r.c1 < 0 OrElse c.ColumnIndex < r.c1 Then r.c1 = c.ColumnIndex
                    If c.ColumnIndex > r.c2 Then r.c2 = c.ColumnIndex
                Next
                If r.r1 < 0 AndAlso mView.CurrentCell IsNot Nothing Then
                    r.r1 = Row : r.r2 = Row : r.c1 = Col : r.c2 = Col
                End If
                Return r
            End Get
        End Property

        ''' <summary>Cell value at grid row and column; row 0 holds the captions.</summary>
        Default Public Property Item(rowIndex As Integer, colIndex As Integer) As Object
            Get
                Return GetData(rowIndex, colIndex)
            End Get
            Set(value As Object)
                SetData(rowIndex, colIndex, value)
            End Set
        End Property

        Public Property DefaultRowHeight As Integer
            Get
                Return mView.RowTemplate.Height
            End Get
            Set(value As Integer)
                If value <= 0 Then Exit Property
                value = Math.Max(value, MinTextRowHeight)
                mView.RowTemplate.Height = value
                For Each r As DataGridViewRow In mView.Rows
                    r.Height = value
                Next
                syncNewRow()
            End Set
        End Property

#End Region

#Region "Methods"

        Public Function GetData(rowIndex As Integer, colIndex As Integer) As Object
            Dim c As Column = mCols(colIndex)
            If rowIndex < mRows.Fixed Then Return c.Caption
            Dim vr As DataGridViewRow = ViewRow(rowIndex)
            If vr Is Nothing Then Throw New ArgumentOutOfRangeException(NameOf(rowIndex))
            Dim pd As PropertyDescriptor = boundProperty(c)
            If pd IsNot Nothing Then
                Return If(vr.DataBoundItem Is Nothing, Nothing, pd.GetValue(vr.DataBoundItem))
            End If
            Dim v As Object = vr.Cells(colIndex).Value
            If mProps IsNot Nothing Then
                Dim e As New UnboundValueEventArgs(rowIndex, colIndex, v)
                RaiseEvent GetUnboundValue(Me, e)
                v = e.Value
            End If
            Return v
        End Function

        Public Function SetData(rowIndex As Integer, colIndex As Integer, value As Object) As Boolean
            Dim c As Column = mCols(colIndex)
            If rowIndex < mRows.Fixed Then
                c.Caption = If(value Is Nothing, String.Empty, value.ToString)
                Return True
            End If
            Dim vr As DataGridViewRow = ViewRow(rowIndex)
            If vr Is Nothing Then Throw New ArgumentOutOfRangeException(NameOf(rowIndex))
            Dim pd As PropertyDescriptor = boundProperty(c)
            If pd IsNot Nothing Then
                If vr.DataBoundItem IsNot Nothing AndAlso Not pd.IsReadOnly Then
                    pd.SetValue(vr.DataBoundItem, convertTo(value, pd.PropertyType))
                End If
            Else
                If mProps IsNot Nothing Then
                    Dim e As New UnboundValueEventArgs(rowIndex, colIndex, value)
                    RaiseEvent SetUnboundValue(Me, e)
                    value = e.Value
                End If
                mSettingCell = True
                vr.Cells(colIndex).Value = value
                mSettingCell = False
            End If
            mView.InvalidateCell(colIndex, vr.Index)
            Return True
        End Function

        ''' <summary>Moves the cursor to the cell and selects it (its row in row modes).</summary>
        Public Shadows Sub [Select](rowIndex As Integer, colIndex As Integer)
            Dim vr As DataGridViewRow = ViewRow(rowIndex)
            If vr Is Nothing OrElse mCols.Count = 0 Then Exit Sub
            Dim ci As Integer = visibleColumn(colIndex)
            If ci < 0 Then Exit Sub
            mView.ClearSelection()
            mView.CurrentCell = vr.Cells(ci)
            If mView.SelectionMode = DataGridViewSelectionMode.FullRowSelect Then
                vr.Selected = True
            Else
                vr.Cells(ci).Selected = True
            End If
        End Sub

        ''' <summary>Moves to the cell and opens its editor.</summary>
        Public Sub StartEditing(rowIndex As Integer, colIndex As Integer)
            [Select](rowIndex, colIndex)
            If mView.CurrentCell IsNot Nothing Then mView.BeginEdit(True)
        End Sub

        Public Function HitTest(x As Integer, y As Integer) As HitTestInfo
            Dim ht As DataGridView.HitTestInfo = mView.HitTest(x, y)
            Select Case ht.Type
                Case DataGridViewHitTestType.Cell
                    Return New HitTestInfo(ht.RowIndex + mRows.Fixed, ht.ColumnIndex, HitTestTypeEnum.Cell)
                Case DataGridViewHitTestType.ColumnHeader
                    ' A hit on a column header comes back here as HitTestTypeEnum.None in the
                    ' fixed row. C1FlexGrid reports header hits with their own hit types, such as
                    ' ColumnHeader.
                    Return New HitTestInfo(0, ht.ColumnIndex, HitTestTypeEnum.None)
                Case DataGridViewHitTestType.RowHeader
                    Return New HitTestInfo(ht.RowIndex + mRows.Fixed, -1, HitTestTypeEnum.None)
                Case Else
                    Return New HitTestInfo(-1, -1, HitTestTypeEnum.None)
            End Select
        End Function

        ''' <summary>Gives the cell the named style (its back colour).</summary>
        Public Sub SetCellStyle(rowIndex As Integer, colIndex As Integer, styleName As String)
            mCellStyles(New Point(colIndex, rowIndex)) = styleName
            Dim vr As DataGridViewRow = ViewRow(rowIndex)
            If vr IsNot Nothing Then mView.InvalidateCell(colIndex, vr.Index)
        End Sub

        ''' <summary>Shows the sort glyph on the column (and on no other).</summary>
        Public Sub ShowSortAt(order As SortFlags, colIndex As Integer)
            For Each vc As DataGridViewColumn In mView.Columns
                vc.HeaderCell.SortGlyphDirection = SortOrder.None
            Next
            If colIndex >= 0 AndAlso colIndex < mView.ColumnCount Then
                mView.Columns(colIndex).HeaderCell.SortGlyphDirection =
                    If((order And SortFlags.Descending) <> 0, SortOrder.Descending, If((order And SortFlags.Ascending) <> 0, SortOrder.Ascending, SortOrder.None))
            End If
        End Sub

        ''' <summary>Empties the grid: a bound grid lets go of its data, an unbound one loses its rows.</summary>
        Public Sub Clear()
            mDataSource = Nothing
            mDataMember = String.Empty
            mUnboundRows = 0
            mCellStyles.Clear()
            ApplyLayout()
        End Sub

#End Region

#Region "Layout"

        Friend ReadOnly Property DataRowCount As Integer
            Get
                Return mView.Rows.Count
            End Get
        End Property

        Friend Function ViewRow(gridRow As Integer) As DataGridViewRow
            Dim i As Integer = gridRow - mRows.Fixed
            If i < 0 OrElse i >= DataRowCount Then Return Nothing
            Return mView.Rows(i)
        End Function

        Friend Function ViewColumn(c As Column) As DataGridViewColumn
            Dim i As Integer = mCols.IndexOf(c)
            If i < 0 OrElse i >= mView.ColumnCount OrElse mView.Columns(i).Tag IsNot c Then Return Nothing
            Return mView.Columns(i)
        End Function

        Friend Sub SetUnboundRowCount(n As Integer)
            If mDataSource IsNot Nothing Then Exit Sub
            mUnboundRows = n
            If Not mInit AndAlso mView.ColumnCount > 0 Then mView.RowCount = n
        End Sub

        Friend Function GetRowHeight(gridRow As Integer) As Integer
            If gridRow < mRows.Fixed Then Return mView.ColumnHeadersHeight
            Dim vr As DataGridViewRow = ViewRow(gridRow)
            Return If(vr Is Nothing, mView.RowTemplate.Height, vr.Height)
        End Function

        ''' <summary>Mono's DataGridView paints no text in a row lower than the font's height plus its
        ''' cell margins (18 px for the default font), so data rows are kept at least this tall.</summary>
        Private ReadOnly Property MinTextRowHeight As Integer
            Get
                Return mView.Font.Height + 7
            End Get
        End Property

        Friend Sub SetRowHeight(gridRow As Integer, h As Integer)
            If gridRow < mRows.Fixed Then
                mView.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.EnableResizing
                mView.ColumnHeadersHeight = Math.Max(4, h)
            Else
                Dim vr As DataGridViewRow = ViewRow(gridRow)
                If vr IsNot Nothing Then vr.Height = Math.Max(MinTextRowHeight, h)
            End If
        End Sub

        Private Function boundProperty(c As Column) As PropertyDescriptor
            If mProps Is Nothing OrElse String.IsNullOrEmpty(c.Name) Then Return Nothing
            Return mProps.Find(c.Name, True)
        End Function

        Private Function visibleColumn(preferred As Integer) As Integer
            If preferred >= 0 AndAlso preferred < mView.ColumnCount AndAlso mView.Columns(preferred).Visible Then Return preferred
            For Each vc As DataGridViewColumn In mView.Columns
                If vc.Visible Then Return vc.Index
            Next
            Return -1
        End Function

        Private Shared Function FindType(name As String) As Type
            Dim t As Type = Type.GetType(name)
            If t IsNot Nothing Then Return t
            For Each a As Reflection.Assembly In AppDomain.CurrentDomain.GetAssemblies
                t = a.GetType(name)
                If t IsNot Nothing Then Return t
            Next
            Return Nothing
        End Function

        Private Shared Function convertTo(value As Object, t As Type) As Object
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return value
            Dim u As Type = If(Nullable.GetUnderlyingType(t), t)
            If u.IsInstanceOfType(value) OrElse u Is GetType(Object) Then Return value
            If u.IsEnum Then Return [Enum].ToObject(u, value)
            Dim conv As TypeConverter = TypeDescriptor.GetConverter(u)
            If TypeOf value Is String AndAlso conv.CanConvertFrom(GetType(String)) Then Return conv.ConvertFromString(CStr(value))
            Return Convert.ChangeType(value, u, Globalization.CultureInfo.CurrentCulture)
        End Function

        ''' <summary>Rebuilds the view's columns from Cols and binds it to the data source.</summary>
        Friend Sub ApplyLayout()
            If mInit OrElse mView Is Nothing Then Exit Sub
            mBuilding = True
            Try
                mView.DataSource = Nothing
                mView.Columns.Clear()
                mRows.Reset()
                mProps = Nothing
                watchList(Nothing)
                If mDataSource IsNot Nothing Then
                    Dim list As Object = ListBindingHelper.GetList(mDataSource, mDataMember)
                    mProps = ListBindingHelper.GetListItemProperties(list)
                    watchList(TryCast(list, IBindingList))
                    If mAutoGenerate Then
                        mCols.Clear()
                        For Each pd As PropertyDescriptor In mProps
                            If GetType(IList).IsAssignableFrom(pd.PropertyType) Then Continue For
                            Dim c As New Column(Me, pd.Name)
                            c.Caption = pd.DisplayName
                            c.DataType = pd.PropertyType
                            mCols.Add(c)
                        Next
                    End If
                End If
                For Each c As Column In mCols
                    mView.Columns.Add(makeViewColumn(c))
                Next
                If mDataSource IsNot Nothing Then
                    mView.DataMember = mDataMember
                    mView.DataSource = mDataSource
                ElseIf mView.ColumnCount > 0 Then
                    mView.RowCount = mUnboundRows
                End If
                applyViewSettings()
                If AutoResize AndAlso mAutoGenerate AndAlso mDataSource IsNot Nothing Then
                    mView.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.DisplayedCells)
                End If
            Finally
                mBuilding = False
            End Try
        End Sub

        ''' <summary>Follows the bound list, so that the columns are bound again by Name when the
        ''' list's item properties change (a BindingSource given its data source after the grid).</summary>
        Private Sub watchList(list As IBindingList)
            If mBoundList IsNot Nothing Then RemoveHandler mBoundList.ListChanged, AddressOf boundListChanged
            mBoundList = list
            If list IsNot Nothing Then AddHandler list.ListChanged, AddressOf boundListChanged
        End Sub

        Private Sub boundListChanged(sender As Object, e As ListChangedEventArgs)
            If mBuilding OrElse mInit OrElse mDataSource Is Nothing Then Exit Sub
            Select Case e.ListChangedType
                Case ListChangedType.Reset, ListChangedType.PropertyDescriptorAdded,
                     ListChangedType.PropertyDescriptorDeleted, ListChangedType.PropertyDescriptorChanged
                    Dim now As PropertyDescriptorCollection = ListBindingHelper.GetListItemProperties(ListBindingHelper.GetList(mDataSource, mDataMember))
                    If Not sameProperties(now, mProps) Then ApplyLayout()
            End Select
        End Sub

        Private Shared Function sameProperties(a As PropertyDescriptorCollection, b As PropertyDescriptorCollection) As Boolean
            If a Is Nothing OrElse b Is Nothing Then Return a Is b
            If a.Count <> b.Count Then Return False
            For i As Integer = 0 To a.Count - 1
                If a(i).Name <> b(i).Name OrElse a(i).PropertyType IsNot b(i).PropertyType Then Return False
            Next
            Return True
        End Function

        Private Function makeViewColumn(c As Column) As DataGridViewColumn
            Dim pd As PropertyDescriptor = boundProperty(c)
            Dim t As Type = If(c.DataType, If(pd Is Nothing, Nothing, pd.PropertyType))
            Dim vc As DataGridViewColumn
            ' A DataMap column is a text column: CellFormatting shows the mapped text and the map
            ' editor (a drop-down list of the map's texts) writes the chosen key.
            If c.DataMap Is Nothing AndAlso t Is GetType(Boolean) Then
                vc = New DataGridViewCheckBoxColumn With {.CellTemplate = New UnboundCheckCell}
            Else
                vc = New DataGridViewTextBoxColumn With {.CellTemplate = New BoundTextCell}
            End If
            vc.Tag = c
            vc.Name = c.Name
            If pd IsNot Nothing Then vc.DataPropertyName = pd.Name
            vc.SortMode = DataGridViewColumnSortMode.Programmatic
            updateViewColumn(c, vc)
            Return vc
        End Function

        Private Sub updateViewColumn(c As Column, vc As DataGridViewColumn)
            vc.HeaderText = c.Caption
            If c.WidthSet > 0 Then vc.Width = c.WidthSet
            vc.Visible = c.Visible
            vc.DefaultCellStyle.Format = c.Format
            vc.HeaderCell.Style.Alignment = c.StyleFixedDisplay.Alignment
            Dim pd As PropertyDescriptor = boundProperty(c)
            vc.ReadOnly = Not (mAllowEditing AndAlso c.AllowEditing) OrElse (pd IsNot Nothing AndAlso pd.IsReadOnly AndAlso c.Editor Is Nothing)
        End Sub

        ''' <summary>Shows a column's new settings; rebuild = its kind of cell changed.</summary>
        Friend Sub UpdateColumn(c As Column, rebuild As Boolean)
            If mBuilding OrElse mInit Then Exit Sub
            Dim vc As DataGridViewColumn = ViewColumn(c)
            If vc Is Nothing Then Exit Sub
            If rebuild Then
                ApplyLayout()
            Else
                mBuilding = True
                Try
                    updateViewColumn(c, vc)
                    syncNewRow()
                Finally
                    mBuilding = False
                End Try
                mView.InvalidateColumn(vc.Index)
            End If
        End Sub

        Private Sub applyViewSettings()
            If mView Is Nothing Then Exit Sub
            Select Case mSelectionMode
                Case SelectionModeEnum.Row
                    mView.SelectionMode = DataGridViewSelectionMode.FullRowSelect
                    mView.MultiSelect = False
                Case SelectionModeEnum.RowRange
                    mView.SelectionMode = DataGridViewSelectionMode.FullRowSelect
                    mView.MultiSelect = True
                Case SelectionModeEnum.Cell
                    mView.SelectionMode = DataGridViewSelectionMode.CellSelect
                    mView.MultiSelect = False
                Case Else
                    mView.SelectionMode = DataGridViewSelectionMode.CellSelect
                    mView.MultiSelect = True
            End Select
            mView.AllowUserToOrderColumns = (mAllowDragging And AllowDraggingEnum.Columns) <> 0
            mView.AllowUserToResizeColumns = (mAllowResizing And AllowResizingEnum.Columns) <> 0
            Dim last As DataGridViewColumn = mView.Columns.GetLastColumn(DataGridViewElementStates.Visible, DataGridViewElementStates.None)
            For Each vc As DataGridViewColumn In mView.Columns
                vc.AutoSizeMode = If(mExtendLastCol AndAlso vc Is last, DataGridViewAutoSizeColumnMode.Fill, DataGridViewAutoSizeColumnMode.NotSet)
                Dim c As Column = TryCast(vc.Tag, Column)
                If c IsNot Nothing Then updateViewColumn(c, vc)
            Next
            syncNewRow()
        End Sub

        Private Sub fixedStyleChanged(s As CellStyle)
            mView.ColumnHeadersDefaultCellStyle.BackColor = s.BackColor
        End Sub

        Private Sub normalStyleChanged(s As CellStyle)
            mView.DefaultCellStyle.BackColor = s.BackColor
        End Sub

#End Region

#Region "View events"

        Private Sub mView_SelectionChanged(sender As Object, e As EventArgs) Handles mView.SelectionChanged
            If Not mBuilding Then RaiseEvent SelChange(Me, EventArgs.Empty)
        End Sub

        Private Sub mView_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles mView.CellFormatting
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub
            Dim gr As Integer = e.RowIndex + mRows.Fixed
            Dim c As Column = TryCast(mView.Columns(e.ColumnIndex).Tag, Column)
            If c IsNot Nothing AndAlso mProps IsNot Nothing AndAlso boundProperty(c) Is Nothing AndAlso e.RowIndex < DataRowCount Then
                Dim u As New UnboundValueEventArgs(gr, e.ColumnIndex, e.Value)
                RaiseEvent GetUnboundValue(Me, u)
                If TypeOf mView.Columns(e.ColumnIndex) Is DataGridViewCheckBoxColumn Then
                    e.Value = u.Value IsNot Nothing AndAlso Not TypeOf u.Value Is DBNull AndAlso CBool(u.Value)
                    e.FormattingApplied = True
                Else
                    e.Value = u.Value
                End If
            End If
            If c IsNot Nothing AndAlso c.DataMap IsNot Nothing Then
                Dim i As Integer = mapIndex(c.DataMap, e.Value)
                If i >= 0 Then
                    e.Value = mapEntries(c.DataMap)(i).Value
                    e.FormattingApplied = True
                End If
            End If
            Dim styleName As String = Nothing
            If mCellStyles.TryGetValue(New Point(e.ColumnIndex, gr), styleName) Then
                Dim s As CellStyle = mStyles(styleName)
                If s IsNot Nothing AndAlso Not s.BackColor.IsEmpty Then e.CellStyle.BackColor = s.BackColor
            End If
        End Sub

        Private Sub mView_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles mView.CellValueChanged
            If mBuilding OrElse mSettingCell OrElse e.RowIndex < 0 OrElse e.ColumnIndex < 0 OrElse mProps Is Nothing Then Exit Sub
            Dim c As Column = TryCast(mView.Columns(e.ColumnIndex).Tag, Column)
            If c Is Nothing OrElse boundProperty(c) IsNot Nothing Then Exit Sub
            Dim cell As DataGridViewCell = mView.Rows(e.RowIndex).Cells(e.ColumnIndex)
            Dim u As New UnboundValueEventArgs(e.RowIndex + mRows.Fixed, e.ColumnIndex, If(TypeOf cell Is UnboundCheckCell, DirectCast(cell, UnboundCheckCell).Stored, cell.Value))
            RaiseEvent SetUnboundValue(Me, u)
            mSettingCell = True
            cell.Value = u.Value
            mSettingCell = False
        End Sub

        Private Sub mView_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles mView.CurrentCellDirtyStateChanged
            ' A check box takes its value at once, as a finished edit.
            If mView.IsCurrentCellDirty AndAlso TypeOf mView.CurrentCell Is DataGridViewCheckBoxCell Then
                mView.CommitEdit(DataGridViewDataErrorContexts.Commit)
                mView.EndEdit()
            End If
        End Sub

        Private Sub mView_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles mView.CellContentClick
            ' Mono raises no CurrentCellDirtyStateChanged for a check box: its click ends the edit here.
            If TypeOf mView.CurrentCell Is DataGridViewCheckBoxCell AndAlso mView.IsCurrentCellInEditMode Then mView.EndEdit()
        End Sub

        ''' <summary>What a cell of a column with no field of the bound items shows: the value
        ''' GetUnboundValue gives for it (viewRow is the view's row index).</summary>
        Friend Function UnboundCellValue(viewRow As Integer, col As Integer, v As Object) As Object
            Dim c As Column = TryCast(mView.Columns(col).Tag, Column)
            If c Is Nothing OrElse mProps Is Nothing OrElse boundProperty(c) IsNot Nothing OrElse viewRow < 0 OrElse viewRow >= DataRowCount Then Return v
            Dim u As New UnboundValueEventArgs(viewRow + mRows.Fixed, col, v)
            RaiseEvent GetUnboundValue(Me, u)
            Return u.Value
        End Function

        Private Sub mView_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles mView.CellEndEdit
            raiseAfterEdit(e.RowIndex + mRows.Fixed, e.ColumnIndex)
        End Sub

        ''' <summary>AfterEdit runs once the view has finished its edit, so a handler may rebind.</summary>
        Private Sub raiseAfterEdit(gridRow As Integer, colIndex As Integer)
            Dim a As New RowColEventArgs(gridRow, colIndex)
            If IsHandleCreated Then
                BeginInvoke(New Action(Sub() RaiseEvent AfterEdit(Me, a)))
            Else
                RaiseEvent AfterEdit(Me, a)
            End If
        End Sub

        Private Sub mView_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles mView.DataError
            ' A value the cell cannot show or take is left as it is.
            e.ThrowException = False
        End Sub

        Private Sub mView_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles mView.CellBeginEdit
            Dim c As Column = TryCast(mView.Columns(e.ColumnIndex).Tag, Column)
            If c Is Nothing Then Exit Sub
            If c.DataMap IsNot Nothing Then
                e.Cancel = True
                showMapEditor(c, e.RowIndex)
            ElseIf c.Editor IsNot Nothing Then
                e.Cancel = True
                showEditor(c, e.RowIndex)
            End If
        End Sub

        Private Sub mView_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles mView.CellClick
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub
            Dim vc As DataGridViewColumn = mView.Columns(e.ColumnIndex)
            Dim c As Column = TryCast(vc.Tag, Column)
            If vc.ReadOnly OrElse c Is Nothing Then Exit Sub
            If c.Editor IsNot Nothing OrElse c.DataMap IsNot Nothing OrElse TypeOf vc Is DataGridViewCheckBoxColumn Then
                mView.BeginEdit(True)
            End If
        End Sub

        Private Sub mView_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles mView.CellDoubleClick
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 AndAlso Not mView.IsCurrentCellInEditMode Then mView.BeginEdit(True)
        End Sub

        Private Sub showEditor(c As Column, viewRow As Integer)
            Dim ed As Control = c.Editor
            If ed.Parent Is Nothing Then Parent.Controls.Add(ed)
            Dim r As Rectangle = mView.GetCellDisplayRectangle(mCols.IndexOf(c), viewRow, False)
            Dim p As Point = ed.Parent.PointToClient(mView.PointToScreen(r.Location))
            ed.SetBounds(p.X, p.Y, r.Width, r.Height)
            Dim v As Object = GetData(viewRow + mRows.Fixed, mCols.IndexOf(c))
            If v IsNot Nothing AndAlso ed.Text <> v.ToString Then ed.Text = v.ToString
            mEditorColumn = c
            mEditorRow = viewRow + mRows.Fixed
            RemoveHandler ed.Leave, AddressOf editorLeave
            AddHandler ed.Leave, AddressOf editorLeave
            ed.Visible = True
            ed.BringToFront()
            ed.Focus()
        End Sub

        Private Sub editorLeave(sender As Object, e As EventArgs)
            Dim ed As Control = CType(sender, Control)
            RemoveHandler ed.Leave, AddressOf editorLeave
            ed.Visible = False
            If mEditorColumn IsNot Nothing Then
                Dim ci As Integer = mCols.IndexOf(mEditorColumn)
                mEditorColumn = Nothing
                raiseAfterEdit(mEditorRow, ci)
            End If
        End Sub

        Private Const BUTTON_WIDTH As Integer = 16

        Private Sub mView_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles mView.CellPainting
            If e.ColumnIndex < 0 Then Exit Sub
            Dim gr As Integer = If(e.RowIndex < 0, 0, e.RowIndex + mRows.Fixed)
            If DrawMode = DrawModeEnum.OwnerDraw AndAlso (e.RowIndex < 0 OrElse e.RowIndex < DataRowCount) Then
                Dim a As New OwnerDrawCellEventArgs(gr, e.ColumnIndex, e)
                RaiseEvent OwnerDrawCell(Me, a)
                e.Handled = a.Handled
            End If
            Dim c As Column = TryCast(mView.Columns(e.ColumnIndex).Tag, Column)
            If e.RowIndex >= 0 AndAlso c IsNot Nothing AndAlso c.HasButton Then
                If Not e.Handled Then e.Paint(e.ClipBounds, DataGridViewPaintParts.All)
                Dim b As New Rectangle(e.CellBounds.Right - BUTTON_WIDTH - 1, e.CellBounds.Top + 1, BUTTON_WIDTH, e.CellBounds.Height - 3)
                ControlPaint.DrawButton(e.Graphics, b, ButtonState.Normal)
                TextRenderer.DrawText(e.Graphics, "...", mView.Font, b, SystemColors.ControlText, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
                e.Handled = True
            End If
        End Sub

        Private Sub mView_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles mView.CellMouseClick
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 OrElse e.Button <> MouseButtons.Left Then Exit Sub
            Dim c As Column = TryCast(mView.Columns(e.ColumnIndex).Tag, Column)
            If c IsNot Nothing AndAlso c.HasButton AndAlso e.X >= mView.Columns(e.ColumnIndex).Width - BUTTON_WIDTH - 1 Then
                RaiseEvent CellButtonClick(Me, New RowColEventArgs(e.RowIndex + mRows.Fixed, e.ColumnIndex))
            End If
        End Sub

        Private Sub mView_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles mView.ColumnHeaderMouseClick
            If mAllowSorting = AllowSortingEnum.None OrElse e.Button <> MouseButtons.Left Then Exit Sub
            Dim vc As DataGridViewColumn = mView.Columns(e.ColumnIndex)
            Dim order As SortFlags = If(vc.HeaderCell.SortGlyphDirection = SortOrder.Ascending, SortFlags.Descending, SortFlags.Ascending)
            Dim a As New SortColEventArgs(e.ColumnIndex, order)
            RaiseEvent BeforeSort(Me, a)
            If a.Cancel Then Exit Sub
            Dim pd As PropertyDescriptor = boundProperty(TryCast(vc.Tag, Column))
            Dim cm As CurrencyManager = If(mDataSource Is Nothing OrElse BindingContext Is Nothing, Nothing, TryCast(BindingContext(mDataSource, mDataMember), CurrencyManager))
            Dim bl As IBindingList = If(cm Is Nothing, Nothing, TryCast(cm.List, IBindingList))
            If pd IsNot Nothing AndAlso bl IsNot Nothing AndAlso bl.SupportsSorting Then
                bl.ApplySort(pd, If(a.Order = SortFlags.Descending, ListSortDirection.Descending, ListSortDirection.Ascending))
            End If
            ShowSortAt(a.Order, e.ColumnIndex)
            RaiseEvent AfterSort(Me, New SortColEventArgs(e.ColumnIndex, a.Order))
        End Sub

        Private Sub mView_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles mView.ColumnWidthChanged
            syncNewRow()
            If Not mBuilding Then RaiseEvent AfterResizeColumn(Me, New RowColEventArgs(-1, e.Column.Index))
        End Sub

        Private Sub mView_KeyDown(sender As Object, e As KeyEventArgs) Handles mView.KeyDown
            OnKeyDown(e)
            If e.Handled OrElse e.KeyCode <> Keys.Delete OrElse Not mAllowDelete OrElse mView.IsCurrentCellInEditMode Then Exit Sub
            Dim rowsToDelete As New List(Of Integer)
            For Each c As DataGridViewCell In mView.SelectedCells
                If Not rowsToDelete.Contains(c.RowIndex) AndAlso c.RowIndex < DataRowCount Then rowsToDelete.Add(c.RowIndex)
            Next
            rowsToDelete.Sort()
            rowsToDelete.Reverse()
            For Each i As Integer In rowsToDelete
                Dim a As New RowColEventArgs(i + mRows.Fixed, -1)
                RaiseEvent BeforeDeleteRow(Me, a)
                If a.Cancel OrElse i >= DataRowCount Then Continue For
                If mDataSource Is Nothing Then
                    mView.Rows.RemoveAt(i)
                    mUnboundRows = mView.RowCount
                Else
                    Dim cm As CurrencyManager = TryCast(BindingContext(mDataSource, mDataMember), CurrencyManager)
                    If cm IsNot Nothing Then cm.RemoveAt(i)
                End If
            Next
            e.Handled = True
        End Sub

        ' The hosted view's mouse and key events are the grid's own (same client coordinates).
        Private Sub mView_MouseDown(sender As Object, e As MouseEventArgs) Handles mView.MouseDown
            OnMouseDown(e)
        End Sub

        Private Sub mView_MouseUp(sender As Object, e As MouseEventArgs) Handles mView.MouseUp
            OnMouseUp(e)
        End Sub

        Private Sub mView_MouseMove(sender As Object, e As MouseEventArgs) Handles mView.MouseMove
            OnMouseMove(e)
        End Sub

        Private Sub mView_Click(sender As Object, e As EventArgs) Handles mView.Click
            OnClick(e)
        End Sub

        Private Sub mView_DoubleClick(sender As Object, e As EventArgs) Handles mView.DoubleClick
            OnDoubleClick(e)
        End Sub

        Private Sub mView_KeyUp(sender As Object, e As KeyEventArgs) Handles mView.KeyUp
            OnKeyUp(e)
        End Sub

        ''' <summary>Called by the view before it handles a double click; True cancels it.</summary>
        Friend Function BeforeDoubleClickCancels(e As MouseEventArgs) As Boolean
            Dim a As New BeforeMouseDownEventArgs(e.Button, e.Clicks, e.X, e.Y)
            RaiseEvent BeforeDoubleClick(Me, a)
            Return a.Cancel
        End Function

        Protected Overrides Sub OnContextMenuStripChanged(e As EventArgs)
            MyBase.OnContextMenuStripChanged(e)
            mView.ContextMenuStrip = ContextMenuStrip
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            mView.Focus()
        End Sub

#End Region

#Region "New row and DataMap"

        ''' <summary>Gives the new-row line the view's columns (kind, width, visibility, editing) and
        ''' shows it while the grid is bound with AllowAddNew.</summary>
        Private Sub syncNewRow()
            If mNewRow Is Nothing Then Exit Sub
            Dim shown As Boolean = mAllowAddNew AndAlso mDataSource IsNot Nothing AndAlso mView.ColumnCount > 0
            If shown Then
                Dim same As Boolean = mNewRow.ColumnCount = mView.ColumnCount
                For i As Integer = 0 To mView.ColumnCount - 1
                    If Not same Then Exit For
                    same = mNewRow.Columns(i).Tag Is mView.Columns(i).Tag
                Next
                If Not same Then
                    mNewRow.Rows.Clear()
                    mNewRow.Columns.Clear()
                    For Each vc As DataGridViewColumn In mView.Columns
                        Dim nc As DataGridViewColumn
                        If TypeOf vc Is DataGridViewCheckBoxColumn Then
                            nc = New DataGridViewCheckBoxColumn
                        Else
                            nc = New DataGridViewTextBoxColumn
                        End If
                        nc.Tag = vc.Tag
                        nc.SortMode = DataGridViewColumnSortMode.NotSortable
                        mNewRow.Columns.Add(nc)
                    Next
                    mNewRow.Rows.Add()
                End If
                mNewRow.DefaultCellStyle.BackColor = mView.DefaultCellStyle.BackColor
                mNewRow.Rows(0).Height = mView.RowTemplate.Height
                For i As Integer = 0 To mView.ColumnCount - 1
                    Dim vc As DataGridViewColumn = mView.Columns(i)
                    Dim nc As DataGridViewColumn = mNewRow.Columns(i)
                    nc.Visible = vc.Visible
                    nc.Width = vc.Width
                    nc.ReadOnly = vc.ReadOnly OrElse boundProperty(TryCast(vc.Tag, Column)) Is Nothing
                Next
            End If
            mNewRow.Visible = shown
            placeNewRow()
        End Sub

        ''' <summary>Puts the new-row line right under the last data row, or at the bottom of the grid
        ''' (the view shortened to make room) when the rows fill it.</summary>
        Private Sub placeNewRow()
            If mNewRow Is Nothing OrElse mView Is Nothing Then Exit Sub
            Dim sz As Size = ClientSize
            If Not mNewRow.Visible Then
                mView.SetBounds(0, 0, sz.Width, sz.Height)
                Exit Sub
            End If
            Dim border As Integer = If(mView.BorderStyle = BorderStyle.None, 0, 1)
            Dim h As Integer = mView.RowTemplate.Height
            Dim bottom As Integer = border + If(mView.ColumnHeadersVisible, mView.ColumnHeadersHeight, 0)
            For Each r As DataGridViewRow In mView.Rows
                If r.Visible Then bottom += r.Height
            Next
            If bottom + h + border <= sz.Height Then
                mView.SetBounds(0, 0, sz.Width, sz.Height)
            Else
                mView.SetBounds(0, 0, sz.Width, Math.Max(0, sz.Height - h))
                bottom = sz.Height - h
            End If
            mNewRow.SetBounds(border, bottom, Math.Max(0, sz.Width - 2 * border), h)
            mNewRow.BringToFront()
        End Sub

        Protected Overrides Sub OnLayout(levent As LayoutEventArgs)
            MyBase.OnLayout(levent)
            placeNewRow()
        End Sub

        Private Sub mView_RowsChanged(sender As Object, e As EventArgs) Handles mView.RowsAdded, mView.RowsRemoved, mView.RowHeightChanged, mView.ColumnHeadersHeightChanged, mView.DataBindingComplete
            placeNewRow()
        End Sub

        Private Sub mNewRow_Leave(sender As Object, e As EventArgs) Handles mNewRow.Leave
            mNewRow.ClearSelection()
        End Sub

        Private Shared Function isEmpty(v As Object) As Boolean
            Return v Is Nothing OrElse TypeOf v Is DBNull OrElse (TypeOf v Is String AndAlso CStr(v).Length = 0)
        End Function

        ''' <summary>A value entered in the new-row line adds one item to the bound list, with every
        ''' value the line holds; the line empties and the cursor goes to the new item's row.</summary>
        Private Sub mNewRow_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles mNewRow.CellEndEdit
            If isEmpty(mNewRow.Rows(0).Cells(e.ColumnIndex).Value) OrElse BindingContext Is Nothing Then Exit Sub
            Dim cm As CurrencyManager = TryCast(BindingContext(mDataSource, mDataMember), CurrencyManager)
            Dim list As IBindingList = If(cm Is Nothing, Nothing, TryCast(cm.List, IBindingList))
            If list Is Nothing OrElse Not list.AllowNew Then Exit Sub
            ' A DataView gets a whole DataRow added to its table (its AddNew row would reach the view
            ' empty first); any other list gets its AddNew item filled and ended.
            Dim dv As DataView = TryCast(list, DataView)
            Dim row As DataRow = Nothing
            Dim item As Object
            If dv IsNot Nothing Then
                row = dv.Table.NewRow()
                item = row
            Else
                item = list.AddNew()
            End If
            Try
                For Each nc As DataGridViewColumn In mNewRow.Columns
                    Dim v As Object = mNewRow.Rows(0).Cells(nc.Index).Value
                    Dim pd As PropertyDescriptor = boundProperty(TryCast(nc.Tag, Column))
                    If pd Is Nothing OrElse pd.IsReadOnly OrElse isEmpty(v) Then Continue For
                    If row IsNot Nothing Then
                        row(pd.Name) = convertTo(v, pd.PropertyType)
                    Else
                        pd.SetValue(item, convertTo(v, pd.PropertyType))
                    End If
                Next
            Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is InvalidCastException OrElse TypeOf ex Is ArgumentException
                ' A value the field cannot take: no item is added, the line keeps what was typed.
                If TypeOf item Is IEditableObject Then DirectCast(item, IEditableObject).CancelEdit()
                Exit Sub
            End Try
            If row IsNot Nothing Then
                dv.Table.Rows.Add(row)
            ElseIf TypeOf item Is IEditableObject Then
                DirectCast(item, IEditableObject).EndEdit()
            End If
            For Each cell As DataGridViewCell In mNewRow.Rows(0).Cells
                cell.Value = Nothing
            Next
            Dim gr As Integer = list.IndexOf(item) + mRows.Fixed
            If row IsNot Nothing Then
                For i As Integer = 0 To dv.Count - 1
                    If dv(i).Row Is row Then gr = i + mRows.Fixed
                Next
            End If
            Dim ci As Integer = e.ColumnIndex
            raiseAfterEdit(gr, e.ColumnIndex)
            placeNewRow()
            ' Run after the line has moved its cursor (Tab goes on to the next column).
            Dim moveTo As Action = Sub()
                                       If mNewRow.CurrentCell IsNot Nothing Then ci = mNewRow.CurrentCell.ColumnIndex
                                       placeNewRow()
                                       [Select](gr, ci)
                                       mView.Focus()
                                   End Sub
            If IsHandleCreated Then BeginInvoke(moveTo) Else moveTo()
        End Sub

        Private Shared Function mapEntries(map As IDictionary) As List(Of DictionaryEntry)
            Dim l As New List(Of DictionaryEntry)
            For Each de As DictionaryEntry In map
                l.Add(New DictionaryEntry(de.Key, If(de.Value Is Nothing, String.Empty, de.Value.ToString)))
            Next
            Return l
        End Function

        ''' <summary>Position in the map of the key equal to value (compared as text when the types
        ''' differ, e.g. an Integer key and a Byte field), or -1.</summary>
        Private Shared Function mapIndex(map As IDictionary, value As Object) As Integer
            If isEmpty(value) Then Return -1
            Dim inv As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
            Dim i As Integer = 0
            For Each de As DictionaryEntry In map
                If Object.Equals(de.Key, value) OrElse String.Equals(Convert.ToString(de.Key, inv), Convert.ToString(value, inv)) Then Return i
                i += 1
            Next
            Return -1
        End Function

        ''' <summary>Opens a drop-down list of the map's texts over the cell, on the current value;
        ''' only a text the user picks writes its key into the cell.</summary>
        Private Sub showMapEditor(c As Column, viewRow As Integer)
            If mMapEditor Is Nothing Then
                mMapEditor = New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Visible = False}
                Controls.Add(mMapEditor)
            End If
            Dim ci As Integer = mCols.IndexOf(c)
            mEditorColumn = Nothing
            mMapEditor.Items.Clear()
            mMapKeys.Clear()
            For Each de As DictionaryEntry In mapEntries(c.DataMap)
                mMapKeys.Add(de.Key)
                mMapEditor.Items.Add(de.Value)
            Next
            mMapEditor.SelectedIndex = mapIndex(c.DataMap, GetData(viewRow + mRows.Fixed, ci))
            Dim r As Rectangle = mView.GetCellDisplayRectangle(ci, viewRow, False)
            mMapEditor.SetBounds(mView.Left + r.X, mView.Top + r.Y, r.Width, r.Height)
            mEditorColumn = c
            mEditorRow = viewRow + mRows.Fixed
            mMapEditor.Visible = True
            mMapEditor.BringToFront()
            mMapEditor.Focus()
        End Sub

        Private Sub mMapEditor_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles mMapEditor.SelectionChangeCommitted
            If mEditorColumn Is Nothing OrElse mMapEditor.SelectedIndex < 0 Then Exit Sub
            Dim ci As Integer = mCols.IndexOf(mEditorColumn)
            Dim gr As Integer = mEditorRow
            Dim k As Object = mMapKeys(mMapEditor.SelectedIndex)
            closeMapEditor()
            If Not Object.Equals(GetData(gr, ci), k) Then
                SetData(gr, ci, k)
                raiseAfterEdit(gr, ci)
            End If
        End Sub

        Private Sub mMapEditor_KeyDown(sender As Object, e As KeyEventArgs) Handles mMapEditor.KeyDown
            If e.KeyCode = Keys.Escape OrElse e.KeyCode = Keys.Enter Then
                closeMapEditor()
                e.Handled = True
            End If
        End Sub

        Private Sub mMapEditor_Leave(sender As Object, e As EventArgs) Handles mMapEditor.Leave
            If mEditorColumn IsNot Nothing Then
                mEditorColumn = Nothing
                mMapEditor.Visible = False
            End If
        End Sub

        Private Sub closeMapEditor()
            If mEditorColumn Is Nothing Then Exit Sub
            mEditorColumn = Nothing
            mView.Focus()
            mMapEditor.Visible = False
        End Sub

#End Region

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then watchList(Nothing)
            MyBase.Dispose(disposing)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            mInit = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            mInit = False
            ApplyLayout()
        End Sub
    End Class

    ''' <summary>A text cell that shows empty where the bound item cannot give its field (a typed row's
    ''' null field throws), as the grid lets a value that cannot be shown be (see mView_DataError).</summary>
    Friend Class BoundTextCell
        Inherits DataGridViewTextBoxCell

        Protected Overrides Function GetValue(rowIndex As Integer) As Object
            Try
                Return MyBase.GetValue(rowIndex)
            Catch ex As Reflection.TargetInvocationException
                Return Nothing
            End Try
        End Function
    End Class

    ''' <summary>A check box cell that shows the value the program gives (Mono paints a check box from
    ''' its value, not from CellFormatting).</summary>
    Friend Class UnboundCheckCell
        Inherits DataGridViewCheckBoxCell

        Protected Overrides Function GetValue(rowIndex As Integer) As Object
            Dim v As Object = MyBase.GetValue(rowIndex)
            Dim g As C1FlexGrid = If(DataGridView Is Nothing, Nothing, TryCast(DataGridView.Parent, C1FlexGrid))
            Return If(g Is Nothing OrElse ColumnIndex < 0, v, g.UnboundCellValue(rowIndex, ColumnIndex, v))
        End Function

        ''' <summary>The value the cell was given (the user's click), before the program is asked.</summary>
        Friend ReadOnly Property Stored As Object
            Get
                Return MyBase.GetValue(RowIndex)
            End Get
        End Property
    End Class

    ''' <summary>The DataGridView the grid hosts; it asks the grid before acting on a double click.</summary>
    Friend Class FlexView
        Inherits DataGridView

        Private ReadOnly mOwner As C1FlexGrid

        Public Sub New(owner As C1FlexGrid)
            mOwner = owner
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(e As MouseEventArgs)
            If mOwner.BeforeDoubleClickCancels(e) Then Exit Sub
            MyBase.OnMouseDoubleClick(e)
        End Sub
    End Class

End Namespace
