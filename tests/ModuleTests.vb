''' <summary>
''' What the program does with the module, on the stand-in the start script runs behind COM3
''' (USB) and COM1 (RS-485, station 01), with an input signal of 12 and an ambient temperature of 25.
''' </summary>
Public Class ModuleTests
    <Fact>
    Public Sub ConnectOverUsbReadsBothTabsAndTheAboutBoxAndDisconnectCloses()
        OnUi(Sub()
                 Connect(False)
                 Assert.Equal("Disconnect", Main.tsbCon.Text)
                 Assert.True(Main.SerialPort1.IsOpen)
                 Assert.NotEqual("", Main.txtAiName.Text)
                 Assert.Equal(Main.txtAiName.Text, Main.txtDspName.Text)
                 Dim about As frmAbout = Field(Main, "frmAbout1")
                 Assert.Equal("1.00", about.lblProductver.Text)
                 Assert.Equal("261200000001", about.lblSerialNum.Text)
                 Assert.True(about.lblSerialNum.Enabled)

                 Invoke(Main, "tsbCon_Click", Nothing, Nothing)
                 Assert.False(Main.SerialPort1.IsOpen)
                 Assert.Equal("Connect", Main.tsbCon.Text)
                 Assert.False(about.lblSerialNum.Enabled)
             End Sub)
    End Sub

    ''' <summary>
    ''' The serial line reaches the module at its station; at a station nothing answers, the wait
    ''' times out and the program stays disconnected.
    ''' </summary>
    <Fact>
    Public Sub ConnectOverTheSerialLineAtTheSetStationOnly()
        OnUi(Sub()
                 Connect(True, "01")
                 Assert.Equal("Disconnect", Main.tsbCon.Text)
                 Assert.True(Main.ReadModuleConfig())

                 Connect(True, "07")
                 Assert.Equal("Connect", Main.tsbCon.Text)
                 Assert.False(Main.SerialPort1.IsOpen)
                 Assert.Equal("Can't Connect Module. Module is not Response", Main.ToolStripStatusLabel3.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub ScanFindsTheModuleStationAndConnects()
        OnUi(Sub()
                 If Main.tsbCon.Text = "Disconnect" Then Invoke(Main, "tsbCon_Click", Nothing, Nothing)
                 Connect(True, "07")
                 Dim options As clsDataScanOption = Field(Connect1, "DataScanOpt")
                 options.StartStationNo = 0
                 options.StopStationNo = 3
                 options.SortMinMax()
                 options.Baudrates.Clear()
                 options.Baudrates.Add(1)
                 OnSetup(Sub(dialog) If Not TypeOf dialog Is frmScan Then dialog.DialogResult = DialogResult.OK,
                         Sub() Invoke(Connect1, "btnScan_Click", Nothing, Nothing))
                 Assert.Equal(1, Main.colModules.Count)
                 Assert.Equal(1, Main.port.StationNo)
                 Assert.Equal("Disconnect", Main.tsbCon.Text)
                 Assert.Equal(Main.txtAiName.Text, Main.txtDspName.Text)
             End Sub)
    End Sub

    ''' <summary>
    ''' Write stores the settings (0000 then reads AA), and a new connection reads them back.
    ''' </summary>
    <Fact>
    Public Sub WriteSavesTheSettingsThatANewConnectionReads()
        OnUi(Sub()
                 Connect(False)
                 RuleTests.ChooseType(25)
                 Main.txtAiName.Text = "Flow 7"
                 Invoke(Main, "txtAiName_LostFocus", Nothing, Nothing)
                 Answering(DialogResult.Yes, Sub() Invoke(Main, "btnWrite_Click", Nothing, Nothing))
                 Assert.Equal("AA", Main.SendCommand("R", "00000001"))

                 Connect(False)
                 Assert.Equal("Flow 7", Main.txtAiName.Text)
                 Assert.Equal("4 - 20mA", Main.cmbAiType.Text)
             End Sub)
    End Sub

    ''' <summary>
    ''' Write&amp;Reboot over the serial line moves the module to the new station, and the program
    ''' follows it; Reboot restarts the module with what Write stored.
    ''' </summary>
    <Fact>
    Public Sub WriteAndRebootMovesTheStationAndRebootAppliesAWrite()
        OnUi(Sub()
                 Connect(True, "01")
                 Main.cmbSetStation.SelectedIndex = 5
                 Answering(DialogResult.OK, Sub() Invoke(Main, "btnWrite_Click", Nothing, Nothing))
                 Assert.Equal(5, Main.port.StationNo)
                 Assert.Equal("OK", Main.SendCommand("", "X", 5, 500))
                 Assert.Equal("", Main.SendCommand("", "X", 1, 500))

                 Main.cmbSetStation.SelectedIndex = 1
                 Answering(DialogResult.Yes, Sub() Invoke(Main, "btnWrite_Click", Nothing, Nothing))
                 Answering(DialogResult.OK, Sub() Invoke(Main, "tsbReboot_Click", Nothing, Nothing))
                 Assert.Equal("Successfully. Reboot Module.", Main.ToolStripStatusLabel3.Text)
                 Assert.Equal("OK", Main.SendCommand("", "X", 1, 500))
             End Sub)
    End Sub

    ''' <summary>
    ''' AutoRead shows the measured value at once and on each tick, Stop ends it, and past the input
    ''' range the value reads OVR.
    ''' </summary>
    <Fact>
    Public Sub MonitorShowsTheInputAndOverRange()
        OnUi(Sub()
                 Connect(False)
                 RuleTests.ChooseType(25)
                 Answering(DialogResult.Yes, Sub() Invoke(Main, "btnWrite_Click", Nothing, Nothing))
                 Invoke(Main, "btnMonRead_Click", Nothing, Nothing)
                 Assert.Equal("Stop", Main.btnMonRead.Text)
                 Assert.Equal("12.000", Main.txtDspValue.Text)
                 Main.txtDspValue.Text = ""
                 Invoke(Main, "tmrAutoRead_Tick", Nothing, Nothing)
                 Assert.Equal("12.000", Main.txtDspValue.Text)
                 Invoke(Main, "btnMonRead_Click", Nothing, Nothing)
                 Assert.Equal("AutoRead", Main.btnMonRead.Text)
                 Assert.False(Main.tmrAutoRead.Enabled)

                 Main.txtAiMaxIn.Text = "10"
                 Invoke(Main, "txtAiMaxIn_LostFocus", Nothing, Nothing)
                 Answering(DialogResult.Yes, Sub() Invoke(Main, "btnWrite_Click", Nothing, Nothing))
                 Assert.True(Main.ReadMonitor())
                 Assert.Equal("OVR", Main.txtDspValue.Text)
             End Sub)
    End Sub

    ''' <summary>
    ''' Module > Calibration > Ai writes the differing configuration first; raising Zero in the
    ''' dialog writes it to the module, which moves the reading (low end 4 + 1, so 12 reads
    ''' 4 + 7 * 16 / 15), and the labels show it after; the module then holds the same values. When
    ''' the module does not answer (the serial line at a station where none is), the calibration's
    ''' read gives up on the set time-out (1 s); the watchdog only ends a wait long past it.
    ''' </summary>
    <Fact>
    Public Sub CalibrationWritesZeroAndMovesTheReading()
        OnUi(Sub()
                 Connect(False)
                 RuleTests.ChooseType(25)
                 Dim reading As String = Nothing
                 Answering(Sub(dialog)
                               If TypeOf dialog Is frmAiCalibrate Then
                                   Dim calibration As frmAiCalibrate = dialog
                                   calibration.nudZero.Value = 1
                                   reading = calibration.lblValue.Text
                                   calibration.Close()
                               Else
                                   dialog.DialogResult = DialogResult.Yes
                               End If
                           End Sub, Sub() Invoke(Main, "tsmiCalAi_Click", Nothing, Nothing))
                 Assert.Equal("11.467", reading)
                 Assert.Equal("1.000", Main.lblAiZero.Text)
                 Assert.True(Main.data.Ai.IsSameAi(True))

                 Connect(True, "01")
                 Dim program As frmMain = Main
                 program.port.StationNo = 7
                 Dim watch As Stopwatch = Stopwatch.StartNew()
                 Using watchdog As New Threading.Timer(Sub(state) GetType(frmMain).GetField("timeOutFlag", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(program, True), Nothing, 8000, Threading.Timeout.Infinite)
                     Assert.False(program.ReadMonitorCal())
                 End Using
                 Assert.InRange(watch.ElapsedMilliseconds, 1000, 4000)
                 program.port.StationNo = 1
             End Sub)
    End Sub

    ''' <summary>
    ''' RAI20.exe /u=code starts msiexec /x code from the System folder ("" under Mono, so
    ''' \msiexec.exe, the stand-in the start script links there) and ends.
    ''' </summary>
    <Fact>
    Public Sub UninstallSwitchStartsMsiexecAndEnds()
        Dim folder As String = Path.Combine(RunFolder, "uninstall")
        Directory.CreateDirectory(folder)
        Dim log As String = Path.Combine(folder, "msiexec.log")
        File.Delete(log)
        Dim start As New ProcessStartInfo("mono", """" & Path.Combine(RunFolder, "RAI20.exe") & """ /u={5A1B-20}") With {.WorkingDirectory = folder, .UseShellExecute = False, .RedirectStandardError = True}
        start.EnvironmentVariables("MONO_IOMAP") = "all"
        Dim errors As String
        Using program As Process = Process.Start(start)
            errors = program.StandardError.ReadToEnd()
            Assert.True(program.WaitForExit(60000))
        End Using
        For i As Integer = 1 To 300
            If File.Exists(log) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.True(File.Exists(log), errors)
        Assert.Equal("msiexec /x {5A1B-20}", File.ReadAllText(log).Trim())
    End Sub
End Class
