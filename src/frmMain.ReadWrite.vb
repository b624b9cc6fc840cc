' Saves and restores the connection settings and the module's configuration as sectioned text
' files, and reads, writes and monitors the module over the serial link. Writers put each [Name]
' header after blank lines so that OpenSections can split the text on runs of CRLFs, and RdMinor
' then pulls single key=value lines out of a section's text. SaveInitialFile and OpenInitialFile
' work on port through PathInitialFile, while SaveFile, OpenFile, SetModAll and ReadModuleConfig
' work on data. ReadModuleConfig and SetModAll use the same byte offsets, and tmrAutoRead and
' btnMonRead share bolReadingModule to skip a timer tick while a read is running.
Option Explicit On
Imports System.IO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Save/Open Initial Settings Port config"
    ''' <summary>
    ''' Copies the connection form's controls into port field by field. Fields are set in order and
    ''' never rolled back, so when a later step throws the method returns False with the station,
    ''' connection type and time-out already changed.
    ''' </summary>
    Public Function SaveInitialControl() As Boolean
        Try
            'Insert Code Port(s)
            Try
                'Set StationNo. of Module                         "Station No."
                'Hex
                Dim intStationNo As Integer = Convert.ToInt32(frmConnect1.cmbStation.Text, 16)
                ' The station text is read as hex. "FE" gives 254 and is stored, while "FF" gives
                ' 255 and is ignored. Text that is not hex throws into the empty Catch below. In
                ' both rejected cases the old StationNo stays and the method goes on.
                If intStationNo >= 0 And intStationNo <= 254 Then
                    port.StationNo = CType(intStationNo, Byte)
                End If
            Catch ex As Exception
            End Try

            'Set Conntionn type of Module                     "Connection Type"
            port.TypCon = CType(frmConnect1.cmbTypCon.SelectedIndex, PortConfig.enmTypCon)

            'Set TMOut of Module                             "Time Out"
            port.TMOut = frmConnect1.txtTMOut.Text

            ' IsNumeric screens out only non-numeric text. A value such as 300 or 1.5 still makes
            ' Byte.Parse throw, and the outer Catch turns that into False.
            If IsNumeric(frmConnect1.cmbComm.Text) = True Then
                'Set Comm of Module                              'Comm"
                port.Comm = Byte.Parse(frmConnect1.cmbComm.Text)
            End If
            'Set Baud rate id of Module                      'Baud Rate"
            port.BaudRate = CType(frmConnect1.cmbBaudRate.SelectedIndex, PortConfig.enmBaudRate)

            'Set Data bits id of Module                      'Data Bit"
            port.DataBit = CType(frmConnect1.cmbDataBit.SelectedIndex, PortConfig.enmDataLength)

            'Set Parity id of Module                         'Parity"
            port.Parity = CType(frmConnect1.cmbParity.SelectedIndex, PortConfig.enmParity)

            'Set Stop bit id of Module                       'Stp Bit"
            port.StopBit = CType(frmConnect1.cmbStopBit.SelectedIndex, PortConfig.enmStopBit)

            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Writes port to PathInitialFile in the layout OpenInitialFile reads back, replacing any
    ''' earlier file. Enum fields are stored as their integer values, so a saved file reads back the
    ''' same only while the enum numbering stays the same.
    ''' </summary>
    Private Function SaveInitialFile() As Boolean
        Try
            ' Only a failure to open the file reaches the outer Catch and its status message. A
            ' failure while writing is caught by the inner Catch and returns False with no
            ' message.
            Dim strw As New StreamWriter(New FileStream(PathInitialFile, FileMode.Create))
            ' OpenSections splits on CRLF, whatever line end the system has.
            strw.NewLine = vbCrLf
            Try

                ' Each header is written after an extra CRLF, so the previous section ends in
                ' three CRLFs, which is what OpenSections splits sections on. "[ZALDEDOR]" must
                ' stay the first line, because OpenSections rejects any file that does not start
                ' with it.
                With port
                    'Section info File
                    strw.WriteLine("[ZALDEDOR]" & vbCrLf)

                    'Section Common
                    strw.WriteLine(vbCrLf & "[Common]")
                    strw.WriteLine("Model=" & DataConfig.Model)
                    strw.WriteLine("FileType=InitialFile")
                    strw.WriteLine("Version=1.0.0" & vbCrLf)

                    'Section Port
                    strw.WriteLine(vbCrLf & "[PortCFG]")
                    ' Write followed by WriteLine puts each key and its value on one
                    ' CRLF-terminated line. RdMinor needs this, since it reads a value up to the
                    ' next CRLF.
                    strw.Write("TypCon=") : strw.WriteLine(CType(.TypCon, Integer))
                    strw.Write("Comm=") : strw.WriteLine(CType(.Comm, Integer))
                    strw.Write("TMOut=") : strw.WriteLine(.TMOut)
                    strw.Write("StationNo=") : strw.WriteLine(CType(.StationNo, Integer))
                    strw.Write("BaudRate=") : strw.WriteLine(CType(.BaudRate, Integer))
                    strw.Write("DataBit=") : strw.WriteLine(CType(.DataBit, Integer))
                    strw.Write("Parity=") : strw.WriteLine(CType(.Parity, Integer))
                    strw.Write("StopBit=") : strw.WriteLine(CType(.StopBit, Integer))
                    strw.Write("Protocol=") : strw.WriteLine(CType(.Protocol, Integer))
                End With
                Return True

            Catch ex As Exception
                Return False
            Finally
                ' Closing flushes the buffered text. It runs after either Return, so everything
                ' written is on disk by the time True comes back.
                strw.Close()
            End Try
        Catch ex As Exception
            ShowTssl("Error! Func SaveInitialFile : " & ex.ToString)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads a file as SaveInitialFile and SaveFile write it: its sections, each a clsMajorData
    ''' keyed by its name. Nothing when the first line or a section name breaks the rule.
    ''' </summary>
    Private Function OpenSections(ByVal strPath As String) As Collection
        ' The reader is opened before the Try, so a missing or locked file throws straight to the
        ' caller, whose Catch returns False.
        Dim strro As New StreamReader(New FileStream(strPath, FileMode.Open))
        Try
            Dim strData As String = ""
            '-----------Check file rule first Line-----------
            If strro.ReadLine() <> "[ZALDEDOR]" Then
                strro.Close()
                Return Nothing
            End If

            '--------------------------------------------------
            'Set ro text file
            strData = strro.ReadToEnd()
            ' Traced for a file SaveFile writes. After the first line is read, the text starts
            ' with only two CRLFs and then [Common], so it is not split there. The three CRLFs
            ' after the Version line end the Common section. Everything from [SystemConfig] to the
            ' end stays one section, because its blocks are parted by two CRLFs only.
            Dim strSplitMajorKey As String() = New String() {vbCrLf & vbCrLf & vbCrLf}
            Dim strSplitMinorKey As String() = New String() {vbCrLf & vbCrLf}
            Dim clsMajorCol As New Collection
            Dim clsMajor As clsMajorData
            ' RemoveEmptyEntries drops the empty pieces that leading or trailing CRLF runs would
            ' otherwise leave.
            Dim strSplitMajor As String() = strData.Split(strSplitMajorKey, StringSplitOptions.RemoveEmptyEntries)
            '-----------Section Major and Minor-----------
            If strSplitMajor.Length <> 0 Then 'array section leng must > 0
                For Each strRowData As String In strSplitMajor
                    Dim intStart As Integer = 0
                    Dim intEnd As Integer = 0
                    Dim intLeng As Integer = 0
                    'Search Data byte
                    intStart = strRowData.IndexOf("["c)
                    ' The section name is the text between the first "[" and the first "]" of the
                    ' section. A section with no brackets makes the whole result Nothing.
                    If intStart = -1 Then Return Nothing 'ไม่พบเครื่องหมาย "[" 
                    intStart += 1
                    intEnd = strRowData.IndexOf("]"c)
                    If intEnd = -1 Then Return Nothing 'ไม่พบเครื่องหมาย "]"
                    intLeng = intEnd - intStart
                    'Majir data
                    Dim strMajor As String = ""
                    strMajor = strRowData.Substring(intStart, intLeng)
                    clsMajor = New clsMajorData
                    clsMajor.name = strMajor
                    ' Collection.Add throws when the key is already present, and keys compare
                    ' without regard to case. Two sections with the same name therefore make the
                    ' call fail with an exception instead of returning Nothing.
                    clsMajorCol.Add(clsMajor, strMajor)
                    'Minor data
                    Dim strMinorSplit() As String = strRowData.Split(strSplitMinorKey, StringSplitOptions.RemoveEmptyEntries)
                    '--Search Minor name--
                    If strMinorSplit.Length = 0 Then Exit For
                    For Each strRowMinor As String In strMinorSplit
                        Dim intMinorStart As Integer = 0
                        Dim intMinorEnd As Integer = 0
                        Dim intMinorLeng As Integer = 0
                        'Search Minor byte
                        intMinorStart = strRowMinor.IndexOf("["c)
                        ' A block without brackets ends the scan of this section, so any later
                        ' blocks of the same section are not stored.
                        If intMinorStart = -1 Then Exit For
                        intMinorStart += 1
                        intMinorEnd = strRowMinor.IndexOf("]"c)
                        If intMinorEnd = -1 Then Exit For
                        intMinorLeng = intMinorEnd - intMinorStart
                        'Minor data
                        Dim strMinorName As String = ""
                        strMinorName = strRowMinor.Substring(intMinorStart, intMinorLeng)

                        ' Take a single-block section such as "[PortCFG]" CRLF "TypCon=0" CRLF ...
                        ' Here intMinorEnd + 3 skips the "]", the CR and the LF, so the stored
                        ' text starts at the first key. The appended CRLF gives the last key a
                        ' line end even when the split removed it, which RdMinor needs to find
                        ' that value.
                        If strMinorSplit.Length = 1 Then
                            clsMajor.Minor.Add(strRowMinor.Substring(intMinorEnd + 3) & vbCrLf, strMinorName)
                        Else
                            If Array.IndexOf(strMinorSplit, strRowMinor) = 0 Then
                                ' The first block of a multi-block entry can be a bare header
                                ' such as "[SystemConfig]" with nothing after "]". It gets
                                ' just a CRLF, because Substring(intMinorEnd + 3) would throw
                                ' there.
                                If strRowMinor.Length - (intMinorEnd + 1) = 0 Then
                                    clsMajor.Minor.Add(vbCrLf, strMinorName)

                                Else
                                    ' When the first block holds text after its header, it is kept
                                    ' from just after "]". It therefore begins with the line end
                                    ' rather than the first key.
                                    clsMajor.Minor.Add(strRowMinor.Substring(intMinorEnd + 1) & vbCrLf, strMinorName)
                                End If
                            Else : clsMajor.Minor.Add(strRowMinor.Substring(intMinorEnd + 3) & vbCrLf, strMinorName)
                            End If
                        End If

                    Next
                Next
            End If

            ' The result is keyed by section name, and each clsMajorData's Minor is keyed by block
            ' name. For an initial file, Common and PortCFG each map to a section holding one
            ' block of the same name.
            Return clsMajorCol
        Finally
            strro.Close()
        End Try
    End Function

    'Open File
    Private Function OpenInitialFile() As Boolean
        ' Loads the initial file into a fresh PortConfig and assigns it to port only after every
        ' value has parsed. Any failure leaves port as it was and returns False: no file, a wrong
        ' first line, a missing section, another model, a wrong FileType or an unparsable value.
        ' It also sets PathInitialFile, the path SaveInitialFile writes to.
        Try
            Dim tempConfig As New PortConfig
            PathInitialFile = GetAppPath() & "\" & InitialFileName
            Dim clsMajorCol As Collection = OpenSections(PathInitialFile)
            If clsMajorCol Is Nothing Then Return False
            '-----------read Common Major section-----------
            Dim strCommon As String = ""
            ' Item with a missing key throws, and the Catch reports that as a failure to open.
            strCommon = CType(CType(clsMajorCol.Item("Common"), clsMajorData).Minor.Item("Common"), String)
            If DataConfig.Model <> RdMinor(strCommon, "Model") Then Return False
            If RdMinor(strCommon, "FileType") <> "InitialFile" Then Return False
            '-----------read Section PortConfig-----------
            strCommon = CType(CType(clsMajorCol.Item("PortCFG"), clsMajorData).Minor.Item("PortCFG"), String)
            'read Comnetion Typ
            With tempConfig
                ' TypCon, Comm and TMOut are read here because only the initial file holds them.
                ' RdPortCFG then reads the keys both file kinds share, from the same block. For a
                ' missing key, RdMinor returns an empty value and Parse throws.
                .TypCon = CType(Integer.Parse(RdMinor(strCommon, "TypCon")), PortConfig.enmTypCon)
                .Comm = Byte.Parse(RdMinor(strCommon, "Comm"))
                .TMOut = Double.Parse(RdMinor(strCommon, "TMOut"))
            End With
            RdPortCFG(strCommon, tempConfig)
            port = tempConfig
            Return True
        Catch ex As Exception
            ShowTssl("Error! can't Open InitialFile")
            Return False
        End Try
    End Function


#End Region

#Region "Save/Open File config"
    'Set frmmain control To clsData
    Private Function SaveFrmControl() As Boolean
        ' Copies the main form's setting controls into data.PortConfig. Comm comes from port, and
        ' the time-out and connection type come from the connection form. The station is the
        ' combo's index, not its text. With nothing selected that index is -1, so the Byte
        ' conversion throws and False comes back with the earlier fields already copied.
        Try
            'PortConfig
            data.PortConfig.BaudRate = CType(cmbSetBaudRate.SelectedIndex, PortConfig.enmBaudRate)
            data.PortConfig.DataBit = CType(cmbSetDataBit.SelectedIndex, PortConfig.enmDataLength)
            data.PortConfig.Parity = CType(cmbSetParity.SelectedIndex, PortConfig.enmParity)
            data.PortConfig.StopBit = CType(cmbSetStopBit.SelectedIndex, PortConfig.enmStopBit)

            'Set Comm of Module                              'Comm"
            data.PortConfig.Comm = port.Comm

            'Set TMOut of Module                             "Time Out"
            data.PortConfig.TMOut = frmConnect1.txtTMOut.Text

            'Get Station Number
            data.PortConfig.StationNo = CType(cmbSetStation.SelectedIndex, Byte)

            'Set Conntionn type of Module                     "Connection Type"
            data.PortConfig.TypCon = CType(frmConnect1.cmbTypCon.SelectedIndex, PortConfig.enmTypCon)

            'Program Setting
            data.PortConfig.Protocol = CType(cmbProtocol.SelectedIndex, PortConfig.enmProtocol)

            Return True
        Catch ex As Exception
            ShowTssl("Error! func SaveFrmControl : " & ex.Message)
            Return False
        End Try
    End Function


#End Region

#Region "Control textbox to lostfocus"
    ''' <summary>
    ''' Keeps index 1, 9, 13, 17 or 24 from staying selected by moving the selection to the next
    ''' index: 2, 10, 14, 18 or 25. Any other index is left alone.
    ''' </summary>
    Private Sub cmbAiTypeChangeSelectedIndex()
        Select Case cmbAiType.SelectedIndex
            Case 1
                cmbAiType.SelectedIndex = 2
            Case 9
                cmbAiType.SelectedIndex = 10
            Case 13
                cmbAiType.SelectedIndex = 14
            Case 17
                cmbAiType.SelectedIndex = 18
            Case 24
                cmbAiType.SelectedIndex = 25
        End Select
    End Sub
    'Change Point To refresh min and max scale 
    Private Sub nudAiPoint_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudAiPoint.ValueChanged
        'debug mode : re comment on error resume next
        On Error Resume Next
        ' While the control's tag reads "Edit", value changes are ignored and data.Ai is not
        ' touched.
        If nudAiPoint.Tag = "Edit" Then Exit Sub
        With data.Ai
            ' Point is set before the scale texts are read, so MaxScalStr and MinScalStr are
            ' fetched after the change. Under On Error Resume Next a failing line is skipped and
            ' the next one still runs.
            .Point = CType(nudAiPoint.Value, Byte)
            txtAiMaxScal.Text = .MaxScalStr
            txtAiMinScal.Text = .MinScalStr
        End With
    End Sub
#End Region

#Region "Montor Data Read/Write "
    ''' <summary>
    ''' Toggles auto reading by the button's own text: "AutoRead" starts it and "Stop" ends it, so
    ''' changing either text elsewhere breaks the toggle. While reading, the menu, tool strip and
    ''' config read and write buttons stay disabled until Stop.
    ''' </summary>
    Private Sub btnMonRead_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMonRead.Click
        Try
            If btnMonRead.Text = "AutoRead" Then
                btnMonRead.Text = "Stop"
                'Lock MenuStrip
                MenuBar.Enabled = False
                'Lock ToolStrip
                tspTool.Enabled = False
                'Lock btnRead
                btnRead.Enabled = False
                'Lock btnWrite
                btnWrite.Enabled = False

                'First Time 
                ReadMonitor()
                ' ReadMonitor runs once straight away, so the display updates before the first
                ' timer tick.
                tmrAutoRead.Enabled = True
            ElseIf btnMonRead.Text = "Stop" Then    'chang btn text
                btnMonRead.Text = "AutoRead"
                ' Stopping also clears bolReadingModule, so a guard left set by an interrupted
                ' read does not block the next start.
                timeOutFlag = True
                tmrAutoRead.Enabled = False
                bolReadingModule = False
                'Unlock MenuStrip
                MenuBar.Enabled = True
                'Unlock ToolStrip
                tspTool.Enabled = True
                'Unlock btnRead
                btnRead.Enabled = True
                'Unlock btnWrite
                btnWrite.Enabled = True
            End If
        Catch ex As Exception
            ' An exception in either branch leaves the form in the stopped state, using the same
            ' steps as the Stop branch.
            ShowTssl("Error! " & ex.ToString)
            timeOutFlag = True
            tmrAutoRead.Enabled = False
            bolReadingModule = False
            btnMonRead.Text = "AutoRead"
            'Unlock MenuStrip
            MenuBar.Enabled = True
            'Unlock ToolStrip
            tspTool.Enabled = True
            'Unlock btnRead
            btnRead.Enabled = True
            'Unlock btnWrite
            btnWrite.Enabled = True
        End Try
    End Sub
    ''' <summary>
    ''' btnRead_Click calls this with False after every config read, so the display shows "-" until
    ''' the next monitor read.
    ''' </summary>
    Private Sub RefreshDisplay(ByVal RdMonSucess As Boolean)
        'Ai1
        If RdMonSucess Then
            txtDspValue.Text = data.Ai.ValueOldPointStr
        Else
            txtDspValue.Text = "-"
        End If

    End Sub
    'Read Monitor data not display
    Public Function ReadMonitor() As Boolean
        Try
            Dim strdata As String = ""

            ' An empty string from SendCommand is the failure signal. Otherwise the first 4 bytes
            ' of the hex answer are taken as a Single for data.Ai.Value.
            strdata = SendCommand("R", "0F000004", -1, -1)
            If strdata <> "" Then
                data.Ai.Value = clsFunc.HexSubSng(strdata, 0, 4)
                RefreshDisplay(True)
                Return True
            Else
                RefreshDisplay(False)
                Return False
            End If
        Catch ex As Exception
            ShowTssl("Error! Func ReadMonitor : " & ex.ToString)
            RefreshDisplay(False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same read as ReadMonitor, but through SendCommandCal and without touching the display. Its
    ''' error message still names ReadMonitor.
    ''' </summary>
    Public Function ReadMonitorCal() As Boolean
        Try
            Dim strdata As String = ""

            strdata = SendCommandCal("R", "0F000004", -1, -1)
            If strdata <> "" Then
                data.Ai.Value = clsFunc.HexSubSng(strdata, 0, 4)
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ShowTssl("Error! Func ReadMonitor : " & ex.ToString)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Asks for a target file and writes data.PortConfig and data.Ai in the layout OpenFile reads.
    ''' Cancelling the dialog returns True. TypCon, Comm and TMOut are not written here, because
    ''' only the initial file holds them.
    ''' </summary>
    Private Function SaveFile() As Boolean
        Try
            SaveDialog.Filter = DataConfig.Model & " ( *.rai20 )|*.rai20"
            If SaveDialog.ShowDialog = DialogResult.OK Then
                Dim strw As New StreamWriter(New FileStream(SaveDialog.FileName, FileMode.Create))
                strw.NewLine = vbCrLf
                Try
                    With data.PortConfig
                        'Section info File
                        strw.WriteLine("[ZALDEDOR]" & vbCrLf)

                        'Section Common
                        strw.WriteLine(vbCrLf & "[Common]")
                        strw.WriteLine("Model=" & DataConfig.Model)
                        strw.WriteLine("FileType=ProgramConfig")
                        ' Version is written, but OpenFile checks only Model and FileType.
                        strw.WriteLine("Version=1.0.1" & vbCrLf)

                        'Section SystemConfig
                        strw.WriteLine(vbCrLf & "[SystemConfig]")

                        'Section Port
                        strw.WriteLine(vbCrLf & "[PortCFG]")
                        strw.Write("StationNo=") : strw.WriteLine(CType(.StationNo, Integer))
                        strw.Write("BaudRate=") : strw.WriteLine(CType(.BaudRate, Integer))
                        strw.Write("DataBit=") : strw.WriteLine(CType(.DataBit, Integer))
                        strw.Write("Parity=") : strw.WriteLine(CType(.Parity, Integer))
                        strw.Write("StopBit=") : strw.WriteLine(CType(.StopBit, Integer))
                        strw.Write("Protocol=") : strw.WriteLine(CType(.Protocol, Integer))
                    End With

                    'Section Ai
                    With data.Ai
                        strw.WriteLine(vbCrLf & "[AiCFG]")
                        strw.WriteLine("Number=1")
                        strw.WriteLine(vbCrLf & "[Ai1]")
                        ' The type is saved in its Direct mode, and OpenFile sets it back in the
                        ' same mode. SetModAll sends the Module_ mode instead.
                        strw.Write("Type=") : strw.WriteLine(CType(.Type(clsAiData.enmTypeMode.Direct), Integer))
                        ' Name and Unit pass through clsFunc.EnCodeStr, which OpenFile undoes with
                        ' DeCodeStr.
                        strw.Write("Name=") : strw.WriteLine(clsFunc.EnCodeStr(.Name))
                        strw.Write("Unit=") : strw.WriteLine(clsFunc.EnCodeStr(.Unit))
                        strw.Write("Point=") : strw.WriteLine(CType(.Point, Integer))
                        strw.Write("MaxIn=") : strw.WriteLine(.MaxIn)
                        strw.Write("MinIn=") : strw.WriteLine(.MinIn)
                        strw.Write("MaxScale=") : strw.WriteLine(.MaxScal)
                        strw.Write("MinScale=") : strw.WriteLine(.MinScal)
                        strw.Write("Span=") : strw.WriteLine(.Span)
                        strw.Write("Zero=") : strw.WriteLine(.Zero)
                        strw.Write("Bias=") : strw.WriteLine(.Bias)
                        strw.Write("Rterminator=") : strw.WriteLine(.Rterminator)
                    End With

                    ShowTssl("Successful. Save File complete.")
                    Return True

                Catch ex As Exception
                    ShowTssl("Error! Func SaveFile : " & ex.ToString)
                    Return False
                Finally
                    strw.Close()
                End Try
            Else
                ShowTssl("Cancel by user.")
                Return True
            End If
        Catch ex As Exception
            ShowTssl("Error! Func SaveFile : " & ex.ToString)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Opens a file written by SaveFile into data.PortConfig and data.Ai. The type comes first,
    ''' since its setter loads the type's defaults, and MaxIn and MinIn before Span, Zero and Bias,
    ''' which their setters clear. Cancelling returns True, as in SaveFile.
    ''' </summary>
    Private Function OpenFile() As Boolean
        Try
            OpenDialog.Filter = DataConfig.Model & " ( *.rai20 )|*.rai20"
            If OpenDialog.ShowDialog <> DialogResult.OK Then
                ShowTssl("Cancel by user.")
                Return True
            End If
            ' Unlike OpenInitialFile, nothing is built aside: data.PortConfig and data.Ai are
            ' changed in place. A parse failure part way through leaves the fields before it
            ' already loaded.
            Dim clsMajorCol As Collection = OpenSections(OpenDialog.FileName)
            If clsMajorCol Is Nothing Then Return False
            Dim strCommon As String = CType(CType(clsMajorCol.Item("Common"), clsMajorData).Minor.Item("Common"), String)
            If DataConfig.Model <> RdMinor(strCommon, "Model") Then Return False
            If RdMinor(strCommon, "FileType") <> "ProgramConfig" Then Return False
            ' PortCFG, AiCFG and Ai1 follow SystemConfig with two CRLFs, so they are its blocks.
            Dim clsSystem As clsMajorData = CType(clsMajorCol.Item("SystemConfig"), clsMajorData)
            ' PortCFG is read only through RdPortCFG, so TypCon, Comm and TMOut in data.PortConfig
            ' keep their current values.
            strCommon = CType(clsSystem.Minor.Item("PortCFG"), String)
            RdPortCFG(strCommon, data.PortConfig)
            strCommon = CType(clsSystem.Minor.Item("Ai1"), String)
            With data.Ai
                .Type(clsAiData.enmTypeMode.Direct) = Byte.Parse(RdMinor(strCommon, "Type"))
                .Name = clsFunc.DeCodeStr(RdMinor(strCommon, "Name"))
                .Unit = clsFunc.DeCodeStr(RdMinor(strCommon, "Unit"))
                .Point = Byte.Parse(RdMinor(strCommon, "Point"))
                .MaxIn = Single.Parse(RdMinor(strCommon, "MaxIn"))
                .MinIn = Single.Parse(RdMinor(strCommon, "MinIn"))
                .MaxScal = Single.Parse(RdMinor(strCommon, "MaxScale"))
                .MinScal = Single.Parse(RdMinor(strCommon, "MinScale"))
                .Span = Single.Parse(RdMinor(strCommon, "Span"))
                .Zero = Single.Parse(RdMinor(strCommon, "Zero"))
                .Bias = Single.Parse(RdMinor(strCommon, "Bias"))
                .Rterminator = Single.Parse(RdMinor(strCommon, "Rterminator"))
            End With
            ShowTssl("Successful. Open File complete.")
            Return True
        Catch ex As Exception
            ShowTssl("Error! Func OpenFile : " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The RS-485 keys of a PortCFG block, which SaveInitialFile and SaveFile both write.
    ''' </summary>
    Private Sub RdPortCFG(ByVal strMinor As String, ByVal config As PortConfig)
        ' Parses each key with Byte.Parse or Integer.Parse and casts the number to the enum. A
        ' missing key gives an empty string from RdMinor, the Parse throws, and the fields set so
        ' far stay changed. The enum casts do not check the range, so an out-of-range number is
        ' stored as is.
        With config
            .StationNo = Byte.Parse(RdMinor(strMinor, "StationNo"))
            .BaudRate = CType(Integer.Parse(RdMinor(strMinor, "BaudRate")), PortConfig.enmBaudRate)
            .DataBit = CType(Integer.Parse(RdMinor(strMinor, "DataBit")), PortConfig.enmDataLength)
            .Parity = CType(Integer.Parse(RdMinor(strMinor, "Parity")), PortConfig.enmParity)
            .StopBit = CType(Integer.Parse(RdMinor(strMinor, "StopBit")), PortConfig.enmStopBit)
            .Protocol = CType(Integer.Parse(RdMinor(strMinor, "Protocol")), PortConfig.enmProtocol)
        End With
    End Sub

    'Read data in minor write read
    Private Function RdMinor(ByVal strMinor As String, ByVal strProperty As String) As String
        ' Returns the text after the first "key=" in the block and before the next CRLF. It
        ' returns an empty string when the key is absent or has no CRLF after it. Matching is by
        ' plain substring, so the first occurrence wins. Example: in "StationNo=1" CRLF
        ' "BaudRate=3" CRLF, asking for BaudRate gives "3".
        Dim intStart As Integer = 0
        Dim intEnd As Integer = 0
        Dim intLeng As Integer = 0
        Dim strData As String = ""
        'Search strName byte
        strProperty += "="
        intStart = strMinor.IndexOf(strProperty)
        If intStart <> -1 Then
            intStart += strProperty.Length
            intEnd = strMinor.IndexOf(vbCrLf, intStart)
            If intEnd <> -1 Then
                intLeng = intEnd - intStart
                strData = strMinor.Substring(intStart, intLeng)
            End If
        End If
        Return strData

    End Function


    'Send Commnd
    Public Function CropSendCommand(ByVal strMode As String, ByVal strInput As String, ByVal intCrop As Integer) As String
        ' Splits a read or write of many bytes into SendCommand calls of at most intCrop bytes
        ' each. strInput starts with a 4-hex-digit start address and a 4-hex-digit count. For "W"
        ' the data follows as two hex digits per byte. Reads return the answers joined in order
        ' and writes return "OK". A failed piece returns "Fail" at once, and pieces already
        ' written stay written.
        Dim intAddress As Integer
        Dim intAllWord As Integer
        Dim intReadTime As Integer
        Dim intRemain As Integer

        Dim strWriteData As String = ""
        Dim strSendCommand As String = ""
        Dim strText As String = ""
        Dim strOutdata As String = ""

        'strInput ------------
        If strMode = "W" Then strWriteData = strInput.Substring(8)     'Data write after First 4 byte start address and
        intAddress = Convert.ToInt32(strInput.Substring(0, 4), 16)  'Start Adress
        intAllWord = Convert.ToInt32(strInput.Substring(4, 4), 16)  'Word number

        ' Example: a count of 100 with intCrop 40 gives intRemain 20 and intReadTime 2 + 1 = 3.
        ' Pieces go to address+0 (40 bytes), address+40 (40) and address+80 (20). With SetModAll's
        ' 56 bytes and intCrop 255, intCrop becomes 56 and one piece is sent.
        If intCrop > intAllWord Then intCrop = intAllWord
        intRemain = (intAllWord Mod intCrop)
        intReadTime = CType(Fix(intAllWord / intCrop), Integer)
        If intRemain <> 0 Then intReadTime += 1

        If strMode = "R" Then
            For countRead As Integer = 1 To intReadTime
                ' Only the last piece uses intRemain, and only when the count does not divide
                ' evenly. Each address and count is written back as hex padded to 4 digits.
                If countRead = intReadTime And intRemain <> 0 Then
                    strText = SendCommand(strMode, Hex(intAddress + intCrop * (countRead - 1)).PadLeft(4, "0"c) & Hex(intRemain).PadLeft(4, "0"c), -1, -1)
                Else
                    strText = SendCommand(strMode, Hex(intAddress + intCrop * (countRead - 1)).PadLeft(4, "0"c) & Hex(intCrop).PadLeft(4, "0"c), -1, -1)
                End If

                If strText = "" Then
                    Return "Fail"
                End If

                strOutdata += strText
            Next
        ElseIf strMode = "W" Then
            For countWrite As Integer = 1 To intReadTime
                If countWrite = intReadTime And intRemain <> 0 Then
                    ' The data slice for piece n starts at (n - 1) * intCrop * 2 hex digits, two
                    ' per byte. The data must therefore hold at least count * 2 digits, or
                    ' Substring throws.
                    strSendCommand = Hex(intAddress + intCrop * (countWrite - 1)).PadLeft(4, "0"c) & Hex(intRemain).PadLeft(4, "0"c) & strWriteData.Substring((countWrite - 1) * intCrop * 2, intRemain * 2)
                    strText = SendCommand(strMode, strSendCommand, -1, -1)
                Else
                    strSendCommand = Hex(intAddress + intCrop * (countWrite - 1)).PadLeft(4, "0"c) & Hex(intCrop).PadLeft(4, "0"c) & strWriteData.Substring((countWrite - 1) * intCrop * 2, intCrop * 2)
                    strText = SendCommand(strMode, strSendCommand, -1, -1)
                End If

                If strText <> "OK" Then
                    Return "Fail"
                End If

                ' For writes only the last answer is kept. It is "OK" whenever the loop ends
                ' normally, because any other answer has already returned.
                strOutdata = strText
            Next
        End If

        Return strOutdata
    End Function


    ''' <summary>
    ''' Sends data's settings to the module in two writes: first the six RS-485 bytes, then the
    ''' 56-byte analog-input block through CropSendCommand. If the first write is not answered with
    ''' "OK", the second is not sent. An exception also returns False.
    ''' </summary>
    Private Function SetModAll() As Boolean
        Dim strWriteCommand As String
        Dim strWriteData As String
        Try
            strWriteData = ""
            strWriteCommand = ""

            ' Each setting becomes one byte as two hex digits. ReadModuleConfig reads them back at
            ' offsets 0 to 5 in this order, matching the count 0006.
            With data.PortConfig
                strWriteData = clsFunc.BytToHex(.StationNo)
                strWriteData += clsFunc.BytToHex(CType(.BaudRate, Byte))
                strWriteData += clsFunc.BytToHex(CType(.DataBit, Byte))
                strWriteData += clsFunc.BytToHex(CType(.Parity, Byte))
                strWriteData += clsFunc.BytToHex(CType(.StopBit, Byte))
                strWriteData += clsFunc.BytToHex(CType(.Protocol, Byte))
            End With

            'commn
            If SendCommand("W", "011C0006" & strWriteData, -1, 1000) <> "OK" Then Return False

            With data
                'Ai
                strWriteData = clsFunc.StrToHex(.Ai.Name, 12)
                strWriteData += clsFunc.StrToHex(.Ai.Unit, 10)
                strWriteData += clsFunc.BytToHex(.Ai.Point)
                strWriteData += clsFunc.BytToHex(.Ai.Type(clsAiData.enmTypeMode.Module_))
                strWriteData += clsFunc.SngToHex(.Ai.MaxIn)
                strWriteData += clsFunc.SngToHex(.Ai.MinIn)
                strWriteData += clsFunc.SngToHex(.Ai.MaxScal)
                strWriteData += clsFunc.SngToHex(.Ai.MinScal)
                strWriteData += clsFunc.SngToHex(.Ai.Rterminator)
                strWriteData += clsFunc.SngToHex(.Ai.Span)
                strWriteData += clsFunc.SngToHex(.Ai.Zero)
                strWriteData += clsFunc.SngToHex(.Ai.Bias)

                If CropSendCommand("W", .Ai.StartAddressStr & "0038" & strWriteData, 255) = "Fail" Then Return False
            End With
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads the module's identity, its RS-485 settings, its analog input and the ambient
    ''' temperature into data, and its version and serial number into the About box. False when a
    ''' read gets no answer.
    ''' </summary>
    Public Function ReadModuleConfig() As Boolean
        Try
            Dim strText As String
            ' This read and the later ones stop the method at the first failed answer. Parts of
            ' data already stored stay changed, and later parts keep their old values.
            strText = SendCommand("R", "01000014", -1, -1)
            If strText = "" Then Return False
            frmAbout1.lblProductver.Text = clsFunc.HexSubStr(strText, 0, 8)
            frmAbout1.lblSerialNum.Text = clsFunc.HexSubStr(strText, 8, 12)

            strText = SendCommand("R", "011C0006", -1, -1)
            If strText = "" Then Return False
            With data.PortConfig
                .StationNo = clsFunc.HexSubInt(strText, 0, 1)
                .BaudRate = clsFunc.HexSubInt(strText, 1, 1)
                .DataBit = clsFunc.HexSubInt(strText, 2, 1)
                .Parity = clsFunc.HexSubInt(strText, 3, 1)
                .StopBit = clsFunc.HexSubInt(strText, 4, 1)
                .Protocol = clsFunc.HexSubInt(strText, 5, 1)
            End With

            ' Same layout as SetModAll writes. The type's setter loads its defaults, so it comes
            ' before the values it resets, and MaxIn and MinIn before Span, Zero and Bias.
            strText = CropSendCommand("R", data.Ai.StartAddressStr & "0038", 255)
            ' CropSendCommand reports failure as the text "Fail", not as an empty string.
            If strText = "Fail" Then Return False
            With data.Ai
                .Type(clsAiData.enmTypeMode.Module_) = clsFunc.HexSubInt(strText, 23, 1)
                .Name = clsFunc.HexSubStr(strText, 0, 12)
                .Unit = clsFunc.HexSubStr(strText, 12, 10)
                .Point = clsFunc.HexSubInt(strText, 22, 1)
                .MaxIn = clsFunc.HexSubSng(strText, 24, 4)
                .MinIn = clsFunc.HexSubSng(strText, 28, 4)
                .MaxScal = clsFunc.HexSubSng(strText, 32, 4)
                .MinScal = clsFunc.HexSubSng(strText, 36, 4)
                .Rterminator = clsFunc.HexSubSng(strText, 40, 4)
                .Span = clsFunc.HexSubSng(strText, 44, 4)
                .Zero = clsFunc.HexSubSng(strText, 48, 4)
                .Bias = clsFunc.HexSubSng(strText, 52, 4)
                ' The monitor shows the value with the module's own decimals.
                .UpdatePointOld()
            End With

            ' A failure here returns False after the identity, port and analog-input values have
            ' already been stored.
            strText = SendCommand("R", "0F040004", -1, -1)
            If strText = "" Then Return False
            data.AmbTmp = clsFunc.HexSubSng(strText, 0, 4)
            Return True
        Catch ex As Exception
            ShowTssl("Error! Func ReadModuleConfig : " & ex.Message)
            Return False
        End Try
    End Function

    'Write data
    Private Function WriteModule() As Boolean
        ' Writes the settings, then sends one more write and a read. Only when that write answers
        ' "OK" and the read answers "AA" are the controls refreshed and True returned. Any earlier
        ' failure falls through to False without a refresh.
        If SetModAll() Then
            Dim strText As String
            strText = SendCommand("W", "0000000155", -1, 1000)
            If strText = "OK" Then
                strText = SendCommand("R", "00000001", -1, 1000)
                If strText = "AA" Then
                    RefreshControl(True, True)
                    Return True
                End If
            End If
        End If
        Return False
    End Function

#End Region

#Region "Delay mS"
    ''' <summary>
    ''' Ends a Delay. Setting the tag to "False" releases Delay's wait loop, and disabling the timer
    ''' makes it fire only once per Delay call.
    ''' </summary>
    Private Sub tmrDelayConnect_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrDelayConnect.Tick
        'Loop Delay Function
        tmrDelayConnect.Tag = "False"
        tmrDelayConnect.Enabled = False
    End Sub
    'Sub Delay
    Public Sub Delay(ByVal intTimeDelay_mS As Integer, Optional ByVal bolDispOn As Boolean = False)
        'ใส่ค่าบอกเวลาที่ต้องการ ในเมธอด Interval
        tmrDelayConnect.Interval = intTimeDelay_mS
        ' ให้ฟังก์ชันทำการนับเวลา
        tmrDelayConnect.Tag = "True"
        ' The tag is set before the timer starts, so the loop below cannot see a "False" left by
        ' an earlier Delay.
        tmrDelayConnect.Enabled = True
        If bolDispOn Then
            ' The bar counts whole seconds, so 5000 ms gives a Maximum of 5. The conversion rounds
            ' halves to even: 2500 ms gives 2 and 3500 ms gives 4. tmrDispDelay_Tick only sets
            ' values up to the whole seconds, which never exceed this rounded Maximum.
            ProgressBar.Maximum = CType(intTimeDelay_mS / 1000, Integer)
            ProgressBar.Value = 0
            ' Starting at -1 lets the first tmrDispDelay tick show 0.
            intTmrDispDelayNow = -1
            ProgressBar.Visible = True
            tmrDispDelay.Enabled = True
        End If

        'Check จนกว่าจะหยุดจับเวลา ถึงจะได้ออกจาก ลูป
        Do While tmrDelayConnect.Tag <> "False"
            'จะทำลูปจนกว่า Tag ที่ต้องการจะเปลี่ยนเป็น False
            Application.DoEvents()
        Loop
        ' Reached once tmrDelayConnect_Tick clears the tag. During the wait, Application.DoEvents
        ' lets other events, timer ticks included, run inside Delay.
        tmrDispDelay.Enabled = False
        ProgressBar.Visible = False
        ProgressBar.Value = 0
    End Sub

    ''' <summary>
    ''' Polls the monitor value while auto read is on. bolReadingModule makes a tick that arrives
    ''' during a read return without starting a second one. The Catch clears the flag so an
    ''' exception does not block later ticks.
    ''' </summary>
    Private Sub tmrAutoRead_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrAutoRead.Tick
        Try
            If bolReadingModule Then Exit Sub
            'Auto Timer set to rerult Monitor
            bolReadingModule = True
            ReadMonitor()
            bolReadingModule = False
        Catch ex As Exception
            ShowTssl("Error! Sub tmrAutoRead_Tick : " & ex.Message)
            bolReadingModule = False
        End Try
    End Sub

    Private Sub tsmiAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiAbout.Click
        frmAbout1.ShowDialog()

    End Sub
#End Region

#Region "Schroll TimDisp"

    Private Sub tmrDispDelay_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrDispDelay.Tick
        intTmrDispDelayNow += 1
        ' The label and bar update only while the count is within the delay's whole seconds, so
        ' later ticks change nothing. Example: a 5000 ms delay shows 0 to 5.
        If intTmrDispDelayNow <= tmrDelayConnect.Interval / 1000 Then
            ToolStripStatusLabel3.Text = DataConfig.Model & " is Rebootting. Please Wait ."
            ProgressBar.Value = intTmrDispDelayNow
        End If
    End Sub

#End Region

#Region "Read / Write / Cancel of Module "
    'Read File 
    Private Sub btnRead_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbRead.Click, btnRead.Click, tsmiRead.Click
        ' Handles the Read button, tool strip button and menu item alike. The panel is unlocked in
        ' Finally, so an exception cannot leave it disabled.
        Cursor = Cursors.WaitCursor 'Mouse waiting
        PnlBase.Enabled = False     'Display form lock 
        Try
            If ReadModuleConfig() Then
                ShowTssl("Successfully. Load Config Module.")
                RefreshControl(True, True)
            Else
                RefreshControl(False, True)
                ShowTssl("Not Successfully. Load Config Module")
            End If
        Catch ex As Exception
            ShowTssl("Error! Func ReadModuleToolStripMenuItem_Click : " & ex.Message)
        Finally
            ' Runs after every read, whether it succeeded or not.
            RefreshDisplay(False)
            PnlBase.Enabled = True
            Cursor = Cursors.Default
        End Try

    End Sub
#End Region

End Class
