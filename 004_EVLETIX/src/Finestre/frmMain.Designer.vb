Namespace Finestre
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

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Dim AlarmsSettings1 As EVLETIX.AlarmsSettings = New EVLETIX.AlarmsSettings()
        Me.TabControl = New Landador.Controlli.TabControlEx()
        Me.tpTrend = New System.Windows.Forms.TabPage()
        Me.TC = New EVLETIX.TrendControl()
        Me.tpAlarm = New System.Windows.Forms.TabPage()
        Me.AC = New EVLETIX.AlarmControl()
        Me.tpNote = New System.Windows.Forms.TabPage()
        Me.Note = New EVLETIX.ctlNote()
        Me.tpLog = New System.Windows.Forms.TabPage()
        Me.ctlLog = New Landador.McLog.LoggerControl()
        Me.ms = New System.Windows.Forms.MenuStrip()
        Me.msFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.msFileApri = New System.Windows.Forms.ToolStripMenuItem()
        Me.msFileAggiorna = New System.Windows.Forms.ToolStripMenuItem()
        Me.msFileRecenti = New System.Windows.Forms.ToolStripMenuItem()
        Me.msFileSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.msFileApriConfigurazione = New System.Windows.Forms.ToolStripMenuItem()
        Me.msFileSalvaConfigurazione = New System.Windows.Forms.ToolStripMenuItem()
        Me.msFileConfigurazioniRecenti = New System.Windows.Forms.ToolStripMenuItem()
        Me.msFileSep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.msFileCSV = New System.Windows.Forms.ToolStripMenuItem()
        Me.msFileSep3 = New System.Windows.Forms.ToolStripSeparator()
        Me.msFileEsci = New System.Windows.Forms.ToolStripMenuItem()
        Me.msModifica = New System.Windows.Forms.ToolStripMenuItem()
        Me.msModificaAggiungiTrendViewer = New System.Windows.Forms.ToolStripMenuItem()
        Me.msModificaRimuoviTrendViewer = New System.Windows.Forms.ToolStripMenuItem()
        Me.msStampa = New System.Windows.Forms.ToolStripMenuItem()
        Me.msStampaImpostaPagina = New System.Windows.Forms.ToolStripMenuItem()
        Me.msStampaImpostaStampante = New System.Windows.Forms.ToolStripMenuItem()
        Me.msStampaSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.msStampaChart = New System.Windows.Forms.ToolStripMenuItem()
        Me.msStampaScalaRiempi = New System.Windows.Forms.ToolStripMenuItem()
        Me.msStampaScalaMax = New System.Windows.Forms.ToolStripMenuItem()
        Me.msStampaDefault = New System.Windows.Forms.ToolStripMenuItem()
        Me.msStampaReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.msStampaReportImpostazioni = New System.Windows.Forms.ToolStripMenuItem()
        Me.msStampaReportStampa = New System.Windows.Forms.ToolStripMenuItem()
        Me.msStrumenti = New System.Windows.Forms.ToolStripMenuItem()
        Me.msStrumentiOpzioni = New System.Windows.Forms.ToolStripMenuItem()
        Me.msStrumentiAutoUpdate = New System.Windows.Forms.ToolStripMenuItem()
        Me.msHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.msHelpHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.msHelpAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.ts = New System.Windows.Forms.ToolStrip()
        Me.tbApri = New System.Windows.Forms.ToolStripButton()
        Me.tbAggiorna = New System.Windows.Forms.ToolStripButton()
        Me.tbSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbCSV = New System.Windows.Forms.ToolStripButton()
        Me.tbStampa = New System.Windows.Forms.ToolStripButton()
        Me.tbSep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbEsci = New System.Windows.Forms.ToolStripButton()
        Me.ss = New System.Windows.Forms.StatusStrip()
        Me.slNomeDB = New System.Windows.Forms.ToolStripStatusLabel()
        Me.slData = New System.Windows.Forms.ToolStripStatusLabel()
        Me.slOra = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Timer1Secondo = New System.Windows.Forms.Timer(Me.components)
        Me.EvletixImageList = New Dratefen.Controlli.EvletixImageList()
        Me.TabControl.SuspendLayout()
        Me.tpTrend.SuspendLayout()
        Me.tpAlarm.SuspendLayout()
        Me.tpNote.SuspendLayout()
        Me.tpLog.SuspendLayout()
        Me.ms.SuspendLayout()
        Me.ts.SuspendLayout()
        Me.ss.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl
        '
        Me.TabControl.Bevel = True
        Me.TabControl.Controls.Add(Me.tpTrend)
        Me.TabControl.Controls.Add(Me.tpAlarm)
        Me.TabControl.Controls.Add(Me.tpNote)
        Me.TabControl.Controls.Add(Me.tpLog)
        Me.TabControl.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.TabControl, "TabControl")
        Me.EvletixImageList.SetImageList(Me.TabControl, CType(resources.GetObject("TabControl.ImageList"), Boolean))
        Me.TabControl.Multiline = True
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.SelectedTabColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(212, Byte), Integer), CType(CType(145, Byte), Integer))
        Me.TabControl.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        '
        'tpTrend
        '
        Me.tpTrend.Controls.Add(Me.TC)
        resources.ApplyResources(Me.tpTrend, "tpTrend")
        Me.tpTrend.Name = "tpTrend"
        '
        'TC
        '
        Me.TC.ChartBackColor = System.Drawing.Color.White
        Me.TC.ChartForeColor = System.Drawing.SystemColors.ControlDarkDark
        resources.ApplyResources(Me.TC, "TC")
        Me.TC.Name = "TC"
        Me.TC.ShowMinMax = False
        '
        'tpAlarm
        '
        Me.tpAlarm.Controls.Add(Me.AC)
        resources.ApplyResources(Me.tpAlarm, "tpAlarm")
        Me.tpAlarm.Name = "tpAlarm"
        '
        'AC
        '
        Me.AC.DataEnd = New Date(2006, 4, 28, 0, 0, 0, 0)
        Me.AC.DataStart = New Date(2006, 4, 28, 0, 0, 0, 0)
        resources.ApplyResources(Me.AC, "AC")
        Me.AC.File = Nothing
        Me.AC.Name = "AC"
        Me.AC.SetReport = Nothing
        Me.AC.Setting = AlarmsSettings1
        '
        'tpNote
        '
        Me.tpNote.Controls.Add(Me.Note)
        resources.ApplyResources(Me.tpNote, "tpNote")
        Me.tpNote.Name = "tpNote"
        '
        'Note
        '
        resources.ApplyResources(Me.Note, "Note")
        Me.Note.File = Nothing
        Me.Note.Name = "Note"
        '
        'tpLog
        '
        Me.tpLog.Controls.Add(Me.ctlLog)
        resources.ApplyResources(Me.tpLog, "tpLog")
        Me.tpLog.Name = "tpLog"
        '
        'ctlLog
        '
        Me.ctlLog.ColumnsWidth = CType(resources.GetObject("ctlLog.ColumnsWidth"), System.Collections.Generic.List(Of Integer))
        resources.ApplyResources(Me.ctlLog, "ctlLog")
        Me.ctlLog.Name = "ctlLog"
        '
        'ms
        '
        Me.EvletixImageList.SetImageList(Me.ms, CType(resources.GetObject("ms.ImageList"), Boolean))
        Me.ms.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.msFile, Me.msModifica, Me.msStampa, Me.msStampaReport, Me.msStrumenti, Me.msHelp})
        resources.ApplyResources(Me.ms, "ms")
        Me.ms.Name = "ms"
        '
        'msFile
        '
        Me.msFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.msFileApri, Me.msFileAggiorna, Me.msFileRecenti, Me.msFileSep1, Me.msFileApriConfigurazione, Me.msFileSalvaConfigurazione, Me.msFileConfigurazioniRecenti, Me.msFileSep2, Me.msFileCSV, Me.msFileSep3, Me.msFileEsci})
        Me.msFile.Name = "msFile"
        resources.ApplyResources(Me.msFile, "msFile")
        '
        'msFileApri
        '
        resources.ApplyResources(Me.msFileApri, "msFileApri")
        Me.EvletixImageList.SetImageKeyTSI(Me.msFileApri, resources.GetString("msFileApri.ImageKeyTSI"))
        Me.msFileApri.Name = "msFileApri"
        '
        'msFileAggiorna
        '
        resources.ApplyResources(Me.msFileAggiorna, "msFileAggiorna")
        Me.EvletixImageList.SetImageKeyTSI(Me.msFileAggiorna, resources.GetString("msFileAggiorna.ImageKeyTSI"))
        Me.msFileAggiorna.Name = "msFileAggiorna"
        '
        'msFileRecenti
        '
        Me.msFileRecenti.Name = "msFileRecenti"
        resources.ApplyResources(Me.msFileRecenti, "msFileRecenti")
        '
        'msFileSep1
        '
        Me.msFileSep1.Name = "msFileSep1"
        resources.ApplyResources(Me.msFileSep1, "msFileSep1")
        '
        'msFileApriConfigurazione
        '
        resources.ApplyResources(Me.msFileApriConfigurazione, "msFileApriConfigurazione")
        Me.EvletixImageList.SetImageKeyTSI(Me.msFileApriConfigurazione, resources.GetString("msFileApriConfigurazione.ImageKeyTSI"))
        Me.msFileApriConfigurazione.Name = "msFileApriConfigurazione"
        '
        'msFileSalvaConfigurazione
        '
        resources.ApplyResources(Me.msFileSalvaConfigurazione, "msFileSalvaConfigurazione")
        Me.EvletixImageList.SetImageKeyTSI(Me.msFileSalvaConfigurazione, resources.GetString("msFileSalvaConfigurazione.ImageKeyTSI"))
        Me.msFileSalvaConfigurazione.Name = "msFileSalvaConfigurazione"
        '
        'msFileConfigurazioniRecenti
        '
        Me.msFileConfigurazioniRecenti.Name = "msFileConfigurazioniRecenti"
        resources.ApplyResources(Me.msFileConfigurazioniRecenti, "msFileConfigurazioniRecenti")
        '
        'msFileSep2
        '
        Me.msFileSep2.Name = "msFileSep2"
        resources.ApplyResources(Me.msFileSep2, "msFileSep2")
        '
        'msFileCSV
        '
        resources.ApplyResources(Me.msFileCSV, "msFileCSV")
        Me.EvletixImageList.SetImageKeyTSI(Me.msFileCSV, resources.GetString("msFileCSV.ImageKeyTSI"))
        Me.msFileCSV.Name = "msFileCSV"
        '
        'msFileSep3
        '
        Me.msFileSep3.Name = "msFileSep3"
        resources.ApplyResources(Me.msFileSep3, "msFileSep3")
        '
        'msFileEsci
        '
        resources.ApplyResources(Me.msFileEsci, "msFileEsci")
        Me.EvletixImageList.SetImageKeyTSI(Me.msFileEsci, resources.GetString("msFileEsci.ImageKeyTSI"))
        Me.msFileEsci.Name = "msFileEsci"
        '
        'msModifica
        '
        Me.msModifica.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.msModificaAggiungiTrendViewer, Me.msModificaRimuoviTrendViewer})
        Me.msModifica.Name = "msModifica"
        resources.ApplyResources(Me.msModifica, "msModifica")
        '
        'msModificaAggiungiTrendViewer
        '
        resources.ApplyResources(Me.msModificaAggiungiTrendViewer, "msModificaAggiungiTrendViewer")
        Me.EvletixImageList.SetImageKeyTSI(Me.msModificaAggiungiTrendViewer, resources.GetString("msModificaAggiungiTrendViewer.ImageKeyTSI"))
        Me.msModificaAggiungiTrendViewer.Name = "msModificaAggiungiTrendViewer"
        '
        'msModificaRimuoviTrendViewer
        '
        resources.ApplyResources(Me.msModificaRimuoviTrendViewer, "msModificaRimuoviTrendViewer")
        Me.EvletixImageList.SetImageKeyTSI(Me.msModificaRimuoviTrendViewer, resources.GetString("msModificaRimuoviTrendViewer.ImageKeyTSI"))
        Me.msModificaRimuoviTrendViewer.Name = "msModificaRimuoviTrendViewer"
        '
        'msStampa
        '
        Me.msStampa.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.msStampaImpostaPagina, Me.msStampaImpostaStampante, Me.msStampaSep1, Me.msStampaChart})
        Me.msStampa.Name = "msStampa"
        resources.ApplyResources(Me.msStampa, "msStampa")
        '
        'msStampaImpostaPagina
        '
        resources.ApplyResources(Me.msStampaImpostaPagina, "msStampaImpostaPagina")
        Me.EvletixImageList.SetImageKeyTSI(Me.msStampaImpostaPagina, resources.GetString("msStampaImpostaPagina.ImageKeyTSI"))
        Me.msStampaImpostaPagina.Name = "msStampaImpostaPagina"
        '
        'msStampaImpostaStampante
        '
        resources.ApplyResources(Me.msStampaImpostaStampante, "msStampaImpostaStampante")
        Me.EvletixImageList.SetImageKeyTSI(Me.msStampaImpostaStampante, resources.GetString("msStampaImpostaStampante.ImageKeyTSI"))
        Me.msStampaImpostaStampante.Name = "msStampaImpostaStampante"
        '
        'msStampaSep1
        '
        Me.msStampaSep1.Name = "msStampaSep1"
        resources.ApplyResources(Me.msStampaSep1, "msStampaSep1")
        '
        'msStampaChart
        '
        Me.msStampaChart.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.msStampaScalaRiempi, Me.msStampaScalaMax, Me.msStampaDefault})
        Me.msStampaChart.Name = "msStampaChart"
        resources.ApplyResources(Me.msStampaChart, "msStampaChart")
        '
        'msStampaScalaRiempi
        '
        Me.msStampaScalaRiempi.Name = "msStampaScalaRiempi"
        resources.ApplyResources(Me.msStampaScalaRiempi, "msStampaScalaRiempi")
        '
        'msStampaScalaMax
        '
        Me.msStampaScalaMax.Name = "msStampaScalaMax"
        resources.ApplyResources(Me.msStampaScalaMax, "msStampaScalaMax")
        '
        'msStampaDefault
        '
        Me.msStampaDefault.Name = "msStampaDefault"
        resources.ApplyResources(Me.msStampaDefault, "msStampaDefault")
        '
        'msStampaReport
        '
        Me.msStampaReport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.msStampaReportImpostazioni, Me.msStampaReportStampa})
        resources.ApplyResources(Me.msStampaReport, "msStampaReport")
        Me.msStampaReport.Name = "msStampaReport"
        '
        'msStampaReportImpostazioni
        '
        resources.ApplyResources(Me.msStampaReportImpostazioni, "msStampaReportImpostazioni")
        Me.EvletixImageList.SetImageKeyTSI(Me.msStampaReportImpostazioni, resources.GetString("msStampaReportImpostazioni.ImageKeyTSI"))
        Me.msStampaReportImpostazioni.Name = "msStampaReportImpostazioni"
        '
        'msStampaReportStampa
        '
        resources.ApplyResources(Me.msStampaReportStampa, "msStampaReportStampa")
        Me.EvletixImageList.SetImageKeyTSI(Me.msStampaReportStampa, resources.GetString("msStampaReportStampa.ImageKeyTSI"))
        Me.msStampaReportStampa.Name = "msStampaReportStampa"
        '
        'msStrumenti
        '
        Me.msStrumenti.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.msStrumentiOpzioni, Me.msStrumentiAutoUpdate})
        Me.msStrumenti.Name = "msStrumenti"
        resources.ApplyResources(Me.msStrumenti, "msStrumenti")
        '
        'msStrumentiOpzioni
        '
        resources.ApplyResources(Me.msStrumentiOpzioni, "msStrumentiOpzioni")
        Me.EvletixImageList.SetImageKeyTSI(Me.msStrumentiOpzioni, resources.GetString("msStrumentiOpzioni.ImageKeyTSI"))
        Me.msStrumentiOpzioni.Name = "msStrumentiOpzioni"
        '
        'msStrumentiAutoUpdate
        '
        Me.msStrumentiAutoUpdate.Name = "msStrumentiAutoUpdate"
        resources.ApplyResources(Me.msStrumentiAutoUpdate, "msStrumentiAutoUpdate")
        '
        'msHelp
        '
        Me.msHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.msHelpHelp, Me.msHelpAbout})
        Me.msHelp.Name = "msHelp"
        resources.ApplyResources(Me.msHelp, "msHelp")
        '
        'msHelpHelp
        '
        resources.ApplyResources(Me.msHelpHelp, "msHelpHelp")
        Me.EvletixImageList.SetImageKeyTSI(Me.msHelpHelp, resources.GetString("msHelpHelp.ImageKeyTSI"))
        Me.msHelpHelp.Name = "msHelpHelp"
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
        Me.ts.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbApri, Me.tbAggiorna, Me.tbSep1, Me.tbCSV, Me.tbStampa, Me.tbSep2, Me.tbEsci})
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
        'tbAggiorna
        '
        Me.tbAggiorna.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tbAggiorna, "tbAggiorna")
        Me.EvletixImageList.SetImageKeyTSI(Me.tbAggiorna, resources.GetString("tbAggiorna.ImageKeyTSI"))
        Me.tbAggiorna.Name = "tbAggiorna"
        '
        'tbSep1
        '
        Me.tbSep1.Name = "tbSep1"
        resources.ApplyResources(Me.tbSep1, "tbSep1")
        '
        'tbCSV
        '
        Me.tbCSV.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tbCSV, "tbCSV")
        Me.EvletixImageList.SetImageKeyTSI(Me.tbCSV, resources.GetString("tbCSV.ImageKeyTSI"))
        Me.tbCSV.Name = "tbCSV"
        '
        'tbStampa
        '
        Me.tbStampa.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tbStampa, "tbStampa")
        Me.EvletixImageList.SetImageKeyTSI(Me.tbStampa, resources.GetString("tbStampa.ImageKeyTSI"))
        Me.tbStampa.Name = "tbStampa"
        '
        'tbSep2
        '
        Me.tbSep2.Name = "tbSep2"
        resources.ApplyResources(Me.tbSep2, "tbSep2")
        '
        'tbEsci
        '
        Me.tbEsci.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tbEsci, "tbEsci")
        Me.EvletixImageList.SetImageKeyTSI(Me.tbEsci, resources.GetString("tbEsci.ImageKeyTSI"))
        Me.tbEsci.Name = "tbEsci"
        '
        'ss
        '
        Me.ss.BackColor = System.Drawing.SystemColors.Control
        Me.ss.GripStyle = System.Windows.Forms.ToolStripGripStyle.Visible
        Me.ss.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.slNomeDB, Me.slData, Me.slOra})
        resources.ApplyResources(Me.ss, "ss")
        Me.ss.Name = "ss"
        '
        'slNomeDB
        '
        Me.slNomeDB.Margin = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.slNomeDB.Name = "slNomeDB"
        resources.ApplyResources(Me.slNomeDB, "slNomeDB")
        Me.slNomeDB.Spring = True
        '
        'slData
        '
        resources.ApplyResources(Me.slData, "slData")
        Me.slData.BackColor = System.Drawing.SystemColors.Window
        Me.slData.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.slData.Margin = New System.Windows.Forms.Padding(0, 2, -2, 2)
        Me.slData.Name = "slData"
        '
        'slOra
        '
        resources.ApplyResources(Me.slOra, "slOra")
        Me.slOra.BackColor = System.Drawing.SystemColors.Window
        Me.slOra.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.slOra.Margin = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.slOra.Name = "slOra"
        '
        'Timer1Secondo
        '
        Me.Timer1Secondo.Enabled = True
        Me.Timer1Secondo.Interval = 1000
        '
        'frmMain
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.TabControl)
        Me.Controls.Add(Me.ss)
        Me.Controls.Add(Me.ts)
        Me.Controls.Add(Me.ms)
        Me.MainMenuStrip = Me.ms
        Me.Name = "frmMain"
        Me.TabControl.ResumeLayout(False)
        Me.tpTrend.ResumeLayout(False)
        Me.tpAlarm.ResumeLayout(False)
        Me.tpNote.ResumeLayout(False)
        Me.tpLog.ResumeLayout(False)
        Me.ms.ResumeLayout(False)
        Me.ms.PerformLayout()
        Me.ts.ResumeLayout(False)
        Me.ts.PerformLayout()
        Me.ss.ResumeLayout(False)
        Me.ss.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TabControl As Landador.Controlli.TabControlEx
    Friend WithEvents tpTrend As System.Windows.Forms.TabPage
    Friend WithEvents tpAlarm As System.Windows.Forms.TabPage
    Friend WithEvents AC As AlarmControl
    Friend WithEvents TC As TrendControl
    Friend WithEvents ms As System.Windows.Forms.MenuStrip
    Friend WithEvents msFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msFileApri As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EvletixImageList As Dratefen.Controlli.EvletixImageList
    Friend WithEvents msFileRecenti As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msFileSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents msFileCSV As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msFileSep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents msFileEsci As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ts As System.Windows.Forms.ToolStrip
    Friend WithEvents tbApri As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbCSV As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbStampa As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbSep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbEsci As System.Windows.Forms.ToolStripButton
    Friend WithEvents msStampa As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msStampaImpostaPagina As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msStampaImpostaStampante As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msStampaSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents msStampaChart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msStampaScalaRiempi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msStampaScalaMax As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msStampaDefault As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msStampaReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msStampaReportImpostazioni As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msStampaReportStampa As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msStrumenti As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msStrumentiOpzioni As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msHelpHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msHelpAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ss As System.Windows.Forms.StatusStrip
    Friend WithEvents slNomeDB As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents slData As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents slOra As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Timer1Secondo As System.Windows.Forms.Timer
    Friend WithEvents tpLog As System.Windows.Forms.TabPage
    Friend WithEvents msModifica As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msModificaAggiungiTrendViewer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msModificaRimuoviTrendViewer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msFileApriConfigurazione As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msFileSalvaConfigurazione As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msFileConfigurazioniRecenti As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msFileSep3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents msFileAggiorna As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbAggiorna As System.Windows.Forms.ToolStripButton
    Friend WithEvents msStrumentiAutoUpdate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tpNote As System.Windows.Forms.TabPage
    Friend WithEvents Note As Global.EVLETIX.ctlNote
    Friend WithEvents ctlLog As Landador.McLog.LoggerControl
End Class
End Namespace
