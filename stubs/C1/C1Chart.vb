' Stand-in for ComponentOne's C1.Win.C1Chart: the chart control, drawn with GDI+.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.Globalization
Imports System.Xml

Namespace C1.Win.C1Chart

    ''' <summary>Where the plot sits and the axis ranges it shows, for one drawing size.</summary>
    Friend Class ChartLayout
        Public Plot As Rectangle
        Public XMin, XMax, YMin, YMax As Double
        Public Inverted As Boolean

        ''' <summary>Pixel of a data point (clamped far outside so GDI+ can draw it).</summary>
        Public Function ToPixel(x As Double, y As Double) As PointF
            Dim fx As Double = (x - XMin) / (XMax - XMin)
            Dim fy As Double = (y - YMin) / (YMax - YMin)
            Dim px, py As Double
            If Inverted Then
                px = Plot.Left + fy * Plot.Width
                py = Plot.Bottom - fx * Plot.Height
            Else
                px = Plot.Left + fx * Plot.Width
                py = Plot.Bottom - fy * Plot.Height
            End If
            Return New PointF(CSng(Math.Max(-100000, Math.Min(100000, px))), CSng(Math.Max(-100000, Math.Min(100000, py))))
        End Function

        Public Sub ToData(px As Double, py As Double, ByRef x As Double, ByRef y As Double)
            Dim fh As Double = (px - Plot.Left) / Math.Max(1, Plot.Width)
            Dim fv As Double = (Plot.Bottom - py) / Math.Max(1, Plot.Height)
            If Inverted Then
                x = XMin + fv * (XMax - XMin)
                y = YMin + fh * (YMax - YMin)
            Else
                x = XMin + fh * (XMax - XMin)
                y = YMin + fv * (YMax - YMin)
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Chart of chart groups, each a list of series drawn as lines (XYPlot), steps or bars over two
    ''' axes scaled from the data or from the Min/Max set. Dates are OLE Automation doubles, as the
    ''' axis values are. PropBag rebuilds the groups and series from
    ''' &lt;Chart&gt;&lt;ChartGroup ChartType="XYPlot"&gt;&lt;Series Label=".." Color="Red"/&gt;...&lt;/ChartGroup&gt;&lt;/Chart&gt;.
    ''' </summary>
    Public Class C1Chart
        Inherits Control
        Implements ISupportInitialize

        Private Const MARGIN_TOP As Integer = 12
        Private Const MARGIN_RIGHT As Integer = 16

        Private mGroups As ChartGroupsCollection
        Private mPropBag As String = String.Empty
        Private mInit As Boolean
        Private mDragLabel As ValueLabel
        Private mDragAxis As Axis
        Private ReadOnly mTip As New System.Windows.Forms.ToolTip
        Private mPageSettings As PageSettings
        Private mPrinterSettings As PrinterSettings

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
            mGroups = New ChartGroupsCollection(Me)
            ChartArea = New Area(Me)
            Style = New Style(Me)
            Legend = New Legend(Me)
            Footer = New Title(Me)
            Header = New Title(Me)
            ChartLabels = New ChartLabels(Me)
            BackColor = Color.White
        End Sub

        Public ReadOnly Property ChartArea As Area
        Public ReadOnly Property Style As Style
        Public ReadOnly Property Legend As Legend
        Public ReadOnly Property Footer As Title
        Public ReadOnly Property Header As Title
        Public ReadOnly Property ChartLabels As ChartLabels
        Public ReadOnly Property ToolTip As New ChartToolTip
        ''' <summary>True shows the print dialog before PrintChart prints.</summary>
        Public Property PrintDialogUsage As Boolean = True

        Public ReadOnly Property ChartGroups As ChartGroupsCollection
            Get
                Return mGroups
            End Get
        End Property

        Public Property UseDoubleBuffer As Boolean
            Get
                Return DoubleBuffered
            End Get
            Set(value As Boolean)
                DoubleBuffered = value
            End Set
        End Property

        ''' <summary>Chart layout XML (see the class remarks); setting it rebuilds groups and series.</summary>
        Public Property PropBag As String
            Get
                Return mPropBag
            End Get
            Set(value As String)
                ' This stub reads only ChartGroup elements with ChartType, and Series elements
                ' with Label, Color and Thickness, and skips every other element or attribute. The
                ' PropBag of C1Chart carries the whole chart setup.
                mPropBag = If(value, String.Empty)
                If mPropBag.Trim.Length = 0 Then Exit Property
                Dim doc As New XmlDocument
                doc.LoadXml(mPropBag)
                Dim groups As New ChartGroupsCollection(Me)
                Dim gi As Integer = 0
                For Each ge As XmlElement In doc.DocumentElement.SelectNodes("ChartGroup")
                    If gi >= groups.Count Then groups.List.Add(New ChartGroup(Me))
                    Dim g As ChartGroup = groups(gi)
                    If ge.HasAttribute("ChartType") Then g.ChartType = CType([Enum].Parse(GetType(Chart2DTypeEnum), ge.GetAttribute("ChartType"), True), Chart2DTypeEnum)
                    For Each se As XmlElement In ge.SelectNodes("Series")
                        Dim s As ChartDataSeries = g.ChartData.SeriesList.AddNewSeries
                        s.Label = se.GetAttribute("Label")
                        If se.HasAttribute("Color") Then
                            s.LineStyle.Color = ColorTranslator.FromHtml(se.GetAttribute("Color"))
                            s.SymbolStyle.Color = s.LineStyle.Color
                        End If
                        If se.HasAttribute("Thickness") Then s.LineStyle.Thickness = CInt(se.GetAttribute("Thickness"))
                    Next
                    gi += 1
                Next
                mGroups = groups
                Touch()
            End Set
        End Property

        Friend Sub Touch()
            If Not mInit Then Invalidate()
        End Sub

#Region "Scales"

        Private Function isDateAxis(ax As Axis) As Boolean
            If ax.DateSet Then Return True
            If Not ax.IsX Then Return False
            For Each g As ChartGroup In mGroups.List
                For Each s As ChartDataSeries In g.ChartData.SeriesList
                    If s.X.ElementType Is GetType(DateTime) Then Return True
                Next
            Next
            Return False
        End Function

        Friend Function AxisValue(ax As Axis, v As Double) As Object
            If isDateAxis(ax) Then Return DateTime.FromOADate(v)
            Return v
        End Function

        Private Shared Function usable(v As Double, hole As Double) As Boolean
            Return Not Double.IsNaN(v) AndAlso Not Double.IsInfinity(v) AndAlso v <> hole
        End Function

        ''' <summary>The range of an axis: the Min/Max set, or that of the data of the series not
        ''' excluded (Y rounded out to whole steps).</summary>
        Friend Sub AxisRange(ax As Axis, ByRef lo As Double, ByRef hi As Double)
            Dim dmin As Double = Double.PositiveInfinity
            Dim dmax As Double = Double.NegativeInfinity
            If ax.AutoMin OrElse ax.AutoMax Then
                For Each g As ChartGroup In mGroups.List
                    Dim hole As Double = g.ChartData.Hole
                    For Each s As ChartDataSeries In g.ChartData.SeriesList
                        If s.Display = SeriesDisplayEnum.Exclude OrElse s.Display = SeriesDisplayEnum.NotShown Then Continue For
                        Dim n As Integer = Math.Min(s.X.Length, s.Y.Length)
                        For i As Integer = 0 To n - 1
                            Dim y As Double = s.Y.Values(i)
                            If Not usable(y, hole) OrElse Not usable(s.X.Values(i), hole) Then Continue For
                            Dim v As Double = If(ax.IsX, s.X.Values(i), y)
                            If v < dmin Then dmin = v
                            If v > dmax Then dmax = v
                        Next
                    Next
                    If Not ax.IsX AndAlso g.ChartType = Chart2DTypeEnum.Bar AndAlso dmin <= dmax Then
                        dmin = Math.Min(dmin, 0)
                        dmax = Math.Max(dmax, 0)
                    End If
                Next
            End If
            If dmin > dmax Then
                dmin = If(ax.AutoMin, 0, ax.FixedMin)
                dmax = If(ax.AutoMax, dmin + 1, ax.FixedMax)
            End If
            lo = If(ax.AutoMin, dmin, ax.FixedMin)
            hi = If(ax.AutoMax, dmax, ax.FixedMax)
            If hi <= lo Then
                Dim d As Double = If(lo = 0, 1, Math.Abs(lo) * 0.1)
                If ax.AutoMin OrElse Not ax.AutoMax Then lo -= d
                If ax.AutoMax OrElse Not ax.AutoMin Then hi += d
            End If
            If Not ax.IsX Then
                Dim st As Double = niceStep(hi - lo, 8)
                If ax.AutoMin Then lo = Math.Floor(lo / st) * st
                If ax.AutoMax Then hi = Math.Ceiling(hi / st) * st
            End If
        End Sub

        Private Shared Function niceStep(range As Double, count As Integer) As Double
            Dim raw As Double = range / Math.Max(1, count)
            If raw <= 0 OrElse Double.IsNaN(raw) OrElse Double.IsInfinity(raw) Then Return 1
            Dim mag As Double = Math.Pow(10, Math.Floor(Math.Log10(raw)))
            For Each m As Double In {1, 2, 2.5, 5, 10}
                If m * mag >= raw Then Return m * mag
            Next
            Return 10 * mag
        End Function

        Private Shared ReadOnly DateSteps As Double() = {1, 2, 5, 10, 15, 30, 60, 120, 300, 600, 900, 1800, 3600, 7200, 10800, 21600, 43200, 86400, 172800, 604800, 2592000, 31536000}

        ''' <summary>Tick values and texts along an axis, about one per 80 pixels.</summary>
        Private Function ticks(ax As Axis, lo As Double, hi As Double, pixels As Integer) As List(Of KeyValuePair(Of Double, String))
            Dim res As New List(Of KeyValuePair(Of Double, String))
            Dim count As Integer = Math.Max(2, pixels \ 80)
            If isDateAxis(ax) Then
                Dim seconds As Double = (hi - lo) * 86400 / count
                Dim st As Double = DateSteps(DateSteps.Length - 1)
                For Each d As Double In DateSteps
                    If d >= seconds Then st = d : Exit For
                Next
                Dim fmt As String = If(st < 60, "T", If(st < 86400, "t", "d"))
                If st < 86400 AndAlso Math.Floor(lo) <> Math.Floor(hi) Then fmt = "g"
                Dim stepDays As Double = st / 86400
                Dim v As Double = Math.Ceiling(lo / stepDays - 0.000001) * stepDays
                While v <= hi + stepDays * 0.000001 AndAlso res.Count < 200
                    res.Add(New KeyValuePair(Of Double, String)(v, DateTime.FromOADate(v).ToString(fmt, CultureInfo.CurrentCulture)))
                    v += stepDays
                End While
            Else
                Dim st As Double = niceStep(hi - lo, count)
                Dim decimals As Integer = Math.Max(0, CInt(-Math.Floor(Math.Log10(st) + 0.000001)))
                Dim fmt As String
                Select Case ax.AnnoFormat
                    Case FormatEnum.NumericPercent : fmt = "P" & Math.Max(0, decimals - 2)
                    Case FormatEnum.NumericFixed : fmt = "F" & decimals
                    Case Else : fmt = "G"
                End Select
                Dim v As Double = Math.Ceiling(lo / st - 0.000001) * st
                While v <= hi + st * 0.000001 AndAlso res.Count < 200
                    Dim r As Double = Math.Round(v, Math.Min(15, decimals + 1))
                    res.Add(New KeyValuePair(Of Double, String)(r, r.ToString(fmt, CultureInfo.CurrentCulture)))
                    v += st
                End While
            End If
            Return res
        End Function

        ''' <summary>Plot rectangle and ranges for a drawing of the given size.</summary>
        Private Function makeLayout(bounds As Rectangle) As ChartLayout
            Dim l As New ChartLayout With {.Inverted = ChartArea.Inverted}
            AxisRange(ChartArea.AxisX, l.XMin, l.XMax)
            AxisRange(ChartArea.AxisY, l.YMin, l.YMax)
            Dim left As Integer = If(l.Inverted, If(isDateAxis(ChartArea.AxisX), 120, 64), 64)
            Dim bottom As Integer = 34
            If Footer.Visible AndAlso Footer.Text.Length > 0 Then bottom += Font.Height + 6
            Dim right As Integer = MARGIN_RIGHT
            If Legend.Visible Then right += legendWidth() + 8
            l.Plot = New Rectangle(bounds.Left + left, bounds.Top + MARGIN_TOP, Math.Max(10, bounds.Width - left - right), Math.Max(10, bounds.Height - MARGIN_TOP - bottom))
            Return l
        End Function

        Friend ReadOnly Property CurrentLayout As ChartLayout
            Get
                Return makeLayout(ClientRectangle)
            End Get
        End Property

        Friend Function PixelToData(x As Integer, y As Integer, ByRef dx As Double, ByRef dy As Double) As Boolean
            Dim l As ChartLayout = CurrentLayout
            l.ToData(x, y, dx, dy)
            Return l.Plot.Contains(x, y)
        End Function

        Friend Function PointToPixel(g As ChartGroup, series As Integer, point As Integer, ByRef x As Integer, ByRef y As Integer) As Boolean
            If series < 0 OrElse series >= g.ChartData.SeriesList.Count Then Return False
            Dim s As ChartDataSeries = g.ChartData.SeriesList(series)
            If point < 0 OrElse point >= Math.Min(s.X.Length, s.Y.Length) Then Return False
            If Not usable(s.Y.Values(point), g.ChartData.Hole) OrElse Not usable(s.X.Values(point), g.ChartData.Hole) Then Return False
            Dim p As PointF = CurrentLayout.ToPixel(s.X.Values(point), s.Y.Values(point))
            x = CInt(p.X)
            y = CInt(p.Y)
            Return True
        End Function

        Private Function legendWidth() As Integer
            Dim w As Integer = 0
            For Each s As ChartDataSeries In shownSeries()
                w = Math.Max(w, TextRenderer.MeasureText(s.Label, Font).Width)
            Next
            Return w + 30
        End Function

        Private Iterator Function shownSeries() As IEnumerable(Of ChartDataSeries)
            For Each g As ChartGroup In mGroups.List
                For Each s As ChartDataSeries In g.ChartData.SeriesList
                    If s.Display = SeriesDisplayEnum.Show AndAlso s.Label.Length > 0 Then Yield s
                Next
            Next
        End Function

#End Region

#Region "Drawing"

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Draw(e.Graphics, ClientRectangle)
            MyBase.OnPaint(e)
        End Sub

        ''' <summary>Draws the whole chart into the rectangle.</summary>
        Friend Sub Draw(g As Graphics, bounds As Rectangle)
            Dim l As ChartLayout = makeLayout(bounds)
            g.SmoothingMode = SmoothingMode.AntiAlias
            Using b As New SolidBrush(BackColor)
                g.FillRectangle(b, bounds)
            End Using
            If Not ChartArea.Style.BackColor.IsEmpty Then
                Using b As New SolidBrush(ChartArea.Style.BackColor)
                    g.FillRectangle(b, l.Plot)
                End Using
            End If
            drawAxis(g, l, ChartArea.AxisX)
            drawAxis(g, l, ChartArea.AxisY)

            Dim clip As Region = g.Clip
            g.SetClip(l.Plot)
            For Each grp As ChartGroup In mGroups.List
                drawGroup(g, l, grp)
            Next
            g.Clip = clip

            Using p As New Pen(ChartArea.AxisX.ForeColor)
                g.DrawRectangle(p, l.Plot)
            End Using
            drawMarkers(g, l, ChartArea.AxisX)
            drawMarkers(g, l, ChartArea.AxisY)
            drawLabels(g, l)
            If Legend.Visible Then drawLegend(g, l, bounds)
            ' The Header title is never drawn in this stub, whatever its Visible and Text, unlike
            ' C1Chart, which shows it above the plot. The footer is drawn in the control's own
            ' Font and ForeColor.
            If Footer.Visible AndAlso Footer.Text.Length > 0 Then
                Dim r As New Rectangle(bounds.Left, bounds.Bottom - Font.Height - 6, bounds.Width, Font.Height + 4)
                TextRenderer.DrawText(g, Footer.Text, Font, r, ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            End If
            ' Any border style other than None gives a plain one-pixel gray frame here, so
            ' RoundedEdge is not drawn with rounded corners as it is in C1Chart.
            If Style.Border.BorderStyle <> BorderStyleEnum.None Then
                Using p As New Pen(Color.Gray)
                    g.DrawRectangle(p, bounds.Left, bounds.Top, bounds.Width - 1, bounds.Height - 1)
                End Using
            End If
        End Sub

        ''' <summary>Pixel position of an axis value along the axis.</summary>
        Private Shared Function along(l As ChartLayout, ax As Axis, v As Double) As Single
            Dim p As PointF = If(ax.IsX, l.ToPixel(v, l.YMin), l.ToPixel(l.XMin, v))
            Return If(ax.IsX Xor l.Inverted, p.X, p.Y)
        End Function

        Private Shared Function horizontal(l As ChartLayout, ax As Axis) As Boolean
            Return ax.IsX Xor l.Inverted
        End Function

        Private Sub drawAxis(g As Graphics, l As ChartLayout, ax As Axis)
            If ax.AnnoMethod <> AnnotationMethodEnum.Values Then Exit Sub
            Dim lo As Double = If(ax.IsX, l.XMin, l.YMin)
            Dim hi As Double = If(ax.IsX, l.XMax, l.YMax)
            Dim hor As Boolean = horizontal(l, ax)
            Dim list = ticks(ax, lo, hi, If(hor, l.Plot.Width, l.Plot.Height))
            Using gp As New Pen(Color.LightGray), tp As New Pen(ax.ForeColor)
                gp.DashStyle = If(ax.GridMajor.Pattern = LinePatternEnum.Solid, DashStyle.Solid, DashStyle.Dot)
                For Each t In list
                    Dim pos As Single = along(l, ax, t.Key)
                    If hor Then
                        If ax.GridMajor.Pattern <> LinePatternEnum.Blank Then g.DrawLine(gp, pos, l.Plot.Top, pos, l.Plot.Bottom)
                        g.DrawLine(tp, pos, l.Plot.Bottom, pos, l.Plot.Bottom + 4)
                        Dim sz As Size = TextRenderer.MeasureText(t.Value, Font)
                        TextRenderer.DrawText(g, t.Value, Font, New Point(CInt(pos - sz.Width / 2), l.Plot.Bottom + 6), ax.ForeColor)
                    Else
                        If ax.GridMajor.Pattern <> LinePatternEnum.Blank Then g.DrawLine(gp, l.Plot.Left, pos, l.Plot.Right, pos)
                        g.DrawLine(tp, l.Plot.Left - 4, pos, l.Plot.Left, pos)
                        Dim sz As Size = TextRenderer.MeasureText(t.Value, Font)
                        TextRenderer.DrawText(g, t.Value, Font, New Point(l.Plot.Left - 6 - sz.Width, CInt(pos - sz.Height / 2)), ax.ForeColor)
                    End If
                Next
            End Using
        End Sub

        ''' <summary>Value labels of an axis annotated by them: texts, grid lines and arrows.</summary>
        Private Sub drawMarkers(g As Graphics, l As ChartLayout, ax As Axis)
            If ax.AnnoMethod <> AnnotationMethodEnum.ValueLabels Then Exit Sub
            Dim hor As Boolean = horizontal(l, ax)
            Dim lo As Double = If(ax.IsX, l.XMin, l.YMin)
            Dim hi As Double = If(ax.IsX, l.XMax, l.YMax)
            For Each vl As ValueLabel In ax.ValueLabels
                If vl.NumericValue < lo OrElse vl.NumericValue > hi Then Continue For
                Dim pos As Single = along(l, ax, vl.NumericValue)
                Using p As New Pen(vl.Color), b As New SolidBrush(vl.Color)
                    If vl.GridLine Then
                        p.DashStyle = DashStyle.Dash
                        If hor Then g.DrawLine(p, pos, l.Plot.Top, pos, l.Plot.Bottom) Else g.DrawLine(p, l.Plot.Left, pos, l.Plot.Right, pos)
                    End If
                    If vl.Appearance = ValueLabelAppearanceEnum.Arrow Then
                        g.FillPolygon(b, arrow(l, hor, pos, vl.MarkerSize))
                    End If
                End Using
                If vl.Text.Length > 0 Then
                    Dim sz As Size = TextRenderer.MeasureText(vl.Text, Font)
                    Dim at As Point = If(hor, New Point(CInt(pos - sz.Width / 2), l.Plot.Bottom + 6), New Point(l.Plot.Left - 6 - sz.Width, CInt(pos - sz.Height / 2)))
                    TextRenderer.DrawText(g, vl.Text, Font, at, ax.ForeColor)
                End If
            Next
        End Sub

        ''' <summary>The arrow of a marker: outside the plot, pointing at the axis.</summary>
        Private Shared Function arrow(l As ChartLayout, hor As Boolean, pos As Single, size As Integer) As PointF()
            Dim s As Single = Math.Max(4, size)
            If hor Then
                Dim y As Single = l.Plot.Bottom
                Return {New PointF(pos, y), New PointF(pos - s / 2, y + s), New PointF(pos + s / 2, y + s)}
            End If
            Dim x As Single = l.Plot.Left
            Return {New PointF(x, pos), New PointF(x - s, pos - s / 2), New PointF(x - s, pos + s / 2)}
        End Function

        Private Sub drawGroup(g As Graphics, l As ChartLayout, grp As ChartGroup)
            Dim hole As Double = grp.ChartData.Hole
            Dim shown As New List(Of ChartDataSeries)
            For Each s As ChartDataSeries In grp.ChartData.SeriesList
                If s.Display = SeriesDisplayEnum.Show Then shown.Add(s)
            Next
            For si As Integer = 0 To shown.Count - 1
                Dim s As ChartDataSeries = shown(si)
                Dim n As Integer = Math.Min(s.X.Length, s.Y.Length)
                Dim xs As Double() = s.X.Values
                Dim ys As Double() = s.Y.Values
                ' Only LineStyle is used here, and no point symbols are drawn, so SymbolStyle has
                ' no visible effect in this stub. C1Chart marks the points of an XYPlot with
                ' symbols.
                Using p As New Pen(s.LineStyle.Color, Math.Max(1, s.LineStyle.Thickness)), b As New SolidBrush(s.LineStyle.Color)
                    ' Every chart type other than Bar is drawn as a polyline here, with Step
                    ' adding corners. C1Chart draws each 2D chart type in its own way.
                    Select Case grp.ChartType
                        Case Chart2DTypeEnum.Bar
                            drawBars(g, l, xs, ys, n, hole, b, si, shown.Count, grp.Bar.ClusterWidth)
                        Case Else
                            Dim run As New List(Of PointF)
                            For i As Integer = 0 To n
                                Dim ok As Boolean = i < n AndAlso usable(xs(i), hole) AndAlso usable(ys(i), hole)
                                If ok Then
                                    Dim pt As PointF = l.ToPixel(xs(i), ys(i))
                                    If grp.ChartType = Chart2DTypeEnum.Step AndAlso run.Count > 0 Then
                                        Dim prev As PointF = run(run.Count - 1)
                                        run.Add(If(l.Inverted, New PointF(prev.X, pt.Y), New PointF(pt.X, prev.Y)))
                                    End If
                                    run.Add(pt)
                                Else
                                    If run.Count > 1 Then g.DrawLines(p, run.ToArray)
                                    If run.Count = 1 Then g.FillRectangle(b, run(0).X - 1, run(0).Y - 1, 2, 2)
                                    run.Clear()
                                End If
                            Next
                    End Select
                End Using
            Next
        End Sub

        ''' <summary>Bars from 0 (or the axis end nearer 0); the series of a cluster stand side by side.</summary>
        Private Shared Sub drawBars(g As Graphics, l As ChartLayout, xs As Double(), ys As Double(), n As Integer, hole As Double, b As Brush, index As Integer, count As Integer, clusterWidth As Integer)
            Dim spacing As Double = Double.MaxValue
            For i As Integer = 1 To n - 1
                Dim d As Double = Math.Abs(xs(i) - xs(i - 1))
                If d > 0 AndAlso d < spacing Then spacing = d
            Next
            If spacing = Double.MaxValue Then spacing = (l.XMax - l.XMin) / 10
            Dim cluster As Double = spacing * Math.Min(100, Math.Max(1, clusterWidth)) / 100
            Dim w As Double = cluster / count
            Dim baseY As Double = Math.Min(Math.Max(0, l.YMin), l.YMax)
            For i As Integer = 0 To n - 1
                If Not usable(xs(i), hole) OrElse Not usable(ys(i), hole) Then Continue For
                Dim x0 As Double = xs(i) - cluster / 2 + index * w
                Dim p1 As PointF = l.ToPixel(x0, baseY)
                Dim p2 As PointF = l.ToPixel(x0 + w, ys(i))
                g.FillRectangle(b, Math.Min(p1.X, p2.X), Math.Min(p1.Y, p2.Y), Math.Max(1, Math.Abs(p2.X - p1.X)), Math.Abs(p2.Y - p1.Y))
            Next
        End Sub

        Private Sub drawLabels(g As Graphics, l As ChartLayout)
            Dim placed As New List(Of RectangleF)
            Dim offset As Integer = ChartLabels.AutoArrangement.Offset
            For Each lb As Label In ChartLabels.LabelsCollection
                ' Labels attached by Coordinate are never drawn in this stub. C1Chart places them
                ' at the given position.
                If Not lb.Visible OrElse lb.AttachMethod <> AttachMethodEnum.DataIndex Then Continue For
                Dim d As AttachMethodData = lb.AttachMethodData
                If d.GroupIndex < 0 OrElse d.GroupIndex >= mGroups.Count Then Continue For
                Dim grp As ChartGroup = mGroups(d.GroupIndex)
                If d.SeriesIndex < 0 OrElse d.SeriesIndex >= grp.ChartData.SeriesList.Count Then Continue For
                Dim s As ChartDataSeries = grp.ChartData.SeriesList(d.SeriesIndex)
                If d.PointIndex < 0 OrElse d.PointIndex >= Math.Min(s.X.Length, s.Y.Length) Then Continue For
                If Not usable(s.Y.Values(d.PointIndex), grp.ChartData.Hole) Then Continue For
                Dim pt As PointF = l.ToPixel(s.X.Values(d.PointIndex), s.Y.Values(d.PointIndex))
                Dim fnt As Font = lb.Style.Font
                Dim sz As SizeF = g.MeasureString(lb.Text, fnt)
                sz = New SizeF(sz.Width + 4, sz.Height + 2)
                Dim r As New RectangleF(pt.X - sz.Width / 2, pt.Y - offset - sz.Height, sz.Width, sz.Height)
                If ChartLabels.AutoArrangement.Method = AutoLabelArrangementMethodEnum.SlideUp Then
                    Dim moved As Boolean = True
                    While moved
                        moved = False
                        For Each o As RectangleF In placed
                            If o.IntersectsWith(r) Then
                                r.Y = o.Top - r.Height - 1
                                moved = True
                            End If
                        Next
                    End While
                End If
                placed.Add(r)
                Using fg As New Pen(lb.Style.ForeColor), tb As New SolidBrush(lb.Style.ForeColor)
                    If lb.Connected Then g.DrawLine(fg, pt.X, pt.Y, r.X + r.Width / 2, If(r.Bottom < pt.Y, r.Bottom, r.Top))
                    If Not lb.Style.BackColor.IsEmpty Then
                        Using bb As New SolidBrush(lb.Style.BackColor)
                            g.FillRectangle(bb, r)
                        End Using
                    End If
                    If lb.Style.Border.BorderStyle <> BorderStyleEnum.None Then g.DrawRectangle(fg, r.X, r.Y, r.Width, r.Height)
                    g.DrawString(lb.Text, fnt, tb, r.X + 2, r.Y + 1)
                End Using
            Next
        End Sub

        Private Sub drawLegend(g As Graphics, l As ChartLayout, bounds As Rectangle)
            Dim x As Integer = l.Plot.Right + 12
            Dim y As Integer = l.Plot.Top
            For Each s As ChartDataSeries In shownSeries()
                Using p As New Pen(s.LineStyle.Color, Math.Max(2, s.LineStyle.Thickness))
                    g.DrawLine(p, x, y + Font.Height \ 2, x + 18, y + Font.Height \ 2)
                End Using
                TextRenderer.DrawText(g, s.Label, Font, New Point(x + 22, y), ForeColor)
                y += Font.Height + 4
            Next
        End Sub

#End Region

#Region "Mouse"

        ''' <summary>The moveable value label whose arrow is under the point, with its axis.</summary>
        Private Function markerAt(x As Integer, y As Integer, ByRef ax As Axis) As ValueLabel
            Dim l As ChartLayout = CurrentLayout
            For Each a As Axis In {ChartArea.AxisX, ChartArea.AxisY}
                If a.AnnoMethod <> AnnotationMethodEnum.ValueLabels Then Continue For
                Dim hor As Boolean = horizontal(l, a)
                For Each vl As ValueLabel In a.ValueLabels
                    If Not vl.Moveable Then Continue For
                    Dim pos As Single = along(l, a, vl.NumericValue)
                    Dim s As Integer = Math.Max(4, vl.MarkerSize) + 3
                    Dim hit As Boolean = If(hor, Math.Abs(x - pos) <= s AndAlso y >= l.Plot.Bottom - 2 AndAlso y <= l.Plot.Bottom + s,
                                               Math.Abs(y - pos) <= s AndAlso x <= l.Plot.Left + 2 AndAlso x >= l.Plot.Left - s)
                    If hit Then
                        ax = a
                        Return vl
                    End If
                Next
            Next
            Return Nothing
        End Function

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            If e.Button = MouseButtons.Left Then mDragLabel = markerAt(e.X, e.Y, mDragAxis)
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            If mDragLabel IsNot Nothing Then
                Dim l As ChartLayout = CurrentLayout
                Dim dx, dy As Double
                l.ToData(e.X, e.Y, dx, dy)
                Dim v As Double = If(mDragAxis.IsX, dx, dy)
                Dim lo As Double = If(mDragAxis.IsX, l.XMin, l.YMin)
                Dim hi As Double = If(mDragAxis.IsX, l.XMax, l.YMax)
                mDragLabel.NumericValue = Math.Max(lo, Math.Min(hi, v))
            End If
            MyBase.OnMouseMove(e)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            mDragLabel = Nothing
            MyBase.OnMouseUp(e)
        End Sub

        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            If ToolTip.Enabled AndAlso ToolTip.SelectAction = SelectActionEnum.Click Then showTip(e.Location)
        End Sub

        ''' <summary>Shows the tooltip of the series point nearest the mouse (within 6 pixels).</summary>
        Private Sub showTip(at As Point)
            Dim l As ChartLayout = CurrentLayout
            Dim best As Double = 36
            Dim text As String = Nothing
            For Each grp As ChartGroup In mGroups.List
                For Each s As ChartDataSeries In grp.ChartData.SeriesList
                    If s.Display <> SeriesDisplayEnum.Show OrElse s.TooltipText.Length = 0 Then Continue For
                    For i As Integer = 0 To Math.Min(s.X.Length, s.Y.Length) - 1
                        If Not usable(s.X.Values(i), grp.ChartData.Hole) OrElse Not usable(s.Y.Values(i), grp.ChartData.Hole) Then Continue For
                        Dim p As PointF = l.ToPixel(s.X.Values(i), s.Y.Values(i))
                        Dim d As Double = (p.X - at.X) ^ 2 + (p.Y - at.Y) ^ 2
                        If d <= best Then
                            best = d
                            text = s.TooltipText.Replace("{#TEXT}", s.Label).
                                Replace("{#XVAL}", AxisValue(ChartArea.AxisX, s.X.Values(i)).ToString).
                                Replace("{#YVAL}", s.Y.Values(i).ToString(CultureInfo.CurrentCulture))
                        End If
                    Next
                Next
            Next
            If text Is Nothing Then
                mTip.Hide(Me)
            Else
                mTip.Show(text, Me, at.X + 10, at.Y + 10, 5000)
            End If
        End Sub

#End Region

#Region "Image and printing"

        ''' <summary>The chart as drawn now, as an image of the given format.</summary>
        Public Function GetImage(format As ImageFormat) As Image
            Dim bmp As New Bitmap(Math.Max(1, ClientSize.Width), Math.Max(1, ClientSize.Height))
            Using g As Graphics = Graphics.FromImage(bmp)
                Draw(g, New Rectangle(Point.Empty, bmp.Size))
            End Using
            If format Is Nothing OrElse format.Equals(ImageFormat.MemoryBmp) Then Return bmp
            Dim ms As New IO.MemoryStream
            bmp.Save(ms, format)
            bmp.Dispose()
            ms.Position = 0
            Return Image.FromStream(ms)
        End Function

        Private Function pageSettingsInUse() As PageSettings
            If mPageSettings Is Nothing Then mPageSettings = New PageSettings(printerSettingsInUse)
            Return mPageSettings
        End Function

        Private Function printerSettingsInUse() As PrinterSettings
            If mPrinterSettings Is Nothing Then mPrinterSettings = New PrinterSettings
            Return mPrinterSettings
        End Function

        ''' <summary>Page setup dialog for the pages the chart prints on.</summary>
        Public Sub PageSetup()
            Using d As New PageSetupDialog With {.PageSettings = pageSettingsInUse(), .PrinterSettings = printerSettingsInUse()}
                d.ShowDialog(FindForm())
            End Using
        End Sub

        ''' <summary>Printer dialog for the printer the chart prints on.</summary>
        Public Sub PrintSetup()
            Using d As New PrintDialog With {.PrinterSettings = printerSettingsInUse()}
                d.ShowDialog(FindForm())
            End Using
        End Sub

        Public Sub PrintChart()
            PrintChart(PrintScaleEnum.FitPage)
        End Sub

        Public Sub PrintChart(scale As PrintScaleEnum)
            PrintChart(scale, Rectangle.Empty, pageSettingsInUse())
        End Sub

        ''' <summary>Prints the chart on one page: fitted to the margins, at its screen size, or
        ''' into the rectangle given (hundredths of an inch; the margins when it has no area).</summary>
        Public Sub PrintChart(scale As PrintScaleEnum, bounds As Rectangle, pageSettings As PageSettings)
            Using doc As New PrintDocument
                If pageSettings IsNot Nothing Then
                    doc.PrinterSettings = pageSettings.PrinterSettings
                    doc.DefaultPageSettings = pageSettings
                Else
                    doc.PrinterSettings = printerSettingsInUse()
                End If
                If PrintDialogUsage Then
                    Using d As New PrintDialog With {.Document = doc}
                        If d.ShowDialog(FindForm()) <> DialogResult.OK Then Exit Sub
                    End Using
                End If
                AddHandler doc.PrintPage,
                    Sub(sender As Object, e As PrintPageEventArgs)
                        Dim r As Rectangle = bounds
                        If r.IsEmpty Then
                            Dim size As New Size(ClientSize.Width * 100 \ 96, ClientSize.Height * 100 \ 96)
                            If scale = PrintScaleEnum.FitPage Then
                                Dim f As Double = Math.Min(e.MarginBounds.Width / Math.Max(1, size.Width), e.MarginBounds.Height / Math.Max(1, size.Height))
                                size = New Size(CInt(size.Width * f), CInt(size.Height * f))
                            End If
                            r = New Rectangle(e.MarginBounds.Location, size)
                        ElseIf r.Width <= 0 OrElse r.Height <= 0 Then
                            r = e.MarginBounds
                        End If
                        ' Drawn in points: Mono places text drawn in hundredths of an inch at 100/72 of its position.
                        e.Graphics.PageUnit = GraphicsUnit.Point
                        Draw(e.Graphics, New Rectangle(r.X * 72 \ 100, r.Y * 72 \ 100, r.Width * 72 \ 100, r.Height * 72 \ 100))
                        e.HasMorePages = False
                    End Sub
                doc.Print()
            End Using
        End Sub

#End Region

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            mInit = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            mInit = False
            Invalidate()
        End Sub
    End Class

End Namespace
