Namespace Finestre
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInviaException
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInviaException))
        Me.btnChiudi = New System.Windows.Forms.Button()
        Me.txtError = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnSend = New System.Windows.Forms.Button()
        Me.btnCopy = New System.Windows.Forms.Button()
        Me.lblNota = New System.Windows.Forms.Label()
        Me.btnSendProject = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnChiudi
        '
        resources.ApplyResources(Me.btnChiudi, "btnChiudi")
        Me.btnChiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.UseVisualStyleBackColor = True
        '
        'txtError
        '
        resources.ApplyResources(Me.txtError, "txtError")
        Me.txtError.BackColor = System.Drawing.SystemColors.Window
        Me.txtError.Name = "txtError"
        Me.txtError.ReadOnly = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'btnSend
        '
        resources.ApplyResources(Me.btnSend, "btnSend")
        Me.btnSend.Name = "btnSend"
        Me.btnSend.UseVisualStyleBackColor = True
        '
        'btnCopy
        '
        resources.ApplyResources(Me.btnCopy, "btnCopy")
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.UseVisualStyleBackColor = True
        '
        'lblNota
        '
        Me.lblNota.BackColor = System.Drawing.Color.LightYellow
        Me.lblNota.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblNota, "lblNota")
        Me.lblNota.Name = "lblNota"
        '
        'btnSendProject
        '
        resources.ApplyResources(Me.btnSendProject, "btnSendProject")
        Me.btnSendProject.Name = "btnSendProject"
        Me.btnSendProject.UseVisualStyleBackColor = True
        '
        'frmInviaException
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnSendProject)
        Me.Controls.Add(Me.lblNota)
        Me.Controls.Add(Me.btnCopy)
        Me.Controls.Add(Me.btnSend)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtError)
        Me.Controls.Add(Me.btnChiudi)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInviaException"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnChiudi As Button
    Friend WithEvents txtError As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents btnSend As Button
    Friend WithEvents btnCopy As Button
    Friend WithEvents lblNota As Label
    Friend WithEvents btnSendProject As Button
End Class
End Namespace
