Option Strict On
Option Explicit On

Imports System

    
    '''<summary>
    '''  Classe di risorse fortemente tipizzata per la ricerca di stringhe localizzate e così via.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "15.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Class OPCError
        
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
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("EVLETIX.OPCError", GetType(OPCError).Assembly)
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
        '''  Cerca una stringa localizzata simile a Impossibile connettersi al punto di connessione, massimo consentito uno.
        '''</summary>
        Friend Shared ReadOnly Property CONNECT_E_ADVISELIMIT() As String
            Get
                Return ResourceManager.GetString("CONNECT_E_ADVISELIMIT", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Impossibile completare la connessione a questo punto di connessione..
        '''</summary>
        Friend Shared ReadOnly Property CONNECT_E_CANNOTCONNECT() As String
            Get
                Return ResourceManager.GetString("CONNECT_E_CANNOTCONNECT", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a La connessione avviso non è stata stabilita con questo punto di connessione..
        '''</summary>
        Friend Shared ReadOnly Property CONNECT_E_NOCONNECTION() As String
            Get
                Return ResourceManager.GetString("CONNECT_E_NOCONNECTION", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Impossibile completare la connessione a causa della session esistente o della connessione da parte di un componente separato..
        '''</summary>
        Friend Shared ReadOnly Property CONNECT_E_OVERRIDDEN() As String
            Get
                Return ResourceManager.GetString("CONNECT_E_OVERRIDDEN", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Impossibile scrivere. L&apos;elemento non ha una connessione valida..
        '''</summary>
        Friend Shared ReadOnly Property OPC_E_BADRIGHTS() As String
            Get
                Return ResourceManager.GetString("OPC_E_BADRIGHTS", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Il server non può convertire il tipo di dati. Il valore non ha una connessione valida..
        '''</summary>
        Friend Shared ReadOnly Property OPC_E_BADTYPE() As String
            Get
                Return ResourceManager.GetString("OPC_E_BADTYPE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Riprovare sul server al momento occupato a elaborare una richiesta..
        '''</summary>
        Friend Shared ReadOnly Property OPC_E_BUSY() As String
            Get
                Return ResourceManager.GetString("OPC_E_BUSY", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Valore non impostato in questo punto di connessione..
        '''</summary>
        Friend Shared ReadOnly Property OPC_E_DEADBANDNOTSET() As String
            Get
                Return ResourceManager.GetString("OPC_E_DEADBANDNOTSET", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Non ottimizzabile perché non supportato dal server per questo punto di connessione..
        '''</summary>
        Friend Shared ReadOnly Property OPC_E_DEADBANDNOTSUPPORTED() As String
            Get
                Return ResourceManager.GetString("OPC_E_DEADBANDNOTSUPPORTED", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Impossibile aggiungere l&apos;elemento. Il server dispone di un elemento con lo stesso ID..
        '''</summary>
        Friend Shared ReadOnly Property OPC_E_DUPLICATENAME() As String
            Get
                Return ResourceManager.GetString("OPC_E_DUPLICATENAME", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a l server non supporta l&apos;impostazione dell&apos;ID di processo..
        '''</summary>
        Friend Shared ReadOnly Property OPC_E_INVALID_PID() As String
            Get
                Return ResourceManager.GetString("OPC_E_INVALID_PID", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Impossibile aggiungere il rango perché tale rango rifiuta i nomi dei dati specificati..
        '''</summary>
        Friend Shared ReadOnly Property OPC_E_INVALIDBRANCHNAME() As String
            Get
                Return ResourceManager.GetString("OPC_E_INVALIDBRANCHNAME", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Il server non può eseguire il caricamento dal file di configurazione specificato..
        '''</summary>
        Friend Shared ReadOnly Property OPC_E_INVALIDCONFIGFILE() As String
            Get
                Return ResourceManager.GetString("OPC_E_INVALIDCONFIGFILE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Il punto iniziale specificato (il valore di &quot;continuation point&quot;) non è più valido..
        '''</summary>
        Friend Shared ReadOnly Property OPC_E_INVALIDCONTINUATIONPOINT() As String
            Get
                Return ResourceManager.GetString("OPC_E_INVALIDCONTINUATIONPOINT", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Il filtro non è valido..
        '''</summary>
        Friend Shared ReadOnly Property OPC_E_INVALIDFILTER() As String
            Get
                Return ResourceManager.GetString("OPC_E_INVALIDFILTER", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a L&apos;handle client non è riconosciuto dal server..
        '''</summary>
        Friend Shared ReadOnly Property OPC_E_INVALIDHANDLE() As String
            Get
                Return ResourceManager.GetString("OPC_E_INVALIDHANDLE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Non valido per questo punto di connessione..
        '''</summary>
        Friend Shared ReadOnly Property OPC_E_INVALIDITEMID() As String
            Get
                Return ResourceManager.GetString("OPC_E_INVALIDITEMID", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Valore non valido specificato..
        '''</summary>
        Friend Shared ReadOnly Property OPC_E_INVALIDTIME() As String
            Get
                Return ResourceManager.GetString("OPC_E_INVALIDTIME", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Il server non supporta la bufferizzazione dei dati ..
        '''</summary>
        Friend Shared ReadOnly Property OPC_E_NOBUFFERING() As String
            Get
                Return ResourceManager.GetString("OPC_E_NOBUFFERING", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Il server non dispone di informazioni per questo punto di connessione..
        '''</summary>
        Friend Shared ReadOnly Property OPC_E_NOINFO() As String
            Get
                Return ResourceManager.GetString("OPC_E_NOINFO", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Sconosciuto percorso specificato o elemento.
        '''</summary>
        Friend Shared ReadOnly Property OPC_E_NOTFOUND() As String
            Get
                Return ResourceManager.GetString("OPC_E_NOTFOUND", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Il server non dispone di molte o parte delle informazioni per questo punto di connessione..
        '''</summary>
        Friend Shared ReadOnly Property OPC_E_NOTSUPPORTED() As String
            Get
                Return ResourceManager.GetString("OPC_E_NOTSUPPORTED", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Impossibile trascrivere il valore, un formato pubblico specificato è stato modificato..
        '''</summary>
        Friend Shared ReadOnly Property OPC_E_PUBLIC() As String
            Get
                Return ResourceManager.GetString("OPC_E_PUBLIC", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Impossibile trascrivere il valore, non corrisponde al larghezza del tipo di dati del valore esistente..
        '''</summary>
        Friend Shared ReadOnly Property OPC_E_RANGE() As String
            Get
                Return ResourceManager.GetString("OPC_E_RANGE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Non impostato una ratio di aggiornamento per questo punto di connessione..
        '''</summary>
        Friend Shared ReadOnly Property OPC_E_RATENOTSET() As String
            Get
                Return ResourceManager.GetString("OPC_E_RATENOTSET", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a l server non supporta il nome dell&apos;ID dell&apos;elemento..
        '''</summary>
        Friend Shared ReadOnly Property OPC_E_UNKNOWNITEMID() As String
            Get
                Return ResourceManager.GetString("OPC_E_UNKNOWNITEMID", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Il server non supporta il percorso Id dell&apos;elemento..
        '''</summary>
        Friend Shared ReadOnly Property OPC_E_UNKNOWNPATH() As String
            Get
                Return ResourceManager.GetString("OPC_E_UNKNOWNPATH", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Condizione già riconosciuta..
        '''</summary>
        Friend Shared ReadOnly Property OPC_S_ALREADYACKED() As String
            Get
                Return ResourceManager.GetString("OPC_S_ALREADYACKED", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Il valore non è stato trascritto con precisione, è stato ottenuto il più vicino..
        '''</summary>
        Friend Shared ReadOnly Property OPC_S_CLAMP() As String
            Get
                Return ResourceManager.GetString("OPC_S_CLAMP", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Si è verificato il superamento della coda.
        '''</summary>
        Friend Shared ReadOnly Property OPC_S_DATAQUEUEOVERFLOW() As String
            Get
                Return ResourceManager.GetString("OPC_S_DATAQUEUEOVERFLOW", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Si sta usando un valore di trascrizione in questo punto di connessione..
        '''</summary>
        Friend Shared ReadOnly Property OPC_S_INUSE() As String
            Get
                Return ResourceManager.GetString("OPC_S_INUSE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Il server non ha accesso o modificato il periodo di buffer..
        '''</summary>
        Friend Shared ReadOnly Property OPC_S_INVALIDBUFFERTIME() As String
            Get
                Return ResourceManager.GetString("OPC_S_INVALIDBUFFERTIME", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Il comportamento è stato modificato perché dimensione massima non è disponibile o dimensione massima desiderata è inferiore al server minimo..
        '''</summary>
        Friend Shared ReadOnly Property OPC_S_INVALIDMAXSIZE() As String
            Get
                Return ResourceManager.GetString("OPC_S_INVALIDMAXSIZE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Non supportato Aggiornamento Rate..l&apos;aggiornamento ratio server è stato modificato alla prossima Rate più evidente che può essere restituita..
        '''</summary>
        Friend Shared ReadOnly Property OPC_S_UNSUPPORTEDRATE() As String
            Get
                Return ResourceManager.GetString("OPC_S_UNSUPPORTEDRATE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Il filtro duplicato specificato..
        '''</summary>
        Friend Shared ReadOnly Property OPCCPX_E_FILTER_DUPLICATE() As String
            Get
                Return ResourceManager.GetString("OPCCPX_E_FILTER_DUPLICATE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Il filtro definito non ha prodotto un risultato..
        '''</summary>
        Friend Shared ReadOnly Property OPCCPX_E_FILTER_ERROR() As String
            Get
                Return ResourceManager.GetString("OPCCPX_E_FILTER_ERROR", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Il filtro presenta una sintassi errata..
        '''</summary>
        Friend Shared ReadOnly Property OPCCPX_E_FILTER_INVALID() As String
            Get
                Return ResourceManager.GetString("OPCCPX_E_FILTER_INVALID", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Il tipo di variabile del filtro si riferisce è cambiato..
        '''</summary>
        Friend Shared ReadOnly Property OPCCPX_E_TYPE_CHANGED() As String
            Get
                Return ResourceManager.GetString("OPCCPX_E_TYPE_CHANGED", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Il filtro non ha restituito risultati..
        '''</summary>
        Friend Shared ReadOnly Property OPCCPX_S_FILTER_NO_DATA() As String
            Get
                Return ResourceManager.GetString("OPCCPX_S_FILTER_NO_DATA", resourceCulture)
            End Get
        End Property
    End Class
