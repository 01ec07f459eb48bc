' Shows an unhandled exception's details in a dialog and lets the user copy them or email them to
' support, optionally with the recorder's folder zipped as an attachment. The constructor builds
' the report text once. Load enables the project button only when a project exists and its folder
' is small enough. Either send button zips if asked, then starts an asynchronous SMTP send. The
' completion handler reports the outcome and deletes the temporary zip, rebuilding its path the
' same way the zipping code does.
Imports System.ComponentModel
Imports Marcom
Imports Marcom.Configurazione
Imports Marcom.Extensions
Imports Marcom.Mail
Imports System.IO
Imports System.Net.Mail
Imports System.Windows.Forms
Imports C1.C1Zip

Namespace Finestre
Public Class frmInviaException

    Private mErrorText As String = String.Empty
    ''' <summary>
    ''' Set by the field initializer before the constructor body runs, so the report shows when the
    ''' dialog was created, not when the exception was thrown.
    ''' </summary>
    Private mIstante As DateTime = Now
    Private mVersione As String = String.Empty

    ''' <summary>
    ''' Delivery and SMTP settings used by sendEmail, with explicit SSL on port 587.
    ''' </summary>
    Private mMailTo As String = "supporto@support.example"
    Private mMailFrom As String = "device@support.example"
    Private mHost As String = "mail.support.example"
    Private mPort As Integer = 587
    Private mSslType As SslMode = SslMode.Explicit
    Private mUser As String = "<SMTP_USER>"
    Private mPassword As String = "<SMTP_PASSWORD>"

    Public Sub New(ByVal e As Exception)
        InitializeComponent()
        ' versione
        If App.Build > 0 Then
            ' A build number above zero marks a beta; for example, build 3 gives a version such as
            ' "1.2.0 (Beta 3)".
            mVersione = " (Beta " & App.Build & ")"
        End If
        mVersione = App.VersioneFormattata & mVersione

        ' creo il corpo dell'email
        mErrorText = Dratefen.Testi.TestiCommon.DataOra & ": " & vbTab & mIstante.ToLongDateString & " " & mIstante.ToLongTimeString & vbNewLine &
                     Dratefen.Testi.TestiCommon.Applicazione & ": " & vbTab & App.Nome & vbNewLine &
                     Marcom.Testi.TestiComuni.Versione & ":     " & vbTab & mVersione & vbNewLine &
                     "O.S.:         " & vbTab & Environment.OSVersion.VersionString & vbNewLine &
                     Marcom.Testi.TestiComuni.Errore & ":       " & vbTab & vbNewLine & vbNewLine & e.ToString

        txtError.Text = mErrorText
    End Sub


    ''' <summary>
    ''' Returns False when there is no project, when its folder is 10485760 bytes (10 MiB) or
    ''' larger, or when reading the folder throws, for example because the directory does not exist.
    ''' </summary>
    Private Function isProjectOk() As Boolean
        If Progetto Is Nothing Then
            Return False
        Else
            Try
                Dim recorder = Progetto.DR
                Dim percorso As String = System.IO.Path.GetDirectoryName(recorder.File)
                Dim len As Long = getDirectorySize(percorso)
                Return len < 10485760L
            Catch ex As Exception
                Return False
            End Try
        End If
    End Function

    Private Shared Function getDirectorySize(p As String) As Long
        ' Files in the folder and in all its subfolders are counted, as the zip includes them.
        Dim strFiles As String() = System.IO.Directory.GetFiles(p, "*.*", SearchOption.AllDirectories)
        Dim lngSize As Long
        For Each strItem As String In strFiles
            Dim finfo As New System.IO.FileInfo(strItem)
            lngSize += finfo.Length
        Next
        Return lngSize
    End Function

    Public Shared Sub GetFormInviaException(ByVal e As Exception)
        ' The dialog is modal and is disposed as soon as the user closes it.
        Using f As New frmInviaException(e)
            f.ShowDialog()
        End Using
    End Sub

    Private Sub frm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Icon = Res.CommonRes.IconEVLETIX
        btnSendProject.Enabled = isProjectOk()
    End Sub

    Private Sub btnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy.Click
        My.Computer.Clipboard.SetText(mErrorText, TextDataFormat.UnicodeText)
    End Sub

    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        ' All three buttons are disabled so only one send can happen per dialog; no code in this
        ' form enables them again.
        btnSend.Enabled = False
        btnSendProject.Enabled = False
        btnCopy.Enabled = False
        sendEmail(mErrorText, False)
    End Sub

    Private Sub btnSendProject_Click(sender As Object, e As EventArgs) Handles btnSendProject.Click
        btnSend.Enabled = False
        btnSendProject.Enabled = False
        btnCopy.Enabled = False
        sendEmail(mErrorText, True)
    End Sub

    ''' <summary>
    ''' Writes the zip to the temp folder under the recorder's file name plus ".zip".
    ''' mMailer_SendCompleted rebuilds this same path to delete the file, so both must change
    ''' together. On any failure it returns an empty string, and the mail is then sent without an
    ''' attachment.
    ''' </summary>
    Private Function getZippedFileName() As String
        Try
            'comprimo la directory del DR
            Dim recorder = Progetto.DR
            Dim fname As String = recorder.NomeFile & ".zip"
            Dim percorso As String = System.IO.Path.GetDirectoryName(recorder.File)
            Dim tempfname As String = System.IO.Path.GetTempPath() & fname
            'salvo file temp dove so che posso scriverci 
            If File.Exists(tempfname) Then
                File.Delete(tempfname)
            End If
            Using fs As New FileStream(tempfname, FileMode.Create)
                Dim z As New C1ZipFile(fs, True)
                z.CompressionLevel = CompressionLevelEnum.BestCompression
                z.Entries.AddFolder(percorso, "*.*", True)
                z.Close()
                fs.Close()
                fs.Dispose()
            End Using
            Return tempfname
        Catch
            Return String.Empty
        End Try
    End Function

    Private Sub sendEmail(ByVal body As String, projectFile As Boolean)
        'preparo il testo della email
        Dim subject As String = Dratefen.Testi.TestiCommon.Eccezione & ": {0} - {1}".FormatWith("Z-NET4 Data Recorder", mVersione)
        Dim tempfname As String = String.Empty

        'compongo il messaggio
        Dim message As New MimeMailMessage

        With message
            .From = New MimeMailAddress(Me.mMailFrom)
            .To.Add(New MimeMailAddress(Me.mMailTo))
            .Subject = subject
            .Body = body

            ' aggiungo allegato (file progetto)
            If projectFile Then
                tempfname = getZippedFileName()
                ' An empty result means zipping failed; the report is still sent with only the
                ' body.
                If tempfname.IsNotEmptyOrWhiteSpace Then
                    Dim att As New MimeAttachment(tempfname)
                    .Attachments.Add(att)
                End If
            End If
        End With

        With mMailer
            .Host = Me.mHost
            .Port = Me.mPort
            .User = Me.mUser
            .Password = Me.mPassword
            .SslType = Me.mSslType
            .AuthenticationMode = AuthenticationType.Legacy
            ' Returns without waiting; success or failure arrives later in mMailer_SendCompleted.
            .SendMailAsync(message)
        End With
    End Sub

    Private WithEvents mMailer As New MimeMailer

    Private Sub mMailer_SendCompleted(ByVal sender As Object, ByVal e As AsyncCompletedEventArgs) Handles mMailer.SendCompleted
        Dim messaggio As String = String.Empty
        ' A cancelled send is reported as not sent even without an error; the error message is
        ' added only when one exists.
        If e.Cancelled OrElse e.Error IsNot Nothing Then
            messaggio = Dratefen.Testi.TestiCommon.EmailNonInviata
            If e.Error IsNot Nothing Then
                messaggio &= vbNewLine & Marcom.Testi.TestiComuni.Errore & ": {0}".FormatWith(e.Error.Message)
            End If
            MessageBox.Show(messaggio, "Z-NET4 Data Recorder", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            messaggio = Dratefen.Testi.TestiCommon.EmailInviata
            MessageBox.Show(messaggio, "Z-NET4 Data Recorder", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        ' The temporary zip is deleted after every attempt, successful or not, and whether or not
        ' it was attached; deletion errors are ignored.
        If Progetto IsNot Nothing Then
            Dim recorder = Progetto.DR
            Dim fname As String = recorder.NomeFile & ".zip"
            Dim tempfname As String = System.IO.Path.GetTempPath() & fname
            If File.Exists(tempfname) Then
                Try
                    File.Delete(tempfname)
                Catch ex As Exception

                End Try
            End If
        End If
    End Sub


    Private Sub btnChiudi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub
End Class
End Namespace
