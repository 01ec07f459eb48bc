' Serial parity choices for Modbus: None, Odd and Even, numbered 0 to 2.
Namespace Modbus
Public Enum ParityEnum
    None
    Odd
    Even
End Enum
End Namespace
