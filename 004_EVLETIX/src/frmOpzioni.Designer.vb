<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOpzioni
	Inherits System.Windows.Forms.Form

	'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
	<System.Diagnostics.DebuggerNonUserCode()> _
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

	Friend WithEvents btnOK As System.Windows.Forms.Button
	Friend WithEvents btnAnnulla As System.Windows.Forms.Button
	Friend WithEvents btnApplica As System.Windows.Forms.Button
	Friend WithEvents btnHelp As System.Windows.Forms.Button
	Friend WithEvents SFB As Landador.Controlli.ShellFolderBrowser
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOpzioni))
		Me.btnOK = New System.Windows.Forms.Button()
		Me.btnAnnulla = New System.Windows.Forms.Button()
		Me.btnApplica = New System.Windows.Forms.Button()
		Me.btnHelp = New System.Windows.Forms.Button()
		Me.SFB = New Landador.Controlli.ShellFolderBrowser()
		Me.gbInterfaccia = New System.Windows.Forms.GroupBox()
		Me.lblShowMinMax = New System.Windows.Forms.Label()
		Me.chkShowMinMax = New System.Windows.Forms.CheckBox()
		Me.lblFCG = New System.Windows.Forms.Label()
		Me.lblChartForeColor = New System.Windows.Forms.Label()
		Me.lblBCG = New System.Windows.Forms.Label()
		Me.lblChartBackColor = New System.Windows.Forms.Label()
		Me.lblChartColors = New System.Windows.Forms.Label()
		Me.lblRiavvio = New System.Windows.Forms.Label()
		Me.cmbLingua = New System.Windows.Forms.ComboBox()
		Me.lblLingua = New System.Windows.Forms.Label()
		Me.gbUpdate = New System.Windows.Forms.GroupBox()
		Me.lblSeconds = New System.Windows.Forms.Label()
		Me.txtAutoUpdate = New System.Windows.Forms.NumericUpDown()
		Me.lblAutoUpdate = New System.Windows.Forms.Label()
		Me.gbInterfaccia.SuspendLayout()
		Me.gbUpdate.SuspendLayout()
		CType(Me.txtAutoUpdate, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'btnOK
		'
		resources.ApplyResources(Me.btnOK, "btnOK")
		Me.btnOK.Name = "btnOK"
		'
		'btnAnnulla
		'
		resources.ApplyResources(Me.btnAnnulla, "btnAnnulla")
		Me.btnAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnAnnulla.Name = "btnAnnulla"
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
		'SFB
		'
		Me.SFB.BrowseFlags = Landador.Controlli.BrowseFlags.BIF_RETURNONLYFSDIRS
		Me.SFB.Title = Nothing
		'
		'gbInterfaccia
		'
		resources.ApplyResources(Me.gbInterfaccia, "gbInterfaccia")
		Me.gbInterfaccia.Controls.Add(Me.lblShowMinMax)
		Me.gbInterfaccia.Controls.Add(Me.chkShowMinMax)
		Me.gbInterfaccia.Controls.Add(Me.lblFCG)
		Me.gbInterfaccia.Controls.Add(Me.lblChartForeColor)
		Me.gbInterfaccia.Controls.Add(Me.lblBCG)
		Me.gbInterfaccia.Controls.Add(Me.lblChartBackColor)
		Me.gbInterfaccia.Controls.Add(Me.lblChartColors)
		Me.gbInterfaccia.Controls.Add(Me.lblRiavvio)
		Me.gbInterfaccia.Controls.Add(Me.cmbLingua)
		Me.gbInterfaccia.Controls.Add(Me.lblLingua)
		Me.gbInterfaccia.Name = "gbInterfaccia"
		Me.gbInterfaccia.TabStop = False
		'
		'lblShowMinMax
		'
		resources.ApplyResources(Me.lblShowMinMax, "lblShowMinMax")
		Me.lblShowMinMax.Name = "lblShowMinMax"
		'
		'chkShowMinMax
		'
		resources.ApplyResources(Me.chkShowMinMax, "chkShowMinMax")
		Me.chkShowMinMax.Name = "chkShowMinMax"
		Me.chkShowMinMax.UseVisualStyleBackColor = True
		'
		'lblFCG
		'
		resources.ApplyResources(Me.lblFCG, "lblFCG")
		Me.lblFCG.Name = "lblFCG"
		'
		'lblChartForeColor
		'
		Me.lblChartForeColor.BackColor = System.Drawing.Color.Red
		Me.lblChartForeColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		resources.ApplyResources(Me.lblChartForeColor, "lblChartForeColor")
		Me.lblChartForeColor.Name = "lblChartForeColor"
		'
		'lblBCG
		'
		resources.ApplyResources(Me.lblBCG, "lblBCG")
		Me.lblBCG.Name = "lblBCG"
		'
		'lblChartBackColor
		'
		Me.lblChartBackColor.BackColor = System.Drawing.Color.Red
		Me.lblChartBackColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		resources.ApplyResources(Me.lblChartBackColor, "lblChartBackColor")
		Me.lblChartBackColor.Name = "lblChartBackColor"
		'
		'lblChartColors
		'
		resources.ApplyResources(Me.lblChartColors, "lblChartColors")
		Me.lblChartColors.Name = "lblChartColors"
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
		'gbUpdate
		'
		resources.ApplyResources(Me.gbUpdate, "gbUpdate")
		Me.gbUpdate.Controls.Add(Me.lblSeconds)
		Me.gbUpdate.Controls.Add(Me.txtAutoUpdate)
		Me.gbUpdate.Controls.Add(Me.lblAutoUpdate)
		Me.gbUpdate.Name = "gbUpdate"
		Me.gbUpdate.TabStop = False
		'
		'lblSeconds
		'
		resources.ApplyResources(Me.lblSeconds, "lblSeconds")
		Me.lblSeconds.Name = "lblSeconds"
		'
		'txtAutoUpdate
		'
		resources.ApplyResources(Me.txtAutoUpdate, "txtAutoUpdate")
		Me.txtAutoUpdate.Maximum = New Decimal(New Integer() {86400, 0, 0, 0})
		Me.txtAutoUpdate.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
		Me.txtAutoUpdate.Name = "txtAutoUpdate"
		Me.txtAutoUpdate.Value = New Decimal(New Integer() {60, 0, 0, 0})
		'
		'lblAutoUpdate
		'
		resources.ApplyResources(Me.lblAutoUpdate, "lblAutoUpdate")
		Me.lblAutoUpdate.Name = "lblAutoUpdate"
		'
		'frmOpzioni
		'
		Me.AcceptButton = Me.btnOK
		resources.ApplyResources(Me, "$this")
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.CancelButton = Me.btnAnnulla
		Me.Controls.Add(Me.gbUpdate)
		Me.Controls.Add(Me.gbInterfaccia)
		Me.Controls.Add(Me.btnHelp)
		Me.Controls.Add(Me.btnApplica)
		Me.Controls.Add(Me.btnAnnulla)
		Me.Controls.Add(Me.btnOK)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmOpzioni"
		Me.ShowInTaskbar = False
		Me.gbInterfaccia.ResumeLayout(False)
		Me.gbInterfaccia.PerformLayout()
		Me.gbUpdate.ResumeLayout(False)
		CType(Me.txtAutoUpdate, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents lblChartColors As System.Windows.Forms.Label
	Private WithEvents lblChartBackColor As System.Windows.Forms.Label
	Friend WithEvents lblFCG As System.Windows.Forms.Label
	Private WithEvents lblChartForeColor As System.Windows.Forms.Label
	Friend WithEvents lblBCG As System.Windows.Forms.Label
	Friend WithEvents lblShowMinMax As System.Windows.Forms.Label
	Friend WithEvents chkShowMinMax As System.Windows.Forms.CheckBox
	Friend WithEvents gbInterfaccia As System.Windows.Forms.GroupBox
	Friend WithEvents lblRiavvio As System.Windows.Forms.Label
	Friend WithEvents cmbLingua As System.Windows.Forms.ComboBox
	Friend WithEvents gbUpdate As System.Windows.Forms.GroupBox
	Friend WithEvents lblAutoUpdate As System.Windows.Forms.Label
	Friend WithEvents txtAutoUpdate As System.Windows.Forms.NumericUpDown
	Friend WithEvents lblSeconds As System.Windows.Forms.Label
	Friend WithEvents lblLingua As System.Windows.Forms.Label
End Class
