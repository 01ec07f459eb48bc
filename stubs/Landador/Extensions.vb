' Stand-in for the maker's framework: extension methods on strings and controls (Landador.Extensions, Marcom.Extensions).
Imports System.Runtime.CompilerServices

Namespace Landador.Extensions

    Public Module StringExtensions

        ''' <summary>String.Format with this string as the format.</summary>
        <Extension()>
        Public Function FormatWith(ByVal format As String, ByVal ParamArray args() As Object) As String
            Return String.Format(format, args)
        End Function

        <Extension()>
        Public Function IsEmptyOrWhiteSpace(ByVal s As String) As Boolean
            Return String.IsNullOrWhiteSpace(s)
        End Function

        <Extension()>
        Public Function IsNotEmptyOrWhiteSpace(ByVal s As String) As Boolean
            Return Not String.IsNullOrWhiteSpace(s)
        End Function

        ''' <summary>The string without its last n characters (empty when shorter).</summary>
        <Extension()>
        Public Function RemoveRight(ByVal s As String, ByVal n As Integer) As String
            If s.Length <= n Then Return String.Empty
            Return s.Substring(0, s.Length - n)
        End Function

    End Module

    Public Module ControlExtensions

        ''' <summary>Sets the value, held inside the control's Minimum..Maximum.</summary>
        <Extension()>
        Public Sub SetValue(ByVal nud As NumericUpDown, ByVal value As Decimal)
            nud.Value = Math.Min(nud.Maximum, Math.Max(nud.Minimum, value))
        End Sub

    End Module

End Namespace

Namespace Marcom.Extensions

    Public Module StringExtensions

        <Extension()>
        Public Function FormatWith(ByVal format As String, ByVal ParamArray args() As Object) As String
            Return Landador.Extensions.StringExtensions.FormatWith(format, args)
        End Function

        <Extension()>
        Public Function IsNotEmptyOrWhiteSpace(ByVal s As String) As Boolean
            Return Landador.Extensions.StringExtensions.IsNotEmptyOrWhiteSpace(s)
        End Function

    End Module

End Namespace
