Imports Xunit
Imports EVLETIX
Imports EVLETIX.Driver.Common

''' <summary>The data type rules the Modbus master rests on, and the RTU frame's check.</summary>
Public Class EngineModbusTests

    <Fact>
    Public Sub ThirtyTwoBitTypesFollowSwapWord()
        ' 1.5 as an IEEE single is 0x3FC00000. With swap-word False the high word 0x3FC0 comes
        ' first and the low word 0 second; with True the two words trade places.
        Dim hiFirst() As UShort = ModbusConverter.ToRegisters(1.5F, Modbus.TipoDiDati.REAL, False)
        Assert.Equal({&H3FC0US, 0US}, hiFirst)
        Assert.Equal({0US, &H3FC0US}, ModbusConverter.ToRegisters(1.5F, Modbus.TipoDiDati.REAL, True))
        ' ToValue reads the words back in the same order ToRegisters wrote them. The trailing -1
        ' is passed for every non-BOOL type.
        Assert.Equal(1.5F, ModbusConverter.ToValue({0US, &H3FC0US}, 0, Modbus.TipoDiDati.REAL, True, -1))
        ' High word first gives 0xFFFFFFFE, which as a signed 32-bit two's complement value is -2.
        Assert.Equal(-2, ModbusConverter.ToValue({&HFFFFUS, &HFFFEUS}, 0, Modbus.TipoDiDati.DINT, False, -1))
        ' With swap True the first word is the low one, so 1 * 65536 + 2 = &H10002.
        Assert.Equal(&H10002UI, ModbusConverter.ToValue({2US, 1US}, 0, Modbus.TipoDiDati.UDINT, True, -1))
    End Sub

    <Fact>
    Public Sub SixteenAndEightBitTypesAndBitsOfARegister()
        ' INT reads 0xFFFF as signed, giving -1, while UINT keeps 65535.
        Assert.Equal(CShort(-1), ModbusConverter.ToValue({&HFFFFUS}, 0, Modbus.TipoDiDati.INT, False, -1))
        Assert.Equal(&HFFFFUS, ModbusConverter.ToValue({&HFFFFUS}, 0, Modbus.TipoDiDati.UINT, False, -1))
        ' The 8-bit types take only the low byte 0xFE, giving -2 as SINT and 254 as USINT; the
        ' high byte 0x12 plays no part.
        Assert.Equal(CSByte(-2), ModbusConverter.ToValue({&H12FEUS}, 0, Modbus.TipoDiDati.SINT, False, -1))
        Assert.Equal(CByte(&HFE), ModbusConverter.ToValue({&H12FEUS}, 0, Modbus.TipoDiDati.USINT, False, -1))
        ' For BOOL the last argument is the bit index. 0x8 has only bit 3 set, so bit 3 is True
        ' and bit 2 is False.
        Assert.Equal(True, ModbusConverter.ToValue({&H8US}, 0, Modbus.TipoDiDati.BOOL, False, 3))
        Assert.Equal(False, ModbusConverter.ToValue({&H8US}, 0, Modbus.TipoDiDati.BOOL, False, 2))
        Assert.Equal({&HFFFEUS}, ModbusConverter.ToRegisters(-2, Modbus.TipoDiDati.INT, False))
    End Sub

    ''' <summary>
    ''' The CRC runs over the first 6 bytes given. It goes on the wire low byte first, so C5 then CD
    ''' is the UShort 0xCDC5.
    ''' </summary>
    <Fact>
    Public Sub RtuFramesCarryTheModbusCrc()
        ' Read 10 holding registers from slave 1: the frame ends with C5 CD.
        Assert.Equal(&HCDC5US, ModbusRtuMaster.Crc16({1, 3, 0, 0, 0, 10}, 6))
    End Sub

End Class
