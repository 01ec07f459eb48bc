<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlGenerale
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Friend WithEvents bp As Landador.Controlli.PanelEx
    Friend WithEvents lblTitolo As System.Windows.Forms.Label
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents gbRegistrazione As System.Windows.Forms.GroupBox
    Friend WithEvents lblNomeFileRec As System.Windows.Forms.Label
    Friend WithEvents txtNomeFileRec As System.Windows.Forms.TextBox
    Friend WithEvents lblCartellaDownload As System.Windows.Forms.Label
    Friend WithEvents txtCartellaDownload As System.Windows.Forms.TextBox
    Friend WithEvents btnCartellaDownload As System.Windows.Forms.Button
    Friend WithEvents lblCampionamento As System.Windows.Forms.Label
    Friend WithEvents cmbCampionamento As System.Windows.Forms.ComboBox
    Friend WithEvents lblSalvataggio As System.Windows.Forms.Label
    Friend WithEvents cmbSalvataggio As System.Windows.Forms.ComboBox
    Friend WithEvents gbComunicazione As System.Windows.Forms.GroupBox
    Friend WithEvents lblProtocollo As System.Windows.Forms.Label
    Friend WithEvents cmbProtocollo As System.Windows.Forms.ComboBox
    Friend WithEvents lblIndirizzoIP As System.Windows.Forms.Label
    Friend WithEvents txtIndirizzoIP As System.Windows.Forms.TextBox
    Friend WithEvents lblPorta As System.Windows.Forms.Label
    Friend WithEvents nudPorta As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblPortaSeriale As System.Windows.Forms.Label
    Friend WithEvents cmbPortaSeriale As System.Windows.Forms.ComboBox
    Friend WithEvents lblBaudRate As System.Windows.Forms.Label
    Friend WithEvents cmbBaudRate As System.Windows.Forms.ComboBox
    Friend WithEvents lblParita As System.Windows.Forms.Label
    Friend WithEvents cmbParita As System.Windows.Forms.ComboBox
    Friend WithEvents gbTrendViewer As System.Windows.Forms.GroupBox
    Friend WithEvents lblTrendViewer As System.Windows.Forms.Label
    Friend WithEvents txtTrendViewer As System.Windows.Forms.TextBox
    Friend WithEvents btnTrendViewer As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlGenerale))
        Me.bp = New Landador.Controlli.PanelEx()
        Me.lblTitolo = New System.Windows.Forms.Label()
        Me.btnChiudi = New System.Windows.Forms.Button()
        Me.gbRegistrazione = New System.Windows.Forms.GroupBox()
        Me.lblNomeFileRec = New System.Windows.Forms.Label()
        Me.txtNomeFileRec = New System.Windows.Forms.TextBox()
        Me.lblCartellaDownload = New System.Windows.Forms.Label()
        Me.txtCartellaDownload = New System.Windows.Forms.TextBox()
        Me.btnCartellaDownload = New System.Windows.Forms.Button()
        Me.lblCampionamento = New System.Windows.Forms.Label()
        Me.cmbCampionamento = New System.Windows.Forms.ComboBox()
        Me.lblSalvataggio = New System.Windows.Forms.Label()
        Me.cmbSalvataggio = New System.Windows.Forms.ComboBox()
        Me.gbComunicazione = New System.Windows.Forms.GroupBox()
        Me.lblProtocollo = New System.Windows.Forms.Label()
        Me.cmbProtocollo = New System.Windows.Forms.ComboBox()
        Me.lblIndirizzoIP = New System.Windows.Forms.Label()
        Me.txtIndirizzoIP = New System.Windows.Forms.TextBox()
        Me.lblPorta = New System.Windows.Forms.Label()
        Me.nudPorta = New System.Windows.Forms.NumericUpDown()
        Me.lblPortaSeriale = New System.Windows.Forms.Label()
        Me.cmbPortaSeriale = New System.Windows.Forms.ComboBox()
        Me.lblBaudRate = New System.Windows.Forms.Label()
        Me.cmbBaudRate = New System.Windows.Forms.ComboBox()
        Me.lblParita = New System.Windows.Forms.Label()
        Me.cmbParita = New System.Windows.Forms.ComboBox()
        Me.gbTrendViewer = New System.Windows.Forms.GroupBox()
        Me.lblTrendViewer = New System.Windows.Forms.Label()
        Me.txtTrendViewer = New System.Windows.Forms.TextBox()
        Me.btnTrendViewer = New System.Windows.Forms.Button()
        Me.bp.SuspendLayout()
        Me.gbRegistrazione.SuspendLayout()
        Me.gbComunicazione.SuspendLayout()
        Me.gbTrendViewer.SuspendLayout()
        CType(Me.nudPorta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'bp
        '
        Me.bp.Controls.Add(Me.lblTitolo)
        Me.bp.Controls.Add(Me.btnChiudi)
        Me.bp.Controls.Add(Me.gbRegistrazione)
        Me.bp.Controls.Add(Me.gbComunicazione)
        Me.bp.Controls.Add(Me.gbTrendViewer)
        Me.bp.Size = New System.Drawing.Size(800, 560)
        Me.bp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.bp.AutoScroll = True
        Me.bp.Style.Blend.Enabled = True
        Me.bp.Name = "bp"
        '
        'lblTitolo
        '
        Me.lblTitolo.Location = New System.Drawing.Point(12, 12)
        Me.lblTitolo.AutoSize = True
        Me.lblTitolo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitolo.BackColor = System.Drawing.Color.Transparent
        Me.lblTitolo.Name = "lblTitolo"
        resources.ApplyResources(Me.lblTitolo, "lblTitolo")
        '
        'btnChiudi
        '
        Me.btnChiudi.Location = New System.Drawing.Point(700, 10)
        Me.btnChiudi.Size = New System.Drawing.Size(85, 25)
        Me.btnChiudi.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.btnChiudi.Name = "btnChiudi"
        resources.ApplyResources(Me.btnChiudi, "btnChiudi")
        '
        'gbRegistrazione
        '
        Me.gbRegistrazione.Controls.Add(Me.lblNomeFileRec)
        Me.gbRegistrazione.Controls.Add(Me.txtNomeFileRec)
        Me.gbRegistrazione.Controls.Add(Me.lblCartellaDownload)
        Me.gbRegistrazione.Controls.Add(Me.txtCartellaDownload)
        Me.gbRegistrazione.Controls.Add(Me.btnCartellaDownload)
        Me.gbRegistrazione.Controls.Add(Me.lblCampionamento)
        Me.gbRegistrazione.Controls.Add(Me.cmbCampionamento)
        Me.gbRegistrazione.Controls.Add(Me.lblSalvataggio)
        Me.gbRegistrazione.Controls.Add(Me.cmbSalvataggio)
        Me.gbRegistrazione.Location = New System.Drawing.Point(12, 50)
        Me.gbRegistrazione.Size = New System.Drawing.Size(580, 160)
        Me.gbRegistrazione.BackColor = System.Drawing.Color.Transparent
        Me.gbRegistrazione.Name = "gbRegistrazione"
        resources.ApplyResources(Me.gbRegistrazione, "gbRegistrazione")
        '
        'lblNomeFileRec
        '
        Me.lblNomeFileRec.Location = New System.Drawing.Point(15, 28)
        Me.lblNomeFileRec.AutoSize = True
        Me.lblNomeFileRec.Name = "lblNomeFileRec"
        resources.ApplyResources(Me.lblNomeFileRec, "lblNomeFileRec")
        '
        'txtNomeFileRec
        '
        Me.txtNomeFileRec.Location = New System.Drawing.Point(220, 25)
        Me.txtNomeFileRec.Size = New System.Drawing.Size(340, 20)
        Me.txtNomeFileRec.Name = "txtNomeFileRec"
        '
        'lblCartellaDownload
        '
        Me.lblCartellaDownload.Location = New System.Drawing.Point(15, 58)
        Me.lblCartellaDownload.AutoSize = True
        Me.lblCartellaDownload.Name = "lblCartellaDownload"
        resources.ApplyResources(Me.lblCartellaDownload, "lblCartellaDownload")
        '
        'txtCartellaDownload
        '
        Me.txtCartellaDownload.Location = New System.Drawing.Point(220, 55)
        Me.txtCartellaDownload.Size = New System.Drawing.Size(300, 20)
        Me.txtCartellaDownload.Name = "txtCartellaDownload"
        '
        'btnCartellaDownload
        '
        Me.btnCartellaDownload.Location = New System.Drawing.Point(525, 54)
        Me.btnCartellaDownload.Size = New System.Drawing.Size(35, 22)
        Me.btnCartellaDownload.Name = "btnCartellaDownload"
        resources.ApplyResources(Me.btnCartellaDownload, "btnCartellaDownload")
        '
        'lblCampionamento
        '
        Me.lblCampionamento.Location = New System.Drawing.Point(15, 88)
        Me.lblCampionamento.AutoSize = True
        Me.lblCampionamento.Name = "lblCampionamento"
        resources.ApplyResources(Me.lblCampionamento, "lblCampionamento")
        '
        'cmbCampionamento
        '
        Me.cmbCampionamento.Location = New System.Drawing.Point(220, 85)
        Me.cmbCampionamento.Size = New System.Drawing.Size(80, 21)
        Me.cmbCampionamento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCampionamento.Name = "cmbCampionamento"
        '
        'lblSalvataggio
        '
        Me.lblSalvataggio.Location = New System.Drawing.Point(15, 118)
        Me.lblSalvataggio.AutoSize = True
        Me.lblSalvataggio.Name = "lblSalvataggio"
        resources.ApplyResources(Me.lblSalvataggio, "lblSalvataggio")
        '
        'cmbSalvataggio
        '
        Me.cmbSalvataggio.Location = New System.Drawing.Point(220, 115)
        Me.cmbSalvataggio.Size = New System.Drawing.Size(80, 21)
        Me.cmbSalvataggio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSalvataggio.Name = "cmbSalvataggio"
        '
        'gbComunicazione
        '
        Me.gbComunicazione.Controls.Add(Me.lblProtocollo)
        Me.gbComunicazione.Controls.Add(Me.cmbProtocollo)
        Me.gbComunicazione.Controls.Add(Me.lblIndirizzoIP)
        Me.gbComunicazione.Controls.Add(Me.txtIndirizzoIP)
        Me.gbComunicazione.Controls.Add(Me.lblPorta)
        Me.gbComunicazione.Controls.Add(Me.nudPorta)
        Me.gbComunicazione.Controls.Add(Me.lblPortaSeriale)
        Me.gbComunicazione.Controls.Add(Me.cmbPortaSeriale)
        Me.gbComunicazione.Controls.Add(Me.lblBaudRate)
        Me.gbComunicazione.Controls.Add(Me.cmbBaudRate)
        Me.gbComunicazione.Controls.Add(Me.lblParita)
        Me.gbComunicazione.Controls.Add(Me.cmbParita)
        Me.gbComunicazione.Location = New System.Drawing.Point(12, 220)
        Me.gbComunicazione.Size = New System.Drawing.Size(580, 185)
        Me.gbComunicazione.BackColor = System.Drawing.Color.Transparent
        Me.gbComunicazione.Name = "gbComunicazione"
        resources.ApplyResources(Me.gbComunicazione, "gbComunicazione")
        '
        'lblProtocollo
        '
        Me.lblProtocollo.Location = New System.Drawing.Point(15, 28)
        Me.lblProtocollo.AutoSize = True
        Me.lblProtocollo.Name = "lblProtocollo"
        resources.ApplyResources(Me.lblProtocollo, "lblProtocollo")
        '
        'cmbProtocollo
        '
        Me.cmbProtocollo.Location = New System.Drawing.Point(220, 25)
        Me.cmbProtocollo.Size = New System.Drawing.Size(160, 21)
        Me.cmbProtocollo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProtocollo.Name = "cmbProtocollo"
        '
        'lblIndirizzoIP
        '
        Me.lblIndirizzoIP.Location = New System.Drawing.Point(15, 58)
        Me.lblIndirizzoIP.AutoSize = True
        Me.lblIndirizzoIP.Name = "lblIndirizzoIP"
        resources.ApplyResources(Me.lblIndirizzoIP, "lblIndirizzoIP")
        '
        'txtIndirizzoIP
        '
        Me.txtIndirizzoIP.Location = New System.Drawing.Point(220, 55)
        Me.txtIndirizzoIP.Size = New System.Drawing.Size(160, 20)
        Me.txtIndirizzoIP.Name = "txtIndirizzoIP"
        '
        'lblPorta
        '
        Me.lblPorta.Location = New System.Drawing.Point(15, 88)
        Me.lblPorta.AutoSize = True
        Me.lblPorta.Name = "lblPorta"
        resources.ApplyResources(Me.lblPorta, "lblPorta")
        '
        'nudPorta
        '
        Me.nudPorta.Location = New System.Drawing.Point(220, 85)
        Me.nudPorta.Size = New System.Drawing.Size(80, 20)
        Me.nudPorta.Minimum = 1
        Me.nudPorta.Maximum = 65535
        Me.nudPorta.Value = 502
        Me.nudPorta.Name = "nudPorta"
        '
        'lblPortaSeriale
        '
        Me.lblPortaSeriale.Location = New System.Drawing.Point(15, 118)
        Me.lblPortaSeriale.AutoSize = True
        Me.lblPortaSeriale.Name = "lblPortaSeriale"
        resources.ApplyResources(Me.lblPortaSeriale, "lblPortaSeriale")
        '
        'cmbPortaSeriale
        '
        Me.cmbPortaSeriale.Location = New System.Drawing.Point(220, 115)
        Me.cmbPortaSeriale.Size = New System.Drawing.Size(160, 21)
        Me.cmbPortaSeriale.Name = "cmbPortaSeriale"
        '
        'lblBaudRate
        '
        Me.lblBaudRate.Location = New System.Drawing.Point(15, 148)
        Me.lblBaudRate.AutoSize = True
        Me.lblBaudRate.Name = "lblBaudRate"
        resources.ApplyResources(Me.lblBaudRate, "lblBaudRate")
        '
        'cmbBaudRate
        '
        Me.cmbBaudRate.Location = New System.Drawing.Point(220, 145)
        Me.cmbBaudRate.Size = New System.Drawing.Size(100, 21)
        Me.cmbBaudRate.Name = "cmbBaudRate"
        '
        'lblParita
        '
        Me.lblParita.Location = New System.Drawing.Point(340, 148)
        Me.lblParita.AutoSize = True
        Me.lblParita.Name = "lblParita"
        resources.ApplyResources(Me.lblParita, "lblParita")
        '
        'cmbParita
        '
        Me.cmbParita.Location = New System.Drawing.Point(420, 145)
        Me.cmbParita.Size = New System.Drawing.Size(140, 21)
        Me.cmbParita.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbParita.Name = "cmbParita"
        '
        'gbTrendViewer
        '
        Me.gbTrendViewer.Controls.Add(Me.lblTrendViewer)
        Me.gbTrendViewer.Controls.Add(Me.txtTrendViewer)
        Me.gbTrendViewer.Controls.Add(Me.btnTrendViewer)
        Me.gbTrendViewer.Location = New System.Drawing.Point(12, 415)
        Me.gbTrendViewer.Size = New System.Drawing.Size(580, 60)
        Me.gbTrendViewer.BackColor = System.Drawing.Color.Transparent
        Me.gbTrendViewer.Name = "gbTrendViewer"
        resources.ApplyResources(Me.gbTrendViewer, "gbTrendViewer")
        '
        'lblTrendViewer
        '
        Me.lblTrendViewer.Location = New System.Drawing.Point(15, 28)
        Me.lblTrendViewer.AutoSize = True
        Me.lblTrendViewer.Name = "lblTrendViewer"
        resources.ApplyResources(Me.lblTrendViewer, "lblTrendViewer")
        '
        'txtTrendViewer
        '
        Me.txtTrendViewer.Location = New System.Drawing.Point(220, 25)
        Me.txtTrendViewer.Size = New System.Drawing.Size(300, 20)
        Me.txtTrendViewer.Name = "txtTrendViewer"
        '
        'btnTrendViewer
        '
        Me.btnTrendViewer.Location = New System.Drawing.Point(525, 24)
        Me.btnTrendViewer.Size = New System.Drawing.Size(35, 22)
        Me.btnTrendViewer.Name = "btnTrendViewer"
        resources.ApplyResources(Me.btnTrendViewer, "btnTrendViewer")
        '
        'ctlGenerale
        '
        Me.Controls.Add(Me.bp)
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Name = "ctlGenerale"
        Me.Size = New System.Drawing.Size(800, 560)
        Me.Tag = "Guida/menu/Impostazioni generali.htm"
        CType(Me.nudPorta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.bp.ResumeLayout(False)
        Me.gbRegistrazione.ResumeLayout(False)
        Me.gbComunicazione.ResumeLayout(False)
        Me.gbTrendViewer.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

End Class
