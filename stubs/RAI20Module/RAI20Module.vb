' Stand-in for the RAI20 analog-input module, a device that is not rebuilt here, and for the host's
' part around it (the serial-port and USB-driver entries Windows keeps in the registry). It speaks
' the module's ASCII protocol on one or more serial lines (pty ends from socat) that all lead to the
' same module, so what one line writes or saves is seen on the others.
'
' Start: RAI20Module.exe --state FILE [--usb COMn=LINE] [--rs485 COMn=LINE] [--serial-number SN]
'        [--input VALUE] [--ambient VALUE]
'   --usb     LINE is the module's end of the pty the program opens as COMn; COMn is listed as a USB
'             module in SERIALCOMM and under the USB driver's key as RAI20-<serial number>.
'   --rs485   the same module on a plain serial port COMn, listed in SERIALCOMM only.
'   --input   the input signal in the unit of the configured type (e.g. mA for 4 - 20mA).
'   --ambient the ambient (cold-junction) temperature in C.
' It writes "ready" on its output once the lines are open and the registry entries are made.
'
' What it chose where the program's code is silent:
' - Product version "1.00" at 0100 (8 bytes), serial number at 0108 (12 bytes).
' - Its first configuration (no state file yet): station 01, 9600 8N1, Zaldedor ASCII, analog input
'   "Input 1", 4 - 20mA scaled 4 to 20 with 3 decimals, R terminator 250 Ohm.
' - The state file holds the saved memory as hex text; 0000 reads AA once a save is done.
' - An answer is "#", the station and the command as received (X, RREG or WREG), ">" and the answer
'   text; an unknown command answers ER, as does a write with a bad checksum.
Imports System.IO
Imports System.Threading
Imports Microsoft.Win32

Module RAI20Module
    Private Const UsbDriverKey As String = "SYSTEM\CurrentControlSet\Enum\USB\RAI20"
    Private Const AiStart As Integer = &H200

    Private ReadOnly Memory(&HFFF) As Byte
    Private ReadOnly Gate As New Object
    Private Station As Byte
    Private StatePath As String
    Private SerialNumber As String = "261200000001"
    Private InputSignal As Single = 12
    Private Ambient As Single = 25

    Sub Main(ByVal args As String())
        Dim lines As New List(Of String)
        Dim usbPorts As New List(Of String)
        Dim rs485Ports As New List(Of String)
        For i As Integer = 0 To args.Length - 2 Step 2
            Dim value As String = args(i + 1)
            Select Case args(i)
                Case "--state" : StatePath = value
                Case "--serial-number" : SerialNumber = value
                Case "--input" : InputSignal = Single.Parse(value, Globalization.CultureInfo.InvariantCulture)
                Case "--ambient" : Ambient = Single.Parse(value, Globalization.CultureInfo.InvariantCulture)
                Case "--usb" : usbPorts.Add(value.Split("="c)(0)) : lines.Add(value.Split("="c)(1))
                Case "--rs485" : rs485Ports.Add(value.Split("="c)(0)) : lines.Add(value.Split("="c)(1))
                Case Else : Throw New ArgumentException("Unknown option " & args(i))
            End Select
        Next
        Boot()

        Dim threads As New List(Of Thread)
        For Each linePath As String In lines
            Dim stream As New FileStream(linePath, FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1)
            Dim t As New Thread(Sub() Serve(stream))
            t.Start()
            threads.Add(t)
        Next
        WriteRegistry(usbPorts, rs485Ports)
        Console.WriteLine("ready")
        For Each t As Thread In threads
            t.Join()
        Next
    End Sub

    <Runtime.InteropServices.DllImport("libc")>
    Private Function symlink(ByVal target As String, ByVal linkPath As String) As Integer
    End Function

    ' The entries Windows and the USB driver make for the module's ports.
    Private Sub WriteRegistry(ByVal usbPorts As List(Of String), ByVal rs485Ports As List(Of String))
        Dim serialComm As RegistryKey = Registry.LocalMachine.CreateSubKey("HARDWARE\DEVICEMAP\SERIALCOMM")
        For Each port As String In usbPorts
            serialComm.SetValue("\Device\USBSER" & port.Substring(3).PadLeft(3, "0"c), port)
            Dim usbKey As RegistryKey = Registry.LocalMachine.CreateSubKey(UsbDriverKey & "\RAI20-" & SerialNumber & "\Device Parameters")
            usbKey.SetValue("PortName", port)
            usbKey.Close()
            ' Mono keeps key names in lower case on disk, where Windows keeps the driver's
            ' "RAI20-" as written: a link in the written case lists the key under that name too.
            Dim usbDir As String = Path.Combine(Environment.GetEnvironmentVariable("MONO_REGISTRY_PATH"), "LocalMachine", UsbDriverKey.ToLower.Replace("\"c, "/"c))
            symlink("rai20-" & SerialNumber, Path.Combine(usbDir, "RAI20-" & SerialNumber))
        Next
        For Each port As String In rs485Ports
            serialComm.SetValue("\Device\Serial" & (CInt(port.Substring(3)) - 1).ToString, port)
        Next
        serialComm.Close()
    End Sub

    ' Loads the saved configuration, or the first one, as at power-on; the station takes effect here.
    Private Sub Boot()
        Array.Clear(Memory, 0, Memory.Length)
        If StatePath IsNot Nothing AndAlso File.Exists(StatePath) Then
            Dim saved As String = File.ReadAllText(StatePath).Trim()
            For i As Integer = 0 To saved.Length \ 2 - 1
                Memory(i) = Convert.ToByte(saved.Substring(i * 2, 2), 16)
            Next
        Else
            Memory(&H11C) = 1 : Memory(&H11D) = 1
            PutText(AiStart, 12, "Input 1")
            PutText(AiStart + 12, 10, "mA")
            Memory(AiStart + 22) = 3
            Memory(AiStart + 23) = 60
            PutSingle(AiStart + 24, 20) : PutSingle(AiStart + 28, 4)
            PutSingle(AiStart + 32, 20) : PutSingle(AiStart + 36, 4)
            PutSingle(AiStart + 40, 250)
        End If
        PutText(&H100, 8, "1.00")
        PutText(&H108, 12, SerialNumber)
        Station = Memory(&H11C)
    End Sub

    Private Sub Serve(ByVal stream As FileStream)
        Dim frame As New Text.StringBuilder
        Dim buffer(255) As Byte
        Do
            Dim count As Integer = stream.Read(buffer, 0, buffer.Length)
            If count = 0 Then Thread.Sleep(20) : Continue Do
            For i As Integer = 0 To count - 1
                If buffer(i) <> 13 Then
                    frame.Append(ChrW(buffer(i)))
                    Continue For
                End If
                Dim answer As String
                Dim reboot As Boolean
                SyncLock Gate
                    answer = Reply(frame.ToString, reboot)
                End SyncLock
                frame.Clear()
                If answer Is Nothing Then Continue For
                Dim bytes As Byte() = Text.Encoding.ASCII.GetBytes(answer & vbCr)
                stream.Write(bytes, 0, bytes.Length)
                stream.Flush()
                If reboot Then SyncLock Gate : Boot() : End SyncLock
            Next
        Loop
    End Sub

    ' The whole answer to one frame, or Nothing for a frame the module does not answer.
    Private Function Reply(ByVal frame As String, ByRef reboot As Boolean) As String
        reboot = False
        If frame.Length < 4 OrElse frame(0) <> "#"c Then Return Nothing
        Dim target As Integer
        If Not Integer.TryParse(frame.Substring(1, 2), Globalization.NumberStyles.HexNumber, Nothing, target) Then Return Nothing
        If target <> &HFF AndAlso target <> Station Then Return Nothing
        Dim body As String = frame.Substring(3)
        Dim result As String = "ER"
        Try
            If body = "X" Then
                result = "OK"
            ElseIf body.StartsWith("RREG") Then
                Dim address As Integer = Convert.ToInt32(body.Substring(4, 4), 16)
                Dim count As Integer = Convert.ToInt32(body.Substring(8, 4), 16)
                Dim data As String = ReadHex(address, count)
                result = data & CheckSum(data)
            ElseIf body.StartsWith("WREG") Then
                Dim payload As String = body.Substring(4, body.Length - 6)
                Dim address As Integer = Convert.ToInt32(payload.Substring(0, 4), 16)
                Dim count As Integer = Convert.ToInt32(payload.Substring(4, 4), 16)
                If CheckSum(payload) = body.Substring(body.Length - 2).ToUpper AndAlso payload.Length = 8 + count * 2 Then
                    For i As Integer = 0 To count - 1
                        Memory(address + i) = Convert.ToByte(payload.Substring(8 + i * 2, 2), 16)
                    Next
                    result = "OK"
                    If address = 0 AndAlso Memory(0) = &H55 Then Save()
                    reboot = address <= 1 AndAlso address + count > 1 AndAlso Memory(1) = &H55
                End If
            End If
        Catch ex As Exception
            result = "ER"
        End Try
        ' The program finds a read's or a write's answer behind "REG>", so the frame is echoed up
        ' to its command, without the command's parameters.
        Return frame.Substring(0, Math.Min(frame.Length, If(body.StartsWith("X"), 4, 7))) & ">" & result
    End Function

    Private Sub Save()
        Memory(0) = &HAA
        Memory(1) = 0
        Dim saved As New Text.StringBuilder
        For Each b As Byte In Memory
            saved.Append(b.ToString("X2"))
        Next
        If StatePath IsNot Nothing Then File.WriteAllText(StatePath, saved.ToString)
    End Sub

    ' Memory as hex text; the measured value and the ambient temperature are made on each read.
    Private Function ReadHex(ByVal address As Integer, ByVal count As Integer) As String
        PutSingle(&HF00, Measure())
        PutSingle(&HF04, Ambient)
        Dim data As New Text.StringBuilder
        For i As Integer = address To address + count - 1
            data.Append(Memory(i).ToString("X2"))
        Next
        Return data.ToString
    End Function

    ' The scaled value of the input signal over the calibrated input range, or the over- and
    ' under-range markers outside it.
    Private Function Measure() As Single
        If Memory(AiStart + 23) = 0 Then Return 0
        Dim maxIn As Single = GetSingle(AiStart + 24), minIn As Single = GetSingle(AiStart + 28)
        Dim maxScale As Single = GetSingle(AiStart + 32), minScale As Single = GetSingle(AiStart + 36)
        Dim span As Single = GetSingle(AiStart + 44), zero As Single = GetSingle(AiStart + 48), bias As Single = GetSingle(AiStart + 52)
        Dim low As Single = minIn + zero + bias
        Dim high As Single = maxIn + span + bias
        If InputSignal > high Then Return 9999900
        If InputSignal < low Then Return -9999900
        Return minScale + (InputSignal - low) * (maxScale - minScale) / (high - low)
    End Function

    Private Function CheckSum(ByVal hexText As String) As String
        Dim sum As Integer = 0
        For i As Integer = 0 To hexText.Length \ 2 - 1
            sum += Convert.ToInt32(hexText.Substring(i * 2, 2), 16)
        Next
        Return ((256 - sum Mod 256) Mod 256).ToString("X2")
    End Function

    Private Sub PutText(ByVal address As Integer, ByVal size As Integer, ByVal text As String)
        For i As Integer = 0 To size - 1
            Memory(address + i) = If(i < text.Length, CByte(AscW(text(i))), CByte(0))
        Next
    End Sub

    Private Sub PutSingle(ByVal address As Integer, ByVal value As Single)
        Dim bytes As Byte() = BitConverter.GetBytes(value)
        For i As Integer = 0 To 3
            Memory(address + i) = bytes(3 - i)
        Next
    End Sub

    Private Function GetSingle(ByVal address As Integer) As Single
        Return BitConverter.ToSingle(New Byte() {Memory(address + 3), Memory(address + 2), Memory(address + 1), Memory(address)}, 0)
    End Function
End Module
