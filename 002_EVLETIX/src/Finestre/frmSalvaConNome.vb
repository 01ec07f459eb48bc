' A dialog that asks for a new name in the project's folder and exposes it through FileName after
' OK. On each text change, the text box's own validity drives the error provider. The folder is
' also rescanned for files with the project extension. OK is enabled only when the name is valid
' and matches none of those files' base names. F1 and the help button both open the help topic
' named by the form's Tag.
Namespace Finestre
Public Class frmSalvaConNome
  Private mLog As Landador.McLog.Log
  Private mEP As New ErrorProvider(Me)
  Private mFileName As String = String.Empty

#Region " Helper "
  Private Sub frm_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
    If e.KeyCode = Keys.F1 Then
      Config.HTMLHelp.VisualizzaTopic(Me.Tag.ToString, Nothing)
    End If
  End Sub

  ' 20130912
  Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
    Config.HTMLHelp.VisualizzaTopic(Me.Tag.ToString, Nothing)
  End Sub

#End Region

  Public Sub New(ByVal nomeIniziale As String)
    InitializeComponent()

    txtNomeProgetto.Text = nomeIniziale
  End Sub

  ''' <summary>
  ''' Stays empty unless OK was pressed; then it holds the bare name, without folder or extension.
  ''' </summary>
  Public ReadOnly Property FileName() As String
    Get
      Return mFileName
    End Get
  End Property

  ''' <summary>
  ''' Runs on every keystroke, so the folder listing is re-read each time rather than cached.
  ''' </summary>
  Private Sub validazione(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNomeProgetto.TextChanged
    If TypeOf sender Is Landador.Controlli.RegExTextBox2 Then
      Dim ctl As Landador.Controlli.RegExTextBox2 = CType(sender, Landador.Controlli.RegExTextBox2)
      If ctl.IsValid Then
        mEP.SetError(ctl, String.Empty)
      Else
        mEP.SetError(ctl, ctl.GetErrorMessage)
      End If
    End If

    Dim files As New List(Of String)
    files.AddRange(System.IO.Directory.GetFiles(modMainDR.Progetto.DR.Folder, "*" & Res.CommonRes.EVLETIX_EXT_DR))

    ' A wildcard search can also return names whose extension only begins with the suffix, so only
    ' exact endings are kept; walking backwards keeps indices valid during RemoveAt.
    For i As Integer = files.Count - 1 To 0 Step -1
      If files(i).EndsWith(Res.CommonRes.EVLETIX_EXT_DR) = False Then
        files.RemoveAt(i)
      End If
    Next

    ' 20121001
    Dim nome As String
    Dim exists As Boolean = False
    For i As Integer = 0 To files.Count - 1
      nome = System.IO.Path.GetFileNameWithoutExtension(files(i))
      ' Case is ignored, so typing "prova" is rejected when "Prova" already exists with the
      ' project extension.
      If String.Equals(nome, txtNomeProgetto.Text, StringComparison.OrdinalIgnoreCase) Then
        exists = True
        Exit For
      End If
    Next

    btnOK.Enabled = (txtNomeProgetto.IsValid AndAlso exists = False)
  End Sub

  Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
    ' Setting DialogResult closes the modal dialog and reports OK to the caller.
    mFileName = txtNomeProgetto.Text
    Me.DialogResult = Windows.Forms.DialogResult.OK
  End Sub

  Private Sub frm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
    Me.Icon = Res.CommonRes.IconDataRecorder
  End Sub

End Class
End Namespace
