' Handles the main form's toolbar, menu and Analog Input editing events, moving values between the
' form's controls, the shared data.Ai and data.PortConfig objects, and the module reached through
' SerialPort1. Writing, rebooting and connecting each disable PnlBase and show a wait cursor, then
' restore both in a Finally block. Write and reboot share one sequence: send the reboot command,
' and on USB close the port, wait, then reopen it with one retry. The Analog Input LostFocus
' handlers store only numeric text, then rewrite the box from the stored string so rejected input
' disappears. Connection type, port and station come from frmConnect1, which tsmiSetup_Click
' shows.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Delegate Sub EventButton(ByVal sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Runs the full write: ask via frmQuestion, take the control values with SaveFrmControl,
    ''' confirm changed Span/Zero/Bias, write with WriteModule, then optionally reboot. Every
    ''' success or abort path leaves with Exit Try, so the generic failure message at the end
    ''' appears only when SaveFrmControl or WriteModule returns False.
    ''' </summary>
    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles tsbWrite.Click, btnWrite.Click, tsmiWrite.Click
        Dim dr As DialogResult
        Dim frmQuestion1 As New frmQuestion

        ' Cancel aborts before the cursor or panel are touched. Yes later skips the reboot, and
        ' any other result sends the reboot command after the write.
        dr = frmQuestion1.ShowDialog
        If dr = DialogResult.Cancel Then
            Exit Sub
        End If

        ' Input stays blocked for the whole write and reboot wait. The Finally block restores
        ' both, even after an exception or Exit Try.
        Me.Cursor = Cursors.WaitCursor
        PnlBase.Enabled = False

        Try
            If SaveFrmControl() Then
                ' IsSameAi(True) returning False means the Span, Zero and Bias in data.Ai differ.
                ' Answering No abandons the write completely, so WriteModule is never called.
                If Not data.Ai.IsSameAi(True) Then
                    If MessageBox.Show("Config of Analog Input ""Span, Zero, Bias"" is changed new value." & vbCrLf & vbCrLf & _
                                       "Would you like to replace the existing value?", _
                                       "Question - " & ProgramName, _
                                       MessageBoxButtons.YesNo, _
                                       MessageBoxIcon.Question) = DialogResult.No Then
                        MessageBox.Show("Not Successfully write module. Please replace the existing value and then try again.", _
                                        "Write module - " & ProgramName, _
                                        MessageBoxButtons.OK, _
                                        MessageBoxIcon.Exclamation)
                        ShowTssl("Not Successfully write module. Please replace the existing value and then try again.")
                        Exit Try
                    End If
                End If

                If WriteModule() Then
                    ' Called only after WriteModule succeeds. tsmiCalAi_Click makes the same call
                    ' after its own write, so a failed write leaves it uncalled.
                    data.Ai.UpdatePointOld()
                    'Reboot
                    If dr = DialogResult.Yes Then
                        MessageBox.Show("Successfully write module.", _
                                "Write module - " & ProgramName, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Information)
                        ShowTssl("Successfully write module.")
                    ElseIf SendCommand("W", "0001000155", -1, 3000) = "OK" Then
                        ' On USB the port is closed before the module restarts and reopened after
                        ' a 20000 wait. The serial branch keeps the port open and waits only 3000.
                        If frmConnect1.cmbTypCon.SelectedIndex = PortConfig.enmTypCon.USB Then
                            Try
                                SerialPort1.Close()
                            Catch er As Exception When Err.Number = 57
                                SerialPort1.Close()
                            Catch ex As Exception
                                ShowTssl("Error! Sub WriteModuleToolStripMenuItem_Click : " & ex.Message)
                            End Try
                            ToolStripStatusLabel3.Text = DataConfig.Model & " is Rebootting. Please Wait ."
                            Delay(20000, True)

                            MessageBox.Show("Successfully write module.", _
                            "Write module - " & ProgramName, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Information)
                            ShowTssl("Successfully write module.")

                            ' Reopening is tried twice. If both attempts throw,
                            ' DisplayConON(False) puts the form in its disconnected state,
                            ' although the success message has already been shown.
                            Try
                                SerialPort1.Open()
                            Catch exc As Exception
                                Try
                                    SerialPort1.Open()
                                Catch exc1 As Exception
                                    DisplayConON(False)
                                    MessageBox.Show("Can't Open Port. Please Check Connection Cable.", _
                                            "Error! Open Port - " & ProgramName, _
                                            MessageBoxButtons.OK, _
                                            MessageBoxIcon.Error)
                                    ShowTssl("Can't Open Port.")
                                End Try
                            End Try

                        Else
                            ' Serial link: the new settings take effect after the reboot. This
                            ' tool only speaks Zaldedor ASCII, so only in that case is the live
                            ' port switched to them.
                            If data.PortConfig.Protocol = PortConfig.enmProtocol.Zaldedor_ASCII Then
                                ' port receives the config just written, so the lines below take
                                ' the baud rate, data bits, parity and stop bits from the new
                                ' settings.
                                port.Copy(data.PortConfig)
                                RefreshInitialControl()

                                ' port.BaudRate and port.DataBit are indexes into frmConnect1's
                                ' combo lists. The item at that index is converted to the number
                                ' the port needs, so the list order must match the stored indexes.
                                SerialPort1.BaudRate = frmConnect1.cmbBaudRate.Items(port.BaudRate)
                                SerialPort1.DataBits = frmConnect1.cmbDataBit.Items(port.DataBit)
                                ' Parity is assigned as its numeric value, so port.Parity must
                                ' follow System.IO.Ports.Parity (None 0, Odd 1, Even 2, Mark 3,
                                ' Space 4).
                                SerialPort1.Parity = port.Parity
                                ' StopBits has None as 0, so the stored value is shifted: 0
                                ' becomes One (1) and 1 becomes Two (2).
                                SerialPort1.StopBits = port.StopBit + 1
                                SerialPort1.RtsEnable = True

                                ToolStripStatusLabel3.Text = DataConfig.Model & " is Rebootting. Please Wait ."
                                Delay(3000, True)

                                MessageBox.Show("Successfully write module.", _
                                        "Write module - " & ProgramName, _
                                        MessageBoxButtons.OK, _
                                        MessageBoxIcon.Information)
                                ShowTssl("Successfully write module.")
                            Else
                                ' With any other protocol SerialPort1 keeps its old settings, and
                                ' the write is still reported as successful.
                                MessageBox.Show("Successfully write module." & vbCrLf & _
                                        "This Program Support Zaldedor ASCII Protocol Only." & vbCrLf & _
                                        "If you want to use this program to connect module. Please connect by USB.", _
                                        "Write module - " & ProgramName, _
                                        MessageBoxButtons.OK, _
                                        MessageBoxIcon.Information)
                                ShowTssl("Successfully write module.")
                            End If
                        End If
                    Else
                        MessageBox.Show("Not Successfully. Module is not response.", _
                                "Write module - " & ProgramName, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation)
                        ShowTssl("Not Successfully. Module is not response.")
                    End If
                    ' Skips the generic failure message below, whatever the reboot outcome was.
                    Exit Try
                End If
            End If

            ' Reached only when SaveFrmControl or WriteModule returned False.
            MessageBox.Show("Not Successfully write module. Please Try Again.", _
                    "Write module - " & ProgramName, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation)
            ShowTssl("Not Successfully write module. Please Try Again.")
        Catch ex As Exception
            ' Err.Description reflects the caught exception. The Finally block still refreshes the
            ' display.
            ShowTssl("Error! - Sub btnWrite_Click : " & Err.Description)
        Finally
            ' Runs on every exit path that got past the question dialog, including failures.
            RefreshDisplay(False)
            PnlBase.Enabled = True
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' When OpenFile fails the controls are not refreshed, so the form keeps showing the previous
    ''' values.
    ''' </summary>
    Private Sub tsmiOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbOpen.Click, tsmiOpen.Click
        If OpenFile() Then
            RefreshControl(False, False)
            RefreshDisplay(False)
        Else
            ShowTssl("Not Successful Load File.")
        End If
    End Sub

    Private Sub tsmiSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbSave.Click, tsmiSave.Click

        Try
            ' A False from SaveFrmControl stops the save silently here. SaveFile is reached only
            ' once the form's values have been taken in.
            If Not SaveFrmControl() Then
                Exit Sub
            End If
            If Not SaveFile() Then
                ShowTssl("Not Successful Save File. Please Try Again.")
            End If
        Catch ex As Exception
            ShowTssl("Error!" & ex.ToString)
        End Try
    End Sub

    Private Sub tsmiExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiExit.Click
        ' End terminates the process without raising the form's closing events, so the FormClosing
        ' handler is called directly first, with Nothing for both arguments.
        frmMain_FormClosing(Nothing, Nothing)
        End
    End Sub

    Private Sub tsmiCalAi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiCalAi.Click
        ' IsSameAi(False) returning False starts the write-before-calibration path. Calibration
        ' then runs only after that config is written, and answering No skips calibration
        ' entirely.
        If Not data.Ai.IsSameAi(False) Then
            If MessageBox.Show("Config of Analog Input will be written to module before the calibration." & vbCrLf & _
                                "Config : Point, Type, Max Input, Min Input, Max Scale, Min Scale, R Terminator, Span, Zero, Bias" & vbCrLf & vbCrLf & _
                                "Do you want to continue?", _
                                "Question - " & ProgramName, _
                                MessageBoxButtons.YesNo, _
                                MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then


                With data.Ai
                    ' WrBeforeCal writes starting at .StartAddress. Only on success is
                    ' UpdatePointOld called, the controls refreshed and the calibration dialog
                    ' shown.
                    If .WrBeforeCal(.StartAddress) Then
                        .UpdatePointOld()
                        RefreshControl(False, True)
                        .CalibrationForm.ShowDialog()
                    Else
                        MessageBox.Show("Can't Calibrate because can't write config Analog Input.", ProgramName & " - Information", _
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End With

            End If
        Else
            data.Ai.CalibrationForm.ShowDialog()
        End If

        ' The labels are reloaded on every path, including when no calibration ran, so they show
        ' whatever Span, Zero and Bias data.Ai holds once the dialog closes.
        With data.Ai
            lblAiSpan.Text = .SpanStr
            lblAiZero.Text = .ZeroStr
            lblAiBias.Text = .BiasStr
        End With

        RefreshDisplay(True)

    End Sub

    ''' <summary>
    ''' Maps type index ranges to editable fields: 0 disables everything, 1–12 allow input and
    ''' scale, 13–16 lock the scale, 17–23 also enable nudAiPoint, and 24–27 add the R terminator
    ''' box. An index outside 0–27, such as -1, leaves every control as it was.
    ''' </summary>
    Private Sub cmbAiType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAiType.SelectedIndexChanged
        Select Case cmbAiType.SelectedIndex
            Case 0
                txtAiName.Enabled = False
                txtAiUnit.Enabled = False
                txtAiMaxIn.Enabled = False
                txtAiMinIn.Enabled = False
                txtAiMaxScal.Enabled = False
                txtAiMinScal.Enabled = False
                nudAiPoint.Enabled = False
                txtAiRter.Visible = False
                lblRter.Visible = False
            Case 1 To 12
                txtAiName.Enabled = True
                txtAiUnit.Enabled = True
                txtAiMaxIn.Enabled = True
                txtAiMinIn.Enabled = True
                txtAiMaxScal.Enabled = True
                txtAiMinScal.Enabled = True
                nudAiPoint.Enabled = False
                txtAiRter.Visible = False
                lblRter.Visible = False
            Case 13 To 16
                txtAiName.Enabled = True
                txtAiUnit.Enabled = True
                txtAiMaxIn.Enabled = True
                txtAiMinIn.Enabled = True
                txtAiMaxScal.Enabled = False
                txtAiMinScal.Enabled = False
                nudAiPoint.Enabled = False
                txtAiRter.Visible = False
                lblRter.Visible = False
            Case 17 To 23
                txtAiName.Enabled = True
                txtAiUnit.Enabled = True
                txtAiMaxIn.Enabled = True
                txtAiMinIn.Enabled = True
                txtAiMaxScal.Enabled = True
                txtAiMinScal.Enabled = True
                nudAiPoint.Enabled = True
                txtAiRter.Visible = False
                lblRter.Visible = False
            Case 24 To 27
                txtAiName.Enabled = True
                txtAiUnit.Enabled = True
                txtAiMaxIn.Enabled = True
                txtAiMinIn.Enabled = True
                txtAiMaxScal.Enabled = True
                txtAiMinScal.Enabled = True
                nudAiPoint.Enabled = True
                txtAiRter.Visible = True
                lblRter.Visible = True
        End Select


    End Sub

    ''' <summary>
    ''' Raised only by the user's choice, not when RefreshControl sets the index. A header row
    ''' moves on to its first type; the type's setter loads that type's defaults.
    ''' </summary>
    Private Sub cmbAiType_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAiType.SelectionChangeCommitted
        ' Runs before the index is read, so the Type setter receives the adjusted index rather
        ' than a header row.
        cmbAiTypeChangeSelectedIndex()
        With data.Ai
            ' The adjusted index is stored as a Byte. Every box below is then reloaded from
            ' data.Ai, so it shows the new type's values instead of what the user had typed.
            .Type(clsAiData.enmTypeMode.Display) = CByte(cmbAiType.SelectedIndex)
            txtAiUnit.Text = .Unit
            txtAiMaxIn.Text = .MaxInStr
            txtAiMinIn.Text = .MinInStr
            txtAiMaxScal.Text = .MaxScalStr
            txtAiMinScal.Text = .MinScalStr
            .RefreshAllNud()
            txtAiRter.Text = .RterStr
            lblAiSpan.Text = .SpanStr
            lblAiZero.Text = .ZeroStr
            lblAiBias.Text = .BiasStr
        End With
    End Sub

    ''' <summary>
    ''' Example: with MaxIn 10 and MaxScal 100, typing 20 makes both 20. Typing 10 again changes
    ''' nothing, so a custom MaxScal survives. Non-numeric text is replaced by the stored value.
    ''' </summary>
    Private Sub txtAiMaxIn_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAiMaxIn.LostFocus
        With data.Ai
            Dim chk As Single

            'Check Format
            If IsNumeric(txtAiMaxIn.Text) Then
                chk = Single.Parse(txtAiMaxIn.Text)
                ' The scale follows the input only on a real change; an unchanged value keeps the
                ' separately set MaxScal.
                If .MaxIn <> chk Then
                    .MaxIn = chk
                    .MaxScal = chk
                End If
            End If

            'Display Format
            txtAiMaxIn.Text = .MaxInStr
            ' Also rewritten, because MaxScal may just have changed together with MaxIn.
            txtAiMaxScal.Text = .MaxScalStr

            ' Reloaded after every edit of the range, whether or not a value changed.
            lblAiSpan.Text = .SpanStr
            lblAiZero.Text = .ZeroStr
            lblAiBias.Text = .BiasStr

        End With
    End Sub

    ''' <summary>
    ''' Mirrors txtAiMaxIn_LostFocus: a changed MinIn also sets MinScal. For example, typing 4 over
    ''' MinIn 0 gives MinIn 4 and MinScal 4.
    ''' </summary>
    Private Sub txtAiMinIn_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAiMinIn.LostFocus
        With data.Ai
            Dim chk As Single

            'Check Format
            If IsNumeric(txtAiMinIn.Text) Then
                chk = Single.Parse(txtAiMinIn.Text)
                If .MinIn <> chk Then
                    .MinIn = chk
                    .MinScal = chk
                End If

            End If

            'Display Format
            txtAiMinIn.Text = .MinInStr
            txtAiMinScal.Text = .MinScalStr

            lblAiSpan.Text = .SpanStr
            lblAiZero.Text = .ZeroStr
            lblAiBias.Text = .BiasStr

        End With

    End Sub

    ''' <summary>
    ''' Stored as typed, with no format check. Unlike the numeric fields, the box is not rewritten
    ''' afterwards.
    ''' </summary>
    Private Sub txtAiName_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAiName.LostFocus
        With data.Ai
            .Name = txtAiName.Text
        End With
    End Sub

    ''' <summary>
    ''' Same as txtAiName_LostFocus; the box keeps its raw text.
    ''' </summary>
    Private Sub txtAiUnit_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAiUnit.LostFocus
        With data.Ai
            .Unit = txtAiUnit.Text
        End With

    End Sub

    ''' <summary>
    ''' Unlike MaxIn, the value is assigned even when unchanged, and no other field follows it.
    ''' Non-numeric text is dropped when the box is rewritten from RterStr.
    ''' </summary>
    Private Sub txtAiRter_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAiRter.LostFocus

        With data.Ai
            Dim chk As Single

            'Check Format
            If IsNumeric(txtAiRter.Text) Then
                chk = Single.Parse(txtAiRter.Text)
                .Rterminator = chk
            End If

            'Display Format
            txtAiRter.Text = .RterStr
        End With
    End Sub

    ''' <summary>
    ''' Changing only the scale leaves MaxIn untouched, so scale and input can differ. The
    ''' Span/Zero/Bias labels are not refreshed here.
    ''' </summary>
    Private Sub txtAiMaxScal_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAiMaxScal.LostFocus

        With data.Ai
            Dim chk As Single

            'Check Format
            If IsNumeric(txtAiMaxScal.Text) Then
                chk = Single.Parse(txtAiMaxScal.Text)
                .MaxScal = chk
            End If

            'Display Format
            txtAiMaxScal.Text = .MaxScalStr
        End With
    End Sub

    ''' <summary>
    ''' Same rules as txtAiMaxScal_LostFocus, applied to the lower scale bound.
    ''' </summary>
    Private Sub txtAiMinScal_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAiMinScal.LostFocus
        With data.Ai
            Dim chk As Single

            'Check Format
            If IsNumeric(txtAiMinScal.Text) Then
                chk = Single.Parse(txtAiMinScal.Text)
                .MinScal = chk
            End If

            'Display Format
            txtAiMinScal.Text = .MinScalStr
        End With

    End Sub

    Private Sub tsmiViewHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiViewHelp.Click

    End Sub

    ''' <summary>
    ''' Sends the same reboot command as btnWrite_Click without writing anything first. On a serial
    ''' link the port keeps its current settings.
    ''' </summary>
    Private Sub tsbReboot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbReboot.Click, tsmiReboot.Click

        Me.Cursor = Cursors.WaitCursor
        PnlBase.Enabled = False
        Try
            ' Only the reply "OK" counts. Anything else shows the "not Response" message and
            ' leaves the port as it was.
            If SendCommand("W", "0001000155", -1, 3000) = "OK" Then
                ' Uses the same USB sequence as btnWrite_Click: close, wait 20000, show success,
                ' then reopen with one retry.
                If frmConnect1.cmbTypCon.SelectedIndex = PortConfig.enmTypCon.USB Then
                    Try
                        SerialPort1.Close()
                    Catch er As Exception When Err.Number = 57
                        SerialPort1.Close()
                    Catch ex As Exception
                        ShowTssl("Error! Sub tsbReboot_Click : " & ex.Message)
                    End Try
                    ToolStripStatusLabel3.Text = DataConfig.Model & " is Rebootting. Please Wait ."
                    Delay(20000, True)
                    MessageBox.Show("Successfully. Reboot Module.", _
                                    "Reboot Module  - " & ProgramName, _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Information)
                    ShowTssl("Successfully. Reboot Module.")

                    Try
                        SerialPort1.Open()
                    Catch exc As Exception
                        Try
                            SerialPort1.Open()
                        Catch exc1 As Exception
                            DisplayConON(False)
                            MessageBox.Show("Can't Open Port. Please Check Connection Cable.", _
                                            "Error! Open Port - " & ProgramName, _
                                            MessageBoxButtons.OK, _
                                            MessageBoxIcon.Error)
                            ShowTssl("Can't Open Port.")
                        End Try
                    End Try

                Else
                    ToolStripStatusLabel3.Text = DataConfig.Model & " is Rebootting. Please Wait ."
                    Delay(3000, True)
                    MessageBox.Show("Successfully. Reboot Module.", _
                                    "Reboot Module - " & ProgramName, _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Information)
                    ShowTssl("Successfully. Reboot Module.")
                End If
            Else
                MessageBox.Show("Not Successfully. Module is not Response.", _
                                    "Reboot Module - " & ProgramName, _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Exclamation)
                ShowTssl("Not Successfully. Module is not Response.")
            End If
        Catch ex As Exception
            ShowTssl("Error! Sub tsbReboot_Click : " & ex.Message)
        Finally
            PnlBase.Enabled = True
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The button caption decides the action, so it must read exactly "Connect" or "Disconnect".
    ''' Any other text makes the click only toggle the cursor and panel.
    ''' </summary>
    Private Sub tsbCon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbCon.Click

        Try
            Me.Cursor = Cursors.WaitCursor
            PnlBase.Enabled = False

            If tsbCon.Text = "Connect" Then
                ' Checks run in order: serial without a chosen port, then USB, then serial without
                ' a station. Every other case, including serial with both set, falls to
                ' ScanBaudRateManual. Each Exit Sub still runs the outer Finally, so the panel and
                ' cursor are restored.
                If frmConnect1.cmbTypCon.SelectedIndex = PortConfig.enmTypCon.Serial And frmConnect1.cmbComm.SelectedIndex = -1 Then
                    MessageBox.Show("Please Select Commport and Then Try Again.", _
                                    "Warning! - " & ProgramName, _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Warning)
                    Exit Sub
                ElseIf frmConnect1.cmbTypCon.SelectedIndex = PortConfig.enmTypCon.USB Then
                    If Not OpenUSBPort() Then Exit Sub
                ElseIf frmConnect1.cmbTypCon.SelectedIndex = PortConfig.enmTypCon.Serial AndAlso frmConnect1.cmbStation.Text = "" Then
                    MessageBox.Show("Station Incorrect. Please Insert Station and then Try again.", _
                                    "Warning! - " & ProgramName, _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Warning)
                    Exit Sub
                Else
                    If Not ScanBaudRateManual() Then Exit Sub
                End If

                ' Reached only after OpenUSBPort or ScanBaudRateManual succeeded. The module
                ' config is read before the controls and connected state are refreshed.
                ReadModuleConfig()
                RefreshControl(True, True)
                DisplayConON(True)

            ElseIf tsbCon.Text = "Disconnect" Then
                Try
                    If SerialPort1.IsOpen Then SerialPort1.Close()
                Catch er As Exception When Err.Number = 57
                    SerialPort1.Close()
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Error! Port Close - " & ProgramName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

                DisplayConON(False)
            End If

        Catch ex As Exception
            ' Any exception during connect or disconnect closes the port if it is open. The inner
            ' Finally always switches the form to disconnected and reports the original error.
            Try
                If SerialPort1.IsOpen Then SerialPort1.Close()
            Catch er As Exception When Err.Number = 57
                SerialPort1.Close()
            Catch ex1 As Exception
                MessageBox.Show(ex1.Message, "Error! Port Close - " & ProgramName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                DisplayConON(False)
                MessageBox.Show(ex.Message, "Error! - " & ProgramName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                ShowTssl(ex.Message)
            End Try

        Finally
            PnlBase.Enabled = True
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub tsmiSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiSetup.Click
        ' Modal. The values chosen here are read later by tsbCon_Click, btnWrite_Click and
        ' tsbReboot_Click.
        frmConnect1.ShowDialog()
    End Sub

    Private Sub tsmiCal_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles tsmiCal.Paint
        ' Runs on every repaint of the menu item, so focus returns to tabMain each time the item
        ' is drawn.
        tabMain.Focus()
    End Sub

    ''' <summary>
    ''' Acts only while auto-read is running, shown by the caption "Stop". True sets timeOutFlag and
    ''' stops tmrAutoRead; False restarts the timer and clears the status text. A True call needs a
    ''' later False call to resume reading.
    ''' </summary>
    Private Sub PauseAutoRead(ByVal State As Boolean)
        If btnMonRead.Text = "Stop" Then
            If State Then
                timeOutFlag = True
                tmrAutoRead.Enabled = False

            Else
                tmrAutoRead.Enabled = True
                ToolStripStatusLabel3.Text = ""
            End If
        End If
    End Sub

End Class
