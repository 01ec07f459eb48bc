' Holds the application-wide state: the settings, the main form and the logger, which are created
' in Init and exposed through read-only properties. Init reads the language from its own INI file
' first, then restores the settings file, falling back to defaults, and applies the culture before
' the main form is constructed. The file paths all derive from one per-user folder under the
' roaming application data folder, built on first use. Channel is a plain data holder for one
' channel's properties.
Imports Landador.Configurazione
Imports Landador.McLog
Imports Landador.Afe
Imports System.Globalization
Imports System.Threading

Module modMain
    Friend Const MAX_IMAGE_WIDTH As Integer = 200
    Friend Const MAX_IMAGE_HEIGHT As Integer = 200

    Private mFormMain As Finestre.frmMain
    Private mLogger As Log
    Private mSetting As Settings

    Private Const chLanguage As String = "Language"
    Private Const sezSettings As String = "Settings"

    Private mCartellaImpostazioni As String = String.Empty

    Public Sub Main()
        Dim app As New My.MyApp
        app.Run(Environment.GetCommandLineArgs())
    End Sub

    ''' <summary>
    ''' The order matters: the culture is applied before frmMain is constructed, so the form loads
    ''' its resources for that UI culture, and the logger needs the form's ctlLog.
    ''' </summary>
    Public Sub Init()
        Dim l As Languages = getLanguage()
        Try
            mSetting = UserSettingsBase.Restore(Of Settings)(FileImpostazioni)
            ' Negative saved window coordinates are clamped to 0, e.g. Left = -8 is restored as 0.
            If mSetting.SettingsFinestra.Left < 0 Then mSetting.SettingsFinestra.Left = 0
            If mSetting.SettingsFinestra.Top < 0 Then mSetting.SettingsFinestra.Top = 0
        Catch ex As Exception
            ' Any failure while restoring, such as a missing or unreadable file, falls back to
            ' default settings.
            mSetting = New Settings
        End Try
        ' The language from the language file always overrides the one stored in the settings
        ' file.
        mSetting.Language = l
        setLanguage(mSetting.Language)
        mFormMain = New Finestre.frmMain
        mLogger = New Log("Log", FileLog, mFormMain.ctlLog)
        With mLogger.Impostazioni
            .OpzioniLogFile.Info = True : .OpzioniLogLV.Info = True
            .OpzioniLogFile.Errore = True : .OpzioniLogLV.Errore = True
            .OpzioniLogFile.Exception = True : .OpzioniLogLV.Exception = True
        End With
        mLogger.OrderInverted = True
    End Sub

    Public ReadOnly Property FormMain() As Finestre.frmMain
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
    ''' Built on first use as AppData\CompanyName\Assembly\, and the folder is created if it does
    ''' not exist; later calls reuse the cached string.
    ''' </summary>
    Public ReadOnly Property CartellaImpostazioni() As String
        Get
            If String.IsNullOrEmpty(mCartellaImpostazioni) Then
                mCartellaImpostazioni = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\" & Res.CommonRes.CompanyName & "\" & App.Assembly & "\"
                If Not IO.Directory.Exists(mCartellaImpostazioni) Then IO.Directory.CreateDirectory(mCartellaImpostazioni)
            End If
            Return mCartellaImpostazioni
        End Get
    End Property

    Public ReadOnly Property FileImpostazioni() As String
        Get
            Return CartellaImpostazioni & "" & App.Assembly & ".ini"
        End Get
    End Property

    Public ReadOnly Property FileLingua() As String
        Get
            Return CartellaImpostazioni & "" & App.Assembly & ".Language.ini"
        End Get
    End Property

    Public ReadOnly Property FileLog() As String
        Get
            ' ChangeExtension replaces any extension after the last dot, e.g. assembly name
            ' "Viewer" gives "Viewer.log" in the settings folder.
            Return IO.Path.ChangeExtension(CartellaImpostazioni & App.Assembly, "log")
        End Get
    End Property

    Public ReadOnly Property Setting() As Settings
        Get
            Return mSetting
        End Get
    End Property

    ''' <summary>
    ''' CurrentCulture controls number and date formatting, while the neutral CurrentUICulture
    ''' selects resources; English maps to en-GB with "en", and every other value maps to it-IT with
    ''' "it".
    ''' </summary>
    Private Sub setLanguage(ByVal l As Languages)

        Dim cultureCode As String
        Dim cultureNeutralCode As String
        Select Case l
            Case Languages.English
                cultureCode = "en-GB"
                cultureNeutralCode = "en"
            Case Else
                cultureCode = "it-IT"
                cultureNeutralCode = "it"
        End Select
        Thread.CurrentThread.CurrentCulture = New CultureInfo(cultureCode)
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(cultureNeutralCode)
    End Sub
    ''' <summary>
    ''' Reads the "Language" key from the "Settings" section, defaulting to the Italiano name, and a
    ''' value that Enum.Parse rejects also yields Italiano.
    ''' </summary>
    Private Function getLanguage() As Languages
        Dim file As New INI

        file.LoadFile(FileLingua)
        file.Sezione = sezSettings
        Dim res As Languages
        Try
            res = [Enum].Parse(GetType(Languages), file.LeggiChiave(chLanguage, Languages.Italiano.ToString))
        Catch ex As Exception
            res = Languages.Italiano
        End Try
        Return res
    End Function

End Module

#Region " Classe Channel "
Public Class Channel
    Private mName As String
    Private mDescription As String
    Private mIsDigital As Boolean
    Private mUdM As String
    Private mBeginningScale As Double
    Private mEndScale As Double
    Private mSamplingTime As Integer
    Private mTable As String

    Public Property Name() As String
        Get
            Return mName
        End Get
        Set(ByVal value As String)
            mName = value
        End Set
    End Property
    Public Property Description() As String
        Get
            Return mDescription
        End Get
        Set(ByVal value As String)
            mDescription = value
        End Set
    End Property
    Public Property IsDigital() As Boolean
        Get
            Return mIsDigital
        End Get
        Set(ByVal value As Boolean)
            mIsDigital = value
        End Set
    End Property
    Public Property UdM() As String
        Get
            Return mUdM
        End Get
        Set(ByVal value As String)
            mUdM = value
        End Set
    End Property
    Public Property BeginningScale() As Double
        Get
            Return mBeginningScale
        End Get
        Set(ByVal value As Double)
            mBeginningScale = value
        End Set
    End Property
    Public Property EndScale() As Double
        Get
            Return mEndScale
        End Get
        Set(ByVal value As Double)
            mEndScale = value
        End Set
    End Property
    Public Property SamplingTime() As Integer
        Get
            Return mSamplingTime
        End Get
        Set(ByVal value As Integer)
            mSamplingTime = value
        End Set
    End Property
    Public Property Table() As String
        Get
            Return mTable
        End Get
        Set(ByVal value As String)
            mTable = value
        End Set
    End Property

    ''' <summary>
    ''' Joins name, table and the digital flag, e.g. "T1 - tab1 - False".
    ''' </summary>
    Public Overrides Function ToString() As String
        Return mName & " - " & mTable & " - " & CStr(mIsDigital)
    End Function
End Class
#End Region
