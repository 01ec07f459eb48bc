' Maps calibration tags from a file onto data-recorder channel rows. On load, the grid lists one
' channel per row, and column 1 offers the file's tag names as a lookup. On OK, each row that has
' a chosen tag copies that tag's M, Q and date into the channel row, and also its name when the
' overwrite box is checked. The rows are changed in place in the list the caller passed.
Imports EVLETIX.DataRec.DataRecDS
Imports EVLETIX.Calib

Friend Class frmImportCalib

    Private mCanali As New List(Of ChannelsRow)
    Private mFileTags As FileTags


    Public Sub New(ByVal canali As List(Of ChannelsRow), ByVal fileTags As FileTags)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        mCanali = canali
        mFileTags = fileTags
    End Sub

    Private Sub frmLoad(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Icon = Res.CommonRes.IconDataRecorder

        With grd
            ' Row 0 is the header, so channel i sits at grid row i + 1; for example, 3 channels
            ' give 4 rows.
            .Rows.Count = mCanali.Count + 1
            For i As Integer = 0 To mCanali.Count - 1
                .SetData(i + 1, 0, mCanali(i).Name)
            Next
            Dim d As New Dictionary(Of String, String)
            For i As Integer = 0 To mFileTags.Tags.Count - 1
                ' Each name is both key and shown value, so a repeated tag name makes Add throw.
                d.Add(mFileTags.Tags(i).Name, mFileTags.Tags(i).Name)
            Next
            .Cols(1).DataMap = d
        End With

        btnOK.Enabled = True

    End Sub
    Private Sub btnAnnulla_Click(sender As Object, e As EventArgs) Handles btnAnnulla.Click
        Me.Close()
    End Sub
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        With grd
            Dim Tag As Object
            For i As Integer = 0 To mCanali.Count - 1
                Tag = .GetData(i + 1, 1)
                If Tag IsNot Nothing Then
                    Dim t As Calib.Tag = mFileTags.GetTagFromName(Tag.ToString)
                    With mCanali(i)
                        If chkSovrascriviTag.Checked = True Then
                            .Tag = t.Name
                        End If
                        .CalibM = t.M
                        .CalibQ = t.Q
                        .DataCalibrazione = t.Data
                    End With

                End If
            Next
        End With
    End Sub
End Class
