Namespace Modbus
''' <summary>
''' Tipi di Protocolli Modbus
''' </summary>
Public Enum Protocollo
    ''' <summary>
    ''' Implicit values are ModbusRTU 0 and ModbusTCP 1; inserting a member renumbers them.
    ''' </summary>
    ModbusRTU     ''Modbus in seriale
    ModbusTCP      ''Modbus Ethernet
End Enum
End Namespace
