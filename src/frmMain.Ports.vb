' Finds, opens and verifies the USB serial link to the module and switches the main form's
' controls to match. The constructor first checks for a "/u=" command-line argument; if found, it
' runs msiexec with "/x" and ends the process before the form is built. Otherwise it fills the
' station list and applies AI defaults. ReadPort matches device registry entries whose name prefix
' equals DataConfig.Model against USB serial ports listed under SERIALCOMM. It returns either a
' COM name or one of three fixed texts. OpenUSBPort relies on those exact texts: it configures
' port and SerialPort1, opens the port and accepts the link only when SendCommand answers "OK".
Imports System.IO
Imports Microsoft.Win32

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Used as the title suffix of the error message boxes below.
    ''' </summary>
    Public Shared ProgramName As String = "Zaldedor " & DataConfig.Model & " Utility"

    Public Sub New()
        Dim cmline As String
        For Each cmline In System.Environment.GetCommandLineArgs()
            ' Only the text before the first "=" is compared, lowercased, so "/U=..." also
            ' matches.
            Select Case cmline.Split("="c)(0).ToLower
                Case "/u"
                    Dim ParaUPDATE, msiBatPath As String
                    ' Only the segment between the first and second "=" is passed to msiexec;
                    ' anything after a further "=" is dropped.
                    ParaUPDATE = cmline.Split("="c)(1)
                    ' msiexec.exe is started from the system folder by full path.
                    msiBatPath = System.Environment.GetFolderPath(Environment.SpecialFolder.System)
                    Dim pstart As New ProcessStartInfo(msiBatPath & "\msiexec.exe", "/x " & ParaUPDATE)
                    System.Diagnostics.Process.Start(pstart)
                    Me.Close()
                    Application.Exit()
                    End
            End Select
        Next

        InitializeComponent()

        Dim i As Byte
        ' Adds 255 items, "00" to "FE"; for example i = 10 gives Hex "A", padded to "0A".
        For i = 0 To 254
            cmbSetStation.Items.Add(Hex(i).PadLeft(2, "0"c))
        Next
        data.Ai.DefineNud(nudAiPoint)
        With data
            .Ai.SetDefault()
        End With
    End Sub

    ''' <summary>
    ''' Holds the serial settings that OpenUSBPort fills and copies into SerialPort1.
    ''' </summary>
    Friend port As New PortConfig
    Friend data As New DataConfig
    Dim InitialFileName As String = "Initial" & DataConfig.Model & ".ini"
    ''' <summary>
    ''' Cleared by DisplayConON(False) together with stopping tmrAutoRead.
    ''' </summary>
    Dim bolReadingModule As Boolean = False
    Dim PathInitialFile As String = ""
    Dim frmConnect1 As New frmConnect
    Dim frmAbout1 As New frmAbout
    Dim intTmrDispDelayNow As Integer = -1

    Friend colModules As New Collection   'colection store lists of RAI20...


    ''' <summary>
    ''' Returns the folder that contains the running assembly file.
    ''' </summary>
    Public Shared Function GetAppPath() As String
        GetAppPath = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
    End Function

    Function ReadPort() As String
        Try
            Dim frmUsb As New frmSelectUSB
            Dim ColModelName As New Collection
            Dim ColSerialCommName As New Collection
            Dim keyUsb As RegistryKey
            Dim key As RegistryKey
            Dim keyCom As RegistryKey
            Dim USBEntry As String
            Dim USBEntryValue As String
            Dim USBEntrytotal As String
            Dim intPlace As Integer
            ' port.UsbCfg.key1 names the branch holding one subkey per device instance, each with
            ' "Device Parameters\PortName".
            keyUsb = Registry.LocalMachine.OpenSubKey(port.UsbCfg.key1)
            For Each USBEntry In keyUsb.GetSubKeyNames
                ' A subkey is kept only when the text before its first "-" equals DataConfig.Model
                ' exactly. With a Model of "ABC", "ABC-1" is kept but "ABCD-1" is not; names
                ' without "-" are skipped.
                intPlace = USBEntry.IndexOf("-"c)
                If intPlace <> -1 Then
                    If USBEntry.Substring(0, intPlace) = DataConfig.Model Then
                        ColModelName.Add(USBEntry, vbNullString, vbNullString, vbNullString)
                    End If
                End If
            Next
            ' SERIALCOMM maps driver device names to COM names; only values whose name contains
            ' "\Device\USBSER" are collected.
            key = Registry.LocalMachine.OpenSubKey("HARDWARE\\DEVICEMAP\\SERIALCOMM")
            For Each USBEntry In key.GetValueNames
                If USBEntry.Contains("\Device\USBSER") Then
                    ColSerialCommName.Add(USBEntry, vbNullString, vbNullString, vbNullString)
                End If
            Next
            For Each USBEntry In ColModelName
                keyCom = keyUsb.OpenSubKey(USBEntry)  'RAI20...
                keyCom = keyCom.OpenSubKey("Device Parameters")
                Dim value As String = keyCom.GetValue("PortName").ToString()   'Given COMx
                ' A model entry becomes selectable only when its stored PortName equals the COM
                ' name of a listed USB serial port, which drops entries whose port is not listed.
                For Each USBEntryValue In ColSerialCommName
                    If value = key.GetValue(USBEntryValue).ToString() Then
                        frmUsb.colUsbAvailable.Add(USBEntry, vbNullString, vbNullString, vbNullString)
                    End If
                Next
            Next
            ' With no match a fixed message is returned; with one match its PortName is read again
            ' without a dialog; with several the user chooses in frmSelectUSB.
            If frmUsb.colUsbAvailable.Count = 0 Then
                USBEntrytotal = "Module can't available"
            ElseIf frmUsb.colUsbAvailable.Count = 1 Then
                ' Collection indexes are 1-based, so this is the single available entry.
                keyCom = keyUsb.OpenSubKey(frmUsb.colUsbAvailable(1))  'RAI20...
                keyCom = keyCom.OpenSubKey("Device Parameters")
                Dim value As String = keyCom.GetValue("PortName").ToString()   'Given COMx
                USBEntrytotal = value
            Else
                If frmUsb.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    USBEntrytotal = frmUsb.portName
                Else
                    USBEntrytotal = "Abort by User"
                End If
                frmUsb.Close()
            End If
            Return USBEntrytotal
        Catch ex As Exception
            ' Any registry or conversion failure is reported here and turned into the fixed error
            ' text that OpenUSBPort checks for.
            MessageBox.Show("Error! Function ReadPort() : " & ex.Message, "Error! Function ReadPort() - " & ProgramName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return "Error! Function ReadPort()"
        End Try
    End Function

    ''' <summary>
    ''' Returns CommPort when "COM" &amp; CommPort equals any SERIALCOMM value, otherwise 0. For
    ''' example, 3 matches "COM3". Any listed serial port counts, not only USB ones, and errors also
    ''' return 0.
    ''' </summary>
    Function ComparePort(ByVal CommPort As Byte) As Byte
        Try
            Dim ComPortRead As String
            Dim ComPortgiven As Byte = 0
            ComPortRead = "COM" & CommPort.ToString
            Dim ColSerialCommName As New Collection
            Dim key As RegistryKey
            key = Registry.LocalMachine.OpenSubKey("HARDWARE\\DEVICEMAP\\SERIALCOMM")
            For Each registryValueName As String In key.GetValueNames
                ColSerialCommName.Add(registryValueName, vbNullString, vbNullString, vbNullString)
            Next
            For Each USBEntryValue As String In ColSerialCommName
                If ComPortRead = key.GetValue(USBEntryValue).ToString() Then
                    ComPortgiven = CommPort
                    Exit For
                End If
            Next
            Return ComPortgiven
        Catch ex As Exception
            ShowTssl("Error! Func ComparePort : " & ex.Message)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' True enables reading, writing, sending, calibration and reboot and disables the
    ''' Communication menu. False reverses this, stops auto-read, resets the AutoRead caption and
    ''' re-enables MenuBar and tspTool.
    ''' </summary>
    Sub DisplayConON(ByVal bolStatus As Boolean)
        If bolStatus = True Then
            tsbCon.Text = "Disconnect"
            tsmiCommunication.Enabled = False
            btnMonRead.Enabled = True
            btnSend.Enabled = True
            txtSend.Enabled = True
            tsmiRead.Enabled = True
            tsmiWrite.Enabled = True
            btnRead.Enabled = True
            btnWrite.Enabled = True
            tsbCon.Image = My.Resources.Resources.PngCon
            frmAbout1.lblProductver.Enabled = True
            frmAbout1.lblSerialNum.Enabled = True
            tsmiCal.Enabled = True
            tsbWrite.Enabled = True
            tsbRead.Enabled = True
            tsbReboot.Enabled = True
            tsmiReboot.Enabled = True
        ElseIf bolStatus = False Then
            tsbCon.Text = "Connect"
            tsmiRead.Enabled = False
            tsmiWrite.Enabled = False
            btnRead.Enabled = False
            btnWrite.Enabled = False
            tsbCon.Image = My.Resources.Resources.PngDiscon
            frmAbout1.lblProductver.Enabled = False
            frmAbout1.lblSerialNum.Enabled = False
            btnSend.Enabled = False
            btnMonRead.Enabled = False
            bolReadingModule = False
            tmrAutoRead.Enabled = False
            MenuBar.Enabled = True
            tspTool.Enabled = True
            btnMonRead.Text = "AutoRead"
            tsmiCommunication.Enabled = True
            tsmiCal.Enabled = False
            tsbWrite.Enabled = False
            tsbRead.Enabled = False
            tsbReboot.Enabled = False
            tsmiReboot.Enabled = False
        End If
    End Sub

    Private Function OpenUSBPort() As Boolean
        Try
            Dim result As String
            result = ReadPort()
            ' These must stay identical to the texts ReadPort returns, or a failure would reach
            ' Byte.Parse below.
            If result = "Module can't available" Or result = "Error! Function ReadPort()" Or result = "Abort by User" Then
                ShowTssl("Can't Open Port  (" & result & ")")
                Return False
            End If
            ' Fixed 115200, 8 data bits, no parity and 1 stop bit are stored as enum values, which
            ' then serve as indexes into frmConnect1's combo lists.
            port.BaudRate = PortConfig.enmBaudRate._115200
            port.DataBit = PortConfig.enmDataLength._8_Bits
            port.Parity = PortConfig.enmParity.None
            port.StopBit = PortConfig.enmStopBit._1_Bits
            ' A result such as "COM5" gives Substring(3) = "5", so Comm becomes 5.
            port.Comm = Byte.Parse(result.Substring(3))
            port.TMOut = CDbl(frmConnect1.txtTMOut.Text)
            port.TypCon = frmConnect1.cmbTypCon.SelectedIndex

            SerialPort1.PortName = result
            ' The enum value picks the combo item whose text becomes the numeric rate, so enum
            ' order and combo item order must agree.
            SerialPort1.BaudRate = CInt(frmConnect1.cmbBaudRate.Items.Item(port.BaudRate))
            SerialPort1.DataBits = CInt(frmConnect1.cmbDataBit.Items.Item(port.DataBit))
            SerialPort1.Parity = port.Parity
            ' Adding 1 shifts the stop-bit enum into System.IO.Ports.StopBits numbering, where One
            ' is 1.
            SerialPort1.StopBits = port.StopBit + 1
            SerialPort1.RtsEnable = True

            Try
                If SerialPort1.IsOpen = False Then
                    SerialPort1.Open()
                End If
            Catch ex As Exception
                ShowTssl("Can't Open Port.")
                Return False
            End Try
            Dim strStaTus As String
            ' The module must answer "OK" to "X"; otherwise the port is closed so that a later
            ' attempt can open it again.
            strStaTus = SendCommand("", "X", -1, 200)
            If strStaTus = "OK" Then
                ShowTssl("Connect Module Successful.")
                Return True
            Else
                Try
                    If SerialPort1.IsOpen Then
                        SerialPort1.Close()
                    End If
                Catch ex As Exception
                    If SerialPort1.IsOpen Then
                        SerialPort1.Close()
                    End If
                End Try
                ShowTssl("Can't Connect Module.")
                Return False
            End If
        Catch ex As Exception
            ' Unexpected failures are shown both in a dialog and on the status strip, and the
            ' connection is reported as not opened.
            MessageBox.Show("Error! Func OpenUSBPort : " & ex.Message, "Error! - " & ProgramName, MessageBoxButtons.OK)
            ShowTssl("Error! Function OpenPort." & ex.Message)
            Return False
        End Try
    End Function

End Class
