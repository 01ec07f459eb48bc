Option Explicit On
Option Strict On

''' <summary>
''' Identity constants for the application. VersionEVLETIX and Version hold the same string and must be
''' changed together.
''' </summary>
Module AssemblyVersion
    ' Info: VERSIONE
    Public Const VersionEVLETIX = "1.39.0.0"

    ' Info: IDENTIFICATIVO AZIENDA
    Public Const Company = "Dratefen"

    ' Info: IDENTIFICATIVO AZIENDA
    Public Const CompanyFull = "Dratefen S.r.l."

    ' Info: PIE' DI PAGINA DEI DOCUMENTI
    Public Const Copyright = "Copyright © 2003-2018 Dratefen S.r.l."

    ' Info: SITO WEB AZIENDALE
    Public Const CompanyWEB = "http://www.dratefen.example"

    ' Info: E-MAIL SUPPORTO
    Public Const CompanyEmail = "supporto@dratefen.example"

    Private Const WINDOWS_SERVICE_OPTION As String = "Windows Service"

    Public Const OPTION_NUMBER As Integer = 4

    Public Const ApplicationName As String = "Z-NET4 Trend Viewer"

    Public Const Version As String = "1.39.0.0"

    Public Const [GUID] As String = "E7B19D00-B4D7-4a4e-9ABC-4A0EABD66623"
End Module
