' Stand-in for ComponentOne's C1.Win.C1Chart: chart groups, series and their data arrays.
Namespace C1.Win.C1Chart

    Public Enum Chart2DTypeEnum
        XYPlot = 0
        Bar = 1
        [Step] = 2
    End Enum

    Public Enum SeriesDisplayEnum
        Show = 0
        Hide = 1
        Exclude = 2
        NotShown = 3
    End Enum

    Public Enum FitTypeEnum
        Line = 0
    End Enum

    Public Enum SymbolShapeEnum
        None = 0
    End Enum

    ''' <summary>Something of the chart whose change is redrawn.</summary>
    Public MustInherit Class ChartPart
        Friend ReadOnly Chart As C1Chart

        Friend Sub New(chart As C1Chart)
            Me.Chart = chart
        End Sub

        Protected Sub Touch()
            If Chart IsNot Nothing Then Chart.Touch()
        End Sub
    End Class

    ''' <summary>X or Y values of a series, kept as doubles (dates as OLE Automation dates) with
    ''' the element type they came in.</summary>
    Public Class ChartDataArray
        Inherits ChartPart

        Private mValues As Double() = New Double() {}
        Private mType As Type

        Friend Sub New(chart As C1Chart)
            MyBase.New(chart)
        End Sub

        Public ReadOnly Property Length As Integer
            Get
                Return mValues.Length
            End Get
        End Property

        Friend ReadOnly Property Values As Double()
            Get
                Return mValues
            End Get
        End Property

        Friend ReadOnly Property ElementType As Type
            Get
                Return mType
            End Get
        End Property

        ''' <summary>Replaces the values with those of the array (Nothing empties it).</summary>
        Public Sub CopyDataIn(data As Object)
            Dim a As Array = TryCast(data, Array)
            If a Is Nothing Then
                Clear()
                Exit Sub
            End If
            Dim v(a.Length - 1) As Double
            For i As Integer = 0 To a.Length - 1
                v(i) = ToDouble(a.GetValue(i))
            Next
            mValues = v
            mType = a.GetType.GetElementType
            Touch()
        End Sub

        ''' <summary>The values as an array of the type they came in, or Nothing when never filled.</summary>
        Public Function CopyDataOut() As Object
            If mType Is Nothing Then Return Nothing
            Return CopyDataOut(mType)
        End Function

        Public Function CopyDataOut(type As Type) As Object
            Dim a As Array = Array.CreateInstance(type, mValues.Length)
            For i As Integer = 0 To mValues.Length - 1
                If type Is GetType(DateTime) Then
                    a.SetValue(DateTime.FromOADate(mValues(i)), i)
                Else
                    a.SetValue(Convert.ChangeType(mValues(i), type), i)
                End If
            Next
            Return a
        End Function

        Public Sub Clear()
            mValues = New Double() {}
            Touch()
        End Sub

        Friend Shared Function ToDouble(o As Object) As Double
            If o Is Nothing OrElse TypeOf o Is DBNull Then Return Double.NaN
            If TypeOf o Is DateTime Then Return CType(o, DateTime).ToOADate
            Return Convert.ToDouble(o)
        End Function
    End Class

    Public Class LineStyle
        Inherits ChartPart

        Private mColor As Color = Color.Black
        Private mThickness As Integer = 1

        Friend Sub New(chart As C1Chart)
            MyBase.New(chart)
        End Sub

        Public Property Color As Color
            Get
                Return mColor
            End Get
            Set(value As Color)
                mColor = value
                Touch()
            End Set
        End Property

        Public Property Thickness As Integer
            Get
                Return mThickness
            End Get
            Set(value As Integer)
                mThickness = value
                Touch()
            End Set
        End Property
    End Class

    Public Class SymbolStyle
        Inherits ChartPart

        Private mShape As SymbolShapeEnum = SymbolShapeEnum.None

        Friend Sub New(chart As C1Chart)
            MyBase.New(chart)
        End Sub

        ''' <summary>
        ''' Unlike the other style setters here, Color is a plain auto-property that never calls
        ''' Touch, so changing it causes no redraw in this stub, whereas the ComponentOne chart
        ''' repaints when a symbol's color changes.
        ''' </summary>
        Public Property Color As Color = Color.Black

        Public Property Shape As SymbolShapeEnum
            Get
                Return mShape
            End Get
            Set(value As SymbolShapeEnum)
                mShape = value
                Touch()
            End Set
        End Property
    End Class

    ''' <summary>One series: X and Y values, drawn in its line style while Display is Show.</summary>
    Public Class ChartDataSeries
        Inherits ChartPart

        Private mDisplay As SeriesDisplayEnum = SeriesDisplayEnum.Show
        Private mLabel As String = String.Empty

        Friend Sub New(chart As C1Chart)
            MyBase.New(chart)
            X = New ChartDataArray(chart)
            Y = New ChartDataArray(chart)
            LineStyle = New LineStyle(chart)
            SymbolStyle = New SymbolStyle(chart)
        End Sub

        Public ReadOnly Property X As ChartDataArray
        Public ReadOnly Property Y As ChartDataArray
        Public ReadOnly Property LineStyle As LineStyle
        Public ReadOnly Property SymbolStyle As SymbolStyle
        Public Property Tag As Object
        ''' <summary>Tooltip text; {#TEXT}, {#XVAL} and {#YVAL} stand for the label and the point's values.</summary>
        Public Property TooltipText As String = String.Empty
        Public Property FitType As FitTypeEnum

        Public Property Display As SeriesDisplayEnum
            Get
                Return mDisplay
            End Get
            Set(value As SeriesDisplayEnum)
                mDisplay = value
                Touch()
            End Set
        End Property

        Public Property Label As String
            Get
                Return mLabel
            End Get
            Set(value As String)
                mLabel = If(value, String.Empty)
                Touch()
            End Set
        End Property

        ''' <summary>The points (x, y) the series holds, as many as the shorter of X and Y.</summary>
        Public ReadOnly Property PointData As PointF()
            Get
                Dim n As Integer = Math.Min(X.Length, Y.Length)
                Dim p(n - 1) As PointF
                For i As Integer = 0 To n - 1
                    p(i) = New PointF(CSng(X.Values(i)), CSng(Y.Values(i)))
                Next
                Return p
            End Get
        End Property
    End Class

    Public Class ChartDataSeriesCollection
        Inherits ChartPart
        Implements IEnumerable(Of ChartDataSeries)

        Private ReadOnly mList As New List(Of ChartDataSeries)

        Friend Sub New(chart As C1Chart)
            MyBase.New(chart)
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return mList.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As ChartDataSeries
            Get
                Return mList(index)
            End Get
        End Property

        Public Function AddNewSeries() As ChartDataSeries
            Dim s As New ChartDataSeries(Chart)
            mList.Add(s)
            Touch()
            Return s
        End Function

        Public Sub Remove(series As ChartDataSeries)
            mList.Remove(series)
            Touch()
        End Sub

        Public Sub Clear()
            mList.Clear()
            Touch()
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of ChartDataSeries) Implements IEnumerable(Of ChartDataSeries).GetEnumerator
            Return mList.GetEnumerator
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mList.GetEnumerator
        End Function
    End Class

    Public Class ChartData
        Inherits ChartPart

        Friend Sub New(chart As C1Chart)
            MyBase.New(chart)
            SeriesList = New ChartDataSeriesCollection(chart)
        End Sub

        Public ReadOnly Property SeriesList As ChartDataSeriesCollection

        ''' <summary>A Y value equal to Hole is a missing point: the line breaks there.</summary>
        Public Property Hole As Double = Single.MaxValue

        Default Public ReadOnly Property Item(index As Integer) As ChartDataSeries
            Get
                Return SeriesList(index)
            End Get
        End Property
    End Class

    Public Class Bar
        Inherits ChartPart

        Friend Sub New(chart As C1Chart)
            MyBase.New(chart)
        End Sub

        ''' <summary>Share of the space between two X values that a cluster of bars fills, in percent (at most 100).</summary>
        Public Property ClusterWidth As Integer = 50
    End Class

    Public Class ChartGroup
        Inherits ChartPart

        Private mType As Chart2DTypeEnum = Chart2DTypeEnum.XYPlot

        Friend Sub New(chart As C1Chart)
            MyBase.New(chart)
            ChartData = New ChartData(chart)
            Bar = New Bar(chart)
        End Sub

        Public ReadOnly Property ChartData As ChartData
        Public ReadOnly Property Bar As Bar

        Public Property ChartType As Chart2DTypeEnum
            Get
                Return mType
            End Get
            Set(value As Chart2DTypeEnum)
                mType = value
                Touch()
            End Set
        End Property

        ''' <summary>Data coordinates of a client point of the chart, as the chart is drawn now.</summary>
        Public Function CoordToDataCoord(x As Integer, y As Integer, ByRef dataX As Single, ByRef dataY As Single) As Boolean
            Dim dx, dy As Double
            Dim ok As Boolean = Chart.PixelToData(x, y, dx, dy)
            dataX = CSng(dx)
            dataY = CSng(dy)
            Return ok
        End Function

        ''' <summary>Client coordinates of a point of a series; False when it is not drawn.</summary>
        Public Function DataIndexToCoord(series As Integer, point As Integer, ByRef x As Integer, ByRef y As Integer) As Boolean
            Return Chart.PointToPixel(Me, series, point, x, y)
        End Function
    End Class

    Public Class ChartGroupsCollection
        Private ReadOnly mGroups As New List(Of ChartGroup)

        Friend Sub New(chart As C1Chart)
            mGroups.Add(New ChartGroup(chart))
            mGroups.Add(New ChartGroup(chart))
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As ChartGroup
            Get
                Return mGroups(index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return mGroups.Count
            End Get
        End Property

        Friend ReadOnly Property List As List(Of ChartGroup)
            Get
                Return mGroups
            End Get
        End Property
    End Class

    ''' <summary>Converts a chart value (an OLE Automation date) to a date.</summary>
    Public Class C1ChartDataConverter
        Private ReadOnly mValue As Double

        Public Sub New(value As Single)
            mValue = value
        End Sub

        Public ReadOnly Property DateVal As DateTime
            Get
                Return DateTime.FromOADate(mValue)
            End Get
        End Property
    End Class

End Namespace
