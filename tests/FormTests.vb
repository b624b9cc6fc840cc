''' <summary>
''' The Set Config tab's edits and the connection dialogs, without a module.
''' </summary>
Public Class FormTests
    ''' <summary>
    ''' A header row moves on to its first type, whose defaults are loaded and shown; RefreshControl
    ''' setting the list's index loads nothing.
    ''' </summary>
    <Fact>
    Public Sub TypeChoiceSkipsHeaderRowsAndLoadsTheTypeDefaults()
        ' Row 24 is a header, so the list lands on row 25, whose Direct type value is 20; the
        ' defaults show with three decimals, and txtAiRter with two.
        OnUi(Sub()
                 RuleTests.ChooseType(24)
                 Assert.Equal(25, Main.cmbAiType.SelectedIndex)
                 Assert.Equal(20, Main.data.Ai.Type(clsAiData.enmTypeMode.Direct))
                 Assert.Equal("mA", Main.txtAiUnit.Text)
                 Assert.Equal("20.000", Main.txtAiMaxIn.Text)
                 Assert.Equal("4.000", Main.txtAiMinIn.Text)
                 Assert.Equal("250.00", Main.txtAiRter.Text)

                 ' The data behind the box is changed and the tab refreshed, so the box shows
                 ' 10.000; had RefreshControl's setting of the list index reloaded the type
                 ' defaults, the box would read 20.000 again.
                 Main.data.Ai.MaxIn = 10
                 Main.RefreshControl(False)
                 Assert.Equal("10.000", Main.txtAiMaxIn.Text)
             End Sub)
    End Sub

    ''' <summary>
    ''' Leaving the maximum-input box copies the new input into the scale maximum and clears Span,
    ''' both in the data and on the tab.
    ''' </summary>
    <Fact>
    Public Sub ChangedMaxInputResetsScaleAndCalibration()
        OnUi(Sub()
                 RuleTests.ChooseType(25)
                 ' Span starts at 1 so that its reset to 0 can be seen.
                 Main.data.Ai.Span = 1
                 Main.txtAiMaxIn.Text = "15"
                 Invoke(Main, "txtAiMaxIn_LostFocus", Nothing, Nothing)
                 Assert.Equal(15, Main.data.Ai.MaxScal)
                 Assert.Equal(0, Main.data.Ai.Span)
                 Assert.Equal("15.000", Main.txtAiMaxScal.Text)
                 Assert.Equal("0.000", Main.lblAiSpan.Text)
             End Sub)
    End Sub

    ''' <summary>
    ''' Communication > Setup: the boxes are checked on leaving them, and OK keeps the settings.
    ''' </summary>
    <Fact>
    Public Sub SetupFormatsTimeOutAndStationAndOkKeepsThem()
        OnUi(Sub() OnSetup(Sub(dialog) dialog.DialogResult = DialogResult.OK,
                           Sub()
                               Connect1.txtTMOut.Text = "1.5"
                               Invoke(Connect1, "txtTMOut_LostFocus", Nothing, Nothing)
                               Assert.Equal("1.50", Connect1.txtTMOut.Text)
                               ' With no item selected, the typed text stands alone; "a" is
                               ' upper-cased and padded to two hex digits, giving 0A.
                               Connect1.cmbStation.SelectedIndex = -1
                               Connect1.cmbStation.Text = "a"
                               Invoke(Connect1, "cmbStation_LostFocus", Nothing, Nothing)
                               Assert.Equal("0A", Connect1.cmbStation.Text)
                               ' 20 is not taken: the box falls back to the time-out the port
                               ' still holds, as OK has not stored anything yet.
                               Connect1.txtTMOut.Text = "20"
                               Invoke(Connect1, "txtTMOut_LostFocus", Nothing, Nothing)
                               Assert.Equal(FormatNumber(Main.port.TMOut, 2), Connect1.txtTMOut.Text)
                               ' OK stores the boxes in the port: 1.50 s as 1.5, and station 0A as
                               ' 10.
                               Connect1.txtTMOut.Text = "1.50"
                               Invoke(Connect1, "OK_Button_Click", Nothing, Nothing)
                               Assert.Equal(1.5, Main.port.TMOut)
                               Assert.Equal(10, Main.port.StationNo)
                           End Sub))
    End Sub

    <Fact>
    Public Sub StationListAddsOnceUsesAnEntryAndDeletesIt()
        OnUi(Sub()
                 ' Clearing the list first, with its confirmation answered Yes, lets the count
                 ' below start from an empty list.
                 Answering(DialogResult.Yes, Sub() Invoke(Connect1, "btnClearStation_Click", Nothing, Nothing))
                 Connect1.cmbStation.Text = "1F"
                 Connect1.cmbBaudRate.SelectedIndex = 4
                 Connect1.cmbDataBit.SelectedIndex = 0
                 Connect1.cmbParity.SelectedIndex = 0
                 Connect1.cmbStopBit.SelectedIndex = 0
                 ' Adding the same settings twice leaves one entry; the node text joins station,
                 ' baud rate, data bits, parity and stop bits, so index 4 of the baud list is
                 ' 115200.
                 Invoke(Connect1, "btnAddStation_Click", Nothing, Nothing)
                 Invoke(Connect1, "btnAddStation_Click", Nothing, Nothing)
                 Assert.Equal(1, Main.colModules.Count)
                 Dim key As String = Connect1.trvStation.Nodes(0).Text
                 Assert.Equal("Station 1F,115200,8,None,1", key)

                 ' The boxes are moved away from the entry so that ChangeStationDisp visibly
                 ' restores both the port and the boxes from it; 1F is station 31.
                 Connect1.cmbStation.Text = "02"
                 Connect1.cmbBaudRate.SelectedIndex = 0
                 Assert.True(Connect1.ChangeStationDisp(key))
                 Assert.Equal(&H1F, Main.port.StationNo)
                 Assert.Equal(PortConfig.enmBaudRate._115200, Main.port.BaudRate)
                 Assert.Equal("1F", Connect1.cmbStation.Text)

                 ' Delete acts on the selected node and asks for confirmation; afterwards both the
                 ' module collection and the tree are empty.
                 Connect1.trvStation.SelectedNode = Connect1.trvStation.Nodes(0)
                 Answering(DialogResult.Yes, Sub() Invoke(Connect1, "btnDelStation_Click", Nothing, Nothing))
                 Assert.Equal(0, Main.colModules.Count)
                 Assert.Equal(0, Connect1.trvStation.Nodes.Count)
             End Sub)
    End Sub

    ''' <summary>
    ''' The Option dialog: stations in either order, the checked baud rates as list positions, in
    ''' descending order when chosen, and "All" checking every rate.
    ''' </summary>
    <Fact>
    Public Sub ScanOptionsKeepStationsAndBaudRates()
        OnUi(Sub()
                 Dim options As New clsDataScanOption
                 ' The dialog writes into the options object it was given when OK is pressed.
                 Dim dialog As New frmScanOption(options)
                 Dim baud As CheckedListBox = dialog.clbBaud
                 baud.SetItemChecked(0, False)
                 Assert.False(baud.GetItemChecked(3))
                 ' Items 2 and 4 are stored as positions 1 and 3, one less than their item index,
                 ' and radDes orders them 3, 1.
                 baud.SetItemChecked(2, True)
                 baud.SetItemChecked(4, True)
                 ' Start and stop are given reversed and read as hex, so they are stored as
                 ' minimum 5 and maximum &H30, which is 48.
                 dialog.cmbStart.Text = "30"
                 dialog.cmbStop.Text = "05"
                 dialog.radDes.Checked = True
                 Invoke(dialog, "btnOK_Click", Nothing, Nothing)
                 Assert.Equal(5, options.MinStation)
                 Assert.Equal(&H30, options.MaxStation)
                 Assert.Equal({3, 1}, options.Baudrates.Cast(Of Integer))

                 ' Checking item 0 checks the other items, item 5 included.
                 baud.SetItemChecked(0, True)
                 Assert.True(baud.GetItemChecked(5))
             End Sub)
    End Sub
End Class
