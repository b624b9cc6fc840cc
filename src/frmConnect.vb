''' <summary>
''' Dialog for setting up a connection to modules: connection type, comm port, timeout, station
''' number and serial settings, plus a saved list of station setups and a scan. Typed values are
''' checked when a field loses focus and fall back to the values held in frmMain.port. Saved setups
''' live in frmMain.colModules, keyed by the same text shown in the tree view, so a tree node's text
''' can be used directly to look up or remove an entry. Double-clicking a node copies that setup
''' into frmMain.port and the combo boxes. Scan opens frmScan with a scan-options object that this
''' form keeps, and on success has frmMain read the module and then closes this dialog.
''' </summary>
Public Class frmConnect

    ''' <summary>
    ''' Saves the dialog's settings through frmMain before closing, so they apply without a scan.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        frmMain.SaveInitialControl()
        Me.Close()
    End Sub

    ''' <summary>
    ''' A serial connection grows the form to show the comm settings group; any other type shrinks
    ''' it to 76 pixels high, leaving only the top row visible.
    ''' </summary>
    Private Sub cmbTypCon_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTypCon.SelectedIndexChanged
        If (Me.cmbTypCon.SelectedIndex = PortConfig.enmTypCon.Serial) Then
            Me.Size = New Size(476, 348)
            Me.gpbComm.Visible = True
        Else
            Me.Size = New Size(476, 76)
            Me.gpbComm.Visible = False
        End If
    End Sub

    Private Sub txtTMOut_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTMOut.KeyPress
        ' Lets only backspace (8), the period (46) and digits 0-9 (48-57) through; any other key
        ' is replaced with Chr(0) so it is not typed.
        Select Case Asc(e.KeyChar)
            Case 8
            Case 46
            Case 48 To 57
            Case Else
                e.KeyChar = Chr(0)
        End Select
    End Sub

    Private Sub txtTMOut_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTMOut.LostFocus
        Dim value As Double
        ' Text that is not numeric is replaced with the current port timeout, shown with two
        ' decimals.
        If (IsNumeric(txtTMOut.Text) = False) Then
            txtTMOut.Text = FormatNumber(frmMain.port.TMOut.ToString, 2)
        Else
            value = Double.Parse(txtTMOut.Text)
            ' The accepted range is 0.2 to 15 seconds; for example "0.1" reverts to the port's
            ' timeout, while "3" is rewritten as "3.00".
            If (value < 0.2 Or value > 15) Then
                MessageBox.Show("Please Enter Value : 0.20 - 15.00 Second.", "Warning - " & frmMain.ProgramName, MessageBoxButtons.OK)
                txtTMOut.Text = FormatNumber(frmMain.port.TMOut.ToString, 2)
            Else
                txtTMOut.Text = FormatNumber(txtTMOut.Text, 2)
            End If
        End If
    End Sub

    Private Sub cmbStation_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbStation.LostFocus
        Dim tmp As Integer
        Try
            ' The station is entered in hex, so "1f" parses to 31; text that is not valid hex
            ' throws and is handled by the Catch below.
            tmp = Convert.ToInt32(cmbStation.Text, 16)
            ' The highest accepted value is 254 ("FE"), so "FF" is rejected; a port station of 255
            ' means no station, and the box is then left empty.
            If (tmp > 254 Or tmp < 0) Then
                MessageBox.Show("Station out of range. Please insert Station and then Try again.", "Warning! - " & frmMain.ProgramName, MessageBoxButtons.OK)
                cmbStation.Text = IIf(frmMain.port.StationNo = 255, "", frmMain.port.StationNoHex)
            Else
                ' Pads and uppercases valid input, so "a" becomes "0A" and matches the list items.
                cmbStation.Text = cmbStation.Text.PadLeft(2, "0").ToUpper
            End If
        Catch ex As Exception
            MessageBox.Show("Station Incorrect. Please Insert Station and then Try again.", "Warning! - " & frmMain.ProgramName, MessageBoxButtons.OK)
            cmbStation.Text = IIf(frmMain.port.StationNo = 255, "", frmMain.port.StationNoHex)
        End Try
    End Sub

#Region " Control "

    ''' <summary>
    ''' One options object is kept for the form's lifetime and passed to both the options dialog and
    ''' the scan, so options set there are used by the scan.
    ''' </summary>
    Dim DataScanOpt As New clsDataScanOption

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Text &= " - " & frmMain.ProgramName

        ' Fills the station list with "00" to "FE", the same 0-254 range the validators accept.
        Dim i As Byte
        For i = 0 To 254
            Me.cmbStation.Items.Add(Hex(i).PadLeft(2, "0"))
        Next

    End Sub

    Private Sub btnOption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOption.Click
        ' The options dialog receives DataScanOpt itself, so its edits stay in this form.
        Dim frmDlg As New frmScanOption(DataScanOpt)
        frmDlg.ShowDialog()
        frmDlg.Dispose()
    End Sub

    Private Sub trvStation_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles trvStation.NodeMouseDoubleClick
        ' The node text is the collection key built in btnAddStation_Click and FillTreeView, so it
        ' finds the matching setup.
        ChangeStationDisp(e.Node.Text)
    End Sub

    ''' <summary>
    ''' Looks up the saved setup by its key and copies it into frmMain.port and the combo boxes. The
    ''' combos are set by SelectedIndex from the stored values, so their item order must follow
    ''' those values. An unknown key throws, shows an error and returns False.
    ''' </summary>
    Function ChangeStationDisp(ByVal Config As String) As Boolean
        Try
            Dim ModuleConfig As PortConfig = frmMain.colModules.Item(Config)
            frmMain.port.StationNo = ModuleConfig.StationNo
            frmMain.port.BaudRate = ModuleConfig.BaudRate
            frmMain.port.DataBit = ModuleConfig.DataBit
            frmMain.port.Parity = ModuleConfig.Parity
            frmMain.port.StopBit = ModuleConfig.StopBit
            Me.cmbStation.Text = ModuleConfig.StationNoHex
            Me.cmbBaudRate.SelectedIndex = ModuleConfig.BaudRate
            Me.cmbDataBit.SelectedIndex = ModuleConfig.DataBit
            Me.cmbParity.SelectedIndex = ModuleConfig.Parity
            Me.cmbStopBit.SelectedIndex = ModuleConfig.StopBit
            Return True
        Catch ex As Exception
            MessageBox.Show("Error Func ChangeStationDisp : " & ex.Message, "Error! - " & frmMain.ProgramName, MessageBoxButtons.OK)
            Return False
        End Try
    End Function

    Private Sub btnAddStation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddStation.Click
        ' The button stays disabled while the entry is built; Finally enables it again even after
        ' the Exit Sub paths.
        Me.btnAddStation.Enabled = False
        Try
            Dim ModuleConfig As New PortConfig
            With ModuleConfig
                Try
                    Dim tmp As Integer = Convert.ToInt32(cmbStation.Text, 16)
                    If (tmp >= 0 And tmp <= 254) Then
                        .StationNo = tmp
                    Else
                        MessageBox.Show("Station out of range. Please Insert Station and then Try again.", "Warning! - " & frmMain.ProgramName, MessageBoxButtons.OK)
                        cmbStation.Text = IIf(frmMain.port.StationNo = 255, "", frmMain.port.StationNoHex)
                        Exit Sub
                    End If
                Catch ex As Exception
                    MessageBox.Show("Station Incorrect. Please Insert Station and then Try again.", "Warning! - " & frmMain.ProgramName, MessageBoxButtons.OK)
                    cmbStation.Text = IIf(frmMain.port.StationNo = 255, "", frmMain.port.StationNoHex)
                    Exit Sub
                End Try
                ' The serial settings are stored as the selected combo indexes, the same values
                ' ChangeStationDisp writes back.
                .BaudRate = Me.cmbBaudRate.SelectedIndex
                .DataBit = Me.cmbDataBit.SelectedIndex
                .Parity = Me.cmbParity.SelectedIndex
                .StopBit = Me.cmbStopBit.SelectedIndex
            End With

            ' A setup equal to an existing one in all five fields is not added; Exit Sub still
            ' runs Finally, so the tree is rebuilt.
            For Each ModuleCfg As PortConfig In frmMain.colModules
                With ModuleCfg
                    If (.StationNo = ModuleConfig.StationNo AndAlso _
                        .BaudRate = ModuleConfig.BaudRate AndAlso _
                        .DataBit = ModuleConfig.DataBit AndAlso _
                        .Parity = ModuleConfig.Parity AndAlso _
                        .StopBit = ModuleConfig.StopBit) Then
                        Exit Sub
                    End If
                End With
            Next
            With ModuleConfig
                ' The key uses the same format as the tree node text, which lets delete and
                ' double-click find the entry by node text; adding a key that already exists
                ' throws and is reported by the Catch below.
                frmMain.colModules.Add(ModuleConfig, "Station " & .StationNoHex & "," & .BaudRateStr & "," & .DataBitStr & "," & .ParityStr & "," & .StopBitStr)
            End With
        Catch ex As Exception
            MessageBox.Show("Error! Sub btnAddStation_Click : " & ex.Message, "Error! - " & frmMain.ProgramName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Call FillTreeView()
            Me.btnAddStation.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the whole tree from frmMain.colModules and sorts it by text, so the order on screen
    ''' can differ from the collection order.
    ''' </summary>
    Private Sub FillTreeView()
        Me.trvStation.BeginUpdate()
        Me.trvStation.Nodes.Clear()
        For Each ModuleConfig As PortConfig In frmMain.colModules
            With ModuleConfig
                Me.trvStation.Nodes.Add(New TreeNode("Station " & .StationNoHex & "," & .BaudRateStr & "," & .DataBitStr & "," & .ParityStr & "," & .StopBitStr))
            End With
        Next
        Me.trvStation.Sort()
        Me.trvStation.EndUpdate()
    End Sub

    Private Sub frmConnect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        showCmbComm()
        ' No port is selected when the stored port is 0 or frmMain.ComparePort returns 0 for it;
        ' otherwise the item with its number is selected.
        If (frmMain.port.Comm = 0 OrElse frmMain.ComparePort(frmMain.port.Comm) = 0) Then '. hide commport
            cmbComm.SelectedIndex = -1 '. unselect list
        Else
            cmbComm.SelectedItem = frmMain.port.Comm.ToString
        End If
    End Sub

    Private Sub showCmbComm()
        Try
            Dim ListPort As New Collection
            Dim myRegistryKey As Microsoft.Win32.RegistryKey
            ' If the registry key is missing, OpenSubKey returns Nothing and the next call throws,
            ' which ends in the Catch with a status message.
            myRegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("HARDWARE\\DEVICEMAP\\SERIALCOMM")
            Dim strVN() As String
            strVN = myRegistryKey.GetValueNames() 'Get Value Names.
            Dim item As String
            Dim isDup As Boolean
            For Each item In strVN 'Loop to collect the detected ports without duplicates
                ' Value names containing "\Device\USBSER" are skipped.
                If (Not item.Contains("\Device\USBSER")) Then
                    isDup = False
                    For Each strKey As String In ListPort
                        ' Ports are compared by their value text from the fourth character on, so
                        ' a value such as "COM3" compares as "3"; a port already listed is not
                        ' added again.
                        If (String.Compare(myRegistryKey.GetValue(strKey).ToString.Substring(3), myRegistryKey.GetValue(item).ToString.Substring(3)) = 0) Then
                            isDup = True
                            Exit For
                        End If
                    Next
                    If (Not isDup) Then
                        ListPort.Add(item)
                    End If
                End If
            Next item
            Me.cmbComm.Items.Clear()
            For Each strKey As String In ListPort
                ' The list shows only the number part, which matches the port.Comm.ToString used
                ' to select an item on load.
                Me.cmbComm.Items.Add(myRegistryKey.GetValue(strKey).ToString.Substring(3))
            Next
            myRegistryKey.Close()
        Catch ex As Exception
            frmMain.ShowTssl("Error! Sub showCmbComm : " & ex.Message)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Index form of ChangeStationDisp; the VB Collection is 1-based, so 1 is the first setup
    ''' added. With no saved setups it changes nothing and returns False.
    ''' </summary>
    Function ChangeStationDisp(ByVal indexConfig As Integer) As Boolean
        Try
            If (frmMain.colModules.Count > 0) Then
                Dim ModuleConfig As PortConfig = frmMain.colModules.Item(indexConfig)
                frmMain.port.StationNo = ModuleConfig.StationNo
                frmMain.port.BaudRate = ModuleConfig.BaudRate
                frmMain.port.DataBit = ModuleConfig.DataBit
                frmMain.port.Parity = ModuleConfig.Parity
                frmMain.port.StopBit = ModuleConfig.StopBit
                Me.cmbStation.Text = ModuleConfig.StationNoHex
                Me.cmbBaudRate.SelectedIndex = ModuleConfig.BaudRate
                Me.cmbDataBit.SelectedIndex = ModuleConfig.DataBit
                Me.cmbParity.SelectedIndex = ModuleConfig.Parity
                Me.cmbStopBit.SelectedIndex = ModuleConfig.StopBit

                Return True
            End If
            Return False
        Catch ex As Exception
            MessageBox.Show("Error Func ChangeStationDisp(indexConfig) : " & ex.Message, "Error! - " & frmMain.ProgramName, MessageBoxButtons.OK)
            Return False
        End Try
    End Function

    Private Sub btnScan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScan.Click
        ' A serial connection needs a comm port chosen before scanning.
        If (Me.cmbTypCon.SelectedIndex = PortConfig.enmTypCon.Serial And Me.cmbComm.SelectedIndex = -1) Then
            MessageBox.Show("Please Select Commport and Then Try Again.", "Warning! - " & frmMain.ProgramName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' The form is disabled with a wait cursor during the scan; Finally restores both on every
        ' path.
        Me.Cursor = Cursors.WaitCursor
        Me.Enabled = False
        Try
            ' Settings are saved before the scan, and RefreshInitialControl is called after it
            ' whichever way the scan ends.
            frmMain.SaveInitialControl()
            Dim frmScan As New frmScan(DataScanOpt, Me)
            ' Abort means no module was connected; the display then falls back to the first saved
            ' setup.
            If (frmScan.ShowDialog = Windows.Forms.DialogResult.Abort) Then '. not connect
                frmMain.RefreshInitialControl()
                Call ChangeStationDisp(1)
            Else
                frmScan.Close()
                frmMain.RefreshInitialControl()
                ' On success frmMain reads the module's config and monitor data and refreshes its
                ' controls before the summary is shown.
                frmMain.ReadModuleConfig()
                frmMain.ReadMonitor()
                frmMain.RefreshControl(True, True)
                MessageBox.Show("Connect Module Successful." & vbNewLine & _
                                "Station = " & frmMain.port.StationNoHex & vbNewLine & _
                                "Baudrate =" & frmMain.port.BaudRate.ToString.Replace("_", " ") & vbNewLine & _
                                "Databit =" & frmMain.port.DataBit.ToString.Replace("_", " ") & vbNewLine & _
                                "Parity = " & frmMain.port.Parity.ToString & vbNewLine & _
                                "Stopbit =" & frmMain.port.StopBit.ToString.Replace("_", " "), "Information - " & frmMain.ProgramName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                frmMain.DisplayConON(True)
                Me.Close()
            End If
            frmScan.Dispose()
        Catch ex As Exception
            frmMain.ShowTssl("Error! btnScan_Click : " & ex.Message)
        Finally
            Me.Cursor = Cursors.Default
            Me.Enabled = True
        End Try
    End Sub

    Private Sub btnDelStation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelStation.Click
        Try
            Me.btnDelStation.Enabled = False
            Dim NodeText As String = ""
            Try
                ' With no node selected, SelectedNode is Nothing and reading Text throws, which is
                ' what triggers the warning.
                NodeText = Me.trvStation.SelectedNode.Text
            Catch ex As Exception
                MessageBox.Show("Please Select Station will deleted.", "Warning - " & frmMain.ProgramName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.btnDelStation.Enabled = True
                Exit Sub
            End Try
            If (MessageBox.Show("Do you want to delete " & NodeText & " ?", "Question - " & frmMain.ProgramName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes) Then
                ' Removes the entry by node text, the same string used as its collection key.
                frmMain.colModules.Remove(NodeText)
            End If
        Catch ex As Exception
        Finally
            Call FillTreeView()
            Me.btnDelStation.Enabled = True
        End Try
    End Sub

    Private Sub btnClearStation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearStation.Click
        If (MessageBox.Show("Do you want to Clear station ?", "Question - " & frmMain.ProgramName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes) Then
            ' Clears the collection and the tree together, so there is no need to rebuild the tree
            ' with FillTreeView.
            frmMain.colModules.Clear()
            Me.trvStation.Nodes.Clear()
        End If
    End Sub

#End Region


End Class
