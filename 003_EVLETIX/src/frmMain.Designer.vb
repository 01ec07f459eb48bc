Imports EVLETIX.Res
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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

    Friend WithEvents sdm As TD.SandDock.SandDockManager
    Friend WithEvents ctlLog As Landador.McLog.LoggerControl
    Friend WithEvents DockContainer1 As TD.SandDock.DockContainer
    Friend WithEvents NI As System.Windows.Forms.NotifyIcon
    Friend WithEvents winLog As TD.SandDock.DockableWindow
    Friend WithEvents pnlMain As Landador.Controlli.PanelEx
    Friend WithEvents Timer1Secondo As System.Windows.Forms.Timer
    Friend WithEvents IconeStato As System.Windows.Forms.ImageList
    Friend WithEvents dwForm As TD.SandDock.DockableWindow
    Friend WithEvents bb As Divelements.Navisight.ButtonBar
    Friend WithEvents nbImpostazioniGenerali As Divelements.Navisight.NavigationButton
    Friend WithEvents nbGruppiCanali As Divelements.Navisight.NavigationButton
    Friend WithEvents nbDisplay As Divelements.Navisight.NavigationButton
    Friend WithEvents nbGrafico As Divelements.Navisight.NavigationButton
    Friend WithEvents DockContainer2 As TD.SandDock.DockContainer
    Friend WithEvents TimerLicenza As System.Windows.Forms.Timer
    Friend WithEvents nbLicenza As Divelements.Navisight.NavigationButton
    Friend WithEvents nbReport As Divelements.Navisight.NavigationButton
    Friend WithEvents nbScheduler As Divelements.Navisight.NavigationButton

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  Non modificarla all'interno dell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.bb = New Divelements.Navisight.ButtonBar()
        Me.nbImpostazioniGenerali = New Divelements.Navisight.NavigationButton()
        Me.nbScheduler = New Divelements.Navisight.NavigationButton()
        Me.nbGruppiCanali = New Divelements.Navisight.NavigationButton()
        Me.nbDisplay = New Divelements.Navisight.NavigationButton()
        Me.nbGrafico = New Divelements.Navisight.NavigationButton()
        Me.nbReport = New Divelements.Navisight.NavigationButton()
        Me.nbCanali = New Divelements.Navisight.NavigationButton()
        Me.nbCalibrazione = New Divelements.Navisight.NavigationButton()
        Me.nbCanaliCalibrati = New Divelements.Navisight.NavigationButton()
        Me.nbLicenza = New Divelements.Navisight.NavigationButton()
        Me.nbNote = New Divelements.Navisight.NavigationButton()
        Me.nbStatoOPCUA = New Divelements.Navisight.NavigationButton()
        Me.sdm = New TD.SandDock.SandDockManager()
        Me.winLog = New TD.SandDock.DockableWindow()
        Me.ctlLog = New Landador.McLog.LoggerControl()
        Me.DockContainer1 = New TD.SandDock.DockContainer()
        Me.NI = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.pnlMain = New Landador.Controlli.PanelEx()
        Me.Timer1Secondo = New System.Windows.Forms.Timer(Me.components)
        Me.IconeStato = New System.Windows.Forms.ImageList(Me.components)
        Me.dwForm = New TD.SandDock.DockableWindow()
        Me.DockContainer2 = New TD.SandDock.DockContainer()
        Me.TimerLicenza = New System.Windows.Forms.Timer(Me.components)
        Me.fsw = New System.IO.FileSystemWatcher()
        Me.ss = New System.Windows.Forms.StatusStrip()
        Me.slLicenza = New System.Windows.Forms.ToolStripStatusLabel()
        Me.slData = New System.Windows.Forms.ToolStripStatusLabel()
        Me.slOra = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ms = New System.Windows.Forms.MenuStrip()
        Me.msFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.msFileApri = New System.Windows.Forms.ToolStripMenuItem()
        Me.msFileSalva = New System.Windows.Forms.ToolStripMenuItem()
        Me.msFileSalvaConNome = New System.Windows.Forms.ToolStripMenuItem()
        Me.msFileSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.msFileRecenti = New System.Windows.Forms.ToolStripMenuItem()
        Me.msFileSep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.msFileEsci = New System.Windows.Forms.ToolStripMenuItem()
        Me.msVisualizza = New System.Windows.Forms.ToolStripMenuItem()
        Me.msVisualizzaImpGen = New System.Windows.Forms.ToolStripMenuItem()
        Me.msVisualizzaScheduler = New System.Windows.Forms.ToolStripMenuItem()
        Me.msVisualizzaGruppiCanali = New System.Windows.Forms.ToolStripMenuItem()
        Me.msVisualizzaDisplay = New System.Windows.Forms.ToolStripMenuItem()
        Me.msVisualizzaGrafico = New System.Windows.Forms.ToolStripMenuItem()
        Me.msVisualizzaReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.msVisualizzaCanali = New System.Windows.Forms.ToolStripMenuItem()
        Me.msVisualizzaCalibrazione = New System.Windows.Forms.ToolStripMenuItem()
        Me.msVisualizzaCanaliCalibrati = New System.Windows.Forms.ToolStripMenuItem()
        Me.msVisualizzaStatoOPCUA = New System.Windows.Forms.ToolStripMenuItem()
        Me.msVisualizzaSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.msVisualizzaLicenza = New System.Windows.Forms.ToolStripMenuItem()
        Me.msUdm = New System.Windows.Forms.ToolStripMenuItem()
        Me.msOnline = New System.Windows.Forms.ToolStripMenuItem()
        Me.msOnlineConnetti = New System.Windows.Forms.ToolStripMenuItem()
        Me.msOnlineDisconnetti = New System.Windows.Forms.ToolStripMenuItem()
        Me.msOnlineSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.msOnlinePlay = New System.Windows.Forms.ToolStripMenuItem()
        Me.msOnlinePause = New System.Windows.Forms.ToolStripMenuItem()
        Me.msOnlineStop = New System.Windows.Forms.ToolStripMenuItem()
        Me.msOnlineSep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.msOnlineResetOutput = New System.Windows.Forms.ToolStripMenuItem()
        Me.msOnlineSep3 = New System.Windows.Forms.ToolStripSeparator()
        Me.msOnlineTrendViewer = New System.Windows.Forms.ToolStripMenuItem()
        Me.msStrumenti = New System.Windows.Forms.ToolStripMenuItem()
        Me.msStrumentiOpzioni = New System.Windows.Forms.ToolStripMenuItem()
        Me.msStrumentiConfigServer = New System.Windows.Forms.ToolStripMenuItem()
        Me.msStrumentiAvviaRidotto = New System.Windows.Forms.ToolStripMenuItem()
        Me.msStrumentiSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.msStrumentiLog = New System.Windows.Forms.ToolStripMenuItem()
        Me.msStrumentiSep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.msStrumentiLicense = New System.Windows.Forms.ToolStripMenuItem()
        Me.msHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.msHelpHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.msHelpSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.msHelpAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.ts = New System.Windows.Forms.ToolStrip()
        Me.tbApri = New System.Windows.Forms.ToolStripButton()
        Me.tbSalva = New System.Windows.Forms.ToolStripButton()
        Me.tbSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbConnetti = New System.Windows.Forms.ToolStripButton()
        Me.tbDisconnetti = New System.Windows.Forms.ToolStripButton()
        Me.tbSep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbPlay = New System.Windows.Forms.ToolStripButton()
        Me.tbPause = New System.Windows.Forms.ToolStripButton()
        Me.tbStop = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbResetOutput = New System.Windows.Forms.ToolStripButton()
        Me.tbTrendViewer = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbEsci = New System.Windows.Forms.ToolStripButton()
        Me.tbHelp = New System.Windows.Forms.ToolStripButton()
        Me.EvletixImageList = New Dratefen.Controlli.EvletixImageList()
        Me.winLog.SuspendLayout()
        Me.DockContainer1.SuspendLayout()
        Me.dwForm.SuspendLayout()
        Me.DockContainer2.SuspendLayout()
        CType(Me.fsw, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ss.SuspendLayout()
        Me.ms.SuspendLayout()
        Me.ts.SuspendLayout()
        Me.SuspendLayout()
        '
        'bb
        '
        resources.ApplyResources(Me.bb, "bb")
        Me.bb.BackColor = System.Drawing.SystemColors.Control
        Me.bb.Buttons.AddRange(New Divelements.Navisight.NavigationButton() {Me.nbImpostazioniGenerali, Me.nbScheduler, Me.nbGruppiCanali, Me.nbDisplay, Me.nbGrafico, Me.nbReport, Me.nbCanali, Me.nbCalibrazione, Me.nbCanaliCalibrati, Me.nbLicenza, Me.nbNote, Me.nbStatoOPCUA})
        Me.bb.ButtonSpacing = 2
        Me.bb.Name = "bb"
        '
        'nbImpostazioniGenerali
        '
        Me.nbImpostazioniGenerali.Image = CType(resources.GetObject("nbImpostazioniGenerali.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.nbImpostazioniGenerali, "nbImpostazioniGenerali")
        '
        'nbScheduler
        '
        Me.nbScheduler.Image = CType(resources.GetObject("nbScheduler.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.nbScheduler, "nbScheduler")
        '
        'nbGruppiCanali
        '
        Me.nbGruppiCanali.Image = CType(resources.GetObject("nbGruppiCanali.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.nbGruppiCanali, "nbGruppiCanali")
        '
        'nbDisplay
        '
        Me.nbDisplay.Image = CType(resources.GetObject("nbDisplay.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.nbDisplay, "nbDisplay")
        '
        'nbGrafico
        '
        Me.nbGrafico.Image = CType(resources.GetObject("nbGrafico.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.nbGrafico, "nbGrafico")
        '
        'nbReport
        '
        Me.nbReport.Image = CType(resources.GetObject("nbReport.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.nbReport, "nbReport")
        '
        'nbCanali
        '
        Me.nbCanali.Image = My.Resources.Resources.VarINI
        resources.ApplyResources(Me.nbCanali, "nbCanali")
        '
        'nbCalibrazione
        '
        Me.nbCalibrazione.Image = CType(resources.GetObject("nbCalibrazione.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.nbCalibrazione, "nbCalibrazione")
        '
        'nbCanaliCalibrati
        '
        Me.nbCanaliCalibrati.Image = My.Resources.Resources.Tools_05
        resources.ApplyResources(Me.nbCanaliCalibrati, "nbCanaliCalibrati")
        '
        'nbLicenza
        '
        Me.nbLicenza.Image = CType(resources.GetObject("nbLicenza.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.nbLicenza, "nbLicenza")
        '
        'nbNote
        '
        Me.nbNote.Image = My.Resources.Resources.Note_01
        resources.ApplyResources(Me.nbNote, "nbNote")
        '
        'nbStatoOPCUA
        '
        Me.nbStatoOPCUA.Image = My.Resources.Resources.Sort
        resources.ApplyResources(Me.nbStatoOPCUA, "nbStatoOPCUA")
        Me.nbStatoOPCUA.Visible = False
        '
        'sdm
        '
        Me.sdm.DockSystemContainer = Me
        Me.sdm.OwnerForm = Me
        '
        'winLog
        '
        Me.winLog.Controls.Add(Me.ctlLog)
        Me.winLog.Guid = New System.Guid("d164bd70-2bb4-4480-92e5-e5c25399b03d")
        resources.ApplyResources(Me.winLog, "winLog")
        Me.winLog.Name = "winLog"
        Me.winLog.ShowOptions = False
        Me.winLog.TabImage = CType(resources.GetObject("winLog.TabImage"), System.Drawing.Image)
        '
        'ctlLog
        '
        Me.ctlLog.ColumnsWidth = CType(resources.GetObject("ctlLog.ColumnsWidth"), System.Collections.Generic.List(Of Integer))
        resources.ApplyResources(Me.ctlLog, "ctlLog")
        Me.ctlLog.Name = "ctlLog"
        '
        'DockContainer1
        '
        Me.DockContainer1.Controls.Add(Me.winLog)
        resources.ApplyResources(Me.DockContainer1, "DockContainer1")
        Me.DockContainer1.LayoutSystem = New TD.SandDock.SplitLayoutSystem(738, 187, System.Windows.Forms.Orientation.Vertical, New TD.SandDock.LayoutSystemBase() {New TD.SandDock.ControlLayoutSystem(738, 187, New TD.SandDock.DockControl() {Me.winLog}, Me.winLog)})
        Me.DockContainer1.Manager = Me.sdm
        Me.DockContainer1.Name = "DockContainer1"
        '
        'NI
        '
        resources.ApplyResources(Me.NI, "NI")
        '
        'pnlMain
        '
        resources.ApplyResources(Me.pnlMain, "pnlMain")
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Style.Blend.Enabled = True
        '
        'Timer1Secondo
        '
        Me.Timer1Secondo.Enabled = True
        Me.Timer1Secondo.Interval = 1000
        '
        'IconeStato
        '
        Me.IconeStato.ImageStream = CType(resources.GetObject("IconeStato.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.IconeStato.TransparentColor = System.Drawing.Color.Transparent
        Me.IconeStato.Images.SetKeyName(0, "")
        Me.IconeStato.Images.SetKeyName(1, "")
        Me.IconeStato.Images.SetKeyName(2, "")
        Me.IconeStato.Images.SetKeyName(3, "")
        Me.IconeStato.Images.SetKeyName(4, "")
        Me.IconeStato.Images.SetKeyName(5, "")
        '
        'dwForm
        '
        Me.dwForm.AllowClose = False
        Me.dwForm.Controls.Add(Me.bb)
        Me.dwForm.Guid = New System.Guid("5a8ae7e7-b3fe-4926-b22b-3d6b17565264")
        resources.ApplyResources(Me.dwForm, "dwForm")
        Me.dwForm.Name = "dwForm"
        Me.dwForm.ShowOptions = False
        '
        'DockContainer2
        '
        resources.ApplyResources(Me.DockContainer2, "DockContainer2")
        Me.DockContainer2.Controls.Add(Me.dwForm)
        Me.DockContainer2.LayoutSystem = New TD.SandDock.SplitLayoutSystem(162, 285, System.Windows.Forms.Orientation.Horizontal, New TD.SandDock.LayoutSystemBase() {New TD.SandDock.ControlLayoutSystem(162, 285, New TD.SandDock.DockControl() {Me.dwForm}, Me.dwForm)})
        Me.DockContainer2.Manager = Me.sdm
        Me.DockContainer2.Name = "DockContainer2"
        '
        'TimerLicenza
        '
        Me.TimerLicenza.Interval = 1000
        '
        'fsw
        '
        Me.fsw.EnableRaisingEvents = True
        Me.fsw.SynchronizingObject = Me
        '
        'ss
        '
        Me.ss.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.ss, "ss")
        Me.ss.GripStyle = System.Windows.Forms.ToolStripGripStyle.Visible
        Me.EvletixImageList.SetImageList(Me.ss, CType(resources.GetObject("ss.ImageList"), Boolean))
        Me.ss.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.slLicenza, Me.slData, Me.slOra})
        Me.ss.Name = "ss"
        '
        'slLicenza
        '
        resources.ApplyResources(Me.slLicenza, "slLicenza")
        Me.slLicenza.ForeColor = System.Drawing.Color.Red
        Me.slLicenza.Margin = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.slLicenza.Name = "slLicenza"
        Me.slLicenza.Spring = True
        '
        'slData
        '
        resources.ApplyResources(Me.slData, "slData")
        Me.slData.BackColor = System.Drawing.SystemColors.Window
        Me.slData.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.slData.Margin = New System.Windows.Forms.Padding(0, 2, -2, 2)
        Me.slData.Name = "slData"
        '
        'slOra
        '
        resources.ApplyResources(Me.slOra, "slOra")
        Me.slOra.BackColor = System.Drawing.SystemColors.Window
        Me.slOra.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.slOra.Margin = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.slOra.Name = "slOra"
        '
        'ms
        '
        Me.EvletixImageList.SetImageList(Me.ms, CType(resources.GetObject("ms.ImageList"), Boolean))
        Me.ms.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.msFile, Me.msVisualizza, Me.msOnline, Me.msStrumenti, Me.msHelp})
        resources.ApplyResources(Me.ms, "ms")
        Me.ms.Name = "ms"
        '
        'msFile
        '
        Me.msFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.msFileApri, Me.msFileSalva, Me.msFileSalvaConNome, Me.msFileSep1, Me.msFileRecenti, Me.msFileSep2, Me.msFileEsci})
        Me.msFile.Name = "msFile"
        resources.ApplyResources(Me.msFile, "msFile")
        '
        'msFileApri
        '
        resources.ApplyResources(Me.msFileApri, "msFileApri")
        Me.EvletixImageList.SetImageKeyTSI(Me.msFileApri, resources.GetString("msFileApri.ImageKeyTSI"))
        Me.msFileApri.Name = "msFileApri"
        '
        'msFileSalva
        '
        resources.ApplyResources(Me.msFileSalva, "msFileSalva")
        Me.EvletixImageList.SetImageKeyTSI(Me.msFileSalva, resources.GetString("msFileSalva.ImageKeyTSI"))
        Me.msFileSalva.Name = "msFileSalva"
        '
        'msFileSalvaConNome
        '
        resources.ApplyResources(Me.msFileSalvaConNome, "msFileSalvaConNome")
        Me.EvletixImageList.SetImageKeyTSI(Me.msFileSalvaConNome, resources.GetString("msFileSalvaConNome.ImageKeyTSI"))
        Me.msFileSalvaConNome.Name = "msFileSalvaConNome"
        '
        'msFileSep1
        '
        Me.msFileSep1.Name = "msFileSep1"
        resources.ApplyResources(Me.msFileSep1, "msFileSep1")
        '
        'msFileRecenti
        '
        Me.msFileRecenti.Name = "msFileRecenti"
        resources.ApplyResources(Me.msFileRecenti, "msFileRecenti")
        '
        'msFileSep2
        '
        Me.msFileSep2.Name = "msFileSep2"
        resources.ApplyResources(Me.msFileSep2, "msFileSep2")
        '
        'msFileEsci
        '
        resources.ApplyResources(Me.msFileEsci, "msFileEsci")
        Me.EvletixImageList.SetImageKeyTSI(Me.msFileEsci, resources.GetString("msFileEsci.ImageKeyTSI"))
        Me.msFileEsci.Name = "msFileEsci"
        '
        'msVisualizza
        '
        Me.msVisualizza.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.msVisualizzaImpGen, Me.msVisualizzaScheduler, Me.msVisualizzaGruppiCanali, Me.msVisualizzaDisplay, Me.msVisualizzaGrafico, Me.msVisualizzaReport, Me.msVisualizzaCanali, Me.msVisualizzaCalibrazione, Me.msVisualizzaCanaliCalibrati, Me.msVisualizzaStatoOPCUA, Me.msVisualizzaSep1, Me.msVisualizzaLicenza, Me.msUdm})
        Me.msVisualizza.Name = "msVisualizza"
        resources.ApplyResources(Me.msVisualizza, "msVisualizza")
        '
        'msVisualizzaImpGen
        '
        resources.ApplyResources(Me.msVisualizzaImpGen, "msVisualizzaImpGen")
        Me.EvletixImageList.SetImageKeyTSI(Me.msVisualizzaImpGen, resources.GetString("msVisualizzaImpGen.ImageKeyTSI"))
        Me.msVisualizzaImpGen.Name = "msVisualizzaImpGen"
        '
        'msVisualizzaScheduler
        '
        resources.ApplyResources(Me.msVisualizzaScheduler, "msVisualizzaScheduler")
        Me.EvletixImageList.SetImageKeyTSI(Me.msVisualizzaScheduler, resources.GetString("msVisualizzaScheduler.ImageKeyTSI"))
        Me.msVisualizzaScheduler.Name = "msVisualizzaScheduler"
        '
        'msVisualizzaGruppiCanali
        '
        resources.ApplyResources(Me.msVisualizzaGruppiCanali, "msVisualizzaGruppiCanali")
        Me.EvletixImageList.SetImageKeyTSI(Me.msVisualizzaGruppiCanali, resources.GetString("msVisualizzaGruppiCanali.ImageKeyTSI"))
        Me.msVisualizzaGruppiCanali.Name = "msVisualizzaGruppiCanali"
        '
        'msVisualizzaDisplay
        '
        resources.ApplyResources(Me.msVisualizzaDisplay, "msVisualizzaDisplay")
        Me.EvletixImageList.SetImageKeyTSI(Me.msVisualizzaDisplay, resources.GetString("msVisualizzaDisplay.ImageKeyTSI"))
        Me.msVisualizzaDisplay.Name = "msVisualizzaDisplay"
        '
        'msVisualizzaGrafico
        '
        resources.ApplyResources(Me.msVisualizzaGrafico, "msVisualizzaGrafico")
        Me.EvletixImageList.SetImageKeyTSI(Me.msVisualizzaGrafico, resources.GetString("msVisualizzaGrafico.ImageKeyTSI"))
        Me.msVisualizzaGrafico.Name = "msVisualizzaGrafico"
        '
        'msVisualizzaReport
        '
        resources.ApplyResources(Me.msVisualizzaReport, "msVisualizzaReport")
        Me.EvletixImageList.SetImageKeyTSI(Me.msVisualizzaReport, resources.GetString("msVisualizzaReport.ImageKeyTSI"))
        Me.msVisualizzaReport.Name = "msVisualizzaReport"
        '
        'msVisualizzaCanali
        '
        resources.ApplyResources(Me.msVisualizzaCanali, "msVisualizzaCanali")
        Me.EvletixImageList.SetImageKeyTSI(Me.msVisualizzaCanali, resources.GetString("msVisualizzaCanali.ImageKeyTSI"))
        Me.msVisualizzaCanali.Name = "msVisualizzaCanali"
        '
        'msVisualizzaCalibrazione
        '
        resources.ApplyResources(Me.msVisualizzaCalibrazione, "msVisualizzaCalibrazione")
        Me.EvletixImageList.SetImageKeyTSI(Me.msVisualizzaCalibrazione, resources.GetString("msVisualizzaCalibrazione.ImageKeyTSI"))
        Me.msVisualizzaCalibrazione.Name = "msVisualizzaCalibrazione"
        '
        'msVisualizzaCanaliCalibrati
        '
        resources.ApplyResources(Me.msVisualizzaCanaliCalibrati, "msVisualizzaCanaliCalibrati")
        Me.EvletixImageList.SetImageKeyTSI(Me.msVisualizzaCanaliCalibrati, resources.GetString("msVisualizzaCanaliCalibrati.ImageKeyTSI"))
        Me.msVisualizzaCanaliCalibrati.Name = "msVisualizzaCanaliCalibrati"
        '
        'msVisualizzaStatoOPCUA
        '
        resources.ApplyResources(Me.msVisualizzaStatoOPCUA, "msVisualizzaStatoOPCUA")
        Me.EvletixImageList.SetImageKeyTSI(Me.msVisualizzaStatoOPCUA, resources.GetString("msVisualizzaStatoOPCUA.ImageKeyTSI"))
        Me.msVisualizzaStatoOPCUA.Name = "msVisualizzaStatoOPCUA"
        '
        'msVisualizzaSep1
        '
        Me.msVisualizzaSep1.Name = "msVisualizzaSep1"
        resources.ApplyResources(Me.msVisualizzaSep1, "msVisualizzaSep1")
        '
        'msVisualizzaLicenza
        '
        resources.ApplyResources(Me.msVisualizzaLicenza, "msVisualizzaLicenza")
        Me.EvletixImageList.SetImageKeyTSI(Me.msVisualizzaLicenza, resources.GetString("msVisualizzaLicenza.ImageKeyTSI"))
        Me.msVisualizzaLicenza.Name = "msVisualizzaLicenza"
        '
        'msUdm
        '
        Me.msUdm.Name = "msUdm"
        resources.ApplyResources(Me.msUdm, "msUdm")
        '
        'msOnline
        '
        Me.msOnline.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.msOnlineConnetti, Me.msOnlineDisconnetti, Me.msOnlineSep1, Me.msOnlinePlay, Me.msOnlinePause, Me.msOnlineStop, Me.msOnlineSep2, Me.msOnlineResetOutput, Me.msOnlineSep3, Me.msOnlineTrendViewer})
        Me.msOnline.Name = "msOnline"
        resources.ApplyResources(Me.msOnline, "msOnline")
        '
        'msOnlineConnetti
        '
        resources.ApplyResources(Me.msOnlineConnetti, "msOnlineConnetti")
        Me.EvletixImageList.SetImageKeyTSI(Me.msOnlineConnetti, resources.GetString("msOnlineConnetti.ImageKeyTSI"))
        Me.msOnlineConnetti.Name = "msOnlineConnetti"
        '
        'msOnlineDisconnetti
        '
        resources.ApplyResources(Me.msOnlineDisconnetti, "msOnlineDisconnetti")
        Me.EvletixImageList.SetImageKeyTSI(Me.msOnlineDisconnetti, resources.GetString("msOnlineDisconnetti.ImageKeyTSI"))
        Me.msOnlineDisconnetti.Name = "msOnlineDisconnetti"
        '
        'msOnlineSep1
        '
        Me.msOnlineSep1.Name = "msOnlineSep1"
        resources.ApplyResources(Me.msOnlineSep1, "msOnlineSep1")
        '
        'msOnlinePlay
        '
        resources.ApplyResources(Me.msOnlinePlay, "msOnlinePlay")
        Me.EvletixImageList.SetImageKeyTSI(Me.msOnlinePlay, resources.GetString("msOnlinePlay.ImageKeyTSI"))
        Me.msOnlinePlay.Name = "msOnlinePlay"
        '
        'msOnlinePause
        '
        resources.ApplyResources(Me.msOnlinePause, "msOnlinePause")
        Me.EvletixImageList.SetImageKeyTSI(Me.msOnlinePause, resources.GetString("msOnlinePause.ImageKeyTSI"))
        Me.msOnlinePause.Name = "msOnlinePause"
        '
        'msOnlineStop
        '
        resources.ApplyResources(Me.msOnlineStop, "msOnlineStop")
        Me.EvletixImageList.SetImageKeyTSI(Me.msOnlineStop, resources.GetString("msOnlineStop.ImageKeyTSI"))
        Me.msOnlineStop.Name = "msOnlineStop"
        '
        'msOnlineSep2
        '
        Me.msOnlineSep2.Name = "msOnlineSep2"
        resources.ApplyResources(Me.msOnlineSep2, "msOnlineSep2")
        '
        'msOnlineResetOutput
        '
        resources.ApplyResources(Me.msOnlineResetOutput, "msOnlineResetOutput")
        Me.msOnlineResetOutput.Name = "msOnlineResetOutput"
        '
        'msOnlineSep3
        '
        Me.msOnlineSep3.Name = "msOnlineSep3"
        resources.ApplyResources(Me.msOnlineSep3, "msOnlineSep3")
        '
        'msOnlineTrendViewer
        '
        resources.ApplyResources(Me.msOnlineTrendViewer, "msOnlineTrendViewer")
        Me.EvletixImageList.SetImageKeyTSI(Me.msOnlineTrendViewer, resources.GetString("msOnlineTrendViewer.ImageKeyTSI"))
        Me.msOnlineTrendViewer.Name = "msOnlineTrendViewer"
        '
        'msStrumenti
        '
        Me.msStrumenti.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.msStrumentiOpzioni, Me.msStrumentiConfigServer, Me.msStrumentiAvviaRidotto, Me.msStrumentiSep1, Me.msStrumentiLog, Me.msStrumentiSep2, Me.msStrumentiLicense})
        Me.msStrumenti.Name = "msStrumenti"
        resources.ApplyResources(Me.msStrumenti, "msStrumenti")
        '
        'msStrumentiOpzioni
        '
        resources.ApplyResources(Me.msStrumentiOpzioni, "msStrumentiOpzioni")
        Me.EvletixImageList.SetImageKeyTSI(Me.msStrumentiOpzioni, resources.GetString("msStrumentiOpzioni.ImageKeyTSI"))
        Me.msStrumentiOpzioni.Name = "msStrumentiOpzioni"
        '
        'msStrumentiConfigServer
        '
        resources.ApplyResources(Me.msStrumentiConfigServer, "msStrumentiConfigServer")
        Me.EvletixImageList.SetImageKeyTSI(Me.msStrumentiConfigServer, resources.GetString("msStrumentiConfigServer.ImageKeyTSI"))
        Me.msStrumentiConfigServer.Name = "msStrumentiConfigServer"
        '
        'msStrumentiAvviaRidotto
        '
        Me.msStrumentiAvviaRidotto.Name = "msStrumentiAvviaRidotto"
        resources.ApplyResources(Me.msStrumentiAvviaRidotto, "msStrumentiAvviaRidotto")
        '
        'msStrumentiSep1
        '
        Me.msStrumentiSep1.Name = "msStrumentiSep1"
        resources.ApplyResources(Me.msStrumentiSep1, "msStrumentiSep1")
        '
        'msStrumentiLog
        '
        Me.msStrumentiLog.Name = "msStrumentiLog"
        resources.ApplyResources(Me.msStrumentiLog, "msStrumentiLog")
        '
        'msStrumentiSep2
        '
        Me.msStrumentiSep2.Name = "msStrumentiSep2"
        resources.ApplyResources(Me.msStrumentiSep2, "msStrumentiSep2")
        '
        'msStrumentiLicense
        '
        Me.msStrumentiLicense.Name = "msStrumentiLicense"
        resources.ApplyResources(Me.msStrumentiLicense, "msStrumentiLicense")
        '
        'msHelp
        '
        Me.msHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.msHelpHelp, Me.msHelpSep1, Me.msHelpAbout})
        Me.msHelp.Name = "msHelp"
        resources.ApplyResources(Me.msHelp, "msHelp")
        '
        'msHelpHelp
        '
        resources.ApplyResources(Me.msHelpHelp, "msHelpHelp")
        Me.EvletixImageList.SetImageKeyTSI(Me.msHelpHelp, resources.GetString("msHelpHelp.ImageKeyTSI"))
        Me.msHelpHelp.Name = "msHelpHelp"
        '
        'msHelpSep1
        '
        Me.msHelpSep1.Name = "msHelpSep1"
        resources.ApplyResources(Me.msHelpSep1, "msHelpSep1")
        '
        'msHelpAbout
        '
        resources.ApplyResources(Me.msHelpAbout, "msHelpAbout")
        Me.EvletixImageList.SetImageKeyTSI(Me.msHelpAbout, resources.GetString("msHelpAbout.ImageKeyTSI"))
        Me.msHelpAbout.Name = "msHelpAbout"
        '
        'ts
        '
        Me.ts.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.EvletixImageList.SetImageList(Me.ts, CType(resources.GetObject("ts.ImageList"), Boolean))
        Me.ts.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbApri, Me.tbSalva, Me.tbSep1, Me.tbConnetti, Me.tbDisconnetti, Me.tbSep2, Me.tbPlay, Me.tbPause, Me.tbStop, Me.ToolStripSeparator1, Me.tbResetOutput, Me.tbTrendViewer, Me.ToolStripSeparator2, Me.tbEsci, Me.tbHelp})
        resources.ApplyResources(Me.ts, "ts")
        Me.ts.Name = "ts"
        '
        'tbApri
        '
        Me.tbApri.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tbApri, "tbApri")
        Me.EvletixImageList.SetImageKeyTSI(Me.tbApri, resources.GetString("tbApri.ImageKeyTSI"))
        Me.tbApri.Name = "tbApri"
        '
        'tbSalva
        '
        Me.tbSalva.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tbSalva, "tbSalva")
        Me.EvletixImageList.SetImageKeyTSI(Me.tbSalva, resources.GetString("tbSalva.ImageKeyTSI"))
        Me.tbSalva.Name = "tbSalva"
        '
        'tbSep1
        '
        Me.tbSep1.Name = "tbSep1"
        resources.ApplyResources(Me.tbSep1, "tbSep1")
        '
        'tbConnetti
        '
        Me.tbConnetti.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tbConnetti, "tbConnetti")
        Me.EvletixImageList.SetImageKeyTSI(Me.tbConnetti, resources.GetString("tbConnetti.ImageKeyTSI"))
        Me.tbConnetti.Name = "tbConnetti"
        '
        'tbDisconnetti
        '
        Me.tbDisconnetti.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tbDisconnetti, "tbDisconnetti")
        Me.EvletixImageList.SetImageKeyTSI(Me.tbDisconnetti, resources.GetString("tbDisconnetti.ImageKeyTSI"))
        Me.tbDisconnetti.Name = "tbDisconnetti"
        '
        'tbSep2
        '
        Me.tbSep2.Name = "tbSep2"
        resources.ApplyResources(Me.tbSep2, "tbSep2")
        '
        'tbPlay
        '
        Me.tbPlay.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tbPlay, "tbPlay")
        Me.EvletixImageList.SetImageKeyTSI(Me.tbPlay, resources.GetString("tbPlay.ImageKeyTSI"))
        Me.tbPlay.Name = "tbPlay"
        '
        'tbPause
        '
        Me.tbPause.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tbPause, "tbPause")
        Me.EvletixImageList.SetImageKeyTSI(Me.tbPause, resources.GetString("tbPause.ImageKeyTSI"))
        Me.tbPause.Name = "tbPause"
        '
        'tbStop
        '
        Me.tbStop.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tbStop, "tbStop")
        Me.EvletixImageList.SetImageKeyTSI(Me.tbStop, resources.GetString("tbStop.ImageKeyTSI"))
        Me.tbStop.Name = "tbStop"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'tbResetOutput
        '
        Me.tbResetOutput.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        resources.ApplyResources(Me.tbResetOutput, "tbResetOutput")
        Me.tbResetOutput.Name = "tbResetOutput"
        '
        'tbTrendViewer
        '
        Me.tbTrendViewer.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tbTrendViewer, "tbTrendViewer")
        Me.EvletixImageList.SetImageKeyTSI(Me.tbTrendViewer, resources.GetString("tbTrendViewer.ImageKeyTSI"))
        Me.tbTrendViewer.Name = "tbTrendViewer"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'tbEsci
        '
        Me.tbEsci.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tbEsci, "tbEsci")
        Me.EvletixImageList.SetImageKeyTSI(Me.tbEsci, resources.GetString("tbEsci.ImageKeyTSI"))
        Me.tbEsci.Name = "tbEsci"
        '
        'tbHelp
        '
        Me.tbHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tbHelp, "tbHelp")
        Me.EvletixImageList.SetImageKeyTSI(Me.tbHelp, resources.GetString("tbHelp.ImageKeyTSI"))
        Me.tbHelp.Name = "tbHelp"
        '
        'frmMain
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.DockContainer2)
        Me.Controls.Add(Me.DockContainer1)
        Me.Controls.Add(Me.ts)
        Me.Controls.Add(Me.ms)
        Me.Controls.Add(Me.ss)
        Me.Name = "frmMain"
        Me.Tag = "Guida/index.htm"
        Me.winLog.ResumeLayout(False)
        Me.DockContainer1.ResumeLayout(False)
        Me.dwForm.ResumeLayout(False)
        Me.DockContainer2.ResumeLayout(False)
        CType(Me.fsw, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ss.ResumeLayout(False)
        Me.ss.PerformLayout()
        Me.ms.ResumeLayout(False)
        Me.ms.PerformLayout()
        Me.ts.ResumeLayout(False)
        Me.ts.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ss As System.Windows.Forms.StatusStrip
    Friend WithEvents slLicenza As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents slData As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents slOra As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents EvletixImageList As Dratefen.Controlli.EvletixImageList
    Friend WithEvents ms As System.Windows.Forms.MenuStrip
    Friend WithEvents msFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msFileApri As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msFileRecenti As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msFileSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents msFileSalva As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msFileSep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents msFileEsci As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msVisualizza As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msVisualizzaImpGen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msVisualizzaScheduler As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msOnline As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msOnlineConnetti As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msOnlineDisconnetti As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msOnlineSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents msOnlinePlay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msStrumenti As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msStrumentiOpzioni As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msStrumentiAvviaRidotto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msHelpHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msHelpAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ts As System.Windows.Forms.ToolStrip
    Friend WithEvents tbApri As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbConnetti As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbSalva As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbDisconnetti As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbSep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbEsci As System.Windows.Forms.ToolStripButton
    Friend WithEvents msVisualizzaGruppiCanali As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msVisualizzaDisplay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msVisualizzaGrafico As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msVisualizzaReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msVisualizzaCalibrazione As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msVisualizzaSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents msVisualizzaLicenza As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msOnlinePause As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msOnlineStop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msOnlineSep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents msOnlineResetOutput As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbPlay As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbPause As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbStop As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbResetOutput As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents msStrumentiSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents msStrumentiLog As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msStrumentiSep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents msStrumentiLicense As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msHelpSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents nbCanaliCalibrati As Divelements.Navisight.NavigationButton
    Friend WithEvents msVisualizzaCanaliCalibrati As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents nbNote As Divelements.Navisight.NavigationButton
    Friend WithEvents nbCanali As Divelements.Navisight.NavigationButton
    Friend WithEvents msVisualizzaCanali As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents nbStatoOPCUA As Divelements.Navisight.NavigationButton
    Friend WithEvents msVisualizzaStatoOPCUA As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msStrumentiConfigServer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msUdm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msFileSalvaConNome As ToolStripMenuItem
    Friend WithEvents tbTrendViewer As ToolStripButton
    Friend WithEvents msOnlineSep3 As ToolStripSeparator
    Friend WithEvents msOnlineTrendViewer As ToolStripMenuItem
    Friend WithEvents fsw As System.IO.FileSystemWatcher
    Friend WithEvents nbCalibrazione As Divelements.Navisight.NavigationButton
End Class
