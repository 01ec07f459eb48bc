Partial Class frmEditProperties
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEditProperties))
        Me.cmbDecimals = New System.Windows.Forms.ComboBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnAnnulla = New System.Windows.Forms.Button()
        Me.cpPenColor = New Landador.Controlli.ColorPicker()
        Me.LabelEx1 = New Landador.Controlli.LabelEx()
        Me.LabelEx2 = New Landador.Controlli.LabelEx()
        Me.SuspendLayout()
        '
        'cmbDecimals
        '
        Me.cmbDecimals.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbDecimals, "cmbDecimals")
        Me.cmbDecimals.Name = "cmbDecimals"
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Name = "btnOK"
        '
        'btnAnnulla
        '
        resources.ApplyResources(Me.btnAnnulla, "btnAnnulla")
        Me.btnAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAnnulla.Name = "btnAnnulla"
        '
        'cpPenColor
        '
        Me.cpPenColor.Appearance = Landador.Controlli.ColorPicker.ColorPickerAppearance.Color
        resources.ApplyResources(Me.cpPenColor, "cpPenColor")
        Me.cpPenColor.Name = "cpPenColor"
        Me.cpPenColor.TextDisplayed = False
        '
        'LabelEx1
        '
        resources.ApplyResources(Me.LabelEx1, "LabelEx1")
        Me.LabelEx1.Name = "LabelEx1"
        '
        'LabelEx2
        '
        resources.ApplyResources(Me.LabelEx2, "LabelEx2")
        Me.LabelEx2.Name = "LabelEx2"
        '
        'frmEditProperties
        '
        Me.AcceptButton = Me.btnOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.btnAnnulla
        Me.Controls.Add(Me.LabelEx2)
        Me.Controls.Add(Me.LabelEx1)
        Me.Controls.Add(Me.cpPenColor)
        Me.Controls.Add(Me.btnAnnulla)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.cmbDecimals)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmEditProperties"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents cmbDecimals As ComboBox
    Friend WithEvents btnOK As Button
    Friend WithEvents btnAnnulla As Button
    Friend WithEvents LabelEx1 As Landador.Controlli.LabelEx
    Friend WithEvents LabelEx2 As Landador.Controlli.LabelEx
    Friend WithEvents cpPenColor As Landador.Controlli.ColorPicker
End Class
