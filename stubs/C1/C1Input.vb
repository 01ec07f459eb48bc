' Stand-in for ComponentOne's C1.Win.C1Input: the numeric edit box over a WinForms TextBox.
Imports System.ComponentModel
Imports System.Globalization

Namespace C1.Win.C1Input

    <Flags> Public Enum FormatInfoInheritFlags
        None = 0
    End Enum

    <Flags> Public Enum MaskInfoInheritFlags
        None = 0
    End Enum

    <Flags> Public Enum ParseInfoInheritFlags
        None = 0
    End Enum

    <Flags> Public Enum PostValidationInheritFlags
        None = 0
    End Enum

    <Flags> Public Enum PreValidationInheritFlags
        None = 0
    End Enum

    <Flags> Public Enum NumberStyleFlags
        None = 0
    End Enum

    <Flags> Public Enum RegexOptionFlags
        None = 0
    End Enum

    Public Enum PostValidationTypeEnum
        ValuesAndIntervals = 0
    End Enum

    Public Enum PreValidationTypeEnum
        ExactList = 0
    End Enum

    Public Enum ShowLiteralsEnum
        DisplayOnly = 0
    End Enum

    Public Class FormatInfo
        Public Property Inherit As FormatInfoInheritFlags
    End Class

    Public Class ErrorInfo
        Public Property BeepOnError As Boolean
        Public Property ErrorMessage As String
        Public Property ErrorMessageCaption As String
        Public Property ShowErrorMessage As Boolean = True
    End Class

    Public Class MaskInfo
        Public Property AutoTabWhenFilled As Boolean
        Public Property CopyWithLiterals As Boolean
        Public Property Inherit As MaskInfoInheritFlags
        Public Property PromptChar As Char = "_"c
        Public Property ShowLiterals As ShowLiteralsEnum
        Public Property StoredEmptyChar As Char = " "c
    End Class

    Public Class ParseInfo
        Public Property Inherit As ParseInfoInheritFlags
        Public Property NumberStyle As NumberStyleFlags
    End Class

    Public Class PostValidation
        Public Property Inherit As PostValidationInheritFlags
        Public Property Validation As PostValidationTypeEnum
    End Class

    Public Class PreValidation
        Public Property Inherit As PreValidationInheritFlags
        Public Property ItemSeparator As String = "|"
        Public Property PatternString As String = String.Empty
        Public Property RegexOptions As RegexOptionFlags
        Public Property Validation As PreValidationTypeEnum
    End Class

    Public Class UIStrings
        Public Property Content As String()
    End Class

    ''' <summary>Settings of the drop-down calculator (stored; the stand-in shows no calculator).</summary>
    Public Class CalculatorSettings
        Public Property AccessibleDescription As String
        Public Property AccessibleName As String
        Public Property BackgroundImage As Image
        Public Property BackgroundImageLayout As ImageLayout
        Public Property ButtonFlatStyle As FlatStyle
        Public Property DisplayFormat As String
        Public Property Font As Font
        Public Property FormatOnClose As Boolean
        Public Property RightToLeft As RightToLeft
        Public Property StoredFormat As String
        Public ReadOnly Property UIStrings As New UIStrings
    End Class

    ''' <summary>
    ''' Numeric edit box: Value holds a Double; the text is parsed with the current culture when
    ''' the user leaves the box or presses Enter, and ValueChanged is raised when the value changes.
    ''' Text that is not a number reverts to the last value. With DropDownFormClassName set, a
    ''' drop-down button at the right opens that form for this box.
    ''' </summary>
    Public Class C1NumericEdit
        Inherits TextBox
        Implements ISupportInitialize

        Private mValue As Object = 0.0R
        Private mDropDownFormClassName As String
        Private WithEvents mDropDown As New Button With {.Dock = DockStyle.Right, .Width = 16, .Visible = False, .TabStop = False}

        Public Event ValueChanged As EventHandler

        Public Sub New()
            TextAlign = HorizontalAlignment.Right
            MyBase.Text = FormatValue(mValue)
            Controls.Add(mDropDown)
        End Sub

        ''' <summary>
        ''' Apart from the Calculator settings, these setting objects are only stored and nothing in
        ''' this stub reads them. No display or edit format, mask, pre- or post-validation or error
        ''' message is applied, whereas the C1Input editors apply all of them.
        ''' </summary>
        Public ReadOnly Property Calculator As New CalculatorSettings
        Public ReadOnly Property DisplayFormat As New FormatInfo
        Public ReadOnly Property EditFormat As New FormatInfo
        Public ReadOnly Property ErrorInfo As New ErrorInfo
        Public ReadOnly Property MaskInfo As New MaskInfo
        Public ReadOnly Property ParseInfo As New ParseInfo
        Public ReadOnly Property PostValidation As New PostValidation
        Public ReadOnly Property PreValidation As New PreValidation
        ''' <summary>Full name of the drop-down form's class, a Form whose constructor takes the box.</summary>
        Public Property DropDownFormClassName As String
            Get
                Return mDropDownFormClassName
            End Get
            Set(value As String)
                mDropDownFormClassName = value
                mDropDown.Visible = Not String.IsNullOrEmpty(value)
                ' The button lies over the right end of the box: the text starts at the left.
                If mDropDown.Visible Then TextAlign = HorizontalAlignment.Left
            End Set
        End Property

        ''' <summary>Opens the drop-down form, found by its class name in the loaded assemblies.</summary>
        Private Sub mDropDown_Click(sender As Object, e As EventArgs) Handles mDropDown.Click
            Dim t As Type = AppDomain.CurrentDomain.GetAssemblies().Select(Function(a) a.GetType(mDropDownFormClassName)).FirstOrDefault(Function(x) x IsNot Nothing)
            If t Is Nothing Then Return
            CType(Activator.CreateInstance(t, Me), Form).Show(FindForm())
        End Sub

        Private Sub mDropDown_Paint(sender As Object, e As PaintEventArgs) Handles mDropDown.Paint
            ControlPaint.DrawComboButton(e.Graphics, mDropDown.ClientRectangle, ButtonState.Normal)
        End Sub

        Public Property ImagePadding As Padding

        <Bindable(True), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property Value As Object
            Get
                Return mValue
            End Get
            Set(value As Object)
                Dim d As Double = If(value Is Nothing OrElse TypeOf value Is DBNull, 0.0R, Convert.ToDouble(value, CultureInfo.CurrentCulture))
                Dim changed As Boolean = Not d.Equals(mValue)
                mValue = d
                MyBase.Text = FormatValue(d)
                If changed Then OnValueChanged(EventArgs.Empty)
            End Set
        End Property

        Protected Overridable Sub OnValueChanged(e As EventArgs)
            RaiseEvent ValueChanged(Me, e)
        End Sub

        Private Shared Function FormatValue(v As Object) As String
            Return Convert.ToDouble(v).ToString(CultureInfo.CurrentCulture)
        End Function

        Private Sub CommitText()
            Dim d As Double
            If Double.TryParse(MyBase.Text, NumberStyles.Float Or NumberStyles.AllowThousands, CultureInfo.CurrentCulture, d) Then
                Value = d
            Else
                MyBase.Text = FormatValue(mValue)
            End If
        End Sub

        Protected Overrides Sub OnValidating(e As CancelEventArgs)
            CommitText()
            MyBase.OnValidating(e)
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            If e.KeyCode = Keys.Enter Then CommitText()
            MyBase.OnKeyDown(e)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
