Imports System.IO.Ports

Namespace Driver.Common

    ''' <summary>
    ''' Modbus RTU su porta seriale: indirizzo slave + PDU + CRC16 (polinomio 0xA001, byte basso
    ''' prima). La lunghezza attesa della risposta si ricava dal codice funzione.
    ''' </summary>
    Public Class ModbusRtuMaster
        Inherits ModbusMaster

        ''' <summary>
        ''' Created once in the constructor; Open and Close only change whether it is open.
        ''' </summary>
        Private mPort As SerialPort

        ''' <summary>
        ''' Frames use 8 data bits and one stop bit; the port is only configured here and stays
        ''' closed until Open.
        ''' </summary>
        Public Sub New(ByVal portName As String, ByVal baudRate As Integer, ByVal parity As Modbus.ParityEnum, ByVal timeout As Integer)
            ' ParityEnum 0..2 coincide con System.IO.Ports.Parity None, Odd, Even.
            mPort = New SerialPort(portName, baudRate, CType(CInt(parity), Parity), 8, StopBits.One)
            ' Both values are in milliseconds; a read that gets no byte in time throws
            ' TimeoutException out of Transact.
            mPort.ReadTimeout = timeout
            mPort.WriteTimeout = timeout
        End Sub

        Public Overrides Sub Open()
            mPort.Open()
        End Sub

        Public Overrides Sub Close()
            If mPort.IsOpen Then mPort.Close()
        End Sub

        ''' <summary>
        ''' Modbus CRC: start at 0xFFFF, XOR each byte in, then shift right eight times, XORing
        ''' 0xA001 whenever the bit shifted out was 1. Only the first count bytes are used, so a
        ''' buffer's trailing CRC slot can be left out.
        ''' </summary>
        Public Shared Function Crc16(ByVal data() As Byte, ByVal count As Integer) As UShort
            Dim crc As Integer = &HFFFF
            For i As Integer = 0 To count - 1
                crc = crc Xor data(i)
                For b As Integer = 0 To 7
                    If (crc And 1) = 1 Then
                        crc = (crc >> 1) Xor &HA001
                    Else
                        crc >>= 1
                    End If
                Next
            Next
            Return CUShort(crc)
        End Function

        Protected Overrides Function Transact(ByVal slave As Byte, ByVal pdu() As Byte) As Byte()
            ' The frame holds the slave address, the PDU and two CRC bytes, so a 5-byte PDU gives
            ' an 8-byte frame.
            Dim frame(pdu.Length + 2) As Byte
            frame(0) = slave
            Array.Copy(pdu, 0, frame, 1, pdu.Length)
            Dim crc As UShort = Crc16(frame, pdu.Length + 1)
            frame(pdu.Length + 1) = CByte(crc And &HFF)
            frame(pdu.Length + 2) = CByte(crc >> 8)
            ' Drops leftover bytes, such as a late reply to an earlier request, so the first byte
            ' read belongs to this reply.
            mPort.DiscardInBuffer()
            mPort.Write(frame, 0, frame.Length)

            ' Indirizzo + funzione + primo byte: da qui si sa quanto è lunga la risposta.
            Dim head() As Byte = readExactly(3)
            Dim rest As Integer
            If (head(1) And &H80) <> 0 Then
                rest = 2                        ' codice eccezione già letto + CRC
            ElseIf head(1) <= 4 Then
                rest = head(2) + 2              ' numero di byte + CRC
            Else
                ' Functions 5, 6 and 16 echo a 2-byte address and a 2-byte value or quantity.
                ' head(2) is the first of those four bytes, leaving 3 bytes plus the CRC, 8 bytes
                ' in all.
                rest = 5                        ' indirizzo/valore o quantità + CRC
            End If
            Dim tail() As Byte = readExactly(rest)
            Dim all(head.Length + tail.Length - 1) As Byte
            head.CopyTo(all, 0)
            tail.CopyTo(all, head.Length)
            Dim c As UShort = Crc16(all, all.Length - 2)
            ' The CRC is checked before the address, so a corrupted address byte shows up as a CRC
            ' error.
            If all(all.Length - 2) <> CByte(c And &HFF) OrElse all(all.Length - 1) <> CByte(c >> 8) Then
                Throw New ModbusException("CRC Modbus RTU errato")
            End If
            If all(0) <> slave Then Throw New ModbusException("Risposta da uno slave diverso")
            ' Dropping the address and the CRC leaves the PDU from the function code: a 9-byte
            ' reply gives 6 bytes.
            Dim resp(all.Length - 4) As Byte
            Array.Copy(all, 1, resp, 0, resp.Length)
            Return resp
        End Function

        ''' <summary>
        ''' SerialPort.Read may return fewer bytes than asked for, so this loops until n bytes have
        ''' arrived; each call is bound by ReadTimeout.
        ''' </summary>
        Private Function readExactly(ByVal n As Integer) As Byte()
            Dim buf(n - 1) As Byte
            Dim off As Integer = 0
            While off < n
                off += mPort.Read(buf, off, n - off)
            End While
            Return buf
        End Function

    End Class

End Namespace
