Imports Landador.Configurazione

''' <summary>
''' A pen as saved in a layout file.
''' </summary>
Public Class PenSettings
    Public Property Colore As Integer
    Public Property CanaleSelezionato As String
    Public Property Selected As Boolean
    Public Property Scale As Double
    Public Property Offset As Double
End Class

''' <summary>
''' One trend tab as saved in a layout file: its name, view options and pens.
''' </summary>
Public Class TrendSettings
    Public Property Name As String
    Public Property AggiornamentoAutomatico As Boolean
    Public Property OrientamentoOrizzontale As Boolean
    Public Property LineaContinua As Boolean
    Public Property ValoriAnalogici As Boolean
    Public Property ShowGraphLabel As Boolean
    Public Property Normalizzazione As TipoNormalizzazione

    Private ReadOnly mPens As New List(Of PenSettings)
    Public ReadOnly Property Pens As List(Of PenSettings)
        Get
            Return mPens
        End Get
    End Property
End Class

''' <summary>
''' The alarms tab as saved in a layout file. The widths start at values that show the three
''' columns (time, channel, event) before any layout is loaded.
''' </summary>
Public Class AlarmsSettings
    Public Property cbStartChecked As Boolean
    Public Property cbEndChecked As Boolean
    Public Property Colonna0Width As Integer = 140
    Public Property Colonna1Width As Integer = 140
    Public Property Colonna2Width As Integer = 300
End Class

''' <summary>
''' A layout file (File > Save/Open configuration): every trend tab's settings and the alarms tab,
''' saved as XML.
''' </summary>
Public Class LayoutSettings
    Inherits UserSettingsBase

    Private ReadOnly mTrendsSettings As New List(Of TrendSettings)
    Public ReadOnly Property TrendsSettings As List(Of TrendSettings)
        Get
            Return mTrendsSettings
        End Get
    End Property

    Public Property AlarmsSettings As New AlarmsSettings

    ''' <summary>
    ''' A missing or unreadable file gives an empty layout.
    ''' </summary>
    Public Shared Function RestoreOrEmpty(ByVal file As String) As LayoutSettings
        If System.IO.File.Exists(file) Then
            Try
                Return UserSettingsBase.Restore(Of LayoutSettings)(file)
            Catch ex As Exception
                Return New LayoutSettings
            End Try
        Else
            Return New LayoutSettings
        End If
    End Function

    ''' <summary>
    ''' Used by RestoreOrEmpty and by XML deserialization.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(ByVal file As String)
        MyBase.New(file)
    End Sub

End Class
