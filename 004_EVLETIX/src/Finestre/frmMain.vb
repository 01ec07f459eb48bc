' Main window of a trend viewer that opens a .sqlite data file and passes its path to every trend
' tab, to the alarm control AC and to Note, then drives CSV export, printing, report settings and
' timed data refresh on those controls. The tab control holds the trend pages first and three
' fixed pages last, and every loop over trend controls depends on that order. Two "recent files"
' menus, one for data files and one for layout .ini files, are restored from Setting on load and
' written back on closing. Loading a layout adds or removes trend tabs to match it, and also loads
' a companion report-settings file next to the .ini. The shared state is mFile, mDBopened,
' mReportSettings and mLayoutSetting.
Imports Dratefen.Economics
Imports System.ComponentModel
Imports Landador.Configurazione
Imports System.Data.SQLite
Imports System.IO
Imports System.Windows.Forms
Imports Landador.Controlli
Imports C1.Win.C1Chart
Imports System.Drawing.Printing
Imports Landador.McLog
Imports Landador.Extensions
Imports Dratefen.MDBDati
Imports Res
Imports System.Threading
Imports Dratefen.Utility

Namespace Finestre
Public Class frmMain
    Inherits Form

#Region " Variabili "

    ''' <summary>
    ''' Set to True only after apri has passed the file to all controls; the timer checks it before
    ''' any automatic refresh.
    ''' </summary>
    Private mDBopened As Boolean = False
    ''' <summary>
    ''' Istanzio la classe di HTML Help
    ''' </summary>
    ''' <remarks>Essendoci un componente unico per ogni applicazione non va dichiarato nella classe di Designer ma viene creato automaticamente</remarks>
    Public HTMLHelp As New HTMLHelp(App.GetFileApp(Estensioni.Help))
    ''' <summary>
    ''' Created with defaults on first use by either report menu, replaced when the settings dialog
    ''' returns OK, loaded from the companion report file in leggiImpostazioni and saved by
    ''' salvaImpostazioni.
    ''' </summary>
    Private mReportSettings As ReportSettings

    'CONTATORE PER AUTOUPDATE DATI
    Dim mAutoUpdateCounter As Integer

#End Region

#Region "Impostazioni Form"

    ''' <summary>
    ''' Mi tengo le variabili interne della dimensione della finestra per poterle riapplicare
    ''' all'avvio... a tal motivo avrò delle proprietà personalizzate
    ''' </summary>
    Private mLeft2, mTop2, mWidth2, mHeight2 As Integer

    ''' <summary>
    ''' Restituisce le impostazioni del Form (dimensione, posizione e windowstate)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Impostazioni() As ImpostazioniFinestra
        Get
            ' Builds the result from the last Normal-state bounds rather than the current ones, so
            ' a maximized or minimized window saves its restore size together with its state.
            Dim impostazioniFrm = New ImpostazioniFinestra()

            With impostazioniFrm
                .Left = mLeft2
                .Top = mTop2
                .Width = mWidth2
                .Height = mHeight2
                .WindowState = WindowState
            End With

            Return impostazioniFrm
        End Get
        Set(ByVal value As ImpostazioniFinestra)
            With value
                ' SetBounds runs before WindowState is applied; while the form is still Normal
                ' this raises Resize, which records the bounds in mLeft2..mHeight2 before the
                ' state changes.
                SetBounds(.Left, .Top, .Width, .Height)
                WindowState = .WindowState
            End With
        End Set
    End Property

    ''' <summary>
    ''' Evento da allacciare per intercettare il resize del Form
    ''' </summary>
    ''' <param name="sender">Contiene l'oggetto che ha generato l'evento</param>
    ''' <param name="e">Contiene i dati specifici dell'evento</param>
    ''' <remarks>Tratta solo del resize in modalità Normal</remarks>
    Private Sub Dimensioni_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If WindowState = FormWindowState.Normal Then
            'Solo se sono in stato "Normale" morizzo posizione o dimensioni 
            'quando sono in maximized o minimized mi mantengo i valori precedenti
            mLeft2 = Left
            mTop2 = Top
            mWidth2 = Width
            mHeight2 = Height
        End If
    End Sub

#End Region

#Region "GestioneFileApertiInPassato"

    ''' <summary>
    ''' Each menu label has the form "&amp;N path", so Substring(3) drops the three-character
    ''' prefix, for example "&amp;3 C:\d.sqlite" gives "C:\d.sqlite"; this holds only while N is one
    ''' digit.
    ''' </summary>
    Public Property FileRecenti() As List(Of String)
        Get
            Dim files As New List(Of String)
            'Leggo tutti gli MDB nel Menù File Recenti
            For index As Integer = 0 To msFileRecenti.DropDownItems.Count - 1
                'Tolgo il numeroso e l'& e aggiungo il file
                files.Add(msFileRecenti.DropDownItems.Item(index).Text.Substring(3))
            Next

            Return files
        End Get
        Set(ByVal value As List(Of String))
            'Eseguo un Binding dei Files
            Dim Index As Integer = 0
            ' Empty, missing and non-.sqlite names are skipped, and Index counts only accepted
            ' entries, so numbering stays contiguous from 1 and items are inserted ahead of any
            ' items already in the menu.
            For i As Integer = 0 To value.Count - 1
                Dim fileName As String = value.Item(i).ToString
                If fileName.Length > 0 AndAlso IO.File.Exists(fileName) AndAlso fileName.EndsWith(".sqlite") Then
                    'controllo esistenza del file... slitterà export su file non esistenti
                    Dim menuItem = New ToolStripMenuItem
                    menuItem.Text = "&" & (Index + 1) & " " & fileName 'N File (indicizzato da 1) & nomeFile
                    AddHandler menuItem.Click, mEventHandlerFileRecenti
                    msFileRecenti.DropDownItems.Insert(Index, menuItem)
                    Index += 1
                End If
            Next
        End Set
    End Property

    ''' <summary>
    ''' Puts nomeFile at the top as "&amp;1", removes its older entry, renumbers the rest and trims
    ''' the list to MAX_FILE_RECENTI. Example: [&amp;1 A, &amp;2 B] and opening B gives [&amp;1 B,
    ''' &amp;1 A, &amp;2 B]; the match at i=2 removes "&amp;2 B"; renumbering makes "&amp;2 A".
    ''' </summary>
    Private Sub aggiornaFileRecenti(ByVal nomeFile As String)
        With msFileRecenti.DropDownItems

            Dim menuItem = New ToolStripMenuItem
            menuItem.Text = "&1 " & nomeFile 'N File (indicizzato da 1) & nomeFile
            AddHandler menuItem.Click, mEventHandlerFileRecenti
            .Insert(0, menuItem)

            ' Before renumbering, the item at position i still carries its old number i, because
            ' one item was inserted above it. That is why the label is compared against "&" & i.
            For i As Integer = 1 To .Count - 1
                If .Item(i).Text = "&" & i & " " & nomeFile Then
                    RemoveHandler .Item(i).Click, mEventHandlerFileRecenti
                    .RemoveAt(i)
                    Exit For
                End If
            Next

            'Da 2 perchè il primo l'ho aggiunto
            For i As Integer = 1 To .Count - 1
                ' Substring(2) removes "&N" and keeps the space and path, so the new number is
                ' prefixed directly to " path"; this assumes single-digit numbers.
                .Item(i).Text = "&" & (i + 1) & .Item(i).Text.Substring(2)
            Next

            'remove last item in case of max
            If .Count = MAX_FILE_RECENTI + 1 Then
                ' The handler is detached before the item is removed, using the same delegate
                ' field that attached it.
                RemoveHandler .Item(MAX_FILE_RECENTI).Click, mEventHandlerFileRecenti
                .RemoveAt(MAX_FILE_RECENTI)
            End If
        End With
    End Sub

    Private Sub msFileRecentiClick(ByVal sender As Object, ByVal e As EventArgs)
        ' apri calls aggiornaFileRecenti, so reopening from this menu also moves the entry back to
        ' the top.
        apri(CType(sender, ToolStripMenuItem).Text.Substring(3))
    End Sub

    ''' <summary>
    ''' Same label format and binding as FileRecenti, but for layout files and without an extension
    ''' filter.
    ''' </summary>
    Public Property FileConfigRecenti() As List(Of String)
        Get
            Dim files As New List(Of String)
            'Leggo tutti gli MDB nel Menù File Recenti
            For index As Integer = 0 To msFileConfigurazioniRecenti.DropDownItems.Count - 1
                'Tolgo il numeroso e l'& e aggiungo il file
                files.Add(msFileConfigurazioniRecenti.DropDownItems.Item(index).Text.Substring(3))
            Next

            Return files
        End Get
        Set(ByVal value As List(Of String))
            'Eseguo un Binding dei Files
            Dim Index As Integer = 0
            For i As Integer = 0 To value.Count - 1
                Dim fileName As String = value.Item(i).ToString
                If fileName.Length > 0 AndAlso IO.File.Exists(fileName) Then
                    Dim menuItem = New ToolStripMenuItem
                    menuItem.Text = "&" & (Index + 1) & " " & fileName 'N File (indicizzato da 1) & nomeFile
                    AddHandler menuItem.Click, mEventHandlerFileConfigRecenti
                    msFileConfigurazioniRecenti.DropDownItems.Insert(Index, menuItem)
                    Index += 1
                End If
            Next
        End Set
    End Property

    ''' <summary>
    ''' Same insert, de-duplicate, renumber and trim sequence as aggiornaFileRecenti, applied to the
    ''' layout-file menu.
    ''' </summary>
    Private Sub aggiornaFileConfigRecenti(ByVal nomeFile As String)
        With msFileConfigurazioniRecenti.DropDownItems

            Dim menuItem = New ToolStripMenuItem
            menuItem.Text = "&1 " & nomeFile 'N File (indicizzato da 1) & nomeFile
            AddHandler menuItem.Click, mEventHandlerFileConfigRecenti
            .Insert(0, menuItem)

            For i As Integer = 1 To .Count - 1
                If .Item(i).Text = "&" & i & " " & nomeFile Then
                    RemoveHandler .Item(i).Click, mEventHandlerFileConfigRecenti
                    .RemoveAt(i)
                    Exit For
                End If
            Next

            'Da 2 perchè il primo l'ho aggiunto
            For i As Integer = 1 To .Count - 1
                .Item(i).Text = "&" & (i + 1) & .Item(i).Text.Substring(2)
            Next

            'remove last item in case of max
            If .Count = MAX_FILE_RECENTI + 1 Then
                RemoveHandler .Item(MAX_FILE_RECENTI).Click, mEventHandlerFileConfigRecenti
                .RemoveAt(MAX_FILE_RECENTI)
            End If
        End With
    End Sub

    Private Sub msFileConfigRecentiClick(ByVal sender As Object, ByVal e As EventArgs)
        ' leggiImpostazioni also calls aggiornaFileConfigRecenti, which moves this entry to the
        ' top.
        leggiImpostazioni(CType(sender, ToolStripMenuItem).Text.Substring(3))
    End Sub

    ''' <summary>
    ''' Nine keeps every menu number a single digit, which the fixed Substring(3) and Substring(2)
    ''' offsets rely on.
    ''' </summary>
    Private Const MAX_FILE_RECENTI As Integer = 9
    ''' <summary>
    ''' Kept as fields so each AddHandler and RemoveHandler for menu items uses the same delegate.
    ''' </summary>
    Private mEventHandlerFileRecenti As EventHandler = New EventHandler(AddressOf msFileRecentiClick)
    Private mEventHandlerFileConfigRecenti As EventHandler = New EventHandler(AddressOf msFileConfigRecentiClick)

#End Region

#Region "Gestione Menù File"

    ''' <summary>
    ''' Path of the open data file, or Nothing after a failed open; addTabPage also gives it to
    ''' newly created trend tabs.
    ''' </summary>
    Private mFile As String
    Public ReadOnly Property File() As String
        Get
            Return mFile
        End Get
    End Property

    Private Sub msFileApri_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles msFileApri.Click, tbApri.Click

        Dim FileDlg As New OpenFileDialog
        With FileDlg
            .Filter = "File sqlite (*.sqlite)|*.sqlite"
            .FilterIndex = 1
            .RestoreDirectory = True
            .CheckFileExists = True

            If .ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
            apri(.FileName)
        End With
    End Sub

    Private Sub apri(ByVal file As String)
        ' The path is stored before opening and cleared again if opening fails below.
        mFile = file
        'Mi collego all'MDB
        'Uso handled per tappare lo slittamento degli errori
        Try
            ' Each trend tab, AC and Note receives the path in turn. An exception at any step
            ' jumps to the Catch below, which clears the path from the trend tabs and AC.
            For i As Integer = 0 To numeroTrendControl - 1
                Dim tc = DirectCast(TabControl.TabPages.Item(i).Controls(0), TrendControl)
                ' Imposto il ShowMinMax leggendo il settings corrispondente
                tc.ShowMinMax = Setting.ShowMinMax
                tc.File = file
            Next
            AC.File = file
            Note.File = file
            ' Reached only when all controls accepted the file, so failed opens do not enter the
            ' recent list.
            aggiornaFileRecenti(file)

            ' These flags enable export, print and manual refresh, and let the timer start
            ' automatic updates.
            mDBopened = True
            msFileCSV.Enabled = True
            tbCSV.Enabled = True
            tbStampa.Enabled = True

            Text = "Z-NET4 Trend Viewer - " & file
            slNomeDB.Text = TestiLoc.MDBaperto.FormatWith(file)

            Logger.WriteInfo(TestiLoc.DBApertoCorrettamente)

            msFileAggiorna.Enabled = True
            tbAggiorna.Enabled = True

            msStampaReport.Enabled = True 'Se ho aperto un DB posso sempre stampare
        Catch ex As Exception
            ' Rolls back the file on trend tabs and AC, clears mFile and mDBopened, and logs
            ' through WriteOnLogger, which also switches to the log tab.
            For i As Integer = 0 To numeroTrendControl - 1
                Dim tc = DirectCast(TabControl.TabPages.Item(i).Controls(0), TrendControl)
                tc.File = Nothing
            Next
            AC.File = Nothing
            mFile = Nothing
            mDBopened = False
            WriteOnLogger(TestiLoc.MDBErrore, TipoLog.Errore)
            WriteOnLogger(ex.ToString, TipoLog.Dettagli)
            msStampaReport.Enabled = False
        End Try
    End Sub

    ''' <summary>
    ''' Scrive sul logger e cambia il focus al Tab del log
    ''' </summary>
    ''' <param name="str">Stringa contenente il messaggio</param>
    ''' <param name="tipo">Tipo di log errore/info etc...</param>
    ''' <remarks>E' pubblica in maniera da poter essere utilizzata dai trend Control che la chiamano per regola dei Winforms</remarks>
    Public Sub WriteOnLogger(ByVal str As String, ByVal tipo As TipoLog)
        ' Calls made before Logger exists are ignored rather than failing.
        If Logger Is Nothing Then Exit Sub
        Logger.Write(str, tipo)
        ' Each logged message brings the log page to the front.
        TabControl.SelectedTab = tpLog
    End Sub

    Private Sub msFileAggiorna_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles msFileAggiorna.Click, tbAggiorna.Click
        aggiornaDati()
    End Sub

    Private runningAggiorna As Boolean
    ''' <summary>
    ''' While a control refreshes, the DoEvents loop keeps processing messages, so a timer tick or
    ''' button click can call this method again. runningAggiorna makes such nested calls return at
    ''' once.
    ''' </summary>
    Private Sub aggiornaDati()
        If runningAggiorna Then Exit Sub 'control re-entrant
        Try

            runningAggiorna = True

            For i As Integer = 0 To numeroTrendControl - 1
                Dim tc = DirectCast(TabControl.TabPages.Item(i).Controls(0), TrendControl)
                ' After each tab's AggiornaDati(False), 40 pauses of 10 ms with message pumping
                ' give roughly 400 ms per tab before the next tab starts, and the window keeps
                ' repainting meanwhile.
                tc.AggiornaDati(False)

                ' Bloccante in attesa di terminazione completa Aggiornamento DATI
                For s As Integer = 1 To 40
                    Thread.Sleep(10)
                    Application.DoEvents()
                Next s

            Next
            Logger.WriteInfo("Data updated.") 'in inglese

            runningAggiorna = False
        Catch ex As Exception
            Throw ex
        Finally
            ' Clearing the flag in Finally means an exception in one refresh does not block all
            ' later refreshes.
            runningAggiorna = False ' In finally per questione log e eccezioni, al primo arg, indipendentemente dall'errore avvenuto, libera 
            '                                          il blocco per le successive chiamate
        End Try
    End Sub

    Private Sub msFileApriConfigurazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles msFileApriConfigurazione.Click

        Dim FileDlg As New OpenFileDialog
        With FileDlg
            .Filter = "File ini (*.ini)|*.ini"
            .FilterIndex = 1
            .RestoreDirectory = True
            .CheckFileExists = True

            If .ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
            leggiImpostazioni(.FileName)
        End With
    End Sub

    Private Sub msFileSalvaConfigurazione_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles msFileSalvaConfigurazione.Click

        Dim FileDlg As New SaveFileDialog
        With FileDlg
            .Filter = "File ini (*.ini)|*.ini"
            .FilterIndex = 1
            .RestoreDirectory = True
            .CheckFileExists = False

            If .ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
            salvaImpostazioni(.FileName)
        End With
    End Sub

    Private Sub msFileCSV_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles msFileCSV.Click, tbCSV.Click
        ' Works only when the selected tab hosts a trend control; the date dialog is bounded by
        ' that trend's MinDate and MaxDate, and export runs only on OK.
        Dim trend = getTrendControl()
        If Not trend Is Nothing Then
            Using frmEsporta = New frmEsportaDate(trend.MinDate, trend.MaxDate)
                If frmEsporta.ShowDialog = DialogResult.OK Then trend.ExportToCSV(frmEsporta.SelezionaDate, frmEsporta.DataIniziale, frmEsporta.DataFinale)
            End Using
        End If
    End Sub

#End Region

#Region "Gestione Menù Help"

    Private Sub msHelpAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles msHelpAbout.Click
        ' The dialog is widened by 100 pixels. A non-zero Build adds a suffix, for example Build 3
        ' gives " (Beta 3)" after the formatted version.
        Dim f As New Landador.Finestre.frmAbout
        With f
            .Size = New Size(.Size.Width + 100, .Size.Height)
            .BorderStyleImage = BorderStyle.None
            .LogoImage = CommonRes.LogoAboutTrendViewer
            .Web = CommonRes.CompanyWEB
            .Email = CommonRes.CompanyEmail
            .ApplicationName = App.Descrizione
            Dim str As String = String.Empty
            If App.Build > 0 Then
                str = " (Beta " & App.Build & ")"
            End If
            .Version = App.VersioneFormattata & str
            .Company = CommonRes.CompanyFullName
            .Copyright = CommonRes.CompanyCopyright
            .ByLandador = True
            .ShowDialog(Me)
        End With
    End Sub

    Private Sub msFileEsci_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles msFileEsci.Click, tbEsci.Click
        Close()
    End Sub

    Private Sub msHelpHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles msHelpHelp.Click
        HTMLHelp.VisulizzaIndex("", Nothing)
    End Sub

#End Region

#Region "GestioneMenù Stampa"

    Private Sub msStampaReportImpostazioni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles msStampaReportImpostazioni.Click

        ' On first use this creates defaults: line chart, graph plus alarms, and default printer
        ' settings. Later calls refresh only the pens and date range from the current trend and
        ' keep the user's other choices.
        Dim trend = getTrendControl()
        If Not trend Is Nothing Then
            ' Uso new perchè in questa maniera lo resetto in maniera pulita
            Dim PenneSelez = trend.PenneSelezionate

            If mReportSettings Is Nothing Then
                Dim printerSettings As New Printing.PrinterSettings
                mReportSettings = New ReportSettings(Nothing, String.Empty, PenneSelez, trend.DateStart, trend.DateEnd, ReportSettings.TipoGrafico.LineaContinua, ReportSettings.Elementi.Grafico Or ReportSettings.Elementi.Allarmi, printerSettings)
            Else
                mReportSettings.ListaPenne = PenneSelez
                mReportSettings.DataIniziale = trend.DateStart
                mReportSettings.DataFinale = trend.DateEnd
            End If

            Dim f = New frmReportSettings(mReportSettings, True)
            ' Cancelling leaves mReportSettings unchanged.
            If f.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
            mReportSettings = f.Settings
        End If
    End Sub

    Private Sub msStampaReportStampa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msStampaReportStampa.Click
        Dim trend = getTrendControl()
        If Not trend Is Nothing Then
            ' Uso new perchè in questa maniera lo resetto in maniera pulita
            Dim str As String = String.Empty

            Dim PenneSelez = trend.PenneSelezionate

            ' Unlike the settings menu, existing settings are used as they are here: pens and
            ' dates are not refreshed from the current trend.
            If mReportSettings Is Nothing Then
                Dim printerSettings As New Printing.PrinterSettings
                mReportSettings = New ReportSettings(Nothing, String.Empty, PenneSelez, trend.DateStart, trend.DateEnd, ReportSettings.TipoGrafico.LineaContinua, ReportSettings.Elementi.Grafico Or ReportSettings.Elementi.Allarmi, printerSettings)
            End If

            'Stampa Grafici
            If mReportSettings.StampaElementi And ReportSettings.Elementi.Grafico Or _
               mReportSettings.StampaElementi And ReportSettings.Elementi.Tabella Then
                ' Reached when StampaElementi contains Grafico or Tabella; And binds tighter than
                ' Or, so the test is (flags And Grafico) Or (flags And Tabella), and any non-zero
                ' value counts as true.
                trend.SetReport = mReportSettings
                str = trend.StampaReport()

                ' A non-empty string from StampaReport is an error message; it is shown and alarm
                ' printing is skipped.
                If str.Length > 0 Then
                    MsgBox(str, MsgBoxStyle.Exclamation, "ERROR TREND")
                    Exit Sub
                End If
            End If

            'Stampa Allarmi
            If mReportSettings.StampaElementi And ReportSettings.Elementi.Allarmi Then
                ' Alarms are printed by AC with the same settings object, independently of the
                ' trend print.
                AC.SetReport = mReportSettings
                str = AC.StampaReport()
                If str.Length > 0 Then MsgBox(str, MsgBoxStyle.Exclamation, "ERROR ALARM")
            End If
        End If
    End Sub

#End Region

#Region "Form Load - Close"

    Private Sub frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Colors are applied first, so the designed trend control and the form share the
        ' background before the settings are read.
        rendering()

        Me.Icon = Res.CommonRes.IconTrendViewer
        Me.Text = "Z-NET4 Trend Viewer"
        'Imposto i TESTI LINGUA
        msHelpAbout.Text &= App.Descrizione & " ..."

        ' Any failure while reading saved settings is swallowed, and the form keeps its designer
        ' defaults.
        Try
            'Legggo le impostazioni pre-salvate
            With Setting
                ' Window bounds, the auto-update check and log column widths are restored only
                ' when window settings were saved.
                If Not .SettingsFinestra Is Nothing Then
                    Impostazioni = .SettingsFinestra
                    msStrumentiAutoUpdate.Checked = .AutoUpdate
                    'Caso della compatibilità con le versioni precedenti...
                    For i As Integer = 0 To .ErrorColumnsWidths.Count - 1
                        ' Zero or negative stored widths are replaced by 100, so no log column
                        ' becomes invisible.
                        If .ErrorColumnsWidths.Item(i) <= 0 Then
                            .ErrorColumnsWidths.Item(i) = 100
                        End If
                    Next
                    ctlLog.ColumnsWidth = .ErrorColumnsWidths
                End If
                'Leggo il contenuto del menù file recenti
                Me.FileRecenti = .FileRecenti
                Me.FileConfigRecenti = .FileConfigRecenti
            End With
        Catch ex As Exception
            'Comportamento di default....
            'Cestino eventuali errori del caso "cambiamento versione"
        End Try

        'Imposto nome al TC1 e metto titolo
        With Me.TC
            ' TC is the trend control placed in the designer, which becomes the first trend tab.
            .txtNome.Text = "Trend Viewer 1"
            .ChartBackColor = Color.FromArgb(Setting.ChartBackColor)
            .ChartForeColor = Color.FromArgb(Setting.ChartForeColor)
        End With

        'COMMAND LINE OPEN FILE
        If Environment.GetCommandLineArgs.Length > 1 Then
            ' The first argument is opened only if it ends in .sqlite and exists, for example
            ' "app.exe d.sqlite l.ini". The second argument is used only when the first was
            ' accepted and it ends in .ini.
            Dim FileMDB As String = Environment.GetCommandLineArgs(1)
            Dim FileIni As String = String.Empty
            If FileMDB.EndsWith(".sqlite") AndAlso IO.File.Exists(FileMDB) Then
                If Environment.GetCommandLineArgs.Length > 2 Then
                    FileIni = Environment.GetCommandLineArgs(2)
                    If Not FileIni.EndsWith(".ini") Then FileIni = String.Empty
                End If

                ' The data file opens before the layout, so tabs that leiggiImpostazioni adds get
                ' the path through mFile in addTabPage.
                apri(FileMDB)
                'apro file ini
                If FileIni.IsNotEmptyOrWhiteSpace AndAlso IO.File.Exists(FileIni) Then
                    leggiImpostazioni(FileIni)
                End If
            End If
        End If
    End Sub

    Private mColor As Color = Color.AliceBlue

    ''' <summary>
    ''' Switches the renderer and replaces the initial AliceBlue with a fixed light blue on the
    ''' form, menu, status bar and first trend control; addTabPage copies Me.BackColor to each new
    ''' tab.
    ''' </summary>
    Private Sub rendering()
        ' imposto il renderer
        Renderer.Utils.SetManagerRenderer(Renderer.Utils.RendererType.Office2010)
        'Imposto il BackColor in base al renderer impostato
        mColor = Color.FromArgb(255, 196, 218, 250)
        Me.BackColor = mColor
        ms.BackColor = mColor
        ss.BackColor = mColor
        TC.BackColor = mColor
    End Sub

    ''' <summary>
    ''' Runs on every close and writes window bounds, log column widths and both recent lists to
    ''' FileImpostazioni; the column list is cleared first so old widths do not accumulate.
    ''' </summary>
    Private Sub frm_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        'Salvo le impostazioni di dimensione e posizione Form
        With Setting
            .SettingsFinestra = Impostazioni
            .ErrorColumnsWidths.Clear()
            .ErrorColumnsWidths.AddRange(ctlLog.ColumnsWidth)
            .FileConfigRecenti = Me.FileConfigRecenti
            .FileRecenti = Me.FileRecenti
            .Save(FileImpostazioni)
        End With
    End Sub

#End Region

#Region "Salva e Carica Impostazioni"
    ''' <summary>
    ''' Every page except the last three is a trend tab at the front of the collection; for example,
    ''' 5 pages give trend controls at indexes 0 and 1.
    ''' </summary>
    Private ReadOnly Property numeroTrendControl() As Integer
        Get
            'tolgo 3 allarmi, note e log
            Return TabControl.TabPages.Count - 3
        End Get
    End Property

    Private mLayoutSetting As LayoutSettings
    ''' <summary>
    ''' RestoreOrEmpty supplies the layout; the trend tabs are then brought to the layout's count
    ''' and given its settings in order.
    ''' </summary>
    Private Sub leggiImpostazioni(ByVal file As String)
        mLayoutSetting = LayoutSettings.RestoreOrEmpty(file)

        aggiornaFileConfigRecenti(file)

        'aggiungo o tolgo i trend se necessario
        With mLayoutSetting
            ' Each pass removes the page at index TrendsSettings.Count, and the next surplus trend
            ' tab shifts into that index. With 4 trend tabs and 2 settings, page 2 is removed
            ' twice.
            If Me.numeroTrendControl > mLayoutSetting.TrendsSettings.Count Then
                'tolgo eccesso
                For i As Integer = mLayoutSetting.TrendsSettings.Count To numeroTrendControl - 1
                    removeTabPage(TabControl.TabPages(mLayoutSetting.TrendsSettings.Count))
                Next
            End If

            If numeroTrendControl < mLayoutSetting.TrendsSettings.Count Then
                'aggiungo eccesso
                For i As Integer = numeroTrendControl To mLayoutSetting.TrendsSettings.Count - 1
                    addTabPage()
                Next
            End If

            For i As Integer = 0 To numeroTrendControl - 1
                Dim tc = DirectCast(TabControl.TabPages.Item(i).Controls(0), TrendControl)

                ' Settings are matched to tabs by position: entry i goes to trend tab i.
                tc.Setting = .TrendsSettings.Item(i)
            Next
            AC.Setting = .AlarmsSettings
        End With

        'Carico Report
        Dim filereport = addSuffisso(file, "Report")
        If IO.File.Exists(filereport) Then
            Try
                ' A report file that cannot be restored clears the report settings instead of
                ' stopping the layout load.
                mReportSettings = ReportSettings.Restore(filereport)
            Catch ex As Exception
                mReportSettings = Nothing
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Creates a layout object if none was loaded, rebuilds the trend list from the current tabs in
    ''' tab order, saves it and the report settings, and shows any error in a message box.
    ''' </summary>
    Private Sub salvaImpostazioni(ByVal file As String)
        Try
            If mLayoutSetting Is Nothing Then mLayoutSetting = New LayoutSettings(file)
            With mLayoutSetting
                .TrendsSettings.Clear()

                For i As Integer = 0 To numeroTrendControl - 1
                    Dim tc = DirectCast(TabControl.TabPages.Item(i).Controls(0), TrendControl)

                    .TrendsSettings.Add(tc.Setting)
                Next

                .AlarmsSettings = AC.Setting

                .Save(file)
                aggiornaFileConfigRecenti(file)
            End With

            'Serializzo Report
            If Not mReportSettings Is Nothing Then
                ' BackupFile is turned off before each save of the companion report file.
                mReportSettings.BackupFile = False
                mReportSettings.Save(addSuffisso(file, "Report"))
            End If

        Catch ex As Exception
            MsgBox(TestiLoc.ImpossibileSerializzare & vbCrLf & ex.ToString)
        End Try
    End Sub
    Private Function addSuffisso(ByVal file As String, ByVal suffisso As String) As String
        ' ChangeExtension replaces the extension with the suffix, and the original extension is
        ' appended again: "C:\x\l.ini" becomes "C:\x\l.Report.ini", and a name without an
        ' extension gains only ".Report".
        Dim ext = IO.Path.GetExtension(file)
        Return IO.Path.ChangeExtension(file, suffisso) & ext
    End Function

#End Region

#Region "Stampa"

    Private Sub msStampaImpostaPagina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles msStampaImpostaPagina.Click
        ' This and the print handlers below act only on the trend control in the selected tab and
        ' do nothing on the fixed pages.
        Dim trend = getTrendControl()
        If Not trend Is Nothing Then
            trend.PageSetup()
        End If
    End Sub

    Private Sub msStampaImpostaStampante_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles msStampaImpostaStampante.Click
        Dim trend = getTrendControl()
        If Not trend Is Nothing Then
            trend.PrinterSetup()
        End If
    End Sub

    Private Sub msStampaScalaRiempi_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles msStampaScalaRiempi.Click
        Dim trend = getTrendControl()
        If Not trend Is Nothing Then
            ' FitPage scales the chart to the page; the handler below prints at ActualSize, and
            ' the default handler uses the control's own Print().
            trend.Print(PrintScaleEnum.FitPage)
        End If
    End Sub

    Private Sub msStampaScalaMax_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles msStampaScalaMax.Click
        Dim trend = getTrendControl()
        If Not trend Is Nothing Then
            trend.Print(PrintScaleEnum.ActualSize)
        End If
    End Sub

    Private Sub msStampaDefault_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles msStampaDefault.Click, tbStampa.Click
        Dim trend = getTrendControl()
        If Not trend Is Nothing Then
            trend.Print()
        End If
    End Sub

#End Region

#Region "Strumenti"

    Private Sub msStrumentiOpzioni_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles msStrumentiOpzioni.Click
        ' Colors are reapplied to every trend tab after the dialog closes, whatever its result,
        ' because the options may have changed Setting.
        Dim frmSetting = New frmOpzioni
        frmSetting.ShowDialog()
        For i As Integer = 0 To numeroTrendControl - 1
            With DirectCast(TabControl.TabPages.Item(i).Controls(0), TrendControl)
                .ChartBackColor = Color.FromArgb(Setting.ChartBackColor)
                .ChartForeColor = Color.FromArgb(Setting.ChartForeColor)
            End With
        Next
    End Sub

    ''' <summary>
    ''' Besides the clock, this counts ticks while auto-update is on and a file is open. A refresh
    ''' starts when the count exceeds AutoUpdateSeconds, so a value of 5 refreshes on the sixth
    ''' tick; otherwise the count restarts from zero.
    ''' </summary>
    Private Sub Timer1Secondo_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1Secondo.Tick
        slOra.Text = Now.ToLongTimeString
        slData.Text = Now.ToShortDateString

        'Logica FORM
        If Setting.AutoUpdate AndAlso mDBopened Then
            mAutoUpdateCounter += 1
            If mAutoUpdateCounter > Setting.AutoUpdateSeconds Then
                mAutoUpdateCounter = 0

                ' AGGIORNAMENTO DATI
                aggiornaDati()
            End If
        Else
            mAutoUpdateCounter = 0
        End If
    End Sub

    Private Sub msStrumentiAutoUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msStrumentiAutoUpdate.Click
        ' The new state goes straight into Setting, where the timer reads it and frm_Closing saves
        ' it.
        msStrumentiAutoUpdate.Checked = Not msStrumentiAutoUpdate.Checked
        Setting.AutoUpdate = msStrumentiAutoUpdate.Checked
    End Sub
#End Region

#Region "GestionePiùTrendControl"

    ''' <summary>
    ''' Returns Nothing when the selected page's first control is not a TrendControl, as on the
    ''' alarm, note and log pages; every caller checks for that.
    ''' </summary>
    Private Function getTrendControl() As TrendControl
        If Not (Me.TabControl.SelectedTab.Controls.Item(0)) Is Nothing AndAlso TypeOf (Me.TabControl.SelectedTab.Controls.Item(0)) Is TrendControl Then
            Return DirectCast(Me.TabControl.SelectedTab.Controls.Item(0), TrendControl)
        Else
            Return Nothing
        End If
    End Function

    Private Sub msModifica_DropDownOpening(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msModifica.DropDownOpening
        ' Removal is enabled only when the selected page hosts a TrendControl and there are more
        ' pages than the three fixed ones.
        msModificaRimuoviTrendViewer.Enabled = _
        Not (Me.TabControl.SelectedTab.Controls.Item(0)) Is Nothing AndAlso _
        TypeOf (Me.TabControl.SelectedTab.Controls.Item(0)) Is TrendControl AndAlso _
        Me.TabControl.TabPages.Count > 3
    End Sub

    Private Sub msModificaAggiungiTrendViewer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msModificaAggiungiTrendViewer.Click
        addTabPage()
    End Sub

    Private Sub msModificaRimuoviTrendViewer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msModificaRimuoviTrendViewer.Click
        Dim tp = Me.TabControl.SelectedTab
        removeTabPage(tp)
    End Sub

    ''' <summary>
    ''' The page leaves the collection first; then the hosted control and the page itself are
    ''' disposed.
    ''' </summary>
    Private Sub removeTabPage(ByVal tp As TabPage)
        Me.TabControl.TabPages.Remove(tp)
        tp.Controls(0).Dispose()
        tp.Dispose()
    End Sub

    ''' <summary>
    ''' Inserts at index numeroTrendControl, directly after the last trend tab, and numbers the name
    ''' from the new count; with 2 trend tabs the new one is "Trend Viewer 3".
    ''' </summary>
    Private Sub addTabPage()
        Dim currTrenNumber = Me.numeroTrendControl
        Dim tp = New TabPage
        Me.TabControl.TabPages.Insert(currTrenNumber, tp)

        Dim tc As TrendControl = New TrendControl()
        tp.Controls.Add(tc)
        tc.Dock = DockStyle.Fill
        ' settaggio controllo 
        tc.BackColor = Me.BackColor
        tc.ChartBackColor = Color.FromArgb(Setting.ChartBackColor)
        tc.ChartForeColor = Color.FromArgb(Setting.ChartForeColor)

        tc.txtNome.Text = "Trend Viewer " & (currTrenNumber + 1)

        'mando in focus al nuovo tab creato in memoria
        Me.TabControl.SelectedTab = tp
        ' The new tab gets the currently open data file, or Nothing if no file is open.
        tc.File = mFile
    End Sub

#End Region

End Class
End Namespace
