' A dialog that creates a note or edits an existing one. The parameterless constructor means a new
' note, defaulted to the current date and time. The row constructor switches to edit mode, and
' Load then copies the row's values into the controls. OK is enabled only while the description is
' non-empty. It sends the combined date and time to the project's AddNota, or to UpdateNota with
' the row's ID.
Option Strict On
Option Explicit On

Public Class frmNote

#Region " Variabili e Costanti "
  ''' <summary>
  ''' Nothing for a new note; read only when mNuova is False.
  ''' </summary>
  Private mRow As dsDR.NotesRow = Nothing
  Private mNuova As Boolean = True
#End Region

#Region " Helper "

  Private Sub frmLoad(ByVal sender As System.Object, _
                      ByVal e As System.EventArgs) Handles MyBase.Load
    Me.Icon = Res.CommonRes.IconDataRecorder


    If mNuova = True Then
      Me.dtData.Value = Now
      Me.dtOra.Value = Now
    Else ' se non è nuova visualizzo i valori che trovo
      ' Both pickers receive the full timestamp; getTimestamp later takes only the date from one
      ' and the time from the other.
      Me.dtData.Value = mRow.TimeStamp
      Me.dtOra.Value = mRow.TimeStamp
      If mRow.IsCodeNull = False Then
        Me.txtCode.Text = mRow.Code
      End If
      Me.txtDescription.Text = mRow.Description
    End If

    ' faccio focus nella descrizione
    Me.txtDescription.Select()
    ' Needed for a new note, where the description stays empty and TextChanged never fires.
    enableOK()
  End Sub


#End Region


#Region " Costruttore "
  Public Sub New(ByVal row As dsDR.NotesRow)
    ' Chaining runs InitializeComponent before the row and edit mode are stored.
    Me.New()
    mRow = row
    mNuova = False
  End Sub
  Public Sub New()
    InitializeComponent()
  End Sub

#End Region

#Region " Codice Form "

  Private Sub txtDescription_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDescription.TextChanged
    enableOK()
  End Sub

  Private Sub enableOK()
    Me.btnOK.Enabled = Me.txtDescription.Text.Length > 0
  End Sub

  ' restituisce il valore della data/ora impostata
  Private Function getTimestamp() As DateTime
    ' Seconds are kept but milliseconds are dropped: for example, date 5 March plus time
    ' 14:30:12.750 gives 5 March 14:30:12.
    Dim value As New DateTime(Me.dtData.Value.Year, Me.dtData.Value.Month, Me.dtData.Value.Day, Me.dtOra.Value.Hour, Me.dtOra.Value.Minute, Me.dtOra.Value.Second)
    Return value
  End Function

  Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
    If mNuova = True Then
      modMainDR.Progetto.AddNota(Me.getTimestamp(), Me.txtDescription.Text, Me.txtCode.Text)
    Else
      modMainDR.Progetto.UpdateNota(mRow.ID, Me.getTimestamp(), Me.txtDescription.Text, Me.txtCode.Text)
    End If
  End Sub
#End Region

End Class
