''' <summary>
''' Edits the display settings of the Channel passed to the constructor. On load, the decimals combo
''' is filled with 0 to 5 and the channel's current decimals and pen color are shown; for BOOL
''' channels the combo is disabled and nothing is selected. OK writes the combo's index and the
''' chosen color back into that same channel object.
''' </summary>
Public Class frmEditProperties

    Private mCanale As Channel

    Public Sub New(ByVal canale As Channel)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        mCanale = canale

    End Sub
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        With mCanale
            .Decimals = cmbDecimals.SelectedIndex
            .PenColor = cpPenColor.Color
        End With
    End Sub

    Private Sub frmEditDecimals_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        For i As Integer = 0 To 5
            cmbDecimals.Items.Add(i)
        Next

        If mCanale.DataType = Modbus.TipoDiDati.BOOL Then
            cmbDecimals.Enabled = False
        Else
            cmbDecimals.SelectedIndex = mCanale.Decimals
        End If
        cpPenColor.Color = mCanale.PenColor

    End Sub
End Class
