''' <summary>
''' A Module without an access modifier is Friend, so these constants are visible only inside this
''' assembly.
''' </summary>
Module AssemblyVersion

    ''' <summary>
    ''' Versione dell'applicazione
    ''' </summary>
    Public Const VersionEVLETIX As String = "1.39.0.0"

    Public Const Company As String = "Vendor"
    Public Const CompanyFull As String = "Vendor S.r.l."
    Public Const Copyright As String = "Copyright © 2003-2018 Vendor S.r.l."
    Public Const CompanyWEB As String = "http://www.vendor.example"
    Public Const CompanyEmail As String = "supporto@vendor.example"

    Private Const WINDOWS_SERVICE_OPTION = "Windows Service"
    Public Const OPTION_NUMBER As Integer = 4

    Public Const ApplicationName As String = "Z-NET4 Data Recorder"
    Public Const ShortName As String = "DataRecorder"
    ''' <summary>
    ''' Keep equal to VersionEVLETIX; the two are independent literals.
    ''' </summary>
    Public Const Version As String = "1.39.0.0"
    Public Const GUID As String = "6650073C-6EA1-47b0-9406-F3D45608BB47" ' No change required, usato per lo Startup
    ' Stringa per la partizione dei valori di registro e della personalizzazione UI
    Public Const AppID As Integer = 1001 ' No change required
    ' Porta di default in cui viene aperto il servizio HttpServer
    Public Const HttpDefaultPort As Integer = 40001 ' No change required
    ' Porta di default in cui viene aperto il servizio TcpSrvListener
    Public Const TcpDefaultPort As Integer = 40002 ' No change required
    ' Estensione di Data Recorder
    Public Const ProjectExtension As String = ".sdr"
    ' AplicationID
    Public Const ApplicationID As String = "RecoData"

End Module
