''' <summary>
''' Prima cella di una riga della calibrazione: il nome del canale (Titolo).
''' </summary>
Public Class ctlCalibRiga
    Inherits UserControl

    ''' <summary>
    ''' Label that fills the whole cell and shows the channel name; it stays empty until code
    ''' outside the constructor sets its Text.
    ''' </summary>
    Friend WithEvents Titolo As Marcom.Controlli.LabelEx

    Public Sub New()
        Titolo = New Marcom.Controlli.LabelEx()
        With Titolo
            .Font = New Font("Tahoma", 9.75!, FontStyle.Bold)
            .Dock = DockStyle.Fill
            .Name = "Titolo"
            .Style.Border3DType = Marcom.Controlli.Border3DTypes.Etched
            .TextAlign = ContentAlignment.MiddleLeft
        End With
        Controls.Add(Titolo)
        ' Minimum and maximum both equal the size, so a layout panel cannot stretch or shrink the
        ' cell. The width of 205 matches ctlCalibIntestazione2, so the channel header and the rows
        ' below it stay aligned.
        MaximumSize = New Size(205, 25)
        MinimumSize = New Size(205, 25)
        Size = New Size(205, 25)
    End Sub
End Class

''' <summary>
''' Cella di una misura della calibrazione: valore letto (lblRow, il valore in Tag), valore
''' calibrato (lblCalib) ed errore (lblErr).
''' </summary>
Public Class ctlCalibRiga2
    Inherits UserControl

    Friend WithEvents lblRow As Marcom.Controlli.LabelEx
    Friend WithEvents lblCalib As Marcom.Controlli.LabelEx
    Friend WithEvents lblErr As Marcom.Controlli.LabelEx

    Public Sub New()
        ' The three 55-pixel labels sit at x = 0, 55 and 110 and together fill the 165-pixel width
        ' exactly (3 × 55 = 165).
        lblRow = cella("lblRow", 0)
        lblCalib = cella("lblCalib", 55)
        lblErr = cella("lblErr", 110)
        MaximumSize = New Size(165, 25)
        MinimumSize = New Size(165, 25)
        Size = New Size(165, 25)
    End Sub

    ''' <summary>
    ''' Creates one label at horizontal offset x with a fixed 55 × 25 size and adds it to this
    ''' control. It returns the label so the constructor can keep it in the matching field.
    ''' </summary>
    Private Function cella(ByVal nome As String, ByVal x As Integer) As Marcom.Controlli.LabelEx
        Dim l As New Marcom.Controlli.LabelEx()
        With l
            .Font = New Font("Tahoma", 9.75!, FontStyle.Regular)
            .Location = New Point(x, 0)
            .Size = New Size(55, 25)
            .Name = nome
            .Style.Border3DType = Marcom.Controlli.Border3DTypes.Etched
            .TextAlign = ContentAlignment.MiddleRight
        End With
        Controls.Add(l)
        Return l
    End Function
End Class

''' <summary>
''' Intestazione della colonna dei canali nella calibrazione.
''' </summary>
Public Class ctlCalibIntestazione2
    Inherits UserControl

    Friend WithEvents Titolo As Marcom.Controlli.LabelEx

    Public Sub New()
        Titolo = New Marcom.Controlli.LabelEx()
        With Titolo
            .Font = New Font("Tahoma", 12.0!, FontStyle.Bold)
            .Dock = DockStyle.Fill
            .Name = "Titolo"
            .Style.Border3DType = Marcom.Controlli.Border3DTypes.Etched
            ' The header text comes from the localized resources, not from a literal string.
            .Text = Risorse.Testi.Canale
            .TextAlign = ContentAlignment.MiddleCenter
        End With
        Controls.Add(Titolo)
        ' The width of 205 matches the ctlCalibRiga cells below it. The height is fixed at 75 by
        ' setting minimum, maximum and size together.
        MaximumSize = New Size(205, 75)
        MinimumSize = New Size(205, 75)
        Size = New Size(205, 75)
    End Sub
End Class
