' Downloads a remote text file over HTTP as a cancellable background operation and reports the
' text through an event. BeginDownloadAppVer records the operation in mOperazione and then calls
' the base Start. The DoWork override dispatches on that field and stores the text in
' mCommandResult, and the OnCompleted override reads it back and raises CommandCompleted.
' getHttpStream and convertStreamToString share mReq, mRes and mReading, and Cancel and Abort
' consult the same fields to decide whether the pending request can still be aborted.
Imports Landador.Strumenti
Imports System.Net
Imports System.IO

Public Class CommandCompletedEventArgs
    Inherits EventArgs

    Private mResult As String

    Public Sub New(ByVal result As String)
        mResult = result
    End Sub

    Public ReadOnly Property Result() As String
        Get
            Return mResult
        End Get
    End Property

End Class

Public Class OperationCompletedEventArgs
    Inherits EventArgs

    Private mOperation As Http.Operazione

    Public Sub New(ByVal op As Http.Operazione)
        mOperation = op
    End Sub

    Public ReadOnly Property Operation() As Http.Operazione
        Get
            Return mOperation
        End Get
    End Property

End Class

Public Class Http
    Inherits Landador.Background.AsyncOperation

#Region " Shared "
    Private Const APP_VER_URL As String = "http://www.vendor.example/Software/EVLETIX3/TrendViewer_appver.xml"
#End Region

#Region " Member "
    Dim mReq As HttpWebRequest
    Dim mRes As HttpWebResponse
    ''' <summary>
    ''' Becomes True once convertStreamToString has wrapped the response stream, and from then on
    ''' Abort leaves the request alone; writes to it are made under SyncLock Me.
    ''' </summary>
    Dim mReading As Boolean

    Private mUser As String = String.Empty
    Private mPassword As String = String.Empty
    Private mAddress As String
    Private mPort As Integer = 80
    Private mTimeout As Integer = 10000

    Public Enum Operazione
        DownloadAppVer
    End Enum

    ''' <summary>
    ''' Set by BeginDownloadAppVer before Start and read again by both DoWork and OnCompleted, so
    ''' both see the same operation only if it is not changed while one runs.
    ''' </summary>
    Private mOperazione As Operazione
    Private mCommandResult As String

#End Region

    Public Event CommandCompleted As CommandCompletedEventHandler
    Public Event OperationCompleted As OperationCompletedEventHandler

    Public Sub New(ByVal address As String, ByVal port As Integer, ByVal user As String, ByVal password As String)
        MyBase.New()
        mAddress = address
        mPort = port
        mUser = user
        mPassword = password
    End Sub

    ''' <summary>
    ''' Leaves address and credentials unset, so mUser and mPassword stay empty strings and mPort
    ''' stays 80 until the properties are assigned.
    ''' </summary>
    Public Sub New(ByVal target As System.ComponentModel.ISynchronizeInvoke)
        MyBase.New(target)
    End Sub
    Public Sub New(ByVal target As System.ComponentModel.ISynchronizeInvoke, ByVal address As String, ByVal port As Integer, ByVal user As String, ByVal password As String)
        MyBase.New(target)
        mAddress = address
        mPort = port
        mUser = user
        mPassword = password
    End Sub

    ''' <summary>
    ''' A failure is rethrown only when no cancel was requested; after a cancel it is swallowed and
    ''' mCommandResult keeps whatever value it had before.
    ''' </summary>
    Protected Overrides Sub DoWork()
        Try
            Select Case mOperazione

                Case Operazione.DownloadAppVer
                    mCommandResult = DownloadAppVer()

            End Select
        Catch ex As Exception
            If Not CancelRequested Then
                Throw ex
            End If
        End Try
    End Sub

    Public Sub BeginDownloadAppVer()
        mOperazione = Operazione.DownloadAppVer
        Start()
    End Sub

    ''' <summary>
    ''' Also callable directly, in which case it runs on the caller's thread; any failure is
    ''' rewrapped as a plain Exception that carries only the message text.
    ''' </summary>
    Public Function DownloadAppVer() As String
        Dim url As String = APP_VER_URL
        Dim stream As Stream
        Dim res As String

        Try
            stream = getHttpStream(url)
            res = convertStreamToString(stream)
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try

        Return res
    End Function

    Protected Overrides Sub OnCompleted()
        Select Case mOperazione

            Case Operazione.DownloadAppVer
                OnCommand(mCommandResult)

        End Select
    End Sub

    ''' <summary>
    ''' Without a Target the event is raised at once on the current thread; otherwise the hidden
    ''' CommandCompletedEvent delegate is queued with BeginInvoke, so handlers run later on the
    ''' target's thread.
    ''' </summary>
    Protected Sub OnCommand(ByVal result As String)
        Dim e As New CommandCompletedEventArgs(result)

        If Target Is Nothing Then
            RaiseEvent CommandCompleted(Me, e)
        Else
            Target.BeginInvoke(CommandCompletedEvent, New Object() {Me, e})
        End If
    End Sub

    Protected Sub OnOperation(ByVal op As Operazione)
        Dim e As New OperationCompletedEventArgs(op)

        If Target Is Nothing Then
            RaiseEvent OperationCompleted(Me, e)
        Else
            Target.BeginInvoke(OperationCompletedEvent, New Object() {Me, e})
        End If
    End Sub

    Public Overrides Sub Cancel()
        MyBase.Cancel()
        Abort()
    End Sub

    Public Property Address() As String
        Get
            Return mAddress
        End Get
        Set(ByVal Value As String)
            mAddress = Value
        End Set
    End Property

    Public Property Port() As Integer
        Get
            Return mPort
        End Get
        Set(ByVal Value As Integer)
            mPort = Value
        End Set
    End Property

    Public Property Password() As String
        Get
            Return mPassword
        End Get
        Set(ByVal Value As String)
            mPassword = Value
        End Set
    End Property

    Public Property User() As String
        Get
            Return mUser
        End Get
        Set(ByVal Value As String)
            mUser = Value
        End Set
    End Property

    Public Property Timeout() As Integer
        Get
            Return mTimeout
        End Get
        Set(ByVal Value As Integer)
            mTimeout = Value
        End Set
    End Property

    ''' <summary>
    ''' Adds the port only when it is not 80, e.g. address "plc" with port 8080 gives "plc:8080",
    ''' while port 80 gives just "plc".
    ''' </summary>
    Private ReadOnly Property AddressPort() As String
        Get
            If mPort = 80 Then
                Return mAddress
            Else
                Return mAddress & ":" & mPort.ToString
            End If
        End Get
    End Property

    ''' <summary>
    ''' Aborts only a request that exists and is still waiting for its response; once reading has
    ''' started, the call does nothing.
    ''' </summary>
    Public Sub Abort()
        If Not mReading AndAlso Not mReq Is Nothing Then
            mReq.Abort()
        End If
    End Sub

    ''' <summary>
    ''' Clears mRes and mReading first so that Abort can act on the new request.
    ''' </summary>
    Private Function getHttpStream(ByVal url As String) As Stream
        mRes = Nothing
        SyncLock Me
            mReading = False
        End SyncLock

        mReq = WebRequest.Create(url)
        With mReq
            .Method = "GET"
            .Timeout = mTimeout
            Dim userpwd As NetworkCredential = New NetworkCredential(mUser, mPassword)
            .Credentials = userpwd
        End With

        Try
            mRes = mReq.GetResponse
            Return mRes.GetResponseStream()
        Catch ex As WebException
            If ex.Status = WebExceptionStatus.ProtocolError Then
                mRes = CType(ex.Response, HttpWebResponse)
                Dim msg As String = "Protocol Error: " & mRes.StatusCode & " - " & mRes.StatusDescription
                mRes.Close()
                Throw New Exception(msg)
            ElseIf ex.Status = WebExceptionStatus.Timeout Then
                Throw New Exception(TestiLoc.Timeout)
            ElseIf ex.Status = WebExceptionStatus.RequestCanceled Then
                AcknowledgeCancel()
                Throw New Exception(ex.Message & " - " & ex.Status.ToString)
            Else
                Throw New Exception(ex.Message & " - " & ex.Status.ToString)
            End If
        End Try

    End Function

    ''' <summary>
    ''' Returns an empty string for a null stream. mReading is set before ReadToEnd so a later Abort
    ''' no longer interrupts the body, and the Finally closes both the response and the reader
    ''' whether or not reading succeeded.
    ''' </summary>
    Private Function convertStreamToString(ByVal stmSource As Stream) As String

        Dim rSource As StreamReader = Nothing

        If Not IsNothing(stmSource) Then
            Try
                rSource = New StreamReader(stmSource)
                SyncLock Me
                    mReading = True
                End SyncLock
                Return rSource.ReadToEnd

            Catch ex As Exception
                Throw ex
            Finally
                mRes.Close()
                rSource.Close()
            End Try
        Else
            Return String.Empty
        End If
    End Function

End Class
