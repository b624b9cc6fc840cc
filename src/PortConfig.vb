''' <summary>
''' Line settings of one connection. Each enum value is the index of the matching item in the combo
''' lists of frmConnect and frmMain's RS-485 group, so their order follows those lists.
''' </summary>
Public Class PortConfig
    Public Enum enmTypCon As Byte
        USB = 0
        Serial = 1
    End Enum
    Public Enum enmBaudRate As Byte
        _4800 = 0
        _9600 = 1
        _19200 = 2
        _57600 = 3
        _115200 = 4
    End Enum
    Public Enum enmDataLength As Byte
        _8_Bits = 0
        _7_Bits = 1
    End Enum
    ' Numbered as System.IO.Ports.Parity, so a value is assigned to SerialPort.Parity as it is.
    Public Enum enmParity As Byte
        None = 0
        Odd = 1
        Even = 2
    End Enum
    ' One below System.IO.Ports.StopBits: the callers add one.
    Public Enum enmStopBit As Byte
        _1_Bits = 0
        _2_Bits = 1
    End Enum
    Public Enum enmProtocol As Byte
        Zaldedor_ASCII = 0
        Modbus_ASCII = 1
        Modbus_RTU = 2
    End Enum

    ''' <summary>
    ''' Where the USB driver lists each module as a subkey "RAI20-serial number" holding
    ''' "Device Parameters\PortName".
    ''' </summary>
    Public Structure stcUsbCfg
        Public ReadOnly Property key1() As String
            Get
                Return "SYSTEM\CurrentControlSet\Enum\USB\RAI20"
            End Get
        End Property
    End Structure

    Public UsbCfg As stcUsbCfg
    Public TypCon As enmTypCon = enmTypCon.USB
    Public Comm As Byte = 0
    ' Seconds.
    Public TMOut As Double = 0.3
    Public StationNo As Byte = 1
    Public BaudRate As enmBaudRate = enmBaudRate._9600
    Public DataBit As enmDataLength = enmDataLength._8_Bits
    Public Parity As enmParity = enmParity.None
    Public StopBit As enmStopBit = enmStopBit._1_Bits
    Public Protocol As enmProtocol = enmProtocol.Zaldedor_ASCII
    Public Flow As IO.Ports.Handshake = IO.Ports.Handshake.None

    Public ReadOnly Property StationNoHex() As String
        Get
            Return Hex(StationNo).PadLeft(2, "0"c)
        End Get
    End Property

    ' "_9600" gives "9600", "_8_Bits" gives "8".
    Public ReadOnly Property BaudRateStr() As String
        Get
            Return BaudRate.ToString.Substring(1)
        End Get
    End Property

    Public ReadOnly Property DataBitStr() As String
        Get
            Return DataBit.ToString.Split("_"c)(1)
        End Get
    End Property

    Public ReadOnly Property ParityStr() As String
        Get
            Return Parity.ToString
        End Get
    End Property

    Public ReadOnly Property StopBitStr() As String
        Get
            Return StopBit.ToString.Split("_"c)(1)
        End Get
    End Property

    Public Sub Copy(ByVal Source As PortConfig)
        TypCon = Source.TypCon
        Comm = Source.Comm
        TMOut = Source.TMOut
        StationNo = Source.StationNo
        BaudRate = Source.BaudRate
        DataBit = Source.DataBit
        Parity = Source.Parity
        StopBit = Source.StopBit
        Protocol = Source.Protocol
        Flow = Source.Flow
    End Sub
End Class
