Imports System.IO
Imports EVLETIX
Imports Xunit

''' <summary>
''' L'avvio del programma: Init (come all'evento Startup di My.MyApp) e il caricamento della
''' finestra principale, poi l'apertura del progetto d'esempio dalla lista dei file recenti.
''' </summary>
Public Class AvvioTests

    <Fact>
    Public Sub AvviaEApreUnProgettoRecente()
        ' Le impostazioni dell'utente (DR.ini) vanno in una cartella di prova.
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(Path.GetTempPath(), "DR.Tests", System.Guid.NewGuid.ToString("N")))
        Dim file As String = ProgettoTests.CopiaEsempio()

        modMainDR.Init()
        Assert.NotNull(modMainDR.FormMain)
        Assert.NotNull(modMainDR.Logger)
        Assert.True(Directory.Exists(modMainDR.Setting.CartellaProgetti))

        modMainDR.Setting.FileRecenti = New List(Of String) From {file}
        Dim f As frmMain = modMainDR.FormMain
        f.Show()
        Application.DoEvents()
        Assert.True(f.ms.Visible)
        Assert.True(f.ts.Visible)
        Assert.Single(f.FileRecenti)

        f.msFileRecenti.DropDownItems(0).PerformClick()
        Application.DoEvents()
        Assert.NotNull(modMainDR.Progetto)
        Assert.Equal(file, modMainDR.Progetto.DR.File)
        Assert.EndsWith(file, f.Text)
        Assert.True(f.msVisualizza.Visible)
        Assert.True(f.dwForm.IsOpen)

        ChiudiFinestraPrincipale(f)
        Assert.True(IO.File.Exists(modMainDR.FileImpostazioni))
    End Sub

    <Fact>
    Public Sub AvviaRidottoApreLaFinestraRidottaAIcona()
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(Path.GetTempPath(), "DR.Tests", System.Guid.NewGuid.ToString("N")))
        modMainDR.Init()
        Dim f As frmMain = modMainDR.FormMain
        f.Show()
        Application.DoEvents()
        f.msStrumentiAvviaRidotto.PerformClick()
        ChiudiFinestraPrincipale(f)

        ' L'avvio successivo legge la spunta salvata in DR.ini.
        modMainDR.Init()
        f = modMainDR.FormMain
        Try
            f.Show()
            Application.DoEvents()
            Assert.Equal(FormWindowState.Minimized, f.WindowState)
            Assert.False(f.Visible)
        Finally
            ' Le prove che seguono leggono lo stesso DR.ini: vi torna la finestra normale, senza spunta.
            f.msStrumentiAvviaRidotto.Checked = False
            f.WindowState = FormWindowState.Normal
            ChiudiFinestraPrincipale(f)
        End Try
    End Sub

End Class
