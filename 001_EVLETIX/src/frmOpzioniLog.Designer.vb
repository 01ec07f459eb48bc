<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOpzioniLog
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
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
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdAnnulla As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkVisErrori As System.Windows.Forms.CheckBox
    Friend WithEvents chkVisDati As System.Windows.Forms.CheckBox
    Friend WithEvents chkVisAvvisi As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkLogDati As System.Windows.Forms.CheckBox
    Friend WithEvents chkLogErrori As System.Windows.Forms.CheckBox
    Friend WithEvents btnApplica As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents chkLogAvvisi As System.Windows.Forms.CheckBox
    Friend WithEvents chkVisException As System.Windows.Forms.CheckBox
    Friend WithEvents chkVisTrace As System.Windows.Forms.CheckBox
    Friend WithEvents chkLogException As System.Windows.Forms.CheckBox
    Friend WithEvents chkLogTrace As System.Windows.Forms.CheckBox
    Friend WithEvents chkVisInfo As System.Windows.Forms.CheckBox
    Friend WithEvents chkLogInfo As System.Windows.Forms.CheckBox
    Friend WithEvents lblCartellaProgetti As Label
    Friend WithEvents btnCartellaProgetti As Button
    Friend WithEvents grpCartella As GroupBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOpzioniLog))
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdAnnulla = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkVisInfo = New System.Windows.Forms.CheckBox()
        Me.chkVisErrori = New System.Windows.Forms.CheckBox()
        Me.chkVisTrace = New System.Windows.Forms.CheckBox()
        Me.chkVisDati = New System.Windows.Forms.CheckBox()
        Me.chkVisException = New System.Windows.Forms.CheckBox()
        Me.chkVisAvvisi = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.chkLogInfo = New System.Windows.Forms.CheckBox()
        Me.chkLogErrori = New System.Windows.Forms.CheckBox()
        Me.chkLogTrace = New System.Windows.Forms.CheckBox()
        Me.chkLogDati = New System.Windows.Forms.CheckBox()
        Me.chkLogException = New System.Windows.Forms.CheckBox()
        Me.chkLogAvvisi = New System.Windows.Forms.CheckBox()
        Me.btnApplica = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.grpCartella = New System.Windows.Forms.GroupBox()
        Me.btnCartellaProgetti = New System.Windows.Forms.Button()
        Me.lblCartellaProgetti = New System.Windows.Forms.Label()
        Me.gbInterfaccia = New System.Windows.Forms.GroupBox()
        Me.lblRiavvio = New System.Windows.Forms.Label()
        Me.cmbLingua = New System.Windows.Forms.ComboBox()
        Me.lblLingua = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.grpCartella.SuspendLayout()
        Me.gbInterfaccia.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        resources.ApplyResources(Me.cmdOK, "cmdOK")
        Me.cmdOK.Name = "cmdOK"
        '
        'cmdAnnulla
        '
        resources.ApplyResources(Me.cmdAnnulla, "cmdAnnulla")
        Me.cmdAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdAnnulla.Name = "cmdAnnulla"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkVisInfo)
        Me.GroupBox1.Controls.Add(Me.chkVisErrori)
        Me.GroupBox1.Controls.Add(Me.chkVisTrace)
        Me.GroupBox1.Controls.Add(Me.chkVisDati)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'chkVisInfo
        '
        resources.ApplyResources(Me.chkVisInfo, "chkVisInfo")
        Me.chkVisInfo.Name = "chkVisInfo"
        '
        'chkVisErrori
        '
        resources.ApplyResources(Me.chkVisErrori, "chkVisErrori")
        Me.chkVisErrori.Name = "chkVisErrori"
        '
        'chkVisTrace
        '
        resources.ApplyResources(Me.chkVisTrace, "chkVisTrace")
        Me.chkVisTrace.Name = "chkVisTrace"
        '
        'chkVisDati
        '
        resources.ApplyResources(Me.chkVisDati, "chkVisDati")
        Me.chkVisDati.Name = "chkVisDati"
        '
        'chkVisException
        '
        resources.ApplyResources(Me.chkVisException, "chkVisException")
        Me.chkVisException.Name = "chkVisException"
        '
        'chkVisAvvisi
        '
        resources.ApplyResources(Me.chkVisAvvisi, "chkVisAvvisi")
        Me.chkVisAvvisi.Name = "chkVisAvvisi"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkLogInfo)
        Me.GroupBox3.Controls.Add(Me.chkLogErrori)
        Me.GroupBox3.Controls.Add(Me.chkLogTrace)
        Me.GroupBox3.Controls.Add(Me.chkLogDati)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'chkLogInfo
        '
        resources.ApplyResources(Me.chkLogInfo, "chkLogInfo")
        Me.chkLogInfo.Name = "chkLogInfo"
        '
        'chkLogErrori
        '
        resources.ApplyResources(Me.chkLogErrori, "chkLogErrori")
        Me.chkLogErrori.Name = "chkLogErrori"
        '
        'chkLogTrace
        '
        resources.ApplyResources(Me.chkLogTrace, "chkLogTrace")
        Me.chkLogTrace.Name = "chkLogTrace"
        '
        'chkLogDati
        '
        resources.ApplyResources(Me.chkLogDati, "chkLogDati")
        Me.chkLogDati.Name = "chkLogDati"
        '
        'chkLogException
        '
        resources.ApplyResources(Me.chkLogException, "chkLogException")
        Me.chkLogException.Name = "chkLogException"
        '
        'chkLogAvvisi
        '
        resources.ApplyResources(Me.chkLogAvvisi, "chkLogAvvisi")
        Me.chkLogAvvisi.Name = "chkLogAvvisi"
        '
        'btnApplica
        '
        resources.ApplyResources(Me.btnApplica, "btnApplica")
        Me.btnApplica.Name = "btnApplica"
        '
        'btnHelp
        '
        resources.ApplyResources(Me.btnHelp, "btnHelp")
        Me.btnHelp.Name = "btnHelp"
        '
        'grpCartella
        '
        Me.grpCartella.Controls.Add(Me.btnCartellaProgetti)
        Me.grpCartella.Controls.Add(Me.lblCartellaProgetti)
        resources.ApplyResources(Me.grpCartella, "grpCartella")
        Me.grpCartella.Name = "grpCartella"
        Me.grpCartella.TabStop = False
        '
        'btnCartellaProgetti
        '
        resources.ApplyResources(Me.btnCartellaProgetti, "btnCartellaProgetti")
        Me.btnCartellaProgetti.Name = "btnCartellaProgetti"
        '
        'lblCartellaProgetti
        '
        Me.lblCartellaProgetti.BackColor = System.Drawing.Color.White
        Me.lblCartellaProgetti.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblCartellaProgetti, "lblCartellaProgetti")
        Me.lblCartellaProgetti.Name = "lblCartellaProgetti"
        '
        'gbInterfaccia
        '
        Me.gbInterfaccia.Controls.Add(Me.lblRiavvio)
        Me.gbInterfaccia.Controls.Add(Me.cmbLingua)
        Me.gbInterfaccia.Controls.Add(Me.lblLingua)
        resources.ApplyResources(Me.gbInterfaccia, "gbInterfaccia")
        Me.gbInterfaccia.Name = "gbInterfaccia"
        Me.gbInterfaccia.TabStop = False
        '
        'lblRiavvio
        '
        resources.ApplyResources(Me.lblRiavvio, "lblRiavvio")
        Me.lblRiavvio.Name = "lblRiavvio"
        '
        'cmbLingua
        '
        Me.cmbLingua.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbLingua, "cmbLingua")
        Me.cmbLingua.FormattingEnabled = True
        Me.cmbLingua.Name = "cmbLingua"
        '
        'lblLingua
        '
        resources.ApplyResources(Me.lblLingua, "lblLingua")
        Me.lblLingua.Name = "lblLingua"
        '
        'frmOpzioniLog
        '
        Me.AcceptButton = Me.cmdOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdAnnulla
        Me.Controls.Add(Me.gbInterfaccia)
        Me.Controls.Add(Me.grpCartella)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnApplica)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdAnnulla)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.chkLogException)
        Me.Controls.Add(Me.chkLogAvvisi)
        Me.Controls.Add(Me.chkVisException)
        Me.Controls.Add(Me.chkVisAvvisi)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOpzioniLog"
        Me.ShowInTaskbar = False
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.grpCartella.ResumeLayout(False)
        Me.gbInterfaccia.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbInterfaccia As System.Windows.Forms.GroupBox
    Friend WithEvents lblRiavvio As System.Windows.Forms.Label
    Friend WithEvents cmbLingua As System.Windows.Forms.ComboBox
    Friend WithEvents lblLingua As System.Windows.Forms.Label
End Class
