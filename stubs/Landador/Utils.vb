' Stand-in for the maker's framework: small utilities (Utils: converters, control lists, linear transformation, user rights).
Imports System.Text.RegularExpressions

Namespace Landador.Utils

    Public Class Converter

        Protected Sub New()
        End Sub

        Public Shared Function LoShort(ByVal value As Integer) As Short
            Return toShort(value And &HFFFF)
        End Function

        Public Shared Function HiShort(ByVal value As Integer) As Short
            Return toShort((value >> 16) And &HFFFF)
        End Function

        Public Shared Function LoByte(ByVal value As Short) As Byte
            Return CByte(value And &HFF)
        End Function

        Public Shared Function HiByte(ByVal value As Short) As Byte
            Return CByte((value >> 8) And &HFF)
        End Function

        Public Shared Function GetBit(ByVal value As Integer, ByVal bit As Integer) As Boolean
            Return ((value >> bit) And 1) = 1
        End Function

        ''' <summary>A readable text of any value: arrays and lists as {a, b, ...}, Nothing as "null".</summary>
        Public Shared Function AllToString(ByVal value As Object) As String
            If value Is Nothing Then Return "null"
            If TypeOf value Is String Then Return CStr(value)
            If TypeOf value Is IEnumerable Then
                Return "{" & String.Join(", ", DirectCast(value, IEnumerable).Cast(Of Object)().Select(Function(o) AllToString(o))) & "}"
            End If
            Return Convert.ToString(value)
        End Function

        Private Shared Function toShort(ByVal v As Integer) As Short
            If v > Short.MaxValue Then v -= &H10000
            Return CShort(v)
        End Function

    End Class

    Public Class UserUtils

        Protected Sub New()
        End Sub

        ''' <summary>Whether the program runs with administrator rights: on this machine it never does.</summary>
        Public Shared Function IsAdministrator() As Boolean
            Return False
        End Function

    End Class

    Public Class ControlUtils

        Protected Sub New()
        End Sub

        ''' <summary>
        ''' The controls of type T inside container (at any depth) named like first with its trailing
        ''' number replaced by 0, 1, 2...: first is item 0, the list stops at the first missing number.
        ''' </summary>
        Public Shared Function GetControlList(Of T As Control)(ByVal container As Control, ByVal first As T) As List(Of T)
            Dim prefix As String = Regex.Replace(first.Name, "\d+$", "")
            Dim found As New Dictionary(Of Integer, T)
            collect(container, prefix, found)
            Dim res As New List(Of T)
            Dim i As Integer = 0
            While found.ContainsKey(i)
                res.Add(found(i))
                i += 1
            End While
            Return res
        End Function

        Private Shared Sub collect(Of T As Control)(ByVal parent As Control, ByVal prefix As String, ByVal found As Dictionary(Of Integer, T))
            For Each c As Control In parent.Controls
                If TypeOf c Is T AndAlso c.Name.StartsWith(prefix) Then
                    Dim n As Integer
                    If Integer.TryParse(c.Name.Substring(prefix.Length), n) AndAlso Not found.ContainsKey(n) Then found(n) = DirectCast(c, T)
                End If
                collect(c, prefix, found)
            Next
        End Sub

        ''' <summary>Fills the combo with the items, shown by their Nome when they have one.</summary>
        Public Shared Sub LoadComboBox(ByVal cmb As ComboBox, ByVal items As IEnumerable)
            cmb.Items.Clear()
            For Each it In items
                If cmb.Items.Count = 0 AndAlso it IsNot Nothing AndAlso it.GetType().GetProperty("Nome") IsNot Nothing Then cmb.DisplayMember = "Nome"
                cmb.Items.Add(it)
            Next
        End Sub

    End Class

    ''' <summary>y = M * x + Q.</summary>
    Public Class LinearTransformation

        Public Sub New(ByVal q As Double, ByVal m As Double)
            Me.Q = q
            Me.M = m
        End Sub

        ''' <summary>The line through (x1, y1) and (x2, y2).</summary>
        Public Sub New(ByVal x1 As Double, ByVal x2 As Double, ByVal y1 As Double, ByVal y2 As Double)
            M = (y2 - y1) / (x2 - x1)
            Q = y1 - M * x1
        End Sub

        Public Property M As Double
        Public Property Q As Double

        Public Function F(ByVal x As Double) As Double
            Return M * x + Q
        End Function

    End Class

End Namespace

Namespace Marcom.Utils

    Public Module ControlListUtils

        Public Function GetControlList(Of T As Control)(ByVal container As Control, ByVal first As T) As List(Of T)
            Return Landador.Utils.ControlUtils.GetControlList(Of T)(container, first)
        End Function

    End Module

    Public Class Converter
        Inherits Landador.Utils.Converter

        Protected Sub New()
        End Sub
    End Class

    Public Class UserUtils
        Inherits Landador.Utils.UserUtils

        Protected Sub New()
        End Sub
    End Class

    Public Class LinearTransformation
        Inherits Landador.Utils.LinearTransformation

        Public Sub New(ByVal q As Double, ByVal m As Double)
            MyBase.New(q, m)
        End Sub

        Public Sub New(ByVal x1 As Double, ByVal x2 As Double, ByVal y1 As Double, ByVal y2 As Double)
            MyBase.New(x1, x2, y1, y2)
        End Sub
    End Class

End Namespace
