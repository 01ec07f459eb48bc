''' <summary>
''' Dialog that schedules an export of trend data over a time window around the moment OK is
''' pressed. The window spans a chosen number of samples before and after that moment, using the
''' trend control's Sampling interval in seconds. On load it fills the inputs from saved Setting
''' values. OK computes the window, locks the inputs and can store them as new defaults. It then
''' exports at once if the end time has already passed, or starts a one-second countdown that closes
''' the form and calls Esporta2 once the end time passes.
''' </summary>
Friend Class frmEsporta
    Private ReadOnly mTC As TrendControl
    Private mDataIniziale As Date
    Private mDataFinale As Date


    Public Sub New(tc As TrendControl)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        mTC = tc

    End Sub

    ''' <summary>
    ''' The inputs start from the Setting defaults, which btnOK_Click rewrites when chkDefault is
    ''' checked.
    ''' </summary>
    Private Sub frm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Icon = Res.CommonRes.IconDataRecorder
        Me.Text = Me.Text & " - " & mTC.txtNome.Text
        lblSampling.Text = mTC.Sampling.ToString
        With Setting
            txtNumeroCampioniPrima.Value = .ExportSamplingBefore
            txtNumeroCampioniDopo.Value = .ExportSamplingAfter
            chkMedia.Checked = .ExportMedia
            chkTutti.Checked = .ExportTutti
        End With
    End Sub


    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Dim dataAdesso = Now
        ' Drops milliseconds so both window edges fall on whole seconds; with Sampling 2 and 10
        ' samples before, the start is exactly 20 seconds earlier.
        dataAdesso = New DateTime(dataAdesso.Year, dataAdesso.Month, dataAdesso.Day, dataAdesso.Hour, dataAdesso.Minute, dataAdesso.Second)
        mDataIniziale = dataAdesso.AddSeconds(-mTC.Sampling * txtNumeroCampioniPrima.Value)
        mDataFinale = dataAdesso.AddSeconds(mTC.Sampling * txtNumeroCampioniDopo.Value)
        lblDataIniziale.Text = mDataIniziale.ToString("G")
        lblDataFinale.Text = mDataFinale.ToString("G")
        Me.txtNumeroCampioniDopo.Enabled = False
        Me.txtNumeroCampioniPrima.Enabled = False
        Me.chkMedia.Enabled = False
        Me.chkTutti.Enabled = False
        Me.chkDefault.Enabled = False


        If chkDefault.Checked Then
            With Setting
                .ExportSamplingBefore = txtNumeroCampioniPrima.Value
                .ExportSamplingAfter = txtNumeroCampioniDopo.Value
                .ExportMedia = chkMedia.Checked
                .ExportTutti = chkTutti.Checked
            End With
        End If

        ' With zero samples after, mDataFinale equals the truncated present, so this is already
        ' true and the export runs immediately.
        If Now > mDataFinale Then
            Me.Close()
            mTC.Esporta2(mDataIniziale, mDataFinale, chkTutti.Checked, chkMedia.Checked)
        Else
            Me.Timer1Secondo.Start()
            Try
                lblSecondiAlTermine.BackColor = Drawing.Color.LightYellow
                lblSecondiAlTermine.Text = CLng((mDataFinale - Now).TotalSeconds).ToString
            Catch ex As Exception

            End Try

        End If
    End Sub

    ''' <summary>
    ''' Stopping the timer keeps a pending countdown from exporting after the user cancels.
    ''' </summary>
    Private Sub btnAnnulla_Click(sender As Object, e As EventArgs) Handles btnAnnulla.Click
        Timer1Secondo.Stop()
        Me.Close()
    End Sub

    Private Sub txtNumeroCampioni_ValueChanged(sender As Object, e As EventArgs) Handles txtNumeroCampioniPrima.ValueChanged, txtNumeroCampioniDopo.ValueChanged
        ' At least one count must be positive, otherwise the window would have zero length.
        Me.btnOK.Enabled = (txtNumeroCampioniDopo.Value > 0 OrElse txtNumeroCampioniPrima.Value > 0)
    End Sub


    Private Sub Timer1Secondo_Tick(sender As Object, e As EventArgs) Handles Timer1Secondo.Tick
        If Now > mDataFinale Then
            Me.Close()
            mTC.Esporta2(mDataIniziale, mDataFinale, chkTutti.Checked, chkMedia.Checked)
        Else
            Try
                lblSecondiAlTermine.Text = CLng((mDataFinale - Now).TotalSeconds).ToString
            Catch ex As Exception

            End Try

        End If
    End Sub

End Class
