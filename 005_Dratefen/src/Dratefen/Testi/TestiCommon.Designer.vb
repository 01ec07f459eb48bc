Namespace Dratefen.Testi
    
    '''<summary>
    '''  Classe di risorse fortemente tipizzata per la ricerca di stringhe localizzate e così via.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "15.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Class TestiCommon
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Restituisce l'istanza di ResourceManager nella cache utilizzata da questa classe.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("TestiCommon", GetType(TestiCommon).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Esegue l'override della proprietà CurrentUICulture del thread corrente per tutte le
        '''  ricerche di risorse eseguite utilizzando questa classe di risorse fortemente tipizzata.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a EVLETIXBridge v.
        '''</summary>
        Public Shared ReadOnly Property About() As String
            Get
                Return ResourceManager.GetString("About", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Aggiungi un «Dispositivo» per potervi collegare una variabile..
        '''</summary>
        Public Shared ReadOnly Property AggiungiDispositivo1() As String
            Get
                Return ResourceManager.GetString("AggiungiDispositivo1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Runtime server AVVIATO.
        '''</summary>
        Public Shared ReadOnly Property ApplicationStarted() As String
            Get
                Return ResourceManager.GetString("ApplicationStarted", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Runtime server FERMATO.
        '''</summary>
        Public Shared ReadOnly Property ApplicationStopped() As String
            Get
                Return ResourceManager.GetString("ApplicationStopped", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Applicazione.
        '''</summary>
        Public Shared ReadOnly Property Applicazione() As String
            Get
                Return ResourceManager.GetString("Applicazione", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a BadScaling.
        '''</summary>
        Public Shared ReadOnly Property BadScaling() As String
            Get
                Return ResourceManager.GetString("BadScaling", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Annulla.
        '''</summary>
        Public Shared ReadOnly Property btnAnnulla() As String
            Get
                Return ResourceManager.GetString("btnAnnulla", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a &amp;Applica.
        '''</summary>
        Public Shared ReadOnly Property btnApplica() As String
            Get
                Return ResourceManager.GetString("btnApplica", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a &amp;Aiuto.
        '''</summary>
        Public Shared ReadOnly Property btnHelp() As String
            Get
                Return ResourceManager.GetString("btnHelp", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Ok.
        '''</summary>
        Public Shared ReadOnly Property btnOK() As String
            Get
                Return ResourceManager.GetString("btnOK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Canale di comunicazione CHIUSO.
        '''</summary>
        Public Shared ReadOnly Property ClosedServerChannel() As String
            Get
                Return ResourceManager.GetString("ClosedServerChannel", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Scrittura comando CMD on.
        '''</summary>
        Public Shared ReadOnly Property CmdWriteVar() As String
            Get
                Return ResourceManager.GetString("CmdWriteVar", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Errore di comunicazione CRC.
        '''</summary>
        Public Shared ReadOnly Property ComErrorCRC() As String
            Get
                Return ResourceManager.GetString("ComErrorCRC", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Errore di comunicazione HEADER..
        '''</summary>
        Public Shared ReadOnly Property ComErrorHeader() As String
            Get
                Return ResourceManager.GetString("ComErrorHeader", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Errore numero pochi byte.
        '''</summary>
        Public Shared ReadOnly Property ComErrorPochiByte() As String
            Get
                Return ResourceManager.GetString("ComErrorPochiByte", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Errore di comunicazione TERMINATOR.
        '''</summary>
        Public Shared ReadOnly Property ComErrorTerminator() As String
            Get
                Return ResourceManager.GetString("ComErrorTerminator", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a CHIUSO.
        '''</summary>
        Public Shared ReadOnly Property CommunicationStateClosed() As String
            Get
                Return ResourceManager.GetString("CommunicationStateClosed", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a CHUSURA.
        '''</summary>
        Public Shared ReadOnly Property CommunicationStateClosing() As String
            Get
                Return ResourceManager.GetString("CommunicationStateClosing", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a CREATO.
        '''</summary>
        Public Shared ReadOnly Property CommunicationStateCreated() As String
            Get
                Return ResourceManager.GetString("CommunicationStateCreated", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a DIFETTOSO.
        '''</summary>
        Public Shared ReadOnly Property CommunicationStateFaulted() As String
            Get
                Return ResourceManager.GetString("CommunicationStateFaulted", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a APERTO.
        '''</summary>
        Public Shared ReadOnly Property CommunicationStateOpened() As String
            Get
                Return ResourceManager.GetString("CommunicationStateOpened", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a APERTURA.
        '''</summary>
        Public Shared ReadOnly Property CommunicationStateOpening() As String
            Get
                Return ResourceManager.GetString("CommunicationStateOpening", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Fermata del runtime..
        '''</summary>
        Public Shared ReadOnly Property CommunicationStopping() As String
            Get
                Return ResourceManager.GetString("CommunicationStopping", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Nuova configurazione.
        '''</summary>
        Public Shared ReadOnly Property ConfNuova() As String
            Get
                Return ResourceManager.GetString("ConfNuova", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Termine connessione.
        '''</summary>
        Public Shared ReadOnly Property ConnectEnd() As String
            Get
                Return ResourceManager.GetString("ConnectEnd", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Inizio connessione.
        '''</summary>
        Public Shared ReadOnly Property ConnectInit() As String
            Get
                Return ResourceManager.GetString("ConnectInit", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Connessione client in corso.
        '''</summary>
        Public Shared ReadOnly Property ConnessioneClient() As String
            Get
                Return ResourceManager.GetString("ConnessioneClient", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Connessione dispositivo &quot;{0}&quot; in corso.
        '''</summary>
        Public Shared ReadOnly Property ConnessioneDispositivo() As String
            Get
                Return ResourceManager.GetString("ConnessioneDispositivo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Attivazione log in corso.
        '''</summary>
        Public Shared ReadOnly Property ConnessioneLog() As String
            Get
                Return ResourceManager.GetString("ConnessioneLog", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Modem scollegato.
        '''</summary>
        Public Shared ReadOnly Property ConnessioneModemDisconnected() As String
            Get
                Return ResourceManager.GetString("ConnessioneModemDisconnected", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Impossibile collegarsi entro 45 secondi.
        '''</summary>
        Public Shared ReadOnly Property ConnessioneTimeOut() As String
            Get
                Return ResourceManager.GetString("ConnessioneTimeOut", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Impossibile collegarsi entro 45 secondi.
        '''</summary>
        Public Shared ReadOnly Property ConnessioneTimeOut2() As String
            Get
                Return ResourceManager.GetString("ConnessioneTimeOut2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Impossibile collegarsi entro {0} secondi.
        '''</summary>
        Public Shared ReadOnly Property ConnessioneWatchTime() As String
            Get
                Return ResourceManager.GetString("ConnessioneWatchTime", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Connetti.
        '''</summary>
        Public Shared ReadOnly Property Connetti() As String
            Get
                Return ResourceManager.GetString("Connetti", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Errore Controllo lunghezza.
        '''</summary>
        Public Shared ReadOnly Property ControlloLunghezza() As String
            Get
                Return ResourceManager.GetString("ControlloLunghezza", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Crearne prima una in &quot;Impostazioni Connessione&quot;.
        '''</summary>
        Public Shared ReadOnly Property CrearePrimaUnaConnessione() As String
            Get
                Return ResourceManager.GetString("CrearePrimaUnaConnessione", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Error setting data.
        '''</summary>
        Public Shared ReadOnly Property DataError() As String
            Get
                Return ResourceManager.GetString("DataError", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Data/Ora.
        '''</summary>
        Public Shared ReadOnly Property DataOra() As String
            Get
                Return ResourceManager.GetString("DataOra", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Di.
        '''</summary>
        Public Shared ReadOnly Property Di() As String
            Get
                Return ResourceManager.GetString("Di", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Disattivo.
        '''</summary>
        Public Shared ReadOnly Property Disattivo() As String
            Get
                Return ResourceManager.GetString("Disattivo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Disconessione.
        '''</summary>
        Public Shared ReadOnly Property Disconnect() As String
            Get
                Return ResourceManager.GetString("Disconnect", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Disconnection Request.
        '''</summary>
        Public Shared ReadOnly Property DisconnectionRequest() As String
            Get
                Return ResourceManager.GetString("DisconnectionRequest", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Connessione client fermata.
        '''</summary>
        Public Shared ReadOnly Property DisconnessioneClient() As String
            Get
                Return ResourceManager.GetString("DisconnessioneClient", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Dispositivo.
        '''</summary>
        Public Shared ReadOnly Property Dispositivo() As String
            Get
                Return ResourceManager.GetString("Dispositivo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Dispositivo: &quot;{0}&quot;.
        '''</summary>
        Public Shared ReadOnly Property DispositivoLog() As String
            Get
                Return ResourceManager.GetString("DispositivoLog", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Eccezzione.
        '''</summary>
        Public Shared ReadOnly Property Eccezione() As String
            Get
                Return ResourceManager.GetString("Eccezione", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a &lt;Email inviata&gt;.
        '''</summary>
        Public Shared ReadOnly Property EmailInviata() As String
            Get
                Return ResourceManager.GetString("EmailInviata", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a &lt;Email non inviata&gt;.
        '''</summary>
        Public Shared ReadOnly Property EmailNonInviata() As String
            Get
                Return ResourceManager.GetString("EmailNonInviata", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Attivazione tempo di aggiornamento.
        '''</summary>
        Public Shared ReadOnly Property EnableRefreshTime() As String
            Get
                Return ResourceManager.GetString("EnableRefreshTime", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Error 0.
        '''</summary>
        Public Shared ReadOnly Property Error0() As String
            Get
                Return ResourceManager.GetString("Error0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Error 1.
        '''</summary>
        Public Shared ReadOnly Property Error1() As String
            Get
                Return ResourceManager.GetString("Error1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Error setting BCD value.
        '''</summary>
        Public Shared ReadOnly Property ErrorBCD() As String
            Get
                Return ResourceManager.GetString("ErrorBCD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Codice: {0}.
        '''</summary>
        Public Shared ReadOnly Property ErrorCode() As String
            Get
                Return ResourceManager.GetString("ErrorCode", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Errore AddWatch.
        '''</summary>
        Public Shared ReadOnly Property ErroreAWL() As String
            Get
                Return ResourceManager.GetString("ErroreAWL", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Errore AddWatchList DB umfn.
        '''</summary>
        Public Shared ReadOnly Property ErroreAWLDB() As String
            Get
                Return ResourceManager.GetString("ErroreAWLDB", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Errore connessione DB.
        '''</summary>
        Public Shared ReadOnly Property ErroreConnessioneDB() As String
            Get
                Return ResourceManager.GetString("ErroreConnessioneDB", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Errore cancellazione di: &quot;{0}&quot;.
        '''</summary>
        Public Shared ReadOnly Property ErroreDelete() As String
            Get
                Return ResourceManager.GetString("ErroreDelete", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a ErrorReadFile.
        '''</summary>
        Public Shared ReadOnly Property ErrorReadFile() As String
            Get
                Return ResourceManager.GetString("ErrorReadFile", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a ErrorWriteFile.
        '''</summary>
        Public Shared ReadOnly Property ErrorWriteFile() As String
            Get
                Return ResourceManager.GetString("ErrorWriteFile", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esistono variabili non complete. Proseguire?.
        '''</summary>
        Public Shared ReadOnly Property ExistVarNonComp() As String
            Get
                Return ResourceManager.GetString("ExistVarNonComp", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a File not found &quot;1grp.dat&quot; file.
        '''</summary>
        Public Shared ReadOnly Property FileModbusFolderNotExist() As String
            Get
                Return ResourceManager.GetString("FileModbusFolderNotExist", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a File non trovato.
        '''</summary>
        Public Shared ReadOnly Property FileNonTrovato() As String
            Get
                Return ResourceManager.GetString("FileNonTrovato", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a File not found.
        '''</summary>
        Public Shared ReadOnly Property FileNotFound() As String
            Get
                Return ResourceManager.GetString("FileNotFound", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Can&apos;t create firewall rule, no number ports in interval.
        '''</summary>
        Public Shared ReadOnly Property FirewallNoPorts() As String
            Get
                Return ResourceManager.GetString("FirewallNoPorts", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a InitPolling.
        '''</summary>
        Public Shared ReadOnly Property FolderInitPolling() As String
            Get
                Return ResourceManager.GetString("FolderInitPolling", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Tipo connessione remoto.
        '''</summary>
        Public Shared ReadOnly Property HostRemoto() As String
            Get
                Return ResourceManager.GetString("HostRemoto", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a &lt;ADD&gt;.
        '''</summary>
        Public Shared ReadOnly Property ImportAdd() As String
            Get
                Return ResourceManager.GetString("ImportAdd", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Importazione file &quot;{0}&quot; terminata correttamente.
        '''</summary>
        Public Shared ReadOnly Property ImportazioneFileOK() As String
            Get
                Return ResourceManager.GetString("ImportazioneFileOK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Error value &lt;{0}&gt; of &lt;Active&gt; field.
        '''</summary>
        Public Shared ReadOnly Property ImportErrorActive() As String
            Get
                Return ResourceManager.GetString("ImportErrorActive", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Error CSV File.
        '''</summary>
        Public Shared ReadOnly Property ImportErrorCSV() As String
            Get
                Return ResourceManager.GetString("ImportErrorCSV", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Error integer value {0}.
        '''</summary>
        Public Shared ReadOnly Property ImportErrorIntValue() As String
            Get
                Return ResourceManager.GetString("ImportErrorIntValue", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Error Not Type Compatible.
        '''</summary>
        Public Shared ReadOnly Property ImportErrorNotCompatible() As String
            Get
                Return ResourceManager.GetString("ImportErrorNotCompatible", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Errore.
        '''</summary>
        Public Shared ReadOnly Property ImportErrorNum() As String
            Get
                Return ResourceManager.GetString("ImportErrorNum", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a &lt;MODIFY&gt;.
        '''</summary>
        Public Shared ReadOnly Property ImportModify() As String
            Get
                Return ResourceManager.GetString("ImportModify", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Importazione di riga &lt;{0}&gt;: &lt;{1}&gt;.
        '''</summary>
        Public Shared ReadOnly Property ImportRow() As String
            Get
                Return ResourceManager.GetString("ImportRow", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Fine importazione variabili.
        '''</summary>
        Public Shared ReadOnly Property ImportVarsFine() As String
            Get
                Return ResourceManager.GetString("ImportVarsFine", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Inizio importazione variabili.
        '''</summary>
        Public Shared ReadOnly Property ImportVarsInizio() As String
            Get
                Return ResourceManager.GetString("ImportVarsInizio", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Impossibile collegarsi.
        '''</summary>
        Public Shared ReadOnly Property ImpossibileCollegarsi() As String
            Get
                Return ResourceManager.GetString("ImpossibileCollegarsi", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Indirizzo di gruppo.
        '''</summary>
        Public Shared ReadOnly Property IndirizzoGruppo() As String
            Get
                Return ResourceManager.GetString("IndirizzoGruppo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Indirizzo iniziale.
        '''</summary>
        Public Shared ReadOnly Property IndirizzoIniziale() As String
            Get
                Return ResourceManager.GetString("IndirizzoIniziale", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Initialization Completed.
        '''</summary>
        Public Shared ReadOnly Property InitCompleated() As String
            Get
                Return ResourceManager.GetString("InitCompleated", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Init Connection OK.
        '''</summary>
        Public Shared ReadOnly Property InitConnectionOK() As String
            Get
                Return ResourceManager.GetString("InitConnectionOK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a InitPolling in progress.
        '''</summary>
        Public Shared ReadOnly Property InitPolling() As String
            Get
                Return ResourceManager.GetString("InitPolling", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a InitPolling.
        '''</summary>
        Public Shared ReadOnly Property InitPolling2() As String
            Get
                Return ResourceManager.GetString("InitPolling2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Canale di comunicazione INIZIALIZZAZIONE.
        '''</summary>
        Public Shared ReadOnly Property InitServerChannel() As String
            Get
                Return ResourceManager.GetString("InitServerChannel", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Canale di comunicazione INIZITALIZZATO.
        '''</summary>
        Public Shared ReadOnly Property InitServerChannelOK() As String
            Get
                Return ResourceManager.GetString("InitServerChannelOK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Last Read Time.
        '''</summary>
        Public Shared ReadOnly Property LastReadTime() As String
            Get
                Return ResourceManager.GetString("LastReadTime", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Licenza CORPORATE.
        '''</summary>
        Public Shared ReadOnly Property LicenzaCorporate() As String
            Get
                Return ResourceManager.GetString("LicenzaCorporate", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Licenza SERVICE.
        '''</summary>
        Public Shared ReadOnly Property LicenzaService() As String
            Get
                Return ResourceManager.GetString("LicenzaService", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Licenza SINGOLA.
        '''</summary>
        Public Shared ReadOnly Property LicenzaSingola() As String
            Get
                Return ResourceManager.GetString("LicenzaSingola", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Licenza su DONGLE USB.
        '''</summary>
        Public Shared ReadOnly Property LicenzaUSB() As String
            Get
                Return ResourceManager.GetString("LicenzaUSB", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Load runtime settings error.
        '''</summary>
        Public Shared ReadOnly Property LoadRuntimeSettingError() As String
            Get
                Return ResourceManager.GetString("LoadRuntimeSettingError", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Load runtime settings OK.
        '''</summary>
        Public Shared ReadOnly Property LoadRuntimeSettingOK() As String
            Get
                Return ResourceManager.GetString("LoadRuntimeSettingOK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Lunghezza.
        '''</summary>
        Public Shared ReadOnly Property Lunghezza() As String
            Get
                Return ResourceManager.GetString("Lunghezza", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Attivazione.
        '''</summary>
        Public Shared ReadOnly Property m_tmrPresenzaVar_Timer() As String
            Get
                Return ResourceManager.GetString("m_tmrPresenzaVar_Timer", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Add Connection.
        '''</summary>
        Public Shared ReadOnly Property mnuAddConnection_Click() As String
            Get
                Return ResourceManager.GetString("mnuAddConnection_Click", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Add Device.
        '''</summary>
        Public Shared ReadOnly Property mnuAddDispositivo_Click() As String
            Get
                Return ResourceManager.GetString("mnuAddDispositivo_Click", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Aggiunta variabili.
        '''</summary>
        Public Shared ReadOnly Property mnuAddVariabile_Click() As String
            Get
                Return ResourceManager.GetString("mnuAddVariabile_Click", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Aggiunta variabili....
        '''</summary>
        Public Shared ReadOnly Property mnuAddVariabile_Click2() As String
            Get
                Return ResourceManager.GetString("mnuAddVariabile_Click2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Nessuna.
        '''</summary>
        Public Shared ReadOnly Property Nessuna() As String
            Get
                Return ResourceManager.GetString("Nessuna", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a NonSottoscritto.
        '''</summary>
        Public Shared ReadOnly Property NonSottoscritto() As String
            Get
                Return ResourceManager.GetString("NonSottoscritto", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Non è possibile lasciare vuoto il nome della configurazione..
        '''</summary>
        Public Shared ReadOnly Property NotPossible1() As String
            Get
                Return ResourceManager.GetString("NotPossible1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Non è possibile cancellare l&apos;ultima configurazione..
        '''</summary>
        Public Shared ReadOnly Property NotPossible2() As String
            Get
                Return ResourceManager.GetString("NotPossible2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Nuova connessione.
        '''</summary>
        Public Shared ReadOnly Property NuovaConnessione() As String
            Get
                Return ResourceManager.GetString("NuovaConnessione", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Nuovo valore.
        '''</summary>
        Public Shared ReadOnly Property NuovoValore() As String
            Get
                Return ResourceManager.GetString("NuovoValore", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a OccupazioneConnessione ELAPSED.
        '''</summary>
        Public Shared ReadOnly Property OccupazioneConnessione_Elapsed() As String
            Get
                Return ResourceManager.GetString("OccupazioneConnessione_Elapsed", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a OccupazioneConnessione_Elapsed.
        '''</summary>
        Public Shared ReadOnly Property OccupazioneConnessione_Elapsed2() As String
            Get
                Return ResourceManager.GetString("OccupazioneConnessione_Elapsed2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Offline.
        '''</summary>
        Public Shared ReadOnly Property Offline() As String
            Get
                Return ResourceManager.GetString("Offline", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Online.
        '''</summary>
        Public Shared ReadOnly Property Online() As String
            Get
                Return ResourceManager.GetString("Online", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Deregistrazione OK.
        '''</summary>
        Public Shared ReadOnly Property OPC_Deregister_OK() As String
            Get
                Return ResourceManager.GetString("OPC_Deregister_OK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Chiusura connsessione OPC in corso.
        '''</summary>
        Public Shared ReadOnly Property OPC_disconnect() As String
            Get
                Return ResourceManager.GetString("OPC_disconnect", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Registrazione OK.
        '''</summary>
        Public Shared ReadOnly Property OPC_Register_OK() As String
            Get
                Return ResourceManager.GetString("OPC_Register_OK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Elemento OPCItem eliminato.
        '''</summary>
        Public Shared ReadOnly Property OPC_Removed_Item() As String
            Get
                Return ResourceManager.GetString("OPC_Removed_Item", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Richiesta accesso DB Disconnessione.
        '''</summary>
        Public Shared ReadOnly Property OPC_RequestDisconnect() As String
            Get
                Return ResourceManager.GetString("OPC_RequestDisconnect", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Elemento OPCItem richiesto.
        '''</summary>
        Public Shared ReadOnly Property OPC_Requested_Item() As String
            Get
                Return ResourceManager.GetString("OPC_Requested_Item", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Parametro.
        '''</summary>
        Public Shared ReadOnly Property Parametro() As String
            Get
                Return ResourceManager.GetString("Parametro", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Porta COM.
        '''</summary>
        Public Shared ReadOnly Property PortaCOM() As String
            Get
                Return ResourceManager.GetString("PortaCOM", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Porta remota.
        '''</summary>
        Public Shared ReadOnly Property PortaRemota() As String
            Get
                Return ResourceManager.GetString("PortaRemota", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Prima variabile.
        '''</summary>
        Public Shared ReadOnly Property PrimaVariabile() As String
            Get
                Return ResourceManager.GetString("PrimaVariabile", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Progetti EVLETIX.
        '''</summary>
        Public Shared ReadOnly Property ProgettiEVLETIX() As String
            Get
                Return ResourceManager.GetString("ProgettiEVLETIX", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Project load.
        '''</summary>
        Public Shared ReadOnly Property ProjectLoad() As String
            Get
                Return ResourceManager.GetString("ProjectLoad", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Punti illimitati.
        '''</summary>
        Public Shared ReadOnly Property PuntiIllimitati() As String
            Get
                Return ResourceManager.GetString("PuntiIllimitati", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Read generic profile.
        '''</summary>
        Public Shared ReadOnly Property ReadGenericProfile() As String
            Get
                Return ResourceManager.GetString("ReadGenericProfile", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Registrazione non riuscita.
        '''</summary>
        Public Shared ReadOnly Property RegistrazioneError() As String
            Get
                Return ResourceManager.GetString("RegistrazioneError", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Registrazione non riuscita. Valore: &lt;{0}&gt; dell&apos;item &quot;{1}&quot;.
        '''</summary>
        Public Shared ReadOnly Property RegistrazioneError3() As String
            Get
                Return ResourceManager.GetString("RegistrazioneError3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Retries.
        '''</summary>
        Public Shared ReadOnly Property Retries() As String
            Get
                Return ResourceManager.GetString("Retries", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Scaled.
        '''</summary>
        Public Shared ReadOnly Property Scaled() As String
            Get
                Return ResourceManager.GetString("Scaled", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Scrittura comando.
        '''</summary>
        Public Shared ReadOnly Property ScritturaComando() As String
            Get
                Return ResourceManager.GetString("ScritturaComando", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Scrittura variabile.
        '''</summary>
        Public Shared ReadOnly Property ScritturaVariabile() As String
            Get
                Return ResourceManager.GetString("ScritturaVariabile", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Selezionare &quot;Dispositivo&quot;.
        '''</summary>
        Public Shared ReadOnly Property SelezionaDispositivo() As String
            Get
                Return ResourceManager.GetString("SelezionaDispositivo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a &quot;.
        '''</summary>
        Public Shared ReadOnly Property SenzaNome() As String
            Get
                Return ResourceManager.GetString("SenzaNome", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a ServiceHost state.
        '''</summary>
        Public Shared ReadOnly Property ServiceHostState() As String
            Get
                Return ResourceManager.GetString("ServiceHostState", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Installed version service.
        '''</summary>
        Public Shared ReadOnly Property ServiceInstalled() As String
            Get
                Return ResourceManager.GetString("ServiceInstalled", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a &quot;{0}&quot; not found on the system.
        '''</summary>
        Public Shared ReadOnly Property ServiceNotInstalled() As String
            Get
                Return ResourceManager.GetString("ServiceNotInstalled", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a ServizioOPC_EVLETIX STARTED.
        '''</summary>
        Public Shared ReadOnly Property ServiceStarted() As String
            Get
                Return ResourceManager.GetString("ServiceStarted", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a ServizioOPC_EVLETIX STOPPED.
        '''</summary>
        Public Shared ReadOnly Property ServiceStopped() As String
            Get
                Return ResourceManager.GetString("ServiceStopped", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Stopped runtime server.
        '''</summary>
        Public Shared ReadOnly Property ServiceStopped2() As String
            Get
                Return ResourceManager.GetString("ServiceStopped2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Misura e scrittura file impostazioni.
        '''</summary>
        Public Shared ReadOnly Property SetAppSettings() As String
            Get
                Return ResourceManager.GetString("SetAppSettings", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Inizializzazione impostazioni.
        '''</summary>
        Public Shared ReadOnly Property SetSettings() As String
            Get
                Return ResourceManager.GetString("SetSettings", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Single variable write.
        '''</summary>
        Public Shared ReadOnly Property SingleVarWrite() As String
            Get
                Return ResourceManager.GetString("SingleVarWrite", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Socket Disconnected.
        '''</summary>
        Public Shared ReadOnly Property SocketDisconnected() As String
            Get
                Return ResourceManager.GetString("SocketDisconnected", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Sottoscritto.
        '''</summary>
        Public Shared ReadOnly Property Sottoscritto() As String
            Get
                Return ResourceManager.GetString("Sottoscritto", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a in esecuzione.
        '''</summary>
        Public Shared ReadOnly Property SrvStatePaused() As String
            Get
                Return ResourceManager.GetString("SrvStatePaused", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a ricezione dati.
        '''</summary>
        Public Shared ReadOnly Property SrvStateRunning() As String
            Get
                Return ResourceManager.GetString("SrvStateRunning", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Avviata in corso.
        '''</summary>
        Public Shared ReadOnly Property SrvStateStartPending() As String
            Get
                Return ResourceManager.GetString("SrvStateStartPending", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Chiuso.
        '''</summary>
        Public Shared ReadOnly Property SrvStateStopped() As String
            Get
                Return ResourceManager.GetString("SrvStateStopped", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Fermatura in corso.
        '''</summary>
        Public Shared ReadOnly Property SrvStateStopPending() As String
            Get
                Return ResourceManager.GetString("SrvStateStopPending", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Start application.
        '''</summary>
        Public Shared ReadOnly Property StartApplication() As String
            Get
                Return ResourceManager.GetString("StartApplication", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Starting Servizio .
        '''</summary>
        Public Shared ReadOnly Property StartingService() As String
            Get
                Return ResourceManager.GetString("StartingService", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Status.
        '''</summary>
        Public Shared ReadOnly Property Status() As String
            Get
                Return ResourceManager.GetString("Status", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Stop application.
        '''</summary>
        Public Shared ReadOnly Property StopApplication() As String
            Get
                Return ResourceManager.GetString("StopApplication", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Connessione.
        '''</summary>
        Public Shared ReadOnly Property strConnessione1() As String
            Get
                Return ResourceManager.GetString("strConnessione1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a DEMO mode.
        '''</summary>
        Public Shared ReadOnly Property strDemoMode() As String
            Get
                Return ResourceManager.GetString("strDemoMode", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Descrizione.
        '''</summary>
        Public Shared ReadOnly Property strDescr() As String
            Get
                Return ResourceManager.GetString("strDescr", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Errore.
        '''</summary>
        Public Shared ReadOnly Property strError() As String
            Get
                Return ResourceManager.GetString("strError", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Licenza.
        '''</summary>
        Public Shared ReadOnly Property StrLic() As String
            Get
                Return ResourceManager.GetString("StrLic", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Modifiche.
        '''</summary>
        Public Shared ReadOnly Property strModifiche() As String
            Get
                Return ResourceManager.GetString("strModifiche", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Modifiche.
        '''</summary>
        Public Shared ReadOnly Property strModifiche2() As String
            Get
                Return ResourceManager.GetString("strModifiche2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Not defined.
        '''</summary>
        Public Shared ReadOnly Property strNotDefined() As String
            Get
                Return ResourceManager.GetString("strNotDefined", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a OPC.
        '''</summary>
        Public Shared ReadOnly Property strOPC1() As String
            Get
                Return ResourceManager.GetString("strOPC1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a OPCitem.
        '''</summary>
        Public Shared ReadOnly Property StrOPCitem() As String
            Get
                Return ResourceManager.GetString("StrOPCitem", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a OPC server disabled.
        '''</summary>
        Public Shared ReadOnly Property strOPCServer2() As String
            Get
                Return ResourceManager.GetString("strOPCServer2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a OPC Server.
        '''</summary>
        Public Shared ReadOnly Property strOPCServer3() As String
            Get
                Return ResourceManager.GetString("strOPCServer3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a OPC_EVLETIX SERVER.
        '''</summary>
        Public Shared ReadOnly Property strOPCServer4() As String
            Get
                Return ResourceManager.GetString("strOPCServer4", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Pulse.
        '''</summary>
        Public Shared ReadOnly Property strPuls() As String
            Get
                Return ResourceManager.GetString("strPuls", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a TCP error.
        '''</summary>
        Public Shared ReadOnly Property strTCPerror() As String
            Get
                Return ResourceManager.GetString("strTCPerror", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a ValueError.
        '''</summary>
        Public Shared ReadOnly Property strValueError() As String
            Get
                Return ResourceManager.GetString("strValueError", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Valore non ammesso per la variabile &lt;{0}&gt;.
        '''</summary>
        Public Shared ReadOnly Property StrValueError2() As String
            Get
                Return ResourceManager.GetString("StrValueError2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Variabile non definita.
        '''</summary>
        Public Shared ReadOnly Property strVarNotDefined() As String
            Get
                Return ResourceManager.GetString("strVarNotDefined", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Attenzione.
        '''</summary>
        Public Shared ReadOnly Property strWarning() As String
            Get
                Return ResourceManager.GetString("strWarning", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Warning.
        '''</summary>
        Public Shared ReadOnly Property strWarning2() As String
            Get
                Return ResourceManager.GetString("strWarning2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Tipo di connessione.
        '''</summary>
        Public Shared ReadOnly Property TipoConnessione() As String
            Get
                Return ResourceManager.GetString("TipoConnessione", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Ultimo aggiornamento.
        '''</summary>
        Public Shared ReadOnly Property UltimoAggiornamento() As String
            Get
                Return ResourceManager.GetString("UltimoAggiornamento", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Check aggiornamento.
        '''</summary>
        Public Shared ReadOnly Property UpdateCheck() As String
            Get
                Return ResourceManager.GetString("UpdateCheck", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Errore durante la verifica disponibilità aggiornamento..
        '''</summary>
        Public Shared ReadOnly Property UpdateError() As String
            Get
                Return ResourceManager.GetString("UpdateError", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Errore durante il download dell&apos;aggiornamento..
        '''</summary>
        Public Shared ReadOnly Property UpdateError2() As String
            Get
                Return ResourceManager.GetString("UpdateError2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Nuova versione disponibile! Avviare l&apos;aggiornamento adesso?.
        '''</summary>
        Public Shared ReadOnly Property UpdateNewVersion() As String
            Get
                Return ResourceManager.GetString("UpdateNewVersion", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Non è disponibile alcuna nuova versione..
        '''</summary>
        Public Shared ReadOnly Property UpdateNoNewVersion() As String
            Get
                Return ResourceManager.GetString("UpdateNoNewVersion", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Range valori ammessi.
        '''</summary>
        Public Shared ReadOnly Property ValoriAmmessi() As String
            Get
                Return ResourceManager.GetString("ValoriAmmessi", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a BCD Values.
        '''</summary>
        Public Shared ReadOnly Property valoriBCD() As String
            Get
                Return ResourceManager.GetString("valoriBCD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esiste già una variabile con lo stesso nome..
        '''</summary>
        Public Shared ReadOnly Property VariabileEsistente() As String
            Get
                Return ResourceManager.GetString("VariabileEsistente", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Variabile incompatibile.
        '''</summary>
        Public Shared ReadOnly Property VariabileNonCompatibile() As String
            Get
                Return ResourceManager.GetString("VariabileNonCompatibile", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Aggiunta variabile.
        '''</summary>
        Public Shared ReadOnly Property Variabili() As String
            Get
                Return ResourceManager.GetString("Variabili", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a In attesa di chiusura dell&apos;applicazione..
        '''</summary>
        Public Shared ReadOnly Property WaitingAppClosed() As String
            Get
                Return ResourceManager.GetString("WaitingAppClosed", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a In attesa chiusura applicazione.
        '''</summary>
        Public Shared ReadOnly Property WaitingAppClosed2() As String
            Get
                Return ResourceManager.GetString("WaitingAppClosed2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Write on first variable.
        '''</summary>
        Public Shared ReadOnly Property WriteOnFirstVar() As String
            Get
                Return ResourceManager.GetString("WriteOnFirstVar", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
