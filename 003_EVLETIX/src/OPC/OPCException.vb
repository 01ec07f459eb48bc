' Turns an OPC or COM HRESULT into an exception. When the code is a defined OPCError member, the
' message comes from localized resources; otherwise it comes from the framework's own HRESULT
' mapping. ErrorCodeAndMessage joins the name, hex code and message for logging.
Imports System.Runtime.InteropServices

Namespace OPC
Public Class OPCException
    Inherits Exception

    Private mErrorCode As Integer
    Public ReadOnly Property ErrorCode() As Integer
        Get
            Return mErrorCode
        End Get
    End Property
    Public ReadOnly Property ErrorCodeAndMessage() As String
        Get
            If [Enum].IsDefined(GetType(OPCError), mErrorCode) Then
                Return CType(Me.ErrorCode, OPCError).ToString & " (" & IntegerToHex(mErrorCode) & "): " & Me.Message
            Else
                Return "(" & IntegerToHex(mErrorCode) & "): " & Me.Message
            End If
        End Get
    End Property

    Public Sub New(ByVal errorCode As Integer)
        MyBase.New(code2OPCErrorMessage(errorCode))
        mErrorCode = errorCode
    End Sub

    Private Shared Function IntegerToHex(ByVal i As Integer) As String
        ' Hex of a negative Integer gives its two's-complement digits, so -1 becomes 0xFFFFFFFF.
        ' Padding keeps small codes at eight digits, so 5 becomes 0x00000005.
        Return "0x" & Hex(i).PadLeft(8, "0"c)
    End Function

    Private Shared Function code2OPCErrorMessage(ByVal errorCode As Integer) As String
        Dim res As String

        If [Enum].IsDefined(GetType(OPCError), errorCode) Then
            res = Testi.OPCError.ResourceManager.GetString(CType(errorCode, OPCError).ToString)
        Else
            Try
                ' ThrowExceptionForHR throws the mapped exception for a failure code and returns
                ' normally for a success code, which leaves an empty message.
                Marshal.ThrowExceptionForHR(errorCode)
                res = String.Empty
            Catch ex As Exception
                res = ex.Message
            End Try
        End If

        Return res
    End Function

End Class
End Namespace
