Imports System.Resources
Imports System.Globalization

Namespace Risorse

''' <summary>
''' Testi del DataRecorder (Testi.resx, incorporato come EVLETIX.Risorse.Testi).
''' </summary>
Public Class Testi

    ''' <summary>
    ''' A single cached manager serves every text property of this class.
    ''' </summary>
    Private Shared mResourceManager As ResourceManager

    Public Shared ReadOnly Property ResourceManager As ResourceManager
        Get
            ' Built lazily on first use from the Testi resources embedded in this assembly.
            If mResourceManager Is Nothing Then mResourceManager = New ResourceManager("EVLETIX.Risorse.Testi", GetType(Testi).Assembly)
            Return mResourceManager
        End Get
    End Property

    ''' <summary>
    ''' Nothing until set, and then GetString uses the thread's current UI culture. A text missing
    ''' in one culture falls back to its parent culture and then to the neutral resources.
    ''' </summary>
    Public Shared Property Culture As CultureInfo

    Public Shared ReadOnly Property Abilitato As String
        Get
            ' Culture is read on every call, so setting it changes the language of every later
            ' read without rebuilding the manager.
            Return ResourceManager.GetString("Abilitato", Culture)
        End Get
    End Property

    Public Shared ReadOnly Property AvvioManuale As String
        Get
            Return ResourceManager.GetString("AvvioManuale", Culture)
        End Get
    End Property

    Public Shared ReadOnly Property AvvioSchedulatore As String
        Get
            Return ResourceManager.GetString("AvvioSchedulatore", Culture)
        End Get
    End Property

    Public Shared ReadOnly Property Calibration As String
        Get
            Return ResourceManager.GetString("Calibration", Culture)
        End Get
    End Property

    Public Shared ReadOnly Property Canale As String
        Get
            Return ResourceManager.GetString("Canale", Culture)
        End Get
    End Property

    ''' <summary>
    ''' The key is a string literal, so renaming the property leaves the resource entry it reads
    ''' unchanged.
    ''' </summary>
    Public Shared ReadOnly Property Code As String
        Get
            Return ResourceManager.GetString("Code", Culture)
        End Get
    End Property

    Public Shared ReadOnly Property Disabilitato As String
        Get
            Return ResourceManager.GetString("Disabilitato", Culture)
        End Get
    End Property

    Public Shared ReadOnly Property Esporta As String
        Get
            Return ResourceManager.GetString("Esporta", Culture)
        End Get
    End Property

    Public Shared ReadOnly Property FileNonEsistente As String
        Get
            Return ResourceManager.GetString("FileNonEsistente", Culture)
        End Get
    End Property

    Public Shared ReadOnly Property FirewallNoPorts As String
        Get
            Return ResourceManager.GetString("FirewallNoPorts", Culture)
        End Get
    End Property

    ''' <summary>
    ''' A key missing from every culture, neutral one included, makes GetString return Nothing
    ''' rather than throw.
    ''' </summary>
    Public Shared ReadOnly Property LicenzaCanali As String
        Get
            Return ResourceManager.GetString("LicenzaCanali", Culture)
        End Get
    End Property

    Public Shared ReadOnly Property LicenzaDemo As String
        Get
            Return ResourceManager.GetString("LicenzaDemo", Culture)
        End Get
    End Property

    Public Shared ReadOnly Property LicenzaNonTrovata As String
        Get
            Return ResourceManager.GetString("LicenzaNonTrovata", Culture)
        End Get
    End Property

    Public Shared ReadOnly Property LicenzaSingleInstance As String
        Get
            Return ResourceManager.GetString("LicenzaSingleInstance", Culture)
        End Get
    End Property

    ''' <summary>
    ''' GetString throws InvalidOperationException if the entry under this key is not a string.
    ''' </summary>
    Public Shared ReadOnly Property Name As String
        Get
            Return ResourceManager.GetString("Name", Culture)
        End Get
    End Property

    Public Shared ReadOnly Property OPC_RequestDisconnect As String
        Get
            Return ResourceManager.GetString("OPC_RequestDisconnect", Culture)
        End Get
    End Property

    Public Shared ReadOnly Property Pagina As String
        Get
            Return ResourceManager.GetString("Pagina", Culture)
        End Get
    End Property

    Public Shared ReadOnly Property ProgettoAperto As String
        Get
            Return ResourceManager.GetString("ProgettoAperto", Culture)
        End Get
    End Property

    ''' <summary>
    ''' No string is cached here; each read performs a fresh lookup under the current Culture.
    ''' </summary>
    Public Shared ReadOnly Property Punti As String
        Get
            Return ResourceManager.GetString("Punti", Culture)
        End Get
    End Property

    Public Shared ReadOnly Property PuntiIllimitati As String
        Get
            Return ResourceManager.GetString("PuntiIllimitati", Culture)
        End Get
    End Property

    Public Shared ReadOnly Property ReportGraph As String
        Get
            Return ResourceManager.GetString("ReportGraph", Culture)
        End Get
    End Property

    Public Shared ReadOnly Property ReportTable As String
        Get
            Return ResourceManager.GetString("ReportTable", Culture)
        End Get
    End Property

    Public Shared ReadOnly Property RicaricaProgetto As String
        Get
            Return ResourceManager.GetString("RicaricaProgetto", Culture)
        End Get
    End Property

    ''' <summary>
    ''' If no resource set can be found for the culture or the neutral fallback, GetString throws
    ''' MissingManifestResourceException.
    ''' </summary>
    Public Shared ReadOnly Property StartScheduler As String
        Get
            Return ResourceManager.GetString("StartScheduler", Culture)
        End Get
    End Property

    Public Shared ReadOnly Property StopScheduler As String
        Get
            Return ResourceManager.GetString("StopScheduler", Culture)
        End Get
    End Property

    Public Shared ReadOnly Property Type As String
        Get
            Return ResourceManager.GetString("Type", Culture)
        End Get
    End Property

    ''' <summary>
    ''' Lookups are case-sensitive by default, so the key must keep its lowercase ctl prefix exactly
    ''' as written.
    ''' </summary>
    Public Shared ReadOnly Property ctlReportImageTooBig As String
        Get
            Return ResourceManager.GetString("ctlReportImageTooBig", Culture)
        End Get
    End Property

End Class

End Namespace
