' Stand-in for the maker's framework: MIME mail (Mail.MimeMailer and its message types), handed on to System.Net.Mail.SmtpClient.
Imports System.ComponentModel
Imports System.Net
Imports System.Net.Mail

Namespace Landador.Mail

    Public Enum SslMode
        None
        Explicit
        StartTls
        Implicit
    End Enum

    Public Enum AuthenticationType
        None
        Base64
        Legacy
    End Enum

    Public Class MimeMailAddress
        Public Sub New(ByVal address As String)
            Me.Address = address
        End Sub

        Public ReadOnly Property Address As String
    End Class

    Public Class MimeAttachment
        Public Sub New(ByVal file As String)
            Me.File = file
        End Sub

        Public ReadOnly Property File As String
    End Class

    Public Class MimeMailMessage
        Public Property From As MimeMailAddress
        Public ReadOnly Property [To] As New List(Of MimeMailAddress)
        Public Property Subject As String = String.Empty
        Public Property Body As String = String.Empty
        Public ReadOnly Property Attachments As New List(Of MimeAttachment)
    End Class

    ''' <summary>
    ''' Sends messages through an SMTP server. SendMailAsync returns at once; SendCompleted follows
    ''' on the thread that called it (when that has a message loop): a failure is reported by its
    ''' Error.
    ''' </summary>
    Public Class MimeMailer
        Inherits Component

        Public Property Host As String = String.Empty
        Public Property Port As Integer = 25
        Public Property User As String = String.Empty
        Public Property Password As String = String.Empty
        Public Property SslType As SslMode
        Public Property AuthenticationMode As AuthenticationType

        Public Event SendCompleted(ByVal sender As Object, ByVal e As AsyncCompletedEventArgs)

        Public Sub SendMailAsync(ByVal message As MimeMailMessage)
            Dim op = AsyncOperationManager.CreateOperation(Nothing)
            Dim msg As MailMessage = Nothing
            Dim client As SmtpClient = Nothing
            Try
                msg = New MailMessage() With {.Subject = message.Subject, .Body = message.Body}
                msg.From = New MailAddress(message.From.Address)
                For Each a In message.To
                    msg.To.Add(New MailAddress(a.Address))
                Next
                For Each a In message.Attachments
                    msg.Attachments.Add(New Attachment(a.File))
                Next
                Dim server As String = Host
                Dim serverPort As Integer = Port
                ServerFor(server, serverPort)
                ' SmtpClient's EnableSsl only upgrades the connection with STARTTLS, so Explicit,
                ' StartTls and Implicit are all sent the same way here, and a server that expects
                ' TLS from the first byte will not complete the exchange.
                client = New SmtpClient(server, serverPort) With {.EnableSsl = (SslType <> SslMode.None)}
                ' Only a user name turns authentication on, and a NetworkCredential lets
                ' SmtpClient choose the SMTP AUTH mechanism itself, so Base64 and Legacy behave
                ' the same in this stub.
                If AuthenticationMode <> AuthenticationType.None AndAlso Not String.IsNullOrEmpty(User) Then
                    client.Credentials = New NetworkCredential(User, Password)
                End If
            Catch ex As Exception
                If msg IsNot Nothing Then msg.Dispose()
                op.PostOperationCompleted(Sub(s) RaiseEvent SendCompleted(Me, DirectCast(s, AsyncCompletedEventArgs)), New AsyncCompletedEventArgs(ex, False, Nothing))
                Return
            End Try
            Threading.ThreadPool.QueueUserWorkItem(
                Sub(st)
                    Dim err As Exception = Nothing
                    Try
                        client.Send(msg)
                    Catch ex As Exception
                        err = ex
                    Finally
                        msg.Dispose()
                        client.Dispose()
                    End Try
                    op.PostOperationCompleted(Sub(s) RaiseEvent SendCompleted(Me, DirectCast(s, AsyncCompletedEventArgs)), New AsyncCompletedEventArgs(err, False, Nothing))
                End Sub)
        End Sub

        ''' <summary>
        ''' Where a server name is sent: the environment variable LANDADOR_MAIL_HOSTS may point
        ''' names at other servers, as "name=host[:port]" pairs separated by ";" (like a hosts
        ''' entry, e.g. "mail.vendor.example=localhost:2525" for a mail server on this machine).
        ''' Unset, or for a name it does not list, the name and port stay as set.
        ''' </summary>
        Private Shared Sub ServerFor(ByRef server As String, ByRef serverPort As Integer)
            Dim map As String = Environment.GetEnvironmentVariable("LANDADOR_MAIL_HOSTS")
            If String.IsNullOrEmpty(map) Then Return
            For Each pair As String In map.Split(";"c)
                Dim kv = pair.Split("="c)
                If kv.Length <> 2 OrElse Not String.Equals(kv(0).Trim, server, StringComparison.OrdinalIgnoreCase) Then Continue For
                Dim target = kv(1).Trim.Split(":"c)
                server = target(0)
                If target.Length > 1 Then serverPort = Integer.Parse(target(1))
                Return
            Next
        End Sub

    End Class

End Namespace

Namespace Marcom.Mail

    Public Enum SslMode
        None
        Explicit
        StartTls
        Implicit
    End Enum

    Public Enum AuthenticationType
        None
        Base64
        Legacy
    End Enum

    Public Class MimeMailAddress
        Inherits Landador.Mail.MimeMailAddress

        Public Sub New(ByVal address As String)
            MyBase.New(address)
        End Sub
    End Class

    Public Class MimeAttachment
        Inherits Landador.Mail.MimeAttachment

        Public Sub New(ByVal file As String)
            MyBase.New(file)
        End Sub
    End Class

    Public Class MimeMailMessage
        Inherits Landador.Mail.MimeMailMessage
    End Class

    Public Class MimeMailer
        Inherits Landador.Mail.MimeMailer
    End Class

End Namespace
