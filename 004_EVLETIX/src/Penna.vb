Imports C1.Win.C1Chart

''' <summary>
''' One pen of a TrendControl: a row of the pen grid (columns in GridPenneColumns order) and the
''' chart series that draws its channel.
''' </summary>
Public Class Penna

    ''' <summary>
    ''' New pens take the next colour of this list, in turn.
    ''' </summary>
    Private Shared ReadOnly mColori As Color() = {Color.Red, Color.Blue, Color.Green, Color.DarkOrange, Color.Magenta,
                                                  Color.DarkCyan, Color.Brown, Color.Olive, Color.Purple, Color.Black}
    Private Shared mProssimoColore As Integer

    Private ReadOnly mTrendControl As TrendControl
    Private mCanale As Channel
    Private mChecked As Boolean
    Private mColore As Color
    Private mSerie As ChartDataSeries

    Public Sub New(tc As TrendControl)
        mTrendControl = tc
        mColore = mColori(mProssimoColore Mod mColori.Length)
        mProssimoColore += 1
    End Sub

    Public Property Checked As Boolean
        Get
            Return mChecked
        End Get
        Set(value As Boolean)
            mChecked = value
        End Set
    End Property

    Public Property Colore As Color
        Get
            Return mColore
        End Get
        Set(value As Color)
            mColore = value
        End Set
    End Property

    ''' <summary>
    ''' The channel name; empty while the pen has no channel. Writing a name (the grid's channel
    ''' column) binds the pen to the channel of that name, or to none.
    ''' </summary>
    Public Property Canale As String
        Get
            If mCanale Is Nothing Then Return String.Empty
            Return mCanale.Name
        End Get
        Set(value As String)
            If value <> Canale Then SetCanale(mTrendControl.getChannelFromName(value))
        End Set
    End Property

    ''' <summary>
    ''' Binds the pen to a channel (Nothing unbinds it). Zero value and range start at the centre
    ''' and half-span of the channel's scale, so zero-centre normalisation maps the scale to
    ''' -100..100.
    ''' </summary>
    Public Sub SetCanale(c As Channel)
        mCanale = c
        ZeroValue = (BeginScale + EndScale) / 2
        Range = (EndScale - BeginScale) / 2
        ValoriReali = Nothing
        ValoriNormalizzati = Nothing
    End Sub

    Public Property Range As Double

    Public Property ZeroValue As Double

    Public ReadOnly Property UdM As String
        Get
            If mCanale Is Nothing Then Return String.Empty
            Return mCanale.UdM
        End Get
    End Property

    Public ReadOnly Property Descrizione As String
        Get
            If mCanale Is Nothing Then Return String.Empty
            Return mCanale.Description
        End Get
    End Property

    Public Property CursorValue As Double

    Public Property Average As Double

    Public Property Max As Double

    Public Property Min As Double

    ''' <summary>
    ''' Start of the channel's scale; 0 without a channel.
    ''' </summary>
    Public ReadOnly Property BeginScale As Double
        Get
            If mCanale Is Nothing Then Return 0
            Return mCanale.BeginningScale
        End Get
    End Property

    ''' <summary>
    ''' End of the channel's scale; 100 without a channel.
    ''' </summary>
    Public ReadOnly Property EndScale As Double
        Get
            If mCanale Is Nothing Then Return 100
            Return mCanale.EndScale
        End Get
    End Property

    <System.ComponentModel.Browsable(False)>
    Public Property ValoriReali As Double()

    <System.ComponentModel.Browsable(False)>
    Public Property ValoriNormalizzati As Double()

    <System.ComponentModel.Browsable(False)>
    Public Property Serie As ChartDataSeries
        Get
            Return mSerie
        End Get
        Set(value As ChartDataSeries)
            mSerie = value
        End Set
    End Property

    ''' <summary>
    ''' The pen as saved in a layout: colour (ARGB), channel name, checked, and the zero-centre
    ''' range and zero value as Scale and Offset.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    Public Property Setting As PenSettings
        Get
            Dim s As New PenSettings
            s.Colore = mColore.ToArgb
            s.CanaleSelezionato = Canale
            s.Selected = mChecked
            s.Scale = Range
            s.Offset = ZeroValue
            Return s
        End Get
        Set(value As PenSettings)
            mColore = Color.FromArgb(value.Colore)
            SetCanale(mTrendControl.getChannelFromName(value.CanaleSelezionato))
            mChecked = value.Selected
            Range = value.Scale
            ZeroValue = value.Offset
        End Set
    End Property

End Class

''' <summary>
''' Orders pens by the grid column chosen with OrdinaPer (ascending).
''' </summary>
Public Class ComparaPenna
    Implements IComparer(Of Penna)

    Public Shared ReadOnly [Default] As New ComparaPenna

    Private mColonna As GridPenneColumns = GridPenneColumns.Canale

    Public Sub OrdinaPer(colonna As GridPenneColumns)
        mColonna = colonna
    End Sub

    Public Function Compare(x As Penna, y As Penna) As Integer Implements IComparer(Of Penna).Compare
        Select Case mColonna
            Case GridPenneColumns.Checked : Return x.Checked.CompareTo(y.Checked)
            Case GridPenneColumns.UdM : Return String.Compare(x.UdM, y.UdM, StringComparison.CurrentCultureIgnoreCase)
            Case GridPenneColumns.Descrizione : Return String.Compare(x.Descrizione, y.Descrizione, StringComparison.CurrentCultureIgnoreCase)
            Case GridPenneColumns.CursorValue : Return x.CursorValue.CompareTo(y.CursorValue)
            Case GridPenneColumns.Average : Return x.Average.CompareTo(y.Average)
            Case GridPenneColumns.Max : Return x.Max.CompareTo(y.Max)
            Case GridPenneColumns.Min : Return x.Min.CompareTo(y.Min)
            Case Else : Return String.Compare(x.Canale, y.Canale, StringComparison.CurrentCultureIgnoreCase)
        End Select
    End Function

End Class
