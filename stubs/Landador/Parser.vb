' Stand-in for the maker's framework: the formula evaluator of calculated channels (Parser.Evaluator) and its math functions.
Imports System.Globalization
Imports System.Reflection

Namespace Landador.Parser

    ''' <summary>A formula that cannot be read or computed.</summary>
    Public Class ParserException
        Inherits Exception

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

    ''' <summary>
    ''' Reads and computes formulas such as <c>(T1 + T2) / 2</c>, <c>Sqrt(P1) * 3.5E-2</c>,
    ''' <c>D1 AND NOT D2</c> or <c>TSat(P1, "R134a")</c>.
    ''' Operators, lowest first: OR XOR; AND; NOT; = &lt;&gt; &lt; &gt; &lt;= &gt;=; + -; * /; unary -; ^.
    ''' Numbers use '.' as decimal point; text literals are in double quotes. A name followed by '('
    ''' is a function of one of the objects given to AddFunctions (public methods, any case); any other
    ''' name is a variable whose value the resolver gives (Nothing: unknown name). Logical results are
    ''' 1 (true) or 0 (false); any value other than 0 counts as true.
    ''' </summary>
    Public Class Evaluator

        Private ReadOnly mResolver As Func(Of String, Object)
        Private ReadOnly mFunctions As New List(Of Object)

        Public Sub New(ByVal resolver As Func(Of String, Object))
            mResolver = resolver
        End Sub

        ''' <summary>The message of the last formula IsValid refused.</summary>
        Public ReadOnly Property ErrorString As String = String.Empty

        ''' <summary>Makes the public methods of obj callable from formulas.</summary>
        Public Sub AddFunctions(ByVal obj As Object)
            If obj IsNot Nothing Then mFunctions.Add(obj)
        End Sub

        ''' <summary>
        ''' True when the formula is well formed, each name is a known variable and each function
        ''' exists with that number of arguments. Functions are not called.
        ''' </summary>
        Public Function IsValid(ByVal expression As String) As Boolean
            Try
                Dim n = New Reader(expression, Me).Read()
                n.Check(Me)
                _ErrorString = String.Empty
                Return True
            Catch ex As ParserException
                _ErrorString = ex.Message
                Return False
            End Try
        End Function

        ''' <summary>Computes the formula; throws ParserException for a formula it cannot read or compute.</summary>
        Public Function Evaluate(ByVal expression As String) As Double
            Dim v = New Reader(expression, Me).Read().Value(Me)
            If TypeOf v Is String Then Throw New ParserException("The result is text, not a number.")
            Return CDbl(v)
        End Function

        Friend Function Variable(ByVal name As String) As Object
            Dim v = If(mResolver Is Nothing, Nothing, mResolver(name))
            If v Is Nothing Then Throw New ParserException("Unknown name: " & name)
            If TypeOf v Is Boolean Then Return If(CBool(v), 1.0, 0.0)
            If TypeOf v Is String Then Return v
            Try
                Return Convert.ToDouble(v, CultureInfo.InvariantCulture)
            Catch ex As Exception
                Throw New ParserException("The value of " & name & " is not a number.")
            End Try
        End Function

        Friend Function FindFunction(ByVal name As String, ByVal argc As Integer, ByRef target As Object) As MethodInfo
            Dim nameFound As Boolean = False
            For Each o In mFunctions
                For Each m In o.GetType().GetMethods(BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.Static)
                    If Not String.Equals(m.Name, name, StringComparison.OrdinalIgnoreCase) OrElse m.IsSpecialName OrElse m.DeclaringType Is GetType(Object) Then Continue For
                    nameFound = True
                    If m.GetParameters().Length = argc Then target = o : Return m
                Next
            Next
            If nameFound Then Throw New ParserException("Wrong number of arguments for " & name & ".")
            Throw New ParserException("Unknown function: " & name)
        End Function

        ' ---- syntax tree ----

        Private MustInherit Class Node
            Public MustOverride Function Value(ByVal ev As Evaluator) As Object
            Public MustOverride Sub Check(ByVal ev As Evaluator)

            Protected Shared Function Num(ByVal v As Object) As Double
                If TypeOf v Is String Then Throw New ParserException("Text cannot be used in a calculation: """ & CStr(v) & """")
                Return CDbl(v)
            End Function
        End Class

        Private Class Literal
            Inherits Node
            Private ReadOnly mValue As Object
            Public Sub New(ByVal v As Object)
                mValue = v
            End Sub
            Public Overrides Function Value(ByVal ev As Evaluator) As Object
                Return mValue
            End Function
            Public Overrides Sub Check(ByVal ev As Evaluator)
            End Sub
        End Class

        Private Class VariableNode
            Inherits Node
            Private ReadOnly mName As String
            Public Sub New(ByVal name As String)
                mName = name
            End Sub
            Public Overrides Function Value(ByVal ev As Evaluator) As Object
                Return ev.Variable(mName)
            End Function
            Public Overrides Sub Check(ByVal ev As Evaluator)
                ev.Variable(mName)
            End Sub
        End Class

        Private Class CallNode
            Inherits Node
            Private ReadOnly mName As String
            Private ReadOnly mArgs As List(Of Node)
            Public Sub New(ByVal name As String, ByVal args As List(Of Node))
                mName = name
                mArgs = args
            End Sub
            Public Overrides Function Value(ByVal ev As Evaluator) As Object
                Dim target As Object = Nothing
                Dim m = ev.FindFunction(mName, mArgs.Count, target)
                Dim ps = m.GetParameters()
                Dim vals(mArgs.Count - 1) As Object
                For i = 0 To mArgs.Count - 1
                    Dim v = mArgs(i).Value(ev)
                    Dim pt = ps(i).ParameterType
                    If pt Is GetType(String) Then
                        vals(i) = Convert.ToString(v, CultureInfo.InvariantCulture)
                    ElseIf pt Is GetType(Boolean) Then
                        vals(i) = (Num(v) <> 0)
                    ElseIf pt Is GetType(Object) Then
                        vals(i) = v
                    Else
                        vals(i) = Convert.ChangeType(Num(v), pt, CultureInfo.InvariantCulture)
                    End If
                Next
                Dim res As Object
                Try
                    res = m.Invoke(If(m.IsStatic, Nothing, target), vals)
                Catch ex As TargetInvocationException
                    Throw New ParserException(mName & ": " & ex.InnerException.Message)
                End Try
                If TypeOf res Is Boolean Then Return If(CBool(res), 1.0, 0.0)
                If TypeOf res Is String Then Return res
                Return Convert.ToDouble(res, CultureInfo.InvariantCulture)
            End Function
            Public Overrides Sub Check(ByVal ev As Evaluator)
                ev.FindFunction(mName, mArgs.Count, Nothing)
                For Each a In mArgs
                    a.Check(ev)
                Next
            End Sub
        End Class

        Private Class UnaryNode
            Inherits Node
            Private ReadOnly mOp As String
            Private ReadOnly mArg As Node
            Public Sub New(ByVal op As String, ByVal arg As Node)
                mOp = op
                mArg = arg
            End Sub
            Public Overrides Function Value(ByVal ev As Evaluator) As Object
                Dim v = Num(mArg.Value(ev))
                If mOp = "-" Then Return -v
                If mOp = "+" Then Return v
                Return If(v = 0, 1.0, 0.0) ' NOT
            End Function
            Public Overrides Sub Check(ByVal ev As Evaluator)
                mArg.Check(ev)
            End Sub
        End Class

        Private Class BinaryNode
            Inherits Node
            Private ReadOnly mOp As String
            Private ReadOnly mLeft, mRight As Node
            Public Sub New(ByVal op As String, ByVal left As Node, ByVal right As Node)
                mOp = op
                mLeft = left
                mRight = right
            End Sub
            Public Overrides Function Value(ByVal ev As Evaluator) As Object
                Dim a = Num(mLeft.Value(ev)), b = Num(mRight.Value(ev))
                Select Case mOp
                    Case "+" : Return a + b
                    Case "-" : Return a - b
                    Case "*" : Return a * b
                    Case "/" : Return a / b
                    Case "^" : Return Math.Pow(a, b)
                    Case "=" : Return bool(a = b)
                    Case "<>" : Return bool(a <> b)
                    Case "<" : Return bool(a < b)
                    Case ">" : Return bool(a > b)
                    Case "<=" : Return bool(a <= b)
                    Case ">=" : Return bool(a >= b)
                    Case "AND" : Return bool(a <> 0 AndAlso b <> 0)
                    Case "OR" : Return bool(a <> 0 OrElse b <> 0)
                    Case Else : Return bool((a <> 0) Xor (b <> 0)) ' XOR
                End Select
            End Function
            Private Shared Function bool(ByVal b As Boolean) As Double
                Return If(b, 1.0, 0.0)
            End Function
            Public Overrides Sub Check(ByVal ev As Evaluator)
                mLeft.Check(ev)
                mRight.Check(ev)
            End Sub
        End Class

        ' ---- reader (recursive descent) ----

        Private Class Reader
            Private ReadOnly mText As String
            Private mPos As Integer
            Private mTok As String          ' current token text (operators upper case)
            Private mKind As Char           ' N number, S string, I identifier, O operator, E end

            Public Sub New(ByVal text As String, ByVal ev As Evaluator)
                mText = If(text, String.Empty)
                Advance()
            End Sub

            Public Function Read() As Node
                If mKind = "E"c Then Throw New ParserException("The formula is empty.")
                Dim n = ReadOr()
                If mKind <> "E"c Then Throw New ParserException("Unexpected '" & mTok & "' at position " & (mPos - mTok.Length + 1) & ".")
                Return n
            End Function

            Private Function IsOp(ParamArray ops() As String) As Boolean
                Return mKind = "O"c AndAlso ops.Contains(mTok)
            End Function

            Private Function ReadOr() As Node
                Dim n = ReadAnd()
                While IsOp("OR", "XOR")
                    Dim op = mTok : Advance()
                    n = New BinaryNode(op, n, ReadAnd())
                End While
                Return n
            End Function

            Private Function ReadAnd() As Node
                Dim n = ReadNot()
                While IsOp("AND")
                    Advance()
                    n = New BinaryNode("AND", n, ReadNot())
                End While
                Return n
            End Function

            Private Function ReadNot() As Node
                If IsOp("NOT") Then
                    Advance()
                    Return New UnaryNode("NOT", ReadNot())
                End If
                Return ReadCompare()
            End Function

            Private Function ReadCompare() As Node
                Dim n = ReadSum()
                While IsOp("=", "<>", "<", ">", "<=", ">=")
                    Dim op = mTok : Advance()
                    n = New BinaryNode(op, n, ReadSum())
                End While
                Return n
            End Function

            Private Function ReadSum() As Node
                Dim n = ReadProduct()
                While IsOp("+", "-")
                    Dim op = mTok : Advance()
                    n = New BinaryNode(op, n, ReadProduct())
                End While
                Return n
            End Function

            Private Function ReadProduct() As Node
                Dim n = ReadUnary()
                While IsOp("*", "/")
                    Dim op = mTok : Advance()
                    n = New BinaryNode(op, n, ReadUnary())
                End While
                Return n
            End Function

            Private Function ReadUnary() As Node
                If IsOp("-", "+") Then
                    Dim op = mTok : Advance()
                    Return New UnaryNode(op, ReadUnary())
                End If
                Return ReadPower()
            End Function

            Private Function ReadPower() As Node
                Dim n = ReadPrimary()
                If IsOp("^") Then
                    Advance()
                    Return New BinaryNode("^", n, ReadUnary()) ' right-associative
                End If
                Return n
            End Function

            Private Function ReadPrimary() As Node
                Select Case mKind
                    Case "N"c
                        Dim v = Double.Parse(mTok, NumberStyles.Float, CultureInfo.InvariantCulture)
                        Advance()
                        Return New Literal(v)
                    Case "S"c
                        Dim s = mTok
                        Advance()
                        Return New Literal(s)
                    Case "I"c
                        Dim name = mTok
                        Advance()
                        If Not IsOp("(") Then Return New VariableNode(name)
                        Advance()
                        Dim args As New List(Of Node)
                        If Not IsOp(")") Then
                            Do
                                args.Add(ReadOr())
                                If Not IsOp(",") Then Exit Do
                                Advance()
                            Loop
                        End If
                        Expect(")")
                        Return New CallNode(name, args)
                    Case "O"c
                        If mTok = "(" Then
                            Advance()
                            Dim n = ReadOr()
                            Expect(")")
                            Return n
                        End If
                        Throw New ParserException("Unexpected '" & mTok & "' at position " & (mPos - mTok.Length + 1) & ".")
                    Case Else
                        Throw New ParserException("The formula ends too early.")
                End Select
            End Function

            Private Sub Expect(ByVal tok As String)
                If Not IsOp(tok) Then Throw New ParserException("'" & tok & "' expected at position " & (mPos - If(mTok, "").Length + 1) & ".")
                Advance()
            End Sub

            Private Shared ReadOnly NumberRx As New Text.RegularExpressions.Regex("\G\d+(\.\d*)?([eE][-+]?\d+)?|\G\.\d+([eE][-+]?\d+)?")

            Private Sub Advance()
                While mPos < mText.Length AndAlso Char.IsWhiteSpace(mText(mPos))
                    mPos += 1
                End While
                If mPos >= mText.Length Then mKind = "E"c : mTok = "" : Return
                Dim c = mText(mPos)
                Dim m = NumberRx.Match(mText, mPos)
                If m.Success AndAlso (m.Index + m.Length >= mText.Length OrElse Not isWordChar(mText(m.Index + m.Length))) Then
                    mKind = "N"c : mTok = m.Value : mPos += m.Length : Return
                End If
                If isWordChar(c) Then
                    Dim start = mPos
                    While mPos < mText.Length AndAlso isWordChar(mText(mPos))
                        mPos += 1
                    End While
                    mTok = mText.Substring(start, mPos - start)
                    Select Case mTok.ToUpperInvariant()
                        Case "AND", "OR", "XOR", "NOT" : mKind = "O"c : mTok = mTok.ToUpperInvariant()
                        Case Else : mKind = "I"c
                    End Select
                    Return
                End If
                If c = """"c Then
                    Dim close = mText.IndexOf(""""c, mPos + 1)
                    If close < 0 Then Throw New ParserException("Text not closed by '""'.")
                    mKind = "S"c : mTok = mText.Substring(mPos + 1, close - mPos - 1) : mPos = close + 1
                    Return
                End If
                For Each op In {"<=", ">=", "<>"}
                    If String.CompareOrdinal(mText, mPos, op, 0, 2) = 0 Then mKind = "O"c : mTok = op : mPos += 2 : Return
                Next
                If "+-*/^()=<>,".IndexOf(c) >= 0 Then mKind = "O"c : mTok = c : mPos += 1 : Return
                Throw New ParserException("Character not allowed: '" & c & "' at position " & (mPos + 1) & ".")
            End Sub

            Private Shared Function isWordChar(ByVal c As Char) As Boolean
                Return Char.IsLetterOrDigit(c) OrElse c = "_"c
            End Function
        End Class

    End Class

End Namespace

Namespace Landador.Parser.Functions

    ''' <summary>The math functions offered to formulas (angles in radians; Log is base 10, Ln natural).</summary>
    Public Class MathFunctions

        Public Shared ReadOnly Property [Default] As New MathFunctions

        Public Function Sin(ByVal x As Double) As Double
            Return Math.Sin(x)
        End Function

        Public Function Cos(ByVal x As Double) As Double
            Return Math.Cos(x)
        End Function

        Public Function Tan(ByVal x As Double) As Double
            Return Math.Tan(x)
        End Function

        Public Function Exp(ByVal x As Double) As Double
            Return Math.Exp(x)
        End Function

        Public Function Ln(ByVal x As Double) As Double
            Return Math.Log(x)
        End Function

        Public Function Log(ByVal x As Double) As Double
            Return Math.Log10(x)
        End Function

        Public Function Sqrt(ByVal x As Double) As Double
            Return Math.Sqrt(x)
        End Function

        ''' <summary>Integer part (towards minus infinity, as VB's Int).</summary>
        Public Function Int(ByVal x As Double) As Double
            Return Math.Floor(x)
        End Function

        Public Function Sgn(ByVal x As Double) As Double
            Return Math.Sign(x)
        End Function

    End Class

End Namespace
