Namespace Finestre

''' <summary>
''' Tastierino numerico a discesa dei campi numerici dei canali (nominato da
''' DropDownFormClassName dei C1NumericEdit): i tasti scrivono nel campo a cui è aperto.
''' </summary>
Public Class KeyPadDropDown
    Inherits Form

    Private mCampo As C1.Win.C1Input.C1NumericEdit

    Public Sub New(ByVal campo As C1.Win.C1Input.C1NumericEdit)
        mCampo = campo
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        ShowInTaskbar = False
        StartPosition = FormStartPosition.Manual
        ' The keys form a grid of four columns of 40x32. Key i goes to column i Mod 4 and row i \
        ' 4, so OK at index 13 lands in row 3, column 1, and is widened to cover columns 1 and 2.
        ClientSize = New Size(4 * 40, 4 * 32)
        ' The separator key follows the current culture, as Double.TryParse in tasto_Click does.
        Dim tasti() As String = {"7", "8", "9", "C", "4", "5", "6", "-", "1", "2", "3", Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator, "0", "OK"}
        For i As Integer = 0 To tasti.Length - 1
            Dim b As New Button With {.Text = tasti(i), .Size = New Size(40, 32), .Location = New Point((i Mod 4) * 40, (i \ 4) * 32)}
            If tasti(i) = "OK" Then b.Width = 80
            AddHandler b.Click, AddressOf tasto_Click
            Controls.Add(b)
        Next
        ' Opens just below the field in screen coordinates; the Manual start position keeps this
        ' Location.
        If campo IsNot Nothing Then Location = campo.PointToScreen(New Point(0, campo.Height))
    End Sub

    Private Sub tasto_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim t As String = CType(sender, Button).Text
        Select Case t
            Case "OK"
                Dim v As Double
                ' Text that does not parse leaves Value unchanged, but the pad still closes.
                If Double.TryParse(mCampo.Text, v) Then mCampo.Value = v
                Close()
            Case "C"
                mCampo.Text = String.Empty
            Case "-"
                ' Toggles a leading minus sign on the text being typed.
                mCampo.Text = If(mCampo.Text.StartsWith("-"), mCampo.Text.Substring(1), "-" & mCampo.Text)
            Case Else
                mCampo.Text &= t
        End Select
    End Sub
End Class

End Namespace
