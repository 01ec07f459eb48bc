' Stand-in for ComponentOne's C1.Win.C1Chart: chart area, axes, value labels, chart labels, legend and styles.
Namespace C1.Win.C1Chart

    Public Enum AnnotationMethodEnum
        Values = 0
        ValueLabels = 1
    End Enum

    Public Enum FormatEnum
        NumericGeneral = 0
        NumericFixed = 1
        NumericPercent = 2
    End Enum

    Public Enum LinePatternEnum
        Solid = 0
        Dot = 2
        Blank = 3
    End Enum

    Public Enum BorderStyleEnum
        None = 0
        RoundedEdge = 2
    End Enum

    Public Enum ValueLabelAppearanceEnum
        Standard = 0
        Arrow = 1
    End Enum

    Public Enum SelectActionEnum
        None = 0
        Click = 1
        MouseMove = 2
    End Enum

    Public Enum PlotElementEnum
        None = 0
        Series = 1
    End Enum

    Public Enum AttachMethodEnum
        Coordinate = 0
        DataIndex = 1
    End Enum

    Public Enum LabelCompassEnum
        North = 0
    End Enum

    <Flags> Public Enum AutoLabelArrangementOptions
        [Default] = 0
        Marker = 1
    End Enum

    Public Enum AutoLabelArrangementMethodEnum
        [Default] = 0
        SlideUp = 1
    End Enum

    Public Enum PrintScaleEnum
        FitPage = 0
        ActualSize = 1
        PixelsToTwips = 2
    End Enum

    Public Class Border
        Inherits ChartPart

        Private mStyle As BorderStyleEnum

        Friend Sub New(chart As C1Chart)
            MyBase.New(chart)
        End Sub

        Public Property BorderStyle As BorderStyleEnum
            Get
                Return mStyle
            End Get
            Set(value As BorderStyleEnum)
                mStyle = value
                Touch()
            End Set
        End Property
    End Class

    ''' <summary>Colours, font and border of a chart element; Empty colours are not painted.</summary>
    Public Class Style
        Inherits ChartPart

        Private mBackColor As Color = Color.Empty
        Private mForeColor As Color = Color.Black
        Private mFont As Font

        Friend Sub New(chart As C1Chart)
            MyBase.New(chart)
            Border = New Border(chart)
        End Sub

        Public ReadOnly Property Border As Border

        Public Property BackColor As Color
            Get
                Return mBackColor
            End Get
            Set(value As Color)
                mBackColor = value
                Touch()
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return mForeColor
            End Get
            Set(value As Color)
                mForeColor = value
                Touch()
            End Set
        End Property

        Public Property Font As Font
            Get
                Return If(mFont, Chart.Font)
            End Get
            Set(value As Font)
                mFont = value
                Touch()
            End Set
        End Property
    End Class

    Public Class GridLines
        Inherits ChartPart

        Private mPattern As LinePatternEnum = LinePatternEnum.Dot

        Friend Sub New(chart As C1Chart)
            MyBase.New(chart)
        End Sub

        Public Property Pattern As LinePatternEnum
            Get
                Return mPattern
            End Get
            Set(value As LinePatternEnum)
                mPattern = value
                Touch()
            End Set
        End Property
    End Class

    ''' <summary>A value marked on an axis: a text, or an arrow the user can drag along the axis.</summary>
    Public Class ValueLabel
        Inherits ChartPart

        Private mValue As Double
        Private mText As String = String.Empty

        Public Event ValueChanged As EventHandler

        Friend Sub New(chart As C1Chart)
            MyBase.New(chart)
        End Sub

        Public Property NumericValue As Double
            Get
                Return mValue
            End Get
            Set(value As Double)
                If mValue = value Then Exit Property
                mValue = value
                Touch()
                RaiseEvent ValueChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property DateTimeValue As DateTime
            Get
                Return DateTime.FromOADate(mValue)
            End Get
            Set(value As DateTime)
                NumericValue = value.ToOADate
            End Set
        End Property

        Public Property Text As String
            Get
                Return mText
            End Get
            Set(value As String)
                mText = If(value, String.Empty)
                Touch()
            End Set
        End Property

        Public Property Appearance As ValueLabelAppearanceEnum
        Public Property GridLine As Boolean
        Public Property Moveable As Boolean
        Public Property MarkerSize As Integer = 8
        Public Property Color As Color = Color.Black
    End Class

    Public Class ValueLabelsCollection
        Inherits ChartPart
        Implements IEnumerable(Of ValueLabel)

        Private ReadOnly mList As New List(Of ValueLabel)

        Friend Sub New(chart As C1Chart)
            MyBase.New(chart)
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return mList.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As ValueLabel
            Get
                Return mList(index)
            End Get
        End Property

        Public Function AddNewLabel() As ValueLabel
            Dim v As New ValueLabel(Chart)
            mList.Add(v)
            Touch()
            Return v
        End Function

        Public Function Add(value As Double, text As String) As ValueLabel
            Dim v As ValueLabel = AddNewLabel()
            v.NumericValue = value
            v.Text = text
            Return v
        End Function

        Public Sub Clear()
            mList.Clear()
            Touch()
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of ValueLabel) Implements IEnumerable(Of ValueLabel).GetEnumerator
            Return mList.GetEnumerator
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mList.GetEnumerator
        End Function
    End Class

    ''' <summary>An axis: its range (automatic from the data, or set), its annotation and grid.</summary>
    Public Class Axis
        Inherits ChartPart

        Private mMin As Double
        Private mMax As Double = 1
        Private mAutoMin As Boolean = True
        Private mAutoMax As Boolean = True
        Private mAnno As AnnotationMethodEnum = AnnotationMethodEnum.Values
        Private mFormat As FormatEnum = FormatEnum.NumericGeneral
        Private mForeColor As Color = Color.Black
        Friend DateSet As Boolean

        Friend Sub New(chart As C1Chart, isX As Boolean)
            MyBase.New(chart)
            Me.IsX = isX
            GridMajor = New GridLines(chart)
            ValueLabels = New ValueLabelsCollection(chart)
        End Sub

        Friend ReadOnly IsX As Boolean
        Public ReadOnly Property GridMajor As GridLines
        Public ReadOnly Property ValueLabels As ValueLabelsCollection
        Public Property TooltipText As String = String.Empty
        Public Property OnTop As Boolean

        Public Property ForeColor As Color
            Get
                Return mForeColor
            End Get
            Set(value As Color)
                mForeColor = value
                Touch()
            End Set
        End Property

        Public Property AnnoMethod As AnnotationMethodEnum
            Get
                Return mAnno
            End Get
            Set(value As AnnotationMethodEnum)
                mAnno = value
                Touch()
            End Set
        End Property

        Public Property AnnoFormat As FormatEnum
            Get
                Return mFormat
            End Get
            Set(value As FormatEnum)
                mFormat = value
                Touch()
            End Set
        End Property

        Public Property AutoMin As Boolean
            Get
                Return mAutoMin
            End Get
            Set(value As Boolean)
                mAutoMin = value
                Touch()
            End Set
        End Property

        Public Property AutoMax As Boolean
            Get
                Return mAutoMax
            End Get
            Set(value As Boolean)
                mAutoMax = value
                Touch()
            End Set
        End Property

        ''' <summary>The lower end in use (from the data while AutoMin); setting it ends AutoMin.</summary>
        Public Property Min As Double
            Get
                Dim lo, hi As Double
                Chart.AxisRange(Me, lo, hi)
                Return lo
            End Get
            Set(value As Double)
                mMin = value
                mAutoMin = False
                Touch()
            End Set
        End Property

        Public Property Max As Double
            Get
                Dim lo, hi As Double
                Chart.AxisRange(Me, lo, hi)
                Return hi
            End Get
            Set(value As Double)
                mMax = value
                mAutoMax = False
                Touch()
            End Set
        End Property

        Friend ReadOnly Property FixedMin As Double
            Get
                Return mMin
            End Get
        End Property

        Friend ReadOnly Property FixedMax As Double
            Get
                Return mMax
            End Get
        End Property

        ''' <summary>Sets both ends; dates make the axis a date axis.</summary>
        Public Sub SetMinMax(min As Object, max As Object)
            If TypeOf min Is DateTime OrElse TypeOf max Is DateTime Then DateSet = True
            Me.Min = ChartDataArray.ToDouble(min)
            Me.Max = ChartDataArray.ToDouble(max)
        End Sub

        ''' <summary>The upper end in use: a DateTime on a date axis, else a Double.</summary>
        Public Function GetMax() As Object
            Return Chart.AxisValue(Me, Max)
        End Function

        Public Function GetMin() As Object
            Return Chart.AxisValue(Me, Min)
        End Function
    End Class

    Public Class PlotArea
        Private ReadOnly mChart As C1Chart

        Friend Sub New(chart As C1Chart)
            mChart = chart
        End Sub

        Public ReadOnly Property Location As Point
            Get
                Return mChart.CurrentLayout.Plot.Location
            End Get
        End Property

        Public ReadOnly Property Size As Size
            Get
                Return mChart.CurrentLayout.Plot.Size
            End Get
        End Property
    End Class

    Public Class Area
        Inherits ChartPart

        Private mInverted As Boolean

        Friend Sub New(chart As C1Chart)
            MyBase.New(chart)
            Style = New Style(chart)
            AxisX = New Axis(chart, True)
            AxisY = New Axis(chart, False)
            PlotArea = New PlotArea(chart)
        End Sub

        Public ReadOnly Property Style As Style
        Public ReadOnly Property AxisX As Axis
        Public ReadOnly Property AxisY As Axis
        Public ReadOnly Property PlotArea As PlotArea

        ''' <summary>True draws the X axis vertically and the Y axis horizontally.</summary>
        Public Property Inverted As Boolean
            Get
                Return mInverted
            End Get
            Set(value As Boolean)
                mInverted = value
                Touch()
            End Set
        End Property
    End Class

    Public Class Legend
        Inherits ChartPart

        Private mVisible As Boolean

        Friend Sub New(chart As C1Chart)
            MyBase.New(chart)
        End Sub

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(value As Boolean)
                mVisible = value
                Touch()
            End Set
        End Property
    End Class

    Public Class Title
        Inherits ChartPart

        Private mText As String = String.Empty
        Private mVisible As Boolean

        Friend Sub New(chart As C1Chart)
            MyBase.New(chart)
        End Sub

        Public Property Text As String
            Get
                Return mText
            End Get
            Set(value As String)
                mText = If(value, String.Empty)
                Touch()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(value As Boolean)
                mVisible = value
                Touch()
            End Set
        End Property
    End Class

    Public Class ChartToolTip
        Public Property Enabled As Boolean
        ''' <summary>
        ''' In this stub, MouseMove, the default here, shows no tooltip because the chart acts only
        ''' on Click. C1Chart shows the tip while the pointer hovers.
        ''' </summary>
        Public Property SelectAction As SelectActionEnum = SelectActionEnum.MouseMove
        Public Property PlotElement As PlotElementEnum = PlotElementEnum.Series
    End Class

    Public Class AttachMethodData
        Public Property GroupIndex As Integer
        Public Property SeriesIndex As Integer
        Public Property PointIndex As Integer
    End Class

    ''' <summary>A text box on the chart, attached to a point of a series.</summary>
    Public Class Label
        Inherits ChartPart

        Private mText As String = String.Empty
        Private mVisible As Boolean = True

        Friend Sub New(chart As C1Chart)
            MyBase.New(chart)
            Style = New Style(chart)
        End Sub

        Public ReadOnly Property Style As Style
        Public ReadOnly Property AttachMethodData As New AttachMethodData
        Public Property AttachMethod As AttachMethodEnum
        ''' <summary>
        ''' This stub ignores Compass and always puts the label above its point. C1Chart places the
        ''' label by this compass direction.
        ''' </summary>
        Public Property Compass As LabelCompassEnum
        Public Property Connected As Boolean

        Public Property Text As String
            Get
                Return mText
            End Get
            Set(value As String)
                mText = If(value, String.Empty)
                Touch()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(value As Boolean)
                mVisible = value
                Touch()
            End Set
        End Property
    End Class

    Public Class LabelsCollection
        Inherits ChartPart
        Implements IEnumerable(Of Label)

        Private ReadOnly mList As New List(Of Label)

        Friend Sub New(chart As C1Chart)
            MyBase.New(chart)
        End Sub

        Public Function AddNewLabel() As Label
            Dim l As New Label(Chart)
            mList.Add(l)
            Touch()
            Return l
        End Function

        Public Sub Clear()
            mList.Clear()
            Touch()
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return mList.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of Label) Implements IEnumerable(Of Label).GetEnumerator
            Return mList.GetEnumerator
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mList.GetEnumerator
        End Function
    End Class

    ''' <summary>How labels avoid each other: SlideUp moves a label up until it overlaps no other;
    ''' Offset is the distance in pixels between a point and its label.</summary>
    Public Class AutoLabelArrangement
        ''' <summary>
        ''' This stub ignores these flags, and only Method and Offset decide where labels go. In
        ''' C1Chart the flags choose what the labels keep clear of, such as markers.
        ''' </summary>
        Public Property Options As AutoLabelArrangementOptions
        Public Property Method As AutoLabelArrangementMethodEnum
        Public Property Offset As Integer = 10
    End Class

    Public Class ChartLabels
        Friend Sub New(chart As C1Chart)
            LabelsCollection = New LabelsCollection(chart)
        End Sub

        Public ReadOnly Property LabelsCollection As LabelsCollection
        Public ReadOnly Property AutoArrangement As New AutoLabelArrangement
    End Class

End Namespace
