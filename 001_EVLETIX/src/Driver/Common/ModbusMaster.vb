Namespace Driver.Common

    ''' <summary>
    ''' Master Modbus: costruisce le richieste delle funzioni 1-6 e 16 e ne controlla le
    ''' risposte. Il trasporto (TCP o RTU su seriale) è nelle classi derivate.
    ''' </summary>
    Public MustInherit Class ModbusMaster
        Implements IDisposable

        ''' <summary>
        ''' Invia la PDU (codice funzione + dati) allo slave e restituisce la PDU di risposta.
        ''' </summary>
        Protected MustOverride Function Transact(ByVal slave As Byte, ByVal pdu() As Byte) As Byte()

        ''' <summary>
        ''' Derived Transact implementations fail on a link that has not been opened, so call this
        ''' before any read or write.
        ''' </summary>
        Public MustOverride Sub Open()
        ''' <summary>
        ''' Dispose calls this, so derived versions must accept a link that was never opened or is
        ''' already closed; both shown transports check for that.
        ''' </summary>
        Public MustOverride Sub Close()

        ''' <summary>
        ''' Function code 1: one Boolean per coil, in address order from start.
        ''' </summary>
        Public Function ReadCoils(ByVal slave As Byte, ByVal start As UShort, ByVal count As UShort) As Boolean()
            Return readBits(slave, 1, start, count)
        End Function

        Public Function ReadDiscreteInputs(ByVal slave As Byte, ByVal start As UShort, ByVal count As UShort) As Boolean()
            Return readBits(slave, 2, start, count)
        End Function

        ''' <summary>
        ''' Function code 3: each register comes back as a big-endian 16-bit value.
        ''' </summary>
        Public Function ReadHoldingRegisters(ByVal slave As Byte, ByVal start As UShort, ByVal count As UShort) As UShort()
            Return readRegisters(slave, 3, start, count)
        End Function

        Public Function ReadInputRegisters(ByVal slave As Byte, ByVal start As UShort, ByVal count As UShort) As UShort()
            Return readRegisters(slave, 4, start, count)
        End Function

        ''' <summary>
        ''' Modbus encodes ON as 0xFF00 and OFF as 0x0000 in the value field.
        ''' </summary>
        Public Sub WriteSingleCoil(ByVal slave As Byte, ByVal address As UShort, ByVal value As Boolean)
            request(slave, 5, address, If(value, &HFF00US, 0US), Nothing)
        End Sub

        Public Sub WriteSingleRegister(ByVal slave As Byte, ByVal address As UShort, ByVal value As UShort)
            request(slave, 6, address, value, Nothing)
        End Sub

        ''' <summary>
        ''' Function code 16: the quantity field holds the register count and the data block holds
        ''' their bytes high byte first. For example, {300} gives quantity 1, byte count 2 and data
        ''' 01 2C.
        ''' </summary>
        Public Sub WriteMultipleRegisters(ByVal slave As Byte, ByVal start As UShort, ByVal values() As UShort)
            Dim data(values.Length * 2 - 1) As Byte
            For i As Integer = 0 To values.Length - 1
                data(2 * i) = CByte(values(i) >> 8)
                data(2 * i + 1) = CByte(values(i) And &HFF)
            Next
            request(slave, 16, start, CUShort(values.Length), data)
        End Sub

        ''' <summary>
        ''' Shared by functions 1 and 2. The response holds the byte count at resp(1) and the packed
        ''' bits from resp(2), least significant bit first.
        ''' </summary>
        Private Function readBits(ByVal slave As Byte, ByVal fc As Byte, ByVal start As UShort, ByVal count As UShort) As Boolean()
            Dim resp() As Byte = request(slave, fc, start, count, Nothing)
            ' The byte count must cover count bits rounded up to whole bytes, and the PDU must
            ' really hold them. For example, count 10 needs resp(1) >= 2 and at least 4 bytes.
            If resp.Length < 2 OrElse resp(1) < (count + 7) \ 8 OrElse resp.Length < 2 + resp(1) Then
                Throw New ModbusException("Risposta Modbus troppo corta")
            End If
            Dim ret(count - 1) As Boolean
            For i As Integer = 0 To count - 1
                ' Bit i sits in data byte i \ 8 at bit i Mod 8, so i = 9 reads bit 1 of resp(3).
                ret(i) = ((resp(2 + i \ 8) >> (i Mod 8)) And 1) = 1
            Next
            Return ret
        End Function

        Private Function readRegisters(ByVal slave As Byte, ByVal fc As Byte, ByVal start As UShort, ByVal count As UShort) As UShort()
            Dim resp() As Byte = request(slave, fc, start, count, Nothing)
            ' Each register takes two bytes, so count 3 needs a byte count of at least 6 and a PDU
            ' of at least 8 bytes.
            If resp.Length < 2 OrElse resp(1) < count * 2 OrElse resp.Length < 2 + count * 2 Then
                Throw New ModbusException("Risposta Modbus troppo corta")
            End If
            Dim ret(count - 1) As UShort
            For i As Integer = 0 To count - 1
                ' The high byte comes first: bytes 01 2C give 300.
                ret(i) = CUShort(resp(2 + 2 * i)) << 8 Or resp(3 + 2 * i)
            Next
            Return ret
        End Function

        ''' <summary>
        ''' PDU: funzione, indirizzo, quantità (o valore), e per 16 il numero di byte seguito dai
        ''' dati. Una risposta con il bit 0x80 sul codice funzione è un'eccezione dello slave.
        ''' </summary>
        Private Function request(ByVal slave As Byte, ByVal fc As Byte, ByVal address As UShort, ByVal qty As UShort, ByVal data() As Byte) As Byte()
            ' The PDU holds the function code, a 2-byte address and a 2-byte quantity or value,
            ' then a byte count and the data when data is given. Function 16 with two registers
            ' gives 5 + 1 + 4 = 10 bytes.
            Dim n As Integer = 5
            If data IsNot Nothing Then n += 1 + data.Length
            Dim pdu(n - 1) As Byte
            pdu(0) = fc
            pdu(1) = CByte(address >> 8)
            pdu(2) = CByte(address And &HFF)
            pdu(3) = CByte(qty >> 8)
            pdu(4) = CByte(qty And &HFF)
            If data IsNot Nothing Then
                pdu(5) = CByte(data.Length)
                Array.Copy(data, 0, pdu, 6, data.Length)
            End If
            ' The transport adds its own framing and hands back the PDU starting at the function
            ' code, which is the layout the checks below and the read helpers expect.
            Dim resp() As Byte = Transact(slave, pdu)
            If resp Is Nothing OrElse resp.Length = 0 Then Throw New ModbusException("Nessuna risposta Modbus")
            ' This is tested before the function-code match, or an exception reply such as 0x83
            ' for function 3 would be reported as an unexpected code. A reply without an exception
            ' byte reports code 0.
            If resp(0) = (fc Or &H80) Then
                Throw New ModbusException(fc, If(resp.Length > 1, resp(1), CByte(0)))
            End If
            If resp(0) <> fc Then Throw New ModbusException("Codice funzione inatteso nella risposta")
            Return resp
        End Function

        ''' <summary>
        ''' Disposing only closes the transport through the derived Close.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

    End Class

    ''' <summary>
    ''' Errore di comunicazione o eccezione restituita dallo slave.
    ''' </summary>
    Public Class ModbusException
        Inherits Exception

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        ''' <summary>
        ''' Both codes appear in decimal, e.g. function 3 with exception 2 gives "Eccezione Modbus 2
        ''' sulla funzione 3".
        ''' </summary>
        Public Sub New(ByVal functionCode As Byte, ByVal exceptionCode As Byte)
            MyBase.New(String.Format("Eccezione Modbus {0} sulla funzione {1}", exceptionCode, functionCode))
        End Sub
    End Class

End Namespace
