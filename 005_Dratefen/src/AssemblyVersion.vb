''' <summary>
''' Holds compile-time constants describing the application: its version strings, name, GUID, option
''' number and vendor contact details. VersionEVLETIX and Version carry the same value, so keeping
''' them equal means editing both; WINDOWS_SERVICE_OPTION is private to this module.
''' </summary>
Module AssemblyVersion

    Public Const VersionEVLETIX = "1.39.0.0"
    Public Const Company As String = "Dratefen"
    Public Const CompanyFull As String = "Dratefen S.r.l."
    Public Const Copyright As String = "Copyright © 2003-2018 Dratefen S.r.l."
    Public Const CompanyWEB As String = "http://www.dratefen.example"
    Public Const CompanyEmail As String = "supporto@dratefen.example"

#Region " Info Versione "

    Const WINDOWS_SERVICE_OPTION As String = "Windows Service"

    Public Const OPTION_NUMBER As Integer = 4

    Public Const ApplicationName As String = "Resource"

    Public Const Version = "1.39.0.0"

    Public Const GUID As String = "27C79E9E-4745-4f85-BFF2-25A53E3258BA"

#End Region
End Module
