' Stand-in for the maker's framework: Windows-only services (console, http.sys URL reservations, firewall),
' answering as an unprivileged user on a machine that has none of them.
Imports System.Collections.ObjectModel

Namespace Landador.Win32

    Public Class Kernel32

        Protected Sub New()
        End Sub

        ''' <summary>There is no console to create: the process keeps the terminal it has. Returns False.</summary>
        Public Shared Function AllocConsole() As Boolean
            Return False
        End Function

        Public Shared Function FreeConsole() As Boolean
            Return False
        End Function

    End Class

End Namespace

Namespace Marcom.HttpApi

    ''' <summary>
    ''' An http.sys URL reservation. This machine has no reservation table: GetAll is empty and
    ''' Create/Delete are refused (UnauthorizedAccessException), as for a user without rights.
    ''' </summary>
    Public Class UrlReservation

        Private ReadOnly mUsers As New List(Of String)

        Public Sub New(ByVal url As String)
            Me.Url = url
        End Sub

        Public ReadOnly Property Url As String

        Public ReadOnly Property Users As ReadOnlyCollection(Of String)
            Get
                Return mUsers.AsReadOnly()
            End Get
        End Property

        Public Sub AddUser(ByVal account As String)
            mUsers.Add(account)
        End Sub

        Public Shared Function GetAll() As ReadOnlyCollection(Of UrlReservation)
            Return New List(Of UrlReservation)().AsReadOnly()
        End Function

        Public Sub Create()
            Throw New UnauthorizedAccessException("URL reservation " & Url & ": not allowed.")
        End Sub

        Public Sub Delete()
            Throw New UnauthorizedAccessException("URL reservation " & Url & ": not allowed.")
        End Sub

    End Class

End Namespace

Namespace Marcom.OPCUA

    <Flags()>
    Public Enum AccessRights As Byte
        None = 0
        Read = 1
        Write = 2
    End Enum

End Namespace

Namespace Marcom.OPCUA.Utility

    ''' <summary>Firewall rules of a program. There is no Windows firewall here: no ports are open, changes are refused.</summary>
    Public Class ConfigUtils

        Protected Sub New()
        End Sub

        Public Shared Function GetFirewallAccess(ByVal applicationPath As String) As List(Of Integer)
            Return New List(Of Integer)
        End Function

        Public Shared Sub SetFirewallAccess(ByVal applicationPath As String, ByVal ports As List(Of Integer))
            Throw New UnauthorizedAccessException("Firewall: not allowed.")
        End Sub

        ''' <summary>Removing nothing succeeds; removing ports is refused.</summary>
        Public Shared Sub RemoveFirewallAccess(ByVal ports As List(Of Integer))
            If ports IsNot Nothing AndAlso ports.Count > 0 Then Throw New UnauthorizedAccessException("Firewall: not allowed.")
        End Sub

    End Class

    ''' <summary>The log handed to the OPC UA helpers.</summary>
    Public Class Logger

        Protected Sub New()
        End Sub

        Public Shared Property Log As Marcom.McLog.Log

    End Class

End Namespace
