' Stand-in for ComponentOne's C1.Win.C1List: the combo over a WinForms ComboBox.
Imports System.ComponentModel

Namespace C1.Win.C1List

    Public Enum ComboStyleEnum
        DropdownCombo = 0
        DropdownList = 2
    End Enum

    Public Enum FlatModeEnum
        Standard = 0
        Flat = 1
    End Enum

    ''' <summary>
    ''' A ComboBox bound to DataSource + DataMember. DisplayMember and ValueMember may carry the
    ''' member as a prefix ("UdM.Name"); the field after the last dot is the one shown or returned.
    ''' The list's layout settings (column widths, captions, PropBag) are stored and not drawn.
    ''' </summary>
    Public Class C1Combo
        Inherits ComboBox
        Implements ISupportInitialize

        Private mDataSource As Object
        Private mDataMember As String = String.Empty
        Private mDisplayMember As String = String.Empty
        Private mValueMember As String = String.Empty
        Private mInit As Boolean
        Private mComboStyle As ComboStyleEnum = ComboStyleEnum.DropdownCombo
        Private mFlatStyle As FlatModeEnum = FlatModeEnum.Standard

        ''' <summary>
        ''' These list, column and caption settings are only stored and nothing in this stub reads
        ''' them. LimitToList does not restrict typed text, and the drop-down shows plain items
        ''' without columns or headers, whereas the C1List combo drops down a multi-column list that
        ''' uses these settings.
        ''' </summary>
        Public Property AddItemSeparator As Char = ";"c
        Public Property AllowColMove As Boolean = True
        Public Property AllowColSelect As Boolean = True
        Public Property AllowSort As Boolean = True
        Public Property CaptionHeight As Integer
        Public Property ColumnCaptionHeight As Integer
        Public Property ColumnFooterHeight As Integer
        Public Property ColumnHeaders As Boolean = True
        Public Property ColumnWidth As Integer
        Public Property DeadAreaBackColor As Color
        Public Property ExtendRightColumn As Boolean
        Public Property LimitToList As Boolean
        Public Property MatchEntryTimeout As Long = 2000
        Public Property RowSubDividerColor As Color
        ''' <summary>Layout of the drop-down list (stored, not applied).</summary>
        Public Property PropBag As String
        Public ReadOnly Property Images As New List(Of Image)

        ''' <summary>Keeps the column layout when the data source changes: a ComboBox has none to lose.</summary>
        Public Sub HoldFields()
        End Sub

        Public Property ComboStyle As ComboStyleEnum
            Get
                Return mComboStyle
            End Get
            Set(value As ComboStyleEnum)
                mComboStyle = value
                Select Case value
                    Case ComboStyleEnum.DropdownList : DropDownStyle = ComboBoxStyle.DropDownList
                    Case Else : DropDownStyle = ComboBoxStyle.DropDown
                End Select
            End Set
        End Property

        Public Shadows Property FlatStyle As FlatModeEnum
            Get
                Return mFlatStyle
            End Get
            Set(value As FlatModeEnum)
                mFlatStyle = value
                Select Case value
                    Case FlatModeEnum.Flat : MyBase.FlatStyle = Windows.Forms.FlatStyle.Flat
                    Case Else : MyBase.FlatStyle = Windows.Forms.FlatStyle.Standard
                End Select
            End Set
        End Property

        Public Property CharacterCasing As CharacterCasing

        Public Property EditorBackColor As Color
            Get
                Return BackColor
            End Get
            Set(value As Color)
                BackColor = value
            End Set
        End Property

        Public Property EditorForeColor As Color
            Get
                Return ForeColor
            End Get
            Set(value As Color)
                ForeColor = value
            End Set
        End Property

        Public Property EditorFont As Font
            Get
                Return Font
            End Get
            Set(value As Font)
                Font = value
            End Set
        End Property

        Public Property MouseCursor As Cursor
            Get
                Return Cursor
            End Get
            Set(value As Cursor)
                Cursor = value
            End Set
        End Property

        <AttributeProvider(GetType(IListSource))>
        Public Shadows Property DataSource As Object
            Get
                Return mDataSource
            End Get
            Set(value As Object)
                mDataSource = value
                Rebind()
            End Set
        End Property

        Public Property DataMember As String
            Get
                Return mDataMember
            End Get
            Set(value As String)
                mDataMember = If(value, String.Empty)
                Rebind()
            End Set
        End Property

        Public Shadows Property DisplayMember As String
            Get
                Return mDisplayMember
            End Get
            Set(value As String)
                mDisplayMember = If(value, String.Empty)
                Rebind()
            End Set
        End Property

        Public Shadows Property ValueMember As String
            Get
                Return mValueMember
            End Get
            Set(value As String)
                mValueMember = If(value, String.Empty)
                Rebind()
            End Set
        End Property

        Private Shared Function FieldOf(member As String) As String
            Return member.Substring(member.LastIndexOf("."c) + 1)
        End Function

        ''' <summary>Hands the resolved list and the plain field names to the ComboBox.</summary>
        Private Sub Rebind()
            If mInit Then Exit Sub
            Dim list As Object = Nothing
            If mDataSource IsNot Nothing Then
                Try
                    list = ListBindingHelper.GetList(mDataSource, mDataMember)
                Catch ex As ArgumentException
                    ' A member the source does not have yet (set before its DataSource): no list.
                    list = Nothing
                End Try
            End If
            MyBase.DataSource = Nothing
            If list Is Nothing Then Exit Sub
            Dim props As PropertyDescriptorCollection = ListBindingHelper.GetListItemProperties(list)
            Dim disp As String = FieldOf(mDisplayMember)
            Dim val As String = FieldOf(mValueMember)
            MyBase.DataSource = list
            If disp.Length > 0 AndAlso props.Find(disp, True) IsNot Nothing Then MyBase.DisplayMember = disp
            If val.Length > 0 AndAlso props.Find(val, True) IsNot Nothing Then MyBase.ValueMember = val
        End Sub

        ' A combo bound to a DataView whose Table is given later (frmEditCanaleCalcolato's dwReali)
        ' shows and returns its DisplayMember/ValueMember once the list has those fields.
        Private mListaSeguita As IBindingList

        Protected Overrides Sub OnDataSourceChanged(e As EventArgs)
            MyBase.OnDataSourceChanged(e)
            If mListaSeguita IsNot Nothing Then RemoveHandler mListaSeguita.ListChanged, AddressOf listaCambiata
            mListaSeguita = TryCast(MyBase.DataSource, IBindingList)
            If mListaSeguita IsNot Nothing Then AddHandler mListaSeguita.ListChanged, AddressOf listaCambiata
        End Sub

        Private Sub listaCambiata(sender As Object, e As ListChangedEventArgs)
            If e.ListChangedType <> ListChangedType.Reset AndAlso e.ListChangedType <> ListChangedType.PropertyDescriptorChanged Then Exit Sub
            If (mDisplayMember.Length > 0 AndAlso MyBase.DisplayMember.Length = 0) OrElse
               (mValueMember.Length > 0 AndAlso MyBase.ValueMember.Length = 0) Then Rebind()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            mInit = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            mInit = False
            Rebind()
        End Sub
    End Class

End Namespace
