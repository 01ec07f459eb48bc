''' <summary>
''' Edits one note: built with a NotesRow it loads that note's time, code and description for
''' update; built without one it starts at the current time and adds a new note. OK stays enabled
''' only while the description is non-empty. On OK the day from one picker and the time of day from
''' the other are combined and passed to Progetto.AddNota or Progetto.UpdateNota.
''' </summary>
Public Class frmNote
  Dim mRow As dsDR.NotesRow = Nothing
  Dim mNuova As Boolean = True

  Private Sub frmLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
    Me.Icon = Res.CommonRes.IconDataRecorder
    If mNuova Then
      dtData.Value = Now
      dtOra.Value = Now
    Else
      dtData.Value = mRow.TimeStamp
      dtOra.Value = mRow.TimeStamp
      ' A null Code leaves the code box empty.
      If Not mRow.IsCodeNull Then txtCode.Text = mRow.Code
      txtDescription.Text = mRow.Description
    End If
    txtDescription.Select()
    enableOK()
  End Sub

  Public Sub New(ByVal row As dsDR.NotesRow)
    Me.New()
    mRow = row
    mNuova = False
  End Sub

  Public Sub New()
    InitializeComponent()
  End Sub


  Private Sub txtDescription_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDescription.TextChanged
    enableOK()
  End Sub

  Private Sub enableOK()
    btnOK.Enabled = txtDescription.Text.Length > 0
  End Sub

  Private Function getTimestamp() As DateTime
    ' Milliseconds are dropped, so a time taken from Now keeps only whole seconds.
    Dim ret As New DateTime(dtData.Value.Year, dtData.Value.Month, dtData.Value.Day, _
                            dtOra.Value.Hour, dtOra.Value.Minute, dtOra.Value.Second)
    Return ret
  End Function

  Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
    If mNuova Then
      Progetto.AddNota(getTimestamp, txtDescription.Text,txtCode.Text)
    Else
      ' The row's ID picks the note to update; an empty code box is passed as empty text.
      Progetto.UpdateNota(mRow.ID, getTimestamp, txtDescription.Text,txtCode.Text)
    End If

  End Sub
End Class
