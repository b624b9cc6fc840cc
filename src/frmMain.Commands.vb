' Builds framed text commands for a device on SerialPort1, writes them with a trailing carriage
' return, collects the reply until a chunk ends in a carriage return or a timeout fires, and
' checks the reply according to whether it was a read, a write or a raw command. SendCommand and
' SendCommandCal share the same framing and parsing. They also share Timer1, its Interval and the
' timeOutFlag field that Timer1_Tick sets. SendCommand can only see that flag change because it
' calls Application.DoEvents, while SendCommandCal measures silence itself with a Stopwatch.
' OpenPortToScanComm configures and opens the port, and ScanBaudRateManual opens it and then
' probes the module. Form load pushes saved settings into the controls, and form closing closes
' the port and saves the settings.
Option Explicit On


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' strType "R" builds a register read, "W" builds a register write with a checksum, and any
    ''' other value frames strOut as a raw command. The result is the reply payload, or "" when the
    ''' port is closed or any exception occurs. Example: USB type, "R", "0102" sends "#FFRREG0102"
    ''' plus CR. Serial type with station 10 gives Hex(10) = "A", padded to "0A", so "#0ARREG0102"
    ''' is sent. When cmbTypCon is neither USB nor Serial, strOut is sent as given.
    ''' </summary>
    Public Function SendCommand(ByVal strType As String, ByVal strOut As String, Optional ByVal intStation As Integer = -1, Optional ByVal intTmOut As Integer = -1) As String
        'str: R(Read) or W(Write) or Space(Command)
        '/// User Can Insert Other Command Into This Fuction
        Dim strOutput As String
        ' strRead is the value returned. Before the reply arrives it also holds the flushed input
        ' and the shortened send text.
        Dim strRead As String = ""
        Dim strFinal As String = ""
        strOutput = ""
        If SerialPort1.IsOpen = True Then
            '/// New code for send data 
            strOutput = Chr(13)
            If frmConnect1.cmbTypCon.SelectedIndex = PortConfig.enmTypCon.USB Then 'RS232
                If strType = "R" Then 'Read
                    strOut = "#FF" & "RREG" & strOut
                ElseIf strType = "W" Then 'Write
                    ' The checksum argument is evaluated before strOut is reassigned, so the
                    ' checksum covers only the caller's data and not the "#FFWREG" header.
                    strOut = "#FF" & "WREG" & strOut & clsFunc.CheckSum(strOut)
                Else
                    ' This check runs outside the Try, so an empty strOut throws to the caller. A
                    ' "W" command shorter than four characters also throws, at Substring(4).
                    If strOut.Substring(0, 1) = "W" Then ' Write
                        strOut = "#FF" & strOut & clsFunc.CheckSum(strOut.Substring(4)) ' Cut Position W0102 To 0102 will put Checksum
                    Else ' Other
                        strOut = "#FF" & strOut
                    End If
                End If
            ElseIf frmConnect1.cmbTypCon.SelectedIndex = PortConfig.enmTypCon.Serial Then 'RS485
                ' An explicit station overrides the saved port.StationNo. PadLeft only widens, so
                ' a station above 255 gives three hex digits, for example 300 gives "12C".
                If intStation <> -1 Then 'Stationno != -1
                    If strType = "R" Then 'Read
                        strOut = "#" & Hex(intStation).PadLeft(2, "0"c) & "RREG" & strOut
                    ElseIf strType = "W" Then 'Write
                        strOut = "#" & Hex(intStation).PadLeft(2, "0"c) & "WREG" & strOut & clsFunc.CheckSum(strOut)
                    Else
                        If strOut.Substring(0, 1) = "W" Then
                            strOut = "#" & Hex(intStation).PadLeft(2, "0"c) & strOut & clsFunc.CheckSum(strOut.Substring(4)) ' Cut Position W0102 To 0102
                        Else
                            strOut = "#" & Hex(intStation).PadLeft(2, "0"c) & strOut
                        End If
                    End If
                Else
                    ' Same framing as above, but the address comes from the saved station number.
                    If strType = "R" Then 'Read
                        strOut = "#" & Hex(port.StationNo).PadLeft(2, "0"c) & "RREG" & strOut
                    ElseIf strType = "W" Then 'Write
                        strOut = "#" & Hex(port.StationNo).PadLeft(2, "0"c) & "WREG" & strOut & clsFunc.CheckSum(strOut)
                    Else
                        If strOut.Substring(0, 1) = "W" Then
                            strOut = "#" & Hex(port.StationNo).PadLeft(2, "0"c) & strOut & clsFunc.CheckSum(strOut.Substring(4)) ' Cut Position W0102 To 0102
                        Else
                            strOut = "#" & Hex(port.StationNo).PadLeft(2, "0"c) & strOut
                        End If
                    End If
                End If
            End If

            Try

                ' Discards any unread input so that the reply collected below belongs to this
                ' command only.
                strRead = SerialPort1.ReadExisting 'Read For Clear Buffer

                SerialPort1.Write(strOut & strOutput) 'Send Data

                ' Only the copy shown in the status label is cut: it takes 100 characters starting
                ' after the first one. The full frame is still sent and logged.
                If strOut.Length > 100 Then
                    strRead = strOut.Substring(1, 100)
                Else
                    strRead = strOut
                End If

                txtRead.Text = txtRead.Text & vbNewLine & "(" & Format(Now, "HH:mm:ss") & ")  << " & strOut
                ToolStripStatusLabel3.Text = "Send(" & strRead & ") => "

                ' -1 reads txtTMOut as seconds, so "0.5" gives 500 ms. 0 presets the flag, so the
                ' receive loop is skipped and nothing is read. Any other value is taken as
                ' milliseconds. A negative value other than -1 makes the Interval setter throw,
                ' which the generic Catch turns into "".
                If intTmOut = -1 Then
                    Timer1.Interval = CInt(Double.Parse(frmConnect1.txtTMOut.Text) * 1000)
                    timeOutFlag = False
                    Timer1.Enabled = True
                ElseIf intTmOut = 0 Then 'NoTMOut
                    timeOutFlag = True
                    Timer1.Enabled = False
                Else
                    Timer1.Interval = intTmOut
                    timeOutFlag = False
                    Timer1.Enabled = True
                End If

                '/// Recieve Data
                Do Until (timeOutFlag)
                    ' Timer1 is disabled while data keeps arriving and re-enabled on an empty
                    ' read, so its countdown restarts after each chunk and measures the silence
                    ' that follows. Only the latest chunk is tested for the CR terminator.
                    ' Timer1_Tick can set timeOutFlag only while DoEvents pumps messages.
                    strRead = SerialPort1.ReadExisting
                    strFinal = strFinal & strRead
                    If strRead = "" Then
                        Timer1.Enabled = True
                    Else
                        Timer1.Enabled = False
                    End If
                    If strRead.EndsWith(strOutput) Then Exit Do
                    Application.DoEvents()
                Loop

                ' Stops the timer so that it does not keep ticking after the reply.
                Timer1.Enabled = False

                ' A zero timeout is not treated as a timeout. Err.Raise throws at once, so the
                ' generic Catch shows "Error! SendCommand : TimeOut Error" and the function
                ' returns "".
                If timeOutFlag = True AndAlso intTmOut <> 0 Then
                    Err.Raise(5000, , "TimeOut Error")
                    ToolStripStatusLabel3.Text = ToolStripStatusLabel3.Text & "Receive(Time Out or Not Response) "
                    Exit Try
                ElseIf strFinal <> "" Then
                    ' Drops the final character, the CR terminator. For example "...REG>OK" + CR
                    ' becomes "...REG>OK".
                    strFinal = strFinal.Substring(0, strFinal.Length - 1)
                End If

                ' A read needs "REG>" and a payload after the first ">" that passes TestCheckSum;
                ' its last two characters are then dropped. A write needs "REG>OK" and returns the
                ' text after ">", for example "OK". A raw command returns the text after the first
                ' ">", or the whole reply when there is none, because IndexOf gives -1 and -1 + 1
                ' = 0. With a zero timeout the reply is empty, so a read raises 5001 and a raw
                ' command returns "".
                If strType = "R" Then '' If read
                    If strFinal.IndexOf("REG>", 0) = -1 Then
                        ToolStripStatusLabel3.Text = ToolStripStatusLabel3.Text & "Receive(Data Incorrect) "
                        Err.Raise(5001, , "Data Incorrect")
                    Else
                        strRead = strFinal.Substring(strFinal.IndexOf(">", 0) + 1)
                        If clsFunc.TestCheckSum(strRead) = False Then
                            ToolStripStatusLabel3.Text = ToolStripStatusLabel3.Text & "Receive(CheckSum Incorrect) "
                            Err.Raise(5002, , "Check Sum Fail")
                        Else
                            strRead = strRead.Substring(0, strRead.Length - 2)
                        End If
                    End If
                ElseIf strType = "W" Then ' If write
                    If strFinal.IndexOf("REG>OK", 0) = -1 Then
                        ToolStripStatusLabel3.Text = ToolStripStatusLabel3.Text & "Send(Data Incorrect) "
                        Err.Raise(5001, , "Data Incorrect")
                    End If
                    strRead = strFinal.Substring(strFinal.IndexOf(">", 0) + 1)
                Else ' If Command
                    strRead = strFinal.Substring(strFinal.IndexOf(">", 0) + 1)
                End If

                ' The status label shows at most 100 characters of the reply.
                If strFinal.Length < 100 Then
                    ToolStripStatusLabel3.Text = ToolStripStatusLabel3.Text & "Recieve(" & strFinal & ") "
                Else
                    ToolStripStatusLabel3.Text = ToolStripStatusLabel3.Text & "Recieve(" & strFinal.Substring(0, 100) & "...) "
                End If

            Catch ex As Exception When Err.Number = 57
                Call ShowTssl("Status Connection : Fail. Please Close Port and Open Port Again. Then Try Again.")
                Return ""
            Catch ex As Exception
                Call ShowTssl("Error! SendCommand : " & ex.Message)
                Return ""
            Finally
                ' Runs on success, error and timeout alike, so the raw reply is always logged.
                ' Past 65535 characters the log keeps only its last 32768; for example 70000
                ' characters keep everything from index 37232. If the trimming itself fails, the
                ' log is emptied.
                Try
                    txtRead.AppendText(vbNewLine & "(" & Format(Now, "HH:mm:ss") & ")  >> " & strFinal)
                    Dim Buffer As Integer = Len(txtRead.Text)
                    If Buffer > 65535 Then txtRead.Text = txtRead.Text.Substring(Buffer - 32768)
                Catch ex As Exception
                    txtRead.Text = ""
                End Try
            End Try
        Else
            ' Nothing is sent in this case, and the initial "" in strRead is returned.
            Call ShowTssl("Device port not open")
        End If
        Return strRead

    End Function

    ''' <summary>
    ''' Same framing, timeout handling and reply parsing as SendCommand, except that the receive
    ''' loop does not call Application.DoEvents, so it times the wait itself.
    ''' </summary>
    Public Function SendCommandCal(ByVal strType As String, ByVal strOut As String, Optional ByVal intStation As Integer = -1, Optional ByVal intTmOut As Integer = -1) As String
        'str: R(Read) or W(Write) or Space(Command)
        '/// User Can Insert Other Command Into This Fuction
        Dim strOutput As String
        ' Every argument and return value has the same meaning as in SendCommand.
        Dim strRead As String = ""
        Dim strFinal As String = ""
        strOutput = ""
        If SerialPort1.IsOpen = True Then
            '/// New code for send data 
            strOutput = Chr(13)
            If frmConnect1.cmbTypCon.SelectedIndex = PortConfig.enmTypCon.USB Then 'RS232
                If strType = "R" Then 'Read
                    strOut = "#FF" & "RREG" & strOut
                ElseIf strType = "W" Then 'Write
                    strOut = "#FF" & "WREG" & strOut & clsFunc.CheckSum(strOut)
                Else
                    If strOut.Substring(0, 1) = "W" Then ' Write
                        strOut = "#FF" & strOut & clsFunc.CheckSum(strOut.Substring(4)) ' Cut Position W0102 To 0102 will put Checksum
                    Else ' Other
                        strOut = "#FF" & strOut
                    End If
                End If
            ElseIf frmConnect1.cmbTypCon.SelectedIndex = PortConfig.enmTypCon.Serial Then 'RS485
                If intStation <> -1 Then 'Stationno != -1
                    If strType = "R" Then 'Read
                        strOut = "#" & Hex(intStation).PadLeft(2, "0"c) & "RREG" & strOut
                    ElseIf strType = "W" Then 'Write
                        strOut = "#" & Hex(intStation).PadLeft(2, "0"c) & "WREG" & strOut & clsFunc.CheckSum(strOut)
                    Else
                        If strOut.Substring(0, 1) = "W" Then
                            strOut = "#" & Hex(intStation).PadLeft(2, "0"c) & strOut & clsFunc.CheckSum(strOut.Substring(4)) ' Cut Position W0102 To 0102
                        Else
                            strOut = "#" & Hex(intStation).PadLeft(2, "0"c) & strOut
                        End If
                    End If
                Else
                    If strType = "R" Then 'Read
                        strOut = "#" & Hex(port.StationNo).PadLeft(2, "0"c) & "RREG" & strOut
                    ElseIf strType = "W" Then 'Write
                        strOut = "#" & Hex(port.StationNo).PadLeft(2, "0"c) & "WREG" & strOut & clsFunc.CheckSum(strOut)
                    Else
                        If strOut.Substring(0, 1) = "W" Then
                            strOut = "#" & Hex(port.StationNo).PadLeft(2, "0"c) & strOut & clsFunc.CheckSum(strOut.Substring(4)) ' Cut Position W0102 To 0102
                        Else
                            strOut = "#" & Hex(port.StationNo).PadLeft(2, "0"c) & strOut
                        End If
                    End If
                End If
            End If

            Try

                ' The same flush, send and timeout choice as in SendCommand, so Timer1.Interval
                ' holds the limit that the loop below compares against.
                strRead = SerialPort1.ReadExisting 'Read For Clear Buffer

                SerialPort1.Write(strOut & strOutput) 'Send Data

                If strOut.Length > 100 Then
                    strRead = strOut.Substring(1, 100)
                Else
                    strRead = strOut
                End If

                txtRead.Text = txtRead.Text & vbNewLine & "(" & Format(Now, "HH:mm:ss") & ")  << " & strOut
                ToolStripStatusLabel3.Text = "Send(" & strRead & ") => "

                If intTmOut = -1 Then
                    Timer1.Interval = CInt(Double.Parse(frmConnect1.txtTMOut.Text) * 1000)
                    timeOutFlag = False
                    Timer1.Enabled = True
                ElseIf intTmOut = 0 Then 'NoTMOut
                    timeOutFlag = True
                    Timer1.Enabled = False
                Else
                    Timer1.Interval = intTmOut
                    timeOutFlag = False
                    Timer1.Enabled = True
                End If

                '/// Recieve Data
                ' With no DoEvents, Timer1's Tick cannot run here, so the loop times the silence
                ' after the last received chunk itself, on Timer1's interval.
                Dim swSilence As Stopwatch = Stopwatch.StartNew()
                ' Because the loop never yields, the form does not repaint or take input until the
                ' reply or the timeout arrives. A zero timeout presets the flag and skips the
                ' loop.
                Do Until (timeOutFlag)
                    strRead = SerialPort1.ReadExisting
                    strFinal = strFinal & strRead
                    If strRead = "" Then
                        Timer1.Enabled = True
                    Else
                        Timer1.Enabled = False
                        ' Restarting on every non-empty chunk makes the limit count from the last
                        ' data received. With a 200 ms Interval, data arriving at 150 ms moves the
                        ' timeout to about 350 ms if nothing more arrives. If nothing ever
                        ' arrives, the limit counts from just before the loop.
                        swSilence.Restart()
                    End If
                    If strRead.EndsWith(strOutput) Then Exit Do
                    ' This line is the only way the loop ends without a CR-terminated chunk.
                    ' Timer1 itself never ticks here.
                    If swSilence.ElapsedMilliseconds >= Timer1.Interval Then timeOutFlag = True
                Loop

                Timer1.Enabled = False

                If timeOutFlag = True AndAlso intTmOut <> 0 Then
                    Err.Raise(5000, , "TimeOut Error")
                    ToolStripStatusLabel3.Text = ToolStripStatusLabel3.Text & "Receive(Time Out or Not Response) "
                    Exit Try
                ElseIf strFinal <> "" Then
                    strFinal = strFinal.Substring(0, strFinal.Length - 1)
                End If

                If strType = "R" Then '' If read
                    If strFinal.IndexOf("REG>", 0) = -1 Then
                        ToolStripStatusLabel3.Text = ToolStripStatusLabel3.Text & "Receive(Data Incorrect) "
                        Err.Raise(5001, , "Data Incorrect")
                    Else
                        strRead = strFinal.Substring(strFinal.IndexOf(">", 0) + 1)
                        If clsFunc.TestCheckSum(strRead) = False Then
                            ToolStripStatusLabel3.Text = ToolStripStatusLabel3.Text & "Receive(CheckSum Incorrect) "
                            Err.Raise(5002, , "Check Sum Fail")
                        Else
                            strRead = strRead.Substring(0, strRead.Length - 2)
                        End If
                    End If
                ElseIf strType = "W" Then ' If write
                    If strFinal.IndexOf("REG>OK", 0) = -1 Then
                        ToolStripStatusLabel3.Text = ToolStripStatusLabel3.Text & "Send(Data Incorrect) "
                        Err.Raise(5001, , "Data Incorrect")
                    End If
                    strRead = strFinal.Substring(strFinal.IndexOf(">", 0) + 1)
                Else ' If Command
                    strRead = strFinal.Substring(strFinal.IndexOf(">", 0) + 1)
                End If

                If strFinal.Length < 100 Then
                    ToolStripStatusLabel3.Text = ToolStripStatusLabel3.Text & "Recieve(" & strFinal & ") "
                Else
                    ToolStripStatusLabel3.Text = ToolStripStatusLabel3.Text & "Recieve(" & strFinal.Substring(0, 100) & "...) "
                End If

            Catch ex As Exception When Err.Number = 57
                Call ShowTssl("Status Connection : Fail. Please Close Port and Open Port Again. Then Try Again.")
                Return ""
            Catch ex As Exception
                Call ShowTssl("Error! SendCommand : " & ex.Message)
                Return ""
            Finally
                Try
                    txtRead.AppendText(vbNewLine & "(" & Format(Now, "HH:mm:ss") & ")  >> " & strFinal)
                    Dim Buffer As Integer = Len(txtRead.Text)
                    If Buffer > 65535 Then txtRead.Text = txtRead.Text.Substring(Buffer - 32768)
                Catch ex As Exception
                    txtRead.Text = ""
                End Try
            End Try
        Else
            Call ShowTssl("Device port not open")
        End If
        Return strRead

    End Function

    ''' <summary>
    ''' Disabling tmrClr before re-enabling it restarts its countdown, so each new message stays for
    ''' a full tmrClr interval. Text written straight to ToolStripStatusLabel3 by SendCommand does
    ''' not start tmrClr, so it stays until tmrClr next ticks.
    ''' </summary>
    Public Sub ShowTssl(ByVal strDisplay As String)
        tmrClr.Enabled = False
        ToolStripStatusLabel3.Text = strDisplay
        tmrClr.Enabled = True
    End Sub

    ''' <summary>
    ''' Closes any open port, copies the COM number and timeout from frmConnect1 into portSetting,
    ''' applies everything to SerialPort1 and opens it. It returns False with a status message on
    ''' any exception, such as a non-numeric COM text or a busy port. Example: cmbComm "3" gives
    ''' "COM3".
    ''' </summary>
    Public Function OpenPortToScanComm(ByVal intBaudRate As Integer, ByVal portSetting As PortConfig) As Boolean
        Try
            '/// Additional
            Try
                If SerialPort1.IsOpen Then SerialPort1.Close()
            Catch ex As Exception
                SerialPort1.Close()
            End Try
            '/// Port Configuration
            portSetting.Comm = Byte.Parse(frmConnect1.cmbComm.Text)
            SerialPort1.PortName = "COM" & portSetting.Comm.ToString
            portSetting.TMOut = frmConnect1.txtTMOut.Text
            ' The timeout in seconds is turned into milliseconds, so "1.5" gives 1500.
            ' Convert.ToUInt16 throws above 65535 ms, which makes the function return False.
            Timer1.Interval = Convert.ToUInt16(Convert.ToInt32(portSetting.TMOut * 1000))
            SerialPort1.BaudRate = intBaudRate
            ' DataBits is the item text at the stored index. Parity takes the stored index as the
            ' Parity enum value. StopBit index 0 becomes StopBits.One and 1 becomes StopBits.Two,
            ' because of the +1.
            SerialPort1.DataBits = frmConnect1.cmbDataBit.Items(portSetting.DataBit)
            SerialPort1.Parity = portSetting.Parity
            SerialPort1.StopBits = portSetting.StopBit + 1
            SerialPort1.Handshake = IO.Ports.Handshake.None 'Bypass Hardware handshake mode
            SerialPort1.RtsEnable = True 'Bypass Hardware handshake mode

            SerialPort1.Open()

            Return True
        Catch ex As Exception
            Call ShowTssl("Error! Func OpenPort : " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when the settings were saved, the port opened at the selected baud rate
    ''' and the module answered the probe. Every failure path shows a status message first.
    ''' </summary>
    Private Function ScanBaudRateManual() As Boolean

        Dim strReturn As String

        If SaveInitialControl() = False Then
            Call ShowTssl("Error! Func ScanBaudRateManual : SaveInitialControl() = False")
            Return False
        End If

        '/// Open Comm
        If OpenPortToScanComm(frmConnect1.cmbBaudRate.Items(port.BaudRate), port) = False Then '/// baudrate index
            Call ShowTssl("Can't Open port")
            Return False
        End If

        '/// Check Command
        ' The module counts as connected only if command "X" returns "OK" within 200 ms. Otherwise
        ' the port is closed again.
        strReturn = SendCommand("", "X", , 200)
        ' With an empty type and no station, "X" is framed as "#FFX" over USB or with the saved
        ' station over Serial. The text after ">" must equal "OK".
        If strReturn = "OK" Then
            Call ShowTssl("Connect Module Successful.")
            Return True
        Else
            '/// Close Address 1
            Try
                ' On a failed probe the port is closed, so the link is not left open to a module
                ' that did not answer.
                If SerialPort1.IsOpen Then SerialPort1.Close()
            Catch ex As Exception
                If SerialPort1.IsOpen Then SerialPort1.Close()
            End Try
            Call ShowTssl("Can't Connect Module. Module is not Response")
            Return False
        End If

    End Function

    ''' <summary>
    ''' Most saved settings are combo indexes and are written back as SelectedIndex. The COM box is
    ''' left unselected when the stored number is 0 or when ComparePort returns 0 for it.
    ''' </summary>
    Public Sub RefreshInitialControl()
        '/// Show Initial Variable To Form Control
        frmConnect1.cmbStation.Text = port.StationNoHex
        frmConnect1.cmbTypCon.SelectedIndex = port.TypCon
        frmConnect1.cmbBaudRate.SelectedIndex = port.BaudRate
        frmConnect1.cmbDataBit.SelectedIndex = port.DataBit
        frmConnect1.cmbParity.SelectedIndex = port.Parity
        frmConnect1.cmbStopBit.SelectedIndex = port.StopBit
        frmConnect1.txtTMOut.Text = Convert.ToString(port.TMOut)
        If port.Comm = 0 OrElse ComparePort(port.Comm) = 0 Then
            frmConnect1.cmbComm.SelectedIndex = -1
        Else
            frmConnect1.cmbComm.SelectedItem = port.Comm.ToString
        End If
    End Sub

    ''' <summary>
    ''' Fills the setting controls from data.Ai and data.PortConfig, and the monitor fields from
    ''' data.m_Ai1 when UpdateMoni is True. RdMonSucess False writes "-" to every monitor field. Any
    ''' exception returns False and can leave the controls partly updated.
    ''' </summary>
    Public Function RefreshControl(ByVal RdMonSucess As Boolean, Optional ByVal UpdateMoni As Boolean = True) As Boolean
        '//  RdMonSucess => 0 For Clear, 1 For Real
        Const None As String = "-"

        Try
            Dim aiSetting As AnalogInput = data.Ai
            '/// Setting: Sensor
            Me.cmbAiType.SelectedIndex = data.Ai(clsAiData.enmTypeMode.Display)
            Me.txtAiName.Text = data.Ai.Name
            Me.txtAiUnit.Text = data.Ai.Unit
            Me.txtAiMaxIn.Text = aiSetting.MaxInStr
            Me.txtAiMinIn.Text = aiSetting.MinInStr
            Me.txtAiMaxScal.Text = aiSetting.MaxScalStr
            Me.txtAiMinScal.Text = aiSetting.MinScalStr
            aiSetting.RefreshAllNud()
            Me.txtAiRter.Text = aiSetting.RterStr
            ' Setting this local to Nothing only drops the local reference. data.Ai is not
            ' touched.
            aiSetting = Nothing

            Dim portSetting As PortConfig = data.PortConfig
            '/// Setting: RS-485
            Me.cmbSetStation.SelectedIndex = portSetting.StationNo
            Me.cmbSetBaudRate.SelectedIndex = portSetting.BaudRate
            Me.cmbSetDataBit.SelectedIndex = portSetting.DataBit
            Me.cmbSetParity.SelectedIndex = portSetting.Parity
            Me.cmbSetStopBit.SelectedIndex = portSetting.StopBit
            Me.cmbProtocol.SelectedIndex = portSetting.Protocol
            portSetting = Nothing

            ' The value box is reset to "-" on every call, whatever the flags are.
            Me.txtDspValue.Text = None
            If UpdateMoni = True Then
                If RdMonSucess Then
                    Dim aiMonitor As AnalogInput = data.m_Ai1
                    '/// Display: CJ-Value
                    Me.txtDspName.Text = aiMonitor.Name
                    Me.txtDspType.Text = aiMonitor.TypeStr
                    ' Type 0 blanks the monitor details. Rter is shown only for types 20, 21 and
                    ' 22.
                    If aiMonitor(clsAiData.enmTypeMode.Direct) = 0 Then
                        '/// Monitor: Sensor
                        Me.txtDspUnit.Text = None
                        Me.txtDspMaxIn.Text = None
                        Me.txtDspMinIn.Text = None
                        Me.txtDspMaxScal.Text = None
                        Me.txtDspMinScal.Text = None
                        Me.txtDspRter.Text = None
                        Me.txtDspAmbTmp.Text = None
                    Else
                        Me.txtDspUnit.Text = aiMonitor.Unit
                        Me.txtDspMaxIn.Text = aiMonitor.MaxInStr
                        Me.txtDspMinIn.Text = aiMonitor.MinInStr
                        Me.txtDspMaxScal.Text = aiMonitor.MaxScalStr
                        Me.txtDspMinScal.Text = aiMonitor.MinScalStr
                        Me.txtDspAmbTmp.Text = FormatNumber(data.AmbTmp, 1)
                        If aiMonitor(clsAiData.enmTypeMode.Direct) = 21 Or aiMonitor(clsAiData.enmTypeMode.Direct) = 22 Or aiMonitor(clsAiData.enmTypeMode.Direct) = 20 Then
                            Me.txtDspRter.Text = aiMonitor.RterStr
                        Else
                            Me.txtDspRter.Text = None
                        End If
                    End If
                    aiMonitor = Nothing
                    '//For clear
                Else
                    Me.txtDspName.Text = None
                    Me.txtDspType.Text = None
                    Me.txtDspUnit.Text = None
                    Me.txtDspMaxIn.Text = None
                    Me.txtDspMinIn.Text = None
                    Me.txtDspMaxScal.Text = None
                    Me.txtDspMinScal.Text = None
                    Me.txtDspRter.Text = None
                    Me.txtDspAmbTmp.Text = None
                End If
            End If

            ' Span, zero and bias are refreshed on every successful call, even when UpdateMoni is
            ' False.
            Me.lblAiSpan.Text = data.Ai.SpanStr
            Me.lblAiZero.Text = data.Ai.ZeroStr
            Me.lblAiBias.Text = data.Ai.BiasStr
            RefreshControl = True
        Catch ex As Exception
            RefreshControl = False
        End Try
    End Function

#Region "<Event>"

    ''' <summary>
    ''' Acts as a one-shot: it clears the message once and then stops itself until ShowTssl starts
    ''' it again.
    ''' </summary>
    Private Sub tmrClr_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrClr.Tick
        ToolStripStatusLabel3.Text = ""
        tmrClr.Enabled = False
    End Sub

    ''' <summary>
    ''' When an exception with Err number 57 occurs, closing is tried once more. Any other error is
    ''' only reported. The Finally block saves settings and the file whether or not the port closed.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If SerialPort1.IsOpen Then
                SerialPort1.Close()
            End If
        Catch ex As Exception When Err.Number = 57
            Try
                If SerialPort1.IsOpen Then
                    SerialPort1.Close()
                End If
            Catch ex2 As Exception
                Call ShowTssl("Error! Sub frmMain_FormClosing : " & ex2.Message)
            End Try
        Catch ex As Exception
            Call ShowTssl("Error! Sub frmMain_FormClosing : " & ex.Message)
        Finally
            Call SaveInitialControl()
            Call SaveInitialFile()
        End Try

    End Sub

    ''' <summary>
    ''' The file is read before its values are pushed into controls. RefreshControl(False) starts
    ''' the monitor fields as "-", and the debug tab is taken out of the tab control at start.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '/// Title
        Me.Text = ProgramName
        ToolStripStatusLabel3.Text = ""
        Call OpenInitialFile()
        Call RefreshInitialControl()
        Call RefreshControl(False)
        Call RefreshDisplay(False)
        Me.tabMain.TabPages.Remove(tpgDebug)
    End Sub

    ''' <summary>
    ''' This handler is the only place timeOutFlag becomes True during a wait, and it can run only
    ''' while SendCommand calls DoEvents.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        timeOutFlag = True
    End Sub

    ''' <summary>
    ''' The text is sent as a raw command with txtTMOut read as seconds, so "0.2" waits 200 ms and
    ''' "0" does not wait. A non-numeric timeout is caught here.
    ''' </summary>
    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        Try
            Call SendCommand("", txtSend.Text, , CInt(Double.Parse(txtTMOut.Text) * 1000))
        Catch ex As Exception
            Call ShowTssl("Error! Sub btnSend_Click " & ex.Message)
        End Try
    End Sub

    Private Sub txtSend_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSend.KeyPress
        ' Enter sends only when the button reads "Disconnect". The "Connect" branch does nothing.
        If Asc(e.KeyChar) = 13 Then
            If tsbCon.Text = "Connect" Then
            ElseIf tsbCon.Text = "Disconnect" Then
                Call btnSend_Click(Nothing, Nothing)
            End If
        End If
    End Sub

    ''' <summary>
    ''' KeyPress runs before KeyUp, so the command is sent before the box is cleared.
    ''' </summary>
    Private Sub txtSend_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtSend.KeyUp
        Select Case e.KeyCode
            Case Keys.Enter
                If tsbCon.Text = "Connect" Then
                ElseIf tsbCon.Text = "Disconnect" Then
                    txtSend.Clear()
                End If
        End Select
    End Sub

    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.Click
        txtRead.Text = ""
    End Sub

#End Region
End Class
