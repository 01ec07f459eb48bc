' Stand-in for ComponentOne's C1.Win.C1FlexGrid: enums, event arguments, styles, rows and columns of the grid.
Imports System.ComponentModel

Namespace C1.Win.C1FlexGrid

    Public Enum AllowDraggingEnum
        None = 0
        Columns = 1
    End Enum

    Public Enum AllowResizingEnum
        None = 0
        Columns = 1
    End Enum

    Public Enum AllowSortingEnum
        None = 0
        Free = 1
    End Enum

    Public Enum SelectionModeEnum
        [Default] = 0
        Cell = 1
        Row = 3
        RowRange = 4
    End Enum

    Public Enum DrawModeEnum
        Normal = 0
        OwnerDraw = 1
    End Enum

    Public Enum TextAlignEnum
        LeftTop = 0
        CenterCenter = 4
        GeneralCenter = 10
    End Enum

    Public Enum HitTestTypeEnum
        None = 0
        Cell = 1
    End Enum

    <Flags> Public Enum DrawCellFlags
        Background = 1
        Border = 2
    End Enum

    <Flags> Public Enum SortFlags
        None = 0
        Ascending = 1
        Descending = 2
    End Enum

    Public Class RowColEventArgs
        Inherits EventArgs
        Public Sub New(row As Integer, col As Integer)
            Me.Row = row
            Me.Col = col
        End Sub
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Col As Integer
        Public Property Cancel As Boolean
    End Class

    Public Class UnboundValueEventArgs
        Inherits EventArgs
        Public Sub New(row As Integer, col As Integer, value As Object)
            Me.Row = row
            Me.Col = col
            Me.Value = value
        End Sub
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Col As Integer
        Public Property Value As Object
    End Class

    Public Class BeforeMouseDownEventArgs
        Inherits EventArgs
        Public Sub New(button As MouseButtons, clicks As Integer, x As Integer, y As Integer)
            Me.Button = button
            Me.Clicks = clicks
            Me.X = x
            Me.Y = y
        End Sub
        Public ReadOnly Property Button As MouseButtons
        Public ReadOnly Property Clicks As Integer
        Public ReadOnly Property X As Integer
        Public ReadOnly Property Y As Integer
        Public Property Cancel As Boolean
    End Class

    Public Class SortColEventArgs
        Inherits EventArgs
        Public Sub New(col As Integer, order As SortFlags)
            Me.Col = col
            Me.Order = order
        End Sub
        Public ReadOnly Property Col As Integer
        Public Property Order As SortFlags
        Public Property Cancel As Boolean
    End Class

    ''' <summary>Arguments of OwnerDrawCell; DrawCell paints parts of the cell the default way, and a
    ''' handler that paints (or sets Handled) takes over the cell.</summary>
    Public Class OwnerDrawCellEventArgs
        Inherits EventArgs
        Private ReadOnly mPaint As DataGridViewCellPaintingEventArgs

        Friend Sub New(row As Integer, col As Integer, paint As DataGridViewCellPaintingEventArgs)
            Me.Row = row
            Me.Col = col
            mPaint = paint
        End Sub
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Col As Integer
        Public Property Handled As Boolean

        Public ReadOnly Property Bounds As Rectangle
            Get
                Return mPaint.CellBounds
            End Get
        End Property

        Public ReadOnly Property Graphics As Graphics
            Get
                Return mPaint.Graphics
            End Get
        End Property

        Public Sub DrawCell(flags As DrawCellFlags)
            Dim parts As DataGridViewPaintParts = DataGridViewPaintParts.None
            If (flags And DrawCellFlags.Background) <> 0 Then parts = parts Or DataGridViewPaintParts.Background Or DataGridViewPaintParts.SelectionBackground
            If (flags And DrawCellFlags.Border) <> 0 Then parts = parts Or DataGridViewPaintParts.Border
            mPaint.Paint(mPaint.ClipBounds, parts)
            Handled = True
        End Sub
    End Class

    Public Class HitTestInfo
        Friend Sub New(row As Integer, column As Integer, type As HitTestTypeEnum)
            Me.Row = row
            Me.Column = column
            Me.Type = type
        End Sub
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Public ReadOnly Property Type As HitTestTypeEnum
    End Class

    ''' <summary>A block of cells, rows r1..r2 and columns c1..c2 in grid indices.</summary>
    Public Structure CellRange
        Public r1 As Integer
        Public c1 As Integer
        Public r2 As Integer
        Public c2 As Integer

        Public ReadOnly Property TopRow As Integer
            Get
                Return Math.Min(r1, r2)
            End Get
        End Property

        Public ReadOnly Property BottomRow As Integer
            Get
                Return Math.Max(r1, r2)
            End Get
        End Property

        Public ReadOnly Property LeftCol As Integer
            Get
                Return Math.Min(c1, c2)
            End Get
        End Property

        Public ReadOnly Property RightCol As Integer
            Get
                Return Math.Max(c1, c2)
            End Get
        End Property

        Public ReadOnly Property IsValid As Boolean
            Get
                Return r1 >= 0 AndAlso r2 >= 0 AndAlso c1 >= 0 AndAlso c2 >= 0
            End Get
        End Property

        Public Function ContainsRow(row As Integer) As Boolean
            Return IsValid AndAlso row >= TopRow AndAlso row <= BottomRow
        End Function
    End Structure

    ''' <summary>A named cell style; the grid applies a change as soon as it is made.</summary>
    Public Class CellStyle
        Private mBackColor As Color = Color.Empty
        Private mTextAlign As TextAlignEnum = TextAlignEnum.GeneralCenter
        Friend Changed As Action(Of CellStyle)

        Friend Sub New(name As String)
            Me.Name = name
        End Sub

        Public ReadOnly Property Name As String

        Public Property BackColor As Color
            Get
                Return mBackColor
            End Get
            Set(value As Color)
                mBackColor = value
                If Changed IsNot Nothing Then Changed(Me)
            End Set
        End Property

        Public Property TextAlign As TextAlignEnum
            Get
                Return mTextAlign
            End Get
            Set(value As TextAlignEnum)
                mTextAlign = value
                If Changed IsNot Nothing Then Changed(Me)
            End Set
        End Property

        Friend Function Alignment() As DataGridViewContentAlignment
            Select Case mTextAlign
                ' GeneralCenter always gives left-aligned content here, while C1FlexGrid's General
                ' alignment puts text on the left and numbers on the right.
                Case TextAlignEnum.GeneralCenter : Return DataGridViewContentAlignment.MiddleLeft
                Case TextAlignEnum.CenterCenter : Return DataGridViewContentAlignment.MiddleCenter
                Case Else : Return DataGridViewContentAlignment.TopLeft
            End Select
        End Function
    End Class

    Public Class CellStyleCollection
        Private ReadOnly mStyles As New Dictionary(Of String, CellStyle)(StringComparer.OrdinalIgnoreCase)

        Friend Sub New(fixedChanged As Action(Of CellStyle), normalChanged As Action(Of CellStyle))
            ' Only the Normal and Fixed styles exist here, so the indexer gives Nothing for
            ' built-in names such as Highlight, Focus or Alternate that C1FlexGrid provides.
            mStyles("Normal") = New CellStyle("Normal") With {.Changed = normalChanged}
            mStyles("Fixed") = New CellStyle("Fixed") With {.Changed = fixedChanged}
        End Sub

        ''' <summary>The style of that name, or Nothing.</summary>
        Default Public ReadOnly Property Item(name As String) As CellStyle
            Get
                Dim s As CellStyle = Nothing
                mStyles.TryGetValue(name, s)
                Return s
            End Get
        End Property

        ''' <summary>A new style starting as a copy of basedOn (when it exists).</summary>
        Public Function Add(name As String, basedOn As String) As CellStyle
            ' Only BackColor and TextAlign are copied from the base style, since this class has no
            ' other style properties, while a C1FlexGrid style also carries settings such as
            ' ForeColor and Font.
            Dim s As New CellStyle(name)
            Dim b As CellStyle = Item(basedOn)
            If b IsNot Nothing Then
                s.BackColor = b.BackColor
                s.TextAlign = b.TextAlign
            End If
            mStyles(name) = s
            Return s
        End Function
    End Class

    ''' <summary>A row or a column of the grid.</summary>
    Public MustInherit Class RowCol
        Protected ReadOnly Grid As C1FlexGrid

        Friend Sub New(grid As C1FlexGrid)
            Me.Grid = grid
        End Sub

        Public MustOverride Property Visible As Boolean
        Public Property UserData As Object
    End Class

    ''' <summary>A column; its index is its position in Cols.</summary>
    Public Class Column
        Inherits RowCol

        Private mCaption As String = String.Empty
        Private mWidth As Integer = -1
        Private mVisible As Boolean = True
        Private mFormat As String = String.Empty
        Private mDataType As Type
        Private mAllowEditing As Boolean = True
        Private mEditor As Control
        Private mDataMap As IDictionary
        Private mComboList As String = String.Empty
        Private ReadOnly mStyleFixed As CellStyle

        Friend Sub New(grid As C1FlexGrid, name As String)
            MyBase.New(grid)
            Me.Name = name
            mStyleFixed = New CellStyle("Fixed") With {.Changed = Sub(s) grid.UpdateColumn(Me, False)}
        End Sub

        Public Property Name As String

        Public ReadOnly Property Index As Integer
            Get
                Return Grid.Cols.IndexOf(Me)
            End Get
        End Property

        Public Property Caption As String
            Get
                Return mCaption
            End Get
            Set(value As String)
                mCaption = If(value, String.Empty)
                Grid.UpdateColumn(Me, False)
            End Set
        End Property

        ''' <summary>Width in pixels (-1 = the default); a width the user drags is read back.</summary>
        Public Property Width As Integer
            Get
                Dim v As DataGridViewColumn = Grid.ViewColumn(Me)
                If v IsNot Nothing Then Return v.Width
                Return mWidth
            End Get
            Set(value As Integer)
                mWidth = value
                Grid.UpdateColumn(Me, False)
            End Set
        End Property

        Friend ReadOnly Property WidthSet As Integer
            Get
                Return mWidth
            End Get
        End Property

        Public Overrides Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(value As Boolean)
                mVisible = value
                Grid.UpdateColumn(Me, False)
            End Set
        End Property

        Public Property Format As String
            Get
                Return mFormat
            End Get
            Set(value As String)
                mFormat = If(value, String.Empty)
                Grid.UpdateColumn(Me, False)
            End Set
        End Property

        Public Property DataType As Type
            Get
                Return mDataType
            End Get
            Set(value As Type)
                mDataType = value
                Grid.UpdateColumn(Me, True)
            End Set
        End Property

        Public Property AllowEditing As Boolean
            Get
                Return mAllowEditing
            End Get
            Set(value As Boolean)
                mAllowEditing = value
                Grid.UpdateColumn(Me, False)
            End Set
        End Property

        ''' <summary>A control shown over the cell to edit it, instead of the built-in editor.</summary>
        Public Property Editor As Control
            Get
                Return mEditor
            End Get
            Set(value As Control)
                mEditor = value
                If value IsNot Nothing Then value.Visible = False
                Grid.UpdateColumn(Me, False)
            End Set
        End Property

        ''' <summary>Maps the stored values (keys) to the texts shown and offered in a drop-down.</summary>
        Public Property DataMap As IDictionary
            Get
                Return mDataMap
            End Get
            Set(value As IDictionary)
                mDataMap = value
                Grid.UpdateColumn(Me, False)
            End Set
        End Property

        ''' <summary>"..." gives the cells a button that raises CellButtonClick.</summary>
        Public Property ComboList As String
            Get
                Return mComboList
            End Get
            Set(value As String)
                mComboList = If(value, String.Empty)
                Grid.Invalidate(True)
            End Set
        End Property

        Friend ReadOnly Property HasButton As Boolean
            Get
                ' Only the "..." button is recognised here; a pipe-separated list such as "A|B|C"
                ' gives no drop-down, while C1FlexGrid builds a combo editor from those items.
                Return mComboList.Contains("...")
            End Get
        End Property

        ''' <summary>Style of the column's header cell.</summary>
        Public ReadOnly Property StyleFixedDisplay As CellStyle
            Get
                Return mStyleFixed
            End Get
        End Property
    End Class

    ''' <summary>A row; row r of the data is grid row r + Rows.Fixed.</summary>
    Public Class Row
        Inherits RowCol

        Friend Sub New(grid As C1FlexGrid, index As Integer)
            MyBase.New(grid)
            Me.Index = index
        End Sub

        Public ReadOnly Property Index As Integer

        Private ReadOnly Property View As DataGridViewRow
            Get
                Return Grid.ViewRow(Index)
            End Get
        End Property

        ''' <summary>The bound item shown on the row (a DataRowView, a list item), or Nothing.</summary>
        Public ReadOnly Property DataSource As Object
            Get
                Dim v As DataGridViewRow = View
                Return If(v Is Nothing, Nothing, v.DataBoundItem)
            End Get
        End Property

        Public Property Selected As Boolean
            Get
                Dim v As DataGridViewRow = View
                If v Is Nothing Then Return False
                If v.Selected Then Return True
                For Each c As DataGridViewCell In v.Cells
                    If c.Selected Then Return True
                Next
                Return False
            End Get
            Set(value As Boolean)
                Dim v As DataGridViewRow = View
                If v IsNot Nothing Then v.Selected = value
            End Set
        End Property

        Public Property Height As Integer
            Get
                Return HeightDisplay
            End Get
            Set(value As Integer)
                Grid.SetRowHeight(Index, value)
            End Set
        End Property

        Public ReadOnly Property HeightDisplay As Integer
            Get
                Return Grid.GetRowHeight(Index)
            End Get
        End Property

        Public Overrides Property Visible As Boolean
            Get
                Dim v As DataGridViewRow = View
                Return v Is Nothing OrElse v.Visible
            End Get
            Set(value As Boolean)
                Dim v As DataGridViewRow = View
                If v IsNot Nothing Then v.Visible = value
            End Set
        End Property
    End Class

    Public Class ColumnCollection
        Inherits ObjectModel.Collection(Of Column)

        Private ReadOnly mGrid As C1FlexGrid

        Friend Sub New(grid As C1FlexGrid)
            mGrid = grid
        End Sub

        ''' <summary>The column whose Name matches (case ignored), or Nothing.</summary>
        Default Public Overloads ReadOnly Property Item(name As String) As Column
            Get
                For Each c As Column In Me
                    If String.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase) Then Return c
                Next
                Return Nothing
            End Get
        End Property
    End Class

    Public Class RowCollection
        Private ReadOnly mGrid As C1FlexGrid
        Private ReadOnly mRows As New Dictionary(Of Integer, Row)
        Private mFixed As Integer = 1

        Friend Sub New(grid As C1FlexGrid)
            mGrid = grid
        End Sub

        ''' <summary>Fixed rows plus data rows. Set on an unbound grid, it sizes the grid.</summary>
        Public Property Count As Integer
            Get
                Return mFixed + mGrid.DataRowCount
            End Get
            Set(value As Integer)
                mGrid.SetUnboundRowCount(Math.Max(0, value - mFixed))
            End Set
        End Property

        Public Property Fixed As Integer
            Get
                Return mFixed
            End Get
            Set(value As Integer)
                mFixed = Math.Max(0, value)
            End Set
        End Property

        ''' <summary>Height of the data rows in pixels.</summary>
        Public Property DefaultSize As Integer
            Get
                Return mGrid.DefaultRowHeight
            End Get
            Set(value As Integer)
                mGrid.DefaultRowHeight = value
            End Set
        End Property

        Default Public ReadOnly Property Item(index As Integer) As Row
            Get
                If index < 0 OrElse index >= Count Then Throw New ArgumentOutOfRangeException(NameOf(index))
                Dim r As Row = Nothing
                If Not mRows.TryGetValue(index, r) Then
                    r = New Row(mGrid, index)
                    mRows(index) = r
                End If
                Return r
            End Get
        End Property

        ''' <summary>Forgets the rows' user data when the rows are rebuilt from scratch.</summary>
        Friend Sub Reset()
            mRows.Clear()
        End Sub
    End Class

    ''' <summary>A DataMap built from a list: the key column's value maps to the text of one of the
    ''' given columns (displayIndex).</summary>
    Public Class MultiColumnDictionary
        Inherits Specialized.ListDictionary

        Public Sub New(source As Object, keyColumn As String, columns As String(), displayIndex As Integer)
            Dim list As IList = ListBindingHelper.GetList(source)
            Dim props As PropertyDescriptorCollection = ListBindingHelper.GetListItemProperties(list)
            Dim keyProp As PropertyDescriptor = props.Find(keyColumn, True)
            ' Only the text of the displayIndex column is kept for each key, so a drop-down built
            ' from this map lists that single column, while C1FlexGrid's MultiColumnDictionary
            ' shows all the given columns in its list.
            Dim showProp As PropertyDescriptor = props.Find(columns(displayIndex), True)
            For Each item As Object In list
                Dim k As Object = keyProp.GetValue(item)
                If k IsNot Nothing AndAlso Not Contains(k) Then
                    Dim s As Object = showProp.GetValue(item)
                    Add(k, If(s Is Nothing, String.Empty, s.ToString))
                End If
            Next
        End Sub
    End Class

End Namespace
