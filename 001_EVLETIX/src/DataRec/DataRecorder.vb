Imports System.IO
Imports System.Xml.Serialization

Namespace DataRec

''' <summary>
''' Progetto del DataRecorder: le impostazioni sono nel file &lt;nome&gt;.sdr (XML), le tabelle
''' (DataRecDS) nel file &lt;nome&gt;.xml accanto.
''' </summary>
Public Class DataRecorder

    Private Const NUM_ORARI As Integer = 8

    Private mFile As String = String.Empty
    Private mTabelle As New DataRecDS

#Region " File "

    ''' <summary>
    ''' Legge il progetto &lt;nome&gt;.sdr e le sue tabelle &lt;nome&gt;.xml.
    ''' </summary>
    Public Shared Function Restore(ByVal file As String) As DataRecorder
        Dim dr As DataRecorder
        Using fs As New FileStream(file, FileMode.Open, FileAccess.Read)
            dr = CType(New XmlSerializer(GetType(DataRecorder)).Deserialize(fs), DataRecorder)
        End Using
        dr.mFile = Path.GetFullPath(file)
        If IO.File.Exists(dr.FileTabelle) Then
            dr.mTabelle.ReadXml(dr.FileTabelle)
            dr.mTabelle.AcceptChanges()
        End If
        Return dr
    End Function

    ''' <summary>
    ''' Scrive il progetto e le sue tabelle nei file da cui è stato letto.
    ''' </summary>
    Public Sub Save()
        Using fs As New FileStream(mFile, FileMode.Create, FileAccess.Write)
            Dim ns As New XmlSerializerNamespaces
            ns.Add(String.Empty, String.Empty)
            Call New XmlSerializer(GetType(DataRecorder)).Serialize(fs, Me, ns)
        End Using
        mTabelle.WriteXml(FileTabelle)
        mTabelle.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Percorso completo del file .sdr.
    ''' </summary>
    <XmlIgnore()>
    Public ReadOnly Property File As String
        Get
            Return mFile
        End Get
    End Property

    ''' <summary>
    ''' Nome del progetto: il nome del file senza estensione.
    ''' </summary>
    <XmlIgnore()>
    Public ReadOnly Property NomeFile As String
        Get
            Return Path.GetFileNameWithoutExtension(mFile)
        End Get
    End Property

    ''' <summary>
    ''' Cartella del progetto, terminata dal separatore.
    ''' </summary>
    <XmlIgnore()>
    Public ReadOnly Property Folder As String
        Get
            Return Path.GetDirectoryName(mFile) & Path.DirectorySeparatorChar
        End Get
    End Property

    Private ReadOnly Property FileTabelle As String
        Get
            Return Path.ChangeExtension(mFile, "xml")
        End Get
    End Property

    <XmlIgnore()>
    Public ReadOnly Property Tabelle As DataRecDS
        Get
            Return mTabelle
        End Get
    End Property

    ''' <summary>
    ''' Vero mentre il programma stesso scrive il file (la modifica non viene da fuori).
    ''' </summary>
    <XmlIgnore()>
    Public Property SavingFile As Boolean

    ''' <summary>
    ''' Vero quando il file .sdr è stato cambiato da fuori mentre era aperto.
    ''' </summary>
    <XmlIgnore()>
    Public Property FileModificato As Boolean

#End Region

#Region " Impostazioni generali "

    ''' <summary>
    ''' Nome del file di registrazione.
    ''' </summary>
    Public Property NomeFileRec As String = String.Empty
    ''' <summary>
    ''' Cartella in cui sono scritti i file di registrazione.
    ''' </summary>
    Public Property CartellaDownload As String = String.Empty
    ''' <summary>
    ''' Sempre falso: nessuna impostazione né il file del progetto lo attivano, così le regole della
    ''' licenza valgono per ogni progetto.
    ''' </summary>
    Public ReadOnly Property DemoMode As Boolean
    ''' <summary>
    ''' File di configurazione passato al TrendViewer.
    ''' </summary>
    Public Property TrendViewerConfiguration As String = String.Empty

    Public Property Protocollo As Modbus.Protocollo = Modbus.Protocollo.ModbusTCP
    Public Property IndirizzoIP As String = "127.0.0.1"
    Public Property Porta As Integer = 502
    Public Property PortaSeriale As String = String.Empty
    Public Property BaudRate As Integer = 9600
    Public Property Parita As Modbus.ParityEnum = Modbus.ParityEnum.None
    ''' <summary>
    ''' Tempo di campionamento, in secondi.
    ''' </summary>
    Public Property TempoCampionamento As Integer = 1
    ''' <summary>
    ''' Tempo di salvataggio, in secondi.
    ''' </summary>
    Public Property TempoSalvataggio As Integer = 30

#End Region

#Region " Grafico e calibrazione "

    ''' <summary>
    ''' Durata della finestra del grafico, ID di Configuration.GraphDurations (minuti).
    ''' </summary>
    Public Property GraphDuration As Integer = 10
    Public Property Orientamento As Orientations = Orientations.Horizontal
    ''' <summary>
    ''' Numero di campioni mediati per ogni punto di calibrazione.
    ''' </summary>
    Public Property DurataCalibrazione As Integer = 10

#End Region

#Region " Report "

    Public Property PrinterName As String = String.Empty
    Public Property IsReportAlarm As Boolean
    Public Property IsReportGraph As Boolean
    Public Property IsReportTable As Boolean
    Public Property IsAutomaticReport As Boolean
    Public Property CompanyName As String = String.Empty

    <XmlIgnore()>
    Public Property CompanyLogo As Bitmap

    ''' <summary>
    ''' Il logo nel file, come immagine PNG.
    ''' </summary>
    Public Property CompanyLogoPNG As Byte()
        Get
            If CompanyLogo Is Nothing Then Return Nothing
            Using ms As New MemoryStream
                CompanyLogo.Save(ms, Imaging.ImageFormat.Png)
                Return ms.ToArray
            End Using
        End Get
        Set(value As Byte())
            If value Is Nothing OrElse value.Length = 0 Then
                CompanyLogo = Nothing
            Else
                CompanyLogo = New Bitmap(New MemoryStream(value))
            End If
        End Set
    End Property

#End Region

#Region " Schedulatore "

    Public Property IsScheduler As Boolean
    ''' <summary>
    ''' Durata di una registrazione schedulata (conta l'ora del giorno).
    ''' </summary>
    Public Property DurataRec As Date = Date.Today.AddHours(1)
    Public Property ConnettiSeDisconnesso As Boolean
    Public Property OrarioPeriodicoAbilitato As Boolean
    Public Property OrarioFissoEnabled As Boolean
    Public Property Ora As Date = Date.Today
    ''' <summary>
    ''' Periodo della registrazione periodica, ID di Configuration.Periodo (minuti).
    ''' </summary>
    Public Property Periodo As Integer = 60
    Public Property Ora2Abilitato As Boolean() = New Boolean(NUM_ORARI - 1) {}
    Public Property Ora2 As Date() = Enumerable.Repeat(Date.Today, NUM_ORARI).ToArray
    Public Property Giorno2 As Boolean() = New Boolean(NUM_ORARI - 1) {}
    Public Property RecDIAbilitato As Boolean
    Public Property RecDIChannel As String = String.Empty

#End Region

End Class

End Namespace
