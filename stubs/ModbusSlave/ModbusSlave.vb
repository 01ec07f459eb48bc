' Stand-in for the Modbus I/O modules the recorder reads: a Modbus TCP slave that serves its
' data from memory on the loopback address (default 127.0.0.1:5020, "--port N" to change it),
' for any unit id. Function codes 1 and 2 read the bit table, 3 and 4 the register table, and
' 5, 6, 15 and 16 write them, so a value written over Modbus (coil or holding register) is what
' the matching discrete input or input register reads back. Other codes answer exception 1,
' addresses past 65535 exception 2, bad quantities or values exception 3.
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Module ModbusSlave

    Private ReadOnly mBit(65535) As Boolean
    Private ReadOnly mReg(65535) As UShort
    Private ReadOnly mLock As New Object

    Function Main(args As String()) As Integer
        Dim port As Integer = 5020
        For i As Integer = 0 To args.Length - 2
            If args(i) = "--port" Then port = Integer.Parse(args(i + 1))
        Next

        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("Modbus TCP slave listening on 127.0.0.1:" & port)
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Dim t As New Thread(Sub() servi(client)) With {.IsBackground = True}
            t.Start()
        Loop
    End Function

    ''' <summary>Answers the requests of one client until it disconnects.</summary>
    Private Sub servi(client As TcpClient)
        Try
            Using client
                Dim s As NetworkStream = client.GetStream()
                Dim mbap(6) As Byte
                Do While leggi(s, mbap)
                    ' MBAP: transaction id, protocol id, length (unit id + PDU), unit id
                    Dim lunghezza As Integer = mbap(4) * 256 + mbap(5)
                    If lunghezza < 2 OrElse lunghezza > 254 Then Exit Do
                    Dim pdu(lunghezza - 2) As Byte
                    If Not leggi(s, pdu) Then Exit Do

                    Dim risposta As Byte() = elabora(pdu)
                    Dim uscita(6 + risposta.Length) As Byte
                    Array.Copy(mbap, uscita, 4)
                    uscita(4) = CByte((risposta.Length + 1) >> 8)
                    uscita(5) = CByte((risposta.Length + 1) And &HFF)
                    uscita(6) = mbap(6)
                    Array.Copy(risposta, 0, uscita, 7, risposta.Length)
                    s.Write(uscita, 0, uscita.Length)
                Loop
            End Using
        Catch ex As IO.IOException
            ' client gone
        End Try
    End Sub

    Private Function leggi(s As NetworkStream, buffer As Byte()) As Boolean
        Dim letti As Integer = 0
        While letti < buffer.Length
            Dim n As Integer = s.Read(buffer, letti, buffer.Length - letti)
            If n = 0 Then Return False
            letti += n
        End While
        Return True
    End Function

    Private Function parola(pdu As Byte(), i As Integer) As Integer
        Return pdu(i) * 256 + pdu(i + 1)
    End Function

    Private Function eccezione(fc As Byte, codice As Byte) As Byte()
        Return New Byte() {CByte(fc Or &H80), codice}
    End Function

    ''' <summary>The response PDU to a request PDU.</summary>
    Private Function elabora(pdu As Byte()) As Byte()
        Dim fc As Byte = pdu(0)
        If fc < 1 OrElse (fc > 6 AndAlso fc <> 15 AndAlso fc <> 16) Then Return eccezione(fc, 1)
        If pdu.Length < 5 Then Return eccezione(fc, 3)
        Dim inizio As Integer = parola(pdu, 1)
        Dim q As Integer = parola(pdu, 3)

        SyncLock mLock
            Select Case fc
                Case 1, 2
                    If pdu.Length <> 5 OrElse q < 1 OrElse q > 2000 Then Return eccezione(fc, 3)
                    If inizio + q > 65536 Then Return eccezione(fc, 2)
                    Dim r(1 + (q + 7) \ 8) As Byte
                    r(0) = fc
                    r(1) = CByte((q + 7) \ 8)
                    For i As Integer = 0 To q - 1
                        If mBit(inizio + i) Then r(2 + i \ 8) = r(2 + i \ 8) Or CByte(1 << (i Mod 8))
                    Next
                    Return r

                Case 3, 4
                    If pdu.Length <> 5 OrElse q < 1 OrElse q > 125 Then Return eccezione(fc, 3)
                    If inizio + q > 65536 Then Return eccezione(fc, 2)
                    Dim r(1 + q * 2) As Byte
                    r(0) = fc
                    r(1) = CByte(q * 2)
                    For i As Integer = 0 To q - 1
                        r(2 + i * 2) = CByte(mReg(inizio + i) >> 8)
                        r(3 + i * 2) = CByte(mReg(inizio + i) And &HFF)
                    Next
                    Return r

                Case 5
                    ' q is the value: FF00 sets the coil, 0000 clears it
                    If pdu.Length <> 5 OrElse (q <> &HFF00 AndAlso q <> 0) Then Return eccezione(fc, 3)
                    mBit(inizio) = (q = &HFF00)
                    Return pdu

                Case 6
                    If pdu.Length <> 5 Then Return eccezione(fc, 3)
                    mReg(inizio) = CUShort(q)
                    Return pdu

                Case 15
                    If pdu.Length < 6 OrElse q < 1 OrElse q > 1968 OrElse pdu(5) <> (q + 7) \ 8 OrElse pdu.Length <> 6 + pdu(5) Then Return eccezione(fc, 3)
                    If inizio + q > 65536 Then Return eccezione(fc, 2)
                    For i As Integer = 0 To q - 1
                        mBit(inizio + i) = (pdu(6 + i \ 8) And (1 << (i Mod 8))) <> 0
                    Next
                    Return New Byte() {fc, pdu(1), pdu(2), pdu(3), pdu(4)}

                Case Else ' 16
                    If pdu.Length < 6 OrElse q < 1 OrElse q > 123 OrElse pdu(5) <> q * 2 OrElse pdu.Length <> 6 + pdu(5) Then Return eccezione(fc, 3)
                    If inizio + q > 65536 Then Return eccezione(fc, 2)
                    For i As Integer = 0 To q - 1
                        mReg(inizio + i) = CUShort(parola(pdu, 6 + i * 2))
                    Next
                    Return New Byte() {fc, pdu(1), pdu(2), pdu(3), pdu(4)}
            End Select
        End SyncLock
    End Function

End Module
