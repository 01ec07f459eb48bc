Namespace Driver.Common

    ''' <summary>
    ''' Conversione tra registri Modbus (16 bit) e valori dei tipi Modbus.TipoDiDati. I tipi a 32 bit
    ''' occupano due registri: parola alta per prima, oppure parola bassa per prima con SwapWord.
    ''' </summary>
    Public NotInheritable Class ModbusConverter

        ''' <summary>
        ''' Private constructor: the class exposes only shared members.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>
        ''' SINT and USINT also take one register, since ToValue reads only the low byte of
        ''' regs(index).
        ''' </summary>
        Public Shared Function RegisterCount(ByVal tipo As Modbus.TipoDiDati) As Integer
            Select Case tipo
                Case Modbus.TipoDiDati.DINT, Modbus.TipoDiDati.UDINT, Modbus.TipoDiDati.REAL
                    Return 2
                Case Else
                    Return 1
            End Select
        End Function

        ''' <summary>
        ''' Valore a partire da regs(index). Un BOOL con bit &gt;= 0 legge quel bit del registro
        ''' (bit -1: tutto il registro diverso da 0).
        ''' </summary>
        Public Shared Function ToValue(ByVal regs() As UShort, ByVal index As Integer, ByVal tipo As Modbus.TipoDiDati,
                                       ByVal swapWord As Boolean, ByVal bit As Integer) As Object
            ' The caller must keep index inside regs, and index + 1 as well for 32-bit types, or
            ' an IndexOutOfRangeException is thrown.
            Dim r0 As UShort = regs(index)
            Select Case tipo
                Case Modbus.TipoDiDati.BOOL
                    ' Example: r0 = &H0008 with bit 3 gives (8 >> 3) And 1 = 1, so True.
                    If bit >= 0 Then Return ((r0 >> bit) And 1) = 1
                    Return r0 <> 0
                Case Modbus.TipoDiDati.INT
                    ' Reinterprets the 16 bits as signed: &HFFFF gives -1.
                    Return BitConverter.ToInt16(BitConverter.GetBytes(r0), 0)
                Case Modbus.TipoDiDati.UINT
                    Return r0
                Case Modbus.TipoDiDati.USINT
                    Return CByte(r0 And &HFF)
                Case Modbus.TipoDiDati.SINT
                    ' Low byte only: r0 = &H01F0 gives &HF0 = 240, above 127, so 240 - 256 = -16.
                    Return CSByte(If((r0 And &HFF) > 127, (r0 And &HFF) - 256, r0 And &HFF))
                Case Else
                    ' Case Else covers DINT, UDINT, REAL and any other type, which ends up decoded
                    ' as REAL. Example: regs {&H0001, &H0002} without swap joins to &H00010002 =
                    ' 65538; with swap it joins to &H00020001.
                    Dim u As UInteger = join(regs(index), regs(index + 1), swapWord)
                    Select Case tipo
                        Case Modbus.TipoDiDati.DINT
                            Return BitConverter.ToInt32(BitConverter.GetBytes(u), 0)
                        Case Modbus.TipoDiDati.UDINT
                            Return u
                        Case Else
                            ' The 32 bits are read as an IEEE single: &H3F800000 gives 1.0.
                            Return BitConverter.ToSingle(BitConverter.GetBytes(u), 0)
                    End Select
            End Select
        End Function

        ''' <summary>
        ''' Registri da scrivere per il valore dato, nello stesso ordine di parole di ToValue.
        ''' </summary>
        Public Shared Function ToRegisters(ByVal value As Object, ByVal tipo As Modbus.TipoDiDati, ByVal swapWord As Boolean) As UShort()
            Dim u As UInteger
            Select Case tipo
                Case Modbus.TipoDiDati.BOOL
                    ' A BOOL is written as a whole register holding 1 or 0, not as a single bit.
                    Return {If(CBool(value), 1US, 0US)}
                Case Modbus.TipoDiDati.INT, Modbus.TipoDiDati.SINT
                    ' SINT is written as a full 16-bit signed value (-1 gives &HFFFF); CShort
                    ' throws OverflowException outside the Short range.
                    Return {BitConverter.ToUInt16(BitConverter.GetBytes(CShort(value)), 0)}
                Case Modbus.TipoDiDati.UINT, Modbus.TipoDiDati.USINT
                    ' CUShort throws on negative values or values above 65535; USINT is not masked
                    ' to one byte.
                    Return {CUShort(value)}
                Case Modbus.TipoDiDati.DINT
                    u = BitConverter.ToUInt32(BitConverter.GetBytes(CInt(value)), 0)
                Case Modbus.TipoDiDati.UDINT
                    u = CUInt(value)
                Case Else
                    u = BitConverter.ToUInt32(BitConverter.GetBytes(CSng(value)), 0)
            End Select
            ' Example: u = &H00010002 gives hi 1 and lo 2, written as {1, 2}, or {2, 1} with swap,
            ' which join in ToValue puts back together.
            Dim hi As UShort = CUShort(u >> 16)
            Dim lo As UShort = CUShort(u And &HFFFFUI)
            If swapWord Then Return {lo, hi}
            Return {hi, lo}
        End Function

        ''' <summary>
        ''' Inverse of the split in ToRegisters: the swap flag decides which register holds the high
        ''' word.
        ''' </summary>
        Private Shared Function join(ByVal first As UShort, ByVal second As UShort, ByVal swapWord As Boolean) As UInteger
            If swapWord Then Return (CUInt(second) << 16) Or first
            Return (CUInt(first) << 16) Or second
        End Function

    End Class

End Namespace
