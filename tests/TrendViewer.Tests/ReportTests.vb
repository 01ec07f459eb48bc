Imports System.IO
Imports System.IO.Compression
Imports System.Net
Imports System.Net.Security
Imports System.Net.Sockets
Imports System.Security.Cryptography.X509Certificates
Imports Xunit

''' <summary>
''' The jobs beside the TrendViewer's main work: the report of an unhandled exception (copy, send,
''' send with the recording), Help and About.
''' </summary>
Public Class ReportTests

    ''' <summary>The report of an exception, in the running program.</summary>
    Private Shared Function NewReport(msg As String) As EVLETIX.Finestre.frmInviaException
        TV.Main()
        Try
            Throw New InvalidOperationException(msg)
        Catch ex As Exception
            Return New EVLETIX.Finestre.frmInviaException(ex)
        End Try
    End Function

    <Fact>
    Public Sub TheReportGivesDateApplicationVersionOsAndException()
        Dim f = NewReport("report-text")
        Dim t = f.txtError.Text
        Assert.Contains(Dratefen.Testi.TestiCommon.DataOra & ": " & vbTab & Now.ToLongDateString, t)
        Assert.Contains(Dratefen.Testi.TestiCommon.Applicazione & ": " & vbTab & "Z-NET4 Trend Viewer" & vbCrLf, t)
        Assert.Contains(vbTab & "1.39" & vbCrLf, t)
        Assert.Contains("O.S.:         " & vbTab & Environment.OSVersion.VersionString, t)
        Assert.Contains("System.InvalidOperationException: report-text" & vbLf & "  at TrendViewer.Tests.ReportTests.NewReport", t.Replace(vbCrLf, vbLf))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub AnExceptionOnTheUIThreadShowsTheReport()
        TV.Main()
        Dim app As New EVLETIX.My.MyApp()
        Dim shown As String = Nothing
        Modal(Sub(d)
                  shown = CType(d, EVLETIX.Finestre.frmInviaException).txtError.Text
                  d.Close()
              End Sub)
        ' A window whose first paint fails: the message loop hands the exception to the program.
        Using host As New Form With {.ShowInTaskbar = False}
            Dim failed As Boolean
            AddHandler host.Paint, Sub()
                                       If failed Then Return
                                       failed = True
                                       Throw New ApplicationException("on-ui-thread")
                                   End Sub
            host.Show()
            host.Invalidate()
            Assert.True(Pump(Function() shown IsNot Nothing))
        End Using
        ' The handler My.MyApp added stays for the rest of the run otherwise.
        Dim h = [Delegate].CreateDelegate(GetType(ApplicationServices.UnhandledExceptionEventHandler), app, "MyApp_UnhandledException")
        app.GetType().GetEvent("UnhandledException").RemoveEventHandler(app, h)
        Assert.Contains("System.ApplicationException: on-ui-thread", shown)
    End Sub

    <Fact>
    Public Sub CopyPutsTheReportOnTheClipboard()
        Dim f = NewReport("report-copy")
        f.Show()
        Clipboard.Clear()
        f.btnCopy.PerformClick()
        Assert.Equal(f.txtError.Text, Clipboard.GetText())
        f.Close()
    End Sub

    <Fact>
    Public Sub SendMailsTheReportToSupport()
        Using sink As New SmtpSink()
            Dim f = NewReport("report-send")
            f.Show()
            Dim result As String = Nothing
            Modal(Sub(d)
                      result = Texts(d)
                      d.Close()
                  End Sub)
            f.btnSend.PerformClick()
            Assert.False(f.btnCopy.Enabled)
            Assert.True(Pump(Function() result IsNot Nothing))
            Assert.Contains(Dratefen.Testi.TestiCommon.EmailInviata, result)
            Dim m = sink.Messages.Single()
            Assert.Contains("RCPT TO:<support@vendor.example>", m)
            Assert.Contains("Subject: " & Dratefen.Testi.TestiCommon.Eccezione & ": Z-NET4 Trend Viewer - 1.39", m)
            Assert.Contains("report-send", Readable(m))
            Assert.DoesNotContain("Content-Disposition: attachment", m)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub SendWithTheRecordingAttachesItZippedAndRemovesTheZip()
        Dim main = TV.Main()
        Dim db = TV.MakeDb("report")
        TV.Open(main, db)
        Dim zip = Path.Combine(Path.GetTempPath(), "report.zip")
        Using sink As New SmtpSink()
            Dim f = NewReport("report-project")
            f.Show()
            Assert.True(f.btnSendProject.Enabled)
            Dim result As String = Nothing
            Modal(Sub(d)
                      result = d.Text
                      d.Close()
                  End Sub)
            f.btnSendProject.PerformClick()
            Assert.True(Pump(Function() result IsNot Nothing))
            Dim m = sink.Messages.Single()
            Dim entry = FirstEntry(Attachment(m, "report.zip"))
            Assert.Equal("report.sqlite", entry.name)
            Assert.Equal(File.ReadAllBytes(db), entry.data)
            Assert.False(File.Exists(zip))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub HelpOpensTheHelpPageInTheViewer()
        Dim main = TV.Main()
        Dim page = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "TrendViewer.htm")
        Assert.True(File.Exists(page))
        Dim opened = Viewer(Sub() main.msHelpHelp.PerformClick())
        Assert.Equal(page, opened)
    End Sub

    <Fact>
    Public Sub AboutShowsTheNameAndVersion()
        Dim main = TV.Main()
        Dim about As Landador.Finestre.frmAbout = Nothing
        Dim seen As String = Nothing
        Modal(Sub(d)
                  about = CType(d, Landador.Finestre.frmAbout)
                  seen = about.ApplicationName & "|" & about.Version
                  d.Close()
              End Sub)
        main.msHelpAbout.PerformClick()
        Assert.Equal("Z-NET4 Trend Viewer|1.39", seen)
        Assert.Equal("Dratefen S.r.l.", about.Company)
    End Sub

    ' ---- helpers ----

    ''' <summary>Pumps the UI thread until the condition holds (at most 30 s).</summary>
    Private Shared Function Pump(cond As Func(Of Boolean)) As Boolean
        Dim sw = Stopwatch.StartNew()
        Do Until cond() OrElse sw.Elapsed.TotalSeconds > 30
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return cond()
    End Function

    ''' <summary>The title and texts of a message box (Mono keeps them in private fields).</summary>
    Private Shared Function Texts(d As Form) As String
        Return d.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Where(Function(fi) fi.FieldType Is GetType(String)).Select(Function(fi) CStr(fi.GetValue(d))).Aggregate(d.Text, Function(a, b) a & "|" & b)
    End Function

    ''' <summary>Runs the action on the next modal window the program shows.</summary>
    Private Shared Sub Modal(action As Action(Of Form))
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim d = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Visible AndAlso x.Modal)
                               If d Is Nothing Then Return
                               t.Stop()
                               action(d)
                           End Sub
        t.Start()
    End Sub

    ''' <summary>
    ''' Runs the action with a viewer on the PATH that records what it is asked to open, and returns
    ''' that file.
    ''' </summary>
    Private Shared Function Viewer(action As Action) As String
        Dim bin = Path.Combine(TV.Dir, "viewer")
        Directory.CreateDirectory(bin)
        Dim log = Path.Combine(bin, "opened.txt")
        File.Delete(log)
        File.WriteAllText(Path.Combine(bin, "xdg-open"), "#!/bin/sh" & vbLf & "printf '%s' ""$1"" > '" & log & "'" & vbLf)
        Process.Start("chmod", "+x """ & Path.Combine(bin, "xdg-open") & """").WaitForExit()
        Dim path0 = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", bin & ":" & path0)
        Try
            action()
            Dim sw = Stopwatch.StartNew()
            Do Until File.Exists(log) OrElse sw.Elapsed.TotalSeconds > 10
                Threading.Thread.Sleep(50)
            Loop
            Threading.Thread.Sleep(100)
            Return If(File.Exists(log), File.ReadAllText(log), Nothing)
        Finally
            Environment.SetEnvironmentVariable("PATH", path0)
        End Try
    End Function

    ''' <summary>The message with its base64 parts decoded too (a body that is not plain ASCII is sent so).</summary>
    Private Shared Function Readable(message As String) As String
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
    Private Shared Function Attachment(message As String, name As String) As Byte()
        Dim at = message.IndexOf("name=" & name)
        If at < 0 Then at = message.IndexOf("name=""" & name)
        Assert.True(at >= 0, "no attachment " & name)
        Dim start = message.IndexOf(vbCrLf & vbCrLf, at) + 4
        Dim ending = message.IndexOf(vbCrLf & "--", start)
        Return Convert.FromBase64String(message.Substring(start, ending - start).Replace(vbCrLf, ""))
    End Function

    ''' <summary>The name and the inflated content of the first entry of a zip file.</summary>
    Private Shared Function FirstEntry(zip As Byte()) As (name As String, data As Byte())
        Assert.Equal(&H4034B50, BitConverter.ToInt32(zip, 0))
        Dim size = BitConverter.ToInt32(zip, 18)
        Dim nameLen = BitConverter.ToInt16(zip, 26)
        Dim start = 30 + nameLen + BitConverter.ToInt16(zip, 28)
        Dim name = Text.Encoding.UTF8.GetString(zip, 30, nameLen)
        Using d As New DeflateStream(New MemoryStream(zip, start, size), CompressionMode.Decompress), m As New MemoryStream
            d.CopyTo(m)
            Return (name, m.ToArray())
        End Using
    End Function

    ''' <summary>
    ''' A mail server on 127.0.0.1 and a free port for the test: it speaks SMTP with STARTTLS (a
    ''' certificate made here with openssl) and AUTH, and keeps each message it is given (envelope
    ''' and data). While it lives, the program's server name is pointed at it through the
    ''' framework's LANDADOR_MAIL_HOSTS setting, and its certificate is the one trusted.
    ''' </summary>
    Private Class SmtpSink
        Implements IDisposable

        Public ReadOnly Messages As New Concurrent.ConcurrentQueue(Of String)
        Private ReadOnly mListener As New TcpListener(IPAddress.Loopback, 0)
        Private ReadOnly mCert As X509Certificate2

        Public Sub New()
            mCert = Certificate()
            mListener.Start()
            Dim port = CType(mListener.LocalEndpoint, IPEndPoint).Port
            Environment.SetEnvironmentVariable("LANDADOR_MAIL_HOSTS", "mail.vendor.example=127.0.0.1:" & port)
            ServicePointManager.ServerCertificateValidationCallback = Function(s, c, ch, e) c IsNot Nothing AndAlso c.GetCertHashString() = mCert.GetCertHashString()
            Dim th As New Threading.Thread(AddressOf Serve) With {.IsBackground = True}
            th.Start()
        End Sub

        Private Shared Function Certificate() As X509Certificate2
            Dim d = Path.Combine(TV.Dir, "smtp")
            Dim pfx = Path.Combine(d, "sink.pfx")
            If Not File.Exists(pfx) Then
                Directory.CreateDirectory(d)
                Run(d, "req -x509 -newkey rsa:2048 -nodes -keyout k.pem -out c.pem -days 2 -subj /CN=127.0.0.1 -addext subjectAltName=IP:127.0.0.1")
                Run(d, "pkcs12 -export -out sink.pfx -inkey k.pem -in c.pem -passout pass:x -keypbe PBE-SHA1-3DES -certpbe PBE-SHA1-3DES -macalg sha1")
            End If
            Return New X509Certificate2(pfx, "x")
        End Function

        Private Shared Sub Run(dir As String, args As String)
            Using p = Process.Start(New ProcessStartInfo("openssl", args) With {.WorkingDirectory = dir, .UseShellExecute = False, .RedirectStandardError = True})
                p.StandardError.ReadToEnd()
                p.WaitForExit()
            End Using
        End Sub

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

        Private Sub Session(s As Stream)
            Dim r As New StreamReader(s)
            Dim w As New StreamWriter(s) With {.NewLine = vbCrLf, .AutoFlush = True}
            Dim msg As New Text.StringBuilder
            w.WriteLine("220 127.0.0.1 ESMTP")
            Do
                Dim line = r.ReadLine()
                If line Is Nothing Then Exit Do
                Dim cmd = line.ToUpperInvariant()
                If cmd.StartsWith("EHLO") Then
                    w.WriteLine("250-127.0.0.1")
                    If TypeOf s IsNot SslStream Then w.WriteLine("250-STARTTLS")
                    w.WriteLine("250 AUTH LOGIN PLAIN")
                ElseIf cmd = "STARTTLS" Then
                    w.WriteLine("220 ready")
                    Dim tls As New SslStream(s)
                    tls.AuthenticateAsServer(mCert)
                    s = tls
                    r = New StreamReader(s)
                    w = New StreamWriter(s) With {.NewLine = vbCrLf, .AutoFlush = True}
                ElseIf cmd.StartsWith("AUTH LOGIN") Then
                    w.WriteLine("334 VXNlcm5hbWU6")
                    r.ReadLine()
                    w.WriteLine("334 UGFzc3dvcmQ6")
                    r.ReadLine()
                    w.WriteLine("235 ok")
                ElseIf cmd.StartsWith("AUTH PLAIN") Then
                    w.WriteLine("235 ok")
                ElseIf cmd.StartsWith("MAIL FROM") OrElse cmd.StartsWith("RCPT TO") Then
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
                    w.WriteLine("250 ok")
                End If
            Loop
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            mListener.Stop()
            Environment.SetEnvironmentVariable("LANDADOR_MAIL_HOSTS", Nothing)
            ServicePointManager.ServerCertificateValidationCallback = Nothing
        End Sub
    End Class

End Class
