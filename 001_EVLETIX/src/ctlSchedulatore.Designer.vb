<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlSchedulatore
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Dim I As Integer
        If mChkOrarioFissoAbilitatoArray IsNot Nothing Then
            For I = 0 To mChkOrarioFissoAbilitatoArray.Count - 1
                RemoveHandler mChkOrarioFissoAbilitatoArray(I).CheckedChanged, AddressOf modificato
                RemoveHandler mChkGiornoArray(I).CheckedChanged, AddressOf chkOrarioPeriodicoAbilitato_CheckedChanged
                RemoveHandler mDtpArray(I).ValueChanged, AddressOf modificato
            Next
        End If
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlSchedulatore))
        Me.bp = New Landador.Controlli.PanelEx()
        Me.grbScheduler = New System.Windows.Forms.GroupBox()
        Me.cmbStartReg = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnScheduler = New System.Windows.Forms.Button()
        Me.gbOpzioni = New System.Windows.Forms.GroupBox()
        Me.chkConnSeDisc = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.gbRegOnDI = New System.Windows.Forms.GroupBox()
        Me.LabelEx17 = New Landador.Controlli.LabelEx()
        Me.LabelEx16 = New Landador.Controlli.LabelEx()
        Me.cmbRecChannel = New System.Windows.Forms.ComboBox()
        Me.chkAbilitaRecDI = New System.Windows.Forms.CheckBox()
        Me.gbOrariFissi = New System.Windows.Forms.GroupBox()
        Me.chkAbilitaRec = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.gbOrariPartenza = New System.Windows.Forms.GroupBox()
        Me.dtp0 = New System.Windows.Forms.DateTimePicker()
        Me.chk0 = New System.Windows.Forms.CheckBox()
        Me.dtp5 = New System.Windows.Forms.DateTimePicker()
        Me.chk3 = New System.Windows.Forms.CheckBox()
        Me.dtp3 = New System.Windows.Forms.DateTimePicker()
        Me.chk5 = New System.Windows.Forms.CheckBox()
        Me.chk2 = New System.Windows.Forms.CheckBox()
        Me.dtp6 = New System.Windows.Forms.DateTimePicker()
        Me.dtp2 = New System.Windows.Forms.DateTimePicker()
        Me.chk6 = New System.Windows.Forms.CheckBox()
        Me.chk1 = New System.Windows.Forms.CheckBox()
        Me.dtp7 = New System.Windows.Forms.DateTimePicker()
        Me.dtp1 = New System.Windows.Forms.DateTimePicker()
        Me.chk7 = New System.Windows.Forms.CheckBox()
        Me.chk4 = New System.Windows.Forms.CheckBox()
        Me.dtp4 = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.gbGiorniAvvio = New System.Windows.Forms.GroupBox()
        Me.chkGiorno5 = New System.Windows.Forms.CheckBox()
        Me.chkGiorno4 = New System.Windows.Forms.CheckBox()
        Me.chkGiorno0 = New System.Windows.Forms.CheckBox()
        Me.chkGiorno7 = New System.Windows.Forms.CheckBox()
        Me.chkGiorno1 = New System.Windows.Forms.CheckBox()
        Me.chkGiorno6 = New System.Windows.Forms.CheckBox()
        Me.chkGiorno2 = New System.Windows.Forms.CheckBox()
        Me.chkGiorno3 = New System.Windows.Forms.CheckBox()
        Me.dtpDurataRec = New System.Windows.Forms.DateTimePicker()
        Me.gbRegContinua = New System.Windows.Forms.GroupBox()
        Me.cmbPeriodo = New System.Windows.Forms.ComboBox()
        Me.dtpOra = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.chkOrarioPeriodicoAbilitato = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.btnChiudi = New System.Windows.Forms.Button()
        Me.bp.SuspendLayout()
        Me.grbScheduler.SuspendLayout()
        Me.gbOpzioni.SuspendLayout()
        Me.gbRegOnDI.SuspendLayout()
        Me.gbOrariFissi.SuspendLayout()
        Me.gbOrariPartenza.SuspendLayout()
        Me.gbGiorniAvvio.SuspendLayout()
        Me.gbRegContinua.SuspendLayout()
        Me.SuspendLayout()
        '
        'bp
        '
        resources.ApplyResources(Me.bp, "bp")
        Me.bp.Controls.Add(Me.grbScheduler)
        Me.bp.Controls.Add(Me.btnChiudi)
        Me.bp.Name = "bp"
        Me.bp.Style.Blend.Enabled = True
        '
        'grbScheduler
        '
        Me.grbScheduler.BackColor = System.Drawing.Color.Transparent
        Me.grbScheduler.Controls.Add(Me.cmbStartReg)
        Me.grbScheduler.Controls.Add(Me.Label4)
        Me.grbScheduler.Controls.Add(Me.btnScheduler)
        Me.grbScheduler.Controls.Add(Me.gbOpzioni)
        Me.grbScheduler.Controls.Add(Me.gbRegOnDI)
        Me.grbScheduler.Controls.Add(Me.gbOrariFissi)
        Me.grbScheduler.Controls.Add(Me.gbRegContinua)
        resources.ApplyResources(Me.grbScheduler, "grbScheduler")
        Me.grbScheduler.Name = "grbScheduler"
        Me.grbScheduler.TabStop = False
        '
        'cmbStartReg
        '
        Me.cmbStartReg.DisplayMember = "Nome"
        Me.cmbStartReg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbStartReg, "cmbStartReg")
        Me.cmbStartReg.Name = "cmbStartReg"
        Me.cmbStartReg.ValueMember = "ID"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'btnScheduler
        '
        Me.btnScheduler.BackColor = System.Drawing.Color.Tomato
        resources.ApplyResources(Me.btnScheduler, "btnScheduler")
        Me.btnScheduler.ForeColor = System.Drawing.Color.Blue
        Me.btnScheduler.Name = "btnScheduler"
        Me.btnScheduler.UseVisualStyleBackColor = False
        '
        'gbOpzioni
        '
        Me.gbOpzioni.Controls.Add(Me.chkConnSeDisc)
        Me.gbOpzioni.Controls.Add(Me.Label3)
        resources.ApplyResources(Me.gbOpzioni, "gbOpzioni")
        Me.gbOpzioni.Name = "gbOpzioni"
        Me.gbOpzioni.TabStop = False
        '
        'chkConnSeDisc
        '
        resources.ApplyResources(Me.chkConnSeDisc, "chkConnSeDisc")
        Me.chkConnSeDisc.Name = "chkConnSeDisc"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'gbRegOnDI
        '
        Me.gbRegOnDI.Controls.Add(Me.LabelEx17)
        Me.gbRegOnDI.Controls.Add(Me.LabelEx16)
        Me.gbRegOnDI.Controls.Add(Me.cmbRecChannel)
        Me.gbRegOnDI.Controls.Add(Me.chkAbilitaRecDI)
        resources.ApplyResources(Me.gbRegOnDI, "gbRegOnDI")
        Me.gbRegOnDI.Name = "gbRegOnDI"
        Me.gbRegOnDI.TabStop = False
        '
        'LabelEx17
        '
        resources.ApplyResources(Me.LabelEx17, "LabelEx17")
        Me.LabelEx17.Name = "LabelEx17"
        '
        'LabelEx16
        '
        resources.ApplyResources(Me.LabelEx16, "LabelEx16")
        Me.LabelEx16.Name = "LabelEx16"
        '
        'cmbRecChannel
        '
        Me.cmbRecChannel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbRecChannel, "cmbRecChannel")
        Me.cmbRecChannel.Name = "cmbRecChannel"
        '
        'chkAbilitaRecDI
        '
        resources.ApplyResources(Me.chkAbilitaRecDI, "chkAbilitaRecDI")
        Me.chkAbilitaRecDI.Name = "chkAbilitaRecDI"
        '
        'gbOrariFissi
        '
        Me.gbOrariFissi.Controls.Add(Me.chkAbilitaRec)
        Me.gbOrariFissi.Controls.Add(Me.Label5)
        Me.gbOrariFissi.Controls.Add(Me.gbOrariPartenza)
        Me.gbOrariFissi.Controls.Add(Me.Label2)
        Me.gbOrariFissi.Controls.Add(Me.gbGiorniAvvio)
        Me.gbOrariFissi.Controls.Add(Me.dtpDurataRec)
        resources.ApplyResources(Me.gbOrariFissi, "gbOrariFissi")
        Me.gbOrariFissi.Name = "gbOrariFissi"
        Me.gbOrariFissi.TabStop = False
        '
        'chkAbilitaRec
        '
        resources.ApplyResources(Me.chkAbilitaRec, "chkAbilitaRec")
        Me.chkAbilitaRec.Name = "chkAbilitaRec"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'gbOrariPartenza
        '
        Me.gbOrariPartenza.Controls.Add(Me.dtp0)
        Me.gbOrariPartenza.Controls.Add(Me.chk0)
        Me.gbOrariPartenza.Controls.Add(Me.dtp5)
        Me.gbOrariPartenza.Controls.Add(Me.chk3)
        Me.gbOrariPartenza.Controls.Add(Me.dtp3)
        Me.gbOrariPartenza.Controls.Add(Me.chk5)
        Me.gbOrariPartenza.Controls.Add(Me.chk2)
        Me.gbOrariPartenza.Controls.Add(Me.dtp6)
        Me.gbOrariPartenza.Controls.Add(Me.dtp2)
        Me.gbOrariPartenza.Controls.Add(Me.chk6)
        Me.gbOrariPartenza.Controls.Add(Me.chk1)
        Me.gbOrariPartenza.Controls.Add(Me.dtp7)
        Me.gbOrariPartenza.Controls.Add(Me.dtp1)
        Me.gbOrariPartenza.Controls.Add(Me.chk7)
        Me.gbOrariPartenza.Controls.Add(Me.chk4)
        Me.gbOrariPartenza.Controls.Add(Me.dtp4)
        resources.ApplyResources(Me.gbOrariPartenza, "gbOrariPartenza")
        Me.gbOrariPartenza.Name = "gbOrariPartenza"
        Me.gbOrariPartenza.TabStop = False
        '
        'dtp0
        '
        resources.ApplyResources(Me.dtp0, "dtp0")
        Me.dtp0.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtp0.MinDate = New Date(1800, 1, 1, 0, 0, 0, 0)
        Me.dtp0.Name = "dtp0"
        Me.dtp0.ShowUpDown = True
        Me.dtp0.Value = New Date(2004, 5, 7, 20, 0, 0, 0)
        '
        'chk0
        '
        resources.ApplyResources(Me.chk0, "chk0")
        Me.chk0.Name = "chk0"
        '
        'dtp5
        '
        resources.ApplyResources(Me.dtp5, "dtp5")
        Me.dtp5.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtp5.MinDate = New Date(1800, 1, 1, 0, 0, 0, 0)
        Me.dtp5.Name = "dtp5"
        Me.dtp5.ShowUpDown = True
        Me.dtp5.Value = New Date(2004, 5, 7, 20, 0, 0, 0)
        '
        'chk3
        '
        resources.ApplyResources(Me.chk3, "chk3")
        Me.chk3.Name = "chk3"
        '
        'dtp3
        '
        resources.ApplyResources(Me.dtp3, "dtp3")
        Me.dtp3.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtp3.MinDate = New Date(1800, 1, 1, 0, 0, 0, 0)
        Me.dtp3.Name = "dtp3"
        Me.dtp3.ShowUpDown = True
        Me.dtp3.Value = New Date(2004, 5, 7, 20, 0, 0, 0)
        '
        'chk5
        '
        resources.ApplyResources(Me.chk5, "chk5")
        Me.chk5.Name = "chk5"
        '
        'chk2
        '
        resources.ApplyResources(Me.chk2, "chk2")
        Me.chk2.Name = "chk2"
        '
        'dtp6
        '
        resources.ApplyResources(Me.dtp6, "dtp6")
        Me.dtp6.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtp6.MinDate = New Date(1800, 1, 1, 0, 0, 0, 0)
        Me.dtp6.Name = "dtp6"
        Me.dtp6.ShowUpDown = True
        Me.dtp6.Value = New Date(2004, 5, 7, 20, 0, 0, 0)
        '
        'dtp2
        '
        resources.ApplyResources(Me.dtp2, "dtp2")
        Me.dtp2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtp2.MinDate = New Date(1800, 1, 1, 0, 0, 0, 0)
        Me.dtp2.Name = "dtp2"
        Me.dtp2.ShowUpDown = True
        Me.dtp2.Value = New Date(2004, 5, 7, 20, 0, 0, 0)
        '
        'chk6
        '
        resources.ApplyResources(Me.chk6, "chk6")
        Me.chk6.Name = "chk6"
        '
        'chk1
        '
        resources.ApplyResources(Me.chk1, "chk1")
        Me.chk1.Name = "chk1"
        '
        'dtp7
        '
        resources.ApplyResources(Me.dtp7, "dtp7")
        Me.dtp7.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtp7.MinDate = New Date(1800, 1, 1, 0, 0, 0, 0)
        Me.dtp7.Name = "dtp7"
        Me.dtp7.ShowUpDown = True
        Me.dtp7.Value = New Date(2004, 5, 7, 20, 0, 0, 0)
        '
        'dtp1
        '
        resources.ApplyResources(Me.dtp1, "dtp1")
        Me.dtp1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtp1.MinDate = New Date(1800, 1, 1, 0, 0, 0, 0)
        Me.dtp1.Name = "dtp1"
        Me.dtp1.ShowUpDown = True
        Me.dtp1.Value = New Date(2004, 5, 7, 20, 0, 0, 0)
        '
        'chk7
        '
        resources.ApplyResources(Me.chk7, "chk7")
        Me.chk7.Name = "chk7"
        '
        'chk4
        '
        resources.ApplyResources(Me.chk4, "chk4")
        Me.chk4.Name = "chk4"
        '
        'dtp4
        '
        resources.ApplyResources(Me.dtp4, "dtp4")
        Me.dtp4.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtp4.MinDate = New Date(1800, 1, 1, 0, 0, 0, 0)
        Me.dtp4.Name = "dtp4"
        Me.dtp4.ShowUpDown = True
        Me.dtp4.Value = New Date(2004, 5, 7, 20, 0, 0, 0)
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'gbGiorniAvvio
        '
        Me.gbGiorniAvvio.Controls.Add(Me.chkGiorno5)
        Me.gbGiorniAvvio.Controls.Add(Me.chkGiorno4)
        Me.gbGiorniAvvio.Controls.Add(Me.chkGiorno0)
        Me.gbGiorniAvvio.Controls.Add(Me.chkGiorno7)
        Me.gbGiorniAvvio.Controls.Add(Me.chkGiorno1)
        Me.gbGiorniAvvio.Controls.Add(Me.chkGiorno6)
        Me.gbGiorniAvvio.Controls.Add(Me.chkGiorno2)
        Me.gbGiorniAvvio.Controls.Add(Me.chkGiorno3)
        resources.ApplyResources(Me.gbGiorniAvvio, "gbGiorniAvvio")
        Me.gbGiorniAvvio.Name = "gbGiorniAvvio"
        Me.gbGiorniAvvio.TabStop = False
        '
        'chkGiorno5
        '
        resources.ApplyResources(Me.chkGiorno5, "chkGiorno5")
        Me.chkGiorno5.Name = "chkGiorno5"
        '
        'chkGiorno4
        '
        resources.ApplyResources(Me.chkGiorno4, "chkGiorno4")
        Me.chkGiorno4.Name = "chkGiorno4"
        '
        'chkGiorno0
        '
        resources.ApplyResources(Me.chkGiorno0, "chkGiorno0")
        Me.chkGiorno0.Name = "chkGiorno0"
        '
        'chkGiorno7
        '
        resources.ApplyResources(Me.chkGiorno7, "chkGiorno7")
        Me.chkGiorno7.Name = "chkGiorno7"
        '
        'chkGiorno1
        '
        resources.ApplyResources(Me.chkGiorno1, "chkGiorno1")
        Me.chkGiorno1.Name = "chkGiorno1"
        '
        'chkGiorno6
        '
        resources.ApplyResources(Me.chkGiorno6, "chkGiorno6")
        Me.chkGiorno6.Name = "chkGiorno6"
        '
        'chkGiorno2
        '
        resources.ApplyResources(Me.chkGiorno2, "chkGiorno2")
        Me.chkGiorno2.Name = "chkGiorno2"
        '
        'chkGiorno3
        '
        resources.ApplyResources(Me.chkGiorno3, "chkGiorno3")
        Me.chkGiorno3.Name = "chkGiorno3"
        '
        'dtpDurataRec
        '
        resources.ApplyResources(Me.dtpDurataRec, "dtpDurataRec")
        Me.dtpDurataRec.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDurataRec.MinDate = New Date(1800, 1, 1, 0, 0, 0, 0)
        Me.dtpDurataRec.Name = "dtpDurataRec"
        Me.dtpDurataRec.ShowUpDown = True
        Me.dtpDurataRec.Value = New Date(2004, 5, 6, 0, 0, 0, 0)
        '
        'gbRegContinua
        '
        Me.gbRegContinua.Controls.Add(Me.cmbPeriodo)
        Me.gbRegContinua.Controls.Add(Me.dtpOra)
        Me.gbRegContinua.Controls.Add(Me.Label1)
        Me.gbRegContinua.Controls.Add(Me.Label19)
        Me.gbRegContinua.Controls.Add(Me.chkOrarioPeriodicoAbilitato)
        Me.gbRegContinua.Controls.Add(Me.Label8)
        resources.ApplyResources(Me.gbRegContinua, "gbRegContinua")
        Me.gbRegContinua.Name = "gbRegContinua"
        Me.gbRegContinua.TabStop = False
        '
        'cmbPeriodo
        '
        Me.cmbPeriodo.DisplayMember = "Nome"
        Me.cmbPeriodo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbPeriodo, "cmbPeriodo")
        Me.cmbPeriodo.Name = "cmbPeriodo"
        Me.cmbPeriodo.ValueMember = "ID"
        '
        'dtpOra
        '
        resources.ApplyResources(Me.dtpOra, "dtpOra")
        Me.dtpOra.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpOra.MinDate = New Date(1800, 1, 1, 0, 0, 0, 0)
        Me.dtpOra.Name = "dtpOra"
        Me.dtpOra.ShowUpDown = True
        Me.dtpOra.Value = New Date(2004, 5, 6, 0, 0, 0, 0)
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'chkOrarioPeriodicoAbilitato
        '
        resources.ApplyResources(Me.chkOrarioPeriodicoAbilitato, "chkOrarioPeriodicoAbilitato")
        Me.chkOrarioPeriodicoAbilitato.Name = "chkOrarioPeriodicoAbilitato"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'btnChiudi
        '
        resources.ApplyResources(Me.btnChiudi, "btnChiudi")
        Me.btnChiudi.BackColor = System.Drawing.Color.Transparent
        Me.btnChiudi.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.UseVisualStyleBackColor = False
        '
        'ctlSchedulatore
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.bp)
        Me.Name = "ctlSchedulatore"
        Me.Tag = "Guida/menu/Impostazioni generali.htm"
        Me.bp.ResumeLayout(False)
        Me.grbScheduler.ResumeLayout(False)
        Me.gbOpzioni.ResumeLayout(False)
        Me.gbRegOnDI.ResumeLayout(False)
        Me.gbOrariFissi.ResumeLayout(False)
        Me.gbOrariPartenza.ResumeLayout(False)
        Me.gbGiorniAvvio.ResumeLayout(False)
        Me.gbRegContinua.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents bp As Landador.Controlli.PanelEx
    Friend WithEvents gbOrariFissi As System.Windows.Forms.GroupBox
    Friend WithEvents chkGiorno7 As System.Windows.Forms.CheckBox
    Friend WithEvents chkGiorno6 As System.Windows.Forms.CheckBox
    Friend WithEvents chkGiorno5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkGiorno4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkGiorno3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkGiorno2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkGiorno1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkGiorno0 As System.Windows.Forms.CheckBox
    Friend WithEvents dtp5 As System.Windows.Forms.DateTimePicker
    Friend WithEvents chk5 As System.Windows.Forms.CheckBox
    Friend WithEvents dtp6 As System.Windows.Forms.DateTimePicker
    Friend WithEvents chk6 As System.Windows.Forms.CheckBox
    Friend WithEvents dtp7 As System.Windows.Forms.DateTimePicker
    Friend WithEvents chk7 As System.Windows.Forms.CheckBox
    Friend WithEvents dtp4 As System.Windows.Forms.DateTimePicker
    Friend WithEvents chk4 As System.Windows.Forms.CheckBox
    Friend WithEvents dtp1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents chk1 As System.Windows.Forms.CheckBox
    Friend WithEvents dtp2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents chk2 As System.Windows.Forms.CheckBox
    Friend WithEvents dtp3 As System.Windows.Forms.DateTimePicker
    Friend WithEvents chk3 As System.Windows.Forms.CheckBox
    Friend WithEvents dtp0 As System.Windows.Forms.DateTimePicker
    Friend WithEvents chk0 As System.Windows.Forms.CheckBox
    Friend WithEvents gbRegContinua As System.Windows.Forms.GroupBox
    Friend WithEvents cmbPeriodo As System.Windows.Forms.ComboBox
    Friend WithEvents dtpOra As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents chkOrarioPeriodicoAbilitato As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents grbScheduler As System.Windows.Forms.GroupBox
    Friend WithEvents dtpDurataRec As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents gbRegOnDI As System.Windows.Forms.GroupBox
    Friend WithEvents chkAbilitaRecDI As System.Windows.Forms.CheckBox
    Friend WithEvents LabelEx16 As Landador.Controlli.LabelEx
    Friend WithEvents cmbRecChannel As System.Windows.Forms.ComboBox
    Friend WithEvents chkConnSeDisc As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents gbOpzioni As System.Windows.Forms.GroupBox
    Friend WithEvents btnScheduler As System.Windows.Forms.Button
    Friend WithEvents cmbStartReg As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents gbGiorniAvvio As System.Windows.Forms.GroupBox
    Friend WithEvents gbOrariPartenza As System.Windows.Forms.GroupBox
    Friend WithEvents chkAbilitaRec As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents LabelEx17 As Landador.Controlli.LabelEx
End Class
