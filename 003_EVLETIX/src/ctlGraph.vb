' Shows the channels of one selected page as a live chart with up to eight series, each paired
' with a numeric display. Init binds the page, duration and orientation lists to the project once
' and then attaches their handlers. Each page change re-runs the series setup and the layout. A
' System.Timers tick then refreshes the Y data of every shown series, and the Paint handler draws
' a numbered tag on each trace. Settings the user changes are written back to the project, and the
' control raises its own TextChanged event after each one.
Imports EVLETIX.DataRec
Imports System.Drawing.Drawing2D
Imports C1.Win.C1Chart

Public Class ctlGraph

#Region " Variabili "
    ''' <summary>
    ''' Dataset of the project, taken from mProgetto.DR.Tabelle in Init.
    ''' </summary>
    Private mTables As DataRecDS
    Private mProgetto As Project
    ''' <summary>
    ''' Row of the page being shown, or Nothing when no page is valid. The timer and the Normalized
    ''' checkbox both read it.
    ''' </summary>
    Private mPaginaSelezionta As DataRecDS.PagesRow

    ''' <summary>
    ''' Channel-page rows of the current page, sorted by Ordine. The Paint and timer handlers do
    ''' nothing while this is Nothing or empty.
    ''' </summary>
    Private cpRow() As DataRecDS.ChannelPageRow

#End Region

#Region " Costanti "
    Private Const MARGINE As Integer = 8
    Private Const MARGINE_ND As Integer = 4
    Private Const LARG As Integer = 16
    Private Const LARG2 As Integer = 8
    Private Const ALT As Integer = 20
    Private Const PUNTA As Integer = 8
    Private Const Offset As Integer = 3
    ''' <summary>
    ''' Vertical start of the lowest digital trace. Each further digital trace sits 1.2 units
    ''' higher, so its 0 and 1 levels never overlap the next trace.
    ''' </summary>
    Private Const DigOffset As Single = 0.2F
#End Region


    Public Sub New()
        Me.InitializeComponent()
    End Sub

    ''' <summary>
    ''' Runs only on the first call, because mProgetto is set here and checked on entry. The lists
    ''' are filled and preselected before any handler is attached, so those assignments trigger none
    ''' of them. The page handler is then called once by hand to build the chart.
    ''' </summary>
    Public Sub Init(ByVal prj As Project)
        If Not mProgetto Is Nothing Then Exit Sub

        mProgetto = prj
        mTables = mProgetto.DR.Tabelle

        Dim conPagine As Boolean = mTables.Pages.Count > 0
        cmbPagine.Enabled = conPagine
        cmbDurata.Enabled = conPagine
        cmbOrientamento.Enabled = conPagine
        chkNormalized.Enabled = conPagine

        With cmbPagine
            .DisplayMember = "Name"
            .ValueMember = "IDPage"
            .DataSource = mTables.Pages
            .SelectedValue = mProgetto.SelectedPage
        End With

        With cmbDurata
            .DisplayMember = "Nome"
            .ValueMember = "ID"
            .DataSource = EVLETIX.DataRec.Configuration.GraphDurations
            .SelectedValue = mProgetto.DR.GraphDuration
        End With

        With cmbOrientamento
            .DisplayMember = "Nome"
            .ValueMember = "ID"
            .DataSource = EVLETIX.DataRec.Configuration.Orientamento
            ' An index, not a value, is used here because the order of the Orientamento list is
            ' taken to match the Orientations enum. The orientation handler casts SelectedIndex
            ' back the same way.
            .SelectedIndex = mProgetto.DR.Orientamento
        End With

        If cmbPagine.SelectedValue IsNot Nothing Then g.Visible = True
        cmbPagine_SelectedValueChanged(Nothing, Nothing)

        AddHandler cmbPagine.SelectedValueChanged, AddressOf cmbPagine_SelectedValueChanged
        AddHandler cmbDurata.SelectedValueChanged, AddressOf cmbDurata_SelectedValueChanged
        AddHandler cmbOrientamento.SelectedIndexChanged, AddressOf cmbOrientamento_SelectedIndexChanged
        AddHandler chkNormalized.CheckedChanged, AddressOf chkNormalized_CheckedChanged
    End Sub

#Region " Chiusura "

    ''' <summary>
    ''' Disposing removes the whole control, not just a panel.
    ''' </summary>
    Private Sub btnChiudi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        Me.Dispose()
    End Sub


#End Region

#Region " Pagina Selezioanta "

    ''' <summary>
    ''' Rebuilds every series for the selected page. Type 0 marks a digital page, and only channels
    ''' whose digital flag matches the page type are plotted. Matching channels fill series slots 0,
    ''' 1, 2 and so on in Ordine order. The display at the same index in pnlDisplay is bound to each
    ''' channel. Any slot left over, up to 7, is hidden and unbound.
    ''' </summary>
    Private Sub cmbPagine_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If cmbPagine.SelectedValue Is Nothing Then
            If cmbPagine.Items.Count > 0 Then
                ' Setting the index can raise this handler again once it is attached. The current
                ' run then goes on with the new selection.
                cmbPagine.SelectedIndex = 0
            Else
                mProgetto.SelectedPage = 0
                mPaginaSelezionta = Nothing
                Exit Sub
            End If
        End If

        Try
            mProgetto.SelectedPage = CInt(cmbPagine.SelectedValue)
            mPaginaSelezionta = mTables.Pages.FindByIDPage(mProgetto.SelectedPage)
        Catch ex As Exception
            mProgetto.SelectedPage = 0
            mPaginaSelezionta = Nothing
            Exit Sub
        End Try

        Dim digitale As Boolean = mPaginaSelezionta.Type = 0

        chkNormalized.Checked = mPaginaSelezionta.Normalized
        chkNormalized.Visible = Not digitale
        If mPaginaSelezionta.Normalized Then
            g.ChartArea.AxisY.AnnoFormat = FormatEnum.NumericPercent
        Else
            g.ChartArea.AxisY.AnnoFormat = FormatEnum.NumericFixed
        End If

        cpRow = mTables.Pages.FindByIDPage(mProgetto.SelectedPage).GetChannelPageRows
        Dim ordini(cpRow.Length - 1) As Integer
        For i As Integer = 0 To cpRow.Length - 1
            ordini(i) = cpRow(i).Ordine
        Next
        ' Sorts cpRow in step with the Ordine keys, so rows appear in the page's own order.
        Array.Sort(ordini, cpRow)

        Dim cdg As ChartData = g.ChartGroups(0).ChartData
        Dim tempi() As DateTime = mProgetto.TimePoints.ToArray

        Dim indexSeries As Integer = 0
        For i As Integer = 0 To cpRow.Length - 1
            If ChannelIsDigital(cpRow(i).ChannelsRow) = digitale Then
                cdg.SeriesList(indexSeries).Tag = cpRow(i).IDChannel
                cdg.SeriesList(indexSeries).Display = SeriesDisplayEnum.Show

                Dim canale As Channel = mProgetto.Canali(cpRow(i).IDChannel.ToString)
                Dim DataPoints() As Single = canale.DataPoints.ToArray

                cdg.SeriesList(indexSeries).LineStyle.Color = canale.PenColor
                cdg.SeriesList(indexSeries).X.CopyDataIn(tempi)
                If digitale Then
                    ' Digital levels 0 and 1 are lifted per slot. Slot 1, for example, draws OFF
                    ' at 0.2+1.2 = 1.4 and ON at 2.4.
                    cdg.SeriesList(indexSeries).Y.CopyDataIn(OffsetDigitale(DataPoints, DigOffset + indexSeries * 1.2F))
                Else
                    If mPaginaSelezionta.Normalized Then
                        cdg.SeriesList(indexSeries).Y.CopyDataIn(Scalamento(DataPoints, cpRow(i).ChannelsRow))
                    Else
                        cdg.SeriesList(indexSeries).Y.CopyDataIn(DataPoints)
                    End If
                End If

                Dim nd As NumericalDisplay2 = pnlDisplay.Controls(indexSeries)
                nd.Visible = True
                nd.Canale = modMainDR.Progetto.Canali(cpRow(i).IDChannel.ToString)
                indexSeries += 1
                ' Stops once every series slot is taken. Further matching channels are not shown.
                If indexSeries = cdg.SeriesList.Count Then Exit For
            End If
        Next
        If digitale Then
            With g.ChartArea.AxisY
                .Min = 0
                ' For example, two digital series give Max = 1.2*2+0.2 = 2.6. This leaves room
                ' above the top ON level of 2.4.
                .Max = 1.2F * indexSeries + DigOffset
                .AnnoMethod = C1.Win.C1Chart.AnnotationMethodEnum.ValueLabels
                .ValueLabels.Clear()
                For i As Integer = 0 To indexSeries - 1
                    ' These labels sit on the same values that OffsetDigitale gives to 0 and 1 for
                    ' slot i. The axis therefore reads OFF/ON per trace instead of numbers.
                    .ValueLabels.Add(DigOffset + i * 1.2F, "OFF")
                    .ValueLabels.Add(1.2F + i * 1.2F, "ON")
                Next
            End With
            g.ChartGroups(0).ChartType = Chart2DTypeEnum.Step
        Else
            With g.ChartArea.AxisY
                .AutoMin = True
                .AutoMax = True
                .AnnoMethod = C1.Win.C1Chart.AnnotationMethodEnum.Values
            End With
            g.ChartGroups(0).ChartType = Chart2DTypeEnum.XYPlot
        End If
        ' Assumes eight series and eight displays. Slots that were filled by an earlier page are
        ' cleared here.
        For i As Integer = indexSeries To 7
            cdg.SeriesList(i).Display = SeriesDisplayEnum.Hide
            pnlDisplay.Controls(i).Visible = False
            CType(pnlDisplay.Controls(i), NumericalDisplay2).Canale = Nothing
        Next
        disponiElementi()
    End Sub

    ''' <summary>
    ''' Maps the channel's ISTec..FSTec range linearly onto 0..1 for the percent axis. For example,
    ''' ISTec 4, FSTec 20 and a value of 12 give (12-4)/16 = 0.5, shown as 50%. Single.MaxValue is
    ''' copied through unchanged rather than scaled.
    ''' </summary>
    Private Function Scalamento(ByVal v() As Single, ByVal cr As DataRecDS.ChannelsRow) As Single()
        Dim rangCan As Single = 1.0 / (cr.FSTec - cr.ISTec)

        Dim r(v.Length - 1) As Single
        For i As Integer = 0 To v.Length - 1
            If v(i) = Single.MaxValue Then
                r(i) = Single.MaxValue
            Else
                r(i) = (v(i) - CSng(cr.ISTec)) * rangCan
            End If
        Next

        Return r
    End Function

    ''' <summary>
    ''' Returns a new array, so the channel's own DataPoints are never shifted.
    ''' </summary>
    Private Function OffsetDigitale(ByVal v() As Single, ByVal Offset As Single) As Single()
        Dim r(v.Length - 1) As Single
        For i As Integer = 0 To v.Length - 1
            r(i) = v(i) + Offset
        Next
        Return r
    End Function


    ''' <summary>
    ''' Refreshes only the X and Y data. Which series are shown, and their channels, are decided by
    ''' the page handler through Display and Tag. Because shown series are always slots 0..n-1, the
    ''' slot index i gives the same digital offset used at setup. Scaling reads the current
    ''' Normalized flag, so a checkbox change takes effect on the next tick. Any exception in a tick
    ''' is swallowed.
    ''' </summary>
    Private Sub TimerUpdate_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles TimerUpdate.Elapsed
        If mProgetto Is Nothing OrElse cpRow Is Nothing OrElse cpRow.Length = 0 Then Exit Sub
        If Not Me.Visible Then Exit Sub

        Try
            Dim digitale As Boolean = mPaginaSelezionta.Type = 0

            Dim cdg As ChartData = g.ChartGroups(0).ChartData
            Dim tempi() As DateTime = mProgetto.TimePoints.ToArray

            Dim canale As Channel
            For i As Integer = 0 To 7
                If cdg.SeriesList(i).Display = SeriesDisplayEnum.Show Then
                    canale = mProgetto.Canali(cdg.SeriesList(i).Tag.ToString)
                    Dim DataPoints() As Single = canale.DataPoints.ToArray
                    cdg.SeriesList(i).X.CopyDataIn(tempi)

                    If digitale Then
                        cdg.SeriesList(i).Y.CopyDataIn(OffsetDigitale(DataPoints, DigOffset + i * 1.2F))
                    Else
                        If mPaginaSelezionta.Normalized Then
                            cdg.SeriesList(i).Y.CopyDataIn(Scalamento(DataPoints, canale.ChannelRow))
                        Else
                            cdg.SeriesList(i).Y.CopyDataIn(DataPoints)
                        End If
                    End If
                End If
            Next

        Catch ex As Exception

        End Try
    End Sub


#End Region

#Region " Durata "

    Private Sub cmbDurata_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Only stores the duration. The change is then signalled to listeners through TextChanged.
        mProgetto.DR.GraphDuration = CInt(cmbDurata.SelectedValue)
        Me.OnTextChanged(e)
    End Sub
#End Region

#Region " Orientamento "
    Private Sub cmbOrientamento_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Stores the orientation, lays the control out again and signals the change.
        mProgetto.DR.Orientamento = CType(cmbOrientamento.SelectedIndex, EVLETIX.DataRec.Orientations)
        disponiElementi()
        Me.OnTextChanged(System.EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' With a vertical orientation the chart is inverted, and the displays go in a strip across the
    ''' top, arranged by Posiziona. The chart container fills the space below. Otherwise the
    ''' displays form a column on the right, 4 px apart. For example, a display 100 wide gives a
    ''' panel 112 wide with its left edge at pnlBack.Width-124. The container then fills the space
    ''' to its left.
    ''' </summary>
    Private Sub disponiElementi()
        If mProgetto Is Nothing Then Exit Sub

        Dim PosizioneVerticale As Boolean
        PosizioneVerticale = (mProgetto.DR.Orientamento = EVLETIX.DataRec.Orientations.Vertical)

        If PosizioneVerticale Then
            g.ChartArea.Inverted = True

            With pnlDisplay
                .Left = MARGINE
                .Width = pnlBack.Width - ALT
                .Anchor = AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top
                Dim NumR As Integer = Posiziona(pnlDisplay, MARGINE_ND, nd0.Width, nd0.Height, False)
                ' Posiziona returns the number of rows used. The strip grows by one display height
                ' plus MARGINE_ND per row, plus 8 px.
                .Height = 8 + NumR * (nd0.Height + MARGINE_ND)

                dispContainer.Width = .Width
                dispContainer.Top = .Top + .Height
                dispContainer.Height = pnlBack.Height - dispContainer.Top - 10
            End With

        Else
            g.ChartArea.Inverted = False

            With pnlDisplay
                .Width = nd0.Width + 8 + 4
                .Left = pnlBack.Width - MARGINE - 4 - .Width
                .Anchor = AnchorStyles.Top Or AnchorStyles.Right Or AnchorStyles.Bottom
                .Height = pnlBack.Height - .Top - 10

                dispContainer.Top = .Top
                dispContainer.Height = .Height
                dispContainer.Width = .Left - dispContainer.Left
            End With

            pnlDisplay.Controls(0).Left = 4
            For i As Integer = 1 To 7
                pnlDisplay.Controls(i).Left = 4
                ' Each display is placed 4 px below the previous one, so the order of
                ' pnlDisplay.Controls sets the stacking order.
                pnlDisplay.Controls(i).Top = CType(pnlDisplay.Controls(i - 1), NumericalDisplay2).Top + nd0.Height + 4
            Next
        End If

    End Sub

    ''' <summary>
    ''' Takes the series index from the digits after the first two characters of the display's name.
    ''' For example, nd3 maps to series 3. This must agree with the pnlDisplay.Controls index used
    ''' when binding channels.
    ''' </summary>
    Private Sub Modificato(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles nd0.TextChanged, nd1.TextChanged, nd2.TextChanged, nd3.TextChanged, nd4.TextChanged, nd5.TextChanged, nd6.TextChanged, nd7.TextChanged
        Dim idx As Integer = Integer.Parse(CType(sender, NumericalDisplay2).Name.Substring(2))
        g.ChartGroups(0).ChartData.SeriesList(idx).LineStyle.Color = CType(sender, NumericalDisplay2).Canale.PenColor
        Me.OnTextChanged(e)
    End Sub

#End Region

#Region " Layout "

    Private Sub ctl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With pnlBack.Style.Blend
            .Style = 1
            .StartColor = GradientColor2
            .FinishColor = GradientColor1
        End With

        Dim cdg As ChartData = g.ChartGroups(0).ChartData
        For i As Integer = 0 To cdg.SeriesList.Count - 1
            cdg.SeriesList(i).LineStyle.Thickness = 2
        Next

    End Sub


    Private Sub ctlGraph_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Me.disponiElementi()
    End Sub

    ''' <summary>
    ''' For each shown series, finds the screen position of data point 599. A tag numbered from 1 is
    ''' drawn there only if that point maps to a coordinate. The tag shape follows the chart's
    ''' Inverted flag.
    ''' </summary>
    Private Sub g_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles g.Paint
        If cpRow Is Nothing Then Exit Sub

        Dim chartgroup As ChartGroup = g.ChartGroups(0)

        Dim x, y As Integer
        For i As Integer = 0 To Math.Min(cpRow.Length, chartgroup.ChartData.SeriesList.Count) - 1
            If chartgroup.ChartData.SeriesList(i).Display = SeriesDisplayEnum.Show AndAlso chartgroup.DataIndexToCoord(i, 599, x, y) Then
                If g.ChartArea.Inverted Then
                    DrawVerticalLabel(e.Graphics, x, y, chartgroup.ChartData.SeriesList(i).LineStyle.Color, i + 1)
                Else
                    DrawHorizontalLabel(e.Graphics, x, y, chartgroup.ChartData.SeriesList(i).LineStyle.Color, i + 1)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Draws a tag 20 wide and 16 tall with a tip pointing left. For a point at (100,50), y becomes
    ''' 42 and x becomes 131. The tip lands at (103,50), level with the point and 3 px to its right.
    ''' The outline and number use GetInvertedColor so they contrast with the fill. Drawing errors
    ''' are ignored.
    ''' </summary>
    Public Sub DrawHorizontalLabel(ByVal g As Graphics, ByVal x As Integer, ByVal y As Integer, ByVal c As Color, ByVal num As Integer)
        Try
            y -= LARG2
            x += 31

            Dim sbr As New SolidBrush(c)
            Dim pts() As Point = New Point() {New Point(x, y), _
                                                 New Point(x, y + LARG), _
                                                 New Point(x - ALT, y + LARG), _
                                                 New Point(x - ALT - (LARG \ 2), y + LARG \ 2), _
                                                 New Point(x - ALT, y)}

            g.FillPolygon(sbr, pts)
            sbr.Dispose()

            Dim pen As New Pen(ctlGraph.GetInvertedColor(c))

            g.DrawPolygon(pen, pts)

            Dim fnt As New Font(Me.Font, FontStyle.Bold)

            Using tbr As New SolidBrush(pen.Color)
                g.DrawString(num.ToString, fnt, tbr, x - 15, y + 1)
            End Using

            fnt.Dispose()
            pen.Dispose()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' This is the inverted-chart version of the tag, 16 wide and 20 tall, pointing down. For a
    ''' point at (100,50), x becomes 92 and y becomes 19. The tip lands at (100,47), 3 px above the
    ''' point.
    ''' </summary>
    Public Sub DrawVerticalLabel(ByVal g As Graphics, ByVal x As Integer, ByVal y As Integer, ByVal c As Color, ByVal num As Integer)
        Try
            x -= LARG2
            y -= 31

            Dim sbr As New SolidBrush(c)
            Dim pts() As Point = New Point() {New Point(x, y), _
                                                 New Point(x + LARG, y), _
                                                 New Point(x + LARG, y + ALT), _
                                                 New Point(x + LARG2, y + ALT + LARG2), _
                                                 New Point(x, y + ALT)}

            g.FillPolygon(sbr, pts)
            sbr.Dispose()

            Dim pen As New Pen(ctlGraph.GetInvertedColor(c))

            g.DrawPolygon(pen, pts)

            Dim fnt As New Font(Me.Font, FontStyle.Bold)

            Using tbr As New SolidBrush(pen.Color)
                g.DrawString(num.ToString, fnt, tbr, x + LARG \ 4 - 1, y + 5)
            End Using

            fnt.Dispose()
            pen.Dispose()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Compares the sum of R, G and B with 382, just under half of 765. Yellow (255+255+0 = 510)
    ''' gets black text, and blue (255) gets white.
    ''' </summary>
    Public Shared Function GetInvertedColor(ByVal c As Color) As Color
        If CInt(c.R) + CInt(c.G) + CInt(c.B) > 382 Then
            Return Color.Black
        End If
        Return Color.White
    End Function

#End Region

    Private Sub chkNormalized_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The page handler sets Checked from the row. This comparison keeps that programmatic
        ' change from writing the row back or raising TextChanged.
        If chkNormalized.Checked <> mPaginaSelezionta.Normalized Then
            mPaginaSelezionta.Normalized = chkNormalized.Checked
            Me.OnTextChanged(e)
        End If
    End Sub
End Class
