''' <summary>
''' A dialog that edits a shared scan-option object: the station range as two hex numbers (00–FE),
''' the scan direction, and the set of baudrate indices. The constructor fills both combo boxes,
''' keeps a reference to the caller's object and loads its state through refreshControl. The OK
''' handler writes the controls back into that same object. A Tag value of "Editing" on clbBaud
''' tells its ItemCheck handler to ignore check changes made by code. In the baud list, item 0 works
''' as an "all" box over items 1 to 5.
''' </summary>
Public Class frmScanOption

    Private Sub clbBaud_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles clbBaud.ItemCheck

        ' SetItemChecked raises ItemCheck again, so code-made changes set Tag to "Editing" first;
        ' without this exit the cascade below would re-enter itself.
        If clbBaud.Tag = "Editing" Then Exit Sub
        Select Case e.Index
            Case 0
                clbBaud.Tag = "Editing"
                If e.NewValue = CheckState.Checked Then
                    Dim intO As Integer
                    ' Toggling item 0 copies its new state to every item 1 to 5.
                    For intO = 1 To 5
                        clbBaud.SetItemChecked(intO, True)
                    Next
                Else
                    Dim intO As Integer
                    For intO = 1 To 5
                        clbBaud.SetItemChecked(intO, False)
                    Next
                End If
                clbBaud.Tag = "EndEdit"
            Case Else
                If e.NewValue = CheckState.Checked Then

                    ' ItemCheck fires before the state changes, so the clicked item is judged by
                    ' e.NewValue while the others are read from the list. Item 0 is ticked only
                    ' when this click completes the set of five.
                    If clbBaud.GetItemCheckState(0) = CheckState.Unchecked Then
                        Dim isAllCheck As Boolean = True
                        Dim intO As Integer
                        For intO = 1 To 5
                            If intO = e.Index Then
                                If e.NewValue = CheckState.Unchecked Then
                                    isAllCheck = False
                                    Exit For
                                End If
                            Else
                                If clbBaud.GetItemCheckState(intO) = CheckState.Unchecked Then
                                    isAllCheck = False
                                    Exit For
                                End If
                            End If
                        Next
                        If isAllCheck = True Then
                            clbBaud.Tag = "Editing"
                            clbBaud.SetItemChecked(0, True)
                            clbBaud.Tag = "EndEdit"
                        End If
                    End If
                Else
                    ' Unchecking any of items 1 to 5 clears item 0, so item 0 stays checked only
                    ' while all five are.
                    If clbBaud.GetItemCheckState(0) = CheckState.Checked Then
                        clbBaud.Tag = "Editing"
                        clbBaud.SetItemChecked(0, False)
                        clbBaud.Tag = "EndEdit"
                    End If

                End If
        End Select

    End Sub
    ''' <summary>
    ''' Holds the caller's object. OK writes into it directly, and refreshControl reads from it.
    ''' </summary>
    Private DataScanOpt As clsDataScanOption

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Try
            ' The text is read as hex, so "1A" gives 26. Unparsable or empty text throws, and the
            ' exception is swallowed. That case and any value above 254 leave the stored station
            ' unchanged.
            Dim StartStation As Integer = Convert.ToInt32(cmbStart.Text, 16)
            If StartStation >= 0 And StartStation <= 254 Then
                DataScanOpt.StartStationNo = CByte(StartStation)
            End If
        Catch ex As Exception

        End Try

        Try
            Dim StopStation As Integer = Convert.ToInt32(cmbStop.Text, 16)
            If StopStation >= 0 And StopStation <= 254 Then
                DataScanOpt.StopStationNo = CByte(StopStation)
            End If
        Catch ex As Exception

        End Try
        ' Called only after both bounds have been written.
        DataScanOpt.SortMinMax()
        ' The list is rebuilt from scratch, and list item n is stored as index n-1 (item 1 gives
        ' 0, item 5 gives 4). Ascending adds the indices as 0..4 and descending as 4..0.
        DataScanOpt.Baudrates.Clear()
        If radAsc.Checked Then
            DataScanOpt.IsAsc = True
            Dim intO As Integer
            For intO = 1 To 5
                If Me.clbBaud.GetItemChecked(intO) Then
                    DataScanOpt.Baudrates.Add(intO - 1)
                End If
            Next
        Else
            DataScanOpt.IsAsc = False
            Dim intO As Integer
            For intO = 5 To 1 Step -1
                If Me.clbBaud.GetItemChecked(intO) Then
                    DataScanOpt.Baudrates.Add(intO - 1)
                End If
            Next

        End If

    End Sub

    Public Sub New(ByRef DataScanOption As clsDataScanOption)

        ' This call is required by the designer.
        InitializeComponent()
        Me.Text = Me.Text & " - " & frmMain.ProgramName
        Dim bByte As Byte
        ' Offers 255 entries, "00" to "FE", which matches the 0–254 range enforced elsewhere.
        For bByte = 0 To 254
            Dim strH As String = Hex(bByte).PadLeft(2, "0"c)
            Me.cmbStart.Items.Add(strH)
            Me.cmbStop.Items.Add(strH)
        Next
        ' Must be stored before refreshControl, which reads it.
        DataScanOpt = DataScanOption
        refreshControl()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub chkAllSta_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllSta.CheckedChanged
        ' "All stations" locks the panel and sets the full range 00–FE. Unchecking it re-enables
        ' the panel without changing the text.
        If chkAllSta.Checked Then
            pnlStation.Enabled = False
            cmbStart.Text = "00"
            cmbStop.Text = "FE"
        Else
            pnlStation.Enabled = True
        End If
    End Sub

    Private Sub refreshControl()

        If DataScanOpt.IsAsc Then
            radAsc.Checked = True
        Else
            radDes.Checked = True
        End If
        ' Only the exact range 0..254 ticks chkAllSta, and that in turn runs its CheckedChanged
        ' handler.
        If DataScanOpt.StartStationNo = 0 And DataScanOpt.StopStationNo = 254 Then
            chkAllSta.Checked = True
        Else
            chkAllSta.Checked = False
        End If

        cmbStart.Text = DataScanOpt.StartStationNoHex
        cmbStop.Text = DataScanOpt.StopStationNoHex

        ' The guard stops ItemCheck from cascading while loading. Each stored index i checks item
        ' i+1, and item 0 is checked when the list holds five entries. Items are only set here,
        ' never cleared.
        clbBaud.Tag = "Editing"
        Dim Baudrate As Integer
        For Each Baudrate In DataScanOpt.Baudrates
            clbBaud.SetItemChecked(Baudrate + 1, True)
        Next
        If DataScanOpt.Baudrates.Count = 5 Then clbBaud.SetItemChecked(0, True)
        clbBaud.Tag = "EndEdit"

    End Sub

    Private Sub cmbStart_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbStart.LostFocus
        ' On leaving the box, a valid value is reformatted to two uppercase digits ("a" becomes
        ' "0A"). An out-of-range or unparsable value triggers a warning and restores the stored
        ' value, or a blank box when the stored value is 255.
        Try
            Dim StartStation As Integer = Convert.ToInt32(cmbStart.Text, 16)
            If StartStation > 254 Or StartStation < 0 Then
                MessageBox.Show("StationStart out of range. Please insert StationStart and then Try again.", "Warning! - " & frmMain.ProgramName, MessageBoxButtons.OK)
                cmbStart.Text = CStr(IIf(DataScanOpt.StartStationNo = 255, "", DataScanOpt.StartStationNoHex))
            Else
                cmbStart.Text = cmbStart.Text.PadLeft(2, "0"c).ToUpper
            End If

        Catch ex As Exception
            MessageBox.Show("StationStart Incorrect. Please Insert StationStart and then Try again.", "Warning! - " & frmMain.ProgramName, MessageBoxButtons.OK)
            cmbStart.Text = CStr(IIf(DataScanOpt.StartStationNo = 255, "", DataScanOpt.StartStationNoHex))
        End Try
    End Sub

    Private Sub cmbStop_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbStop.LostFocus
        ' Mirrors the start-station check, applied to the stop station.
        Try
            Dim StopStation As Integer = Convert.ToInt32(cmbStop.Text, 16)
            If StopStation > 254 Or StopStation < 0 Then
                MessageBox.Show("StationStop out of range. Please insert StationStop and then Try again.", "Warning! - " & frmMain.ProgramName, MessageBoxButtons.OK)
                cmbStop.Text = CStr(IIf(DataScanOpt.StopStationNo = 255, "", DataScanOpt.StopStationNoHex))
            Else
                cmbStop.Text = cmbStop.Text.PadLeft(2, "0"c).ToUpper
            End If

        Catch ex As Exception
            MessageBox.Show("StationStop Incorrect. Please Insert StationStop and then Try again.", "Warning! - " & frmMain.ProgramName, MessageBoxButtons.OK)
            cmbStop.Text = CStr(IIf(DataScanOpt.StopStationNo = 255, "", DataScanOpt.StopStationNoHex))
        End Try
    End Sub

End Class
