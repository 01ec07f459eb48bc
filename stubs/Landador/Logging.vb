' Stand-in for the maker's framework: the program log (McLog), written to a text file and shown in a list control.
Imports System.IO

Namespace Landador.McLog

    Public Enum TipoLog
        Info
        Avviso
        Errore
        Exception
        Trace
        Dati
        ''' <summary>Details of an error (e.g. a stack trace); follows the Exception option.</summary>
        Dettagli
    End Enum

    ''' <summary>Which kinds of message are kept (one set for the file, one for the list).</summary>
    Public Class OpzioniLog
        Public Property Info As Boolean = True
        Public Property Avviso As Boolean = True
        Public Property Errore As Boolean = True
        Public Property Exception As Boolean = True
        Public Property Trace As Boolean
        Public Property Dati As Boolean

        Friend Function Consente(ByVal tipo As TipoLog) As Boolean
            Select Case tipo
                Case TipoLog.Info : Return Info
                Case TipoLog.Avviso : Return Avviso
                Case TipoLog.Errore : Return Errore
                Case TipoLog.Exception, TipoLog.Dettagli : Return Exception
                Case TipoLog.Trace : Return Trace
                Case TipoLog.Dati : Return Dati
            End Select
            Return False
        End Function
    End Class

    ''' <summary>The log's options as saved in the program settings (XML).</summary>
    Public Class ImpostazioniLog
        Public Property OpzioniLogFile As New OpzioniLog
        Public Property OpzioniLogLV As New OpzioniLog
    End Class

    Public Class Log
        Inherits Marcom.McLog.Log

        Public Sub New(ByVal name As String, ByVal file As String, ByVal ctl As LoggerControl)
            MyBase.New(name, file, ctl)
        End Sub
    End Class

    ''' <summary>The list that shows a log: time, kind and message of each entry.</summary>
    Public Class LoggerControl
        Inherits UserControl

        Private Const MAX_RIGHE As Integer = 5000
        Private ReadOnly mList As New ListView()
        Private mLog As Log

        Public Sub New()
            With mList
                .Dock = DockStyle.Fill
                .View = View.Details
                .FullRowSelect = True
                .HideSelection = False
                .Columns.Add("Data", 140)
                .Columns.Add("Tipo", 80)
                .Columns.Add("Messaggio", 600)
            End With
            Controls.Add(mList)
        End Sub

        Public Property Log As Log
            Get
                Return mLog
            End Get
            Set(ByVal value As Log)
                mLog = value
            End Set
        End Property

        ''' <summary>The widths of the columns, in order.</summary>
        Public Property ColumnsWidth As List(Of Integer)
            Get
                Return mList.Columns.Cast(Of ColumnHeader)().Select(Function(c) c.Width).ToList()
            End Get
            Set(ByVal value As List(Of Integer))
                If value Is Nothing Then Return
                For i = 0 To Math.Min(value.Count, mList.Columns.Count) - 1
                    mList.Columns(i).Width = value(i)
                Next
            End Set
        End Property

        Friend Sub Aggiungi(ByVal quando As Date, ByVal tipo As TipoLog, ByVal testo As String, ByVal inCima As Boolean)
            If IsDisposed Then Return
            If InvokeRequired Then
                BeginInvoke(New Action(Sub() Aggiungi(quando, tipo, testo, inCima)))
                Return
            End If
            Dim it As New ListViewItem(New String() {quando.ToString("G"), tipo.ToString(), testo})
            Select Case tipo
                Case TipoLog.Errore, TipoLog.Exception, TipoLog.Dettagli : it.ForeColor = Color.DarkRed
                Case TipoLog.Avviso : it.ForeColor = Color.DarkOrange
                Case TipoLog.Trace, TipoLog.Dati : it.ForeColor = Color.Gray
            End Select
            If inCima Then
                mList.Items.Insert(0, it)
                If mList.Items.Count > MAX_RIGHE Then mList.Items.RemoveAt(mList.Items.Count - 1)
            Else
                mList.Items.Add(it)
                If mList.Items.Count > MAX_RIGHE Then mList.Items.RemoveAt(0)
            End If
        End Sub

    End Class

End Namespace

Namespace Marcom.McLog

    Public Enum TipoLog
        Info
        Avviso
        Errore
        Exception
        Trace
        Dati
        Dettagli
    End Enum

    ''' <summary>
    ''' A log: each message goes, according to Impostazioni, to its text file (one line: time, kind,
    ''' message) and to its LoggerControl. Safe to call from any thread.
    ''' </summary>
    Public Class Log
        Implements IDisposable

        Private ReadOnly mLock As New Object
        Private ReadOnly mName As String
        Private ReadOnly mFile As String
        Private ReadOnly mCtl As Landador.McLog.LoggerControl
        Private mWriter As StreamWriter
        Private mDisposed As Boolean

        Public Sub New(ByVal name As String, ByVal file As String, ByVal ctl As Landador.McLog.LoggerControl)
            mName = name
            mFile = file
            mCtl = ctl
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return mName
            End Get
        End Property

        Public Property Impostazioni As New Landador.McLog.ImpostazioniLog

        Public Property OpzioniLogFile As Landador.McLog.OpzioniLog
            Get
                Return Impostazioni.OpzioniLogFile
            End Get
            Set(ByVal value As Landador.McLog.OpzioniLog)
                Impostazioni.OpzioniLogFile = value
            End Set
        End Property

        Public Property OpzioniLogLV As Landador.McLog.OpzioniLog
            Get
                Return Impostazioni.OpzioniLogLV
            End Get
            Set(ByVal value As Landador.McLog.OpzioniLog)
                Impostazioni.OpzioniLogLV = value
            End Set
        End Property

        ''' <summary>When True the newest entry is shown at the top of the list.</summary>
        Public Property OrderInverted As Boolean

        Public Sub Write(ByVal testo As String, ByVal tipo As Landador.McLog.TipoLog)
            Dim quando = Date.Now
            SyncLock mLock
                If mDisposed Then Return
                If Impostazioni.OpzioniLogFile IsNot Nothing AndAlso Impostazioni.OpzioniLogFile.Consente(tipo) AndAlso Not String.IsNullOrEmpty(mFile) Then
                    Try
                        If mWriter Is Nothing Then
                            Dim dir = Path.GetDirectoryName(Path.GetFullPath(mFile))
                            If Not Directory.Exists(dir) Then Directory.CreateDirectory(dir)
                            mWriter = New StreamWriter(mFile, True) With {.AutoFlush = True}
                        End If
                        mWriter.WriteLine(quando.ToString("yyyy-MM-dd HH:mm:ss") & vbTab & tipo.ToString() & vbTab & testo)
                    Catch ex As IOException
                        ' a log that cannot be written must not stop the program
                    Catch ex As UnauthorizedAccessException
                    End Try
                End If
            End SyncLock
            If mCtl IsNot Nothing AndAlso Impostazioni.OpzioniLogLV IsNot Nothing AndAlso Impostazioni.OpzioniLogLV.Consente(tipo) Then
                mCtl.Aggiungi(quando, tipo, testo, OrderInverted)
            End If
        End Sub

        Public Sub WriteInfo(ByVal testo As String)
            Write(testo, Landador.McLog.TipoLog.Info)
        End Sub

        Public Sub WriteAvviso(ByVal testo As String)
            Write(testo, Landador.McLog.TipoLog.Avviso)
        End Sub

        Public Sub WriteError(ByVal testo As String)
            Write(testo, Landador.McLog.TipoLog.Errore)
        End Sub

        Public Sub WriteException(ByVal testo As String)
            Write(testo, Landador.McLog.TipoLog.Exception)
        End Sub

        Public Sub WriteTrace(ByVal testo As String)
            Write(testo, Landador.McLog.TipoLog.Trace)
        End Sub

        ''' <summary>The same as WriteTrace (the OPC UA node manager traces its requests so).</summary>
        Public Sub Trace(ByVal testo As String)
            WriteTrace(testo)
        End Sub

        Public Sub Flush()
            SyncLock mLock
                If mWriter IsNot Nothing Then mWriter.Flush()
            End SyncLock
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            SyncLock mLock
                mDisposed = True
                If mWriter IsNot Nothing Then mWriter.Dispose()
                mWriter = Nothing
            End SyncLock
        End Sub

    End Class

End Namespace
