' Handles navigation for the trend chart: scaling pen values to percentages, switching between a
' continuous XY plot and a bar histogram, rubber-band zoom with right-click restore, stepping the
' time window, and CSV export. The visible window is held in mDataStart and mDataEnd, kept within
' mMinDate and mMaxDate. Handlers change these fields, then call doUpdateCtl to push them into the
' date pickers and refresh the time selection and marker; aggiornaGraficoTot redraws the chart.
' While the mUpdateCtl flag is set, doUpdateCtl does nothing, so a batch of picker changes ends in
' one refresh. The first zoom saves the pre-zoom interval and dates, and a right click brings them
' back.
#Region " Imports "

Imports System.Text
Imports C1.Win
Imports C1.Win.C1Chart
Imports C1.Win.C1FlexGrid
Imports Marcom.Extensions

#End Region

Partial Public Class TrendControl
	Inherits UserControl

#Region " Normalizzazione "

	''' <summary>
	''' Returns a new array the same length as the pen's ValoriReali, mapped to a percentage.
	''' Samples equal to the chart's Hole value are copied unchanged, so they still mark gaps.
	''' MaxMin takes min and max from the non-hole samples: values 2, 4, 6 become 0, 50, 100.
	''' FondoScala uses the pen's BeginScale and EndScale: with 0 and 200, a value of 50 becomes 25.
	''' </summary>
	Private Function normalizzazione(penna As Penna, tipo As TipoNormalizzazione) As Double()

		Dim valoriReali = penna.ValoriReali
		Dim risultato(valoriReali.Length - 1) As Double
		Dim max, min As Double
		Dim i As Integer

		' The hole value is read from the first chart group, so output gaps match the value the
		' chart treats as missing.
		Dim hole As Double = Chart.ChartGroups(0).ChartData.Hole

		Select Case tipo
			Case TipoNormalizzazione.MaxMin
				max = Double.NegativeInfinity
				min = Double.PositiveInfinity
				For i = 0 To valoriReali.Length - 1
					If valoriReali(i) > max AndAlso valoriReali(i) <> hole Then max = valoriReali(i)
					If valoriReali(i) < min AndAlso valoriReali(i) <> hole Then min = valoriReali(i)
				Next
				' A flat signal has no span: it is drawn at 0 rather than as NaN.
				If max = min Then max = min + 1
			Case TipoNormalizzazione.FondoScala
				min = penna.BeginScale
				max = penna.EndScale
			Case TipoNormalizzazione.ZeroCentrale
				min = penna.BeginScale
				max = penna.EndScale
		End Select

		' ZeroCentrale ignores the min and max set above and scales from ZeroValue over Range.
		' With zero 10 and range 20, a value of 20 gives 50 and a value of 0 gives -50.
		If tipo = TipoNormalizzazione.ZeroCentrale Then

			Dim vZero As Double = penna.ZeroValue
			Dim range As Double = penna.Range

			For i = 0 To valoriReali.Length - 1
				If valoriReali(i) = hole Then
					risultato(i) = valoriReali(i)
				Else
					risultato(i) = 100 * (valoriReali(i) - vZero) / range
				End If
			Next

		Else

			For i = 0 To valoriReali.Length - 1
				If valoriReali(i) = hole Then
					risultato(i) = valoriReali(i)
				Else
					risultato(i) = 100 * (valoriReali(i) - min) / (max - min)
				End If
			Next

		End If

		Return risultato

	End Function

#End Region

#Region " Asse X Temporale "

	''' <summary>
	''' A new normalisation choice can show or hide grid columns, then the chart is redrawn with the
	''' continuous-line path.
	''' </summary>
	Private Sub cmbNormalizzazione_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbNormalizzazione.SelectedIndexChanged
		impostaColonneNormalizzazione()
		aggiornaGraficoTot(True)
	End Sub

	Private Sub impostaColonneNormalizzazione()

		' Only combo index 3 shows grid columns 4 and 5; every other choice hides them.
		Dim visible As Boolean = (cmbNormalizzazione.SelectedIndex = 3)

		grdPenne.Cols(4).Visible = visible
		grdPenne.Cols(5).Visible = visible

	End Sub

	''' <summary>
	''' Loads the array into the series at the same index as the pen. A null or empty array sets the
	''' series to Exclude instead of leaving old data on screen.
	''' </summary>
	Private Sub valueToChart(indexPenna As Integer, d As Double())

		Dim serie As ChartDataSeries = mSeriesList(indexPenna)

		If (d IsNot Nothing) AndAlso (d.Length > 0) Then
			serie.Y.CopyDataIn(d)
			serie.Display = SeriesDisplayEnum.Show
		Else
			serie.Display = SeriesDisplayEnum.Exclude
		End If

		serie = Nothing

	End Sub

#End Region

#Region " btnAggiorna "

	Private Sub btnAggiorna_Click(sender As Object, e As EventArgs) Handles btnAggiorna.Click
		aggiornaGraficoTot(rbLineaCont.Checked)
	End Sub

#End Region

#Region " Analogici "

	''' <summary>
	''' Toggles between continuous mode (XY plot, time-window panel, normalisation and marker
	''' stepping enabled) and histogram mode (bar chart, histogram panel). Both branches reset
	''' mDataStart and mDataEnd before the redraw at the end.
	''' </summary>
	Private Sub rbLineaCont_CheckedChanged(sender As Object, e As EventArgs)

		If rbLineaCont.Checked Then 'Continua

			Chart.ChartGroups(0).ChartType = Chart2DTypeEnum.XYPlot
			pnlTimeSelect.Visible = True
			pnlIstogramma.Visible = False
			mDataStart = dtpDateStart.Value
			mDataEnd = dtpDateEnd.Value
			gbMaxMinIst.Enabled = False
			lblNorm.Enabled = True
			cmbNormalizzazione.Enabled = True
			lblTime.Enabled = True
			btnOraDx.Enabled = True
			btnOraSx.Enabled = True

			'marker draggable su label datetime
			mValueLabel.DateTimeValue = DateTime.FromOADate((mDataStart.ToOADate + mDataEnd.ToOADate) / 2)

		Else

			Chart.ChartGroups(0).ChartType = Chart2DTypeEnum.Bar
			Chart.ChartGroups(0).Bar.ClusterWidth = 500
			pnlTimeSelect.Visible = False
			pnlIstogramma.Visible = True
			' The histogram starts from the continuous start date, and its end comes from the
			' chosen scale through IstDataFine.
			Funzioni.SetDateTimePikerValue(dtpIstDateStart, dtpDateStart.Value)
			mDataStart = dtpIstDateStart.Value
			mDataEnd = IstDataFine
			gbMaxMinIst.Enabled = True

			'marker draggable su label datetime
			mValueLabel.DateTimeValue = DateTime.FromOADate(0)
			lblNorm.Enabled = False
			cmbNormalizzazione.Enabled = False
			rbAnalog.Checked = True
			lblTime.Enabled = False
			lblTime.Text = String.Empty
			btnOraDx.Enabled = False
			btnOraSx.Enabled = False

		End If

		' Digital channels can only be picked in continuous mode.
		rbDigital.Enabled = rbLineaCont.Checked

		aggiornaGraficoTot(rbLineaCont.Checked)

	End Sub

	Private Sub rbMax_CheckedChanged(sender As Object, e As EventArgs) Handles rbMax.CheckedChanged
		aggiornaGraficoTot(False)
	End Sub

	Private Sub rbOrizzontale_CheckedChanged(sender As Object, e As EventArgs) Handles rbOrizzontale.CheckedChanged
		' The chart area is inverted whenever the horizontal option is not checked.
		Chart.ChartArea.Inverted = Not rbOrizzontale.Checked
	End Sub

	''' <summary>
	''' Runs only after a file has been loaded. It empties the Y data of each pen's series, then
	''' reloads the channel list for the analog or digital choice. Normalisation and the histogram
	''' option stay available only for analog data.
	''' </summary>
	Private Sub rbAnalog_CheckedChanged(sender As Object, e As EventArgs) Handles rbAnalog.CheckedChanged

		If Not String.IsNullOrEmpty(mFile) Then

			For Each penna In mPenne
				' Series are found by the pen's position in mPenne, so the two lists must stay
				' index-aligned.
				If mSeriesList.Count > 0 Then
					mSeriesList(mPenne.IndexOf(penna)).Y.Clear()
				End If
			Next

			getChannels(rbAnalog.Checked)
			cmbNormalizzazione.Enabled = rbAnalog.Checked
			rbIstogramma.Enabled = rbAnalog.Checked

		End If

	End Sub

#End Region

#Region " Zoom su asse Temporale "

	''' <summary>
	''' Compares a chart-client point against the plot area's bounds, edges included.
	''' </summary>
	Private Function isMouseInPlotArea(p As Point) As Boolean
		Return ((p.X >= Chart.ChartArea.PlotArea.Location.X) AndAlso (p.X <= Chart.ChartArea.PlotArea.Location.X + Chart.ChartArea.PlotArea.Size.Width) AndAlso
						(p.Y >= Chart.ChartArea.PlotArea.Location.Y) AndAlso (p.Y <= Chart.ChartArea.PlotArea.Location.Y + Chart.ChartArea.PlotArea.Size.Height))
	End Function

	''' <summary>
	''' In continuous mode, over the plot area, a right click undoes any zoom and a left click
	''' starts a zoom rectangle.
	''' </summary>
	Private Sub Chart_MouseDown(sender As Object, e As MouseEventArgs) Handles Chart.MouseDown

		If (Not String.IsNullOrEmpty(File)) AndAlso rbLineaCont.Checked Then

			If isMouseInPlotArea(Chart.PointToClient(Control.MousePosition)) Then

				If (e.Button = System.Windows.Forms.MouseButtons.Right) Then

					If mZoom > 0 Then

						If rbAnalog.Checked Then 'analogici

							' Only analog mode restores the axes here. Normalised data returns to
							' the fixed 0–100 percentage range, and raw data goes back to
							' automatic scaling.
							Chart.ChartArea.AxisX.Max = mDataEnd.ToOADate
							Chart.ChartArea.AxisX.Min = mDataStart.ToOADate
							If cmbNormalizzazione.SelectedIndex > 0 Then ' se sono normalizzati perdo i 100% chart.chartarea.axisy.max
								Chart.ChartArea.AxisY.Min = 0
								Chart.ChartArea.AxisY.Max = 100
							Else
								Chart.ChartArea.AxisY.AutoMin = True
								Chart.ChartArea.AxisY.AutoMax = True
							End If

						End If

						mZoom = 0

						' Restores the interval and dates saved by the first zoom in
						' Chart_MouseUp, then syncs the pickers and redraws.
						cmbIntervallo.SelectedIndex = mIntervalloPrecedente
						mDataStart = mDataInizioPrecedente
						mDataEnd = mDataFinePrecedente
						doUpdateCtl()

						aggiornaGraficoTot(rbLineaCont.Checked)

					End If

					mDragging = False

				Else

					' Refuses to start a new zoom once the visible X span is under 0.01 OLE days,
					' which is 864 seconds.
					If CDate(Chart.ChartArea.AxisX.GetMax).ToOADate - CDate(Chart.ChartArea.AxisX.GetMin).ToOADate < 0.01 Then
						Exit Sub
					End If

					mMousePosition = Control.MousePosition
					Dim p = Chart.PointToClient(mMousePosition)
					' The drag start is stored in data coordinates so it can be paired with the
					' end point on mouse up.
					Chart.ChartGroups(0).CoordToDataCoord(p.X, p.Y, mStartPoint.X, mStartPoint.Y)
					mRectSize = New Size(0, 0)
					' Reversible frames are drawn by inversion, so drawing the same rectangle
					' twice erases it. Each later draw relies on this.
					ControlPaint.DrawReversibleFrame(New Rectangle(mMousePosition, mRectSize), System.Drawing.SystemColors.Control, FrameStyle.Thick)
					mDragging = True

				End If

			End If

		End If

	End Sub

	Private Sub Chart_MouseMove(sender As Object, e As MouseEventArgs) Handles Chart.MouseMove

		If mDragging Then
			' Erases the previous frame, then draws the new one from the anchor to the current
			' screen position.
			ControlPaint.DrawReversibleFrame(New Rectangle(mMousePosition, mRectSize), System.Drawing.SystemColors.Control, FrameStyle.Thick)
			Dim p = Control.MousePosition
			mRectSize = New Size(p.X - mMousePosition.X, p.Y - mMousePosition.Y)
			ControlPaint.DrawReversibleFrame(New Rectangle(mMousePosition, mRectSize), System.Drawing.SystemColors.Control, FrameStyle.Thick)
		End If

		If isMouseInPlotArea(Chart.PointToClient(Control.MousePosition)) Then
			Chart.Cursor = System.Windows.Forms.Cursors.Cross
		Else
			Chart.Cursor = System.Windows.Forms.Cursors.Default
		End If

	End Sub

	''' <summary>
	''' Ends a drag. A rectangle larger than 50 pixels on both axes becomes the new axis range; a
	''' smaller one is only erased.
	''' </summary>
	Private Sub Chart_MouseUp(sender As Object, e As MouseEventArgs) Handles Chart.MouseUp

		If rbLineaCont.Checked Then

			If e.Button = System.Windows.Forms.MouseButtons.Right Then
				mDragging = False
				Exit Sub
			End If

			If mDragging Then

				' The pre-zoom interval and dates are saved on the first zoom only, so a right
				' click always returns to the unzoomed view, not to an earlier zoom level.
				If mZoom = 0 Then
					mIntervalloPrecedente = cmbIntervallo.SelectedIndex
					mDataInizioPrecedente = dtpDateStart.Value
					mDataFinePrecedente = dtpDateEnd.Value
				End If
				cmbIntervallo.SelectedIndex = 0

				Dim p = Chart.PointToClient(Control.MousePosition)

				If Math.Abs(MousePosition.X - mMousePosition.X) > 50 AndAlso Math.Abs(MousePosition.Y - mMousePosition.Y) > 50 Then	'rettangolo > di 50 pixel

					Chart.ChartGroups(0).CoordToDataCoord(p.X, p.Y, mEndPoint.X, mEndPoint.Y)

					Chart.ChartArea.AxisY.AutoMin = False
					Chart.ChartArea.AxisY.AutoMax = False

					' Orders the two X points, so dragging right-to-left gives the same window as
					' dragging left-to-right. The converted dates become the new window.
					If mEndPoint.X >= mStartPoint.X Then
						Chart.ChartArea.AxisX.Max = mEndPoint.X
						Chart.ChartArea.AxisX.Min = mStartPoint.X
						mDataStart = New C1ChartDataConverter(mStartPoint.X).DateVal
						mDataEnd = New C1ChartDataConverter(mEndPoint.X).DateVal
					Else
						Chart.ChartArea.AxisX.Max = mStartPoint.X
						Chart.ChartArea.AxisX.Min = mEndPoint.X
						mDataStart = New C1ChartDataConverter(mEndPoint.X).DateVal
						mDataEnd = New C1ChartDataConverter(mStartPoint.X).DateVal
					End If

					If mEndPoint.Y >= mStartPoint.Y Then
						' The Y range is zoomed only for analog channels; for digital ones it is
						' left as is.
						If rbAnalog.Checked Then
							Chart.ChartArea.AxisY.Max = mEndPoint.Y
							Chart.ChartArea.AxisY.Min = mStartPoint.Y
						End If
					Else
						If rbAnalog.Checked Then
							Chart.ChartArea.AxisY.Max = mStartPoint.Y
							Chart.ChartArea.AxisY.Min = mEndPoint.Y
						End If
					End If

					doUpdateCtl()
					' mZoom counts nested zooms; any value above zero lets a right click restore
					' the view.
					mZoom += 1

					ControlPaint.DrawReversibleFrame(New Rectangle(mMousePosition, mRectSize), System.Drawing.SystemColors.Control, FrameStyle.Thick)
					aggiornaGraficoTot(True)

				Else
					ControlPaint.DrawReversibleFrame(New Rectangle(mMousePosition, mRectSize), System.Drawing.SystemColors.Control, FrameStyle.Thick)
				End If

				mDragging = False

			End If

		End If

	End Sub

#End Region

#Region " Slider su asse Temporale "

	''' <summary>
	''' Moves the marker back by 5 seconds and reruns the marker update.
	''' </summary>
	Private Sub btnOraSx_Click(sender As Object, e As EventArgs) Handles btnOraSx.Click
		If mValueLabel IsNot Nothing Then
			mValueLabel.DateTimeValue = mValueLabel.DateTimeValue.AddSeconds(-5)
			markerMoved(sender, e)
		End If
	End Sub

	Private Sub btnOraDx_Click(sender As Object, e As EventArgs) Handles btnOraDx.Click
		If mValueLabel IsNot Nothing Then
			mValueLabel.DateTimeValue = mValueLabel.DateTimeValue.AddSeconds(5)
			markerMoved(sender, e)
		End If
	End Sub

	''' <summary>
	''' Resets the window to the full loaded range.
	''' </summary>
	Private Sub btnRipristina_Click(sender As Object, e As EventArgs) Handles btnRipristina.Click
		mDataStart = mMinDate
		mDataEnd = mMaxDate
		doUpdateCtl()
		aggiornaGraficoTot(rbLineaCont.Checked)
	End Sub

#End Region

#Region " btnAddPen, btnAddAll "

	Private Sub btnAddPen_Click(sender As Object, e As EventArgs) Handles btnAddPen.Click
		aggiungiPenna()
	End Sub

	''' <summary>
	''' Makes the pen list match the channel list one to one. Pens are added until each channel has
	''' one, and channel i is assigned to pen i.
	''' </summary>
	Private Sub btnAddAll_Click(sender As Object, e As EventArgs) Handles btnAddAll.Click

		For i As Integer = 0 To mChannels.Count - 1

			Dim chan = mChannels(i)

			If i >= mPenne.Count Then
				aggiungiPenna()
			End If

			Dim penna = mPenne(i)
			penna.SetCanale(chan)

		Next

		' Removes extra pens from the end backwards so indexes stay valid. With 3 channels and 5
		' pens, pens 4 and 3 are removed along with their series.
		For i As Integer = mPenne.Count - 1 To mChannels.Count Step -1
			mSeriesList.Remove(mPenne(i).Serie)
			mPenne.Remove(mPenne(i))
		Next

		' Refreshes the grid bound to the pen list after the list has changed.
		bsPenne.ResetBindings(False)

	End Sub

#End Region

#Region " Istogramma "

	''' <summary>
	''' Each time scale loads its own frequency table into cmbFrequenza, then the histogram is
	''' rebuilt.
	''' </summary>
	Private Sub cmbScalaTemp_SelectedValueChanged(sender As Object, e As EventArgs)

		Select Case CInt(cmbScalaTemp.SelectedValue)
			Case TrendControl.EnumScale.Giornaliera
				Funzioni.SetDataSourceCombo(cmbFrequenza, Config.Tabelle.FrequenzeGiornaliere)
			Case TrendControl.EnumScale.Settimanale
				Funzioni.SetDataSourceCombo(cmbFrequenza, Config.Tabelle.FrequenzeSettimanali)
			Case TrendControl.EnumScale.Mensile
				Funzioni.SetDataSourceCombo(cmbFrequenza, Config.Tabelle.FrequenzeMensili)
			Case TrendControl.EnumScale.Trimestrale
				Funzioni.SetDataSourceCombo(cmbFrequenza, Config.Tabelle.FrequenzeTrimestrali)
			Case TrendControl.EnumScale.Annuale
				Funzioni.SetDataSourceCombo(cmbFrequenza, Config.Tabelle.FrequenzeAnnuali)
		End Select

		istogrammaUpdate()

	End Sub

	Private Sub cmbFrequenza_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbFrequenza.SelectedValueChanged
		istogrammaUpdate()
	End Sub

	Private Sub dtpIstDateStart_ValueChanged(sender As Object, e As EventArgs) Handles dtpIstDateStart.ValueChanged
		istogrammaUpdate()
	End Sub

	Private Sub btnIstIndietro_Click(sender As Object, e As EventArgs) Handles btnIstIndietro.Click
		' The scale value is used as a day count. Scales above 7 step back one calendar month; the
		' others step back that many days.
		If dtpIstDateStart.Value.AddMonths(-1) >= DateTime.MinValue AndAlso dtpIstDateStart.Value.AddDays(-CInt(cmbScalaTemp.SelectedValue)) >= DateTime.MinValue Then
			If CInt(cmbScalaTemp.SelectedValue) > 7 Then
				Funzioni.SetDateTimePikerValue(dtpIstDateStart, dtpIstDateStart.Value.AddMonths(-1))
			Else
				Funzioni.SetDateTimePikerValue(dtpIstDateStart, dtpIstDateStart.Value.AddDays(-CInt(cmbScalaTemp.SelectedValue)))
			End If
		End If
	End Sub

	Private Sub btnIstAvanti_Click(sender As Object, e As EventArgs) Handles btnIstAvanti.Click
		If dtpIstDateStart.Value.AddMonths(1) <= DateTime.MaxValue AndAlso dtpIstDateStart.Value.AddDays(CInt(cmbScalaTemp.SelectedValue)) <= DateTime.MaxValue Then
			If CInt(cmbScalaTemp.SelectedValue) > 7 Then
				Funzioni.SetDateTimePikerValue(dtpIstDateStart, dtpIstDateStart.Value.AddMonths(1))
			Else
				Funzioni.SetDateTimePikerValue(dtpIstDateStart, dtpIstDateStart.Value.AddDays(CInt(cmbScalaTemp.SelectedValue)))
			End If
		End If
	End Sub

	''' <summary>
	''' The histogram ends the scale's number of days after the histogram start date. A value of 7
	''' gives a one-week span.
	''' </summary>
	Private ReadOnly Property IstDataFine As DateTime
		Get
			Return dtpIstDateStart.Value.AddDays(CInt(cmbScalaTemp.SelectedValue))
		End Get
	End Property

#End Region

#Region " Avanti, Indietro, Slider su data inizio/fine "

	''' <summary>
	''' Reapplies the chosen interval from the current start date.
	''' </summary>
	Private Sub cmbIntervallo_SelectedValueChanged(sender As Object, e As EventArgs)
		dtpDateStart_ValueChanged(sender, e)
	End Sub

	''' <summary>
	''' A new start date drives the end: nuovaData derives it from the interval, and it is capped at
	''' mMaxDate.
	''' </summary>
	Private Sub dtpTimeStart_ValueChanged(sender As Object, e As EventArgs) Handles dtpTimeStart.ValueChanged

		Dim intervallo As Integer = CInt(cmbIntervallo.SelectedValue)
		mDataStart = dtpTimeStart.Value
		Dim dt As DateTime = nuovaData(mDataStart, mDataEnd, intervallo)
		If dt > mMaxDate Then dt = mMaxDate
		mDataEnd = dt
		doUpdateCtl()

	End Sub

	''' <summary>
	''' A new end date drives the start: nuovaData derives it backwards from the interval, and it is
	''' floored at mMinDate.
	''' </summary>
	Private Sub dtpTimeEnd_ValueChanged(sender As Object, e As EventArgs) Handles dtpTimeEnd.ValueChanged

		Dim intervallo As Integer = CInt(cmbIntervallo.SelectedValue)
		mDataEnd = dtpTimeEnd.Value
		Dim dt = nuovaData(mDataEnd, mDataStart, -intervallo)
		If dt < mMinDate Then dt = mMinDate
		mDataStart = dt
		doUpdateCtl()

	End Sub

	Private Sub dtpDateStart_ValueChanged(sender As Object, e As EventArgs) Handles dtpDateStart.ValueChanged

		Dim intervallo As Integer = CInt(cmbIntervallo.SelectedValue)
		mDataStart = dtpDateStart.Value
		Dim dt As DateTime = nuovaData(mDataStart, mDataEnd, intervallo)
		If dt > mMaxDate Then dt = mMaxDate
		mDataEnd = dt
		doUpdateCtl()

	End Sub

	Private Sub dtpDateEnd_ValueChanged(sender As Object, e As EventArgs) Handles dtpDateEnd.ValueChanged

		Dim intervallo As Integer = CInt(cmbIntervallo.SelectedValue)
		mDataEnd = dtpDateEnd.Value
		Dim dt As DateTime = nuovaData(mDataEnd, mDataStart, -intervallo)
		If dt < mMinDate Then dt = mMinDate
		mDataStart = dt
		doUpdateCtl()

	End Sub

	''' <summary>
	''' Returns d1 moved by int seconds. When the absolute value of int is 5, d2 is kept if it is
	''' already more than 5 seconds away in that direction. Example: start 10:00:00, end 10:00:03,
	''' int 5 gives 10:00:05; with end 10:01:00, the end is kept.
	''' </summary>
	Private Function nuovaData(d1 As DateTime, d2 As DateTime, int As Integer) As DateTime

		If Math.Abs(int) = 5 Then
			If int < 0 Then
				If d2.Subtract(d1).TotalSeconds < int Then
					Return d2
				Else
					Return d1.AddSeconds(int)
				End If
			Else
				If d2.Subtract(d1).TotalSeconds > int Then
					Return d2
				Else
					Return d1.AddSeconds(int)
				End If
			End If
		Else
			Return d1.AddSeconds(int)
		End If

	End Function

	''' <summary>
	''' Steps the window forward by half its span on the fast button and a quarter on the other. A
	''' one-hour window steps 1800 or 900 seconds. The step is at least 2 seconds and is cut so the
	''' end does not pass mMaxDate. Returns if already at the end.
	''' </summary>
	Private Sub btnAvantiVeloce_Click(sender As Object, e As EventArgs) Handles btnAvantiVeloce.Click, btnAvanti.Click

		Dim diff = dtpDateEnd.Value.Subtract(dtpDateStart.Value)
		Dim passoSec As Double = diff.TotalSeconds / 2
		Dim intervallo As Integer = CInt(cmbIntervallo.SelectedValue)

		If sender Is btnAvanti Then passoSec = passoSec / 2
		If passoSec < 2 Then passoSec = 2
		If dtpTimeEnd.Value.AddSeconds(passoSec) >= mMaxDate Then passoSec = (mMaxDate - dtpTimeEnd.Value).TotalSeconds
		If passoSec = 0 Then Exit Sub

		' The flag stops the pickers' handlers from refreshing mid-batch; doUpdateCtl runs once at
		' the end.
		mUpdateCtl = True
		Funzioni.SetDateTimePikerValue(dtpTimeStart, dtpTimeStart.Value.AddSeconds(passoSec))
		' With interval 5, nuovaData keeps an end that is already more than 5 seconds past the
		' start. So the end picker is moved too, to shift the whole window.
		If intervallo = 5 Then Funzioni.SetDateTimePikerValue(dtpTimeEnd, dtpTimeEnd.Value.AddSeconds(passoSec))

		mUpdateCtl = False
		doUpdateCtl()

	End Sub

	''' <summary>
	''' Mirror of the forward step. The step is cut so the start does not go before mMinDate, and
	''' the method returns if the start is already there.
	''' </summary>
	Private Sub btnIndietro_Click(sender As Object, e As EventArgs) Handles btnIndietro.Click, btnIndietroVeloce.Click

		Dim diff = dtpDateEnd.Value.Subtract(dtpDateStart.Value)
		Dim passoSec As Double = diff.TotalSeconds / 2
		Dim intervallo As Integer = CInt(cmbIntervallo.SelectedValue)

		If sender Is btnIndietro Then passoSec = passoSec / 2
		If passoSec < 2 Then passoSec = 2
		If dtpTimeStart.Value.AddSeconds(-passoSec) <= mMinDate Then passoSec = (dtpTimeStart.Value - mMinDate).TotalSeconds
		If passoSec = 0 Then Exit Sub

		mUpdateCtl = True
		Funzioni.SetDateTimePikerValue(dtpTimeStart, dtpTimeStart.Value.AddSeconds(-passoSec))
		If intervallo = 5 Then Funzioni.SetDateTimePikerValue(dtpTimeEnd, dtpTimeEnd.Value.AddSeconds(-passoSec))

		mUpdateCtl = False
		doUpdateCtl()

	End Sub

	''' <summary>
	''' Writes mDataStart and mDataEnd into all five pickers under the mUpdateCtl flag. If picker
	''' events fire during this, their own doUpdateCtl calls return at once. If the span no longer
	''' equals the selected interval, the interval combo falls back to index 0.
	''' </summary>
	Private Sub doUpdateCtl(Optional ByVal markerAlCentro As Boolean = False)

		If Not mUpdateCtl Then
			mUpdateCtl = True
			Funzioni.SetDateTimePikerValue(dtpIstDateStart, mDataStart)
			Funzioni.SetDateTimePikerValue(dtpDateStart, mDataStart)
			Funzioni.SetDateTimePikerValue(dtpTimeStart, mDataStart)
			Funzioni.SetDateTimePikerValue(dtpDateEnd, mDataEnd)
			Funzioni.SetDateTimePikerValue(dtpTimeEnd, mDataEnd)
			Dim intervallo As Integer = CInt(cmbIntervallo.SelectedValue)
			If (mDataEnd - mDataStart).TotalSeconds <> intervallo Then
				If cmbIntervallo.Items.Count > 0 Then
					cmbIntervallo.SelectedIndex = 0
				End If
			End If
			mUpdateCtl = False
			' The time selection and marker are refreshed only after the flag is cleared.
			timeSelectUpdate(markerAlCentro)
			markerMoved(Nothing, Nothing)
		End If

	End Sub

	''' <summary>
	''' Sets a new loaded range and shows it in full: every picker gets the bounds, start pickers
	''' get the minimum, end pickers get the maximum, then one refresh.
	''' </summary>
	Private Sub setMinMaxDate(ByVal dateMin As DateTime, ByVal dateMax As DateTime)

		mUpdateCtl = True

		pnlTimeSelect.Enabled = True
		pnlIstogramma.Enabled = True
		Funzioni.SetDateTimePikerMinMax(dtpDateStart, dateMin, dateMax)
		dtpDateStart.Value = dateMin
		Funzioni.SetDateTimePikerMinMax(dtpTimeStart, dateMin, dateMax)
		dtpTimeStart.Value = dateMin
		Funzioni.SetDateTimePikerMinMax(dtpDateEnd, dateMin, dateMax)
		dtpDateEnd.Value = dateMax
		Funzioni.SetDateTimePikerMinMax(dtpTimeEnd, dateMin, dateMax)
		dtpTimeEnd.Value = dateMax
		Funzioni.SetDateTimePikerMinMax(dtpIstDateStart, dateMin, dateMax)
		dtpIstDateStart.Value = dateMin

		mUpdateCtl = False
		doUpdateCtl()

	End Sub

	''' <summary>
	''' Updates only the picker bounds. If aggiornaDataFinale is set, the window moves to end at
	''' dateMax. Interval 5 moves just the end. Other intervals keep the span: a one-hour window
	''' with a new maximum of 12:00 starts at 11:00.
	''' </summary>
	Private Sub setMaxDate(ByVal dateMin As DateTime, ByVal dateMax As DateTime, ByVal aggiornaDataFinale As Boolean)

		mUpdateCtl = True

		Funzioni.SetDateTimePikerMinMax(dtpDateStart, dateMin, dateMax)
		Funzioni.SetDateTimePikerMinMax(dtpTimeStart, dateMin, dateMax)
		Funzioni.SetDateTimePikerMinMax(dtpDateEnd, dateMin, dateMax)
		Funzioni.SetDateTimePikerMinMax(dtpTimeEnd, dateMin, dateMax)
		Funzioni.SetDateTimePikerMinMax(dtpIstDateStart, dateMin, dateMax)

		If aggiornaDataFinale Then
			Dim intervallo As Integer = CInt(cmbIntervallo.SelectedValue)
			If intervallo = 5 Then
				mDataEnd = dateMax
			Else
				Dim diff As TimeSpan = mDataEnd - mDataStart
				mDataEnd = dateMax
				mDataStart = mDataEnd - diff
			End If
		End If

		mUpdateCtl = False
		doUpdateCtl()

	End Sub

#End Region

#Region " Esporta "

	Private Sub txtNome_TextChanged(sender As Object, e As EventArgs) Handles txtNome.TextChanged
		Me.Parent.Text = txtNome.Text
	End Sub

	''' <summary>
	''' Writes a semicolon-separated file. The header is the first column of mDati plus each checked
	''' pen's channel name, with spaces replaced by underscores; those same names look up the mDati
	''' columns for each row.
	''' </summary>
	Private Sub btnEsporta1_Click(sender As Object, e As EventArgs) Handles btnEsporta1.Click

		Dim sb As New StringBuilder
		sb.Append(mDati.Columns(0).ToString)

		Dim penne As New List(Of String)
		For i As Integer = 0 To mPenne.Count - 1
			If mPenne(i).Checked Then
				Dim canale As String = mPenne(i).Canale.Replace(" "c, "_"c)
				sb.Append(";" & canale)
				penne.Add(canale)
			End If
		Next
		sb.Append(vbCrLf)

		For i As Integer = 0 To mDati.Rows.Count - 1
			sb.Append(mDati.Rows(i)(0).ToString)
			For j As Integer = 0 To penne.Count - 1
				sb.Append(";" & mDati.Rows(i)(penne(j)).ToString)
			Next
			sb.Append(vbCrLf)
		Next

		Dim filePath As String = System.IO.Path.GetDirectoryName(File)
		' The output goes beside the loaded file and takes the first unused counter: data_1_1.csv,
		' then data_1_2.csv, and so on.
		Dim fileName As String = filePath & "\" & System.IO.Path.GetFileNameWithoutExtension(File) & "_1_"
		Dim count As Integer = 1
		Dim fileNamePar As String
		Do
			fileNamePar = fileName & count & ".csv"
			If Not System.IO.File.Exists(fileNamePar) Then
				fileName = fileNamePar
				Exit Do
			End If
			count += 1
		Loop

		Dim sw As New System.IO.StreamWriter(fileName)
		sw.Write(sb.ToString)
		sw.Close()

		Logger.WriteInfo(TestiLoc.CSVGenerato.FormatWith(fileName))
		MsgBox(TestiLoc.CSVGenerato.FormatWith(fileName), MsgBoxStyle.Information)

	End Sub

	Private WithEvents mFrmEsporta As frmEsporta

	''' <summary>
	''' Keeps at most one export window; a second click brings the open one to the front.
	''' </summary>
	Private Sub btnEsporta2_Click(sender As Object, e As EventArgs) Handles btnEsporta2.Click
		If mFrmEsporta Is Nothing Then
			mFrmEsporta = New frmEsporta(Me)
			mFrmEsporta.Show(Me)
		Else
			mFrmEsporta.Activate()
		End If
	End Sub

	''' <summary>
	''' Clearing the reference when the window closes lets the next click create a new one.
	''' </summary>
	Private Sub mFrmEsporta_Closed(sender As Object, e As EventArgs) Handles mFrmEsporta.Closed
		mFrmEsporta = Nothing
	End Sub

#End Region

End Class
