Imports System.IO
Imports System.IO.Compression
Imports System.Net
Imports System.Net.Security
Imports System.Net.Sockets
Imports System.Security.Cryptography.X509Certificates
Imports Xunit

''' <summary>
''' A mail server on 127.0.0.1 and a free port for the test: it speaks SMTP with STARTTLS (a
''' certificate made here with openssl) and AUTH, and keeps each message it is given (envelope
''' and data). While it lives, the program's server name is pointed at it through the
''' framework's LANDADOR_MAIL_HOSTS setting, and its certificate is the one trusted.
''' Both programs' tests use it for the error report's Send.
''' </summary>
Public Class SmtpSink
    Implements IDisposable

    ''' <summary>
    ''' Each entry is one mail transaction: the MAIL FROM and RCPT TO lines as the client sent them,
    ''' each ending in CRLF, then the DATA lines up to the lone dot. The queue is concurrent because
    ''' Serve fills it on its own thread while the test reads it.
    ''' </summary>
    Public ReadOnly Messages As New Concurrent.ConcurrentQueue(Of String)
    ''' <summary>
    ''' Port 0 lets the system choose a free port. The port actually chosen is known only after
    ''' Start and is read from LocalEndpoint.
    ''' </summary>
    Private ReadOnly mListener As New TcpListener(IPAddress.Loopback, 0)
    Private ReadOnly mCert As X509Certificate2

    ''' <summary>
    ''' The order matters. The certificate is loaded first because the validation callback and
    ''' STARTTLS both use it. The port is read only after Start, since before Start it is still 0.
    ''' The accept thread starts last, once the port is published.
    ''' </summary>
    Public Sub New(server As String, folder As String)
        mCert = Certificate(folder)
        mListener.Start()
        Dim port = CType(mListener.LocalEndpoint, IPEndPoint).Port
        Environment.SetEnvironmentVariable("LANDADOR_MAIL_HOSTS", server & "=127.0.0.1:" & port)
        ' The callback is process-wide and accepts only a certificate whose hash equals this
        ' sink's. Dispose sets it back to Nothing.
        ServicePointManager.ServerCertificateValidationCallback = Function(s, c, ch, e) c IsNot Nothing AndAlso c.GetCertHashString() = mCert.GetCertHashString()
        ' As a background thread, the loop blocked in AcceptTcpClient cannot keep the test process
        ' alive.
        Dim th As New Threading.Thread(AddressOf Serve) With {.IsBackground = True}
        th.Start()
    End Sub

    Private Shared Function Certificate(folder As String) As X509Certificate2
        Dim d = Path.Combine(folder, "smtp")
        Dim pfx = Path.Combine(d, "sink.pfx")
        If Not File.Exists(pfx) Then
            Directory.CreateDirectory(d)
            Run(d, "req -x509 -newkey rsa:2048 -nodes -keyout k.pem -out c.pem -days 2 -subj /CN=127.0.0.1 -addext subjectAltName=IP:127.0.0.1")
            Run(d, "pkcs12 -export -out sink.pfx -inkey k.pem -in c.pem -passout pass:x -keypbe PBE-SHA1-3DES -certpbe PBE-SHA1-3DES -macalg sha1")
        End If
        Return New X509Certificate2(pfx, "x")
    End Function

    Private Shared Sub Run(dir As String, args As String)
        ' Standard error is redirected and read to its end before WaitForExit, so a full pipe
        ' cannot leave openssl blocked while this waits.
        Using p = Process.Start(New ProcessStartInfo("openssl", args) With {.WorkingDirectory = dir, .UseShellExecute = False, .RedirectStandardError = True})
            p.StandardError.ReadToEnd()
            p.WaitForExit()
        End Using
    End Sub

    ''' <summary>
    ''' Clients are served one at a time; a session runs to its end before the next accept. Because
    ''' the Try wraps the whole loop, the loop ends only through an exception: Dispose stopping the
    ''' listener, or anything thrown inside Session.
    ''' </summary>
    Private Sub Serve()
        Try
            Do
                Using c = mListener.AcceptTcpClient()
                    Session(c.GetStream())
                End Using
            Loop
        Catch ex As Exception
            ' stopped
        End Try
    End Sub

    ''' <summary>
    ''' Commands are matched on an upper-cased copy, so case does not matter, while the original
    ''' line is what gets recorded. After STARTTLS, s, r and w are replaced with ones over the
    ''' SslStream. An EHLO sent after that sees s as an SslStream and no longer offers STARTTLS.
    ''' </summary>
    Private Sub Session(s As Stream)
        Dim r As New StreamReader(s)
        ' AutoFlush sends each reply before the next ReadLine blocks, and CRLF is the line ending
        ' SMTP uses.
        Dim w As New StreamWriter(s) With {.NewLine = vbCrLf, .AutoFlush = True}
        ' The envelope lines gather here across commands until DATA, and the builder is cleared
        ' after each enqueue, so a second transaction on the same connection starts empty.
        Dim msg As New Text.StringBuilder
        w.WriteLine("220 127.0.0.1 ESMTP")
        Do
            Dim line = r.ReadLine()
            ' If the client closes the connection, the session ends; a transaction that never
            ' reached DATA is not queued.
            If line Is Nothing Then Exit Do
            Dim cmd = line.ToUpperInvariant()
            If cmd.StartsWith("EHLO") Then
                w.WriteLine("250-127.0.0.1")
                ' In a multi-line reply every line but the last has a hyphen after the code, which
                ' is why only the AUTH line uses a space.
                If TypeOf s IsNot SslStream Then w.WriteLine("250-STARTTLS")
                w.WriteLine("250 AUTH LOGIN PLAIN")
            ElseIf cmd = "STARTTLS" Then
                w.WriteLine("220 ready")
                Dim tls As New SslStream(s)
                tls.AuthenticateAsServer(mCert)
                s = tls
                ' The old reader and writer wrap the plain stream, so new ones are needed over the
                ' TLS stream.
                r = New StreamReader(s)
                w = New StreamWriter(s) With {.NewLine = vbCrLf, .AutoFlush = True}
            ElseIf cmd.StartsWith("AUTH LOGIN") Then
                ' Both answers are read and ignored, and any credentials are accepted.
                w.WriteLine("334 VXNlcm5hbWU6")
                r.ReadLine()
                w.WriteLine("334 UGFzc3dvcmQ6")
                r.ReadLine()
                w.WriteLine("235 ok")
            ElseIf cmd.StartsWith("AUTH PLAIN") Then
                w.WriteLine("235 ok")
            ElseIf cmd.StartsWith("MAIL FROM") OrElse cmd.StartsWith("RCPT TO") Then
                ' The line is kept as sent; the tests look for text such as "RCPT TO:<...>" in it.
                msg.Append(line).Append(vbCrLf)
                w.WriteLine("250 ok")
            ElseIf cmd = "DATA" Then
                w.WriteLine("354 go on")
                Do
                    line = r.ReadLine()
                    If line Is Nothing OrElse line = "." Then Exit Do
                    msg.Append(line).Append(vbCrLf)
                Loop
                Messages.Enqueue(msg.ToString())
                msg.Clear()
                w.WriteLine("250 queued")
            ElseIf cmd = "QUIT" Then
                w.WriteLine("221 bye")
                Exit Do
            Else
                ' Any other command, such as HELO, RSET or NOOP, is answered 250.
                w.WriteLine("250 ok")
            End If
        Loop
    End Sub

    ''' <summary>Runs the action with the server's name pointed at a loopback port where nothing listens.</summary>
    Public Shared Sub Refusing(server As String, action As Action)
        ' The listener is used only to obtain a free loopback port. It is stopped before the
        ' action runs, so connecting to that port is refused. The variable is cleared in Finally
        ' even if the action throws.
        Dim closed As New TcpListener(IPAddress.Loopback, 0)
        closed.Start()
        Environment.SetEnvironmentVariable("LANDADOR_MAIL_HOSTS", server & "=127.0.0.1:" & CType(closed.LocalEndpoint, IPEndPoint).Port)
        closed.Stop()
        Try
            action()
        Finally
            Environment.SetEnvironmentVariable("LANDADOR_MAIL_HOSTS", Nothing)
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stopping the listener makes the blocked accept in Serve throw, which ends that thread.
        ' The global variable and callback are then reset so that later tests do not reach this
        ' sink.
        mListener.Stop()
        Environment.SetEnvironmentVariable("LANDADOR_MAIL_HOSTS", Nothing)
        ServicePointManager.ServerCertificateValidationCallback = Nothing
    End Sub

    ''' <summary>The message with its base64 parts decoded too (a body that is not plain ASCII is sent so).</summary>
    Public Shared Function Readable(message As String) As String
        ' The pattern matches runs of whole lines made only of base64 characters, at least 4 on
        ' each line. Each run is joined, decoded as UTF-8, and appended after the untouched
        ' message, so both forms can be searched. Lines with other characters, such as "Subject:
        ' x", never match. A run that is not valid base64, such as the single line "hello" with
        ' its 5 characters, throws FormatException and adds nothing.
        Dim blocks = Text.RegularExpressions.Regex.Matches(message, "(?m)(^[A-Za-z0-9+/=]{4,}\r\n)+")
        Return message & String.Concat(blocks.Cast(Of Text.RegularExpressions.Match).Select(
            Function(b)
                Try
                    Return Text.Encoding.UTF8.GetString(Convert.FromBase64String(b.Value.Replace(vbCrLf, "")))
                Catch ex As FormatException
                    Return ""
                End Try
            End Function))
    End Function

    ''' <summary>The decoded content of the message's attachment with the given file name.</summary>
    Public Shared Function Attachment(message As String, name As String) As Byte()
        ' The name is tried both unquoted and quoted. The content starts after the first blank
        ' line that follows it (the end of the part's headers; +4 skips the two CRLFs) and runs up
        ' to the next CRLF followed by "--", which is the boundary line.
        Dim at = message.IndexOf("name=" & name)
        If at < 0 Then at = message.IndexOf("name=""" & name)
        Assert.True(at >= 0, "no attachment " & name)
        Dim start = message.IndexOf(vbCrLf & vbCrLf, at) + 4
        Dim ending = message.IndexOf(vbCrLf & "--", start)
        Return Convert.FromBase64String(message.Substring(start, ending - start).Replace(vbCrLf, ""))
    End Function

    ''' <summary>The entries of a zip file, with their content.</summary>
    Public Shared Function Entries(zip As Byte()) As Dictionary(Of String, Byte())
        ' Each entry is copied out in full while the archive is still open, because ToDictionary
        ' runs eagerly inside the Using. Keys are the entries' full paths, and a duplicate path
        ' would make ToDictionary throw.
        Using archive As New ZipArchive(New MemoryStream(zip))
            Return archive.Entries.ToDictionary(Function(e) e.FullName,
                                                Function(e)
                                                    Using s = e.Open(), m As New MemoryStream
                                                        s.CopyTo(m)
                                                        Return m.ToArray()
                                                    End Using
                                                End Function)
        End Using
    End Function

End Class
