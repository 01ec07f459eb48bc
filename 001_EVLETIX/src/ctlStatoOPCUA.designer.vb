<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlStatoOPCUA
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Me.pnl.Controls.Count > 0 Then Me.pnl.Controls.RemoveAt(0)
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlStatoOPCUA))
        Me.lblNote = New System.Windows.Forms.Label()
        Me.bp = New Landador.Controlli.PanelEx()
        Me.btnChiudi = New System.Windows.Forms.Button()
        Me.EvletixImageList = New Dratefen.Controlli.EvletixImageList()
        Me.pnl = New System.Windows.Forms.Panel()
        Me.bp.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblNote
        '
        resources.ApplyResources(Me.lblNote, "lblNote")
        Me.lblNote.BackColor = System.Drawing.Color.Transparent
        Me.lblNote.ForeColor = System.Drawing.SystemColors.Window
        Me.lblNote.Name = "lblNote"
        '
        'bp
        '
        Me.bp.Controls.Add(Me.pnl)
        Me.bp.Controls.Add(Me.btnChiudi)
        Me.bp.Controls.Add(Me.lblNote)
        resources.ApplyResources(Me.bp, "bp")
        Me.bp.Name = "bp"
        Me.bp.Style.Blend.Enabled = True
        '
        'btnChiudi
        '
        resources.ApplyResources(Me.btnChiudi, "btnChiudi")
        Me.btnChiudi.BackColor = System.Drawing.Color.Transparent
        Me.btnChiudi.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.UseVisualStyleBackColor = False
        '
        'pnl
        '
        resources.ApplyResources(Me.pnl, "pnl")
        Me.pnl.Name = "pnl"
        '
        'ctlStatoOPCUA
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.bp)
        Me.Name = "ctlStatoOPCUA"
        Me.Tag = "Guida/Menu/Gruppi di Canali.htm"
        Me.bp.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblNote As System.Windows.Forms.Label
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents bp As Landador.Controlli.PanelEx
    Friend WithEvents EvletixImageList As Dratefen.Controlli.EvletixImageList
    Friend WithEvents pnl As System.Windows.Forms.Panel

End Class
