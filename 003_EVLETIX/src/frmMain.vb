Imports System.ComponentModel
Imports System.IO
Imports System.Windows.Forms
Imports Landador.Configurazione
Imports EVLETIX.Driver
Imports EVLETIX.DataRec
Imports Landador.Controlli.Renderer
Imports Landador.Extensions
Imports EVLETIX.Finestre
Imports EVLETIX.Risorse
Imports Res

Partial Public Class frmMain
    Implements EVLETIX.Driver.IParentObject

    ''' <summary>
    ''' Runs the designer layout first and then init, because init sets renderers and styles on
    ''' controls that InitializeComponent creates.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata InitializeComponent()
        init()
    End Sub

    ''' <summary>
    ''' The view currently hosted in pnlMain. It is declared WithEvents so that its TextChanged
    ''' marks the project as modified and its Disposed clears this field and the navigation button
    ''' checks.
    ''' </summary>
    Private WithEvents mCurrentControl As Control
    ''' <summary>
    ''' The open project, or Nothing when none is open. It is declared WithEvents so that
    ''' StateChanged refreshes the online menu and toolbar buttons.
    ''' </summary>
    Private WithEvents mPrj As Project

#Region "Proprietà pubbliche"
    ''' <summary>
    ''' The getter takes the window placement from the last normal-state bounds (mLeft2 and the
    ''' others), not from the current Left/Top, so a form that is minimized or maximized still saves
    ''' its restore size. It also copies the log column widths and the start-minimized flag. The
    ''' setter applies the same values back, and applies column widths only when the saved array
    ''' exists.
    ''' </summary>
    Public Property Impostazioni As ImpostazioniFinestra
        Get
            Dim imp As New ImpostazioniFinestra

            With imp
                .Left = mLeft2
                .Top = mTop2
                .Width = mWidth2
                .Height = mHeight2
                .WindowState = WindowState
                With ctlLog.ColumnsWidth
                    ' ReDim to Count - 1 gives exactly Count slots. With zero columns the upper
                    ' bound is -1, which yields an empty array.
                    ReDim imp.lvErroriColumnsWidths(.Count - 1)
                    For i As Integer = 0 To .Count - 1
                        imp.lvErroriColumnsWidths(i) = .Item(i)
                    Next
                End With
                .RidottoAIcona = msStrumentiAvviaRidotto.Checked
            End With

            Return imp
        End Get
        Set(value As ImpostazioniFinestra)
            With value
                msStrumentiAvviaRidotto.Checked = .RidottoAIcona
                ' Bounds are applied before the window state. A form restored to Maximized
                ' therefore keeps the saved normal-size bounds as its restore bounds.
                SetBounds(.Left, .Top, .Width, .Height)
                WindowState = .WindowState
                If .lvErroriColumnsWidths IsNot Nothing Then
                    Dim ll As New List(Of Integer)
                    ll.AddRange(.lvErroriColumnsWidths)
                    ctlLog.ColumnsWidth = ll
                End If
                ' The menu check follows the log window's actual open state, not a saved flag.
                msStrumentiLog.Checked = winLog.IsOpen
            End With
        End Set
    End Property

    ''' <summary>
    ''' Dimensioni della finestra principale in stato normale
    ''' </summary>
    ''' <remarks></remarks>
    Private mLeft2 As Integer
    Private mTop2 As Integer
    Private mWidth2 As Integer
    Private mHeight2 As Integer

    ''' <summary>
    ''' Runs on every Resize but records values only in the Normal state. The fields therefore
    ''' always hold the last normal-state bounds that Impostazioni saves. Main_Resize also handles
    ''' the same event.
    ''' </summary>
    Private Sub Dimensioni_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Resize
        If WindowState = FormWindowState.Normal Then
            mLeft2 = Left
            mTop2 = Top
            mWidth2 = Width
            mHeight2 = Height
        End If
    End Sub

    ''' <summary>
    ''' The recent-files menu holds at most this many entries. Keeping it at 9 also keeps every
    ''' number prefix to a single digit, which the three-character Substring(3) strips rely on.
    ''' </summary>
    Const MAX_FILE_RECENTI As Integer = 9
    ''' <summary>
    ''' A single shared delegate instance, so that RemoveHandler detaches exactly the delegate that
    ''' AddHandler attached to each menu item.
    ''' </summary>
    Dim mEventHandlerFileRecenti As New EventHandler(AddressOf msFileRecentiClick)

    Public Property FileRecenti As List(Of String)
        Get
            Dim files As New List(Of String)
            With msFileRecenti.DropDownItems
                For i As Integer = 0 To .Count - 1
                    ' Each item's text has the form "&n path". Dropping the first three characters
                    ' ("&1 ") recovers the path.
                    files.Add(.Item(i).Text.Substring(3))
                Next
            End With
            Return files
        End Get
        Set(value As List(Of String))
            ' c counts only the accepted entries, so numbering stays contiguous when missing files
            ' are skipped. For ["a", "gone", "b"] where gone does not exist, a becomes "&1 a" at
            ' index 0 and b becomes "&2 b" at index 1.
            Dim c As Integer = 0

            With msFileRecenti.DropDownItems
                Dim msi As ToolStripMenuItem

                For i As Integer = 0 To value.Count - 1
                    Dim f As String = value(i).ToString

                    ' Empty paths and paths to files that no longer exist are dropped silently.
                    If f.Length > 0 AndAlso System.IO.File.Exists(f) Then
                        msi = New ToolStripMenuItem
                        msi.Text = "&" & (c + 1) & " " & f
                        AddHandler msi.Click, mEventHandlerFileRecenti
                        ' Inserting at c keeps the order of the list and places the entries ahead
                        ' of any items already in the menu.
                        .Insert(c, msi)

                        c += 1
                    End If
                Next
            End With
        End Set
    End Property

    ''' <summary>
    ''' Puts nomeFile at the top as "&amp;1 ", removes any older entry for the same file, renumbers
    ''' the rest and trims the list to MAX_FILE_RECENTI.
    ''' </summary>
    Private Sub aggiornaFileRecenti(ByVal nomeFile As String)
        With msFileRecenti.DropDownItems
            Dim msi As New ToolStripMenuItem

            msi.Text = "&1 " & nomeFile
            AddHandler msi.Click, mEventHandlerFileRecenti
            .Insert(0, msi)

            Dim i As Integer

            ' The new item has pushed every old entry down one slot, but each old entry still
            ' carries its old number, which now equals its new index. A file that was "&3 x" at
            ' index 2 is now at index 3, so it matches "&" & 3 & " x" when i = 3. Only the first
            ' match is removed.
            For i = 1 To .Count - 1
                If .Item(i).Text = "&" & i & " " & nomeFile Then
                    RemoveHandler .Item(i).Click, mEventHandlerFileRecenti
                    .RemoveAt(i)
                    Exit For
                End If
            Next

            ' Rimetto progressivi
            For i = 1 To .Count - 1
                ' Substring(2) keeps " path" and drops the old "&n". The prefix is then rewritten
                ' as index + 1. Index 0 already holds "&1".
                .Item(i).Text = "&" & (i + 1) & .Item(i).Text.Substring(2)
            Next

            ' Cancello eventuali oggetti di troppo
            If .Count = MAX_FILE_RECENTI + 1 Then
                RemoveHandler .Item(MAX_FILE_RECENTI).Click, mEventHandlerFileRecenti
                .RemoveAt(MAX_FILE_RECENTI)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Asks about unsaved changes first. Cancel aborts, Yes saves, and No clears the modified flag.
    ''' It then opens the path taken from the clicked item's text.
    ''' </summary>
    Private Sub msFileRecentiClick(ByVal sender As Object, ByVal e As EventArgs)
        If Modificato Then
            Select Case MsgBox(Landador.Testi.TestiComuni.ProgettoModificato, MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.Information)
                Case MsgBoxResult.Cancel
                    Exit Sub
                Case MsgBoxResult.Yes
                    fileSalva()
                Case MsgBoxResult.No
                    Modificato = False
            End Select
        End If

        ' Uses the same three-character "&n " prefix stripping as the FileRecenti getter.
        Dim f As String = DirectCast(sender, ToolStripMenuItem).Text.Substring(3)

        Try
            apriProgetto(f)
        Catch ex As Exception
            Logger.WriteError(ex.Message)
        Finally
            ' If the attempt leaves no project open, the modified flag and the " *" title marker
            ' are reset.
            If mPrj Is Nothing Then Modificato = False
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Sets the renderers for the dock manager and the navigation bar, the gradient fill of the
    ''' main panel, and the project-file filter of the folder watcher.
    ''' </summary>
    Private Sub init()
        ' Period of the license timer. It is started on connect, and TimerLicenza_Tick stops
        ' recording when the license check fails.
        TimerLicenza.Interval = 300500

        Dim pr As New TD.SandDock.Rendering.Office2003Renderer
        pr.ColorScheme = TD.SandDock.Rendering.WindowsColorScheme.HomeStead
        sdm.Renderer = pr
        Dim nr As New NavisightRender
        nr.ColorScheme = Divelements.Navisight.Rendering.WindowsXPColorScheme.HomeStead
        nr.BackgroundColor = GradientColor1
        bb.Renderer = nr

        With pnlMain
            .Dock = DockStyle.Fill
            With .Style.Blend
                .Style = Landador.Controlli.BlendStyle.Horizontal
                .StartColor = GradientColor2
                .FinishColor = GradientColor1
            End With
        End With

        ' The watcher reports only .sdr files. Its folder is set in apriProgetto when a project
        ' opens.
        fsw.Filter = "*.sdr"
    End Sub

    Private Sub msFileApri_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msFileApri.Click, tbApri.Click
        fileApri()
    End Sub

    Private Sub msFileSalva_Click(sender As Object, e As EventArgs) Handles msFileSalva.Click, tbSalva.Click
        fileSalva()
    End Sub

    Private Sub msFileSalvaConNome_Click(sender As Object, e As EventArgs) Handles msFileSalvaConNome.Click
        ' Needs an open project. The menu item is enabled only while a project is open,
        ' disconnected and unmodified, as set by Modificato.
        Dim salvaConNome As New frmSalvaConNome(mPrj.DR.NomeFile)
        If salvaConNome.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim filename As String = salvaConNome.FileName

            With mPrj.DR
                ' Copies both the recorder file and its companion .xml under the new name in the
                ' same folder, then opens the copy. Folder is concatenated straight onto the name,
                ' so it must already end with a path separator. File.Copy throws when the target
                ' already exists.
                System.IO.File.Copy(.Folder & .NomeFile & CommonRes.EVLETIX_EXT_DR, .Folder & filename & CommonRes.EVLETIX_EXT_DR)
                System.IO.File.Copy(.Folder & .NomeFile & ".xml", .Folder & filename & ".xml")

                apriProgetto(.Folder & filename & CommonRes.EVLETIX_EXT_DR)
            End With
        End If
    End Sub

    Private Sub msFileEsci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msFileEsci.Click, tbEsci.Click
        fileEsci()
    End Sub

    Private Sub fileApri()
        Dim ofd As New OpenFileDialog

        ofd.Filter = Landador.Testi.TestiComuni.Progetto & " .sdr (*.sdr)|*.sdr"
        ofd.FilterIndex = 1
        ofd.RestoreDirectory = True
        ofd.CheckFileExists = True
        ofd.InitialDirectory = Setting.CartellaProgetti

        If ofd.ShowDialog() = DialogResult.OK Then
            apriProgetto(ofd.FileName)
        End If
    End Sub

    ''' <summary>
    ''' SavingFile is raised before Save so that the watcher's Changed event caused by this write is
    ''' not taken as an external edit. fsw_Changed reads the flag and resets it.
    ''' </summary>
    Private Sub fileSalva()
        If Progetto IsNot Nothing Then
            With Progetto.DR
                .SavingFile = True
                .Save()
            End With

            ' The flag is cleared only when a project is open.
            Modificato = False
        End If
    End Sub

    Private Sub fileEsci()
        Close()
    End Sub

    Private Sub msStrumentiOpzioni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msStrumentiOpzioni.Click
        Dim p As New frmOpzioniLog(Logger)

        p.ShowDialog()
    End Sub

    Private Sub msStrumentiLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msStrumentiLog.Click
        ' The check state is flipped first and then decides whether the log window opens or
        ' closes. winLog_Closing clears it when the window is closed another way.
        msStrumentiLog.Checked = Not msStrumentiLog.Checked
        If msStrumentiLog.Checked Then
            winLog.Open()
        Else
            winLog.Close()
        End If
    End Sub

    Private Sub msStrumentiAvviaRidotto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msStrumentiAvviaRidotto.Click
        msStrumentiAvviaRidotto.Checked = Not msStrumentiAvviaRidotto.Checked
    End Sub

    Private Sub msStrumentiLicense_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msStrumentiLicense.Click
        Dim reg As New frmRegMx
        reg.ShowDialog(Me)
    End Sub

    Private Sub msStrumentiConfigServer_Click(sender As Object, e As EventArgs) Handles msStrumentiConfigServer.Click
        Dim cfg As New frmConfigServer(SettingUA)
        cfg.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Connects, starts the license timer, and publishes PuntiApp through mProc only when the
    ''' license check passes. The disconnect and close paths publish 0.
    ''' </summary>
    Private Sub msOnlineConnetti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msOnlineConnetti.Click, tbConnetti.Click
        Me.Cursor = Cursors.WaitCursor

        Progetto.Connetti()
        TimerLicenza.Start()

        If LicenzaOK() Then
            mProc.Update(PuntiApp)
        End If

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Stops the license timer and zeroes the usage first, then stops recording before
    ''' disconnecting.
    ''' </summary>
    Private Sub msOnlineDisconnetti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msOnlineDisconnetti.Click, tbDisconnetti.Click
        TimerLicenza.Stop()

        mProc.Update(0)

        With Progetto
            .StopRecording()
            .Disconnetti()
        End With
    End Sub

    ''' <summary>
    ''' From Disconnesso, this connects and starts recording in one step, with DoEvents letting
    ''' pending UI messages run between steps. When already connected, it resumes from pause, or
    ''' otherwise starts recording.
    ''' </summary>
    Private Sub msOnlinePlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msOnlinePlay.Click, tbPlay.Click
        Me.Cursor = Cursors.WaitCursor

        With Progetto
            If .Stato = StatoEnum.Disconnesso Then
                .Connetti()
                TimerLicenza.Start()

                Application.DoEvents()

                .StartRecording()

                Application.DoEvents()

                If LicenzaOK() Then
                    mProc.Update(PuntiApp)
                End If
            Else
                If .Pause Then
                    .Pause = False
                Else
                    .StartRecording()
                End If
            End If
        End With

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub msOnlinePause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msOnlinePause.Click, tbPause.Click
        Progetto.Pause = True
    End Sub

    Private Sub msOnlineStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msOnlineStop.Click, tbStop.Click
        Progetto.StopRecording()
    End Sub

    Private Sub msOnlineResetOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msOnlineResetOutput.Click, tbResetOutput.Click
        Progetto.ResetOutput()
    End Sub

    Private Sub msOnlineTrendViewer_Click(sender As Object, e As EventArgs) Handles msOnlineTrendViewer.Click, tbTrendViewer.Click
        AvviaTV(mPrj.NomeFileDB, mPrj.DR.TrendViewerConfiguration)
    End Sub

    Private Sub msHelpHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msHelpHelp.Click, tbHelp.Click
        ' The help topic comes from the Tag of the current view, or of the form when no view is
        ' shown. The Tag must be set, since ToString on Nothing throws.
        If mCurrentControl Is Nothing Then
            HTMLHelp.VisualizzaTopic(Me.Tag.ToString, Nothing)
        Else
            HTMLHelp.VisualizzaTopic(mCurrentControl.Tag.ToString, Nothing)
        End If
    End Sub

    Private Sub msHelpAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msHelpAbout.Click
        With New Landador.Finestre.frmAbout

            .Size = New Size(.Size.Width + 100, .Size.Height)
            .LogoImage = CommonRes.LogoAboutDataRecorder
            .BorderStyleImage = BorderStyle.None
            .Web = CommonRes.CompanyWEB
            .Email = CommonRes.CompanyEmail
            .ApplicationName = Landador.Configurazione.App.Descrizione

            Dim beta As String = String.Empty
            ' A nonzero build number adds a beta suffix. For example, Build 3 gives "(Beta 3)"
            ' after the formatted version.
            If Landador.Configurazione.App.Build > 0 Then
                beta = " (Beta " & Landador.Configurazione.App.Build & ")"
            End If

            .Version = Landador.Configurazione.App.VersioneFormattata & beta

            .Company = Landador.Configurazione.App.Azienda
            .Copyright = Landador.Configurazione.App.Copyright
            .ByLandador = True

            .ShowDialog(Me)

        End With
    End Sub

    ''' <summary>
    ''' Sets the title and icons, then restores the saved window settings and recent files. Errors
    ''' there are swallowed, so bad settings do not stop startup. The view menu stays hidden until a
    ''' project opens. The OPC server is configured and initialized before InitTags, and finally a
    ''' project passed on the command line is opened.
    ''' </summary>
    Private Sub frm_Load(sender As Object, e As EventArgs) Handles Me.Load
        rendering()
        mOPC = " - OPC"

        Me.Icon = CommonRes.IconDataRecorder
        NI.Icon = Me.Icon
        NI.Text = Landador.Configurazione.App.Descrizione & mOPC

        msHelpAbout.Text &= Landador.Configurazione.App.Descrizione & " ..."
        Me.Text = " " & Landador.Configurazione.App.Descrizione & mOPC

        Try
            If Setting.SettingsFinestra IsNot Nothing Then
                Impostazioni = Setting.SettingsFinestra
            End If
            ' Applied after Impostazioni, so it overrides the restored WindowState. Main_Resize
            ' then hides the window to the tray icon.
            If msStrumentiAvviaRidotto.Checked Then WindowState = FormWindowState.Minimized

            FileRecenti = Setting.FileRecenti
        Catch Ex As Exception

        End Try
        dwForm.Close()
        msVisualizza.Visible = False

        ' Start OPC Data access
        ServerOPC.LoadConfiguration(Logger, SettingUA) : ServerOPC.Initialize(Logger)
        ' variabili di sistema in formato Object
        InitTags()

        ' Argument 0 is the executable path, so a count above one means the first real argument is
        ' a project file to open.
        If Environment.GetCommandLineArgs.Length > 1 Then
            Try
                Dim nomeFile As String = Environment.GetCommandLineArgs(1)
                apriProgetto(nomeFile)
            Catch ex As Exception
                Logger.WriteError(ex.Message)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Created by the first close attempt that finds connected OPC clients, and never recreated
    ''' after that.
    ''' </summary>
    Private WithEvents mTimerChiusura As Timer
    Const IntervalTimerChiusura As Integer = 5000

    ''' <summary>
    ''' If OPC clients are connected, the first close is cancelled, the server is stopped and the
    ''' timer is started. After 5000 ms the Tick calls Application.Exit, which raises Closing again.
    ''' mTimerChiusura is no longer Nothing then, so that pass goes on to the normal shutdown: the
    ''' save prompt, closing the project, saving settings, disposing the logger and writing the
    ''' project folder.
    ''' </summary>
    Private Sub frm_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Dim conn As Integer = 0

        conn = ServerOPC.ClientConnections

        If conn > 0 AndAlso mTimerChiusura Is Nothing Then
            mTimerChiusura = New Timer
            mTimerChiusura.Interval = IntervalTimerChiusura
            Chiusura = True
            Logger.WriteInfo(Testi.OPC_RequestDisconnect)
            ServerOPC.Server.Stop()
            e.Cancel = True
            mTimerChiusura.Start()
            Exit Sub
        End If


        If Modificato Then
            Select Case MsgBox(Landador.Testi.TestiComuni.ProgettoModificato, MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.Information, Landador.Configurazione.App.Descrizione)
                Case MsgBoxResult.Cancel
                    e.Cancel = True
                    Exit Sub
                Case MsgBoxResult.Yes
                    fileSalva()
                Case MsgBoxResult.No
                    Modificato = False
            End Select
        End If

        chiudiProgettoCorrente()

        ' Settings are saved after the project is closed. Impostazioni reports the normal-state
        ' bounds even when the window is minimized or maximized.
        With Setting
            .SettingsLog = Logger.Impostazioni
            .SettingsFinestra = Impostazioni
            .FileRecenti = FileRecenti
            .Save(FileImpostazioni)
        End With
        Try
            Logger.Dispose()
        Catch ex As Exception

        End Try

        WriteProjectFolder()
    End Sub

    ''' <summary>
    ''' Stops the timer first so it fires only once, then ends the application, which runs
    ''' frm_Closing again.
    ''' </summary>
    Private Sub TimerChiusura_Tick(sender As Object, e As EventArgs) Handles mTimerChiusura.Tick
        mTimerChiusura.Stop()
        Chiusura = False

        Application.Exit()
    End Sub


    Private mColor As Color = Color.AliceBlue


    Private Sub rendering()
        Utils.SetManagerRenderer(Utils.RendererType.TreeView)
        mColor = Color.FromArgb(255, 196, 218, 250)
        Me.BackColor = mColor
        ms.BackColor = mColor
        ss.BackColor = mColor
    End Sub

    ''' <summary>
    ''' The last non-minimized window state, used by NI_DoubleClick to restore the window from the
    ''' tray.
    ''' </summary>
    Private StatoFinestra As FormWindowState

    ''' <summary>
    ''' Besides storing the flag, this keeps the Save items and the " *" title suffix in step with
    ''' it. Save As is enabled only when the project is clean, open and disconnected.
    ''' </summary>
    Public Property Modificato As Boolean
        Get
            Return mModificato
        End Get
        Set(value As Boolean)
            mModificato = value
            msFileSalva.Enabled = value
            msFileSalvaConNome.Enabled = Not value AndAlso mPrj IsNot Nothing AndAlso mPrj.Stato = StatoEnum.Disconnesso
            tbSalva.Enabled = value

            If value Then
                ' The EndsWith guard keeps repeated True assignments from stacking several
                ' markers.
                If Not Me.Text.EndsWith(" *") Then
                    Me.Text &= " *"
                End If
            Else
                If Me.Text.EndsWith(" *") Then
                    ' Removes the two characters " *" that the True branch appended.
                    Me.Text = Me.Text.RemoveRight(2)
                End If
            End If
        End Set
    End Property
    Dim mModificato As Boolean
    Dim mOPC As String = String.Empty

    ''' <summary>
    ''' Returns True when the caller may go on, and False only for Cancel. Yes saves first. Any
    ''' other answer leaves the flag as it is.
    ''' </summary>
    Private Function checkModificato() As Boolean
        If Modificato Then
            Select Case MsgBox(Landador.Testi.TestiComuni.ProgettoModificato, MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.Information)
                Case MsgBoxResult.Cancel
                    Return False
                Case MsgBoxResult.Yes
                    fileSalva()
                Case MsgBoxResult.No
            End Select
        End If

        Return True
    End Function

    ''' <summary>
    ''' Closes the current project, and does nothing if the user cancels that. It then restores the
    ''' recorder from the file, wraps it in a Project, updates the recent list and the title, shows
    ''' the views and selects the general settings view, and only then starts watching the folder. A
    ''' missing file resets the title and logs an error. Other errors are logged, and the cursor is
    ''' restored in Finally.
    ''' </summary>
    Private Sub apriProgetto(ByVal nomeFile As String)
        ' Ci potrebbe essere già un progetto aperto

        Me.Cursor = Cursors.WaitCursor

        Try
            If chiudiProgettoCorrente() Then
                If File.Exists(nomeFile) Then
                    Dim dr As DataRec.DataRecorder

                    dr = DataRec.DataRecorder.Restore(nomeFile)

                    ' The form is passed as the project's IParentObject, so writes to the system
                    ' variables come back through WriteVarInternal.
                    Progetto = New Project(dr, Me)
                    ' Progetto and mPrj are set together; the view handlers read either of them.
                    mPrj = Progetto

                    aggiornaFileRecenti(nomeFile)

                    Me.Text = " " & Landador.Configurazione.App.Descrizione & mOPC & " - " & Progetto.DR.File

                    ' Set after the title change, so the new title starts without the " *" marker.
                    Modificato = False
                    msVisualizza.Visible = True
                    dwForm.Open()
                    statoPulsantiOnline()
                    Logger.WriteInfo(Testi.ProgettoAperto)
                    msVisualizzaImpGen.PerformClick()

                    ' The watcher covers the whole folder, limited to .sdr by its filter.
                    ' fsw_Changed then compares the full path with the project's file.
                    fsw.Path = IO.Path.GetDirectoryName(nomeFile)
                    fsw.EnableRaisingEvents = True
                Else
                    Me.Text = " " & Landador.Configurazione.App.Descrizione & mOPC
                    Logger.WriteError(Testi.FileNonEsistente.FormatWith(nomeFile))
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            Logger.WriteError(ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Tears down in this order: close the dock window, dispose the hosted views, stop the timer,
    ''' zero the usage, stop recording, disconnect, stop the watcher, empty the channels, clear both
    ''' references and refresh the buttons. Returns False without changing anything when the user
    ''' cancels the save prompt.
    ''' </summary>
    Private Function chiudiProgettoCorrente() As Boolean
        If checkModificato() Then
            dwForm.Close()
            msVisualizza.Visible = False

            For Each ctl As Control In pnlMain.Controls
                ctl.Dispose()
            Next

            If Progetto IsNot Nothing Then
                TimerLicenza.Stop()

                mProc.Update(0)

                Progetto.StopRecording()
                Progetto.Disconnetti()
            End If

            ' ferma il controllo del file
            fsw.EnableRaisingEvents = False

            ' svuoto la collezione dei canali
            If Progetto IsNot Nothing Then
                With Progetto.Canali

                    ' Count is read once when the loop starts. Removing Item(0) that many times
                    ' empties the collection, because each removal shifts the remaining items
                    ' down.
                    For i As Integer = 0 To .Count - 1
                        .Remove(.Item(0))
                    Next
                End With
            End If

            Progetto = Nothing
            mPrj = Nothing

            statoPulsantiOnline()

            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Any text change in the hosted view marks the project as modified.
    ''' </summary>
    Private Sub currentControl_TextChanged(sender As Object, e As System.EventArgs) Handles mCurrentControl.TextChanged
        Modificato = True
    End Sub

    ''' <summary>
    ''' Minimizing hides the form, leaving only the tray icon. Any other state is remembered for
    ''' restoring later.
    ''' </summary>
    Private Sub Main_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If Me.WindowState = FormWindowState.Minimized Then
            Me.Hide()
        Else
            StatoFinestra = Me.WindowState
        End If
    End Sub

    Private Sub NI_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NI.DoubleClick
        MyBase.Show()
        Me.WindowState = StatoFinestra
    End Sub

    ''' <summary>
    ''' Updates the clock on every tick. The static count survives between calls, so the license
    ''' block runs on the tick after count reaches 16, which is once every 17 ticks.
    ''' </summary>
    Private Sub Timer1Secondo_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1Secondo.Tick
        slOra.Text = Now.ToLongTimeString
        slData.Text = Now.ToShortDateString

        Static count As Integer = 0

        If count > 15 Then
            Dim l As Boolean = LicenzaOK()

            count = 0

            ' The demo text is shown only for a non-demo project whose license check fails. The
            ' suffix depends on whether a license exists, whether it has the MultiClient option,
            ' and whether points are already in use.
            If Progetto IsNot Nothing AndAlso Not Progetto.DR.DemoMode AndAlso Not l Then
                If modMainDR.LicenzaMx.IsLicenced Then
                    If LicenzaOpzioneOK(LicenzaTipoOpzione.MultiClient) Then
                        slLicenza.Text = Testi.LicenzaDemo & Testi.LicenzaCanali
                    Else
                        If mProc.UsedPoints > 0 Then
                            slLicenza.Text = Testi.LicenzaDemo & Testi.LicenzaSingleInstance
                        Else
                            slLicenza.Text = Testi.LicenzaDemo & Testi.LicenzaCanali
                        End If
                    End If
                Else
                    slLicenza.Text = Testi.LicenzaDemo & Testi.LicenzaNonTrovata
                End If
            Else
                slLicenza.Text = String.Empty
            End If


            ' Usage is published only for a licensed, non-demo, connected project. Otherwise 0 is
            ' published.
            If Progetto IsNot Nothing AndAlso Not Progetto.DR.DemoMode AndAlso l AndAlso Progetto.Stato <> StatoEnum.Disconnesso Then
                mProc.Update(PuntiApp)
            Else
                mProc.Update(0)
            End If
        Else
            count += 1
        End If
    End Sub

    Private Sub winLog_Closing(sender As Object, e As TD.SandDock.DockControlClosingEventArgs) Handles winLog.Closing
        msStrumentiLog.Checked = False
    End Sub

#Region "Stato pulsanti"
    ''' <summary>
    ''' With no project, every Online item is disabled and the name and folder variables are
    ''' cleared. Otherwise the project's state is published to the system variables and the items
    ''' are enabled to match: Disconnesso allows Connetti and Play; connected and recording allows
    ''' Stop, Reset and Trend, plus either Play or Pause depending on Pause; connected and idle
    ''' allows Play. The toolbar buttons then copy the menu items.
    ''' </summary>
    Private Sub statoPulsantiOnline()
        If Progetto Is Nothing Then
            For Each mi As ToolStripItem In msOnline.DropDownItems
                mi.Enabled = False
            Next

            VariableProjectName.Value = String.Empty
            VariableNomeFileRec.Value = String.Empty
            VariableCartellaDownload.Value = String.Empty
        Else
            With Progetto
                VariableProjectName.Value = .DR.File
                VariableNomeFileRec.Value = .DR.NomeFileRec
                VariableCartellaDownload.Value = .DR.CartellaDownload
                ' CBool maps the enum's numeric value, giving False for zero and True for any
                ' other value.
                VariableConnected.Value = CBool(.Stato)

                If .Stato = StatoEnum.Disconnesso Then
                    VariableRecording.Value = False
                    msOnlineConnetti.Enabled = True
                    msOnlineDisconnetti.Enabled = False
                    msOnlinePlay.Enabled = True
                    msOnlineStop.Enabled = False
                    msOnlinePause.Enabled = False
                    msOnlineResetOutput.Enabled = False
                    msOnlineTrendViewer.Enabled = False
                Else
                    msOnlineConnetti.Enabled = False
                    msOnlineDisconnetti.Enabled = True

                    VariableRecording.Value = .Recording

                    If .Recording Then
                        msOnlineStop.Enabled = True
                        msOnlineResetOutput.Enabled = True
                        msOnlineTrendViewer.Enabled = True
                        VariablePause.Value = .Pause
                        If .Pause Then
                            msOnlinePlay.Enabled = True
                            msOnlinePause.Enabled = False
                        Else
                            msOnlinePlay.Enabled = False
                            msOnlinePause.Enabled = True
                        End If
                    Else
                        VariablePause.Value = False
                        msOnlinePlay.Enabled = True
                        msOnlineStop.Enabled = False
                        msOnlinePause.Enabled = False
                        msOnlineResetOutput.Enabled = False
                    End If
                End If

                ' per aggiornare i campi
                If mCurrentControl IsNot Nothing AndAlso mCurrentControl.GetType.Equals(GetType(ctlGenerale)) Then
                    DirectCast(mCurrentControl, ctlGenerale).EditEnabled = (.Stato = StatoEnum.Disconnesso) AndAlso Not (.SchedulerStarted)
                End If
            End With
        End If

        ' The toolbar buttons always copy the enabled state of the matching menu items, so only
        ' the menu logic above needs changing.
        tbConnetti.Enabled = msOnlineConnetti.Enabled
        tbDisconnetti.Enabled = msOnlineDisconnetti.Enabled
        tbPlay.Enabled = msOnlinePlay.Enabled
        tbStop.Enabled = msOnlineStop.Enabled
        tbPause.Enabled = msOnlinePause.Enabled
        tbResetOutput.Enabled = msOnlineResetOutput.Enabled
        tbTrendViewer.Enabled = msOnlineTrendViewer.Enabled
    End Sub

    Private Sub mPrj_StateChanged(sender As Object, e As StateChangedEventArgs) Handles mPrj.StateChanged
        statoPulsantiOnline()
    End Sub
#End Region

#Region "Commutazione controlli"
    ''' <summary>
    ''' Adds the new view before disposing the old one. Because mCurrentControl is WithEvents,
    ''' reassigning it moves the handlers to the new view first. Disposing the previous view
    ''' therefore does not run currentControl_Disposed, and the new reference is not cleared. The
    ''' caller checks its own button after this clears all of them.
    ''' </summary>
    Private Sub cambiaControllo(ByVal c As Control)
        ' Each view gets its own copy of the panel's font.
        c.Font = pnlMain.Font.Clone()

        c.Location = New Point(2000, 2000)
        c.Dock = DockStyle.Fill

        pnlMain.Controls.Add(c)
        Dim prevCtl As Control = mCurrentControl
        mCurrentControl = c
        deselezionaButtons()
        If prevCtl IsNot Nothing Then
            prevCtl.Dispose()
            prevCtl = Nothing
        End If
    End Sub

    Private Sub deselezionaButtons()
        For Each b As Divelements.Navisight.NavigationButton In bb.Buttons
            ' per resettare la colorazione originale
            b.Checked = False
        Next
    End Sub
#End Region

#Region "Buttonbar impostazioni/canali/display/grafico/report"
#Region "Impostazioni"
    ''' <summary>
    ''' Menu and navigation button share this handler. The Checked guard keeps the active view from
    ''' being rebuilt, and the same pattern repeats in the handlers below.
    ''' </summary>
    Private Sub msVisualizzaImpGen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msVisualizzaImpGen.Click, nbImpostazioniGenerali.Activate
        If nbImpostazioniGenerali.Checked Then Exit Sub

        Dim ctlGen As New ctlGenerale

        ' This view reads mPrj while the others read Progetto; apriProgetto sets both to the same
        ' project.
        ctlGen.DR2Ctl(mPrj)
        cambiaControllo(ctlGen)

        nbImpostazioniGenerali.Checked = True
    End Sub

    Private Sub msVisualizzaScheduler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msVisualizzaScheduler.Click, nbScheduler.Activate
        If nbScheduler.Checked Then Exit Sub
        Dim ctlScheduler As New ctlSchedulatore
        ctlScheduler.DR2Ctl(Progetto)
        cambiaControllo(ctlScheduler)
        nbScheduler.Checked = True
    End Sub

#End Region

#Region "Canali"

    Private Sub msVisualizzaDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msVisualizzaDisplay.Click, nbDisplay.Activate
        If nbDisplay.Checked Then Exit Sub

        Dim ctlDisplay1 As New ctlDisplay

        ctlDisplay1.Init(Progetto)
        cambiaControllo(ctlDisplay1)

        nbDisplay.Checked = True
    End Sub

    Private Sub msVisualizzaGrafico_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msVisualizzaGrafico.Click, nbGrafico.Activate
        If nbGrafico.Checked Then Exit Sub

        Dim ctlGrafico1 As New ctlGraph

        ctlGrafico1.Init(Progetto)
        cambiaControllo(ctlGrafico1)

        nbGrafico.Checked = True
    End Sub

    Private Sub msVisualizzaLicenza_Click(sender As Object, e As EventArgs) Handles msVisualizzaLicenza.Click, nbLicenza.Activate
        If nbLicenza.Checked Then Exit Sub

        Dim licenza As New ctlLicenza
        cambiaControllo(licenza)

        nbLicenza.Checked = True
    End Sub

    ' The server's status control outlives the panel: ctlStatoOPCUA detaches it when it closes.
    Private mServerCtl As Landador.OPCUA.Controls.ServerCtl
    Private Sub msVisualizzaStatoOPCUA_Click(sender As Object, e As EventArgs) Handles msVisualizzaStatoOPCUA.Click, nbStatoOPCUA.Activate
        If nbStatoOPCUA.Checked Then Exit Sub

        ' The server control is built on first use and reused by every later ctlStatoOPCUA.
        If mServerCtl Is Nothing Then mServerCtl = New Landador.OPCUA.Controls.ServerCtl(ServerOPC.Server)
        Dim stato As New ctlStatoOPCUA
        stato.Init(mServerCtl)
        cambiaControllo(stato)

        nbStatoOPCUA.Checked = True
    End Sub

    Private Sub msVisualizzaReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msVisualizzaReport.Click, nbReport.Activate
        If nbReport.Checked Then Exit Sub

        Dim ctlReport1 As New ctlReport

        ctlReport1.DR2Ctl(Progetto)
        cambiaControllo(ctlReport1)

        nbReport.Checked = True
    End Sub

#End Region

    Private Sub msVisualizzaGruppiCanali_Click(sender As Object, e As EventArgs) Handles msVisualizzaGruppiCanali.Click, nbGruppiCanali.Activate
        If nbGruppiCanali.Checked Then Exit Sub

        Dim ctlGruppi As New ctlPagine

        ' The view receives only the recorder's tables, not the whole project.
        ctlGruppi.Init(Progetto.DR.Tabelle)
        cambiaControllo(ctlGruppi)

        nbGruppiCanali.Checked = True
    End Sub

    Private Sub msVisualizzaCalibrazione_Click(sender As Object, e As EventArgs) Handles msVisualizzaCalibrazione.Click, nbCalibrazione.Activate
        If nbCalibrazione.Checked Then Exit Sub

        Dim ctlCalibra As New ctlCalibrazione

        ctlCalibra.Init(Progetto)
        cambiaControllo(ctlCalibra)

        nbCalibrazione.Checked = True
    End Sub

    Private Sub msVisualizzaCanali_Click(sender As Object, e As EventArgs) Handles msVisualizzaCanali.Click, nbCanali.Activate
        If nbCanali.Checked Then Exit Sub

        Dim ctlCanali1 As New ctlCanali

        ctlCanali1.Init(Progetto.DR.Tabelle)
        cambiaControllo(ctlCanali1)

        nbCanali.Checked = True
    End Sub

    Private Sub nbNote_Activate(sender As Object, e As EventArgs) Handles nbNote.Activate
        If nbNote.Checked Then Exit Sub

        Dim ctlNote1 As New ctlNote

        ctlNote1.Init()
        cambiaControllo(ctlNote1)

        nbNote.Checked = True
    End Sub

    Private Sub msVisualizzaCanaliCalibrati_Click(sender As Object, e As EventArgs) Handles msVisualizzaCanaliCalibrati.Click, nbCanaliCalibrati.Activate
        If nbCanaliCalibrati.Checked Then Exit Sub

        Dim ctlCanaliCalibrati1 As New ctlCanaliCalibrati

        ctlCanaliCalibrati1.Init(Progetto.DR.Tabelle)
        cambiaControllo(ctlCanaliCalibrati1)

        nbCanaliCalibrati.Checked = True
        ' The duplicate check runs only after the view has been swapped in and its button checked.
        ctlCanaliCalibrati1.CheckDuplicate()
    End Sub

    Private Sub msUdm_Click(sender As Object, e As EventArgs) Handles msUdm.Click
        ' This view has no navigation button, so the type of the hosted control is what prevents a
        ' rebuild.
        If TypeOf mCurrentControl Is ctlUdm Then Exit Sub

        Dim ctlUdm1 As New ctlUdm

        ctlUdm1.Init(Progetto.DR.Tabelle)
        cambiaControllo(ctlUdm1)
    End Sub
#End Region

    ''' <summary>
    ''' Runs when the current view is disposed directly, for example by chiudiProgettoCorrente or
    ''' WriteVarInternal. Clearing the checks and the reference lets the next click rebuild a view.
    ''' </summary>
    Private Sub currentControl_Disposed(sender As Object, e As EventArgs) Handles mCurrentControl.Disposed
        deselezionaButtons()
        mCurrentControl = Nothing
    End Sub

    Private Sub TimerLicenza_Tick(sender As Object, e As EventArgs) Handles TimerLicenza.Tick
        ' A demo project is never stopped here. Otherwise, a failed license check stops the timer,
        ' the recording and the connection.
        If Not (Progetto.DR.DemoMode) AndAlso Not (LicenzaOK()) Then
            TimerLicenza.Stop()
            Logger.WriteAvviso("Demo time elapsed!")
            With Progetto
                .StopRecording()
                .Disconnetti()
            End With
        End If
    End Sub

    ''' <summary>
    ''' FileModificato is set only when no save is in progress, the project is disconnected and the
    ''' changed path is the project file. Any other event clears it. SavingFile is reset after every
    ''' event, so only the first event after a save is ignored.
    ''' </summary>
    Private Sub fsw_Changed(sender As Object, e As FileSystemEventArgs) Handles fsw.Changed
        If Progetto Is Nothing Then
            Exit Sub
        End If
        With Progetto
            If Not (.DR.SavingFile) AndAlso .Stato = StatoEnum.Disconnesso AndAlso .DR.File = e.FullPath Then
                .DR.FileModificato = True
            Else
                .DR.FileModificato = False
            End If
            .DR.SavingFile = False
        End With
    End Sub

    ''' <summary>
    ''' When the form regains focus, this offers to reload a project changed on disk. The flag is
    ''' cleared before the prompt, so one change prompts only once. mModificato is set directly so
    ''' that apriProgetto's close step does not ask to save.
    ''' </summary>
    Private Sub frmMain_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        If Progetto Is Nothing Then
            Exit Sub
        End If
        With Progetto.DR
            .SavingFile = False
            If .FileModificato Then
                .FileModificato = False
                If MsgBox(Testi.RicaricaProgetto, MsgBoxStyle.YesNo, Landador.Configurazione.App.Descrizione) = MsgBoxResult.Yes Then
                    mModificato = False
                    apriProgetto(.File)
                End If
            End If
        End With
    End Sub

#Region "Interfaccia IParentObject"
    ''' <summary>
    ''' The form reports an empty item identifier for the IParentObject interface.
    ''' </summary>
    Public ReadOnly Property ItemID As String Implements Driver.IParentObject.ItemID
        Get
            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' Handles writes to the system variables. Returning False refuses the write. A project name
    ''' opens a file only when none is open or the project is disconnected. NomeFileRec and
    ''' CartellaDownload apply only when disconnected; they mark the project modified and rebuild
    ''' the general view. Connected, Recording and Pause call the menu handlers only when the
    ''' matching item is enabled, so they follow the same state rules as the UI. newVal is rewritten
    ''' to the requested value, or to False when no project is open.
    ''' </summary>
    Public Function WriteVarInternal(var As Driver.VarInternal, ByRef newVal As Object) As Boolean Implements Driver.IParentObject.WriteVarInternal
        Dim res As Boolean

        res = True

        If var Is VariableProjectName Then
            ' apertura file tramite variabile di sistema
            If mPrj Is Nothing OrElse mPrj.Stato = StatoEnum.Disconnesso Then
                apriProgetto(newVal.ToString)
            Else
                ' non autorizzo l'apertura durante comunicazione e registrazione
                res = False
            End If
        ElseIf var Is VariableNomeFileRec Then
            If mPrj IsNot Nothing AndAlso mPrj.Stato = StatoEnum.Disconnesso Then
                mPrj.DR.NomeFileRec = newVal.ToString

                Modificato = True
                ' ricarico impostazioni generali
                If TypeOf mCurrentControl Is ctlGenerale Then
                    ' Disposing raises Disposed, which clears mCurrentControl. Unchecking the
                    ' button keeps the guard in msVisualizzaImpGen_Click from exiting before the
                    ' view is rebuilt.
                    mCurrentControl.Dispose()
                    nbImpostazioniGenerali.Checked = False
                    msVisualizzaImpGen.PerformClick()
                End If
            Else
                ' non autorizzo la modifica durante comunicazione e registrazione
                res = False
            End If
        ElseIf var Is VariableCartellaDownload Then
            If mPrj IsNot Nothing AndAlso mPrj.Stato = StatoEnum.Disconnesso Then
                mPrj.DR.CartellaDownload = newVal.ToString

                Modificato = True
                ' ricarico impostazioni generali
                If TypeOf mCurrentControl Is ctlGenerale Then
                    mCurrentControl.Dispose()
                    nbImpostazioniGenerali.Checked = False
                    msVisualizzaImpGen.PerformClick()
                End If
            Else
                ' non autorizzo la modifica durante comunicazione e registrazione
                res = False
            End If
        ElseIf var Is VariableConnected Then
            If mPrj Is Nothing Then
                newVal = False
            Else
                ' newVal is converted to Boolean by late binding.
                Dim richiesto As Boolean = newVal

                If msOnlineConnetti.Enabled AndAlso richiesto Then
                    msOnlineConnetti_Click(Nothing, Nothing)
                End If

                If msOnlineDisconnetti.Enabled AndAlso Not richiesto Then
                    msOnlineDisconnetti_Click(Nothing, Nothing)
                End If

                newVal = richiesto
            End If
        ElseIf var Is VariableRecording Then
            If mPrj Is Nothing Then
                newVal = False
            Else
                Dim richiesto As Boolean = newVal

                If msOnlinePlay.Enabled AndAlso richiesto Then
                    msOnlinePlay_Click(Nothing, Nothing)
                End If

                If msOnlineStop.Enabled AndAlso Not richiesto Then
                    msOnlineStop_Click(Nothing, Nothing)
                End If

                newVal = richiesto
            End If
        ElseIf var Is VariablePause Then
            If mPrj Is Nothing Then
                newVal = False
            Else
                Dim richiesto As Boolean = newVal

                If msOnlinePause.Enabled AndAlso richiesto Then
                    msOnlinePause_Click(Nothing, Nothing)
                End If

                ' Pause disabled together with Stop enabled happens only while recording and
                ' paused, per statoPulsantiOnline. A False write therefore resumes only from a
                ' real pause.
                If Not msOnlinePause.Enabled AndAlso msOnlineStop.Enabled AndAlso Not richiesto Then
                    msOnlinePlay_Click(Nothing, Nothing)
                End If

                newVal = richiesto
            End If
        End If

        Return res
    End Function
#End Region

    ''' <summary>
    ''' Passes the quoted database path as the first argument and, when one is given, the quoted
    ''' configuration as the second. Nothing happens when the path is empty or whitespace.
    ''' </summary>
    Public Sub AvviaTV(progetto As String, configurazione As String)
        If progetto.IsNotEmptyOrWhiteSpace Then
            Dim arguments1 As String = """" & progetto & """"
            Dim arguments2 As String = String.Empty
            If configurazione.IsNotEmptyOrWhiteSpace Then arguments2 = """" & configurazione & """"
            avviaApplicazione("TrendViewer", Config.PathTrendViewer, arguments1, arguments2)
        End If
    End Sub

    ''' <summary>
    ''' If a running instance has the first argument in its window title, that instance is activated
    ''' and nothing new starts. Otherwise the program at path is started, or an error box is shown
    ''' when the file is missing. An empty path does nothing.
    ''' </summary>
    Private Sub avviaApplicazione(nome As String, path As String, Optional arguments1 As String = "", Optional arguments2 As String = "", Optional workingdirectory As String = "")
        Dim processlist() As Process
        Try
            ' If the process list cannot be read, the method returns without starting anything.
            processlist = Process.GetProcessesByName(nome)
        Catch ex As Exception
            Return
        End Try

        If processlist.Length > 0 AndAlso arguments1.IsNotEmptyOrWhiteSpace Then
            Dim p As Process
            ' Window titles do not carry the quotes, so they are stripped before matching. For
            ' example, "x.db" in quotes becomes x.db.
            Dim searchArgument As String = arguments1.Replace("""", "")
            For Each p In processlist
                If p.MainWindowTitle.Contains(searchArgument) Then
                    Try
                        AppActivate(p.Id)
                    Catch ex As Exception
                    End Try
                    Exit Sub
                End If
            Next
        End If

        If path.Length > 0 Then
            If File.Exists(path) Then
                Dim psi As New ProcessStartInfo()
                psi.FileName = path
                ' The two arguments are joined with a single space into one command line.
                If arguments2.IsNotEmptyOrWhiteSpace Then arguments1 = arguments1 + " " + arguments2
                If arguments1.Length > 0 Then
                    psi.Arguments = arguments1
                End If
                If workingdirectory.Length > 0 Then
                    psi.WorkingDirectory = workingdirectory
                End If
                System.Diagnostics.Process.Start(psi)
            Else
                MessageBox.Show(TestiNs.TestiLoc.frmMain.FileNonEsiste.FormatWith(path), Landador.Testi.TestiComuni.Errore, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub
End Class
