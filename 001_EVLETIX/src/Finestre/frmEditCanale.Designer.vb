Namespace Finestre
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditCanale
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEditCanale))
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnAnnulla = New System.Windows.Forms.Button()
        Me.txtNome = New Landador.Controlli.RegExTextBox2()
        Me.txtDescrizione = New Landador.Controlli.RegExTextBox2()
        Me.lblNomeCanale = New System.Windows.Forms.Label()
        Me.lblDescrizione = New System.Windows.Forms.Label()
        Me.lblNumeroSlave = New System.Windows.Forms.Label()
        Me.lblNumeroSlaveLbl = New System.Windows.Forms.Label()
        Me.lblIndirizzoLbl = New System.Windows.Forms.Label()
        Me.lblIndirizzo = New System.Windows.Forms.Label()
        Me.lblBitLbl = New System.Windows.Forms.Label()
        Me.lblEnabled = New System.Windows.Forms.Label()
        Me.chkEnabled = New System.Windows.Forms.CheckBox()
        Me.lblDataTypeLbl = New System.Windows.Forms.Label()
        Me.lblRegisterTypeLbl = New System.Windows.Forms.Label()
        Me.btnSelezionaVariabile = New System.Windows.Forms.Button()
        Me.lblModuleNumberLbl = New System.Windows.Forms.Label()
        Me.lblModuleNumber = New System.Windows.Forms.Label()
        Me.lblVariableNumberLbl = New System.Windows.Forms.Label()
        Me.lblVariableNumber = New System.Windows.Forms.Label()
        Me.lblRegisterType = New System.Windows.Forms.Label()
        Me.lblDataType = New System.Windows.Forms.Label()
        Me.lblBit = New System.Windows.Forms.Label()
        Me.lblISTec = New System.Windows.Forms.Label()
        Me.lblFSTec = New System.Windows.Forms.Label()
        Me.lblISVar = New System.Windows.Forms.Label()
        Me.lblFSIng = New System.Windows.Forms.Label()
        Me.chkAlarmEnabled = New System.Windows.Forms.CheckBox()
        Me.txtHighHigh = New C1.Win.C1Input.C1NumericEdit()
        Me.txtHigh = New C1.Win.C1Input.C1NumericEdit()
        Me.txtLow = New C1.Win.C1Input.C1NumericEdit()
        Me.txtLowLow = New C1.Win.C1Input.C1NumericEdit()
        Me.lblAlto = New System.Windows.Forms.Label()
        Me.lblAltoAlto = New System.Windows.Forms.Label()
        Me.lblBassoBasso = New System.Windows.Forms.Label()
        Me.lblBasso = New System.Windows.Forms.Label()
        Me.lblAlarmEnable = New System.Windows.Forms.Label()
        Me.txtISIng = New C1.Win.C1Input.C1NumericEdit()
        Me.txtFSIng = New C1.Win.C1Input.C1NumericEdit()
        Me.txtISTec = New C1.Win.C1Input.C1NumericEdit()
        Me.txtFSTec = New C1.Win.C1Input.C1NumericEdit()
        Me.gbScalamento = New System.Windows.Forms.GroupBox()
        Me.btnGetScale = New System.Windows.Forms.Button()
        Me.chkScalaturaAbilitata = New System.Windows.Forms.CheckBox()
        Me.lblScalaturaEnabled = New System.Windows.Forms.Label()
        Me.lblAllarmeFronteDiscesa = New System.Windows.Forms.Label()
        Me.chkInverted = New System.Windows.Forms.CheckBox()
        Me.gbAllarme = New System.Windows.Forms.GroupBox()
        Me.lblScritturaAllSuCanale = New System.Windows.Forms.Label()
        Me.pnlOutputAlarm = New System.Windows.Forms.Panel()
        Me.cmbTipoAllarme = New System.Windows.Forms.ComboBox()
        Me.lblTipoAllarmeAna = New System.Windows.Forms.Label()
        Me.cmbOutputChannel = New System.Windows.Forms.ComboBox()
        Me.lblCanaleUscitaAllarme = New System.Windows.Forms.Label()
        Me.lblAlarmDelay = New System.Windows.Forms.Label()
        Me.txtOutputDelay = New System.Windows.Forms.NumericUpDown()
        Me.lblRetainOutput = New System.Windows.Forms.Label()
        Me.chkOutputRetain = New System.Windows.Forms.CheckBox()
        Me.lblScritturaAllEnabled = New System.Windows.Forms.Label()
        Me.chkOutputEnable = New System.Windows.Forms.CheckBox()
        Me.pnlDigital = New System.Windows.Forms.Panel()
        Me.pnlAnalog = New System.Windows.Forms.Panel()
        Me.gbVariable = New System.Windows.Forms.GroupBox()
        Me.cmbUdM = New C1.Win.C1List.C1Combo()
        Me.bsUdM = New System.Windows.Forms.BindingSource(Me.components)
        Me.mDS = New EVLETIX.DataRec.DataRecDS()
        Me.gbUdM = New System.Windows.Forms.GroupBox()
        Me.lblUdm = New System.Windows.Forms.Label()
        Me.lblID = New System.Windows.Forms.Label()
        CType(Me.txtHighHigh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHigh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLowLow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtISIng, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFSIng, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtISTec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFSTec, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbScalamento.SuspendLayout()
        Me.gbAllarme.SuspendLayout()
        Me.pnlOutputAlarm.SuspendLayout()
        CType(Me.txtOutputDelay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDigital.SuspendLayout()
        Me.pnlAnalog.SuspendLayout()
        Me.gbVariable.SuspendLayout()
        CType(Me.cmbUdM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsUdM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mDS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbUdM.SuspendLayout()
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
        Me.txtNome.RegExMsgType = Landador.RegularExpressions.[RegExp].Patterns.Alfanumerico
        Me.txtNome.RegExType = Landador.RegularExpressions.[RegExp].Patterns.Alfanumerico
        '
        'txtDescrizione
        '
        resources.ApplyResources(Me.txtDescrizione, "txtDescrizione")
        Me.txtDescrizione.Name = "txtDescrizione"
        Me.txtDescrizione.Pattern = "^(.{0,64})$"
        '
        'lblNomeCanale
        '
        resources.ApplyResources(Me.lblNomeCanale, "lblNomeCanale")
        Me.lblNomeCanale.Name = "lblNomeCanale"
        '
        'lblDescrizione
        '
        resources.ApplyResources(Me.lblDescrizione, "lblDescrizione")
        Me.lblDescrizione.Name = "lblDescrizione"
        '
        'lblNumeroSlave
        '
        resources.ApplyResources(Me.lblNumeroSlave, "lblNumeroSlave")
        Me.lblNumeroSlave.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNumeroSlave.Name = "lblNumeroSlave"
        '
        'lblNumeroSlaveLbl
        '
        resources.ApplyResources(Me.lblNumeroSlaveLbl, "lblNumeroSlaveLbl")
        Me.lblNumeroSlaveLbl.Name = "lblNumeroSlaveLbl"
        '
        'lblIndirizzoLbl
        '
        resources.ApplyResources(Me.lblIndirizzoLbl, "lblIndirizzoLbl")
        Me.lblIndirizzoLbl.Name = "lblIndirizzoLbl"
        '
        'lblIndirizzo
        '
        resources.ApplyResources(Me.lblIndirizzo, "lblIndirizzo")
        Me.lblIndirizzo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIndirizzo.Name = "lblIndirizzo"
        '
        'lblBitLbl
        '
        resources.ApplyResources(Me.lblBitLbl, "lblBitLbl")
        Me.lblBitLbl.Name = "lblBitLbl"
        '
        'lblEnabled
        '
        resources.ApplyResources(Me.lblEnabled, "lblEnabled")
        Me.lblEnabled.Name = "lblEnabled"
        '
        'chkEnabled
        '
        resources.ApplyResources(Me.chkEnabled, "chkEnabled")
        Me.chkEnabled.Name = "chkEnabled"
        '
        'lblDataTypeLbl
        '
        resources.ApplyResources(Me.lblDataTypeLbl, "lblDataTypeLbl")
        Me.lblDataTypeLbl.Name = "lblDataTypeLbl"
        '
        'lblRegisterTypeLbl
        '
        resources.ApplyResources(Me.lblRegisterTypeLbl, "lblRegisterTypeLbl")
        Me.lblRegisterTypeLbl.Name = "lblRegisterTypeLbl"
        '
        'btnSelezionaVariabile
        '
        resources.ApplyResources(Me.btnSelezionaVariabile, "btnSelezionaVariabile")
        Me.btnSelezionaVariabile.BackColor = System.Drawing.SystemColors.Control
        Me.btnSelezionaVariabile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSelezionaVariabile.Name = "btnSelezionaVariabile"
        Me.btnSelezionaVariabile.UseVisualStyleBackColor = False
        '
        'lblModuleNumberLbl
        '
        resources.ApplyResources(Me.lblModuleNumberLbl, "lblModuleNumberLbl")
        Me.lblModuleNumberLbl.Name = "lblModuleNumberLbl"
        '
        'lblModuleNumber
        '
        resources.ApplyResources(Me.lblModuleNumber, "lblModuleNumber")
        Me.lblModuleNumber.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblModuleNumber.Name = "lblModuleNumber"
        '
        'lblVariableNumberLbl
        '
        resources.ApplyResources(Me.lblVariableNumberLbl, "lblVariableNumberLbl")
        Me.lblVariableNumberLbl.Name = "lblVariableNumberLbl"
        '
        'lblVariableNumber
        '
        resources.ApplyResources(Me.lblVariableNumber, "lblVariableNumber")
        Me.lblVariableNumber.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVariableNumber.Name = "lblVariableNumber"
        '
        'lblRegisterType
        '
        resources.ApplyResources(Me.lblRegisterType, "lblRegisterType")
        Me.lblRegisterType.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRegisterType.Name = "lblRegisterType"
        '
        'lblDataType
        '
        resources.ApplyResources(Me.lblDataType, "lblDataType")
        Me.lblDataType.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDataType.Name = "lblDataType"
        '
        'lblBit
        '
        resources.ApplyResources(Me.lblBit, "lblBit")
        Me.lblBit.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBit.Name = "lblBit"
        '
        'lblISTec
        '
        resources.ApplyResources(Me.lblISTec, "lblISTec")
        Me.lblISTec.Name = "lblISTec"
        '
        'lblFSTec
        '
        resources.ApplyResources(Me.lblFSTec, "lblFSTec")
        Me.lblFSTec.Name = "lblFSTec"
        '
        'lblISVar
        '
        resources.ApplyResources(Me.lblISVar, "lblISVar")
        Me.lblISVar.Name = "lblISVar"
        '
        'lblFSIng
        '
        resources.ApplyResources(Me.lblFSIng, "lblFSIng")
        Me.lblFSIng.Name = "lblFSIng"
        '
        'chkAlarmEnabled
        '
        resources.ApplyResources(Me.chkAlarmEnabled, "chkAlarmEnabled")
        Me.chkAlarmEnabled.Name = "chkAlarmEnabled"
        '
        'txtHighHigh
        '
        resources.ApplyResources(Me.txtHighHigh, "txtHighHigh")
        '
        'txtHighHigh.Calculator
        '
        Me.txtHighHigh.Calculator.AccessibleDescription = resources.GetString("txtHighHigh.Calculator.AccessibleDescription")
        Me.txtHighHigh.Calculator.AccessibleName = resources.GetString("txtHighHigh.Calculator.AccessibleName")
        Me.txtHighHigh.Calculator.BackgroundImage = CType(resources.GetObject("txtHighHigh.Calculator.BackgroundImage"), System.Drawing.Image)
        Me.txtHighHigh.Calculator.BackgroundImageLayout = CType(resources.GetObject("txtHighHigh.Calculator.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.txtHighHigh.Calculator.ButtonFlatStyle = CType(resources.GetObject("txtHighHigh.Calculator.ButtonFlatStyle"), System.Windows.Forms.FlatStyle)
        Me.txtHighHigh.Calculator.DisplayFormat = resources.GetString("txtHighHigh.Calculator.DisplayFormat")
        Me.txtHighHigh.Calculator.Font = CType(resources.GetObject("txtHighHigh.Calculator.Font"), System.Drawing.Font)
        Me.txtHighHigh.Calculator.FormatOnClose = CType(resources.GetObject("txtHighHigh.Calculator.FormatOnClose"), Boolean)
        Me.txtHighHigh.Calculator.RightToLeft = CType(resources.GetObject("txtHighHigh.Calculator.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtHighHigh.Calculator.StoredFormat = resources.GetString("txtHighHigh.Calculator.StoredFormat")
        Me.txtHighHigh.Calculator.UIStrings.Content = CType(resources.GetObject("txtHighHigh.Calculator.UIStrings.Content"), String())
        Me.txtHighHigh.DisplayFormat.Inherit = CType(resources.GetObject("txtHighHigh.DisplayFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.txtHighHigh.DropDownFormClassName = "EVLETIX.Finestre.KeyPadDropDown"
        Me.txtHighHigh.EditFormat.Inherit = CType(resources.GetObject("txtHighHigh.EditFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.txtHighHigh.ErrorInfo.BeepOnError = CType(resources.GetObject("txtHighHigh.ErrorInfo.BeepOnError"), Boolean)
        Me.txtHighHigh.ErrorInfo.ErrorMessage = resources.GetString("txtHighHigh.ErrorInfo.ErrorMessage")
        Me.txtHighHigh.ErrorInfo.ErrorMessageCaption = resources.GetString("txtHighHigh.ErrorInfo.ErrorMessageCaption")
        Me.txtHighHigh.ErrorInfo.ShowErrorMessage = CType(resources.GetObject("txtHighHigh.ErrorInfo.ShowErrorMessage"), Boolean)
        Me.txtHighHigh.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.txtHighHigh.MaskInfo.AutoTabWhenFilled = CType(resources.GetObject("txtHighHigh.MaskInfo.AutoTabWhenFilled"), Boolean)
        Me.txtHighHigh.MaskInfo.CopyWithLiterals = CType(resources.GetObject("txtHighHigh.MaskInfo.CopyWithLiterals"), Boolean)
        Me.txtHighHigh.MaskInfo.Inherit = CType(resources.GetObject("txtHighHigh.MaskInfo.Inherit"), C1.Win.C1Input.MaskInfoInheritFlags)
        Me.txtHighHigh.MaskInfo.PromptChar = CType(resources.GetObject("txtHighHigh.MaskInfo.PromptChar"), Char)
        Me.txtHighHigh.MaskInfo.ShowLiterals = CType(resources.GetObject("txtHighHigh.MaskInfo.ShowLiterals"), C1.Win.C1Input.ShowLiteralsEnum)
        Me.txtHighHigh.MaskInfo.StoredEmptyChar = CType(resources.GetObject("txtHighHigh.MaskInfo.StoredEmptyChar"), Char)
        Me.txtHighHigh.Name = "txtHighHigh"
        Me.txtHighHigh.ParseInfo.Inherit = CType(resources.GetObject("txtHighHigh.ParseInfo.Inherit"), C1.Win.C1Input.ParseInfoInheritFlags)
        Me.txtHighHigh.ParseInfo.NumberStyle = CType(resources.GetObject("txtHighHigh.ParseInfo.NumberStyle"), C1.Win.C1Input.NumberStyleFlags)
        Me.txtHighHigh.PostValidation.Inherit = CType(resources.GetObject("txtHighHigh.PostValidation.Inherit"), C1.Win.C1Input.PostValidationInheritFlags)
        Me.txtHighHigh.PostValidation.Validation = CType(resources.GetObject("txtHighHigh.PostValidation.Validation"), C1.Win.C1Input.PostValidationTypeEnum)
        Me.txtHighHigh.PreValidation.Inherit = CType(resources.GetObject("txtHighHigh.PreValidation.Inherit"), C1.Win.C1Input.PreValidationInheritFlags)
        Me.txtHighHigh.PreValidation.ItemSeparator = resources.GetString("txtHighHigh.PreValidation.ItemSeparator")
        Me.txtHighHigh.PreValidation.PatternString = resources.GetString("txtHighHigh.PreValidation.PatternString")
        Me.txtHighHigh.PreValidation.RegexOptions = CType(resources.GetObject("txtHighHigh.PreValidation.RegexOptions"), C1.Win.C1Input.RegexOptionFlags)
        Me.txtHighHigh.PreValidation.Validation = CType(resources.GetObject("txtHighHigh.PreValidation.Validation"), C1.Win.C1Input.PreValidationTypeEnum)
        '
        'txtHigh
        '
        resources.ApplyResources(Me.txtHigh, "txtHigh")
        '
        'txtHigh.Calculator
        '
        Me.txtHigh.Calculator.AccessibleDescription = resources.GetString("txtHigh.Calculator.AccessibleDescription")
        Me.txtHigh.Calculator.AccessibleName = resources.GetString("txtHigh.Calculator.AccessibleName")
        Me.txtHigh.Calculator.BackgroundImage = CType(resources.GetObject("txtHigh.Calculator.BackgroundImage"), System.Drawing.Image)
        Me.txtHigh.Calculator.BackgroundImageLayout = CType(resources.GetObject("txtHigh.Calculator.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.txtHigh.Calculator.ButtonFlatStyle = CType(resources.GetObject("txtHigh.Calculator.ButtonFlatStyle"), System.Windows.Forms.FlatStyle)
        Me.txtHigh.Calculator.DisplayFormat = resources.GetString("txtHigh.Calculator.DisplayFormat")
        Me.txtHigh.Calculator.Font = CType(resources.GetObject("txtHigh.Calculator.Font"), System.Drawing.Font)
        Me.txtHigh.Calculator.FormatOnClose = CType(resources.GetObject("txtHigh.Calculator.FormatOnClose"), Boolean)
        Me.txtHigh.Calculator.RightToLeft = CType(resources.GetObject("txtHigh.Calculator.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtHigh.Calculator.StoredFormat = resources.GetString("txtHigh.Calculator.StoredFormat")
        Me.txtHigh.Calculator.UIStrings.Content = CType(resources.GetObject("txtHigh.Calculator.UIStrings.Content"), String())
        Me.txtHigh.DisplayFormat.Inherit = CType(resources.GetObject("txtHigh.DisplayFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.txtHigh.DropDownFormClassName = "EVLETIX.Finestre.KeyPadDropDown"
        Me.txtHigh.EditFormat.Inherit = CType(resources.GetObject("txtHigh.EditFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.txtHigh.ErrorInfo.BeepOnError = CType(resources.GetObject("txtHigh.ErrorInfo.BeepOnError"), Boolean)
        Me.txtHigh.ErrorInfo.ErrorMessage = resources.GetString("txtHigh.ErrorInfo.ErrorMessage")
        Me.txtHigh.ErrorInfo.ErrorMessageCaption = resources.GetString("txtHigh.ErrorInfo.ErrorMessageCaption")
        Me.txtHigh.ErrorInfo.ShowErrorMessage = CType(resources.GetObject("txtHigh.ErrorInfo.ShowErrorMessage"), Boolean)
        Me.txtHigh.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.txtHigh.MaskInfo.AutoTabWhenFilled = CType(resources.GetObject("txtHigh.MaskInfo.AutoTabWhenFilled"), Boolean)
        Me.txtHigh.MaskInfo.CopyWithLiterals = CType(resources.GetObject("txtHigh.MaskInfo.CopyWithLiterals"), Boolean)
        Me.txtHigh.MaskInfo.Inherit = CType(resources.GetObject("txtHigh.MaskInfo.Inherit"), C1.Win.C1Input.MaskInfoInheritFlags)
        Me.txtHigh.MaskInfo.PromptChar = CType(resources.GetObject("txtHigh.MaskInfo.PromptChar"), Char)
        Me.txtHigh.MaskInfo.ShowLiterals = CType(resources.GetObject("txtHigh.MaskInfo.ShowLiterals"), C1.Win.C1Input.ShowLiteralsEnum)
        Me.txtHigh.MaskInfo.StoredEmptyChar = CType(resources.GetObject("txtHigh.MaskInfo.StoredEmptyChar"), Char)
        Me.txtHigh.Name = "txtHigh"
        Me.txtHigh.ParseInfo.Inherit = CType(resources.GetObject("txtHigh.ParseInfo.Inherit"), C1.Win.C1Input.ParseInfoInheritFlags)
        Me.txtHigh.ParseInfo.NumberStyle = CType(resources.GetObject("txtHigh.ParseInfo.NumberStyle"), C1.Win.C1Input.NumberStyleFlags)
        Me.txtHigh.PostValidation.Inherit = CType(resources.GetObject("txtHigh.PostValidation.Inherit"), C1.Win.C1Input.PostValidationInheritFlags)
        Me.txtHigh.PostValidation.Validation = CType(resources.GetObject("txtHigh.PostValidation.Validation"), C1.Win.C1Input.PostValidationTypeEnum)
        Me.txtHigh.PreValidation.Inherit = CType(resources.GetObject("txtHigh.PreValidation.Inherit"), C1.Win.C1Input.PreValidationInheritFlags)
        Me.txtHigh.PreValidation.ItemSeparator = resources.GetString("txtHigh.PreValidation.ItemSeparator")
        Me.txtHigh.PreValidation.PatternString = resources.GetString("txtHigh.PreValidation.PatternString")
        Me.txtHigh.PreValidation.RegexOptions = CType(resources.GetObject("txtHigh.PreValidation.RegexOptions"), C1.Win.C1Input.RegexOptionFlags)
        Me.txtHigh.PreValidation.Validation = CType(resources.GetObject("txtHigh.PreValidation.Validation"), C1.Win.C1Input.PreValidationTypeEnum)
        '
        'txtLow
        '
        resources.ApplyResources(Me.txtLow, "txtLow")
        '
        'txtLow.Calculator
        '
        Me.txtLow.Calculator.AccessibleDescription = resources.GetString("txtLow.Calculator.AccessibleDescription")
        Me.txtLow.Calculator.AccessibleName = resources.GetString("txtLow.Calculator.AccessibleName")
        Me.txtLow.Calculator.BackgroundImage = CType(resources.GetObject("txtLow.Calculator.BackgroundImage"), System.Drawing.Image)
        Me.txtLow.Calculator.BackgroundImageLayout = CType(resources.GetObject("txtLow.Calculator.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.txtLow.Calculator.ButtonFlatStyle = CType(resources.GetObject("txtLow.Calculator.ButtonFlatStyle"), System.Windows.Forms.FlatStyle)
        Me.txtLow.Calculator.DisplayFormat = resources.GetString("txtLow.Calculator.DisplayFormat")
        Me.txtLow.Calculator.Font = CType(resources.GetObject("txtLow.Calculator.Font"), System.Drawing.Font)
        Me.txtLow.Calculator.FormatOnClose = CType(resources.GetObject("txtLow.Calculator.FormatOnClose"), Boolean)
        Me.txtLow.Calculator.RightToLeft = CType(resources.GetObject("txtLow.Calculator.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtLow.Calculator.StoredFormat = resources.GetString("txtLow.Calculator.StoredFormat")
        Me.txtLow.Calculator.UIStrings.Content = CType(resources.GetObject("txtLow.Calculator.UIStrings.Content"), String())
        Me.txtLow.DisplayFormat.Inherit = CType(resources.GetObject("txtLow.DisplayFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.txtLow.DropDownFormClassName = "EVLETIX.Finestre.KeyPadDropDown"
        Me.txtLow.EditFormat.Inherit = CType(resources.GetObject("txtLow.EditFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.txtLow.ErrorInfo.BeepOnError = CType(resources.GetObject("txtLow.ErrorInfo.BeepOnError"), Boolean)
        Me.txtLow.ErrorInfo.ErrorMessage = resources.GetString("txtLow.ErrorInfo.ErrorMessage")
        Me.txtLow.ErrorInfo.ErrorMessageCaption = resources.GetString("txtLow.ErrorInfo.ErrorMessageCaption")
        Me.txtLow.ErrorInfo.ShowErrorMessage = CType(resources.GetObject("txtLow.ErrorInfo.ShowErrorMessage"), Boolean)
        Me.txtLow.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.txtLow.MaskInfo.AutoTabWhenFilled = CType(resources.GetObject("txtLow.MaskInfo.AutoTabWhenFilled"), Boolean)
        Me.txtLow.MaskInfo.CopyWithLiterals = CType(resources.GetObject("txtLow.MaskInfo.CopyWithLiterals"), Boolean)
        Me.txtLow.MaskInfo.Inherit = CType(resources.GetObject("txtLow.MaskInfo.Inherit"), C1.Win.C1Input.MaskInfoInheritFlags)
        Me.txtLow.MaskInfo.PromptChar = CType(resources.GetObject("txtLow.MaskInfo.PromptChar"), Char)
        Me.txtLow.MaskInfo.ShowLiterals = CType(resources.GetObject("txtLow.MaskInfo.ShowLiterals"), C1.Win.C1Input.ShowLiteralsEnum)
        Me.txtLow.MaskInfo.StoredEmptyChar = CType(resources.GetObject("txtLow.MaskInfo.StoredEmptyChar"), Char)
        Me.txtLow.Name = "txtLow"
        Me.txtLow.ParseInfo.Inherit = CType(resources.GetObject("txtLow.ParseInfo.Inherit"), C1.Win.C1Input.ParseInfoInheritFlags)
        Me.txtLow.ParseInfo.NumberStyle = CType(resources.GetObject("txtLow.ParseInfo.NumberStyle"), C1.Win.C1Input.NumberStyleFlags)
        Me.txtLow.PostValidation.Inherit = CType(resources.GetObject("txtLow.PostValidation.Inherit"), C1.Win.C1Input.PostValidationInheritFlags)
        Me.txtLow.PostValidation.Validation = CType(resources.GetObject("txtLow.PostValidation.Validation"), C1.Win.C1Input.PostValidationTypeEnum)
        Me.txtLow.PreValidation.Inherit = CType(resources.GetObject("txtLow.PreValidation.Inherit"), C1.Win.C1Input.PreValidationInheritFlags)
        Me.txtLow.PreValidation.ItemSeparator = resources.GetString("txtLow.PreValidation.ItemSeparator")
        Me.txtLow.PreValidation.PatternString = resources.GetString("txtLow.PreValidation.PatternString")
        Me.txtLow.PreValidation.RegexOptions = CType(resources.GetObject("txtLow.PreValidation.RegexOptions"), C1.Win.C1Input.RegexOptionFlags)
        Me.txtLow.PreValidation.Validation = CType(resources.GetObject("txtLow.PreValidation.Validation"), C1.Win.C1Input.PreValidationTypeEnum)
        '
        'txtLowLow
        '
        resources.ApplyResources(Me.txtLowLow, "txtLowLow")
        '
        'txtLowLow.Calculator
        '
        Me.txtLowLow.Calculator.AccessibleDescription = resources.GetString("txtLowLow.Calculator.AccessibleDescription")
        Me.txtLowLow.Calculator.AccessibleName = resources.GetString("txtLowLow.Calculator.AccessibleName")
        Me.txtLowLow.Calculator.BackgroundImage = CType(resources.GetObject("txtLowLow.Calculator.BackgroundImage"), System.Drawing.Image)
        Me.txtLowLow.Calculator.BackgroundImageLayout = CType(resources.GetObject("txtLowLow.Calculator.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.txtLowLow.Calculator.ButtonFlatStyle = CType(resources.GetObject("txtLowLow.Calculator.ButtonFlatStyle"), System.Windows.Forms.FlatStyle)
        Me.txtLowLow.Calculator.DisplayFormat = resources.GetString("txtLowLow.Calculator.DisplayFormat")
        Me.txtLowLow.Calculator.Font = CType(resources.GetObject("txtLowLow.Calculator.Font"), System.Drawing.Font)
        Me.txtLowLow.Calculator.FormatOnClose = CType(resources.GetObject("txtLowLow.Calculator.FormatOnClose"), Boolean)
        Me.txtLowLow.Calculator.RightToLeft = CType(resources.GetObject("txtLowLow.Calculator.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtLowLow.Calculator.StoredFormat = resources.GetString("txtLowLow.Calculator.StoredFormat")
        Me.txtLowLow.Calculator.UIStrings.Content = CType(resources.GetObject("txtLowLow.Calculator.UIStrings.Content"), String())
        Me.txtLowLow.DisplayFormat.Inherit = CType(resources.GetObject("txtLowLow.DisplayFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.txtLowLow.DropDownFormClassName = "EVLETIX.Finestre.KeyPadDropDown"
        Me.txtLowLow.EditFormat.Inherit = CType(resources.GetObject("txtLowLow.EditFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.txtLowLow.ErrorInfo.BeepOnError = CType(resources.GetObject("txtLowLow.ErrorInfo.BeepOnError"), Boolean)
        Me.txtLowLow.ErrorInfo.ErrorMessage = resources.GetString("txtLowLow.ErrorInfo.ErrorMessage")
        Me.txtLowLow.ErrorInfo.ErrorMessageCaption = resources.GetString("txtLowLow.ErrorInfo.ErrorMessageCaption")
        Me.txtLowLow.ErrorInfo.ShowErrorMessage = CType(resources.GetObject("txtLowLow.ErrorInfo.ShowErrorMessage"), Boolean)
        Me.txtLowLow.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.txtLowLow.MaskInfo.AutoTabWhenFilled = CType(resources.GetObject("txtLowLow.MaskInfo.AutoTabWhenFilled"), Boolean)
        Me.txtLowLow.MaskInfo.CopyWithLiterals = CType(resources.GetObject("txtLowLow.MaskInfo.CopyWithLiterals"), Boolean)
        Me.txtLowLow.MaskInfo.Inherit = CType(resources.GetObject("txtLowLow.MaskInfo.Inherit"), C1.Win.C1Input.MaskInfoInheritFlags)
        Me.txtLowLow.MaskInfo.PromptChar = CType(resources.GetObject("txtLowLow.MaskInfo.PromptChar"), Char)
        Me.txtLowLow.MaskInfo.ShowLiterals = CType(resources.GetObject("txtLowLow.MaskInfo.ShowLiterals"), C1.Win.C1Input.ShowLiteralsEnum)
        Me.txtLowLow.MaskInfo.StoredEmptyChar = CType(resources.GetObject("txtLowLow.MaskInfo.StoredEmptyChar"), Char)
        Me.txtLowLow.Name = "txtLowLow"
        Me.txtLowLow.ParseInfo.Inherit = CType(resources.GetObject("txtLowLow.ParseInfo.Inherit"), C1.Win.C1Input.ParseInfoInheritFlags)
        Me.txtLowLow.ParseInfo.NumberStyle = CType(resources.GetObject("txtLowLow.ParseInfo.NumberStyle"), C1.Win.C1Input.NumberStyleFlags)
        Me.txtLowLow.PostValidation.Inherit = CType(resources.GetObject("txtLowLow.PostValidation.Inherit"), C1.Win.C1Input.PostValidationInheritFlags)
        Me.txtLowLow.PostValidation.Validation = CType(resources.GetObject("txtLowLow.PostValidation.Validation"), C1.Win.C1Input.PostValidationTypeEnum)
        Me.txtLowLow.PreValidation.Inherit = CType(resources.GetObject("txtLowLow.PreValidation.Inherit"), C1.Win.C1Input.PreValidationInheritFlags)
        Me.txtLowLow.PreValidation.ItemSeparator = resources.GetString("txtLowLow.PreValidation.ItemSeparator")
        Me.txtLowLow.PreValidation.PatternString = resources.GetString("txtLowLow.PreValidation.PatternString")
        Me.txtLowLow.PreValidation.RegexOptions = CType(resources.GetObject("txtLowLow.PreValidation.RegexOptions"), C1.Win.C1Input.RegexOptionFlags)
        Me.txtLowLow.PreValidation.Validation = CType(resources.GetObject("txtLowLow.PreValidation.Validation"), C1.Win.C1Input.PreValidationTypeEnum)
        '
        'lblAlto
        '
        resources.ApplyResources(Me.lblAlto, "lblAlto")
        Me.lblAlto.Name = "lblAlto"
        '
        'lblAltoAlto
        '
        resources.ApplyResources(Me.lblAltoAlto, "lblAltoAlto")
        Me.lblAltoAlto.Name = "lblAltoAlto"
        '
        'lblBassoBasso
        '
        resources.ApplyResources(Me.lblBassoBasso, "lblBassoBasso")
        Me.lblBassoBasso.Name = "lblBassoBasso"
        '
        'lblBasso
        '
        resources.ApplyResources(Me.lblBasso, "lblBasso")
        Me.lblBasso.Name = "lblBasso"
        '
        'lblAlarmEnable
        '
        resources.ApplyResources(Me.lblAlarmEnable, "lblAlarmEnable")
        Me.lblAlarmEnable.Name = "lblAlarmEnable"
        '
        'txtISIng
        '
        resources.ApplyResources(Me.txtISIng, "txtISIng")
        '
        'txtISIng.Calculator
        '
        Me.txtISIng.Calculator.AccessibleDescription = resources.GetString("txtISIng.Calculator.AccessibleDescription")
        Me.txtISIng.Calculator.AccessibleName = resources.GetString("txtISIng.Calculator.AccessibleName")
        Me.txtISIng.Calculator.BackgroundImage = CType(resources.GetObject("txtISIng.Calculator.BackgroundImage"), System.Drawing.Image)
        Me.txtISIng.Calculator.BackgroundImageLayout = CType(resources.GetObject("txtISIng.Calculator.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.txtISIng.Calculator.ButtonFlatStyle = CType(resources.GetObject("txtISIng.Calculator.ButtonFlatStyle"), System.Windows.Forms.FlatStyle)
        Me.txtISIng.Calculator.DisplayFormat = resources.GetString("txtISIng.Calculator.DisplayFormat")
        Me.txtISIng.Calculator.Font = CType(resources.GetObject("txtISIng.Calculator.Font"), System.Drawing.Font)
        Me.txtISIng.Calculator.FormatOnClose = CType(resources.GetObject("txtISIng.Calculator.FormatOnClose"), Boolean)
        Me.txtISIng.Calculator.RightToLeft = CType(resources.GetObject("txtISIng.Calculator.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtISIng.Calculator.StoredFormat = resources.GetString("txtISIng.Calculator.StoredFormat")
        Me.txtISIng.Calculator.UIStrings.Content = CType(resources.GetObject("txtISIng.Calculator.UIStrings.Content"), String())
        Me.txtISIng.DisplayFormat.Inherit = CType(resources.GetObject("txtISIng.DisplayFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.txtISIng.DropDownFormClassName = "EVLETIX.Finestre.KeyPadDropDown"
        Me.txtISIng.EditFormat.Inherit = CType(resources.GetObject("txtISIng.EditFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.txtISIng.ErrorInfo.BeepOnError = CType(resources.GetObject("txtISIng.ErrorInfo.BeepOnError"), Boolean)
        Me.txtISIng.ErrorInfo.ErrorMessage = resources.GetString("txtISIng.ErrorInfo.ErrorMessage")
        Me.txtISIng.ErrorInfo.ErrorMessageCaption = resources.GetString("txtISIng.ErrorInfo.ErrorMessageCaption")
        Me.txtISIng.ErrorInfo.ShowErrorMessage = CType(resources.GetObject("txtISIng.ErrorInfo.ShowErrorMessage"), Boolean)
        Me.txtISIng.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.txtISIng.MaskInfo.AutoTabWhenFilled = CType(resources.GetObject("txtISIng.MaskInfo.AutoTabWhenFilled"), Boolean)
        Me.txtISIng.MaskInfo.CopyWithLiterals = CType(resources.GetObject("txtISIng.MaskInfo.CopyWithLiterals"), Boolean)
        Me.txtISIng.MaskInfo.Inherit = CType(resources.GetObject("txtISIng.MaskInfo.Inherit"), C1.Win.C1Input.MaskInfoInheritFlags)
        Me.txtISIng.MaskInfo.PromptChar = CType(resources.GetObject("txtISIng.MaskInfo.PromptChar"), Char)
        Me.txtISIng.MaskInfo.ShowLiterals = CType(resources.GetObject("txtISIng.MaskInfo.ShowLiterals"), C1.Win.C1Input.ShowLiteralsEnum)
        Me.txtISIng.MaskInfo.StoredEmptyChar = CType(resources.GetObject("txtISIng.MaskInfo.StoredEmptyChar"), Char)
        Me.txtISIng.Name = "txtISIng"
        Me.txtISIng.ParseInfo.Inherit = CType(resources.GetObject("txtISIng.ParseInfo.Inherit"), C1.Win.C1Input.ParseInfoInheritFlags)
        Me.txtISIng.ParseInfo.NumberStyle = CType(resources.GetObject("txtISIng.ParseInfo.NumberStyle"), C1.Win.C1Input.NumberStyleFlags)
        Me.txtISIng.PostValidation.Inherit = CType(resources.GetObject("txtISIng.PostValidation.Inherit"), C1.Win.C1Input.PostValidationInheritFlags)
        Me.txtISIng.PostValidation.Validation = CType(resources.GetObject("txtISIng.PostValidation.Validation"), C1.Win.C1Input.PostValidationTypeEnum)
        Me.txtISIng.PreValidation.Inherit = CType(resources.GetObject("txtISIng.PreValidation.Inherit"), C1.Win.C1Input.PreValidationInheritFlags)
        Me.txtISIng.PreValidation.ItemSeparator = resources.GetString("txtISIng.PreValidation.ItemSeparator")
        Me.txtISIng.PreValidation.PatternString = resources.GetString("txtISIng.PreValidation.PatternString")
        Me.txtISIng.PreValidation.RegexOptions = CType(resources.GetObject("txtISIng.PreValidation.RegexOptions"), C1.Win.C1Input.RegexOptionFlags)
        Me.txtISIng.PreValidation.Validation = CType(resources.GetObject("txtISIng.PreValidation.Validation"), C1.Win.C1Input.PreValidationTypeEnum)
        '
        'txtFSIng
        '
        resources.ApplyResources(Me.txtFSIng, "txtFSIng")
        '
        'txtFSIng.Calculator
        '
        Me.txtFSIng.Calculator.AccessibleDescription = resources.GetString("txtFSIng.Calculator.AccessibleDescription")
        Me.txtFSIng.Calculator.AccessibleName = resources.GetString("txtFSIng.Calculator.AccessibleName")
        Me.txtFSIng.Calculator.BackgroundImage = CType(resources.GetObject("txtFSIng.Calculator.BackgroundImage"), System.Drawing.Image)
        Me.txtFSIng.Calculator.BackgroundImageLayout = CType(resources.GetObject("txtFSIng.Calculator.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.txtFSIng.Calculator.ButtonFlatStyle = CType(resources.GetObject("txtFSIng.Calculator.ButtonFlatStyle"), System.Windows.Forms.FlatStyle)
        Me.txtFSIng.Calculator.DisplayFormat = resources.GetString("txtFSIng.Calculator.DisplayFormat")
        Me.txtFSIng.Calculator.Font = CType(resources.GetObject("txtFSIng.Calculator.Font"), System.Drawing.Font)
        Me.txtFSIng.Calculator.FormatOnClose = CType(resources.GetObject("txtFSIng.Calculator.FormatOnClose"), Boolean)
        Me.txtFSIng.Calculator.RightToLeft = CType(resources.GetObject("txtFSIng.Calculator.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtFSIng.Calculator.StoredFormat = resources.GetString("txtFSIng.Calculator.StoredFormat")
        Me.txtFSIng.Calculator.UIStrings.Content = CType(resources.GetObject("txtFSIng.Calculator.UIStrings.Content"), String())
        Me.txtFSIng.DisplayFormat.Inherit = CType(resources.GetObject("txtFSIng.DisplayFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.txtFSIng.DropDownFormClassName = "EVLETIX.Finestre.KeyPadDropDown"
        Me.txtFSIng.EditFormat.Inherit = CType(resources.GetObject("txtFSIng.EditFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.txtFSIng.ErrorInfo.BeepOnError = CType(resources.GetObject("txtFSIng.ErrorInfo.BeepOnError"), Boolean)
        Me.txtFSIng.ErrorInfo.ErrorMessage = resources.GetString("txtFSIng.ErrorInfo.ErrorMessage")
        Me.txtFSIng.ErrorInfo.ErrorMessageCaption = resources.GetString("txtFSIng.ErrorInfo.ErrorMessageCaption")
        Me.txtFSIng.ErrorInfo.ShowErrorMessage = CType(resources.GetObject("txtFSIng.ErrorInfo.ShowErrorMessage"), Boolean)
        Me.txtFSIng.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.txtFSIng.MaskInfo.AutoTabWhenFilled = CType(resources.GetObject("txtFSIng.MaskInfo.AutoTabWhenFilled"), Boolean)
        Me.txtFSIng.MaskInfo.CopyWithLiterals = CType(resources.GetObject("txtFSIng.MaskInfo.CopyWithLiterals"), Boolean)
        Me.txtFSIng.MaskInfo.Inherit = CType(resources.GetObject("txtFSIng.MaskInfo.Inherit"), C1.Win.C1Input.MaskInfoInheritFlags)
        Me.txtFSIng.MaskInfo.PromptChar = CType(resources.GetObject("txtFSIng.MaskInfo.PromptChar"), Char)
        Me.txtFSIng.MaskInfo.ShowLiterals = CType(resources.GetObject("txtFSIng.MaskInfo.ShowLiterals"), C1.Win.C1Input.ShowLiteralsEnum)
        Me.txtFSIng.MaskInfo.StoredEmptyChar = CType(resources.GetObject("txtFSIng.MaskInfo.StoredEmptyChar"), Char)
        Me.txtFSIng.Name = "txtFSIng"
        Me.txtFSIng.ParseInfo.Inherit = CType(resources.GetObject("txtFSIng.ParseInfo.Inherit"), C1.Win.C1Input.ParseInfoInheritFlags)
        Me.txtFSIng.ParseInfo.NumberStyle = CType(resources.GetObject("txtFSIng.ParseInfo.NumberStyle"), C1.Win.C1Input.NumberStyleFlags)
        Me.txtFSIng.PostValidation.Inherit = CType(resources.GetObject("txtFSIng.PostValidation.Inherit"), C1.Win.C1Input.PostValidationInheritFlags)
        Me.txtFSIng.PostValidation.Validation = CType(resources.GetObject("txtFSIng.PostValidation.Validation"), C1.Win.C1Input.PostValidationTypeEnum)
        Me.txtFSIng.PreValidation.Inherit = CType(resources.GetObject("txtFSIng.PreValidation.Inherit"), C1.Win.C1Input.PreValidationInheritFlags)
        Me.txtFSIng.PreValidation.ItemSeparator = resources.GetString("txtFSIng.PreValidation.ItemSeparator")
        Me.txtFSIng.PreValidation.PatternString = resources.GetString("txtFSIng.PreValidation.PatternString")
        Me.txtFSIng.PreValidation.RegexOptions = CType(resources.GetObject("txtFSIng.PreValidation.RegexOptions"), C1.Win.C1Input.RegexOptionFlags)
        Me.txtFSIng.PreValidation.Validation = CType(resources.GetObject("txtFSIng.PreValidation.Validation"), C1.Win.C1Input.PreValidationTypeEnum)
        '
        'txtISTec
        '
        resources.ApplyResources(Me.txtISTec, "txtISTec")
        '
        'txtISTec.Calculator
        '
        Me.txtISTec.Calculator.AccessibleDescription = resources.GetString("txtISTec.Calculator.AccessibleDescription")
        Me.txtISTec.Calculator.AccessibleName = resources.GetString("txtISTec.Calculator.AccessibleName")
        Me.txtISTec.Calculator.BackgroundImage = CType(resources.GetObject("txtISTec.Calculator.BackgroundImage"), System.Drawing.Image)
        Me.txtISTec.Calculator.BackgroundImageLayout = CType(resources.GetObject("txtISTec.Calculator.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.txtISTec.Calculator.ButtonFlatStyle = CType(resources.GetObject("txtISTec.Calculator.ButtonFlatStyle"), System.Windows.Forms.FlatStyle)
        Me.txtISTec.Calculator.DisplayFormat = resources.GetString("txtISTec.Calculator.DisplayFormat")
        Me.txtISTec.Calculator.Font = CType(resources.GetObject("txtISTec.Calculator.Font"), System.Drawing.Font)
        Me.txtISTec.Calculator.FormatOnClose = CType(resources.GetObject("txtISTec.Calculator.FormatOnClose"), Boolean)
        Me.txtISTec.Calculator.RightToLeft = CType(resources.GetObject("txtISTec.Calculator.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtISTec.Calculator.StoredFormat = resources.GetString("txtISTec.Calculator.StoredFormat")
        Me.txtISTec.Calculator.UIStrings.Content = CType(resources.GetObject("txtISTec.Calculator.UIStrings.Content"), String())
        Me.txtISTec.DisplayFormat.Inherit = CType(resources.GetObject("txtISTec.DisplayFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.txtISTec.DropDownFormClassName = "EVLETIX.Finestre.KeyPadDropDown"
        Me.txtISTec.EditFormat.Inherit = CType(resources.GetObject("txtISTec.EditFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.txtISTec.ErrorInfo.BeepOnError = CType(resources.GetObject("txtISTec.ErrorInfo.BeepOnError"), Boolean)
        Me.txtISTec.ErrorInfo.ErrorMessage = resources.GetString("txtISTec.ErrorInfo.ErrorMessage")
        Me.txtISTec.ErrorInfo.ErrorMessageCaption = resources.GetString("txtISTec.ErrorInfo.ErrorMessageCaption")
        Me.txtISTec.ErrorInfo.ShowErrorMessage = CType(resources.GetObject("txtISTec.ErrorInfo.ShowErrorMessage"), Boolean)
        Me.txtISTec.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.txtISTec.MaskInfo.AutoTabWhenFilled = CType(resources.GetObject("txtISTec.MaskInfo.AutoTabWhenFilled"), Boolean)
        Me.txtISTec.MaskInfo.CopyWithLiterals = CType(resources.GetObject("txtISTec.MaskInfo.CopyWithLiterals"), Boolean)
        Me.txtISTec.MaskInfo.Inherit = CType(resources.GetObject("txtISTec.MaskInfo.Inherit"), C1.Win.C1Input.MaskInfoInheritFlags)
        Me.txtISTec.MaskInfo.PromptChar = CType(resources.GetObject("txtISTec.MaskInfo.PromptChar"), Char)
        Me.txtISTec.MaskInfo.ShowLiterals = CType(resources.GetObject("txtISTec.MaskInfo.ShowLiterals"), C1.Win.C1Input.ShowLiteralsEnum)
        Me.txtISTec.MaskInfo.StoredEmptyChar = CType(resources.GetObject("txtISTec.MaskInfo.StoredEmptyChar"), Char)
        Me.txtISTec.Name = "txtISTec"
        Me.txtISTec.ParseInfo.Inherit = CType(resources.GetObject("txtISTec.ParseInfo.Inherit"), C1.Win.C1Input.ParseInfoInheritFlags)
        Me.txtISTec.ParseInfo.NumberStyle = CType(resources.GetObject("txtISTec.ParseInfo.NumberStyle"), C1.Win.C1Input.NumberStyleFlags)
        Me.txtISTec.PostValidation.Inherit = CType(resources.GetObject("txtISTec.PostValidation.Inherit"), C1.Win.C1Input.PostValidationInheritFlags)
        Me.txtISTec.PostValidation.Validation = CType(resources.GetObject("txtISTec.PostValidation.Validation"), C1.Win.C1Input.PostValidationTypeEnum)
        Me.txtISTec.PreValidation.Inherit = CType(resources.GetObject("txtISTec.PreValidation.Inherit"), C1.Win.C1Input.PreValidationInheritFlags)
        Me.txtISTec.PreValidation.ItemSeparator = resources.GetString("txtISTec.PreValidation.ItemSeparator")
        Me.txtISTec.PreValidation.PatternString = resources.GetString("txtISTec.PreValidation.PatternString")
        Me.txtISTec.PreValidation.RegexOptions = CType(resources.GetObject("txtISTec.PreValidation.RegexOptions"), C1.Win.C1Input.RegexOptionFlags)
        Me.txtISTec.PreValidation.Validation = CType(resources.GetObject("txtISTec.PreValidation.Validation"), C1.Win.C1Input.PreValidationTypeEnum)
        '
        'txtFSTec
        '
        resources.ApplyResources(Me.txtFSTec, "txtFSTec")
        '
        'txtFSTec.Calculator
        '
        Me.txtFSTec.Calculator.AccessibleDescription = resources.GetString("txtFSTec.Calculator.AccessibleDescription")
        Me.txtFSTec.Calculator.AccessibleName = resources.GetString("txtFSTec.Calculator.AccessibleName")
        Me.txtFSTec.Calculator.BackgroundImage = CType(resources.GetObject("txtFSTec.Calculator.BackgroundImage"), System.Drawing.Image)
        Me.txtFSTec.Calculator.BackgroundImageLayout = CType(resources.GetObject("txtFSTec.Calculator.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.txtFSTec.Calculator.ButtonFlatStyle = CType(resources.GetObject("txtFSTec.Calculator.ButtonFlatStyle"), System.Windows.Forms.FlatStyle)
        Me.txtFSTec.Calculator.DisplayFormat = resources.GetString("txtFSTec.Calculator.DisplayFormat")
        Me.txtFSTec.Calculator.Font = CType(resources.GetObject("txtFSTec.Calculator.Font"), System.Drawing.Font)
        Me.txtFSTec.Calculator.FormatOnClose = CType(resources.GetObject("txtFSTec.Calculator.FormatOnClose"), Boolean)
        Me.txtFSTec.Calculator.RightToLeft = CType(resources.GetObject("txtFSTec.Calculator.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtFSTec.Calculator.StoredFormat = resources.GetString("txtFSTec.Calculator.StoredFormat")
        Me.txtFSTec.Calculator.UIStrings.Content = CType(resources.GetObject("txtFSTec.Calculator.UIStrings.Content"), String())
        Me.txtFSTec.DisplayFormat.Inherit = CType(resources.GetObject("txtFSTec.DisplayFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.txtFSTec.DropDownFormClassName = "EVLETIX.Finestre.KeyPadDropDown"
        Me.txtFSTec.EditFormat.Inherit = CType(resources.GetObject("txtFSTec.EditFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.txtFSTec.ErrorInfo.BeepOnError = CType(resources.GetObject("txtFSTec.ErrorInfo.BeepOnError"), Boolean)
        Me.txtFSTec.ErrorInfo.ErrorMessage = resources.GetString("txtFSTec.ErrorInfo.ErrorMessage")
        Me.txtFSTec.ErrorInfo.ErrorMessageCaption = resources.GetString("txtFSTec.ErrorInfo.ErrorMessageCaption")
        Me.txtFSTec.ErrorInfo.ShowErrorMessage = CType(resources.GetObject("txtFSTec.ErrorInfo.ShowErrorMessage"), Boolean)
        Me.txtFSTec.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.txtFSTec.MaskInfo.AutoTabWhenFilled = CType(resources.GetObject("txtFSTec.MaskInfo.AutoTabWhenFilled"), Boolean)
        Me.txtFSTec.MaskInfo.CopyWithLiterals = CType(resources.GetObject("txtFSTec.MaskInfo.CopyWithLiterals"), Boolean)
        Me.txtFSTec.MaskInfo.Inherit = CType(resources.GetObject("txtFSTec.MaskInfo.Inherit"), C1.Win.C1Input.MaskInfoInheritFlags)
        Me.txtFSTec.MaskInfo.PromptChar = CType(resources.GetObject("txtFSTec.MaskInfo.PromptChar"), Char)
        Me.txtFSTec.MaskInfo.ShowLiterals = CType(resources.GetObject("txtFSTec.MaskInfo.ShowLiterals"), C1.Win.C1Input.ShowLiteralsEnum)
        Me.txtFSTec.MaskInfo.StoredEmptyChar = CType(resources.GetObject("txtFSTec.MaskInfo.StoredEmptyChar"), Char)
        Me.txtFSTec.Name = "txtFSTec"
        Me.txtFSTec.ParseInfo.Inherit = CType(resources.GetObject("txtFSTec.ParseInfo.Inherit"), C1.Win.C1Input.ParseInfoInheritFlags)
        Me.txtFSTec.ParseInfo.NumberStyle = CType(resources.GetObject("txtFSTec.ParseInfo.NumberStyle"), C1.Win.C1Input.NumberStyleFlags)
        Me.txtFSTec.PostValidation.Inherit = CType(resources.GetObject("txtFSTec.PostValidation.Inherit"), C1.Win.C1Input.PostValidationInheritFlags)
        Me.txtFSTec.PostValidation.Validation = CType(resources.GetObject("txtFSTec.PostValidation.Validation"), C1.Win.C1Input.PostValidationTypeEnum)
        Me.txtFSTec.PreValidation.Inherit = CType(resources.GetObject("txtFSTec.PreValidation.Inherit"), C1.Win.C1Input.PreValidationInheritFlags)
        Me.txtFSTec.PreValidation.ItemSeparator = resources.GetString("txtFSTec.PreValidation.ItemSeparator")
        Me.txtFSTec.PreValidation.PatternString = resources.GetString("txtFSTec.PreValidation.PatternString")
        Me.txtFSTec.PreValidation.RegexOptions = CType(resources.GetObject("txtFSTec.PreValidation.RegexOptions"), C1.Win.C1Input.RegexOptionFlags)
        Me.txtFSTec.PreValidation.Validation = CType(resources.GetObject("txtFSTec.PreValidation.Validation"), C1.Win.C1Input.PreValidationTypeEnum)
        '
        'gbScalamento
        '
        resources.ApplyResources(Me.gbScalamento, "gbScalamento")
        Me.gbScalamento.Controls.Add(Me.txtFSIng)
        Me.gbScalamento.Controls.Add(Me.btnGetScale)
        Me.gbScalamento.Controls.Add(Me.chkScalaturaAbilitata)
        Me.gbScalamento.Controls.Add(Me.lblScalaturaEnabled)
        Me.gbScalamento.Controls.Add(Me.txtFSTec)
        Me.gbScalamento.Controls.Add(Me.lblFSTec)
        Me.gbScalamento.Controls.Add(Me.lblISVar)
        Me.gbScalamento.Controls.Add(Me.lblFSIng)
        Me.gbScalamento.Controls.Add(Me.lblISTec)
        Me.gbScalamento.Controls.Add(Me.txtISIng)
        Me.gbScalamento.Controls.Add(Me.txtISTec)
        Me.gbScalamento.Name = "gbScalamento"
        Me.gbScalamento.TabStop = False
        '
        'btnGetScale
        '
        resources.ApplyResources(Me.btnGetScale, "btnGetScale")
        Me.btnGetScale.BackColor = System.Drawing.SystemColors.Control
        Me.btnGetScale.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnGetScale.Name = "btnGetScale"
        Me.btnGetScale.UseVisualStyleBackColor = False
        '
        'chkScalaturaAbilitata
        '
        resources.ApplyResources(Me.chkScalaturaAbilitata, "chkScalaturaAbilitata")
        Me.chkScalaturaAbilitata.Name = "chkScalaturaAbilitata"
        '
        'lblScalaturaEnabled
        '
        resources.ApplyResources(Me.lblScalaturaEnabled, "lblScalaturaEnabled")
        Me.lblScalaturaEnabled.Name = "lblScalaturaEnabled"
        '
        'lblAllarmeFronteDiscesa
        '
        resources.ApplyResources(Me.lblAllarmeFronteDiscesa, "lblAllarmeFronteDiscesa")
        Me.lblAllarmeFronteDiscesa.Name = "lblAllarmeFronteDiscesa"
        '
        'chkInverted
        '
        resources.ApplyResources(Me.chkInverted, "chkInverted")
        Me.chkInverted.Name = "chkInverted"
        '
        'gbAllarme
        '
        resources.ApplyResources(Me.gbAllarme, "gbAllarme")
        Me.gbAllarme.Controls.Add(Me.lblScritturaAllSuCanale)
        Me.gbAllarme.Controls.Add(Me.pnlOutputAlarm)
        Me.gbAllarme.Controls.Add(Me.pnlDigital)
        Me.gbAllarme.Controls.Add(Me.lblAlarmEnable)
        Me.gbAllarme.Controls.Add(Me.chkAlarmEnabled)
        Me.gbAllarme.Controls.Add(Me.pnlAnalog)
        Me.gbAllarme.Name = "gbAllarme"
        Me.gbAllarme.TabStop = False
        '
        'lblScritturaAllSuCanale
        '
        resources.ApplyResources(Me.lblScritturaAllSuCanale, "lblScritturaAllSuCanale")
        Me.lblScritturaAllSuCanale.Name = "lblScritturaAllSuCanale"
        '
        'pnlOutputAlarm
        '
        resources.ApplyResources(Me.pnlOutputAlarm, "pnlOutputAlarm")
        Me.pnlOutputAlarm.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlOutputAlarm.Controls.Add(Me.cmbTipoAllarme)
        Me.pnlOutputAlarm.Controls.Add(Me.lblTipoAllarmeAna)
        Me.pnlOutputAlarm.Controls.Add(Me.cmbOutputChannel)
        Me.pnlOutputAlarm.Controls.Add(Me.lblCanaleUscitaAllarme)
        Me.pnlOutputAlarm.Controls.Add(Me.lblAlarmDelay)
        Me.pnlOutputAlarm.Controls.Add(Me.txtOutputDelay)
        Me.pnlOutputAlarm.Controls.Add(Me.lblRetainOutput)
        Me.pnlOutputAlarm.Controls.Add(Me.chkOutputRetain)
        Me.pnlOutputAlarm.Controls.Add(Me.lblScritturaAllEnabled)
        Me.pnlOutputAlarm.Controls.Add(Me.chkOutputEnable)
        Me.pnlOutputAlarm.Name = "pnlOutputAlarm"
        '
        'cmbTipoAllarme
        '
        resources.ApplyResources(Me.cmbTipoAllarme, "cmbTipoAllarme")
        Me.cmbTipoAllarme.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoAllarme.FormattingEnabled = True
        Me.cmbTipoAllarme.Name = "cmbTipoAllarme"
        '
        'lblTipoAllarmeAna
        '
        resources.ApplyResources(Me.lblTipoAllarmeAna, "lblTipoAllarmeAna")
        Me.lblTipoAllarmeAna.Name = "lblTipoAllarmeAna"
        '
        'cmbOutputChannel
        '
        resources.ApplyResources(Me.cmbOutputChannel, "cmbOutputChannel")
        Me.cmbOutputChannel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOutputChannel.FormattingEnabled = True
        Me.cmbOutputChannel.Name = "cmbOutputChannel"
        '
        'lblCanaleUscitaAllarme
        '
        resources.ApplyResources(Me.lblCanaleUscitaAllarme, "lblCanaleUscitaAllarme")
        Me.lblCanaleUscitaAllarme.Name = "lblCanaleUscitaAllarme"
        '
        'lblAlarmDelay
        '
        resources.ApplyResources(Me.lblAlarmDelay, "lblAlarmDelay")
        Me.lblAlarmDelay.Name = "lblAlarmDelay"
        '
        'txtOutputDelay
        '
        resources.ApplyResources(Me.txtOutputDelay, "txtOutputDelay")
        Me.txtOutputDelay.Maximum = New Decimal(New Integer() {3600, 0, 0, 0})
        Me.txtOutputDelay.Name = "txtOutputDelay"
        '
        'lblRetainOutput
        '
        resources.ApplyResources(Me.lblRetainOutput, "lblRetainOutput")
        Me.lblRetainOutput.Name = "lblRetainOutput"
        '
        'chkOutputRetain
        '
        resources.ApplyResources(Me.chkOutputRetain, "chkOutputRetain")
        Me.chkOutputRetain.Name = "chkOutputRetain"
        '
        'lblScritturaAllEnabled
        '
        resources.ApplyResources(Me.lblScritturaAllEnabled, "lblScritturaAllEnabled")
        Me.lblScritturaAllEnabled.Name = "lblScritturaAllEnabled"
        '
        'chkOutputEnable
        '
        resources.ApplyResources(Me.chkOutputEnable, "chkOutputEnable")
        Me.chkOutputEnable.Name = "chkOutputEnable"
        '
        'pnlDigital
        '
        resources.ApplyResources(Me.pnlDigital, "pnlDigital")
        Me.pnlDigital.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlDigital.Controls.Add(Me.lblAllarmeFronteDiscesa)
        Me.pnlDigital.Controls.Add(Me.chkInverted)
        Me.pnlDigital.Name = "pnlDigital"
        '
        'pnlAnalog
        '
        resources.ApplyResources(Me.pnlAnalog, "pnlAnalog")
        Me.pnlAnalog.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlAnalog.Controls.Add(Me.lblBasso)
        Me.pnlAnalog.Controls.Add(Me.txtHigh)
        Me.pnlAnalog.Controls.Add(Me.txtLow)
        Me.pnlAnalog.Controls.Add(Me.txtLowLow)
        Me.pnlAnalog.Controls.Add(Me.lblAlto)
        Me.pnlAnalog.Controls.Add(Me.txtHighHigh)
        Me.pnlAnalog.Controls.Add(Me.lblAltoAlto)
        Me.pnlAnalog.Controls.Add(Me.lblBassoBasso)
        Me.pnlAnalog.Name = "pnlAnalog"
        '
        'gbVariable
        '
        resources.ApplyResources(Me.gbVariable, "gbVariable")
        Me.gbVariable.Controls.Add(Me.lblBitLbl)
        Me.gbVariable.Controls.Add(Me.lblDataTypeLbl)
        Me.gbVariable.Controls.Add(Me.lblRegisterTypeLbl)
        Me.gbVariable.Controls.Add(Me.btnSelezionaVariabile)
        Me.gbVariable.Controls.Add(Me.lblModuleNumberLbl)
        Me.gbVariable.Controls.Add(Me.lblModuleNumber)
        Me.gbVariable.Controls.Add(Me.lblVariableNumberLbl)
        Me.gbVariable.Controls.Add(Me.lblVariableNumber)
        Me.gbVariable.Controls.Add(Me.lblRegisterType)
        Me.gbVariable.Controls.Add(Me.lblDataType)
        Me.gbVariable.Controls.Add(Me.lblBit)
        Me.gbVariable.Controls.Add(Me.lblNumeroSlave)
        Me.gbVariable.Controls.Add(Me.lblNumeroSlaveLbl)
        Me.gbVariable.Controls.Add(Me.lblIndirizzoLbl)
        Me.gbVariable.Controls.Add(Me.lblIndirizzo)
        Me.gbVariable.Name = "gbVariable"
        Me.gbVariable.TabStop = False
        '
        'cmbUdM
        '
        resources.ApplyResources(Me.cmbUdM, "cmbUdM")
        Me.cmbUdM.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.cmbUdM.AllowColMove = False
        Me.cmbUdM.AllowColSelect = True
        Me.cmbUdM.AllowSort = False
        Me.cmbUdM.CaptionHeight = 0
        Me.cmbUdM.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbUdM.ColumnCaptionHeight = 17
        Me.cmbUdM.ColumnFooterHeight = 17
        Me.cmbUdM.ColumnHeaders = False
        Me.cmbUdM.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
        Me.cmbUdM.DataSource = Me.bsUdM
        Me.cmbUdM.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cmbUdM.DisplayMember = "Name"
        Me.cmbUdM.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cmbUdM.EditorFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUdM.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbUdM.ExtendRightColumn = True
        Me.cmbUdM.FlatStyle = C1.Win.C1List.FlatModeEnum.Flat
        Me.cmbUdM.Images.Add(CType(resources.GetObject("cmbUdM.Images"), System.Drawing.Image))
        Me.cmbUdM.ItemHeight = 15
        Me.cmbUdM.LimitToList = True
        Me.cmbUdM.MatchEntryTimeout = CType(2000, Long)
        Me.cmbUdM.MaxDropDownItems = CType(16, Short)
        Me.cmbUdM.MaxLength = 32767
        Me.cmbUdM.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbUdM.Name = "cmbUdM"
        Me.cmbUdM.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbUdM.ValueMember = "IDUdM"
        Me.cmbUdM.PropBag = resources.GetString("cmbUdM.PropBag")
        '
        'bsUdM
        '
        Me.bsUdM.DataMember = "UdM"
        Me.bsUdM.DataSource = Me.mDS
        '
        'mDS
        '
        Me.mDS.DataSetName = "mDS"
        Me.mDS.Locale = New System.Globalization.CultureInfo("it-IT")
        Me.mDS.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'gbUdM
        '
        resources.ApplyResources(Me.gbUdM, "gbUdM")
        Me.gbUdM.Controls.Add(Me.lblUdm)
        Me.gbUdM.Controls.Add(Me.cmbUdM)
        Me.gbUdM.Name = "gbUdM"
        Me.gbUdM.TabStop = False
        '
        'lblUdm
        '
        resources.ApplyResources(Me.lblUdm, "lblUdm")
        Me.lblUdm.Name = "lblUdm"
        '
        'lblID
        '
        resources.ApplyResources(Me.lblID, "lblID")
        Me.lblID.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblID.Name = "lblID"
        '
        'frmEditCanale
        '
        Me.AcceptButton = Me.btnOK
        resources.ApplyResources(Me, "$this")
        Me.CancelButton = Me.btnAnnulla
        Me.Controls.Add(Me.lblID)
        Me.Controls.Add(Me.gbUdM)
        Me.Controls.Add(Me.gbVariable)
        Me.Controls.Add(Me.gbAllarme)
        Me.Controls.Add(Me.gbScalamento)
        Me.Controls.Add(Me.txtDescrizione)
        Me.Controls.Add(Me.txtNome)
        Me.Controls.Add(Me.chkEnabled)
        Me.Controls.Add(Me.lblEnabled)
        Me.Controls.Add(Me.lblDescrizione)
        Me.Controls.Add(Me.lblNomeCanale)
        Me.Controls.Add(Me.btnAnnulla)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEditCanale"
        Me.ShowInTaskbar = False
        CType(Me.txtHighHigh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHigh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLowLow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtISIng, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFSIng, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtISTec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFSTec, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbScalamento.ResumeLayout(False)
        Me.gbAllarme.ResumeLayout(False)
        Me.pnlOutputAlarm.ResumeLayout(False)
        CType(Me.txtOutputDelay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDigital.ResumeLayout(False)
        Me.pnlAnalog.ResumeLayout(False)
        Me.gbVariable.ResumeLayout(False)
        CType(Me.cmbUdM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsUdM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mDS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbUdM.ResumeLayout(False)
        Me.gbUdM.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Protected WithEvents btnOK As System.Windows.Forms.Button
    Protected WithEvents btnAnnulla As System.Windows.Forms.Button
    Friend WithEvents txtNome As Landador.Controlli.RegExTextBox2
    Friend WithEvents txtDescrizione As Landador.Controlli.RegExTextBox2
    Friend WithEvents lblNomeCanale As System.Windows.Forms.Label
    Friend WithEvents lblDescrizione As System.Windows.Forms.Label
    Friend WithEvents lblNumeroSlave As System.Windows.Forms.Label
    Friend WithEvents lblNumeroSlaveLbl As System.Windows.Forms.Label
    Friend WithEvents lblIndirizzoLbl As System.Windows.Forms.Label
    Friend WithEvents lblIndirizzo As System.Windows.Forms.Label
    Friend WithEvents lblBitLbl As System.Windows.Forms.Label
    Friend WithEvents lblEnabled As System.Windows.Forms.Label
    Friend WithEvents chkEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents lblDataTypeLbl As System.Windows.Forms.Label
    Friend WithEvents lblRegisterTypeLbl As System.Windows.Forms.Label
    Protected WithEvents btnSelezionaVariabile As System.Windows.Forms.Button
    Friend WithEvents lblModuleNumberLbl As System.Windows.Forms.Label
    Friend WithEvents lblModuleNumber As System.Windows.Forms.Label
    Friend WithEvents lblVariableNumberLbl As System.Windows.Forms.Label
    Friend WithEvents lblVariableNumber As System.Windows.Forms.Label
    Friend WithEvents lblRegisterType As System.Windows.Forms.Label
    Friend WithEvents lblDataType As System.Windows.Forms.Label
    Friend WithEvents lblBit As System.Windows.Forms.Label
    Friend WithEvents lblISTec As System.Windows.Forms.Label
    Friend WithEvents lblFSTec As System.Windows.Forms.Label
    Friend WithEvents lblISVar As System.Windows.Forms.Label
    Friend WithEvents lblFSIng As System.Windows.Forms.Label
    Friend WithEvents lblAlarmEnable As System.Windows.Forms.Label
    Friend WithEvents lblAlto As System.Windows.Forms.Label
    Friend WithEvents lblAltoAlto As System.Windows.Forms.Label
    Friend WithEvents lblBassoBasso As System.Windows.Forms.Label
    Friend WithEvents lblBasso As System.Windows.Forms.Label
    Friend WithEvents chkAlarmEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents txtLowLow As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents txtLow As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents txtHighHigh As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents txtHigh As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents txtISIng As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents txtFSIng As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents txtISTec As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents txtFSTec As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents mDS As EVLETIX.DataRec.DataRecDS
    Friend WithEvents cmbUdM As C1.Win.C1List.C1Combo
    Friend WithEvents lblAllarmeFronteDiscesa As System.Windows.Forms.Label
    Friend WithEvents pnlDigital As System.Windows.Forms.Panel
    Friend WithEvents pnlAnalog As System.Windows.Forms.Panel
    Friend WithEvents chkInverted As System.Windows.Forms.CheckBox
    Friend WithEvents gbScalamento As System.Windows.Forms.GroupBox
    Friend WithEvents gbAllarme As System.Windows.Forms.GroupBox
    Friend WithEvents gbVariable As System.Windows.Forms.GroupBox
    Friend WithEvents pnlOutputAlarm As System.Windows.Forms.Panel
    Friend WithEvents lblRetainOutput As System.Windows.Forms.Label
    Friend WithEvents chkOutputRetain As System.Windows.Forms.CheckBox
    Friend WithEvents lblScritturaAllEnabled As System.Windows.Forms.Label
    Friend WithEvents chkOutputEnable As System.Windows.Forms.CheckBox
    Friend WithEvents lblScritturaAllSuCanale As System.Windows.Forms.Label
    Friend WithEvents txtOutputDelay As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblAlarmDelay As System.Windows.Forms.Label
    Friend WithEvents lblCanaleUscitaAllarme As System.Windows.Forms.Label
    Friend WithEvents cmbOutputChannel As System.Windows.Forms.ComboBox
    Friend WithEvents gbUdM As System.Windows.Forms.GroupBox
    Friend WithEvents lblUdm As System.Windows.Forms.Label
    Friend WithEvents cmbTipoAllarme As System.Windows.Forms.ComboBox
    Friend WithEvents lblTipoAllarmeAna As System.Windows.Forms.Label
    Friend WithEvents chkScalaturaAbilitata As System.Windows.Forms.CheckBox
    Friend WithEvents lblScalaturaEnabled As System.Windows.Forms.Label
    Protected WithEvents btnGetScale As System.Windows.Forms.Button
    Friend WithEvents lblID As System.Windows.Forms.Label
    Friend WithEvents bsUdM As System.Windows.Forms.BindingSource
End Class
End Namespace
