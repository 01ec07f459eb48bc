Namespace Finestre
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditCanaleCalcolato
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

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEditCanaleCalcolato))
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnAnnulla = New System.Windows.Forms.Button()
        Me.txtNome = New Landador.Controlli.RegExTextBox2()
        Me.lblID = New System.Windows.Forms.Label()
        Me.txtDescrizione = New Landador.Controlli.RegExTextBox2()
        Me.LabelEx1 = New Landador.Controlli.LabelEx()
        Me.LabelEx2 = New Landador.Controlli.LabelEx()
        Me.LabelEx6 = New Landador.Controlli.LabelEx()
        Me.chkEnabled = New System.Windows.Forms.CheckBox()
        Me.LabelEx7 = New Landador.Controlli.LabelEx()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.chkAlarmEnabled = New System.Windows.Forms.CheckBox()
        Me.txtHighHigh = New C1.Win.C1Input.C1NumericEdit()
        Me.txtHigh = New C1.Win.C1Input.C1NumericEdit()
        Me.txtLow = New C1.Win.C1Input.C1NumericEdit()
        Me.txtLowLow = New C1.Win.C1Input.C1NumericEdit()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.LabelEx12 = New Landador.Controlli.LabelEx()
        Me.txtISTec = New C1.Win.C1Input.C1NumericEdit()
        Me.txtFSTec = New C1.Win.C1Input.C1NumericEdit()
        Me.gbScalamento = New System.Windows.Forms.GroupBox()
        Me.mDS = New EVLETIX.DataRec.DataRecDS()
        Me.cmbUdM = New C1.Win.C1List.C1Combo()
        Me.bsUdM = New System.Windows.Forms.BindingSource(Me.components)
        Me.Label10 = New System.Windows.Forms.Label()
        Me.chkInverted = New System.Windows.Forms.CheckBox()
        Me.gbAllarme = New System.Windows.Forms.GroupBox()
        Me.LabelEx13 = New Landador.Controlli.LabelEx()
        Me.pnlOutputAlarm = New System.Windows.Forms.Panel()
        Me.cmbTipoAllarme = New System.Windows.Forms.ComboBox()
        Me.LabelEx15 = New Landador.Controlli.LabelEx()
        Me.cmbOutputChannel = New System.Windows.Forms.ComboBox()
        Me.LabelEx14 = New Landador.Controlli.LabelEx()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtOutputDelay = New System.Windows.Forms.NumericUpDown()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.chkOutputRetain = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.chkOutputEnable = New System.Windows.Forms.CheckBox()
        Me.pnlDigital = New System.Windows.Forms.Panel()
        Me.pnlAnalog = New System.Windows.Forms.Panel()
        Me.dw = New System.Data.DataView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.LabelEx4 = New Landador.Controlli.LabelEx()
        Me.LabelEx3 = New Landador.Controlli.LabelEx()
        Me.cmbCanali = New C1.Win.C1List.C1Combo()
        Me.dwReali = New System.Data.DataView()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rbDigital = New System.Windows.Forms.RadioButton()
        Me.rbAnalog = New System.Windows.Forms.RadioButton()
        Me.txtEspressione = New System.Windows.Forms.TextBox()
        Me.btnAddFunzione = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        CType(Me.txtHighHigh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHigh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLowLow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtISTec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFSTec, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbScalamento.SuspendLayout()
        CType(Me.mDS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbUdM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsUdM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbAllarme.SuspendLayout()
        Me.pnlOutputAlarm.SuspendLayout()
        CType(Me.txtOutputDelay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDigital.SuspendLayout()
        Me.pnlAnalog.SuspendLayout()
        CType(Me.dw, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.cmbCanali, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dwReali, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOK.Name = "btnOK"
        '
        'btnAnnulla
        '
        resources.ApplyResources(Me.btnAnnulla, "btnAnnulla")
        Me.btnAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAnnulla.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAnnulla.Name = "btnAnnulla"
        '
        'txtNome
        '
        resources.ApplyResources(Me.txtNome, "txtNome")
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Pattern = "^((\w{1,32}))$"
        Me.txtNome.RegExMsgType = Landador.RegularExpressions.RegExp.Patterns.I_0_32_CHAR
        Me.txtNome.RegExType = Landador.RegularExpressions.RegExp.Patterns.I_0_32_CHAR
        '
        'lblID
        '
        Me.lblID.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lblID, "lblID")
        Me.lblID.Name = "lblID"
        '
        'txtDescrizione
        '
        resources.ApplyResources(Me.txtDescrizione, "txtDescrizione")
        Me.txtDescrizione.Name = "txtDescrizione"
        Me.txtDescrizione.Pattern = "^(.{0,64})$"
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
        'LabelEx6
        '
        resources.ApplyResources(Me.LabelEx6, "LabelEx6")
        Me.LabelEx6.Name = "LabelEx6"
        '
        'chkEnabled
        '
        resources.ApplyResources(Me.chkEnabled, "chkEnabled")
        Me.chkEnabled.Name = "chkEnabled"
        '
        'LabelEx7
        '
        resources.ApplyResources(Me.LabelEx7, "LabelEx7")
        Me.LabelEx7.Name = "LabelEx7"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'chkAlarmEnabled
        '
        resources.ApplyResources(Me.chkAlarmEnabled, "chkAlarmEnabled")
        Me.chkAlarmEnabled.Name = "chkAlarmEnabled"
        '
        'txtHighHigh
        '
        resources.ApplyResources(Me.txtHighHigh, "txtHighHigh")
        Me.txtHighHigh.DropDownFormClassName = "EVLETIX.Finestre.KeyPadDropDown"
        Me.txtHighHigh.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.txtHighHigh.Name = "txtHighHigh"
        '
        'txtHigh
        '
        resources.ApplyResources(Me.txtHigh, "txtHigh")
        Me.txtHigh.DropDownFormClassName = "EVLETIX.Finestre.KeyPadDropDown"
        Me.txtHigh.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.txtHigh.Name = "txtHigh"
        '
        'txtLow
        '
        resources.ApplyResources(Me.txtLow, "txtLow")
        Me.txtLow.DropDownFormClassName = "EVLETIX.Finestre.KeyPadDropDown"
        Me.txtLow.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.txtLow.Name = "txtLow"
        '
        'txtLowLow
        '
        resources.ApplyResources(Me.txtLowLow, "txtLowLow")
        Me.txtLowLow.DropDownFormClassName = "EVLETIX.Finestre.KeyPadDropDown"
        Me.txtLowLow.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.txtLowLow.Name = "txtLowLow"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'LabelEx12
        '
        resources.ApplyResources(Me.LabelEx12, "LabelEx12")
        Me.LabelEx12.Name = "LabelEx12"
        '
        'txtISTec
        '
        resources.ApplyResources(Me.txtISTec, "txtISTec")
        Me.txtISTec.DropDownFormClassName = "EVLETIX.Finestre.KeyPadDropDown"
        Me.txtISTec.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.txtISTec.Name = "txtISTec"
        '
        'txtFSTec
        '
        resources.ApplyResources(Me.txtFSTec, "txtFSTec")
        Me.txtFSTec.DropDownFormClassName = "EVLETIX.Finestre.KeyPadDropDown"
        Me.txtFSTec.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.txtFSTec.Name = "txtFSTec"
        '
        'gbScalamento
        '
        Me.gbScalamento.Controls.Add(Me.txtFSTec)
        Me.gbScalamento.Controls.Add(Me.Label9)
        Me.gbScalamento.Controls.Add(Me.Label8)
        Me.gbScalamento.Controls.Add(Me.txtISTec)
        resources.ApplyResources(Me.gbScalamento, "gbScalamento")
        Me.gbScalamento.Name = "gbScalamento"
        Me.gbScalamento.TabStop = False
        '
        'mDS
        '
        Me.mDS.DataSetName = "mDS"
        Me.mDS.Locale = New System.Globalization.CultureInfo("it-IT")
        Me.mDS.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'cmbUdM
        '
        Me.cmbUdM.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.cmbUdM.AllowColMove = False
        Me.cmbUdM.AllowColSelect = True
        Me.cmbUdM.AllowSort = False
        resources.ApplyResources(Me.cmbUdM, "cmbUdM")
        Me.cmbUdM.CaptionHeight = 0
        Me.cmbUdM.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbUdM.ColumnCaptionHeight = 17
        Me.cmbUdM.ColumnFooterHeight = 17
        Me.cmbUdM.ColumnHeaders = False
        Me.cmbUdM.ColumnWidth = 100
        Me.cmbUdM.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
        Me.cmbUdM.DataSource = Me.bsUdM
        Me.cmbUdM.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cmbUdM.DisplayMember = "UdM.Name"
        Me.cmbUdM.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cmbUdM.EditorFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUdM.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbUdM.ExtendRightColumn = True
        Me.cmbUdM.FlatStyle = C1.Win.C1List.FlatModeEnum.Standard
        Me.cmbUdM.Images.Add(CType(resources.GetObject("cmbUdM.Images"), System.Drawing.Image))
        Me.cmbUdM.ItemHeight = 15
        Me.cmbUdM.LimitToList = True
        Me.cmbUdM.MatchEntryTimeout = CType(2000, Long)
        Me.cmbUdM.MaxDropDownItems = CType(16, Short)
        Me.cmbUdM.MaxLength = 32767
        Me.cmbUdM.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbUdM.Name = "cmbUdM"
        Me.cmbUdM.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbUdM.ValueMember = "UdM.IDUdM"
        Me.cmbUdM.PropBag = resources.GetString("cmbUdM.PropBag")
        '
        'bsUdM
        '
        Me.bsUdM.DataMember = "UdM"
        Me.bsUdM.DataSource = Me.mDS
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'chkInverted
        '
        resources.ApplyResources(Me.chkInverted, "chkInverted")
        Me.chkInverted.Name = "chkInverted"
        '
        'gbAllarme
        '
        Me.gbAllarme.Controls.Add(Me.LabelEx13)
        Me.gbAllarme.Controls.Add(Me.pnlOutputAlarm)
        Me.gbAllarme.Controls.Add(Me.pnlDigital)
        Me.gbAllarme.Controls.Add(Me.LabelEx12)
        Me.gbAllarme.Controls.Add(Me.chkAlarmEnabled)
        Me.gbAllarme.Controls.Add(Me.pnlAnalog)
        resources.ApplyResources(Me.gbAllarme, "gbAllarme")
        Me.gbAllarme.Name = "gbAllarme"
        Me.gbAllarme.TabStop = False
        '
        'LabelEx13
        '
        resources.ApplyResources(Me.LabelEx13, "LabelEx13")
        Me.LabelEx13.Name = "LabelEx13"
        '
        'pnlOutputAlarm
        '
        Me.pnlOutputAlarm.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlOutputAlarm.Controls.Add(Me.cmbTipoAllarme)
        Me.pnlOutputAlarm.Controls.Add(Me.LabelEx15)
        Me.pnlOutputAlarm.Controls.Add(Me.cmbOutputChannel)
        Me.pnlOutputAlarm.Controls.Add(Me.LabelEx14)
        Me.pnlOutputAlarm.Controls.Add(Me.Label12)
        Me.pnlOutputAlarm.Controls.Add(Me.txtOutputDelay)
        Me.pnlOutputAlarm.Controls.Add(Me.Label11)
        Me.pnlOutputAlarm.Controls.Add(Me.chkOutputRetain)
        Me.pnlOutputAlarm.Controls.Add(Me.Label6)
        Me.pnlOutputAlarm.Controls.Add(Me.chkOutputEnable)
        resources.ApplyResources(Me.pnlOutputAlarm, "pnlOutputAlarm")
        Me.pnlOutputAlarm.Name = "pnlOutputAlarm"
        '
        'cmbTipoAllarme
        '
        Me.cmbTipoAllarme.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoAllarme.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTipoAllarme, "cmbTipoAllarme")
        Me.cmbTipoAllarme.Name = "cmbTipoAllarme"
        '
        'LabelEx15
        '
        resources.ApplyResources(Me.LabelEx15, "LabelEx15")
        Me.LabelEx15.Name = "LabelEx15"
        '
        'cmbOutputChannel
        '
        Me.cmbOutputChannel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOutputChannel.FormattingEnabled = True
        resources.ApplyResources(Me.cmbOutputChannel, "cmbOutputChannel")
        Me.cmbOutputChannel.Name = "cmbOutputChannel"
        '
        'LabelEx14
        '
        resources.ApplyResources(Me.LabelEx14, "LabelEx14")
        Me.LabelEx14.Name = "LabelEx14"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'txtOutputDelay
        '
        resources.ApplyResources(Me.txtOutputDelay, "txtOutputDelay")
        Me.txtOutputDelay.Maximum = New Decimal(New Integer() {3600, 0, 0, 0})
        Me.txtOutputDelay.Name = "txtOutputDelay"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'chkOutputRetain
        '
        resources.ApplyResources(Me.chkOutputRetain, "chkOutputRetain")
        Me.chkOutputRetain.Name = "chkOutputRetain"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'chkOutputEnable
        '
        resources.ApplyResources(Me.chkOutputEnable, "chkOutputEnable")
        Me.chkOutputEnable.Name = "chkOutputEnable"
        '
        'pnlDigital
        '
        Me.pnlDigital.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlDigital.Controls.Add(Me.Label10)
        Me.pnlDigital.Controls.Add(Me.chkInverted)
        resources.ApplyResources(Me.pnlDigital, "pnlDigital")
        Me.pnlDigital.Name = "pnlDigital"
        '
        'pnlAnalog
        '
        Me.pnlAnalog.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlAnalog.Controls.Add(Me.Label5)
        Me.pnlAnalog.Controls.Add(Me.txtHigh)
        Me.pnlAnalog.Controls.Add(Me.txtLow)
        Me.pnlAnalog.Controls.Add(Me.txtLowLow)
        Me.pnlAnalog.Controls.Add(Me.Label1)
        Me.pnlAnalog.Controls.Add(Me.txtHighHigh)
        Me.pnlAnalog.Controls.Add(Me.Label2)
        Me.pnlAnalog.Controls.Add(Me.Label4)
        resources.ApplyResources(Me.pnlAnalog, "pnlAnalog")
        Me.pnlAnalog.Name = "pnlAnalog"
        '
        'dw
        '
        Me.dw.Table = Me.mDS.Channels
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LabelEx4)
        Me.GroupBox1.Controls.Add(Me.LabelEx3)
        Me.GroupBox1.Controls.Add(Me.cmbCanali)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.txtEspressione)
        Me.GroupBox1.Controls.Add(Me.btnAddFunzione)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'LabelEx4
        '
        resources.ApplyResources(Me.LabelEx4, "LabelEx4")
        Me.LabelEx4.Name = "LabelEx4"
        '
        'LabelEx3
        '
        resources.ApplyResources(Me.LabelEx3, "LabelEx3")
        Me.LabelEx3.Name = "LabelEx3"
        '
        'cmbCanali
        '
        Me.cmbCanali.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.cmbCanali.AllowColMove = False
        Me.cmbCanali.AllowSort = False
        resources.ApplyResources(Me.cmbCanali, "cmbCanali")
        Me.cmbCanali.CaptionHeight = 0
        Me.cmbCanali.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbCanali.ColumnCaptionHeight = 17
        Me.cmbCanali.ColumnFooterHeight = 17
        Me.cmbCanali.ColumnHeaders = False
        Me.cmbCanali.ColumnWidth = 100
        Me.cmbCanali.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
        Me.cmbCanali.DataSource = Me.dwReali
        Me.cmbCanali.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cmbCanali.DisplayMember = "Name"
        Me.cmbCanali.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cmbCanali.EditorFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbCanali.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbCanali.ExtendRightColumn = True
        Me.cmbCanali.FlatStyle = C1.Win.C1List.FlatModeEnum.Standard
        Me.cmbCanali.Images.Add(CType(resources.GetObject("cmbCanali.Images"), System.Drawing.Image))
        Me.cmbCanali.ItemHeight = 15
        Me.cmbCanali.LimitToList = True
        Me.cmbCanali.MatchEntryTimeout = CType(2000, Long)
        Me.cmbCanali.MaxDropDownItems = CType(16, Short)
        Me.cmbCanali.MaxLength = 32767
        Me.cmbCanali.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbCanali.Name = "cmbCanali"
        Me.cmbCanali.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbCanali.ValueMember = "Name"
        Me.cmbCanali.PropBag = resources.GetString("cmbCanali.PropBag")
        '
        'dwReali
        '
        Me.dwReali.Table = Me.mDS.Channels
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rbDigital)
        Me.GroupBox2.Controls.Add(Me.rbAnalog)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'rbDigital
        '
        resources.ApplyResources(Me.rbDigital, "rbDigital")
        Me.rbDigital.Name = "rbDigital"
        Me.rbDigital.TabStop = True
        Me.rbDigital.UseVisualStyleBackColor = True
        '
        'rbAnalog
        '
        resources.ApplyResources(Me.rbAnalog, "rbAnalog")
        Me.rbAnalog.Name = "rbAnalog"
        Me.rbAnalog.TabStop = True
        Me.rbAnalog.UseVisualStyleBackColor = True
        '
        'txtEspressione
        '
        resources.ApplyResources(Me.txtEspressione, "txtEspressione")
        Me.txtEspressione.Name = "txtEspressione"
        '
        'btnAddFunzione
        '
        resources.ApplyResources(Me.btnAddFunzione, "btnAddFunzione")
        Me.btnAddFunzione.Name = "btnAddFunzione"
        Me.btnAddFunzione.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.LabelEx7)
        Me.GroupBox3.Controls.Add(Me.cmbUdM)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'frmEditCanaleCalcolato
        '
        Me.AcceptButton = Me.btnOK
        resources.ApplyResources(Me, "$this")
        Me.CancelButton = Me.btnAnnulla
        Me.Controls.Add(Me.gbScalamento)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.gbAllarme)
        Me.Controls.Add(Me.txtDescrizione)
        Me.Controls.Add(Me.txtNome)
        Me.Controls.Add(Me.chkEnabled)
        Me.Controls.Add(Me.LabelEx6)
        Me.Controls.Add(Me.LabelEx2)
        Me.Controls.Add(Me.LabelEx1)
        Me.Controls.Add(Me.lblID)
        Me.Controls.Add(Me.btnAnnulla)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEditCanaleCalcolato"
        Me.ShowInTaskbar = False
        CType(Me.txtHighHigh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHigh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLowLow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtISTec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFSTec, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbScalamento.ResumeLayout(False)
        CType(Me.mDS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbUdM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsUdM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbAllarme.ResumeLayout(False)
        Me.pnlOutputAlarm.ResumeLayout(False)
        CType(Me.txtOutputDelay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDigital.ResumeLayout(False)
        Me.pnlAnalog.ResumeLayout(False)
        CType(Me.dw, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.cmbCanali, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dwReali, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Protected WithEvents btnOK As Button
    Protected WithEvents btnAnnulla As Button
    Friend WithEvents txtNome As Landador.Controlli.RegExTextBox2
    Friend WithEvents lblID As Label
    Friend WithEvents txtDescrizione As Landador.Controlli.RegExTextBox2
    Friend WithEvents LabelEx1 As Landador.Controlli.LabelEx
    Friend WithEvents LabelEx2 As Landador.Controlli.LabelEx
    Friend WithEvents LabelEx6 As Landador.Controlli.LabelEx
    Friend WithEvents chkEnabled As CheckBox
    Friend WithEvents LabelEx7 As Landador.Controlli.LabelEx
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents LabelEx12 As Landador.Controlli.LabelEx
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents chkAlarmEnabled As CheckBox
    Friend WithEvents txtLowLow As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents txtLow As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents txtHighHigh As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents txtHigh As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents txtISTec As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents txtFSTec As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents mDS As DataRec.DataRecDS
    Friend WithEvents cmbUdM As C1.Win.C1List.C1Combo
    Friend WithEvents Label10 As Label
    Friend WithEvents pnlDigital As Panel
    Friend WithEvents pnlAnalog As Panel
    Friend WithEvents chkInverted As CheckBox
    Friend WithEvents gbScalamento As GroupBox
    Friend WithEvents gbAllarme As GroupBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents txtEspressione As TextBox
    Friend WithEvents btnAddFunzione As Button
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents rbDigital As RadioButton
    Friend WithEvents rbAnalog As RadioButton
    Friend WithEvents cmbCanali As C1.Win.C1List.C1Combo
    Friend WithEvents dwReali As DataView
    Friend WithEvents LabelEx4 As Landador.Controlli.LabelEx
    Friend WithEvents LabelEx3 As Landador.Controlli.LabelEx
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents LabelEx13 As Landador.Controlli.LabelEx
    Friend WithEvents pnlOutputAlarm As Panel
    Friend WithEvents cmbOutputChannel As ComboBox
    Friend WithEvents LabelEx14 As Landador.Controlli.LabelEx
    Friend WithEvents Label12 As Label
    Friend WithEvents txtOutputDelay As NumericUpDown
    Friend WithEvents Label11 As Label
    Friend WithEvents chkOutputRetain As CheckBox
    Friend WithEvents Label6 As Label
    Friend WithEvents chkOutputEnable As CheckBox
    Friend WithEvents cmbTipoAllarme As ComboBox
    Friend WithEvents LabelEx15 As Landador.Controlli.LabelEx
    Friend WithEvents dw As DataView
    Friend WithEvents bsUdM As BindingSource
End Class
End Namespace
