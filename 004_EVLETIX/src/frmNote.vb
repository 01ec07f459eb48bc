' Dialog that creates a new note or edits an existing one through a SQLite connection. The
' connection-only constructor leaves it in new-note mode; the row constructor calls it, then
' stores the row and switches to edit mode before Load runs. Load fills the controls from the row
' or the current time. OK builds one timestamp from the two pickers and sends it, with the
' description and code, to Funzioni.AddNota or Funzioni.UpdateNota.
Imports System.Data.SQLite

Public Class frmNote

  ''' <summary>
  ''' Stays Nothing in new-note mode; only the row constructor sets it, together with mNuova =
  ''' False.
  ''' </summary>
  Private mRow As dsDR.NotesRow = Nothing
  Private mNuova As Boolean = True

  Private mConn As SQLiteConnection

  Private Sub frmLoad(sender As Object, e As EventArgs) Handles MyBase.Load
    Icon = Res.CommonRes.IconDataRecorder

    If mNuova Then
      dtData.Value = Now
      dtOra.Value = Now
    Else
      dtData.Value = mRow.TimeStamp
      dtOra.Value = mRow.TimeStamp
      ' Code can be null in the row, so it is checked before it is read; a null code leaves the
      ' box empty.
      If Not mRow.IsCodeNull Then txtCode.Text = mRow.Code
      txtDescription.Text = mRow.Description
    End If
    txtDescription.Select()
    enableOK()
  End Sub

  Public Sub New(conn As SQLiteConnection, row As dsDR.NotesRow)
    Me.New(conn)
    mRow = row
    mNuova = False
  End Sub

  Public Sub New(conn As SQLiteConnection)

    ' Chiamata richiesta da Progettazione Windows Form.
    InitializeComponent()

    mConn = conn
    ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

  End Sub

  Private Sub txtDescription_TextChanged(sender As Object, e As EventArgs) Handles txtDescription.TextChanged
    enableOK()
  End Sub

  Private Sub enableOK()
    ' Only an empty string disables OK; a description of spaces alone still enables it.
    btnOK.Enabled = (txtDescription.Text.Length > 0)
  End Sub

  Private Function getTimestamp() As Date
    ' Takes the date from dtData and the time from dtOra, dropping fractions of a second:
    ' 14:30:15.7 on dtOra gives 14:30:15 on dtData's day.
    Dim dt As New Date(dtData.Value.Year,
                       dtData.Value.Month,
                       dtData.Value.Day,
                       dtOra.Value.Hour,
                       dtOra.Value.Minute,
                       dtOra.Value.Second)
    Return dt
  End Function

  Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
    ' The code text is passed even when empty; in edit mode the row's ID picks the note to change.
    If mNuova Then
      Funzioni.AddNota(mConn,
                       getTimestamp(),
                       txtDescription.Text,
                       txtCode.Text)
    Else
      Funzioni.UpdateNota(mConn,
                          mRow.ID,
                          getTimestamp(),
                          txtDescription.Text,
                          txtCode.Text)
    End If
  End Sub
End Class
