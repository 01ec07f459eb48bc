' Holds the data recorder's application-wide state and its startup path. Main first checks the
' command line for an administrator install or uninstall run, and otherwise starts the Windows
' Forms application. Init reads the language, restores the settings, builds the main form and a
' logger bound to its log control, wires the OPC tag delegates, and loads the UA settings and the
' project folder, so most other members expect Init to have run. Assigning Progetto reopens the
' log next to the project's file. The module also lays controls out in a grid, builds the settings
' and log paths on first use, and checks the license against the number of channels in use.
Imports System.IO
Imports Landador.Configurazione
Imports Landador.Configurazione.Dialogs
Imports System.Globalization
Imports Landador.McLog
Imports System.Threading.Thread
Imports EVLETIX.DataRec.DataRecDS
Imports Landador.Utils
Imports Dratefen.Settings
Imports Dratefen.Testi
Imports EVLETIX.Driver.Common
Imports EVLETIX.Driver


Public Module modMainDR
    Private mFormMain As frmMain
    ''' <summary>
    ''' Created here and created again in Main before the application runs, so LicenzaOK always
    ''' reads the instance made in Main.
    ''' </summary>
    Friend mProc As New clsProcess
    Private mCartellaImpostazioniGlobali As String = String.Empty
    Private mCartellaImpostazioni As String = String.Empty
    Private mCartellaProgetti As String = String.Empty
    Private mLogger As Log
    Private mProgetto As Project
    Private mSetting As Settings
    Private mGradientColor2 As Color = Color.FromArgb(255, 129, 169, 226)
    Private mGradientColor1 As Color = Color.FromArgb(255, 221, 236, 254)
    ''' <summary>
    ''' The help file path comes from the application's help extension and is resolved once, when
    ''' the module is first touched.
    ''' </summary>
    Private mHTMLHelp As New HTMLHelp(App.GetFileApp(Estensioni.hlp))
    Private mLicenzaMx As New LicenzaMx(1001)

    Public ReadOnly Property GradientColor1() As Color
        Get
            Return mGradientColor1
        End Get
    End Property

    Public ReadOnly Property GradientColor2() As Color
        Get
            Return mGradientColor2
        End Get
    End Property

    Public ReadOnly Property FormMain() As frmMain
        Get
            Return mFormMain
        End Get
    End Property

    Public ReadOnly Property Logger() As Log
        Get
            Return mLogger
        End Get
    End Property

    ''' <summary>
    ''' Assigning a project, or Nothing, immediately replaces the logger, so the logger and the main
    ''' form must already exist from Init.
    ''' </summary>
    Public Property Progetto() As Project
        Get
            Return mProgetto
        End Get
        Set(ByVal value As Project)
            mProgetto = value
            setLogger()
        End Set
    End Property

    Public ReadOnly Property Setting() As Settings
        Get
            Return mSetting
        End Get
    End Property

    Public Property HTMLHelp() As HTMLHelp
        Get
            Return mHTMLHelp
        End Get
        Set(ByVal value As HTMLHelp)
            mHTMLHelp = value
        End Set
    End Property

    Friend ReadOnly Property LicenzaMx() As LicenzaMx
        Get
            Return mLicenzaMx
        End Get
    End Property

    Private WithEvents mServerOPC As ServerOPC
    ''' <summary>
    ''' Creates the server on first read, so any caller of this property gets an instance, while
    ''' code that uses mServerOPC directly depends on this having run first.
    ''' </summary>
    Public ReadOnly Property ServerOPC() As ServerOPC
        Get
            If mServerOPC Is Nothing Then mServerOPC = New ServerOPC
            Return mServerOPC
        End Get
    End Property

    ''' <summary>
    ''' The first line goes through the ServerOPC property so that mServerOPC exists before the next
    ''' three lines bind delegates to its methods, and reversing that order would bind to a null
    ''' field.
    ''' </summary>
    Public Sub InitOPC()
        mAddTagDelegate = AddressOf ServerOPC.AddTag
        mRemoveTagDelegate = AddressOf mServerOPC.RemoveTag
        mUpdateTagDelegate = AddressOf mServerOPC.UpdateTag
        mUpdateWithTimestampTagDelegate = AddressOf mServerOPC.UpdateTagWithTimeStamp

    End Sub

    Private mAddTagDelegate As TagDelegate = Nothing
    Public Property AddTagDelegate() As TagDelegate
        Get
            Return mAddTagDelegate
        End Get
        Set(ByVal value As TagDelegate)
            mAddTagDelegate = value
        End Set
    End Property

    Private mRemoveTagDelegate As TagDelegate = Nothing
    Public Property RemoveTagDelegate() As TagDelegate
        Get
            Return mRemoveTagDelegate
        End Get
        Set(ByVal value As TagDelegate)
            mRemoveTagDelegate = value
        End Set
    End Property

    Private mUpdateTagDelegate As TagDelegate = Nothing
    Public Property UpdateTagDelegate() As TagDelegate
        Get
            Return mUpdateTagDelegate
        End Get
        Set(ByVal value As TagDelegate)
            mUpdateTagDelegate = value
        End Set
    End Property

    Private mUpdateWithTimestampTagDelegate As TagWithTimestampDelegate = Nothing
    Public Property UpdateWithTimestampTagDelegate() As TagWithTimestampDelegate
        Get
            Return mUpdateWithTimestampTagDelegate
        End Get
        Set(ByVal value As TagWithTimestampDelegate)
            mUpdateWithTimestampTagDelegate = value
        End Set
    End Property

    ''' <summary>
    ''' Each of these four wrappers is a no-op while its delegate is Nothing, so tag calls made
    ''' before InitOPC, or after a delegate is cleared, are silently dropped.
    ''' </summary>
    Public Sub AddTag(ByVal item As IVariable, quality As Quality)
        If Not mAddTagDelegate Is Nothing Then mAddTagDelegate(item, quality)
    End Sub
    Public Sub RemoveTag(ByVal item As IVariable, quality As Quality)
        If Not mRemoveTagDelegate Is Nothing Then mRemoveTagDelegate(item, Quality.Good)
    End Sub
    Public Sub UpdateTag(ByVal item As IVariable, quality As Quality)
        If Not mUpdateTagDelegate Is Nothing Then mUpdateTagDelegate(item, quality)
    End Sub
    Public Sub UpdateTagWithTimestamp(ByVal item As IVariable, quality As Quality, timestamp As DateTime)
        If Not mUpdateWithTimestampTagDelegate Is Nothing Then mUpdateWithTimestampTagDelegate(item, quality, timestamp)
    End Sub

    Private mVariableProjectName As VarInternal
    Private mVariableNomeFileRec As VarInternal
    Private mVariableCartellaDownload As VarInternal
    Private mVariableConnected As VarInternal
    Private mVariableRecording As VarInternal
    Private mVariablePause As VarInternal
    ''' <summary>
    ''' Needs mFormMain from Init and mServerOPC from InitOPC, and adds the tags straight to the
    ''' server instead of going through the AddTag delegate. The first three tags pass an empty
    ''' string as the fourth argument and the last three pass False.
    ''' </summary>
    Public Sub InitTags()

        mVariableProjectName = New VarInternal("ProjectName", String.Empty, True, String.Empty, mFormMain, True)
        mVariableNomeFileRec = New VarInternal("RecordingFileName", String.Empty, True, String.Empty, mFormMain, True)
        mVariableCartellaDownload = New VarInternal("DownloadFolder", String.Empty, True, String.Empty, mFormMain, True)
        mVariableConnected = New VarInternal("Connected", String.Empty, True, False, mFormMain, True)
        mVariableRecording = New VarInternal("Recording", String.Empty, True, False, mFormMain, True)
        mVariablePause = New VarInternal("Pause", String.Empty, True, False, mFormMain, True)

        With mServerOPC
            .AddTag(mVariableProjectName, Quality.Good)
            .AddTag(mVariableNomeFileRec, Quality.Good)
            .AddTag(mVariableCartellaDownload, Quality.Good)

            .AddTag(mVariableConnected, Quality.Good)
            .AddTag(mVariableRecording, Quality.Good)
            .AddTag(mVariablePause, Quality.Good)
        End With

    End Sub

    Public ReadOnly Property VariableProjectName() As VarInternal
        Get
            Return mVariableProjectName
        End Get
    End Property
    Public ReadOnly Property VariableNomeFileRec() As VarInternal
        Get
            Return mVariableNomeFileRec
        End Get
    End Property

    Public ReadOnly Property VariableCartellaDownload() As VarInternal
        Get
            Return mVariableCartellaDownload
        End Get
    End Property

    Public ReadOnly Property VariableConnected() As VarInternal
        Get
            Return mVariableConnected
        End Get
    End Property

    Public ReadOnly Property VariableRecording() As VarInternal
        Get
            Return mVariableRecording
        End Get
    End Property

    Public ReadOnly Property VariablePause() As VarInternal
        Get
            Return mVariablePause
        End Get
    End Property

    Private mChiusura As Boolean = False
    ''' <summary>
    ''' Plain flag with no logic attached here, and it stays False until some caller sets it.
    ''' </summary>
    Public Property Chiusura() As Boolean
        Get
            Return mChiusura
        End Get
        Set(ByVal value As Boolean)
            mChiusura = value
        End Set
    End Property

    Private mSettingUA As SettingsUA
    Public Property SettingUA() As SettingsUA
        Get
            Return mSettingUA
        End Get
        Set(ByVal value As SettingsUA)
            mSettingUA = value
        End Set
    End Property

    ''' <summary>
    ''' The UA settings file sits in the machine-wide folder, while the UA log and config files
    ''' below sit in the per-user folder.
    ''' </summary>
    Public ReadOnly Property FileImpostazioniUA() As String
        Get
            Return CartellaImpostazioniGlobali & App.Assembly & "_Common.ini"
        End Get
    End Property

    Public ReadOnly Property FileLogUA() As String
        Get
            Return CartellaImpostazioni & App.Assembly & ".UA.log"
        End Get
    End Property

    Public ReadOnly Property FileConfigUA() As String
        Get
            Return CartellaImpostazioni & App.Assembly & ".config.xml"
        End Get
    End Property


    ''' <summary>
    ''' Returns True when the process ran in console mode and the GUI must not start. That needs at
    ''' least one argument, since args(0) is the program path, and an administrator. A
    ''' non-administrator with arguments gets False and the normal GUI.
    ''' </summary>
    Private Function isProcessCommandLine() As Boolean
        Dim args() As String = Environment.GetCommandLineArgs()
        If args.Length >= 2 Then
            If UserUtils.IsAdministrator Then

                Landador.Win32.Kernel32.AllocConsole()
                ' Init builds the full settings, form and logger state, because the OPC
                ' configuration and the logger used below depend on it.
                Init()
                Try
                    ServerOPC.LoadConfiguration(Logger, SettingUA)
                    If ServerOPC.IsConfigurationOK Then
                        ' The switch is compared after ToUpper, so "-i" and "-I" both match, and
                        ' any other argument does nothing yet still returns True.
                        If args(1).ToUpper = "-I" Then
                            Console.WriteLine("Installazione in corso...")
                            SettingUA.ServerConfiguration.UpdateReservation(Logger)

                            SettingUA.ServerConfiguration.SetFirewallAccessPorts()

                            ' The certificate is deleted before it is created, so a reinstall
                            ' always ends with a freshly generated application certificate.
                            Landador.OPCUA.Configuration.ApplicationInstance.DeleteApplicationInstanceCertificate(ServerOPC.Configuration)
                            Landador.OPCUA.Configuration.ApplicationInstance.CreateApplicationInstanceCertificate(ServerOPC.Configuration)

                            Console.WriteLine("Installazione compleatata.")
                            Console.WriteLine()

                        End If
                        If args(1).ToUpper = "-U" Then
                            Console.WriteLine("Disinstallazione in corso...")
                            SettingUA.ServerConfiguration.DeleteReservation()

                            SettingUA.ServerConfiguration.RemoveFirewallAccessPorts()

                            Landador.OPCUA.Configuration.ApplicationInstance.DeleteApplicationInstanceCertificate(ServerOPC.Configuration)

                            Console.WriteLine("Disinstallazione compleatata.")
                            Console.WriteLine()

                        End If

                    End If

                Catch ex As Exception
                    ' Any failure during install or uninstall only goes to the log, and the
                    ' console is still freed and True returned.
                    Logger.WriteException(ex.Message)
                End Try
                Landador.Win32.Kernel32.FreeConsole()
                Return True
            End If
        End If
        Return False

    End Function
    <STAThread()>
    Public Sub Main()
        ' A console install or uninstall run ends the process here without showing any window.
        If isProcessCommandLine() Then Exit Sub
        Try
            Dim aProgram As My.MyApp = New My.MyApp
            mProc = New clsProcess()
            aProgram.Run(Environment.GetCommandLineArgs())
        Catch ex As Exception
            ' Logger is still Nothing if the failure came before Init, so the error then only
            ' appears in the message box.
            If Not Logger Is Nothing Then Logger.WriteException(ex.ToString)
            MsgBox("DataRecorder" & vbCrLf & vbCrLf & ex.ToString)

        End Try
    End Sub

    ''' <summary>
    ''' Reads the language from its own small ini file, separate from DR.ini. A missing file,
    ''' section or key yields the default name "Italiano", and an unparseable value is caught and
    ''' also becomes Italiano.
    ''' </summary>
    Private Function getLanguage() As Languages
        Dim fileImpostazioni As New INI
        fileImpostazioni.LoadFile(FileLingua)
        fileImpostazioni.Sezione = sezSettings

        Try
            Return CInt(System.Enum.Parse(GetType(Languages), fileImpostazioni.LeggiChiave(chLanguage, Languages.Italiano.ToString)))
        Catch ex As Exception
            Return Languages.Italiano
        End Try
    End Function

    ''' <summary>
    ''' The language is read before the settings and then overrides whatever Language the restored
    ''' settings hold, so the language file is the only source for it.
    ''' </summary>
    Public Sub Init()
        Dim l As Languages = getLanguage()

        Try
            mSetting = UserSettingsBase.Restore(Of Settings)(FileImpostazioni)
            ' Negative saved window coordinates are clamped to 0 so the main window cannot reopen
            ' off the left or top screen edge.
            If mSetting.SettingsFinestra.Left < 0 Then mSetting.SettingsFinestra.Left = 0
            If mSetting.SettingsFinestra.Top < 0 Then mSetting.SettingsFinestra.Top = 0
        Catch ex As Exception
            'errore caricamento settings, recupero di default
            mSetting = New Settings
        End Try

        mSetting.Language = l

        ' The culture is set before frmMain is constructed, so the form and its resources load in
        ' the chosen language.
        setLanguage(mSetting.Language)

        mFormMain = New frmMain

        mLogger = New Log("Log - Debug", FileLog, mFormMain.ctlLog)
        mFormMain.ctlLog.Log = mLogger
        If Not mSetting.SettingsLog Is Nothing Then mLogger.Impostazioni = mSetting.SettingsLog
        mLogger.OrderInverted = True

        ' ReadProjectFolder must come after mSetting is assigned, because it writes
        ' CartellaProgetti into Setting.
        InitOPC()
        mSettingUA = SettingsUA.RestoreOrEmpty(FileImpostazioniUA)

        ReadProjectFolder()
    End Sub

    ''' <summary>
    ''' Recreates the logger on a new file while carrying over the previous log settings, so a
    ''' project switch keeps the user's log options. With a project the file is the project's DR
    ''' file with a .log extension, for example a DR file named Line1.xyz gives Line1.log in the
    ''' same folder.
    ''' </summary>
    Private Sub setLogger()
        Dim f As String = String.Empty
        If mProgetto Is Nothing Then
            f = FileLog
        Else
            f = System.IO.Path.ChangeExtension(mProgetto.DR.File, "log")
        End If

        Dim impLog As ImpostazioniLog = Nothing
        If Not mLogger Is Nothing Then impLog = mLogger.Impostazioni
        ' The old logger is flushed and disposed before the new one is bound to the same log
        ' control, so no entries are lost and the control does not keep a reference to a disposed
        ' log.
        mLogger.Flush()
        mLogger.Dispose()
        mLogger = Nothing
        mLogger = New Log("Log - Debug", f, mFormMain.ctlLog)
        mFormMain.ctlLog.Log = mLogger
        If Not impLog Is Nothing Then mLogger.Impostazioni = impLog
        mLogger.OrderInverted = True

    End Sub

    'valore restituito: numero di righe
    Public Function Posiziona(ByVal container As ScrollableControl, ByVal margine As Integer, ByVal larg As Integer, ByVal alt As Integer, ByVal autoscroll As Boolean) As Integer
        ' Places the visible controls in rows of equal spacing and returns the row count. Example:
        ' width 500, margine 10, larg 100, alt 50, six visible controls give xQuante =
        ' min(490\110, 6) = 4 and padding = (500 - 400)\5 = 20. The lefts are 20, 140, 260 and
        ' 380, the fifth control wraps to (20, 70) and the sixth sits at (140, 70), so 2 is
        ' returned.
        Dim i As Integer
        Dim nRigheAttuali As Integer = 1 'serve per dare un'altezza al datagrid che contiene le info nel plottatore: ad ogni riga aggiunge un'altezza

        Dim top As Integer = margine
        Dim totcontrVisibili As Integer
        For i = 0 To container.Controls.Count - 1
            If container.Controls(i).Visible Then
                totcontrVisibili += 1
            End If
        Next
        'prendo il minimo tra i controlli che stanno in una riga e i controlli visibili
        Dim xQuante As Integer = Math.Min((container.Width - margine) \ (larg + margine), totcontrVisibili)
        ' Dividing by xQuante + 1 spreads the spare width evenly over the gaps, including both
        ' outer edges, and it cannot divide by zero even when no control is visible or fits.
        Dim padding As Integer = (container.Width - xQuante * larg) \ (xQuante + 1)
        Dim left As Integer = padding


        container.SuspendLayout()
        container.AutoScroll = False
        For i = 0 To container.Controls.Count - 1
            If container.Controls(i).Visible Then
                container.Controls(i).Left = left
                container.Controls(i).Top = top
                totcontrVisibili -= 1
                ' Leaving the loop on the last visible control skips the advance below, so no
                ' empty trailing row is counted.
                If (totcontrVisibili = 0) Then
                    Exit For
                Else
                    'questa parte esegue l'incremento sia degli elementi che lo spaziatore
                    left += larg + padding

                    ' The wrap is decided in advance: if the next control plus its padding would
                    ' pass the right edge, the row ends now.
                    If (left + larg + padding) > container.Width Then
                        nRigheAttuali += 1
                        left = padding
                        top += alt + margine
                    End If
                End If
            End If
        Next i

        ' AutoScroll is switched on only when the caller asked for it and the top of the last row
        ' lies below the container's height.
        If (top > container.Height AndAlso autoscroll) Then
            container.AutoScroll = True
        End If

        container.ResumeLayout(True)
        Return nRigheAttuali
    End Function

    ''' <summary>
    ''' Only English maps to an English culture, and every other value falls back to Italian.
    ''' CurrentCulture gets a specific culture for number and date formatting, while
    ''' CurrentUICulture gets the neutral language used for resource lookup.
    ''' </summary>
    Private Sub setLanguage(ByVal l As Languages)
        Dim c As String
        Dim lang As String

        Select Case l
            Case Languages.English
                c = "en-GB"
                lang = "en"
            Case Else
                c = "it-IT"
                lang = "it"
        End Select

        CurrentThread.CurrentCulture = New CultureInfo(c)
        CurrentThread.CurrentUICulture = New CultureInfo(lang)
    End Sub

    Friend Function ChannelIsDigital(ByVal c As ChannelsRow) As Boolean
        ' A channel counts as digital when its data type row has ID 0.
        Return c.DataTypeRow.IDDataType = 0
    End Function

    Private Const chLanguage As String = "Language"
    Private Const sezSettings As String = "Settings"
    Private Const sezImpostazioni As String = "Impostazioni"
    Private Const chCartellaProgetti As String = "CartellaProgetti"


    ''' <summary>
    ''' This writes to the shared EVLETIX ini, not DR.ini.
    ''' </summary>
    Public Sub WriteProjectFolder()
        ' The existing file is loaded first so that the other keys it holds are kept when it is
        ' saved back.
        Dim impostazioniGlobaliEVLETIX As New INI(FileImpostazioniEVLETIX)
        impostazioniGlobaliEVLETIX.LoadFile()
        impostazioniGlobaliEVLETIX.Sezione = sezImpostazioni
        impostazioniGlobaliEVLETIX.ScriviChiave(chCartellaProgetti, Setting.CartellaProgetti)

        impostazioniGlobaliEVLETIX.SaveFile()

    End Sub



    ''' <summary>
    ''' If the saved folder is missing, the code falls back to Settings.DefaultCartellaProgetti and
    ''' creates it if needed. That fallback is only kept in Setting and is not written back to the
    ''' ini here.
    ''' </summary>
    Public Sub ReadProjectFolder()
        Dim impostazioniGlobaliEVLETIX As New INI(FileImpostazioniEVLETIX)
        impostazioniGlobaliEVLETIX.LoadFile()
        ' Used only when the key is absent, and this path may differ from
        ' Settings.DefaultCartellaProgetti, which is the one the missing-folder fallback below
        ' uses.
        Dim defCartella As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\" & TestiCommon.ProgettiEVLETIX
        impostazioniGlobaliEVLETIX.Sezione = sezImpostazioni
        Setting.CartellaProgetti = impostazioniGlobaliEVLETIX.LeggiChiave(chCartellaProgetti, defCartella)

        If Not IO.Directory.Exists(Setting.CartellaProgetti) Then
            If Setting.CartellaProgetti = Settings.DefaultCartellaProgetti Then
                IO.Directory.CreateDirectory(Settings.DefaultCartellaProgetti)
            Else
                Setting.CartellaProgetti = Settings.DefaultCartellaProgetti
                If Not IO.Directory.Exists(Setting.CartellaProgetti) Then
                    IO.Directory.CreateDirectory(Settings.DefaultCartellaProgetti)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' License points used by this instance: the channel count of the open project, or 0 with no
    ''' project.
    ''' </summary>
    Public Function PuntiApp() As Integer
        Dim n As Integer = 0
        If Not Progetto Is Nothing Then n = Progetto.Canali.Count
        Return n
    End Function

    ''' <summary>
    ''' If mProc.Update fails, only this instance's points are checked. With the MultiClient option,
    ''' mProc.UsedPoints is added, so 40 channels plus 25 used points checks 65. Without
    ''' MultiClient, any used points above 0 fail at once.
    ''' </summary>
    Public Function LicenzaOK() As Boolean
        Dim res As Boolean
        mLicenzaMx.FindLicence()
        Try
            mProc.Update()
        Catch ex As Exception
            Return mLicenzaMx.CheckLicense(PuntiApp())
        End Try
        If LicenzaOpzioneOK(LicenzaTipoOpzione.MultiClient) Then
            res = mLicenzaMx.CheckLicense(PuntiApp() + mProc.UsedPoints)
        Else
            If mProc.UsedPoints > 0 Then
                res = False
            Else
                res = mLicenzaMx.CheckLicense(PuntiApp())
            End If
        End If

        Return res

    End Function

    Public Function LicenzaOpzioneOK(ByVal i As LicenzaTipoOpzione) As Boolean
        ' The enum's integer value indexes the license object's default property, for example
        ' MultiClient is 3.
        Return mLicenzaMx(CInt(i))
    End Function

    ''' <summary>
    ''' Built and created on first read, then cached. It is a machine-wide folder under
    ''' CommonApplicationData named after the assembly, ending in a separator so that file names can
    ''' be appended directly.
    ''' </summary>
    Public ReadOnly Property CartellaImpostazioniGlobali() As String
        Get
            If String.IsNullOrEmpty(mCartellaImpostazioniGlobali) Then
                mCartellaImpostazioniGlobali = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\Dratefen\" & App.Assembly & "\"
                If Not IO.Directory.Exists(mCartellaImpostazioniGlobali) Then IO.Directory.CreateDirectory(mCartellaImpostazioniGlobali)
            End If
            Return mCartellaImpostazioniGlobali
        End Get
    End Property

    ''' <summary>
    ''' The per-user folder under ApplicationData, created on first read and cached, which holds
    ''' DR.ini, the language file, the log and the shared ini.
    ''' </summary>
    Public ReadOnly Property CartellaImpostazioni() As String
        Get
            If String.IsNullOrEmpty(mCartellaImpostazioni) Then
                mCartellaImpostazioni = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & Res.CommonRes.EVLETIX_AppDataFolder
                If Not IO.Directory.Exists(mCartellaImpostazioni) Then IO.Directory.CreateDirectory(mCartellaImpostazioni)
            End If
            Return mCartellaImpostazioni
        End Get
    End Property

    Public ReadOnly Property FileImpostazioni() As String
        Get
            Return CartellaImpostazioni & "DR.ini"
        End Get
    End Property

    Public ReadOnly Property FileLingua() As String
        Get
            Return CartellaImpostazioni & "DR.Language.ini"
        End Get
    End Property

    Public ReadOnly Property FileImpostazioniEVLETIX() As String
        Get
            Return CartellaImpostazioni & Res.CommonRes.EVLETIXFileName & ".ini"
        End Get
    End Property

    Public ReadOnly Property FileLog() As String
        Get
            ' ChangeExtension replaces any text after the last dot in the assembly name, so a name
            ' without a dot simply gains .log.
            Return System.IO.Path.ChangeExtension(CartellaImpostazioni & App.Assembly, "log")
        End Get
    End Property

    ''' <summary>
    ''' The order fixes the integer indexes that LicenzaOpzioneOK passes to the license object, so
    ''' reordering these members changes which option each one checks.
    ''' </summary>
    Public Enum LicenzaTipoOpzione
        Matematico
        Allarmi
        Report
        MultiClient
    End Enum

End Module
