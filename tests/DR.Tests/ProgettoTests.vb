Imports System.IO
Imports EVLETIX
Imports Xunit

''' <summary>
''' Apertura e salvataggio di un progetto (.sdr con le tabelle nel .xml accanto).
''' </summary>
Public Class ProgettoTests

    ''' <summary>
    ''' Copia il progetto d'esempio in una cartella nuova e restituisce il percorso del .sdr.
    ''' </summary>
    Friend Shared Function CopiaEsempio() As String
        Dim cartella As String = Path.Combine(Path.GetTempPath(), "DR.Tests", System.Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(cartella)
        Dim origine As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Esempio")
        For Each f As String In Directory.GetFiles(origine)
            File.Copy(f, Path.Combine(cartella, Path.GetFileName(f)))
        Next
        Return Path.Combine(cartella, "Esempio.sdr")
    End Function

    <Fact>
    Public Sub ApreSalvaERiapreIlProgetto()
        Dim file As String = CopiaEsempio()

        Dim dr As DataRec.DataRecorder = DataRec.DataRecorder.Restore(file)
        Assert.Equal("Esempio", dr.NomeFile)
        Assert.Equal(Path.GetDirectoryName(file) & Path.DirectorySeparatorChar, dr.Folder)
        Assert.Equal("127.0.0.1", dr.IndirizzoIP)
        Assert.Equal(5020, dr.Porta)
        Assert.Equal(3, dr.Tabelle.Channels.Count)
        Assert.Equal(1, dr.Tabelle.Pages.Count)
        Dim temperatura As DataRec.DataRecDS.ChannelsRow = dr.Tabelle.Channels.FindChannelByName("Temperatura")
        Assert.Equal("°C", temperatura.UdMRow.Name)
        Assert.False(modMainDR.ChannelIsDigital(temperatura))
        Assert.True(modMainDR.ChannelIsDigital(dr.Tabelle.Channels.FindChannelByName("Pompa")))
        Assert.Equal(2, dr.Tabelle.Pages(0).GetChannelPageRows.Length)

        dr.NomeFileRec = "Prova"
        dr.Tabelle.Pages.AddPagesRow("Digitali", 0, True, False, False)
        dr.Tabelle.UdM.Rows.Add(Nothing, "bar", "Pressione")
        dr.Save()

        Dim riaperto As DataRec.DataRecorder = DataRec.DataRecorder.Restore(file)
        Assert.Equal("Prova", riaperto.NomeFileRec)
        Assert.Equal(2, riaperto.Tabelle.Pages.Count)
        Assert.True(riaperto.Tabelle.Pages(1).ReportGraph)
        Assert.Equal(0, riaperto.Tabelle.Pages(1).Type)
        Assert.Equal(2, riaperto.Tabelle.UdM.Count)
        Assert.Equal(3, riaperto.Tabelle.Channels.Count)
        Assert.Equal(2, riaperto.Tabelle.Pages.FindByIDPage(1).GetChannelPageRows.Length)
    End Sub

    <Fact>
    Public Sub UnCanaleCancellatoLasciaLePagine()
        Dim dr As DataRec.DataRecorder = DataRec.DataRecorder.Restore(CopiaEsempio())
        dr.Tabelle.Channels.FindChannelByName("Temperatura").Delete()
        dr.Save()

        Dim riaperto As DataRec.DataRecorder = DataRec.DataRecorder.Restore(dr.File)
        Assert.Equal(2, riaperto.Tabelle.Channels.Count)
        Assert.Single(riaperto.Tabelle.Pages(0).GetChannelPageRows)
    End Sub

End Class
