' Runs a multi-point calibration of a project's channels, with one row per channel and one column
' per calibration point. A timer keeps feeding each channel's raw value into a running average
' shown in the current point's column. A change on the bottom control moves mStep to the next
' point and restarts the averages. After the last point, each channel's averages and the entered
' reference values are fitted to a linear transformation, and OK writes its slope and offset back
' to the channel row. mCtlCalibRows, mMedie and ChannelCalib share one index per channel.
Imports EVLETIX.Calib
Friend Class frmCalibration

    Private mProgetto As Project
#Region "New"
    Public Sub New(ByVal progetto As Project, ByVal calibrazione As DataRec.DataRecDS.CalibRow)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        Me.mProgetto = progetto
        ' Calibrazione must exist before the width adjustment below reads its Punti. The form
        ' shrinks by one measure column for each unused point, so 3 points removes 2 column
        ' widths.
        Me.mCalibrazione = New Calibrazione(mProgetto, calibrazione)

        ' Aggiungere il codice di inizializzazione dopo la chiamata a InitializeComponent
        Width -= Me.ctlCalibRow0.Misure(0).Width * (5 - mCalibrazione.CalibRow.Punti)
    End Sub
#End Region


#Region "Membri"
    Private mCalibrazione As Calibrazione
    
    ''' <summary>
    ''' The designer row ctlCalibRow0 is entry 0; frmLoad adds the rest.
    ''' </summary>
    Private mCtlCalibRows As List(Of ctlCalibRow) = New List(Of ctlCalibRow)
    ''' <summary>
    ''' Holds one running average per channel, sized by the project's calibration duration. The
    ''' timer and the step handler both lock this list.
    ''' </summary>
    Private mMedie As List(Of Media) = New List(Of Media)
    ''' <summary>
    ''' Index of the point being captured. Once it reaches Punti, every point has been captured.
    ''' </summary>
    Private mStep As Integer = 0

#End Region


#Region "Form"

    Private Sub frmLoad(sender As Object, e As EventArgs) Handles Me.Load

        Icon = Res.CommonRes.IconDataRecorder

        Me.Text = " Calibrazione: " & mCalibrazione.CalibRow.Name & " - Punti di calibrazione: " & mCalibrazione.CalibRow.Punti

        txtDurataCalibrazione.Value = Me.mProgetto.DR.DurataCalibrazione

        Dim j As Int32
        Dim ctl As ctlCalibRow
        Dim ctl_prev As ctlCalibRow
        Dim top As Int32
        Dim num_rows As Int32

        'Setto le label e disabilito tutti i campi di testo
        For j = 0 To 4
            Me.ctlCalibTop.CtlCalibIntestazioni(j).Titolo.Text = "Punto " & j + 1
            Me.ctlCalibTop.CtlCalibIntestazioni(j).txtValore.Enabled = False
        Next

        ' The designer row serves as the first channel's row. Each later row is placed directly
        ' under the previous one inside pnlRow.
        mCtlCalibRows.Add(ctlCalibRow0)
        mMedie.Add(New Media(Me.mProgetto.DR.DurataCalibrazione))
        ctl_prev = ctlCalibRow0
        For j = 1 To mCalibrazione.ChannelCalib.Count - 1
            ctl = New ctlCalibRow
            ctl.Left = 0
            top = ctl_prev.Top + ctl_prev.Height
            ctl.Top = top
            mCtlCalibRows.Add(ctl)
            Me.pnlRow.Controls.Add(ctl)
            ctl_prev = ctl
            mMedie.Add(New Media(Me.mProgetto.DR.DurataCalibrazione))
        Next

        ' The form grows by one row height for each channel after the first, capped at 15. With 20
        ' channels it grows by 15 rows.
        num_rows = mCalibrazione.ChannelCalib.Count - 1
        If num_rows > 15 Then num_rows = 15
        Height += ctlCalibRow0.Height * num_rows

        'Setto le label con i nomi dei canali
        For j = 0 To mCalibrazione.ChannelCalib.Count - 1
            mCtlCalibRows(j).ctlDescrizione.Titolo.Text = mCalibrazione.ChannelCalib(j).Canale.ChannelRow.Name
        Next

        'Disabilito gli altri campi
        For j = mCalibrazione.CalibRow.Punti To 4
            ' Hides the columns past the last used point. With Punti = 3, indexes 3 and 4 are
            ' hidden in the header, the buttons and every row.
            Me.ctlCalibTop.CtlCalibIntestazioni(j).Visible = False
            Me.ctlCalibBottom.Buttons(j).Visible = False
            For Each ctl In Me.mCtlCalibRows
                ctl.Misure(j).Visible = False
            Next
        Next
    End Sub

    Private Sub cmdAnnulla_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAnnulla.Click
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
    End Sub

    Private Sub tmr_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmr.Tick
        updateUI()
    End Sub
    ''' <summary>
    ''' Highlights the current point's header and keeps only its text box and button active. It then
    ''' adds one sample per channel to that point's column.
    ''' </summary>
    Private Sub updateUI()
        Dim j As Int32
        Dim top As ctlCalibIntestazione
        ' After the last point there is no column left to fill (with 5 points mStep = 5 is out of range).
        If mStep >= mCalibrazione.CalibRow.Punti Then ctlCalibBottom.Enabled = False : Exit Sub
        top = ctlCalibTop.CtlCalibIntestazioni(mStep)
        For j = 0 To mCalibrazione.CalibRow.Punti - 1
            If j = mStep Then
                ctlCalibTop.CtlCalibIntestazioni(j).Titolo.ForeColor = Color.Red
                ' Enabling and focusing happen only once per point, so later ticks do not keep
                ' pulling focus back to the box.
                If top.txtValore.Enabled = False Then
                    top.txtValore.Enabled = True
                    top.txtValore.Focus()
                End If
                ' The button needs a valid reference value, and readiness is judged on the first
                ' channel's average only.
                Me.ctlCalibBottom.Buttons(j).Enabled = top.txtValore.IsValid AndAlso mMedie(0).IsOK
            Else
                ctlCalibTop.CtlCalibIntestazioni(j).Titolo.ForeColor = SystemColors.ControlText
                ctlCalibBottom.Buttons(j).Enabled = False
                ctlCalibTop.CtlCalibIntestazioni(j).txtValore.Enabled = False
            End If
        Next

        ' The same lock is taken when the averages are reset, so a tick never samples into a list
        ' that is being cleared.
        SyncLock mMedie
            For j = 0 To mCalibrazione.ChannelCalib.Count - 1
                Dim m As Media = mMedie(j)
                m.Add(mCalibrazione.ChannelCalib(j).Canale.RowValue)
                mCtlCalibRows(j).Misure(mStep).lblRow.Text = m.Valore.ToString("0.00")
                ' The label text is rounded to two decimals. The unrounded average in Tag is what
                ' calcolaCalibrazione reads back, and it freezes once mStep moves on.
                mCtlCalibRows(j).Misure(mStep).lblRow.Tag = m.Valore
                m = Nothing
            Next
        End SyncLock

    End Sub

    Private Sub ctlCalibBottom_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlCalibBottom.TextChanged
        ' Advances to the next point, then restarts every average so the new column sees none of
        ' the previous point's samples.
        mStep += 1
        ' Each point averages only its own samples, so the button waits for a full new window.
        SyncLock mMedie
            mMedie.ForEach(Sub(m) m.Reset())
        End SyncLock
        updateUI()
        ' After the step past the last point, updateUI has already disabled the bottom control,
        ' and the fit runs exactly once.
        If mStep > mCalibrazione.CalibRow.Punti - 1 Then
            Me.calcolaCalibrazione()
        End If
    End Sub
    Private Sub calcolaCalibrazione()
        Dim i As Int32
        Dim j, np As Int32
        For j = 0 To mCalibrazione.ChannelCalib.Count - 1
            For i = 0 To mCalibrazione.CalibRow.Punti - 1
                ' Copies the frozen per-point averages from the row labels into each channel's
                ' measures.
                mCalibrazione.ChannelCalib(j).Misure(i).ValoreRow = DirectCast(mCtlCalibRows(j).Misure(i).lblRow.Tag, Double)
            Next
        Next
        For j = 0 To mCalibrazione.CalibRow.Punti - 1
            mCalibrazione.ValoriCalibrazione(j) = Me.ctlCalibTop.CtlCalibIntestazioni(j).txtValore.Text
        Next
        'comincio a ciclare sugli n canali                           
        With mCalibrazione
            If .CalibRow.Punti = 1 Then
                For j = 0 To .ChannelCalib.Count - 1
                    With .ChannelCalib(j)
                        ' With one point, only an offset is corrected: the offset is reference
                        ' minus raw and the slope is 1, in the same (offset, slope) order used for
                        ' the least-squares case. For example, reference 10 and raw 9.6 give an
                        ' offset of 0.4.
                        .LT = New Marcom.Utils.LinearTransformation(mCalibrazione.ValoriCalibrazione(0) - .Misure(0).ValoreRow, 1)
                        .Misure(0).ValoreCalibrato = .LT.F(.Misure(0).ValoreRow)
                        .Misure(0).Errore = .Misure(0).ValoreCalibrato - mCalibrazione.ValoriCalibrazione(0)
                    End With
                Next
            ElseIf .CalibRow.Punti = 2 Then
                For j = 0 To .ChannelCalib.Count - 1
                    With .ChannelCalib(j)
                        ' With two points, the transformation is built from the two raw averages
                        ' and their two reference values.
                        .LT = New Marcom.Utils.LinearTransformation(.Misure(0).ValoreRow, .Misure(1).ValoreRow, mCalibrazione.ValoriCalibrazione(0), mCalibrazione.ValoriCalibrazione(1))
                        .Misure(0).ValoreCalibrato = .LT.F(.Misure(0).ValoreRow)
                        .Misure(0).Errore = .Misure(0).ValoreCalibrato - mCalibrazione.ValoriCalibrazione(0)

                        .Misure(1).ValoreCalibrato = .LT.F(.Misure(1).ValoreRow)
                        .Misure(1).Errore = .Misure(1).ValoreCalibrato - mCalibrazione.ValoriCalibrazione(1)
                    End With
                Next
            Else
                ' Least squares with the reference values as x and the raw averages as y. The
                ' slope is cov(x,y)/var(y), so raw maps to reference. Raw 0,1,2 against references
                ' 0,2,4 give sumyy 2/3, sumxy 4/3, slope 2 and offset 0.
                Dim sumx, sumy As Double, sumyy, sumxy As Double
                Dim xbar, ybar, m, q As Double
                np = .CalibRow.Punti
                For j = 0 To .ChannelCalib.Count - 1
                    With .ChannelCalib(j)
                        sumx = 0
                        sumy = 0
                        sumyy = 0
                        sumxy = 0
                        For i = 0 To np - 1
                            sumx += mCalibrazione.ValoriCalibrazione(i)
                            sumy += .Misure(i).ValoreRow
                        Next
                        xbar = sumx / np
                        ybar = sumy / np
                        For i = 0 To np - 1
                            sumyy += (.Misure(i).ValoreRow - ybar) ^ 2
                            sumxy += (mCalibrazione.ValoriCalibrazione(i) - xbar) * (.Misure(i).ValoreRow - ybar)
                        Next
                        ' Dividing both sums by np leaves their ratio, the slope, unchanged.
                        sumyy /= np
                        sumxy /= np
                        m = sumxy / sumyy
                        q = xbar - m * ybar
                        .LT = New Marcom.Utils.LinearTransformation(q, m)
                        For i = 0 To np - 1
                            .Misure(i).ValoreCalibrato = .LT.F(.Misure(i).ValoreRow)
                            .Misure(i).Errore = .Misure(i).ValoreCalibrato - mCalibrazione.ValoriCalibrazione(i)
                        Next
                    End With
                Next
            End If
            ' Shows each point's calibrated value and its error against the reference for every
            ' channel.
            For j = 0 To .ChannelCalib.Count - 1
                For i = 0 To .CalibRow.Punti - 1
                    With mCalibrazione.ChannelCalib(j).Misure(i)
                        mCtlCalibRows(j).Misure(i).lblCalib.Text = .ValoreCalibrato.ToString("0.00")
                        mCtlCalibRows(j).Misure(i).lblErr.Text = .Errore.ToString("0.00")
                    End With
                Next
            Next
        End With
        ' OK is enabled here, once every channel has its transformation.
        Me.cmdOK.Enabled = True
    End Sub
    ''' <summary>
    ''' Stores each channel's slope and offset with the current time, then flags the main form as
    ''' modified.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim j As Int32


        For j = 0 To mCalibrazione.ChannelCalib.Count - 1
            With mCalibrazione.ChannelCalib(j)
                .Canale.ChannelRow.CalibM = .LT.M
                .Canale.ChannelRow.CalibQ = .LT.Q
                .Canale.ChannelRow.DataCalibrazione = Now
            End With
        Next
        FormMain.Modificato = True
        Me.Close()
    End Sub

    Private Sub txtDurataCalibrazione_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDurataCalibrazione.ValueChanged
        ' This handler can fire during InitializeComponent, before New assigns mProgetto.
        If mProgetto Is Nothing Then
            Return
        End If
        Dim dur As Int32 = Decimal.ToInt32(txtDurataCalibrazione.Value)
        ' Setting Value in frmLoad triggers this handler, and this check keeps that from flagging
        ' the project as modified.
        If Me.mProgetto.DR.DurataCalibrazione = dur Then
            Return
        End If

        Me.mProgetto.DR.DurataCalibrazione = dur
        Dim m As Integer
        For m = 0 To mMedie.Count - 1
            ' Updates the sample count of the existing averages in place without resetting them.
            mMedie(m).NumeroCampioni = dur
        Next
        FormMain.Modificato = True

    End Sub

#End Region


End Class
