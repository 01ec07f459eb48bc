Option Strict On
Option Explicit On


'''<summary>
'''  Classe di risorse fortemente tipizzata per la ricerca di stringhe localizzate e così via.
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "15.0.0.0"),  _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
Friend Class TestiLoc

    Private Shared resourceMan As Global.System.Resources.ResourceManager

    Private Shared resourceCulture As Global.System.Globalization.CultureInfo

    Friend Sub New()
        MyBase.New
    End Sub

    '''<summary>
    '''  Restituisce l'istanza di ResourceManager nella cache utilizzata da questa classe.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("EVLETIX.TestiLoc", GetType(TestiLoc).Assembly)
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
    Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return resourceCulture
        End Get
        Set
            resourceCulture = value
        End Set
    End Property

    '''<summary>
    '''  Cerca una stringa localizzata simile a Canale.
    '''</summary>
    Friend Shared ReadOnly Property Canale() As String
        Get
            Return ResourceManager.GetString("Canale", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Cerca una stringa localizzata simile a Canali dupplicati.
    '''</summary>
    Friend Shared ReadOnly Property CanaliDupplicati() As String
        Get
            Return ResourceManager.GetString("CanaliDupplicati", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Cerca una stringa localizzata simile a Code.
    '''</summary>
    Friend Shared ReadOnly Property Code() As String
        Get
            Return ResourceManager.GetString("Code", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Cerca una stringa localizzata simile a Errore generazione file CSV.
    '''</summary>
    Friend Shared ReadOnly Property CSVErrore() As String
        Get
            Return ResourceManager.GetString("CSVErrore", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Cerca una stringa localizzata simile a File CSV creato correttamente.
    '''</summary>
    Friend Shared ReadOnly Property CSVGenerato() As String
        Get
            Return ResourceManager.GetString("CSVGenerato", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Cerca una stringa localizzata simile a Data/ora.
    '''</summary>
    Friend Shared ReadOnly Property DataOra() As String
        Get
            Return ResourceManager.GetString("DataOra", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Cerca una stringa localizzata simile a Il database è stato aperto correttamente.
    '''</summary>
    Friend Shared ReadOnly Property DBApertoCorrettamente() As String
        Get
            Return ResourceManager.GetString("DBApertoCorrettamente", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Cerca una stringa localizzata simile a Errore caricamento immagine.
    '''</summary>
    Friend Shared ReadOnly Property ErorreCaricamentoImmagine() As String
        Get
            Return ResourceManager.GetString("ErorreCaricamentoImmagine", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Cerca una stringa localizzata simile a Errore apertura database.
    '''</summary>
    Friend Shared ReadOnly Property ErroreAperturaDB() As String
        Get
            Return ResourceManager.GetString("ErroreAperturaDB", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Cerca una stringa localizzata simile a Errore in inserimento date.
    '''</summary>
    Friend Shared ReadOnly Property ErroreData() As String
        Get
            Return ResourceManager.GetString("ErroreData", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Cerca una stringa localizzata simile a Errore elementi.
    '''</summary>
    Friend Shared ReadOnly Property ErroreElementi() As String
        Get
            Return ResourceManager.GetString("ErroreElementi", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Cerca una stringa localizzata simile a Errore penne.
    '''</summary>
    Friend Shared ReadOnly Property ErrorePenne() As String
        Get
            Return ResourceManager.GetString("ErrorePenne", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Cerca una stringa localizzata simile a Errore in selezione della penna.
    '''</summary>
    Friend Shared ReadOnly Property ErroreSelezionePenna() As String
        Get
            Return ResourceManager.GetString("ErroreSelezionePenna", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Cerca una stringa localizzata simile a Errore settings stampante.
    '''</summary>
    Friend Shared ReadOnly Property ErroreSettingsStampante() As String
        Get
            Return ResourceManager.GetString("ErroreSettingsStampante", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Cerca una stringa localizzata simile a Errore stampante.
    '''</summary>
    Friend Shared ReadOnly Property ErroreStampante() As String
        Get
            Return ResourceManager.GetString("ErroreStampante", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Cerca una stringa localizzata simile a Errore in stringa query.
    '''</summary>
    Friend Shared ReadOnly Property ErroreStringaQuery() As String
        Get
            Return ResourceManager.GetString("ErroreStringaQuery", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Cerca una stringa localizzata simile a Evento.
    '''</summary>
    Friend Shared ReadOnly Property Evento() As String
        Get
            Return ResourceManager.GetString("Evento", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Cerca una stringa localizzata simile a Valore medio.
    '''</summary>
    Friend Shared ReadOnly Property GridPenneColumnsAverage() As String
        Get
            Return ResourceManager.GetString("GridPenneColumnsAverage", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Cerca una stringa localizzata simile a Colore.
    '''</summary>
    Friend Shared ReadOnly Property GridPenneColumnsColore() As String
        Get
            Return ResourceManager.GetString("GridPenneColumnsColore", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Cerca una stringa localizzata simile a Valore cursore.
    '''</summary>
    Friend Shared ReadOnly Property GridPenneColumnsCursorValue() As String
        Get
            Return ResourceManager.GetString("GridPenneColumnsCursorValue", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Cerca una stringa localizzata simile a Massimo.
    '''</summary>
    Friend Shared ReadOnly Property GridPenneColumnsMax() As String
        Get
            Return ResourceManager.GetString("GridPenneColumnsMax", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Cerca una stringa localizzata simile a Minimo.
    '''</summary>
    Friend Shared ReadOnly Property GridPenneColumnsMin() As String
        Get
            Return ResourceManager.GetString("GridPenneColumnsMin", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Cerca una stringa localizzata simile a UM.
    '''</summary>
    Friend Shared ReadOnly Property GridPenneColumnsUdM() As String
        Get
            Return ResourceManager.GetString("GridPenneColumnsUdM", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Cerca una stringa localizzata simile a Valore zero.
    '''</summary>
    Friend Shared ReadOnly Property GridPenneColumnsValoreZero() As String
        Get
            Return ResourceManager.GetString("GridPenneColumnsValoreZero", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Cerca una stringa localizzata simile a Impossibile deserializzare.
    '''</summary>
    Friend Shared ReadOnly Property ImpossibileDeserializzare() As String
        Get
            Return ResourceManager.GetString("ImpossibileDeserializzare", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Cerca una stringa localizzata simile a Impossibile serializzare.
    '''</summary>
    Friend Shared ReadOnly Property ImpossibileSerializzare() As String
        Get
            Return ResourceManager.GetString("ImpossibileSerializzare", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Cerca una stringa localizzata simile a Il logo è troppo grande.
    '''</summary>
    Friend Shared ReadOnly Property LogoTroppoGrande() As String
        Get
            Return ResourceManager.GetString("LogoTroppoGrande", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Cerca una stringa localizzata simile a Database già aperto.
    '''</summary>
    Friend Shared ReadOnly Property MDBaperto() As String
        Get
            Return ResourceManager.GetString("MDBaperto", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Cerca una stringa localizzata simile a Errore nel database.
    '''</summary>
    Friend Shared ReadOnly Property MDBErrore() As String
        Get
            Return ResourceManager.GetString("MDBErrore", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Cerca una stringa localizzata simile a Curva.
    '''</summary>
    Friend Shared ReadOnly Property Penna() As String
        Get
            Return ResourceManager.GetString("Penna", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Cerca una stringa localizzata simile a Tempo.
    '''</summary>
    Friend Shared ReadOnly Property Tempo() As String
        Get
            Return ResourceManager.GetString("Tempo", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Cerca una stringa localizzata simile a Timeout.
    '''</summary>
    Friend Shared ReadOnly Property Timeout() As String
        Get
            Return ResourceManager.GetString("Timeout", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Cerca una stringa localizzata simile a Verifica della disponibilità di un aggiornamento.
    '''</summary>
    Friend Shared ReadOnly Property UpdateCheck() As String
        Get
            Return ResourceManager.GetString("UpdateCheck", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Cerca una stringa localizzata simile a Impossibile verificare la disponibilità di un aggiornamento..
    '''</summary>
    Friend Shared ReadOnly Property UpdateError() As String
        Get
            Return ResourceManager.GetString("UpdateError", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Cerca una stringa localizzata simile a Un aggiornamento è disponibile.
    '''</summary>
    Friend Shared ReadOnly Property UpdateNewVersion() As String
        Get
            Return ResourceManager.GetString("UpdateNewVersion", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Cerca una stringa localizzata simile a Non ci sono aggiornamenti disponibili sul server.
    '''</summary>
    Friend Shared ReadOnly Property UpdateNoNewVersion() As String
        Get
            Return ResourceManager.GetString("UpdateNoNewVersion", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Cerca una stringa localizzata simile a Valore.
    '''</summary>
    Friend Shared ReadOnly Property Valore() As String
        Get
            Return ResourceManager.GetString("Valore", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Cerca una stringa localizzata simile a Valori.
    '''</summary>
    Friend Shared ReadOnly Property Valori() As String
        Get
            Return ResourceManager.GetString("Valori", resourceCulture)
        End Get
    End Property
End Class
