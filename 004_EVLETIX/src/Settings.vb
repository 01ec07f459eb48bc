''' <summary>
''' Holds the application's user preferences: recent file lists, language, main window placement,
''' error column widths, auto-update interval, export sampling options and chart colors. It inherits
''' from UserSettingsBase. Almost every property simply reads and writes a private field with no
''' checks. The exceptions are AutoUpdateSeconds, which clamps its value when read, and
''' ErrorColumnsWidths, which exposes one fixed list instance. Window placement is kept in a
''' separate ImpostazioniFinestra object.
''' </summary>
Public Class Settings
    Inherits Landador.Configurazione.UserSettingsBase

    ''' <summary>
    ''' Bounds in seconds for AutoUpdateSeconds. They are applied only by its getter, never by the
    ''' setter.
    ''' </summary>
    Private Const AutoUpdateMin As Integer = 5
    Private Const AutoUpdateMax As Integer = 86400

    ''' <summary>
    ''' These lists are declared without New, unlike mErrorColumnsWidths, so they start as Nothing
    ''' until assigned.
    ''' </summary>
    Private mFileRecenti As List(Of String)
    Private mFileConfigRecenti As List(Of String)

    Private mLanguage As Languages = Languages.Italiano

    Private mSettingsFinestra As ImpostazioniFinestra

    Private mErrorColumnsWidths As New List(Of Integer)

    Private mAutoUpdate As Boolean
    ''' <summary>
    ''' The default of 60 already lies inside the 5 to 86400 range.
    ''' </summary>
    Private mAutoUpdateSeconds As Integer = 60

    Private mExportSamplingBefore As Integer = 5
    Private mExportSamplingAfter As Integer = 0
    Private mExportMedia As Boolean
    Private mExportTutti As Boolean

    ''' <summary>
    ''' Colors are stored as ARGB integers; Color.FromArgb turns them back into colors.
    ''' </summary>
    Private mChartBackColor As Integer = System.Drawing.Color.White.ToArgb
    Private mChartForeColor As Integer = System.Drawing.SystemColors.ControlDarkDark.ToArgb
    Private mShowMinMax As Boolean

    Public Property ExportTutti As Boolean
        Get
            Return mExportTutti
        End Get
        Set(value As Boolean)
            mExportTutti = value
        End Set
    End Property
    Public Property ExportMedia As Boolean
        Get
            Return mExportMedia
        End Get
        Set(value As Boolean)
            mExportMedia = value
        End Set
    End Property

    Public Property ExportSamplingAfter As Integer
        Get
            Return mExportSamplingAfter
        End Get
        Set(value As Integer)
            mExportSamplingAfter = value
        End Set
    End Property

    Public Property ExportSamplingBefore As Integer
        Get
            Return mExportSamplingBefore
        End Get
        Set(value As Integer)
            mExportSamplingBefore = value
        End Set
    End Property
    Public Property FileRecenti As List(Of String)
        Get
            Return mFileRecenti
        End Get
        Set(value As List(Of String))
            mFileRecenti = value
        End Set
    End Property

    Public Property FileConfigRecenti As List(Of String)
        Get
            Return mFileConfigRecenti
        End Get
        Set(value As List(Of String))
            mFileConfigRecenti = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps Language out of XML serialization, so a deserialized instance keeps the
    ''' field default, Italiano.
    ''' </summary>
    <Xml.Serialization.XmlIgnore>
    Public Property Language As Languages
        Get
            Return mLanguage
        End Get
        Set(value As Languages)
            mLanguage = value
        End Set
    End Property

    Public Property SettingsFinestra As ImpostazioniFinestra
        Get
            Return mSettingsFinestra
        End Get
        Set(value As ImpostazioniFinestra)
            mSettingsFinestra = value
        End Set
    End Property

    ''' <summary>
    ''' The property has no setter, so callers edit the contents of the list, and the same list
    ''' instance lasts for the object's lifetime.
    ''' </summary>
    Public ReadOnly Property ErrorColumnsWidths As List(Of Integer)
        Get
            Return mErrorColumnsWidths
        End Get
    End Property

    Public Property AutoUpdate As Boolean
        Get
            Return mAutoUpdate
        End Get
        Set(value As Boolean)
            mAutoUpdate = value
        End Set
    End Property

    Public Property AutoUpdateSeconds As Integer
        Get
            ' The getter clamps the stored value and writes the result back to the field. For
            ' example, a stored 2 reads as 5, and 100000 reads as 86400.
            If mAutoUpdateSeconds < AutoUpdateMin Then mAutoUpdateSeconds = AutoUpdateMin
            If mAutoUpdateSeconds > AutoUpdateMax Then mAutoUpdateSeconds = AutoUpdateMax
            Return mAutoUpdateSeconds
        End Get
        Set(value As Integer)
            ' Any value is accepted here; out-of-range values are corrected only on the next read.
            mAutoUpdateSeconds = value
        End Set
    End Property

    Public Property ChartBackColor As Integer
        Get
            Return mChartBackColor
        End Get
        Set(value As Integer)
            mChartBackColor = value
        End Set
    End Property

    Public Property ChartForeColor As Integer
        Get
            Return mChartForeColor
        End Get
        Set(value As Integer)
            mChartForeColor = value
        End Set
    End Property

    Public Property ShowMinMax As Boolean
        Get
            Return mShowMinMax
        End Get
        Set(value As Boolean)
            mShowMinMax = value
        End Set
    End Property
End Class
''' <summary>
''' Window placement: the left and top position, the width and height, and the FormWindowState.
''' </summary>
Public Class ImpostazioniFinestra
    Public Left As Integer
    Public Top As Integer
    Public Width As Integer
    Public Height As Integer
    Public WindowState As System.Windows.Forms.FormWindowState
End Class
