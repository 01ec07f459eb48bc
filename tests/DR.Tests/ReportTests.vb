Imports System.IO
Imports EVLETIX
Imports Xunit

''' <summary>
''' I lavori accanto all'acquisizione: il rapporto di un'eccezione non gestita (copia, invio, invio
''' col progetto), la guida, le informazioni sul programma e lo splash all'avvio.
''' </summary>
Public Class ReportTests
    Implements IDisposable

    ''' <summary>
    ''' One folder per test process, shared by this class's tests. It holds the program's
    ''' configuration, the mail sink's data, the configuration for the splash run, and the files the
    ''' viewer check uses.
    ''' </summary>
    Private Shared ReadOnly Cartella As String = Path.Combine(Path.GetTempPath(), "DR.Tests", "report" & Process.GetCurrentProcess().Id)

    ''' <summary>Il programma avviato (Init e la finestra principale), chiuso dopo ogni prova.</summary>
    Private Shared Function Programma() As frmMain
        ' The running program is reused unless its main form is missing, disposed or hidden.
        ' Dispose hides it after each test, so every test that calls this gets a new Init.
        If modMainDR.FormMain Is Nothing OrElse modMainDR.FormMain.IsDisposed OrElse Not modMainDR.FormMain.Visible Then
            ' Set before Init so the program reads and writes its settings in the shared folder.
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(Cartella, "config"))
            modMainDR.Init()
            modMainDR.FormMain.Show()
            Application.DoEvents()
        End If
        Return modMainDR.FormMain
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Closes the main form only while it is visible, so a test that never started the program
        ' closes nothing.
        If modMainDR.FormMain IsNot Nothing AndAlso modMainDR.FormMain.Visible Then ChiudiFinestraPrincipale(modMainDR.FormMain)
    End Sub

    Private Shared Function NuovoRapporto(msg As String) As Finestre.frmInviaException
        Programma()
        ' The exception is thrown and caught instead of only being created, so it has a stack
        ' trace like a real one when the report window is built from it.
        Try
            Throw New InvalidOperationException(msg)
        Catch ex As Exception
            Return New Finestre.frmInviaException(ex)
        End Try
    End Function

    <Fact>
    Public Sub UnEccezioneSulThreadDellInterfacciaMostraIlRapporto()
        Programma()
        Dim mostrato = Ui.ReportOfAUiThreadException(New EVLETIX.My.MyApp(), "sul-thread-ui")
        Assert.NotNull(mostrato)
        ' The report must contain the exception's type and message, followed by lines of a label,
        ' a tab and a value.
        Assert.Contains("System.ApplicationException: sul-thread-ui", mostrato)
        ' Il rapporto dà data, applicazione, versione e sistema.
        Assert.Contains(Dratefen.Testi.TestiCommon.DataOra & ": " & vbTab & Now.ToLongDateString, mostrato)
        Assert.Contains(Dratefen.Testi.TestiCommon.Applicazione & ": " & vbTab & "Z-NET4 Data Recorder" & vbNewLine, mostrato)
        Assert.Contains(vbTab & "1.39" & vbNewLine, mostrato)
        Assert.Contains("O.S.:         " & vbTab & Environment.OSVersion.VersionString, mostrato)
    End Sub

    <Fact>
    Public Sub CopiaMetteIlRapportoNegliAppunti()
        Dim f = NuovoRapporto("rapporto-copia")
        f.Show()
        ' Clearing first stops text left from an earlier copy from making the assertion pass.
        Clipboard.Clear()
        f.btnCopy.PerformClick()
        Assert.Equal(f.txtError.Text, Clipboard.GetText())
        f.Close()
    End Sub

    <Fact>
    Public Sub InviaSpedisceIlRapportoAllAssistenza()
        Using server As New SmtpSink("mail.support.example", Cartella)
            Dim f = NuovoRapporto("rapporto-invio")
            f.Show()
            Dim esito As String = Nothing
            ' The result of the send is shown in a dialog. Its texts are saved and the dialog is
            ' closed so the test does not block on it.
            Ui.Modal(Sub(d)
                       esito = Ui.Texts(d)
                       d.Close()
                   End Sub)
            f.btnSend.PerformClick()
            ' Copy is disabled as soon as the send starts.
            Assert.False(f.btnCopy.Enabled)
            Assert.True(Ui.Pump(Function() esito IsNot Nothing))
            Assert.Contains(Dratefen.Testi.TestiCommon.EmailInviata, esito)
            ' Exactly one message must reach the sink. Its recipient, subject and body are then
            ' checked.
            Dim m = server.Messages.Single()
            Assert.Contains("RCPT TO:<supporto@support.example>", m)
            Assert.Contains("Subject: " & Dratefen.Testi.TestiCommon.Eccezione & ": Z-NET4 Data Recorder - 1.39", m)
            Assert.Contains("rapporto-invio", SmtpSink.Readable(m))
            ' A plain send has no attachment, unlike the send with the project below.
            Assert.DoesNotContain("Content-Disposition: attachment", m)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub UnInvioNonRiuscitoLoDice()
        ' The same report flow, with a send that fails, must show the not-sent text instead of the
        ' sent one.
        SmtpSink.Refusing("mail.support.example",
                          Sub()
                              Dim f = NuovoRapporto("rapporto-non-inviato")
                              f.Show()
                              Dim esito As String = Nothing
                              Ui.Modal(Sub(d)
                                         esito = Ui.Texts(d)
                                         d.Close()
                                     End Sub)
                              f.btnSend.PerformClick()
                              Assert.True(Ui.Pump(Function() esito IsNot Nothing))
                              Assert.Contains(Dratefen.Testi.TestiCommon.EmailNonInviata, esito)
                              f.Close()
                          End Sub)
    End Sub

    <Fact>
    Public Sub InviaColProgettoAllegaLaCartellaCompressaEPoiLaCancella()
        Dim fm = Programma()
        Dim file = ProgettoTests.CopiaEsempio()
        ' apriProgetto is private, so it is called through reflection to make the copy the current
        ' project, which enables sending with the project.
        fm.GetType().GetMethod("apriProgetto", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(fm, {file})
        Assert.Equal(file, modMainDR.Progetto.DR.File)
        ' The zip is built in the temp folder under the project name. Its absence after the send
        ' is asserted below.
        Dim zip = Path.Combine(Path.GetTempPath(), "Esempio.zip")
        Using server As New SmtpSink("mail.support.example", Cartella)
            Dim f = NuovoRapporto("rapporto-progetto")
            f.Show()
            Assert.True(f.btnSendProject.Enabled)
            Dim esito As String = Nothing
            Ui.Modal(Sub(d)
                       esito = d.Text
                       d.Close()
                   End Sub)
            f.btnSendProject.PerformClick()
            Assert.True(Ui.Pump(Function() esito IsNot Nothing))
            Dim voci = SmtpSink.Entries(SmtpSink.Attachment(server.Messages.Single(), "Esempio.zip"))
            Assert.Contains("Esempio.xml", voci.Keys)
            Assert.Contains("TWS.cfg", voci.Keys)
            ' The packed project file must match the copy on disk byte for byte.
            Assert.Equal(IO.File.ReadAllBytes(file), voci("Esempio.sdr"))
            Assert.False(IO.File.Exists(zip))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub LaGuidaApreLaSuaPagina()
        Dim fm = Programma()
        Dim pagina = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DR.htm")
        Assert.True(IO.File.Exists(pagina))
        ' Ui.Viewer returns the path that the help click asked to open, which must be the help
        ' page next to the binaries.
        Dim aperta = Ui.Viewer(Cartella, Sub() fm.msHelpHelp.PerformClick())
        Assert.Equal(pagina, aperta)
    End Sub

    <Fact>
    Public Sub InformazioniMostraNomeEVersione()
        Dim fm = Programma()
        Dim visto As String = Nothing, logo As Image = Nothing
        Ui.Modal(Sub(d)
                   ' The first two controls of the single flow panel hold the name and the
                   ' version, joined here with "|".
                   visto = String.Join("|", d.Controls.OfType(Of FlowLayoutPanel)().Single().Controls.Cast(Of Control)().Take(2).Select(Function(c) c.Text))
                   logo = d.Controls.OfType(Of PictureBox)().Single().Image
                   d.Close()
               End Sub)
        fm.msHelpAbout.PerformClick()
        Assert.Equal("Z-NET4 Data Recorder|1.39", visto)
        Assert.NotNull(logo)
    End Sub

    <Fact>
    Public Sub LoSplashSiVedeMentreDRParte()
        ' The program runs as a separate process with its own configuration folder, so the splash
        ' is seen from a real start.
        Dim psi As New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DR.exe") & """") With {.UseShellExecute = False}
        psi.EnvironmentVariables("XDG_CONFIG_HOME") = Path.Combine(Cartella, "splash")
        Using p = Process.Start(psi)
            Try
                ' Lo splash (600x400, al centro dello schermo) si vede prima della finestra principale,
                ' che resta quando lo splash se ne è andato.
                Dim splash As String = Nothing
                ' Up to 60 seconds are allowed for a 600x400 window to become viewable.
                Assert.True(Ui.Pump(Function()
                                        splash = Finestre600x400().FirstOrDefault(AddressOf Visibile)
                                        Return splash IsNot Nothing
                                    End Function, 60))
                ' Passes only when the splash window is no longer viewable while the main window
                ' is.
                Assert.True(Ui.Pump(Function() Not Visibile(splash) AndAlso FinestraPrincipale(), 60))
            Finally
                ' WaitForExit after Kill makes sure the process has ended before Using disposes
                ' its handle.
                p.Kill()
                p.WaitForExit()
            End Try
        End Using
    End Sub

    ' ---- aiuti ----

    Private Shared Function Xwininfo(args As String) As String
        Using p = Process.Start(New ProcessStartInfo("xwininfo", args) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
            ' Standard output is read to the end before WaitForExit, so a full pipe cannot stop
            ' the child before it exits.
            Dim o = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return o
        End Using
    End Function

    Private Shared Function Finestre600x400() As IEnumerable(Of String)
        ' Lines of the window tree with 600x400 geometry. The first token of each trimmed line is
        ' the window id. ToList runs xwininfo once for each call.
        Return Xwininfo("-root -tree").Split(CChar(vbLf)).Where(Function(l) l.Contains(" 600x400+")).Select(Function(l) l.Trim().Split(" "c)(0)).ToList()
    End Function

    Private Shared Function Visibile(id As String) As Boolean
        ' A window counts as visible when xwininfo reports its map state as IsViewable. A Nothing
        ' id gives False without running the tool.
        Return id IsNot Nothing AndAlso Xwininfo("-id " & id).Contains("IsViewable")
    End Function

    Private Shared Function FinestraPrincipale() As Boolean
        ' True when any window in the tree has the main window's title and is viewable.
        Return Xwininfo("-root -tree").Split(CChar(vbLf)).Any(Function(l) l.Contains("Z-NET4 Data Recorder") AndAlso Visibile(l.Trim().Split(" "c)(0)))
    End Function

End Class
