Imports System.Drawing.Printing
Imports Landador.Configurazione

''' <summary>
''' What Report > Print prints: logo and company name, the pens and dates, the chart type and the
''' elements (chart, table, alarms), and the printer. Saved as XML beside a layout
''' (name.Report.ini); the logo goes as PNG bytes and the printer as its name and colour mode.
''' </summary>
Public Class ReportSettings
    Inherits UserSettingsBase

    <Flags>
    Public Enum TipoGrafico
        Nessuno = 0
        LineaContinua = 1
        Istogramma = 2
    End Enum

    <Flags>
    Public Enum Elementi
        Niente = 0
        Grafico = 1
        Tabella = 2
        Allarmi = 4
    End Enum

    Public Sub New()
    End Sub

    Public Sub New(logo As Image, nomeAzienda As String, listaPenne As List(Of String), dataIniziale As Date, dataFinale As Date,
                   grafico As TipoGrafico, elementi As Elementi, printer As PrinterSettings)
        Me.LogoAzienda = logo
        Me.NomeAzienda = nomeAzienda
        Me.ListaPenne = listaPenne
        Me.DataIniziale = dataIniziale
        Me.DataFinale = dataFinale
        Me.Grafico = grafico
        Me.StampaElementi = elementi
        Me.SettingsStampante = printer
    End Sub

    Public Shared Function Restore(ByVal file As String) As ReportSettings
        Return UserSettingsBase.Restore(Of ReportSettings)(file)
    End Function

    <Xml.Serialization.XmlIgnore>
    Public Property LogoAzienda As Image

    ''' <summary>
    ''' The logo as PNG bytes, for the XML file.
    ''' </summary>
    Public Property LogoAziendaPng As Byte()
        Get
            If LogoAzienda Is Nothing Then Return Nothing
            Using ms As New IO.MemoryStream
                LogoAzienda.Save(ms, Imaging.ImageFormat.Png)
                Return ms.ToArray
            End Using
        End Get
        Set(value As Byte())
            If value Is Nothing OrElse value.Length = 0 Then
                LogoAzienda = Nothing
            Else
                LogoAzienda = Image.FromStream(New IO.MemoryStream(value))
            End If
        End Set
    End Property

    Public Property NomeAzienda As String = String.Empty
    Public Property ListaPenne As New List(Of String)

    <Xml.Serialization.XmlIgnore>
    Public Property ListaColorePenne As New List(Of Color)

    Public Property DataIniziale As Date
    Public Property DataFinale As Date
    Public Property Grafico As TipoGrafico = TipoGrafico.LineaContinua
    Public Property StampaElementi As Elementi = Elementi.Grafico Or Elementi.Allarmi

    <Xml.Serialization.XmlIgnore>
    Public Property SettingsStampante As New PrinterSettings

    Public Property NomeStampante As String
        Get
            Return SettingsStampante.PrinterName
        End Get
        Set(value As String)
            If Not String.IsNullOrEmpty(value) Then SettingsStampante.PrinterName = value
        End Set
    End Property

    ''' <summary>
    ''' Colour or black and white; a machine without that printer prints in colour.
    ''' </summary>
    Public Property StampaAColori As Boolean
        Get
            Return Not SettingsStampante.IsValid OrElse SettingsStampante.DefaultPageSettings.Color
        End Get
        Set(value As Boolean)
            If SettingsStampante.IsValid Then SettingsStampante.DefaultPageSettings.Color = value
        End Set
    End Property

End Class
