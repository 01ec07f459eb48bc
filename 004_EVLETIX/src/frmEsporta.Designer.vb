<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEsporta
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

    Friend WithEvents lblNumeroCampioniPrima As Label
    Friend WithEvents txtNumeroCampioniPrima As NumericUpDown
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEsporta))
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnAnnulla = New System.Windows.Forms.Button()
        Me.txtNumeroCampioniPrima = New System.Windows.Forms.NumericUpDown()
        Me.lblNumeroCampioniPrima = New System.Windows.Forms.Label()
        Me.txtNumeroCampioniDopo = New System.Windows.Forms.NumericUpDown()
        Me.lblNumeroCampioniDopo = New System.Windows.Forms.Label()
        Me.chkMedia = New System.Windows.Forms.CheckBox()
        Me.lblMedia = New System.Windows.Forms.Label()
        Me.lblTutti = New System.Windows.Forms.Label()
        Me.chkTutti = New System.Windows.Forms.CheckBox()
        Me.lblDataInizialeLbl = New System.Windows.Forms.Label()
        Me.lblDataIniziale = New System.Windows.Forms.Label()
        Me.lblDataFinale = New System.Windows.Forms.Label()
        Me.lblDataFinaleLbl = New System.Windows.Forms.Label()
        Me.lblSampling = New System.Windows.Forms.Label()
        Me.lblSamplingLbl = New System.Windows.Forms.Label()
        Me.lblSecondi = New System.Windows.Forms.Label()
        Me.Timer1Secondo = New System.Windows.Forms.Timer(Me.components)
        Me.lblSecondiAlTermine = New System.Windows.Forms.Label()
        Me.lblSecondiAlTermineLbl = New System.Windows.Forms.Label()
        Me.lblDefault = New System.Windows.Forms.Label()
        Me.chkDefault = New System.Windows.Forms.CheckBox()
        CType(Me.txtNumeroCampioniPrima, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNumeroCampioniDopo, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'txtNumeroCampioniPrima
        '
        resources.ApplyResources(Me.txtNumeroCampioniPrima, "txtNumeroCampioniPrima")
        Me.txtNumeroCampioniPrima.Name = "txtNumeroCampioniPrima"
        Me.txtNumeroCampioniPrima.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'lblNumeroCampioniPrima
        '
        resources.ApplyResources(Me.lblNumeroCampioniPrima, "lblNumeroCampioniPrima")
        Me.lblNumeroCampioniPrima.Name = "lblNumeroCampioniPrima"
        '
        'txtNumeroCampioniDopo
        '
        resources.ApplyResources(Me.txtNumeroCampioniDopo, "txtNumeroCampioniDopo")
        Me.txtNumeroCampioniDopo.Name = "txtNumeroCampioniDopo"
        '
        'lblNumeroCampioniDopo
        '
        resources.ApplyResources(Me.lblNumeroCampioniDopo, "lblNumeroCampioniDopo")
        Me.lblNumeroCampioniDopo.Name = "lblNumeroCampioniDopo"
        '
        'chkMedia
        '
        resources.ApplyResources(Me.chkMedia, "chkMedia")
        Me.chkMedia.Name = "chkMedia"
        Me.chkMedia.UseVisualStyleBackColor = True
        '
        'lblMedia
        '
        resources.ApplyResources(Me.lblMedia, "lblMedia")
        Me.lblMedia.Name = "lblMedia"
        '
        'lblTutti
        '
        resources.ApplyResources(Me.lblTutti, "lblTutti")
        Me.lblTutti.Name = "lblTutti"
        '
        'chkTutti
        '
        resources.ApplyResources(Me.chkTutti, "chkTutti")
        Me.chkTutti.Name = "chkTutti"
        Me.chkTutti.UseVisualStyleBackColor = True
        '
        'lblDataInizialeLbl
        '
        resources.ApplyResources(Me.lblDataInizialeLbl, "lblDataInizialeLbl")
        Me.lblDataInizialeLbl.Name = "lblDataInizialeLbl"
        '
        'lblDataIniziale
        '
        Me.lblDataIniziale.BackColor = System.Drawing.SystemColors.Window
        Me.lblDataIniziale.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblDataIniziale, "lblDataIniziale")
        Me.lblDataIniziale.Name = "lblDataIniziale"
        '
        'lblDataFinale
        '
        Me.lblDataFinale.BackColor = System.Drawing.SystemColors.Window
        Me.lblDataFinale.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblDataFinale, "lblDataFinale")
        Me.lblDataFinale.Name = "lblDataFinale"
        '
        'lblDataFinaleLbl
        '
        resources.ApplyResources(Me.lblDataFinaleLbl, "lblDataFinaleLbl")
        Me.lblDataFinaleLbl.Name = "lblDataFinaleLbl"
        '
        'lblSampling
        '
        Me.lblSampling.BackColor = System.Drawing.SystemColors.Window
        Me.lblSampling.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblSampling, "lblSampling")
        Me.lblSampling.Name = "lblSampling"
        '
        'lblSamplingLbl
        '
        resources.ApplyResources(Me.lblSamplingLbl, "lblSamplingLbl")
        Me.lblSamplingLbl.Name = "lblSamplingLbl"
        '
        'lblSecondi
        '
        resources.ApplyResources(Me.lblSecondi, "lblSecondi")
        Me.lblSecondi.Name = "lblSecondi"
        '
        'Timer1Secondo
        '
        Me.Timer1Secondo.Interval = 1000
        '
        'lblSecondiAlTermine
        '
        Me.lblSecondiAlTermine.BackColor = System.Drawing.SystemColors.Window
        Me.lblSecondiAlTermine.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblSecondiAlTermine, "lblSecondiAlTermine")
        Me.lblSecondiAlTermine.ForeColor = System.Drawing.Color.Blue
        Me.lblSecondiAlTermine.Name = "lblSecondiAlTermine"
        '
        'lblSecondiAlTermineLbl
        '
        resources.ApplyResources(Me.lblSecondiAlTermineLbl, "lblSecondiAlTermineLbl")
        Me.lblSecondiAlTermineLbl.Name = "lblSecondiAlTermineLbl"
        '
        'lblDefault
        '
        resources.ApplyResources(Me.lblDefault, "lblDefault")
        Me.lblDefault.Name = "lblDefault"
        '
        'chkDefault
        '
        resources.ApplyResources(Me.chkDefault, "chkDefault")
        Me.chkDefault.Name = "chkDefault"
        Me.chkDefault.UseVisualStyleBackColor = True
        '
        'frmEsporta
        '
        Me.AcceptButton = Me.btnOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnAnnulla
        Me.Controls.Add(Me.lblDefault)
        Me.Controls.Add(Me.chkDefault)
        Me.Controls.Add(Me.lblSecondiAlTermine)
        Me.Controls.Add(Me.lblSecondiAlTermineLbl)
        Me.Controls.Add(Me.lblSecondi)
        Me.Controls.Add(Me.lblSampling)
        Me.Controls.Add(Me.lblSamplingLbl)
        Me.Controls.Add(Me.lblDataFinale)
        Me.Controls.Add(Me.lblDataFinaleLbl)
        Me.Controls.Add(Me.lblDataIniziale)
        Me.Controls.Add(Me.lblDataInizialeLbl)
        Me.Controls.Add(Me.lblTutti)
        Me.Controls.Add(Me.chkTutti)
        Me.Controls.Add(Me.lblMedia)
        Me.Controls.Add(Me.chkMedia)
        Me.Controls.Add(Me.txtNumeroCampioniDopo)
        Me.Controls.Add(Me.lblNumeroCampioniDopo)
        Me.Controls.Add(Me.txtNumeroCampioniPrima)
        Me.Controls.Add(Me.lblNumeroCampioniPrima)
        Me.Controls.Add(Me.btnAnnulla)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEsporta"
        Me.ShowInTaskbar = False
        CType(Me.txtNumeroCampioniPrima, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNumeroCampioniDopo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnOK As Windows.Forms.Button
    Friend WithEvents btnAnnulla As Windows.Forms.Button
    Friend WithEvents txtNumeroCampioniDopo As NumericUpDown
    Friend WithEvents lblNumeroCampioniDopo As Label
    Friend WithEvents chkMedia As CheckBox
    Friend WithEvents lblMedia As Label
    Friend WithEvents lblTutti As Label
    Friend WithEvents chkTutti As CheckBox
    Friend WithEvents lblDataInizialeLbl As Label
    Friend WithEvents lblDataIniziale As Label
    Friend WithEvents lblDataFinale As Label
    Friend WithEvents lblDataFinaleLbl As Label
    Friend WithEvents lblSampling As Label
    Friend WithEvents lblSamplingLbl As Label
    Friend WithEvents lblSecondi As Label
    Friend WithEvents Timer1Secondo As Timer
    Friend WithEvents lblSecondiAlTermine As Label
    Friend WithEvents lblSecondiAlTermineLbl As Label
    Friend WithEvents lblDefault As Label
    Friend WithEvents chkDefault As CheckBox
End Class
