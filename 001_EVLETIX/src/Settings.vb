' Per-user application settings built on UserSettingsBase: log settings, project folder, interface
' language, recent files and window placement. Members marked XmlIgnore, here the project folder
' and the language, are left out of XML serialization and start from their defaults in each new
' instance. ImpostazioniFinestra is a plain holder of window position, size, state, error-list
' column widths and a minimized flag.
Imports Landador.Configurazione
Imports System.Xml.Serialization
Imports Landador.McLog
Imports System.IO

Public Class Settings
    Inherits UserSettingsBase

    Public SettingsLog As ImpostazioniLog

    ''' <summary>
    ''' Percorso di default della cartella contenente i progetti
    ''' </summary>
    <XmlIgnore()> _
    Public Shared DefaultCartellaProgetti As String = App.Directory & "Progetti"
    ''' <summary>
    ''' Percorso della cartella contenente i progetti
    ''' </summary>
    <XmlIgnore()> _
    Public CartellaProgetti As String = DefaultCartellaProgetti

    Private mLanguage As Languages = Languages.Italiano
    ''' <summary>
    ''' Lingua dell'interfaccia grafica
    ''' </summary>
    <XmlIgnore()> _
    Public Property Language() As Languages
        Get
            Return mLanguage
        End Get
        Set(ByVal value As Languages)
            mLanguage = value
        End Set
    End Property

    ''' <summary>
    ''' With no initializer, FileRecenti stays Nothing until it is assigned or filled by
    ''' deserialization, so callers must check it before adding.
    ''' </summary>
    Private mFileRecenti As List(Of String)
    Public Property FileRecenti() As List(Of String)
        Get
            Return mFileRecenti
        End Get
        Set(ByVal value As List(Of String))
            mFileRecenti = value
        End Set
    End Property

    Private mSettingsFinestra As ImpostazioniFinestra
    Public Property SettingsFinestra() As ImpostazioniFinestra
        Get
            Return mSettingsFinestra
        End Get
        Set(ByVal value As ImpostazioniFinestra)
            mSettingsFinestra = value
        End Set
    End Property

    Public Sub New()
    End Sub 'Needed for Serialization

    Public Sub New(ByVal File As String)
        MyBase.new(File)
    End Sub
End Class

Public Class ImpostazioniFinestra
    Public Left As Integer
    Public Top As Integer
    Public Width As Integer
    Public Height As Integer
    Public WindowState As System.Windows.Forms.FormWindowState
    Public lvErroriColumnsWidths() As Integer
    Public RidottoAIcona As Boolean
End Class
