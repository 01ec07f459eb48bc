Imports System.Net.Sockets

Namespace Driver.Common

    ''' <summary>
    ''' Modbus TCP: ogni richiesta porta l'intestazione MBAP (transazione, protocollo 0, lunghezza,
    ''' unità) ed è seguita dalla risposta con lo stesso numero di transazione.
    ''' </summary>
    Public Class ModbusTcpMaster
        Inherits ModbusMaster

        Private mHost As String
        Private mPort As Integer
        Private mTimeout As Integer
        Private mClient As TcpClient
        Private mStream As NetworkStream
        ''' <summary>
        ''' Transaction id of the last request; it starts at 0, so the first request sends 1.
        ''' </summary>
        Private mTransaction As UShort

        Public Sub New(ByVal host As String, ByVal port As Integer, ByVal timeout As Integer)
            mHost = host
            mPort = port
            mTimeout = timeout
        End Sub

        Public Overrides Sub Open()
            mClient = New TcpClient()
            ' The connect runs asynchronously so the wait can be bound by mTimeout milliseconds;
            ' on expiry the client is closed and IOException is thrown.
            Dim ar As IAsyncResult = mClient.BeginConnect(mHost, mPort, Nothing, Nothing)
            If Not ar.AsyncWaitHandle.WaitOne(mTimeout) Then
                mClient.Close()
                Throw New IO.IOException(String.Format("Timeout di connessione a {0}:{1}", mHost, mPort))
            End If
            ' Rethrows any error of the connect attempt, such as a refused connection.
            mClient.EndConnect(ar)
            ' Small request frames are sent at once instead of being held back for coalescing.
            mClient.NoDelay = True
            mStream = mClient.GetStream()
            ' A read or write that exceeds mTimeout ends in IOException.
            mStream.ReadTimeout = mTimeout
            mStream.WriteTimeout = mTimeout
        End Sub

        Public Overrides Sub Close()
            If mClient IsNot Nothing Then
                mClient.Close()
                mClient = Nothing
                ' Clearing the stream makes Transact report the connection as not open.
                mStream = Nothing
            End If
        End Sub

        Protected Overrides Function Transact(ByVal slave As Byte, ByVal pdu() As Byte) As Byte()
            If mStream Is Nothing Then Throw New IO.IOException("Connessione Modbus TCP non aperta")
            ' Wraps from 65535 back to 0.
            mTransaction = CUShort((mTransaction + 1) And &HFFFF)
            ' The frame is a 7-byte MBAP header plus the PDU; bytes 2 and 3, the protocol id, stay
            ' 0 from array initialisation.
            Dim frame(6 + pdu.Length) As Byte
            frame(0) = CByte(mTransaction >> 8)
            frame(1) = CByte(mTransaction And &HFF)
            ' The length counts the unit id plus the PDU, so a 5-byte PDU gives 6.
            frame(4) = CByte((pdu.Length + 1) >> 8)
            frame(5) = CByte((pdu.Length + 1) And &HFF)
            frame(6) = slave
            Array.Copy(pdu, 0, frame, 7, pdu.Length)
            mStream.Write(frame, 0, frame.Length)

            Do
                Dim header() As Byte = readExactly(7)
                Dim len As Integer = (CInt(header(4)) << 8) Or header(5)
                ' A length below 2 leaves no room for both the unit id and a function code.
                If len < 2 Then Throw New IO.IOException("Lunghezza MBAP non valida")
                ' The unit id is already in header(6), so len - 1 bytes remain: len 7 gives a
                ' 6-byte PDU.
                Dim resp() As Byte = readExactly(len - 1)
                ' Risposte con un altro numero di transazione (in ritardo) vengono scartate.
                If header(0) = frame(0) AndAlso header(1) = frame(1) Then Return resp
            Loop
        End Function

        Private Function readExactly(ByVal n As Integer) As Byte()
            Dim buf(n - 1) As Byte
            Dim off As Integer = 0
            While off < n
                Dim r As Integer = mStream.Read(buf, off, n - off)
                ' Read returns 0 once the device has closed the connection; without this check the
                ' loop would never end.
                If r <= 0 Then Throw New IO.IOException("Connessione Modbus TCP chiusa dal dispositivo")
                off += r
            End While
            Return buf
        End Function

    End Class

End Namespace
