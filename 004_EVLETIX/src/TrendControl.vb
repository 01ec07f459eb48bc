Imports Dratefen
Imports C1.C1Report
Imports Dratefen.Common
Imports System.Data.SQLite
Imports C1.Win.C1Chart
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class TrendControl
    Inherits System.Windows.Forms.UserControl

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Handles clauses attach through these WithEvents fields. Replacing a control instance moves
    ''' its bound handlers to the new instance, and the old one stops raising them here.
    ''' </summary>
    Friend WithEvents rbLineaCont As System.Windows.Forms.RadioButton
    Friend WithEvents rbIstogramma As System.Windows.Forms.RadioButton
    Friend WithEvents btnAggiorna As System.Windows.Forms.Button
    Friend WithEvents chkAggiornamentoAuto As System.Windows.Forms.CheckBox
    Friend WithEvents gbSelezGrafico As Landador.Controlli.GroupBoxEx
    Friend WithEvents gbPenne As Landador.Controlli.GroupBoxEx
    Friend WithEvents gbMaxMinIst As Landador.Controlli.GroupBoxEx
    Friend WithEvents rbMax As System.Windows.Forms.RadioButton
    Friend WithEvents gbOrientamento As Landador.Controlli.GroupBoxEx
    Friend WithEvents rbOrizzontale As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' Always three decimals, rounding the rest: 2.34567 becomes 2.346 and 1.5 becomes 1.500. The
    ''' decimal separator follows the current culture.
    ''' </summary>
    Private Const FORMAT_DOUBLE As String = "0.000"

    Private mPenne As New List(Of Penna)

    Private mAllChannels As New List(Of Channel)
    Private mChannels As New List(Of Channel)
    Private mFile As String

    Private mShowMinMax As Boolean        'Flag visibilitÓ dati min max
    ''' <summary>
    ''' Until set, Date fields hold Date.MinValue, as do the range fields below. Code comparing or
    ''' subtracting them before assignment works from that value.
    ''' </summary>
    Private mDataStart As Date           'Data inizio visibilitÓ grafico
    Private mDataEnd As Date             'Data fine visibilitÓ grafico
    ''' <summary>
    ''' Friend, so other types in the same assembly can read or replace this table, not only this
    ''' control.
    ''' </summary>
    Friend mDati As DataTable             'Dati da visualizzare
    Private mMinDate As Date             'Data minima
    Private mMaxDate As Date             'Data massima
    ''' <summary>
    ''' Nothing until a connection is assigned. Any member access before then throws
    ''' NullReferenceException.
    ''' </summary>
    Private mConn As SQLiteConnection      'Connessione al database
    Private mSampling As Integer           'Periodo di campionamento da visualizzare
    Private mValueLabel As ValueLabel      'Penna attualmente selezionata
    ''' <summary>
    ''' PointF and Size are structures, so these fields start at zero rather than Nothing.
    ''' </summary>
    Private mStartPoint As PointF        'Punto iniziale del rettangolo per lo zoom
    Private mEndPoint As PointF          'Punto finale del rettangolo per lo zoom
    Private mZoom As Integer               'Flag che indica se lo zoom × abilitato
    Private mMousePosition As Point      'Posizione attuale del mouse
    Private mRectSize As Size            'Dimensione rettangolo
    Private mDragging As Boolean         'Flag che indica se il rettangolo × in modalitÓ
    Private mIntervalloPrecedente As Integer   'Intervallo selezionato precedentemente
    Private mDataInizioPrecedente As Date     'Data inizio visibilitÓ grafico precedente
    Private mDataFinePrecedente As Date       'Data fine visibilitÓ grafico precedente
    ''' <summary>
    ''' Both flags start False, so until one is set neither restricts the channel type.
    ''' </summary>
    Private mOnlyDigital As Boolean      'Flag che indica che devono essere visibili solo
    '                                         canali digitali
    Private mOnlyAnalog As Boolean       'Flag che indica che devono essere visibili solo
    '                                         canali analogici
    Private mReportSettings As ReportSettings
    Private mNumeroPenne As Integer
    Private mReport As C1.C1Report.C1Report
    Private mDataTableNames As New List(Of String)
    Private mDataSeriesTooltipText As String
    Private mSeriesList As ChartDataSeriesCollection

    Private mUpdateCtl As Boolean
    Private mSetting As TrendSettings
    Private Const MAX_NUMERO_COLONNE_PER_REPORT As Integer = 4
    Private Const NUM_CAMPIONI_MAX As Integer = 1000
    ''' <summary>
    ''' A Const with no access modifier in a class is Private, as are the two constants below. The F
    ''' suffix makes the literal a Single.
    ''' </summary>
    Const DigOffset As Single = 0.2F

    Const DATA_TABLE_NAME As String = "DataTable"

    Const CHANNELxDATA_TABLE As Integer = 64

    Private Const MAX_NUMERO_PENNE As Integer = 20

    Private mVisibleCheckAll As Boolean

End Class
