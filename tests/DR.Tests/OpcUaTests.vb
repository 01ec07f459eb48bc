Imports System.IO
Imports EVLETIX
Imports EVLETIX.OPCUA.Server
Imports Opc.Ua
Imports Xunit

''' <summary>
''' Il server OPC UA del programma avviato: i tag di sistema e dei canali, e le scritture di un
''' client (per la via di scrittura del nodo) che aprono un progetto, connettono e registrano.
''' </summary>
Public Class OpcUaTests

    ''' <summary>La scrittura di un client, passata dallo spazio degli indirizzi al gestore che il node manager ha messo sul nodo.</summary>
    Private Shared Function Scrivi(ByVal nm As DratefenNodeManager, ByVal tag As String, ByVal valore As Object) As ServiceResult
        Dim nodo As BaseVariableState = DirectCast(nm.Find(tag), BaseVariableState)
        Dim stato As StatusCode = StatusCodes.Good
        Dim ora As Date = Date.UtcNow
        Return nodo.OnWriteValue(nm.SystemContext, nodo, NumericRange.Empty, Nothing, valore, stato, ora)
    End Function

    Private Shared Function Valore(ByVal nm As DratefenNodeManager, ByVal tag As String) As BaseVariableState
        Return DirectCast(nm.Find(tag), BaseVariableState)
    End Function

    <Fact>
    Public Sub UnClientApreConnetteRegistraELeggeUnCanale()
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(Path.GetTempPath(), "DR.Tests", System.Guid.NewGuid.ToString("N")))
        ' Un server lasciato avviato da un altro test di questo processo tiene i tag di quel test.
        If modMainDR.ServerOPC.Server.IsRunning Then modMainDR.ServerOPC.Server.Stop()

        Using slave As New EngineSlave
            slave.Master.WriteSingleRegister(1, 0, 500US)
            Dim file As String = ProgettoTests.CopiaEsempio()
            Dim dr As DataRec.DataRecorder = DataRec.DataRecorder.Restore(file)
            dr.Porta = slave.Port
            dr.Save()

            modMainDR.Init()
            Dim f As frmMain = modMainDR.FormMain
            f.Show()
            Application.DoEvents()
            Dim nm As DratefenNodeManager = modMainDR.ServerOPC.Server.DratefenNodeManager
            For Each t As String In {"ProjectName", "RecordingFileName", "DownloadFolder", "Connected", "Recording", "Pause", "ClientConnected"}
                Assert.NotNull(Valore(nm, t))
            Next

            Assert.False(ServiceResult.IsBad(Scrivi(nm, "ProjectName", file)))
            Assert.Equal(file, modMainDR.Progetto.DR.File)
            Assert.Equal(file, Valore(nm, "ProjectName").Value)
            Dim temperatura As BaseVariableState = Valore(nm, "Channel.Temperatura")
            Assert.True(CBool(Valore(nm, "SaveOnDB.Temperatura").Value))

            Try
                Assert.False(ServiceResult.IsBad(Scrivi(nm, "Connected", True)))
                Assert.Equal(StatoEnum.Connesso, modMainDR.Progetto.Stato)
                Assert.True(Ui.Pump(Function() temperatura.StatusCode.Code = StatusCodes.Good AndAlso CDbl(temperatura.Value) = 50.0, 5))

                Assert.False(ServiceResult.IsBad(Scrivi(nm, "Recording", True)))
                Assert.True(modMainDR.Progetto.Recording)
                Assert.True(CBool(Valore(nm, "Recording").Value))
                ' Il flag di salvataggio di un canale non cambia durante la comunicazione.
                Assert.True(ServiceResult.IsBad(Scrivi(nm, "SaveOnDB.Temperatura", False)))

                Assert.False(ServiceResult.IsBad(Scrivi(nm, "Recording", False)))
                Assert.False(modMainDR.Progetto.Recording)
            Finally
                Scrivi(nm, "Connected", False)
            End Try
            Assert.Equal(StatoEnum.Disconnesso, modMainDR.Progetto.Stato)
            Assert.False(CBool(Valore(nm, "Connected").Value))
            ChiudiFinestraPrincipale(f)
        End Using
    End Sub

End Class
