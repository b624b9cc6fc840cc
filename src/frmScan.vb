''' <summary>
''' A progress form that scans a serial bus for responding stations and connects to one of them.
''' Loading the form runs ScanBaudRate on the UI thread. ScanBaudRate opens the port once per
''' selected baud-rate index and sends an "X" command to every station number in the configured
''' range. Each station that answers "OK" is stored in frmMain.colModules and listed in
''' frmConnect1.trvStation. Because the scan calls Application.DoEvents after each command, the
''' picture animation timer and the Abort button get processed during the scan, and btnAbort signals
''' a stop through DialogResult.
''' </summary>
Public Class frmScan
    ''' <summary>
    ''' Holds the four animation frames in display order. The Collection is 1-based, which matches
    ''' indexPic.
    ''' </summary>
    Private colPic As New Collection
    ''' <summary>
    ''' The 1-based position of the frame to show next. It cycles 1, 2, 3, 4 and then back to 1.
    ''' </summary>
    Private indexPic As Integer = 1
    Private DataScanOpt As clsDataScanOption
    Private frmConnect1 As frmConnect

    Public Sub New(ByVal DataScanOption As clsDataScanOption, ByVal frmConnect1 As frmConnect)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        colPic.Add(pcb1)
        colPic.Add(pcb2)
        colPic.Add(pcb3)
        colPic.Add(pcb4)
        DataScanOpt = DataScanOption
        ' One progress step is counted per station per baud rate. For example, 2 baud rates and
        ' stations 1 to 10 give a Maximum of 20, and the scan sets Value from 0 up to 19.
        pgb1.Maximum = DataScanOpt.Baudrates.Count * (DataScanOpt.MaxStation - DataScanOpt.MinStation + 1)
        Me.frmConnect1 = frmConnect1
    End Sub

    ''' <summary>
    ''' Shows only the frame at indexPic and hides the other three, then moves indexPic on to the
    ''' next frame. The scan runs on the UI thread, so this tick only fires when the scan loop calls
    ''' DoEvents.
    ''' </summary>
    Private Sub tmrRefPic_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrRefPic.Tick
        Dim index As Integer = 1
        For Each pcb As PictureBox In colPic
            If index = indexPic Then
                pcb.Visible = True
            Else
                pcb.Visible = False
            End If
            index += 1
            Application.DoEvents()
        Next
        indexPic += 1
        ' Wraps the frame index after the fourth frame, so it stays within the four pictures added
        ' in the constructor.
        If indexPic = 5 Then indexPic = 1
    End Sub

    Private Sub frmScan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = "Program is scanning  Station.  Please Wait.  -  " + frmMain.ProgramName

        ' The scan runs to completion inside Load. Its Boolean result becomes DialogResult: Abort
        ' for failure, cancel or nothing found, and OK for a connected module.
        If Not ScanBaudRate() Then
            Me.DialogResult = Windows.Forms.DialogResult.Abort
        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If

    End Sub

    ''' <summary>
    ''' Returns True only when a module was found and the port was reopened with that module's
    ''' settings. Every failure path closes frmMain.SerialPort1 or leaves it as OpenPortToScanComm
    ''' left it, and reports through frmMain.ShowTssl.
    ''' </summary>
    Public Function ScanBaudRate() As Boolean
        Dim i As Integer
        Dim StationNoValue As Integer
        Dim strval As String
        Dim objPortConfig As New PortConfig
        Dim frmSelectStation1 As New frmSelectStation

        frmMain.ToolStripStatusLabel3.Text = "Scanning  Station.  Please Wait"
        ' Only the baud rate changes during a scan. Data bits, parity and stop bits stay fixed at
        ' 8-N-1 for every attempt.
        objPortConfig.DataBit = PortConfig.enmDataLength._8_Bits
        objPortConfig.Parity = PortConfig.enmParity.None
        objPortConfig.StopBit = PortConfig.enmStopBit._1_Bits
        ' Shows the form before the blocking loop starts, so the progress bar and the animation
        ' are visible while it runs.
        Me.Show()
        ' Clearing both lists first means a new scan replaces the previous results instead of
        ' adding to them.
        frmMain.colModules.Clear()
        frmConnect1.trvStation.Nodes.Clear()
        tmrRefPic.Enabled = True
        i = 0
        ' The comparison only chooses the scan direction. Both branches cover MinStation to
        ' MaxStation, ascending when StartStationNo <= StopStationNo and descending otherwise.
        If DataScanOpt.StartStationNo <= DataScanOpt.StopStationNo Then
            'for lo lên
            For Each BaudRateIndex As Integer In DataScanOpt.Baudrates
                'Open SerialPort1
                If Not frmMain.OpenPortToScanComm(frmConnect1.cmbBaudRate.Items.Item(BaudRateIndex), objPortConfig) Then
                    ' A port that fails to open ends the whole scan. Baud rates later in the list
                    ' are not tried.
                    frmMain.ShowTssl("Can't Open port")
                    Return False
                End If

                'for Lo lên
                For StationNoValue = DataScanOpt.MinStation To DataScanOpt.MaxStation
                    'set progress bar value
                    pgb1.Value = i
                    'Update Porgress Bar Name
                    tssl1.Text = "Scan :  Station = " & Hex(StationNoValue).PadLeft(2, "0"c) & " , BaudRate = " & frmConnect1.cmbBaudRate.Items(BaudRateIndex).ToString & " , Data =" & objPortConfig.DataBitStr & " , Parity = " & objPortConfig.ParityStr & " , StopBit =" & objPortConfig.StopBitStr

                    'send command 
                    strval = frmMain.SendCommand("", "X", StationNoValue, 200)
                    ' Pumps pending messages so a click on Abort can set DialogResult before the
                    ' check below. The animation timer also ticks here.
                    Application.DoEvents()
                    'Check Abort
                    If Me.DialogResult = System.Windows.Forms.DialogResult.Abort Then
                        Try
                            If frmMain.SerialPort1.IsOpen Then
                                frmMain.SerialPort1.Close()
                            End If
                        Catch ex As Exception
                            If frmMain.SerialPort1.IsOpen Then
                                frmMain.SerialPort1.Close()
                            End If
                        End Try

                        frmMain.ShowTssl("scan abort by user")
                        Return False
                    End If
                    ' A station counts as found only when SendCommand returns exactly "OK".
                    If strval = "OK" Then
                        Dim objPortConfigTmp As New PortConfig
                        objPortConfigTmp.StationNo = StationNoValue
                        objPortConfigTmp.TypCon = frmConnect1.cmbTypCon.SelectedIndex
                        objPortConfigTmp.TMOut = frmConnect1.txtTMOut.Text
                        ' A non-numeric port text gives 0. Numeric text is parsed as a Byte.
                        objPortConfigTmp.Comm = If(IsNumeric(frmConnect1.cmbComm.Text), Byte.Parse(frmConnect1.cmbComm.Text), CByte(0))

                        ' Stores the index into cmbBaudRate, not the rate itself. Later code uses
                        ' it to look the rate up again in cmbBaudRate.Items.
                        objPortConfigTmp.BaudRate = BaudRateIndex
                        objPortConfigTmp.DataBit = objPortConfig.DataBit
                        objPortConfigTmp.Parity = objPortConfig.Parity
                        objPortConfigTmp.StopBit = objPortConfig.StopBit
                        objPortConfigTmp.Flow = objPortConfig.Flow
                        Try
                            With objPortConfigTmp
                                ' The same text serves as the collection key and the tree node
                                ' label, so frmSelectStation's choice can be used to look the
                                ' module up. If Add throws, for example on a duplicate key, the
                                ' tree node is skipped too and only a message box appears.
                                frmMain.colModules.Add(objPortConfigTmp, "Station " & .StationNoHex & "," & .BaudRateStr & "," & .DataBitStr & "," & .ParityStr & "," & .StopBitStr)
                                frmConnect1.trvStation.Nodes.Add(New TreeNode("Station " & .StationNoHex & "," & .BaudRateStr & "," & .DataBitStr & "," & .ParityStr & "," & .StopBitStr))
                            End With
                        Catch ex As Exception
                            MessageBox.Show("Error! " & Me.Name & " Func ScanBaudRate : " & ex.Message, "Error! - " & frmMain.ProgramName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    End If
                    ' Counts every probe, found or not, so the progress bar advances evenly.
                    i += 1
                Next
            Next
        Else
            For Each BaudRateIndex As Integer In DataScanOpt.Baudrates
                'Open SerialPort1
                If Not frmMain.OpenPortToScanComm(frmConnect1.cmbBaudRate.Items.Item(BaudRateIndex), objPortConfig) Then
                    frmMain.ShowTssl("Can't Open port")
                    Return False
                End If

                ' Descending order over the same range and with the same per-station steps as the
                ' ascending branch.
                For StationNoValue = DataScanOpt.MaxStation To DataScanOpt.MinStation Step -1
                    'set progress bar value
                    pgb1.Value = i
                    'Update Porgress Bar Name
                    tssl1.Text = "Scan :  Station = " & Hex(StationNoValue).PadLeft(2, "0"c) & " , BaudRate = " & frmConnect1.cmbBaudRate.Items(BaudRateIndex).ToString & " , Data =" & objPortConfig.DataBitStr & " , Parity = " & objPortConfig.ParityStr & " , StopBit =" & objPortConfig.StopBitStr

                    'send command 
                    strval = frmMain.SendCommand("", "X", StationNoValue, 200)
                    Application.DoEvents()
                    'Check Abort
                    If Me.DialogResult = System.Windows.Forms.DialogResult.Abort Then
                        Try
                            If frmMain.SerialPort1.IsOpen Then
                                frmMain.SerialPort1.Close()
                            End If
                        Catch ex As Exception
                            If frmMain.SerialPort1.IsOpen Then
                                frmMain.SerialPort1.Close()
                            End If
                        End Try

                        frmMain.ShowTssl("scan abort by user")
                        Return False
                    End If
                    If strval = "OK" Then
                        Dim objPortConfigTmp As New PortConfig
                        objPortConfigTmp.StationNo = StationNoValue
                        objPortConfigTmp.TypCon = frmConnect1.cmbTypCon.SelectedIndex
                        objPortConfigTmp.TMOut = frmConnect1.txtTMOut.Text
                        objPortConfigTmp.Comm = If(IsNumeric(frmConnect1.cmbComm.Text), Byte.Parse(frmConnect1.cmbComm.Text), CByte(0))

                        objPortConfigTmp.BaudRate = BaudRateIndex
                        objPortConfigTmp.DataBit = objPortConfig.DataBit
                        objPortConfigTmp.Parity = objPortConfig.Parity
                        objPortConfigTmp.StopBit = objPortConfig.StopBit
                        objPortConfigTmp.Flow = objPortConfig.Flow
                        Try
                            With objPortConfigTmp
                                frmMain.colModules.Add(objPortConfigTmp, "Station " & .StationNoHex & "," & .BaudRateStr & "," & .DataBitStr & "," & .ParityStr & "," & .StopBitStr)
                                frmConnect1.trvStation.Nodes.Add(New TreeNode("Station " & .StationNoHex & "," & .BaudRateStr & "," & .DataBitStr & "," & .ParityStr & "," & .StopBitStr))
                            End With
                        Catch ex As Exception
                            MessageBox.Show("Error! " & Me.Name & " Func ScanBaudRate : " & ex.Message, "Error! - " & frmMain.ProgramName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    End If
                    i += 1
                Next
            Next
        End If
        ' Stops the animation once the loop over all baud rates and stations has finished.
        tmrRefPic.Enabled = False

        'Change to SelectStation 

        If frmMain.colModules.Count > 1 Then
            ' When more than one module answered, the user picks one, and Cancel closes the port
            ' and fails the scan.
            If frmSelectStation1.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                frmSelectStation1.Dispose()
                If frmMain.SerialPort1.IsOpen Then frmMain.SerialPort1.Close()
                frmMain.ShowTssl("Module isn't connect. Cancel by User.")
                Return False
            Else
                ' The chosen text must be one of the keys built during the scan, otherwise
                ' Collection.Item throws. The dialog is disposed only after the text has been read
                ' from it.
                Dim objPortConfigTmp As PortConfig = frmMain.colModules.Item(frmSelectStation1.cmbSelect.Text)
                frmSelectStation1.Dispose()
                ' Reopens the port at the chosen module's baud rate and settings, so the
                ' connection matches the module and not the last baud rate scanned.
                If frmMain.OpenPortToScanComm(frmConnect1.cmbBaudRate.Items.Item(objPortConfigTmp.BaudRate), objPortConfigTmp) Then
                    With objPortConfigTmp
                        frmConnect1.ChangeStationDisp("Station " & .StationNoHex & "," & .BaudRateStr & "," & .DataBitStr & "," & .ParityStr & "," & .StopBitStr)
                    End With
                    frmMain.ShowTssl("Connect Module Successful.")
                    Return True
                Else
                    Try
                        If frmMain.SerialPort1.IsOpen Then
                            frmMain.SerialPort1.Close()
                        End If
                    Catch ex As Exception
                        If frmMain.SerialPort1.IsOpen Then
                            frmMain.SerialPort1.Close()
                        End If
                    End Try
                    frmMain.ShowTssl("Can't Connect Module. Can't Open Port.")
                    Return False
                End If

            End If
        ElseIf frmMain.colModules.Count = 1 Then
            ' With exactly one module found, there is no selection dialog. Collection.Item(1) is
            ' the first item, since Collection is 1-based.
            Dim objPortConfigTmp As PortConfig = frmMain.colModules.Item(1)
            If frmMain.OpenPortToScanComm(frmConnect1.cmbBaudRate.Items.Item(objPortConfigTmp.BaudRate), objPortConfigTmp) Then
                With objPortConfigTmp
                    frmConnect1.ChangeStationDisp("Station " & .StationNoHex & "," & .BaudRateStr & "," & .DataBitStr & "," & .ParityStr & "," & .StopBitStr)
                End With
                frmMain.ShowTssl("Connect Module Successful.")
                Return True
            Else
                Try
                    If frmMain.SerialPort1.IsOpen Then
                        frmMain.SerialPort1.Close()
                    End If
                Catch ex As Exception
                    If frmMain.SerialPort1.IsOpen Then
                        frmMain.SerialPort1.Close()
                    End If
                End Try

                frmMain.ShowTssl("Can't Connect Module. Can't Open Port.")
                Return False
            End If
        ElseIf frmMain.colModules.Count = 0 Then
            Try
                If frmMain.SerialPort1.IsOpen Then
                    frmMain.SerialPort1.Close()
                End If
            Catch ex As Exception
                If frmMain.SerialPort1.IsOpen Then
                    frmMain.SerialPort1.Close()
                End If
            End Try
            frmMain.ShowTssl("Scan Module Not Found.")
            Return False
        End If
        Try
            If frmMain.SerialPort1.IsOpen Then
                frmMain.SerialPort1.Close()
            End If
        Catch ex As Exception
            If frmMain.SerialPort1.IsOpen Then
                frmMain.SerialPort1.Close()
            End If
        End Try


        Return False
    End Function

    Private Sub btnAbort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbort.Click
        ' The scan loop checks this value after each command, so the abort takes effect after the
        ' command in progress returns.
        Me.DialogResult = System.Windows.Forms.DialogResult.Abort

    End Sub
End Class
