Imports System.IO
Imports EVLETIX
Imports Xunit

''' <summary>
''' Il progetto d'esempio per le prove, e un canale cancellato che lascia le pagine al salvataggio.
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
    Public Sub UnCanaleCancellatoLasciaLePagine()
        Dim dr As DataRec.DataRecorder = DataRec.DataRecorder.Restore(CopiaEsempio())
        dr.Tabelle.Channels.FindChannelByName("Temperatura").Delete()
        dr.Save()

        Dim riaperto As DataRec.DataRecorder = DataRec.DataRecorder.Restore(dr.File)
        Assert.Equal(2, riaperto.Tabelle.Channels.Count)
        Assert.Single(riaperto.Tabelle.Pages(0).GetChannelPageRows)
    End Sub

End Class
