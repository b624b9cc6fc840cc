''' <summary>
''' The rules of the frames and files the program rests on: checksum, hex conversions, the settings files.
''' </summary>
Public Class RuleTests
    ''' <summary>
    ''' The checksum is the byte that brings the sum of all bytes to zero modulo 256: 01 + 02 = 03,
    ''' and 03 + FD = 100, giving FD.
    ''' </summary>
    <Fact>
    Public Sub CheckSumBringsTheByteSumToZeroAndItsCheckCatchesAWrongOne()
        Assert.Equal("FD", clsFunc.CheckSum("0102"))
        ' An odd-length string gives the same checksum as with a leading 0, and an empty string
        ' gives 00.
        Assert.Equal("FD", clsFunc.CheckSum("102"))
        Assert.Equal("00", clsFunc.CheckSum(""))
        ' TestCheckSum holds for a frame ending in its own checksum, and fails for a wrong final
        ' byte and for a lone hex digit.
        Assert.True(clsFunc.TestCheckSum("41200000" & clsFunc.CheckSum("41200000")))
        Assert.False(clsFunc.TestCheckSum("412000009E"))
        Assert.False(clsFunc.TestCheckSum("F"))
    End Sub

    <Fact>
    Public Sub HexConversionsGoBothWays()
        ' SngToHex gives a single's four bytes as eight hex digits; HexSubSng reads four bytes
        ' from byte index 1, so the leading 00 byte is skipped.
        Assert.Equal("41200000", clsFunc.SngToHex(10))
        Assert.Equal(-2.5F, clsFunc.HexSubSng("00" & clsFunc.SngToHex(-2.5F), 1, 4))
        Assert.Equal("0A", clsFunc.BytToHex(10))
        Assert.Equal("0200", clsFunc.UInt16ToHex(512, 4))
        ' HexSubInt also counts in bytes: byte 1 of 00FF10 is FF, which is 255.
        Assert.Equal(255, clsFunc.HexSubInt("00FF10", 1, 1))
        ' StrToHex writes character codes, m as 6D and A as 41, padded with zero bytes to 4 bytes;
        ' HexSubStr drops the padding when it reads them back.
        Dim unit As String = clsFunc.StrToHex("mA", 4)
        Assert.Equal("6D410000", unit)
        Assert.Equal("mA", clsFunc.HexSubStr(unit, 0, 4))
        Dim name As String = "Tank=1" & vbCrLf & "A"
        ' The encoded name carries no =, which the settings files use between key and value, and
        ' decoding restores it along with the line break.
        Assert.DoesNotContain("=", clsFunc.EnCodeStr(name))
        Assert.Equal(name, clsFunc.DeCodeStr(clsFunc.EnCodeStr(name)))
    End Sub

    <Fact>
    Public Sub ClosingWritesThePortSettingsThatTheNextStartLoads()
        OnUi(Sub()
                 Assert.Equal("Zaldedor RAI20 Utility", Main.Text)
                 ' The port settings are put into the Setup dialog's boxes, and the form's closing
                 ' handler then writes them.
                 Connect1.cmbTypCon.SelectedIndex = 1
                 Connect1.cmbStation.Text = "0A"
                 Connect1.cmbBaudRate.SelectedIndex = 3
                 Connect1.cmbParity.SelectedIndex = 2
                 Connect1.txtTMOut.Text = "2.50"
                 Invoke(Main, "frmMain_FormClosing", Nothing, Nothing)
                 ' A fresh PortConfig makes sure the values checked below come from what
                 ' OpenInitialFile reads, not from the old object.
                 Main.port = New PortConfig
                 Assert.True(Invoke(Main, "OpenInitialFile"))
                 Main.RefreshInitialControl()
                 ' Station text 0A loads as 10, baud list index 3 as 57600, and the time-out 2.50
                 ' is shown back as 2.5.
                 Assert.Equal(10, Main.port.StationNo)
                 Assert.Equal(PortConfig.enmBaudRate._57600, Main.port.BaudRate)
                 Assert.Equal(1, Connect1.cmbTypCon.SelectedIndex)
                 Assert.Equal(2, Connect1.cmbParity.SelectedIndex)
                 Assert.Equal("2.5", Connect1.txtTMOut.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub InitialFileRefusesAProgramConfigFile()
        OnUi(Sub()
                 Dim path As String = frmMain.GetAppPath() & "/InitialRAI20.ini"
                 ' A file with the initial file's name but FileType=ProgramConfig is refused, and
                 ' the port object is left as it was.
                 File.WriteAllText(path, "[ZALDEDOR]" & vbCrLf & vbCrLf & vbCrLf & "[Common]" & vbCrLf & "Model=RAI20" & vbCrLf & "FileType=ProgramConfig" & vbCrLf & "Version=1.0.1" & vbCrLf & vbCrLf & vbCrLf & "[PortCFG]" & vbCrLf & "TypCon=1" & vbCrLf)
                 Dim before As PortConfig = Main.port
                 Assert.False(Invoke(Main, "OpenInitialFile"))
                 Assert.Same(before, Main.port)
                 File.Delete(path)
             End Sub)
    End Sub

    ''' <summary>
    ''' File > Save, then File > Open with the file dialogs answered: the Set Config tab shows what
    ''' was saved, the name with its "=" included.
    ''' </summary>
    <Fact>
    Public Sub SavedConfigurationOpensIntoTheSetConfigTab()
        Dim fileName As String = Path.Combine(RunFolder, "saved.rai20")
        OnUi(Sub()
                 ' A name holding = and a scale maximum of 250 are saved under the 0 - 5V type;
                 ' each file dialog is answered by pressing its Save or Open button on the set
                 ' file name.
                 ChooseType(21) ' 0 - 5V
                 Main.txtAiName.Text = "Tank=1"
                 Invoke(Main, "txtAiName_LostFocus", Nothing, Nothing)
                 Main.txtAiMaxScal.Text = "250"
                 Invoke(Main, "txtAiMaxScal_LostFocus", Nothing, Nothing)
                 Main.SaveDialog.FileName = fileName
                 Answering(Sub(dialog) FindButton(dialog, "Save").PerformClick(), Sub() Invoke(Main, "tsmiSave_Click", Nothing, Nothing))
                 Assert.True(File.Exists(fileName))

                 ' Another type is chosen before opening, so the checks below can only pass from
                 ' what the file holds.
                 ChooseType(25) ' 4 - 20mA
                 Main.OpenDialog.FileName = fileName
                 Answering(Sub(dialog) FindButton(dialog, "Open").PerformClick(), Sub() Invoke(Main, "tsmiOpen_Click", Nothing, Nothing))
                 Assert.Equal("0 - 5V", Main.cmbAiType.Text)
                 Assert.Equal("Tank=1", Main.txtAiName.Text)
                 Assert.Equal("V", Main.txtAiUnit.Text)
                 Assert.Equal("5.000", Main.txtAiMaxIn.Text)
                 Assert.Equal("250.000", Main.txtAiMaxScal.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub OpenRefusesAnInitialFileAndAFileWithoutItsFirstLine()
        OnUi(Sub()
                 ' The first text has the [ZALDEDOR] first line but the type InitialFile, and the
                 ' second has the right type but lacks that line; OpenFile refuses both.
                 For Each text As String In {"[ZALDEDOR]" & vbCrLf & vbCrLf & vbCrLf & "[Common]" & vbCrLf & "Model=RAI20" & vbCrLf & "FileType=InitialFile" & vbCrLf,
                                             "[Common]" & vbCrLf & "Model=RAI20" & vbCrLf & "FileType=ProgramConfig" & vbCrLf}
                     Dim fileName As String = Path.Combine(RunFolder, "refused.rai20")
                     File.WriteAllText(fileName, text)
                     Main.OpenDialog.FileName = fileName
                     ' OpenFile shows the open dialog itself, so its Open button is pressed while
                     ' the call runs.
                     Answering(Sub(dialog) FindButton(dialog, "Open").PerformClick(), Sub() Assert.False(Invoke(Main, "OpenFile")))
                 Next
             End Sub)
    End Sub

    ''' <summary>
    ''' Chooses a row of the type list as the user does.
    ''' </summary>
    Public Shared Sub ChooseType(ByVal index As Integer)
        ' Setting the index in code does not raise SelectionChangeCommitted, so its handler is
        ' called directly, loading the chosen type as a user's choice would.
        Main.cmbAiType.SelectedIndex = index
        Invoke(Main, "cmbAiType_SelectionChangeCommitted", Nothing, Nothing)
    End Sub
End Class
