Imports System.IO
Imports Xunit

''' <summary>
''' The jobs beside the TrendViewer's main work: the report of an unhandled exception (copy, send,
''' send with the recording), Help and About.
''' </summary>
Public Class ReportTests

    ''' <summary>The report of an exception, in the running program.</summary>
    Private Shared Function NewReport(msg As String) As EVLETIX.Finestre.frmInviaException
        TV.Main()
        ' The exception is thrown and caught rather than only constructed, so it carries a stack
        ' trace into the report.
        Try
            Throw New InvalidOperationException(msg)
        Catch ex As Exception
            Return New EVLETIX.Finestre.frmInviaException(ex)
        End Try
    End Function

    <Fact>
    Public Sub AnExceptionOnTheUIThreadShowsTheReport()
        TV.Main()
        ' A fresh MyApp is passed; the helper removes the handler that this instance adds once the
        ' report has been read.
        Dim shown = Ui.ReportOfAUiThreadException(New EVLETIX.My.MyApp(), "on-ui-thread")
        Assert.NotNull(shown)
        Assert.Contains("System.ApplicationException: on-ui-thread", shown)
        ' The report gives date, application, version and system.
        Assert.Contains(Dratefen.Testi.TestiCommon.DataOra & ": " & vbTab & Now.ToLongDateString, shown)
        Assert.Contains(Dratefen.Testi.TestiCommon.Applicazione & ": " & vbTab & "Z-NET4 Trend Viewer" & vbCrLf, shown)
        Assert.Contains(vbTab & "1.39" & vbCrLf, shown)
        Assert.Contains("O.S.:         " & vbTab & Environment.OSVersion.VersionString, shown)
    End Sub

    <Fact>
    Public Sub CopyPutsTheReportOnTheClipboard()
        Dim f = NewReport("report-copy")
        f.Show()
        ' The clipboard is cleared first, so the comparison cannot pass on text left by an earlier
        ' test.
        Clipboard.Clear()
        f.btnCopy.PerformClick()
        Assert.Equal(f.txtError.Text, Clipboard.GetText())
        f.Close()
    End Sub

    <Fact>
    Public Sub SendMailsTheReportToSupport()
        ' Using ensures the listener, the host variable and the certificate callback are reset
        ' even when an assertion fails.
        Using sink As New SmtpSink("mail.vendor.example", TV.Dir)
            Dim f = NewReport("report-send")
            f.Show()
            Dim result As String = Nothing
            Ui.Modal(Sub(d)
                      result = Ui.Texts(d)
                      d.Close()
                  End Sub)
            f.btnSend.PerformClick()
            ' Checked right after the click, before the send has reported back.
            Assert.False(f.btnCopy.Enabled)
            ' Pump keeps the message loop running so the timer in Modal can catch the result box;
            ' it returns False after 30 seconds.
            Assert.True(Ui.Pump(Function() result IsNot Nothing))
            Assert.Contains(Dratefen.Testi.TestiCommon.EmailInviata, result)
            ' Single also asserts that exactly one message arrived.
            Dim m = sink.Messages.Single()
            Assert.Contains("RCPT TO:<support@vendor.example>", m)
            Assert.Contains("Subject: " & Dratefen.Testi.TestiCommon.Eccezione & ": Z-NET4 Trend Viewer - 1.39", m)
            ' The body is searched through Readable because a body that is not plain ASCII is sent
            ' in base64.
            Assert.Contains("report-send", SmtpSink.Readable(m))
            Assert.DoesNotContain("Content-Disposition: attachment", m)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub AFailedSendSaysSo()
        ' Nothing listens on the port the host name now maps to, so the send fails and the result
        ' box must say so.
        SmtpSink.Refusing("mail.vendor.example",
                          Sub()
                              Dim f = NewReport("report-not-sent")
                              f.Show()
                              Dim result As String = Nothing
                              Ui.Modal(Sub(d)
                                           result = Ui.Texts(d)
                                           d.Close()
                                       End Sub)
                              f.btnSend.PerformClick()
                              Assert.True(Ui.Pump(Function() result IsNot Nothing))
                              Assert.Contains(Dratefen.Testi.TestiCommon.EmailNonInviata, result)
                              f.Close()
                          End Sub)
    End Sub

    <Fact>
    Public Sub SendWithTheRecordingAttachesItZippedAndRemovesTheZip()
        ' A recording is opened first, which is what enables the button to send it.
        Dim main = TV.Main()
        Dim db = TV.MakeDb("report")
        TV.Open(main, db)
        Dim zip = Path.Combine(Path.GetTempPath(), "report.zip")
        Using sink As New SmtpSink("mail.vendor.example", TV.Dir)
            Dim f = NewReport("report-project")
            f.Show()
            Assert.True(f.btnSendProject.Enabled)
            Dim result As String = Nothing
            Ui.Modal(Sub(d)
                      ' Only the box's title is captured here.
                      result = d.Text
                      d.Close()
                  End Sub)
            f.btnSendProject.PerformClick()
            Assert.True(Ui.Pump(Function() result IsNot Nothing))
            Dim m = sink.Messages.Single()
            ' The report.zip part is decoded and unzipped. It must hold exactly one entry, named
            ' report.sqlite, byte for byte the same as the recording file.
            Dim entry = SmtpSink.Entries(SmtpSink.Attachment(m, "report.zip")).Single()
            Assert.Equal("report.sqlite", entry.Key)
            Assert.Equal(File.ReadAllBytes(db), entry.Value)
            ' The zip written to the temporary folder must be gone once the send has reported.
            Assert.False(File.Exists(zip))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub HelpOpensTheHelpPageInTheViewer()
        Dim main = TV.Main()
        Dim page = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "TrendViewer.htm")
        Assert.True(File.Exists(page))
        ' Viewer puts a recording xdg-open first on the PATH and returns the argument it received,
        ' which must be the page's full path.
        Dim opened = Ui.Viewer(TV.Dir, Sub() main.msHelpHelp.PerformClick())
        Assert.Equal(page, opened)
    End Sub

    <Fact>
    Public Sub AboutShowsTheNameAndVersion()
        Dim main = TV.Main()
        Dim seen As String = Nothing
        Ui.Modal(Sub(d)
                  ' The first three controls of the About box's single FlowLayoutPanel are
                  ' expected to be the name, the version and the maker, joined with "|".
                  seen = String.Join("|", d.Controls.OfType(Of FlowLayoutPanel)().Single().Controls.Cast(Of Control)().Take(3).Select(Function(c) c.Text))
                  d.Close()
              End Sub)
        main.msHelpAbout.PerformClick()
        Assert.Equal("Z-NET4 Trend Viewer|1.39|Dratefen S.r.l.", seen)
    End Sub

End Class
