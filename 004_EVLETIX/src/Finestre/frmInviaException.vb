' Shows an exception report in a dialog and lets the user copy it to the clipboard or email it to
' a fixed support address. The constructor builds the report once; the copy and send buttons reuse
' that same text. A second send option also attaches the open project file, zipped into the temp
' folder, if the project check passes at load. Sending is asynchronous: the send handlers start
' the mail, and the completion handler reports the outcome and deletes the temporary zip.
Imports Landador
Imports Dratefen
Imports System.IO
Imports Landador.Extensions

Namespace Finestre
Public Class frmInviaException

    Private mErrorText As String = String.Empty
    ''' <summary>
    ''' Set when the form is constructed, so the report shows when the dialog was opened rather than
    ''' when the exception was raised.
    ''' </summary>
    Private mIstante As Date = Now
    Private mVersione As String = String.Empty

    Private Const EMAIL_TO As String = "support@vendor.example"

    ''' <summary>
    ''' SMTP settings applied to the mailer on every send.
    ''' </summary>
    Private mMailTo As String = EMAIL_TO
    Private mMailFrom As String = "device@vendor.example"
    Private mHost As String = "mail.vendor.example"
    Private mPort As Integer = 587
    Private mSslType As Landador.Mail.SslMode = Landador.Mail.SslMode.StartTls
    Private mUser As String = "deviceuser"
    Private mPassword As String = "<SMTP_PASSWORD>"

    ''' <summary>
    ''' Declared WithEvents so that mMailer_SendCompleted receives the result of SendMailAsync.
    ''' </summary>
    Private WithEvents mMailer As New Landador.Mail.MimeMailer


    Public Sub New(ByVal e As Exception)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

        If Configurazione.App.Build > 0 Then
            mVersione = " (Beta " & Configurazione.App.Build & ")"
        End If
        mVersione = Configurazione.App.VersioneFormattata & mVersione

        ' Each header line is label, tab, value and CRLF. The exception's full ToString follows
        ' after a blank line.
        mErrorText = Dratefen.Testi.TestiCommon.DataOra & ": " & vbTab & mIstante.ToLongDateString & " " & mIstante.ToLongTimeString & vbCrLf
        mErrorText &= Dratefen.Testi.TestiCommon.Applicazione & ": " & vbTab & Configurazione.App.Nome & vbCrLf
        mErrorText &= Landador.Testi.TestiComuni.Versione & ":     " & vbTab & mVersione & vbCrLf
        mErrorText &= "O.S.:         " & vbTab & Environment.OSVersion.VersionString & vbCrLf
        mErrorText &= Landador.Testi.TestiComuni.Errore & ":       " & vbTab & vbCrLf & vbCrLf
        mErrorText &= e.ToString

        Me.txtError.Text = mErrorText

    End Sub

    ''' <summary>
    ''' Returns False when no project file is open, when its size reaches the 10 MB limit (10 × 1024
    ''' × 1024 = 10,485,760 bytes), or when any step throws. A path whose file no longer exists has
    ''' size 0 and therefore passes.
    ''' </summary>
    Private Function isProjectOk() As Boolean
        Dim isOk As Boolean = False

        If modMain.FormMain.File.IsEmptyOrWhiteSpace Then
            Return isOk
        End If

        Try
            Dim projectFile As String = modMain.FormMain.File
            Dim projectDir As String = Path.GetDirectoryName(projectFile)
            Dim projectDirSize As Long = getFileSize(projectFile)

            isOk = (projectDirSize < 10 * 1024 * 1024)
        Catch ex As Exception
            isOk = False
        End Try

        Return isOk
    End Function

    Private Shared Function getDirectorySize(ByVal p As String) As Long
        Dim filenames As String() = Directory.GetFiles(p, "*.*")
        Dim totalSize As Long
        For Each name As String In filenames
            Dim info As New FileInfo(name)
            totalSize += info.Length
        Next name
        Return totalSize
    End Function

    ''' <summary>
    ''' Returns 0 instead of throwing when the file does not exist.
    ''' </summary>
    Private Shared Function getFileSize(ByVal filename As String) As Long
        Dim dimensioneFile As Long = 0
        If IO.File.Exists(filename) Then
            Dim fileInfo As FileInfo = New IO.FileInfo(filename)
            dimensioneFile += fileInfo.Length
        End If
        Return dimensioneFile
    End Function

    ''' <summary>
    ''' Shows the dialog modally. The Using block disposes the form once the user closes it.
    ''' </summary>
    Public Shared Sub GetFormInviaException(ByVal e As Exception)
        Using frm As New frmInviaException(e)
            frm.ShowDialog()
        End Using
    End Sub

    Private Sub frm_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Me.Icon = Res.CommonRes.IconEVLETIX
        ' The project check runs once at load, so a file that changes size later does not update
        ' the button.
        Me.btnSendProject.Enabled = isProjectOk()
    End Sub

    Private Sub btnCopy_Click(sender As System.Object, e As System.EventArgs) Handles btnCopy.Click
        My.Computer.Clipboard.SetText(mErrorText, TextDataFormat.UnicodeText)
    End Sub

    ''' <summary>
    ''' All three buttons are disabled before the asynchronous send starts, so a second send cannot
    ''' overlap it. The completion handler does not enable them again.
    ''' </summary>
    Private Sub btnSend_Click(sender As System.Object, e As System.EventArgs) Handles btnSend.Click
        btnSend.Enabled = False
        btnSendProject.Enabled = False
        btnCopy.Enabled = False
        sendEmail(mErrorText, projectFile:=False)
    End Sub

    Private Sub btnSendProject_Click(sender As System.Object, e As System.EventArgs) Handles btnSendProject.Click
        btnSend.Enabled = False
        btnSendProject.Enabled = False
        btnCopy.Enabled = False
        sendEmail(mErrorText, projectFile:=True)
    End Sub

    ''' <summary>
    ''' Zips the project file into the temp folder under the project's base name. For example, a
    ''' project named plant.prj becomes plant.zip. Returns an empty string on any failure, and
    ''' sendEmail then sends without an attachment.
    ''' </summary>
    Private Function getZippedFileName() As String

        Try
            Dim projectFile As String = modMain.FormMain.File

            Dim zipFilename As String = Path.GetFileNameWithoutExtension(projectFile) & ".zip"
            Dim projectDir As String = Path.GetDirectoryName(projectFile)
            ' GetTempPath returns a path ending in a separator, so plain concatenation forms a
            ' valid file path.
            Dim zipFileFullPath As String = Path.GetTempPath() + zipFilename
            ' First, delete any previous zip files
            If IO.File.Exists(zipFileFullPath) Then
                IO.File.Delete(zipFileFullPath)
            End If

            Using myStream As New FileStream(zipFileFullPath, FileMode.Create)

                Dim zip As New C1.C1Zip.C1ZipFile(myStream, True)

                zip.CompressionLevel = C1.C1Zip.CompressionLevelEnum.BestCompression
                zip.Entries.Add(projectFile)
                zip.Close()
                myStream.Close()
                myStream.Dispose()
            End Using

            Return zipFileFullPath
        Catch ex As Exception
            Return String.Empty
        End Try

    End Function

    Private Sub sendEmail(ByVal body As String, projectFile As Boolean)
        Dim appName As String = "Z-NET4 Trend Viewer"
        ' FormatWith applies only to the literal, and the localized exception label is prefixed
        ' afterwards, giving "label: name - version".
        appName = Dratefen.Testi.TestiCommon.Eccezione & ": {0} - {1}".FormatWith(appName, mVersione)
        Dim zippedProjectFile As String = String.Empty

        Dim msg As New Landador.Mail.MimeMailMessage
        With msg
            .From = New Landador.Mail.MimeMailAddress(mMailFrom)
            .To.Add(New Landador.Mail.MimeMailAddress(mMailTo))
            .Subject = appName
            .Body = body
            If projectFile Then
                zippedProjectFile = getZippedFileName()
                ' When zipping fails, the mail is still sent with only the text body.
                If (zippedProjectFile.IsNotEmptyOrWhiteSpace) Then
                    Dim att As Landador.Mail.MimeAttachment = New Landador.Mail.MimeAttachment(zippedProjectFile)
                    .Attachments.Add(att)
                End If
            End If
        End With

        With mMailer
            .Host = mHost
            .Port = mPort
            .User = mUser
            .Password = mPassword
            .SslType = mSslType
            .AuthenticationMode = Landador.Mail.AuthenticationType.Base64
            ' The call returns immediately. Success or failure arrives later in
            ' mMailer_SendCompleted.
            .SendMailAsync(msg)
        End With
    End Sub

    ''' <summary>
    ''' Reports a cancelled or failed send, adding the error message when there is one, or otherwise
    ''' confirms success. It then removes the temporary zip.
    ''' </summary>
    Private Sub mMailer_SendCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles mMailer.SendCompleted
        Dim text As String = String.Empty
        If e.Cancelled OrElse e.Error IsNot Nothing Then
            text = Dratefen.Testi.TestiCommon.EmailNonInviata
            If Not e.Error Is Nothing Then
                text &= vbNewLine & Landador.Testi.TestiComuni.Errore & ": {0}".FormatWith(e.Error.Message)
            End If
            MessageBox.Show(text, "Z-NET4 Trend Viewer", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            text = Dratefen.Testi.TestiCommon.EmailInviata
            MessageBox.Show(text, "Z-NET4 Trend Viewer", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        ' Rebuilds the zip path the same way getZippedFileName does, so the two must stay in step.
        ' Deletion is attempted even after a text-only send, and any error from it is ignored.
        If modMain.FormMain.File.IsNotEmptyOrWhiteSpace Then
            Dim projectFile As String = modMain.FormMain.File

            Dim zipFilename As String = Path.GetFileNameWithoutExtension(projectFile) & ".zip"
            Dim zipPath As String = Path.GetTempPath()
            Dim zipFileFullPath As String = zipPath + zipFilename

            If IO.File.Exists(zipFileFullPath) Then
                Try
                    IO.File.Delete(zipFileFullPath)
                Catch ex As Exception

                End Try
            End If
        End If
    End Sub

    Private Sub btnChiudi_Click(sender As System.Object, e As System.EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub

End Class
End Namespace
