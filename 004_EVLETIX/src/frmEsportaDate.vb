''' <summary>
''' Dialog for choosing an export start and end within given bounds. OK builds each moment from a
''' date picker and a time picker, orders the pair, then closes. Callers read DataIniziale,
''' DataFinale and SelezionaDate afterwards.
''' </summary>
Friend Class frmEsportaDate
    Private mDataIniziale As DateTime
    Private mDataFinale As DateTime

    Public Sub New(ByVal dateMin As DateTime, ByVal dateMax As DateTime)
        Me.InitializeComponent()
        ' Both date pickers are limited to the same range, and the start and end controls begin at
        ' its two bounds.
        Funzioni.SetDateTimePikerMinMax(dtpDateStart, dateMin, dateMax)
        Funzioni.SetDateTimePikerMinMax(dtpDateEnd, dateMin, dateMax)
        dtpDateStart.Value = dateMin
        dtpTimeStart.Value = dateMin
        dtpDateEnd.Value = dateMax
        dtpTimeEnd.Value = dateMax
    End Sub

    Private Sub frm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = Res.CommonRes.IconDataRecorder
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The date comes from one picker and the time from the other. Milliseconds are dropped.
        mDataIniziale = New DateTime(dtpDateStart.Value.Year, dtpDateStart.Value.Month, dtpDateStart.Value.Day, dtpTimeStart.Value.Hour, dtpTimeStart.Value.Minute, dtpTimeStart.Value.Second)
        mDataFinale = New DateTime(dtpDateEnd.Value.Year, dtpDateEnd.Value.Month, dtpDateEnd.Value.Day, dtpTimeEnd.Value.Hour, dtpTimeEnd.Value.Minute, dtpTimeEnd.Value.Second)
        ' Swaps reversed inputs, so DataIniziale is never later than DataFinale after OK.
        If (mDataIniziale > mDataFinale) Then
            Dim d As DateTime = mDataFinale
            mDataFinale = mDataIniziale
            mDataIniziale = d
        End If
        Me.Close()
    End Sub

    Private Sub chkSelezionaDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelezionaDate.CheckedChanged
        ' The date group boxes are editable only while chkSelezionaDate is checked.
        gbDataIniziale.Enabled = chkSelezionaDate.Checked
        gbDataFinale.Enabled = chkSelezionaDate.Checked
    End Sub

    ''' <summary>
    ''' Holds DateTime.MinValue unless OK was clicked.
    ''' </summary>
    Public ReadOnly Property DataIniziale() As DateTime
        Get
            Return mDataIniziale
        End Get
    End Property

    Public ReadOnly Property DataFinale() As DateTime
        Get
            Return mDataFinale
        End Get
    End Property

    Public ReadOnly Property SelezionaDate() As Boolean
        Get
            Return chkSelezionaDate.Checked
        End Get
    End Property

End Class
