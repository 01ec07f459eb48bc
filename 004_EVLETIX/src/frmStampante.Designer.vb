<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStampante
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStampante))
        Me.gbStampante = New System.Windows.Forms.GroupBox()
        Me.cbStampante = New System.Windows.Forms.ComboBox()
        Me.gbModo = New System.Windows.Forms.GroupBox()
        Me.rbBW = New System.Windows.Forms.RadioButton()
        Me.rbColori = New System.Windows.Forms.RadioButton()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnAnnulla = New System.Windows.Forms.Button()
        Me.gbStampante.SuspendLayout()
        Me.gbModo.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbStampante
        '
        Me.gbStampante.Controls.Add(Me.cbStampante)
        resources.ApplyResources(Me.gbStampante, "gbStampante")
        Me.gbStampante.Name = "gbStampante"
        Me.gbStampante.TabStop = False
        '
        'cbStampante
        '
        Me.cbStampante.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbStampante.FormattingEnabled = True
        resources.ApplyResources(Me.cbStampante, "cbStampante")
        Me.cbStampante.Name = "cbStampante"
        '
        'gbModo
        '
        Me.gbModo.Controls.Add(Me.rbBW)
        Me.gbModo.Controls.Add(Me.rbColori)
        resources.ApplyResources(Me.gbModo, "gbModo")
        Me.gbModo.Name = "gbModo"
        Me.gbModo.TabStop = False
        '
        'rbBW
        '
        resources.ApplyResources(Me.rbBW, "rbBW")
        Me.rbBW.Name = "rbBW"
        Me.rbBW.UseVisualStyleBackColor = True
        '
        'rbColori
        '
        resources.ApplyResources(Me.rbColori, "rbColori")
        Me.rbColori.Checked = True
        Me.rbColori.Name = "rbColori"
        Me.rbColori.TabStop = True
        Me.rbColori.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnAnnulla
        '
        Me.btnAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.btnAnnulla, "btnAnnulla")
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.UseVisualStyleBackColor = True
        '
        'frmStampante
        '
        Me.AcceptButton = Me.btnOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnAnnulla
        Me.Controls.Add(Me.btnAnnulla)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.gbModo)
        Me.Controls.Add(Me.gbStampante)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStampante"
        Me.ShowInTaskbar = False
        Me.gbStampante.ResumeLayout(False)
        Me.gbModo.ResumeLayout(False)
        Me.gbModo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbStampante As System.Windows.Forms.GroupBox
    Friend WithEvents cbStampante As System.Windows.Forms.ComboBox
    Friend WithEvents gbModo As System.Windows.Forms.GroupBox
    Friend WithEvents rbBW As System.Windows.Forms.RadioButton
    Friend WithEvents rbColori As System.Windows.Forms.RadioButton
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnAnnulla As System.Windows.Forms.Button
End Class
