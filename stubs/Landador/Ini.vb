' Stand-in for the maker's framework: INI files ([Section] and key=value lines) read, changed and written.
Imports System.IO

Namespace Landador.Configurazione

    ''' <summary>
    ''' An INI document held in memory. Keys are read and written in the current section (Sezione);
    ''' section and key names compare without case. A missing file reads as empty.
    ''' </summary>
    Public Class INI

        Private ReadOnly mSezioni As New List(Of KeyValuePair(Of String, List(Of String())))
        Private mFile As String
        Private mSezione As String = String.Empty

        Public Sub New()
        End Sub

        Public Sub New(ByVal file As String)
            mFile = file
        End Sub

        Public Property Sezione As String
            Get
                Return mSezione
            End Get
            Set(ByVal value As String)
                mSezione = If(value, String.Empty)
            End Set
        End Property

        Public Sub LoadFile()
            LoadFile(mFile)
        End Sub

        Public Sub LoadFile(ByVal file As String)
            mFile = file
            If Not String.IsNullOrEmpty(file) AndAlso IO.File.Exists(file) Then
                Contents = IO.File.ReadAllText(file)
            Else
                Contents = String.Empty
            End If
        End Sub

        Public Sub SaveFile()
            SaveFile(mFile)
        End Sub

        Public Sub SaveFile(ByVal file As String)
            mFile = file
            IO.File.WriteAllText(file, Contents)
        End Sub

        ''' <summary>The whole document as text; setting it parses the text.</summary>
        Public Property Contents As String
            Get
                Dim sb As New System.Text.StringBuilder
                For Each s In mSezioni
                    If s.Key.Length > 0 OrElse sb.Length > 0 Then sb.Append("[").Append(s.Key).Append("]").AppendLine()
                    For Each kv In s.Value
                        sb.Append(kv(0)).Append("=").Append(kv(1)).AppendLine()
                    Next
                    sb.AppendLine()
                Next
                Return sb.ToString()
            End Get
            Set(ByVal value As String)
                mSezioni.Clear()
                Dim current As List(Of String()) = Nothing
                For Each raw In If(value, String.Empty).Split({vbCrLf, vbLf, vbCr}, StringSplitOptions.None)
                    Dim line = raw.Trim()
                    If line.Length = 0 OrElse line.StartsWith(";") OrElse line.StartsWith("#") Then Continue For
                    If line.StartsWith("[") AndAlso line.EndsWith("]") Then
                        current = trovaSezione(line.Substring(1, line.Length - 2).Trim(), True)
                    Else
                        Dim i = line.IndexOf("="c)
                        If i <= 0 Then Continue For
                        If current Is Nothing Then current = trovaSezione(String.Empty, True)
                        current.Add({line.Substring(0, i).Trim(), line.Substring(i + 1).Trim()})
                    End If
                Next
            End Set
        End Property

        Private Function trovaSezione(ByVal nome As String, ByVal crea As Boolean) As List(Of String())
            For Each s In mSezioni
                If String.Equals(s.Key, nome, StringComparison.OrdinalIgnoreCase) Then Return s.Value
            Next
            If Not crea Then Return Nothing
            Dim l As New List(Of String())
            mSezioni.Add(New KeyValuePair(Of String, List(Of String()))(nome, l))
            Return l
        End Function

        Private Function trova(ByVal sez As String, ByVal chiave As String) As String()
            Dim s = trovaSezione(sez, False)
            If s Is Nothing Then Return Nothing
            Return s.FirstOrDefault(Function(kv) String.Equals(kv(0), chiave, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Function LeggiChiave(ByVal chiave As String, ByVal predefinito As String) As String
            Dim kv = trova(mSezione, chiave)
            Return If(kv Is Nothing, predefinito, kv(1))
        End Function

        ''' <summary>A missing key, or one whose value is not a whole number, gives the default.</summary>
        Public Function LeggiChiave(ByVal chiave As String, ByVal predefinito As Integer) As Integer
            Dim v As Integer
            If Integer.TryParse(LeggiChiave(chiave, String.Empty), v) Then Return v
            Return predefinito
        End Function

        Public Sub ScriviChiave(ByVal chiave As String, ByVal valore As String)
            Dim kv = trova(mSezione, chiave)
            If kv Is Nothing Then
                trovaSezione(mSezione, True).Add({chiave, If(valore, String.Empty)})
            Else
                kv(1) = If(valore, String.Empty)
            End If
        End Sub

        Public Sub ScriviChiave(ByVal chiave As String, ByVal valore As Integer)
            ScriviChiave(chiave, valore.ToString(Globalization.CultureInfo.InvariantCulture))
        End Sub

        Public Function NomiChiavi(ByVal sez As String) As String()
            Dim s = trovaSezione(sez, False)
            If s Is Nothing Then Return New String() {}
            Return s.Select(Function(kv) kv(0)).ToArray()
        End Function

        Public Sub CancellaChiave(ByVal sez As String, ByVal chiave As String)
            Dim s = trovaSezione(sez, False)
            If s IsNot Nothing Then s.RemoveAll(Function(kv) String.Equals(kv(0), chiave, StringComparison.OrdinalIgnoreCase))
        End Sub

    End Class

End Namespace
