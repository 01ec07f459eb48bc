Namespace Modbus
''' <summary>
''' Tipi di Variabili Modbus
''' </summary>
Public Enum TipoVariabiliModbus
    ''' <summary>
    ''' Values run 0, 1, 3, 4, so 2 has no member.
    ''' </summary>
    modbusOutputCoil '' Coils in scrittura
    modbusInputCoil    '' Coils in lettura
    modbusInputRegister = 3  ''Input Registers
    modbusOutputRegister   ''Holding Registers
End Enum
End Namespace
