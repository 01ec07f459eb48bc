' Stand-in for the maker's framework: controls derived from the WinForms ones (Controlli), with the properties the programs set.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Text.RegularExpressions

Namespace Landador.Controlli

    ''' <summary>Direction of a panel's background gradient.</summary>
    Public Enum BlendStyle
        Horizontal
        Vertical
        ForwardDiagonal
        UpDiagonal
        ShortDiagonal
        FromBottomRight
        FromCenterHorizontal
        LeftRight
    End Enum

    ''' <summary>3D border kinds (values as System.Windows.Forms.Border3DStyle; None draws no border).</summary>
    Public Enum Border3DTypes
        None = 0
        RaisedOuter = 1
        SunkenOuter = 2
        RaisedInner = 4
        Raised = 5
        Etched = 6
        SunkenInner = 8
        Bump = 9
        Sunken = 10
        Flat = 16394
    End Enum

    ''' <summary>The gradient of a panel's background.</summary>
    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class BlendInfo
        Private ReadOnly mOwner As Control
        Private mEnabled As Boolean
        Private mStyle As BlendStyle
        Private mStartColor As Color = SystemColors.Control
        Private mFinishColor As Color = SystemColors.ControlDark

        Friend Sub New(ByVal owner As Control)
            mOwner = owner
        End Sub

        Public Property Enabled As Boolean
            Get
                Return mEnabled
            End Get
            Set(ByVal value As Boolean)
                mEnabled = value : mOwner.Invalidate()
            End Set
        End Property

        Public Property Style As BlendStyle
            Get
                Return mStyle
            End Get
            Set(ByVal value As BlendStyle)
                mStyle = value : mOwner.Invalidate()
            End Set
        End Property

        Public Property StartColor As Color
            Get
                Return mStartColor
            End Get
            Set(ByVal value As Color)
                mStartColor = value : mOwner.Invalidate()
            End Set
        End Property

        Public Property FinishColor As Color
            Get
                Return mFinishColor
            End Get
            Set(ByVal value As Color)
                mFinishColor = value : mOwner.Invalidate()
            End Set
        End Property

        ''' <summary>Fills the rectangle with the gradient.</summary>
        Friend Sub Paint(ByVal g As Graphics, ByVal r As Rectangle)
            If r.Width <= 0 OrElse r.Height <= 0 Then Return
            Dim mode As LinearGradientMode
            Dim c1 = mStartColor, c2 = mFinishColor
            Select Case mStyle
                Case BlendStyle.Vertical : mode = LinearGradientMode.Vertical
                Case BlendStyle.ForwardDiagonal, BlendStyle.ShortDiagonal : mode = LinearGradientMode.ForwardDiagonal
                Case BlendStyle.UpDiagonal : mode = LinearGradientMode.BackwardDiagonal
                Case BlendStyle.FromBottomRight : mode = LinearGradientMode.ForwardDiagonal : c1 = mFinishColor : c2 = mStartColor
                Case Else : mode = LinearGradientMode.Horizontal
            End Select
            Using br As New LinearGradientBrush(r, c1, c2, mode)
                If mStyle = BlendStyle.FromCenterHorizontal Then br.SetBlendTriangularShape(0.5F)
                g.FillRectangle(br, r)
            End Using
        End Sub
    End Class

    ''' <summary>The look of a PanelEx or LabelEx: gradient background and 3D border.</summary>
    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class PanelStyle
        Private ReadOnly mOwner As Control
        Private mBorder As Border3DTypes

        Friend Sub New(ByVal owner As Control)
            mOwner = owner
            Blend = New BlendInfo(owner)
        End Sub

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Blend As BlendInfo

        Public Property Border3DType As Border3DTypes
            Get
                Return mBorder
            End Get
            Set(ByVal value As Border3DTypes)
                mBorder = value : mOwner.Invalidate()
            End Set
        End Property

        Friend Sub PaintBorder(ByVal g As Graphics, ByVal r As Rectangle)
            If mBorder <> Border3DTypes.None Then ControlPaint.DrawBorder3D(g, r, CType(mBorder, Border3DStyle))
        End Sub
    End Class

    Public Class PanelEx
        Inherits Panel

        Public Sub New()
            Style = New PanelStyle(Me)
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
        End Sub

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Style As PanelStyle

        Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
            If Style.Blend.Enabled Then
                Style.Blend.Paint(e.Graphics, ClientRectangle)
            Else
                MyBase.OnPaintBackground(e)
            End If
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Style.PaintBorder(e.Graphics, ClientRectangle)
        End Sub
    End Class

    Public Class LabelEx
        Inherits Label

        Public Sub New()
            Style = New PanelStyle(Me)
        End Sub

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Style As PanelStyle

        Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
            If Style.Blend.Enabled Then
                Style.Blend.Paint(e.Graphics, ClientRectangle)
            Else
                MyBase.OnPaintBackground(e)
            End If
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Style.PaintBorder(e.Graphics, ClientRectangle)
        End Sub
    End Class

    Public Class GroupBoxEx
        Inherits Marcom.Controlli.GroupBoxEx
    End Class

    Public Class CollapsibleSplitter
        Inherits Marcom.Controlli.CollapsibleSplitter
    End Class

    Public Enum VisualStyles
        Mozilla
        XP
        Win9x
        DoubleDots
        Lines
    End Enum

    ''' <summary>
    ''' A ListView whose column headers are drawn on HeaderBackColor (when OwnerDraw is on), and whose
    ''' items sort by the number they show first (the order the code renumbers, then calls Sort for).
    ''' </summary>
    Public Class ListViewEx
        Inherits ListView

        Private mHeaderBackColor As Color = SystemColors.Control

        Public Sub New()
            ListViewItemSorter = New NumberOrder()
        End Sub

        Private Class NumberOrder
            Implements IComparer

            Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
                Return Val(CType(x, ListViewItem).Text).CompareTo(Val(CType(y, ListViewItem).Text))
            End Function
        End Class

        Public Property HeaderBackColor As Color
            Get
                Return mHeaderBackColor
            End Get
            Set(ByVal value As Color)
                mHeaderBackColor = value : Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnDrawColumnHeader(ByVal e As DrawListViewColumnHeaderEventArgs)
            Using br As New SolidBrush(mHeaderBackColor)
                e.Graphics.FillRectangle(br, e.Bounds)
            End Using
            ControlPaint.DrawBorder3D(e.Graphics, e.Bounds, Border3DStyle.Etched)
            TextRenderer.DrawText(e.Graphics, e.Header.Text, Font, e.Bounds, ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left Or TextFormatFlags.EndEllipsis)
            MyBase.OnDrawColumnHeader(e)
        End Sub

        Protected Overrides Sub OnDrawItem(ByVal e As DrawListViewItemEventArgs)
            e.DrawDefault = True
            MyBase.OnDrawItem(e)
        End Sub

        Protected Overrides Sub OnDrawSubItem(ByVal e As DrawListViewSubItemEventArgs)
            e.DrawDefault = True
            MyBase.OnDrawSubItem(e)
        End Sub
    End Class

    ''' <summary>A TabControl with the framework's look settings (kept; WinForms draws the tabs).</summary>
    Public Class TabControlEx
        Inherits TabControl

        Public Property Bevel As Boolean
        Public Property SelectedTabColor As Color = SystemColors.Highlight
    End Class

    ''' <summary>
    ''' A TextBox checked against a regular expression (Pattern) and, when MinValue/MaxValue are set,
    ''' against a numeric range. GetErrorMessage tells what is wrong, after RegExMsgType.
    ''' </summary>
    Public Class RegExTextBox2
        Inherits TextBox

        Public Property Pattern As String = String.Empty
        Public Property RegExMsgType As RegularExpressions.RegExp.Patterns
        Public Property RegExType As RegularExpressions.RegExp.Patterns
        Public Property MinValue As String = String.Empty
        Public Property MaxValue As String = String.Empty

        Private ReadOnly Property PatternOK As Boolean
            Get
                Return String.IsNullOrEmpty(Pattern) OrElse Regex.IsMatch(Text, Pattern)
            End Get
        End Property

        Private ReadOnly Property RangeOK As Boolean
            Get
                Dim v As Double
                If String.IsNullOrEmpty(MinValue) AndAlso String.IsNullOrEmpty(MaxValue) Then Return True
                If Not Double.TryParse(Text, v) Then Return False
                Dim lim As Double
                If Not String.IsNullOrEmpty(MinValue) AndAlso Double.TryParse(MinValue, lim) AndAlso v < lim Then Return False
                If Not String.IsNullOrEmpty(MaxValue) AndAlso Double.TryParse(MaxValue, lim) AndAlso v > lim Then Return False
                Return True
            End Get
        End Property

        <Browsable(False)>
        Public ReadOnly Property IsValid As Boolean
            Get
                Return PatternOK AndAlso RangeOK
            End Get
        End Property

        Public Function GetErrorMessage() As String
            If IsValid Then Return String.Empty
            If PatternOK Then Return RegularExpressions.RegExp.RangeMessage(MinValue, MaxValue)
            Return RegularExpressions.RegExp.Message(RegExMsgType)
        End Function
    End Class

    ''' <summary>A button that shows a colour and lets the user pick another.</summary>
    Public Class ColorPicker
        Inherits Button

        Public Enum ColorPickerAppearance
            Color
            Text
        End Enum

        Private mColor As Color = Color.Black

        Public Property Appearance As ColorPickerAppearance
        Public Property TextDisplayed As Boolean = True

        Public Property Color As Color
            Get
                Return mColor
            End Get
            Set(ByVal value As Color)
                mColor = value : Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            MyBase.OnClick(e)
            Using dlg As New ColorDialog With {.Color = mColor}
                If dlg.ShowDialog(FindForm()) = DialogResult.OK Then Color = dlg.Color
            End Using
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim r = ClientRectangle
            r.Inflate(-4, -4)
            If TextDisplayed Then r.Width = Math.Min(r.Width, r.Height)
            Using br As New SolidBrush(mColor)
                e.Graphics.FillRectangle(br, r)
            End Using
            e.Graphics.DrawRectangle(Pens.Black, r)
            If TextDisplayed Then TextRenderer.DrawText(e.Graphics, mColor.Name, Font, New Point(r.Right + 4, r.Top), ForeColor)
        End Sub
    End Class

    Public Enum BrowseFlags
        BIF_RETURNONLYFSDIRS = 1
        BIF_DONTGOBELOWDOMAIN = 2
        BIF_NEWDIALOGSTYLE = &H40
    End Enum

    ''' <summary>A folder chooser component (its settings are kept; the program opens no chooser with it).</summary>
    Public Class ShellFolderBrowser
        Inherits Component

        Public Property BrowseFlags As BrowseFlags
        Public Property Title As String
    End Class

End Namespace

Namespace Landador.Controlli.Renderer

    Public Class Utils

        Protected Sub New()
        End Sub

        Public Enum RendererType
            Office2010
            TreeView
            System
        End Enum

        ''' <summary>Sets how every ToolStrip of the program is drawn.</summary>
        Public Shared Sub SetManagerRenderer(ByVal type As RendererType)
            Select Case type
                Case RendererType.System
                    ToolStripManager.RenderMode = ToolStripManagerRenderMode.System
                Case Else
                    ToolStripManager.Renderer = New ToolStripProfessionalRenderer(New ProfessionalColorTable With {.UseSystemColors = (type = RendererType.TreeView)})
            End Select
        End Sub

    End Class

End Namespace

Namespace Landador.RegularExpressions

    Public Class RegExp

        Protected Sub New()
        End Sub

        ''' <summary>Kinds of input a RegExTextBox2 expects (used for its error message).</summary>
        Public Enum Patterns
            Alfanumerico
            I_0_32_CHAR
            NomeFileWin
            REAL_NUMBER
            numDecimalNumber
        End Enum

        Private Shared Function t(ByVal it As String, ByVal en As String) As String
            Return If(Globalization.CultureInfo.CurrentUICulture.TwoLetterISOLanguageName = "it", it, en)
        End Function

        Friend Shared Function Message(ByVal p As Patterns) As String
            Select Case p
                Case Patterns.Alfanumerico : Return t("Sono ammessi solo lettere, cifre e '_'.", "Only letters, digits and '_' are allowed.")
                Case Patterns.I_0_32_CHAR : Return t("Da 1 a 32 caratteri: lettere, cifre e '_'.", "1 to 32 characters: letters, digits and '_'.")
                Case Patterns.NomeFileWin : Return t("Nome di file non valido.", "Invalid file name.")
                Case Else : Return t("Numero non valido.", "Invalid number.")
            End Select
        End Function

        Friend Shared Function RangeMessage(ByVal min As String, ByVal max As String) As String
            Return t("Il valore deve essere compreso tra ", "The value must be between ") & min & t(" e ", " and ") & max & "."
        End Function

    End Class

End Namespace

Namespace Marcom.RegularExpressions

    Public Class RegExp
        Inherits Landador.RegularExpressions.RegExp

        Protected Sub New()
        End Sub

        Public Shadows Enum Patterns
            Alfanumerico
            I_0_32_CHAR
            NomeFileWin
            REAL_NUMBER
            numDecimalNumber
        End Enum

    End Class

End Namespace

Namespace Marcom.Controlli

    ''' <summary>The Marcom name of Landador.Controlli.BlendStyle; its values convert to it.</summary>
    Public Structure BlendStyle
        Private ReadOnly mValue As Landador.Controlli.BlendStyle

        Private Sub New(ByVal v As Landador.Controlli.BlendStyle)
            mValue = v
        End Sub

        Public Shared ReadOnly Horizontal As New BlendStyle(Landador.Controlli.BlendStyle.Horizontal)
        Public Shared ReadOnly Vertical As New BlendStyle(Landador.Controlli.BlendStyle.Vertical)
        Public Shared ReadOnly FromCenterHorizontal As New BlendStyle(Landador.Controlli.BlendStyle.FromCenterHorizontal)

        Public Shared Widening Operator CType(ByVal s As BlendStyle) As Landador.Controlli.BlendStyle
            Return s.mValue
        End Operator
    End Structure

    Public Enum Border3DTypes
        None = 0
        RaisedOuter = 1
        SunkenOuter = 2
        RaisedInner = 4
        Raised = 5
        Etched = 6
        SunkenInner = 8
        Bump = 9
        Sunken = 10
        Flat = 16394
    End Enum

    Public Class PanelEx
        Inherits Landador.Controlli.PanelEx
    End Class

    Public Class LabelEx
        Inherits Landador.Controlli.LabelEx
    End Class

    Public Class RegExTextBox2
        Inherits Landador.Controlli.RegExTextBox2
    End Class

    ''' <summary>A GroupBox whose frame is drawn in BorderColor.</summary>
    Public Class GroupBoxEx
        Inherits GroupBox

        Private mBorderColor As Color = SystemColors.ControlDark

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
        End Sub

        Public Property BorderColor As Color
            Get
                Return mBorderColor
            End Get
            Set(ByVal value As Color)
                mBorderColor = value : Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim ts = TextRenderer.MeasureText(e.Graphics, Text, Font)
            Dim top = ts.Height \ 2
            Using br As New SolidBrush(BackColor)
                e.Graphics.FillRectangle(br, ClientRectangle)
            End Using
            Using p As New Pen(mBorderColor)
                e.Graphics.DrawRectangle(p, 0, top, Width - 1, Height - top - 1)
            End Using
            If Text.Length > 0 Then
                Dim tr As New Rectangle(6, 0, ts.Width + 2, ts.Height)
                Using br As New SolidBrush(BackColor)
                    e.Graphics.FillRectangle(br, tr)
                End Using
                TextRenderer.DrawText(e.Graphics, Text, Font, tr, ForeColor)
            End If
        End Sub
    End Class

    ''' <summary>
    ''' A Splitter that, when clicked without being dragged, hides ControlToHide (collapse) or shows
    ''' it again (expand).
    ''' </summary>
    Public Class CollapsibleSplitter
        Inherits Splitter

        Private mDownPos As Integer

        Public Property AnimationDelay As Integer
        Public Property AnimationStep As Integer
        Public Property BorderStyle3D As Border3DStyle = Border3DStyle.Flat
        Public Property ControlToHide As Control
        Public Property ExpandParentForm As Boolean
        Public Property UseAnimations As Boolean
        Public Property VisualStyle As Landador.Controlli.VisualStyles

        <Browsable(False)>
        Public ReadOnly Property IsCollapsed As Boolean
            Get
                Return ControlToHide IsNot Nothing AndAlso Not ControlToHide.Visible
            End Get
        End Property

        Public Sub ToggleState()
            If ControlToHide Is Nothing Then Return
            ControlToHide.Visible = Not ControlToHide.Visible
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            mDownPos = If(Dock = DockStyle.Left OrElse Dock = DockStyle.Right, Left, Top)
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            Dim pos = If(Dock = DockStyle.Left OrElse Dock = DockStyle.Right, Left, Top)
            If pos = mDownPos AndAlso e.Button = MouseButtons.Left Then ToggleState()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim r = ClientRectangle
            ControlPaint.DrawBorder3D(e.Graphics, r, BorderStyle3D)
            ' the grip: a row of dots in the middle
            Dim horizontal = (Dock = DockStyle.Top OrElse Dock = DockStyle.Bottom)
            Dim len = Math.Min(60, If(horizontal, r.Width, r.Height))
            For i = 0 To len - 1 Step 3
                Dim x = If(horizontal, r.X + (r.Width - len) \ 2 + i, r.X + r.Width \ 2)
                Dim y = If(horizontal, r.Y + r.Height \ 2, r.Y + (r.Height - len) \ 2 + i)
                e.Graphics.FillRectangle(SystemBrushes.ControlDarkDark, x, y, 1, 1)
            Next
        End Sub
    End Class

End Namespace
