' The DataRecorder keeps process-wide state (modMainDR, settings files, the UI thread): one test at a time.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>La chiusura della finestra principale che una prova ha mostrato.</summary>
Friend Module Chiusura

    ''' <summary>
    ''' La chiude senza la domanda di salvataggio, che in una prova resterebbe aperta, e ferma il timer di
    ''' 1 s del server OPC UA che il suo Load ha avviato: sotto Mono un timer ancora attivo quando il runner
    ''' scarica il dominio delle prove può bloccare il runner.
    ''' </summary>
    Public Sub ChiudiFinestraPrincipale(ByVal f As EVLETIX.frmMain)
        f.Modificato = False
        f.Close()
        Dim timer = GetType(EVLETIX.Driver.ServerOPC).GetField("_mTimer", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        CType(timer.GetValue(EVLETIX.modMainDR.ServerOPC), Timers.Timer)?.Stop()
    End Sub

End Module
