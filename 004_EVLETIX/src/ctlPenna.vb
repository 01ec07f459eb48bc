' A user control that edits one trend pen: a channel chosen from a combo bound to a channel list,
' a colour label, a visibility checkbox, and scale and offset text boxes. Setting packs these into
' a PenSettings and unpacks one back into the controls. Picking a channel sets mRow, which feeds
' ChannelRow, Canale and the begin and end scale labels. Channel, colour and visibility edits
' raise TextChanged as a generic change notice, and the cancel label raises ToRemove. The last
' combo index is kept in a shared field, so a later ListaCanali assignment on any instance
' reselects it when it is in range.
Partial Friend Class ctlPenna
    Inherits System.Windows.Forms.UserControl

    Public Sub New(ctl As TrendControl)
        ' Runs the parameterless constructor first, so the designer components exist before the
        ' TrendControl reference is stored.
        Me.New()
        Me.mTrendControl = ctl
    End Sub

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent()
        If Not Me.DesignMode Then
            ' Limits are applied only outside design mode, and the offset box reuses the scale
            ' box's range.
            Me.txtScale.MinValue = "-1000000000"
            Me.txtScale.MaxValue = "1000000000"
            Me.txtOffset.MinValue = Me.txtScale.MinValue
            Me.txtOffset.MaxValue = Me.txtScale.MaxValue
        End If

    End Sub
    Private mListaCanali As New System.Collections.Generic.List(Of Channel)
    Private mTrendControl As TrendControl
    Private mRow As Channel
    Private mChecked As Boolean

    <System.ComponentModel.Browsable(False), _
     System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never), _
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property Setting As PenSettings
        Get
            ' Each Get builds a fresh PenSettings. CDbl parses the box text with the current
            ' culture and throws if the text is not a number, for example when it is empty.
            Setting = New PenSettings()
            Setting.Colore = Colore.ToArgb()
            Setting.CanaleSelezionato = Canale
            Setting.Selected = Checked
            Setting.Scale = CDbl(Me.txtScale.Text)
            Setting.Offset = CDbl(Me.txtOffset.Text)
        End Get
        Set(value As PenSettings)
            With value
                Colore = System.Drawing.Color.FromArgb(.Colore)
                ' When the selection actually changes, this fires SelectedValueChanged, which
                ' refreshes mRow and the scale labels.
                Me.cmbPenna.SelectedValue = .CanaleSelezionato
                Checked = .Selected
                ' ToString uses the current culture, matching the CDbl parsing in the getter, so a
                ' round trip keeps the same decimal separator.
                Me.txtScale.Text = .Scale.ToString()
                Me.txtOffset.Text = .Offset.ToString()
            End With
        End Set
    End Property

    <System.ComponentModel.Browsable(False), _
     System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never), _
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ChannelRow As Channel
        Get
            Return mRow
        End Get
    End Property

    <System.ComponentModel.Browsable(False), _
     System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never), _
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property EndScale As Double
        Get
            ' With no channel selected, the range falls back to 0 to 100.
            If mRow Is Nothing Then Return 100
            Return mRow.EndScale
        End Get
    End Property

    <System.ComponentModel.Browsable(False), _
     System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never), _
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property BeginScale As Double
        Get
            If mRow Is Nothing Then Return 0.0
            Return mRow.BeginningScale
        End Get
    End Property


    <System.ComponentModel.Browsable(False), _
     System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never), _
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Canale As String
        Get
            ' This name is what Setting stores as CanaleSelezionato. It is empty when nothing is
            ' selected.
            If mRow Is Nothing Then Return String.Empty
            Return mRow.Name
        End Get
    End Property

    <System.ComponentModel.Browsable(False), _
     System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never), _
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property Checked As Boolean
        Get
            Return Me.chkVisible.Checked
        End Get
        Set(value As Boolean)
            Me.chkVisible.Checked = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False), _
     System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never), _
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property ListaCanali As System.Collections.Generic.List(Of Channel)
        Get
            Return Me.mListaCanali
        End Get
        Set(value As System.Collections.Generic.List(Of Channel))
            ' The internal list is cleared and refilled rather than replaced, so the getter keeps
            ' returning the same object. A Nothing value just leaves it empty.
            Me.mListaCanali.Clear()
            If value IsNot Nothing Then
                mListaCanali.AddRange(value)
            End If
            ' The binding source is detached before the refilled list is bound again. An empty
            ' list leaves it detached and disables the combo.
            Me.bsChannelTable.DataSource = Nothing
            If mListaCanali.Count = 0 Then
                Me.cmbPenna.SelectedIndex = -1
                Me.cmbPenna.Enabled = False
            Else
                Me.cmbPenna.Enabled = True
                ' L is read before binding because binding changes the combo's selection, and
                ' SelectedIndexChanged overwrites the shared index. For example, a remembered
                ' index of 3 with a two-item list is out of range, so the selection made by
                ' binding stays.
                Dim L As Integer = ctlPenna.mLastChannelIndex
                Me.bsChannelTable.DataSource = Me.mListaCanali
                If L >= 0 AndAlso L < Me.mListaCanali.Count Then
                    Me.cmbPenna.SelectedIndex = L
                End If
            End If
        End Set
    End Property

    <System.ComponentModel.Browsable(False), _
     System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never), _
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property Colore As System.Drawing.Color
        Get
            Return Me.lblColore.BackColor
        End Get
        Set(value As System.Drawing.Color)
            Me.lblColore.BackColor = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False), _
     System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never), _
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property Index As Integer
        Get
            Return mIndex
        End Get
        Set(value As Integer)
            mIndex = value
        End Set
    End Property
    Private mIndex As Integer


    ''' <summary>
    ''' An empty or Nothing name clears the selection and hides the pen. Otherwise the pen is
    ''' selected by value and made visible.
    ''' </summary>
    Public Sub SetCanale(nome As String)
        If String.IsNullOrEmpty(nome) Then
            Me.cmbPenna.SelectedIndex = -1
            Me.Checked = False
        Else
            Me.cmbPenna.SelectedValue = nome
            Me.Checked = True
        End If
    End Sub

    Private Sub lblColore_Click(sender As Object, e As EventArgs) Handles lblColore.Click
        ' The dialog opens on the current colour. Only OK applies the new colour and raises
        ' TextChanged, so listeners hear about the change.
        Dim dlg As New System.Windows.Forms.ColorDialog()
        Dim lbl = CType(sender, Label)
        dlg.Color = lbl.BackColor
        If dlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            lbl.BackColor = dlg.Color
            Me.OnTextChanged(e)
        End If

    End Sub
    Private Sub lblValori_Click(sender As Object, e As EventArgs) Handles lblValori.Click

    End Sub


    Private Sub cmbPenna_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbPenna.SelectedValueChanged
        ' Combo items are Channel objects. Index -1 clears mRow, so BeginScale, EndScale and
        ' Canale fall back to their defaults before the labels are refreshed.
        If Me.cmbPenna.SelectedIndex <> -1 Then
            Me.mRow = CType(Me.cmbPenna.SelectedItem, Channel)
        Else
            mRow = Nothing
        End If
        Me.lblInizioScala.Text = Me.BeginScale.ToString()
        Me.lblFondoScala.Text = Me.EndScale.ToString()

        Me.OnTextChanged(e)
    End Sub

    Private Sub chkVisible_CheckedChanged(sender As Object, e As EventArgs) Handles chkVisible.CheckedChanged
        ' mChecked mirrors the checkbox, while the Checked property reads the checkbox directly.
        Me.mChecked = Me.chkVisible.Checked
        Me.OnTextChanged(e)
    End Sub

    Private Sub lblCancel_Click(sender As Object, e As EventArgs) Handles lblCancel.Click
        OnToRemove()
    End Sub

    ''' <summary>
    ''' Raised by a click on the cancel label. The control does not remove itself.
    ''' </summary>
    Public Event ToRemove(sender As Object, e As EventArgs)

    Protected Sub OnToRemove()
        RaiseEvent ToRemove(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' This index is shared by every instance and holds the most recent selection from any pen
    ''' control. It starts at -1.
    ''' </summary>
    Private Shared mLastChannelIndex As Integer = -1
    Private Sub cmbPenna_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPenna.SelectedIndexChanged
        ' Every index change is recorded, including -1 when the selection is cleared.
        mLastChannelIndex = cmbPenna.SelectedIndex

    End Sub

End Class
