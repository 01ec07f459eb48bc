Partial Class TrendControl
    Inherits System.Windows.Forms.UserControl

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form. 
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TrendControl))
        Me.gbTipoCanali = New Landador.Controlli.GroupBoxEx()
        Me.rbDigital = New System.Windows.Forms.RadioButton()
        Me.rbAnalog = New System.Windows.Forms.RadioButton()
        Me.gbPenne = New Landador.Controlli.GroupBoxEx()
        Me.cmbCanale = New System.Windows.Forms.ComboBox()
        Me.bsChannels = New System.Windows.Forms.BindingSource(Me.components)
        Me.grdPenne = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cms = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.miCancella = New System.Windows.Forms.ToolStripMenuItem()
        Me.bsPenne = New System.Windows.Forms.BindingSource(Me.components)
        Me.pnlIntestazionePenne = New System.Windows.Forms.Panel()
        Me.btnAddAll = New System.Windows.Forms.Button()
        Me.chkVisible = New System.Windows.Forms.CheckBox()
        Me.btnAddPen = New System.Windows.Forms.Button()
        Me.gbOrientamento = New Landador.Controlli.GroupBoxEx()
        Me.rbOrizzontale = New System.Windows.Forms.RadioButton()
        Me.rbVerticale = New System.Windows.Forms.RadioButton()
        Me.gbSelezGrafico = New Landador.Controlli.GroupBoxEx()
        Me.cmbNormalizzazione = New System.Windows.Forms.ComboBox()
        Me.lblNorm = New System.Windows.Forms.Label()
        Me.rbIstogramma = New System.Windows.Forms.RadioButton()
        Me.btnAggiorna = New System.Windows.Forms.Button()
        Me.chkAggiornamentoAuto = New System.Windows.Forms.CheckBox()
        Me.rbLineaCont = New System.Windows.Forms.RadioButton()
        Me.gbMaxMinIst = New Landador.Controlli.GroupBoxEx()
        Me.rbMin = New System.Windows.Forms.RadioButton()
        Me.rbMax = New System.Windows.Forms.RadioButton()
        Me.pnlExt = New System.Windows.Forms.Panel()
        Me.chkShowGraphLabel = New System.Windows.Forms.CheckBox()
        Me.btnToDataFinale = New System.Windows.Forms.Button()
        Me.btnToDataIniziale = New System.Windows.Forms.Button()
        Me.btnOraDx = New System.Windows.Forms.Button()
        Me.btnOraSx = New System.Windows.Forms.Button()
        Me.lblData = New System.Windows.Forms.Label()
        Me.lblTime = New System.Windows.Forms.Label()
        Me.pnlInt = New System.Windows.Forms.Panel()
        Me.Chart = New C1.Win.C1Chart.C1Chart()
        Me.csTop = New Landador.Controlli.CollapsibleSplitter()
        Me.pnlLegenda = New System.Windows.Forms.Panel()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.lblNome = New System.Windows.Forms.Label()
        Me.btnRipristina = New System.Windows.Forms.Button()
        Me.csBottom = New Landador.Controlli.CollapsibleSplitter()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.pnlBottomDx = New System.Windows.Forms.Panel()
        Me.btnEsporta2 = New System.Windows.Forms.Button()
        Me.btnEsporta1 = New System.Windows.Forms.Button()
        Me.pnlTimeSelect = New System.Windows.Forms.Panel()
        Me.gbAvantiIndietro = New Landador.Controlli.GroupBoxEx()
        Me.btnIndietroVeloce = New System.Windows.Forms.Button()
        Me.btnAvantiVeloce = New System.Windows.Forms.Button()
        Me.btnAvanti = New System.Windows.Forms.Button()
        Me.btnIndietro = New System.Windows.Forms.Button()
        Me.gbIntervallo = New Landador.Controlli.GroupBoxEx()
        Me.cmbIntervallo = New System.Windows.Forms.ComboBox()
        Me.gbDataFinale = New Landador.Controlli.GroupBoxEx()
        Me.dtpTimeEnd = New System.Windows.Forms.DateTimePicker()
        Me.dtpDateEnd = New System.Windows.Forms.DateTimePicker()
        Me.gbDataIniziale = New Landador.Controlli.GroupBoxEx()
        Me.dtpTimeStart = New System.Windows.Forms.DateTimePicker()
        Me.dtpDateStart = New System.Windows.Forms.DateTimePicker()
        Me.pnlIstogramma = New System.Windows.Forms.Panel()
        Me.gbIstAvantiIndietro = New Landador.Controlli.GroupBoxEx()
        Me.btnIstAvanti = New System.Windows.Forms.Button()
        Me.btnIstIndietro = New System.Windows.Forms.Button()
        Me.gbScale = New Landador.Controlli.GroupBoxEx()
        Me.lblOgni = New System.Windows.Forms.Label()
        Me.cmbFrequenza = New System.Windows.Forms.ComboBox()
        Me.cmbScalaTemp = New System.Windows.Forms.ComboBox()
        Me.gbDataOra = New Landador.Controlli.GroupBoxEx()
        Me.dtpIstDateStart = New System.Windows.Forms.DateTimePicker()
        Me.EvletixImageList = New Dratefen.Controlli.EvletixImageList()
        Me.gbTipoCanali.SuspendLayout()
        Me.gbPenne.SuspendLayout()
        CType(Me.bsChannels, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdPenne, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cms.SuspendLayout()
        CType(Me.bsPenne, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlIntestazionePenne.SuspendLayout()
        Me.gbOrientamento.SuspendLayout()
        Me.gbSelezGrafico.SuspendLayout()
        Me.gbMaxMinIst.SuspendLayout()
        Me.pnlExt.SuspendLayout()
        Me.pnlInt.SuspendLayout()
        CType(Me.Chart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlLegenda.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.pnlBottomDx.SuspendLayout()
        Me.pnlTimeSelect.SuspendLayout()
        Me.gbAvantiIndietro.SuspendLayout()
        Me.gbIntervallo.SuspendLayout()
        Me.gbDataFinale.SuspendLayout()
        Me.gbDataIniziale.SuspendLayout()
        Me.pnlIstogramma.SuspendLayout()
        Me.gbIstAvantiIndietro.SuspendLayout()
        Me.gbScale.SuspendLayout()
        Me.gbDataOra.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbTipoCanali
        '
        Me.gbTipoCanali.Controls.Add(Me.rbDigital)
        Me.gbTipoCanali.Controls.Add(Me.rbAnalog)
        resources.ApplyResources(Me.gbTipoCanali, "gbTipoCanali")
        Me.gbTipoCanali.Name = "gbTipoCanali"
        Me.gbTipoCanali.TabStop = False
        '
        'rbDigital
        '
        resources.ApplyResources(Me.rbDigital, "rbDigital")
        Me.rbDigital.Name = "rbDigital"
        '
        'rbAnalog
        '
        Me.rbAnalog.Checked = True
        resources.ApplyResources(Me.rbAnalog, "rbAnalog")
        Me.rbAnalog.Name = "rbAnalog"
        Me.rbAnalog.TabStop = True
        '
        'gbPenne
        '
        resources.ApplyResources(Me.gbPenne, "gbPenne")
        Me.gbPenne.Controls.Add(Me.cmbCanale)
        Me.gbPenne.Controls.Add(Me.grdPenne)
        Me.gbPenne.Controls.Add(Me.pnlIntestazionePenne)
        Me.gbPenne.Name = "gbPenne"
        Me.gbPenne.TabStop = False
        '
        'cmbCanale
        '
        Me.cmbCanale.DataSource = Me.bsChannels
        Me.cmbCanale.DisplayMember = "Name"
        Me.cmbCanale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCanale.FormattingEnabled = True
        resources.ApplyResources(Me.cmbCanale, "cmbCanale")
        Me.cmbCanale.Name = "cmbCanale"
        Me.cmbCanale.ValueMember = "Name"
        '
        'bsChannels
        '
        Me.bsChannels.DataSource = GetType(EVLETIX.Channel)
        '
        'grdPenne
        '
        Me.grdPenne.AllowDelete = True
        Me.grdPenne.AutoGenerateColumns = False
        resources.ApplyResources(Me.grdPenne, "grdPenne")
        Me.grdPenne.ContextMenuStrip = Me.cms
        Me.grdPenne.DataSource = Me.bsPenne
        Me.grdPenne.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.grdPenne.Name = "grdPenne"
        Me.grdPenne.Rows.Count = 1
        Me.grdPenne.Rows.DefaultSize = MAX_NUMERO_PENNE
        Me.grdPenne.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        '
        'cms
        '
        Me.EvletixImageList.SetImageList(Me.cms, CBool(resources.GetObject("cms.ImageList")))
        Me.cms.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.miCancella})
        Me.cms.Name = "cms"
        resources.ApplyResources(Me.cms, "cms")
        '
        'miCancella
        '
        resources.ApplyResources(Me.miCancella, "miCancella")
        Me.EvletixImageList.SetImageKeyTSI(Me.miCancella, resources.GetString("miCancella.ImageKeyTSI"))
        Me.miCancella.Name = "miCancella"
        '
        'bsPenne
        '
        Me.bsPenne.DataSource = GetType(EVLETIX.Penna)
        '
        'pnlIntestazionePenne
        '
        Me.pnlIntestazionePenne.Controls.Add(Me.btnAddAll)
        Me.pnlIntestazionePenne.Controls.Add(Me.chkVisible)
        Me.pnlIntestazionePenne.Controls.Add(Me.btnAddPen)
        resources.ApplyResources(Me.pnlIntestazionePenne, "pnlIntestazionePenne")
        Me.pnlIntestazionePenne.Name = "pnlIntestazionePenne"
        '
        'btnAddAll
        '
        resources.ApplyResources(Me.btnAddAll, "btnAddAll")
        Me.EvletixImageList.SetImageList(Me.btnAddAll, CBool(resources.GetObject("btnAddAll.ImageList")))
        Me.btnAddAll.Name = "btnAddAll"
        '
        'chkVisible
        '
        Me.chkVisible.Checked = True
        Me.chkVisible.CheckState = System.Windows.Forms.CheckState.Indeterminate
        resources.ApplyResources(Me.chkVisible, "chkVisible")
        Me.chkVisible.Name = "chkVisible"
        '
        'btnAddPen
        '
        resources.ApplyResources(Me.btnAddPen, "btnAddPen")
        Me.EvletixImageList.SetImageList(Me.btnAddPen, CBool(resources.GetObject("btnAddPen.ImageList")))
        Me.btnAddPen.Name = "btnAddPen"
        '
        'gbOrientamento
        '
        Me.gbOrientamento.Controls.Add(Me.rbOrizzontale)
        Me.gbOrientamento.Controls.Add(Me.rbVerticale)
        resources.ApplyResources(Me.gbOrientamento, "gbOrientamento")
        Me.gbOrientamento.Name = "gbOrientamento"
        Me.gbOrientamento.TabStop = False
        '
        'rbOrizzontale
        '
        Me.rbOrizzontale.Checked = True
        resources.ApplyResources(Me.rbOrizzontale, "rbOrizzontale")
        Me.rbOrizzontale.Name = "rbOrizzontale"
        Me.rbOrizzontale.TabStop = True
        '
        'rbVerticale
        '
        resources.ApplyResources(Me.rbVerticale, "rbVerticale")
        Me.rbVerticale.Name = "rbVerticale"
        '
        'gbSelezGrafico
        '
        Me.gbSelezGrafico.Controls.Add(Me.cmbNormalizzazione)
        Me.gbSelezGrafico.Controls.Add(Me.lblNorm)
        Me.gbSelezGrafico.Controls.Add(Me.rbIstogramma)
        Me.gbSelezGrafico.Controls.Add(Me.btnAggiorna)
        Me.gbSelezGrafico.Controls.Add(Me.chkAggiornamentoAuto)
        Me.gbSelezGrafico.Controls.Add(Me.rbLineaCont)
        resources.ApplyResources(Me.gbSelezGrafico, "gbSelezGrafico")
        Me.gbSelezGrafico.Name = "gbSelezGrafico"
        Me.gbSelezGrafico.TabStop = False
        '
        'cmbNormalizzazione
        '
        Me.cmbNormalizzazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNormalizzazione.FormattingEnabled = True
        resources.ApplyResources(Me.cmbNormalizzazione, "cmbNormalizzazione")
        Me.cmbNormalizzazione.Name = "cmbNormalizzazione"
        '
        'lblNorm
        '
        resources.ApplyResources(Me.lblNorm, "lblNorm")
        Me.lblNorm.Name = "lblNorm"
        '
        'rbIstogramma
        '
        resources.ApplyResources(Me.rbIstogramma, "rbIstogramma")
        Me.rbIstogramma.Name = "rbIstogramma"
        '
        'btnAggiorna
        '
        Me.btnAggiorna.BackColor = System.Drawing.SystemColors.ActiveCaption
        resources.ApplyResources(Me.btnAggiorna, "btnAggiorna")
        Me.btnAggiorna.Name = "btnAggiorna"
        Me.btnAggiorna.UseVisualStyleBackColor = True
        '
        'chkAggiornamentoAuto
        '
        Me.chkAggiornamentoAuto.Checked = True
        Me.chkAggiornamentoAuto.CheckState = System.Windows.Forms.CheckState.Checked
        resources.ApplyResources(Me.chkAggiornamentoAuto, "chkAggiornamentoAuto")
        Me.chkAggiornamentoAuto.Name = "chkAggiornamentoAuto"
        '
        'rbLineaCont
        '
        Me.rbLineaCont.Checked = True
        resources.ApplyResources(Me.rbLineaCont, "rbLineaCont")
        Me.rbLineaCont.Name = "rbLineaCont"
        Me.rbLineaCont.TabStop = True
        '
        'gbMaxMinIst
        '
        Me.gbMaxMinIst.Controls.Add(Me.rbMin)
        Me.gbMaxMinIst.Controls.Add(Me.rbMax)
        resources.ApplyResources(Me.gbMaxMinIst, "gbMaxMinIst")
        Me.gbMaxMinIst.Name = "gbMaxMinIst"
        Me.gbMaxMinIst.TabStop = False
        '
        'rbMin
        '
        resources.ApplyResources(Me.rbMin, "rbMin")
        Me.rbMin.Name = "rbMin"
        '
        'rbMax
        '
        Me.rbMax.Checked = True
        resources.ApplyResources(Me.rbMax, "rbMax")
        Me.rbMax.Name = "rbMax"
        Me.rbMax.TabStop = True
        '
        'pnlExt
        '
        Me.pnlExt.Controls.Add(Me.chkShowGraphLabel)
        Me.pnlExt.Controls.Add(Me.btnToDataFinale)
        Me.pnlExt.Controls.Add(Me.btnToDataIniziale)
        Me.pnlExt.Controls.Add(Me.btnOraDx)
        Me.pnlExt.Controls.Add(Me.btnOraSx)
        Me.pnlExt.Controls.Add(Me.lblData)
        Me.pnlExt.Controls.Add(Me.lblTime)
        Me.pnlExt.Controls.Add(Me.pnlInt)
        resources.ApplyResources(Me.pnlExt, "pnlExt")
        Me.pnlExt.Name = "pnlExt"
        '
        'chkShowGraphLabel
        '
        resources.ApplyResources(Me.chkShowGraphLabel, "chkShowGraphLabel")
        Me.chkShowGraphLabel.Checked = True
        Me.chkShowGraphLabel.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowGraphLabel.Name = "chkShowGraphLabel"
        Me.chkShowGraphLabel.UseVisualStyleBackColor = True
        '
        'btnToDataFinale
        '
        resources.ApplyResources(Me.btnToDataFinale, "btnToDataFinale")
        Me.btnToDataFinale.Name = "btnToDataFinale"
        Me.btnToDataFinale.UseVisualStyleBackColor = True
        '
        'btnToDataIniziale
        '
        resources.ApplyResources(Me.btnToDataIniziale, "btnToDataIniziale")
        Me.btnToDataIniziale.Name = "btnToDataIniziale"
        Me.btnToDataIniziale.UseVisualStyleBackColor = True
        '
        'btnOraDx
        '
        resources.ApplyResources(Me.btnOraDx, "btnOraDx")
        Me.btnOraDx.Name = "btnOraDx"
        Me.btnOraDx.UseVisualStyleBackColor = True
        '
        'btnOraSx
        '
        resources.ApplyResources(Me.btnOraSx, "btnOraSx")
        Me.btnOraSx.Name = "btnOraSx"
        Me.btnOraSx.UseVisualStyleBackColor = True
        '
        'lblData
        '
        resources.ApplyResources(Me.lblData, "lblData")
        Me.lblData.Name = "lblData"
        '
        'lblTime
        '
        Me.lblTime.BackColor = System.Drawing.Color.White
        Me.lblTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblTime, "lblTime")
        Me.lblTime.Name = "lblTime"
        '
        'pnlInt
        '
        resources.ApplyResources(Me.pnlInt, "pnlInt")
        Me.pnlInt.Controls.Add(Me.Chart)
        Me.pnlInt.Name = "pnlInt"
        '
        'Chart
        '
        resources.ApplyResources(Me.Chart, "Chart")
        Me.Chart.Name = "Chart"
        Me.Chart.PropBag = resources.GetString("Chart.PropBag")
        '
        'csTop
        '
        Me.csTop.AnimationDelay = MAX_NUMERO_PENNE
        Me.csTop.AnimationStep = MAX_NUMERO_PENNE
        Me.csTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(152, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.csTop.BorderStyle3D = System.Windows.Forms.Border3DStyle.Flat
        Me.csTop.ControlToHide = Me.pnlLegenda
        Me.csTop.Cursor = System.Windows.Forms.Cursors.HSplit
        resources.ApplyResources(Me.csTop, "csTop")
        Me.csTop.ExpandParentForm = False
        Me.csTop.Name = "CollapsibleSplitter1"
        Me.csTop.TabStop = False
        Me.csTop.UseAnimations = False
        Me.csTop.VisualStyle = Landador.Controlli.VisualStyles.Mozilla
        '
        'pnlLegenda
        '
        resources.ApplyResources(Me.pnlLegenda, "pnlLegenda")
        Me.pnlLegenda.Controls.Add(Me.txtNome)
        Me.pnlLegenda.Controls.Add(Me.lblNome)
        Me.pnlLegenda.Controls.Add(Me.gbPenne)
        Me.pnlLegenda.Controls.Add(Me.gbTipoCanali)
        Me.pnlLegenda.Controls.Add(Me.gbMaxMinIst)
        Me.pnlLegenda.Controls.Add(Me.gbSelezGrafico)
        Me.pnlLegenda.Controls.Add(Me.gbOrientamento)
        Me.pnlLegenda.Name = "pnlLegenda"
        '
        'txtNome
        '
        resources.ApplyResources(Me.txtNome, "txtNome")
        Me.txtNome.Name = "txtNome"
        '
        'lblNome
        '
        resources.ApplyResources(Me.lblNome, "lblNome")
        Me.lblNome.Name = "lblNome"
        '
        'btnRipristina
        '
        resources.ApplyResources(Me.btnRipristina, "btnRipristina")
        Me.btnRipristina.Name = "btnRipristina"
        Me.btnRipristina.UseVisualStyleBackColor = True
        '
        'csBottom
        '
        Me.csBottom.AnimationDelay = MAX_NUMERO_PENNE
        Me.csBottom.AnimationStep = MAX_NUMERO_PENNE
        Me.csBottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(152, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.csBottom.BorderStyle3D = System.Windows.Forms.Border3DStyle.Flat
        Me.csBottom.ControlToHide = Nothing
        Me.csBottom.Cursor = System.Windows.Forms.Cursors.HSplit
        resources.ApplyResources(Me.csBottom, "csBottom")
        Me.csBottom.ExpandParentForm = False
        Me.csBottom.Name = "CollapsibleSplitter1"
        Me.csBottom.TabStop = False
        Me.csBottom.UseAnimations = False
        Me.csBottom.VisualStyle = Landador.Controlli.VisualStyles.Mozilla
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.pnlBottomDx)
        Me.pnlBottom.Controls.Add(Me.pnlTimeSelect)
        Me.pnlBottom.Controls.Add(Me.pnlIstogramma)
        resources.ApplyResources(Me.pnlBottom, "pnlBottom")
        Me.pnlBottom.Name = "pnlBottom"
        '
        'pnlBottomDx
        '
        resources.ApplyResources(Me.pnlBottomDx, "pnlBottomDx")
        Me.pnlBottomDx.Controls.Add(Me.btnEsporta2)
        Me.pnlBottomDx.Controls.Add(Me.btnEsporta1)
        Me.pnlBottomDx.Controls.Add(Me.btnRipristina)
        Me.pnlBottomDx.Name = "pnlBottomDx"
        '
        'btnEsporta2
        '
        resources.ApplyResources(Me.btnEsporta2, "btnEsporta2")
        Me.btnEsporta2.Name = "btnEsporta2"
        Me.btnEsporta2.UseVisualStyleBackColor = True
        '
        'btnEsporta1
        '
        resources.ApplyResources(Me.btnEsporta1, "btnEsporta1")
        Me.btnEsporta1.Name = "btnEsporta1"
        Me.btnEsporta1.UseVisualStyleBackColor = True
        '
        'pnlTimeSelect
        '
        Me.pnlTimeSelect.Controls.Add(Me.gbAvantiIndietro)
        Me.pnlTimeSelect.Controls.Add(Me.gbIntervallo)
        Me.pnlTimeSelect.Controls.Add(Me.gbDataFinale)
        Me.pnlTimeSelect.Controls.Add(Me.gbDataIniziale)
        resources.ApplyResources(Me.pnlTimeSelect, "pnlTimeSelect")
        Me.pnlTimeSelect.Name = "pnlTimeSelect"
        '
        'gbAvantiIndietro
        '
        Me.gbAvantiIndietro.Controls.Add(Me.btnIndietroVeloce)
        Me.gbAvantiIndietro.Controls.Add(Me.btnAvantiVeloce)
        Me.gbAvantiIndietro.Controls.Add(Me.btnAvanti)
        Me.gbAvantiIndietro.Controls.Add(Me.btnIndietro)
        resources.ApplyResources(Me.gbAvantiIndietro, "gbAvantiIndietro")
        Me.gbAvantiIndietro.Name = "gbAvantiIndietro"
        Me.gbAvantiIndietro.TabStop = False
        '
        'btnIndietroVeloce
        '
        resources.ApplyResources(Me.btnIndietroVeloce, "btnIndietroVeloce")
        Me.btnIndietroVeloce.Name = "btnIndietroVeloce"
        Me.btnIndietroVeloce.UseVisualStyleBackColor = True
        '
        'btnAvantiVeloce
        '
        resources.ApplyResources(Me.btnAvantiVeloce, "btnAvantiVeloce")
        Me.btnAvantiVeloce.Name = "btnAvantiVeloce"
        Me.btnAvantiVeloce.UseVisualStyleBackColor = True
        '
        'btnAvanti
        '
        resources.ApplyResources(Me.btnAvanti, "btnAvanti")
        Me.btnAvanti.Name = "btnAvanti"
        Me.btnAvanti.UseVisualStyleBackColor = True
        '
        'btnIndietro
        '
        resources.ApplyResources(Me.btnIndietro, "btnIndietro")
        Me.btnIndietro.Name = "btnIndietro"
        Me.btnIndietro.UseVisualStyleBackColor = True
        '
        'gbIntervallo
        '
        Me.gbIntervallo.Controls.Add(Me.cmbIntervallo)
        resources.ApplyResources(Me.gbIntervallo, "gbIntervallo")
        Me.gbIntervallo.Name = "gbIntervallo"
        Me.gbIntervallo.TabStop = False
        '
        'cmbIntervallo
        '
        Me.cmbIntervallo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbIntervallo, "cmbIntervallo")
        Me.cmbIntervallo.Name = "cmbIntervallo"
        '
        'gbDataFinale
        '
        Me.gbDataFinale.Controls.Add(Me.dtpTimeEnd)
        Me.gbDataFinale.Controls.Add(Me.dtpDateEnd)
        resources.ApplyResources(Me.gbDataFinale, "gbDataFinale")
        Me.gbDataFinale.Name = "gbDataFinale"
        Me.gbDataFinale.TabStop = False
        '
        'dtpTimeEnd
        '
        resources.ApplyResources(Me.dtpTimeEnd, "dtpTimeEnd")
        Me.dtpTimeEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTimeEnd.Name = "dtpTimeEnd"
        Me.dtpTimeEnd.ShowUpDown = True
        Me.dtpTimeEnd.Value = New Date(2006, 4, 10, 0, 0, 0, 0)
        '
        'dtpDateEnd
        '
        resources.ApplyResources(Me.dtpDateEnd, "dtpDateEnd")
        Me.dtpDateEnd.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateEnd.Name = "dtpDateEnd"
        Me.dtpDateEnd.Value = New Date(9998, 12, 31, 0, 0, 0, 0)
        '
        'gbDataIniziale
        '
        Me.gbDataIniziale.Controls.Add(Me.dtpTimeStart)
        Me.gbDataIniziale.Controls.Add(Me.dtpDateStart)
        resources.ApplyResources(Me.gbDataIniziale, "gbDataIniziale")
        Me.gbDataIniziale.Name = "gbDataIniziale"
        Me.gbDataIniziale.TabStop = False
        '
        'dtpTimeStart
        '
        resources.ApplyResources(Me.dtpTimeStart, "dtpTimeStart")
        Me.dtpTimeStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTimeStart.Name = "dtpTimeStart"
        Me.dtpTimeStart.ShowUpDown = True
        Me.dtpTimeStart.Value = New Date(2006, 4, 10, 0, 0, 0, 0)
        '
        'dtpDateStart
        '
        resources.ApplyResources(Me.dtpDateStart, "dtpDateStart")
        Me.dtpDateStart.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateStart.Name = "dtpDateStart"
        Me.dtpDateStart.Value = New Date(1900, 1, 1, 0, 0, 0, 0)
        '
        'pnlIstogramma
        '
        Me.pnlIstogramma.Controls.Add(Me.gbIstAvantiIndietro)
        Me.pnlIstogramma.Controls.Add(Me.gbScale)
        Me.pnlIstogramma.Controls.Add(Me.gbDataOra)
        resources.ApplyResources(Me.pnlIstogramma, "pnlIstogramma")
        Me.pnlIstogramma.Name = "pnlIstogramma"
        '
        'gbIstAvantiIndietro
        '
        Me.gbIstAvantiIndietro.Controls.Add(Me.btnIstAvanti)
        Me.gbIstAvantiIndietro.Controls.Add(Me.btnIstIndietro)
        resources.ApplyResources(Me.gbIstAvantiIndietro, "gbIstAvantiIndietro")
        Me.gbIstAvantiIndietro.Name = "gbIstAvantiIndietro"
        Me.gbIstAvantiIndietro.TabStop = False
        '
        'btnIstAvanti
        '
        resources.ApplyResources(Me.btnIstAvanti, "btnIstAvanti")
        Me.btnIstAvanti.Name = "btnIstAvanti"
        '
        'btnIstIndietro
        '
        resources.ApplyResources(Me.btnIstIndietro, "btnIstIndietro")
        Me.btnIstIndietro.Name = "btnIstIndietro"
        '
        'gbScale
        '
        Me.gbScale.Controls.Add(Me.lblOgni)
        Me.gbScale.Controls.Add(Me.cmbFrequenza)
        Me.gbScale.Controls.Add(Me.cmbScalaTemp)
        resources.ApplyResources(Me.gbScale, "gbScale")
        Me.gbScale.Name = "gbScale"
        Me.gbScale.TabStop = False
        '
        'lblOgni
        '
        resources.ApplyResources(Me.lblOgni, "lblOgni")
        Me.lblOgni.Name = "lblOgni"
        '
        'cmbFrequenza
        '
        Me.cmbFrequenza.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbFrequenza, "cmbFrequenza")
        Me.cmbFrequenza.Name = "cmbFrequenza"
        '
        'cmbScalaTemp
        '
        Me.cmbScalaTemp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbScalaTemp, "cmbScalaTemp")
        Me.cmbScalaTemp.Name = "cmbScalaTemp"
        '
        'gbDataOra
        '
        Me.gbDataOra.Controls.Add(Me.dtpIstDateStart)
        resources.ApplyResources(Me.gbDataOra, "gbDataOra")
        Me.gbDataOra.Name = "gbDataOra"
        Me.gbDataOra.TabStop = False
        '
        'dtpIstDateStart
        '
        resources.ApplyResources(Me.dtpIstDateStart, "dtpIstDateStart")
        Me.dtpIstDateStart.Name = "dtpIstDateStart"
        Me.dtpIstDateStart.Value = New Date(2006, 4, 12, 0, 0, 0, 0)
        '
        'TrendControl
        '
        Me.Controls.Add(Me.pnlExt)
        Me.Controls.Add(Me.csBottom)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.csTop)
        Me.Controls.Add(Me.pnlLegenda)
        resources.ApplyResources(Me, "$this")
        Me.Name = "TrendControl"
        Me.gbTipoCanali.ResumeLayout(False)
        Me.gbPenne.ResumeLayout(False)
        CType(Me.bsChannels, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdPenne, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cms.ResumeLayout(False)
        CType(Me.bsPenne, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlIntestazionePenne.ResumeLayout(False)
        Me.gbOrientamento.ResumeLayout(False)
        Me.gbSelezGrafico.ResumeLayout(False)
        Me.gbMaxMinIst.ResumeLayout(False)
        Me.pnlExt.ResumeLayout(False)
        Me.pnlExt.PerformLayout()
        Me.pnlInt.ResumeLayout(False)
        CType(Me.Chart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlLegenda.ResumeLayout(False)
        Me.pnlLegenda.PerformLayout()
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlBottomDx.ResumeLayout(False)
        Me.pnlTimeSelect.ResumeLayout(False)
        Me.gbAvantiIndietro.ResumeLayout(False)
        Me.gbIntervallo.ResumeLayout(False)
        Me.gbDataFinale.ResumeLayout(False)
        Me.gbDataIniziale.ResumeLayout(False)
        Me.pnlIstogramma.ResumeLayout(False)
        Me.gbIstAvantiIndietro.ResumeLayout(False)
        Me.gbScale.ResumeLayout(False)
        Me.gbDataOra.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
