''' <summary>
''' Holds one analog input channel's settings, inherited from clsAiData, and binds them to numeric
''' up-down controls: a point control passed in through DefineNud, and the zero, span and bias
''' controls of its own calibration form. Setting Type in any of its three numbering schemes resets
''' the channel from the SelectAiCmb table, and changing MaxIn or MinIn clears the calibration
''' offsets and re-bounds their controls. WrBeforeCal packs the settings into one hex write at
''' StartAddress + 22, and IsSameAi reads the block back from StartAddress and compares it field by
''' field. While code changes a control, its Tag is set to "Edit", and it is set back to "EndEdit"
''' afterward.
''' </summary>
Public Class AnalogInput
    Inherits clsAiData
    Protected nudPoint As NumericUpDown
    Protected nudZero, nudSpan, nudBias As NumericUpDown
    Protected m_RangeNudZeSpBi As Single
    Public CalibrationForm As New frmAiCalibrate
    Private m_StartAddress As UInt16 = 512
    ''' <summary>
    ''' Decimal count saved by UpdatePointOld, so ValueOldPointStr keeps formatting with the earlier
    ''' setting after Point changes.
    ''' </summary>
    Private m_pointOld As Byte = 0

    Public Const StartAddressValue As String = "0F00"

    Public ReadOnly Property ValueOldPointStr() As String
        Get
            ' The sentinels ±9999900 become "OVR" and "UDR". Any other value is rounded to
            ' m_pointOld decimals with no digit grouping, so 1234.56 with an old point of 1 gives
            ' "1234.6".
            If m_Value = 9999900 Then Return "OVR"
            If m_Value = -9999900 Then Return "UDR"
            Return FormatNumber(m_Value, m_pointOld, TriState.UseDefault, TriState.UseDefault, TriState.False)
        End Get
    End Property

    Public ReadOnly Property OldPoint() As Byte
        Get
            Return m_pointOld
        End Get
    End Property

    Public Sub UpdatePointOld()
        m_pointOld = Me.Point
    End Sub

    Public Property StartAddress() As UInt16
        Get
            Return m_StartAddress
        End Get
        Set(ByVal value As UInt16)
            m_StartAddress = value
        End Set
    End Property

    Public ReadOnly Property StartAddressStr() As String
        Get
            ' Always four hex digits, so the default 512 gives "0200".
            Return UInt16ToHex(m_StartAddress, 4)
        End Get
    End Property

    ''' <summary>
    ''' Must run before RefreshNudPoint or RefreshAllNud, because until then nudPoint is Nothing.
    ''' </summary>
    Public Sub DefineNud(ByRef nudAiPoint As NumericUpDown)
        Me.nudPoint = nudAiPoint
        Me.nudPoint.Tag = "EndEdit"
    End Sub

    Public Sub New()
        With CalibrationForm
            ' These controls belong to the CalibrationForm created by the field initializer, so
            ' they exist from construction, and every later method can use them without a null
            ' check.
            nudZero = .nudZero : nudSpan = .nudSpan : nudBias = .nudBias
        End With

        Me.nudZero.Tag = "EndEdit"
        Me.nudSpan.Tag = "EndEdit"
        Me.nudBias.Tag = "EndEdit"

        CalibrationForm.Text = "Calibration Analog Input - " & frmMain.ProgramName
    End Sub

    Public Overrides Property MaxIn() As Single
        Get
            Return m_MaxIn
        End Get
        Set(ByVal value As Single)
            ' The zero, span and bias limits come from the input range, so the offsets are
            ' cleared, the limits are recomputed, and only then are the zeros pushed to the
            ' controls, which keeps each value inside its new bounds.
            m_MaxIn = value
            m_Zero = 0 : m_Span = 0 : m_Bias = 0
            UpdateRangeNudZeSpBi()
            RefreshNudZeSpBi()
        End Set
    End Property

    Public Overrides Property MinIn() As Single
        Get
            Return m_MinIn
        End Get
        Set(ByVal value As Single)
            m_MinIn = value
            m_Zero = 0 : m_Span = 0 : m_Bias = 0
            UpdateRangeNudZeSpBi()
            RefreshNudZeSpBi()
        End Set
    End Property

    Public Overrides Property Point() As Byte
        Get
            Return m_Point
        End Get
        Set(ByVal value As Byte)
            ' Only 0 to 4 is accepted. Any other value shows a message and leaves m_Point
            ' unchanged.
            If value >= 0 And value <= 4 Then m_Point = value _
            Else MessageBox.Show("Error! Property Point : Value Out Of Range = " & value.ToString, "Error!  Obj Ai - " & frmMain.ProgramName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Set
    End Property

    Protected Overrides Property BasePoint() As Byte
        Get
            Return m_BasePoint
        End Get
        Set(ByVal value As Byte)
            If value >= 0 And value <= 4 Then
                m_BasePoint = value
                ' The decimal places and the step follow the base precision, so a base point of 2
                ' gives two decimals and an increment of 0.01.
                nudZero.DecimalPlaces = m_BasePoint
                nudSpan.DecimalPlaces = m_BasePoint
                nudBias.DecimalPlaces = m_BasePoint
                nudZero.Increment = 1 / 10 ^ m_BasePoint
                nudSpan.Increment = 1 / 10 ^ m_BasePoint
                nudBias.Increment = 1 / 10 ^ m_BasePoint
            Else : MessageBox.Show("Error! Property m_BasePoint : Value Out Of Range = " & value.ToString, strErrTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Set
    End Property

    Default Public Overrides Property Type(ByVal Mode As enmTypeMode) As Byte
        Get
            ' Display codes shift each sensor group up by 1 to 5 to leave gaps between groups. If
            ' m_Type fits no group, a message is shown and the getter returns the Byte default 0.
            If Mode = enmTypeMode.Display Then
                Select Case m_Type
                    Case enmAiType.NotUse : Return m_Type
                    Case enmAiType.TC_Type_R To enmAiType.TC_Type_B : Return m_Type + 1
                    Case enmAiType.Copper10 To enmAiType.Platinum1000 : Return m_Type + 2
                    Case enmAiType.Ohm0To600 To enmAiType.Ohm0To4000 : Return m_Type + 3
                    Case enmAiType.MilliVolt0To80 To enmAiType.Volt0To30 : Return m_Type + 4
                    Case enmAiType.MilliAmp4To20 To enmAiType.MilliAmp0To40 : Return m_Type + 5
                    Case Else : MessageBox.Show("Error! Property Ai.Type : Get value (ModuleDisplay) Out Of Range.", strErrTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Select
            ElseIf Mode = enmTypeMode.Direct Then
                If CByte(m_Type) >= 0 And CByte(m_Type) <= 22 Then
                    Return m_Type
                Else : MessageBox.Show("Error! Property Ai.Type : Get value (DirectMode) Out Of Range.", strErrTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            ElseIf Mode = enmTypeMode.Module_ Then
                ' Module codes place the groups at 0–7, 20–22, 30–32, 40–45 and 60–62. For
                ' example, internal 8 reads back as 8 + 12 = 20, and the setter maps 20 back to 20
                ' − 12 = 8.
                Select Case m_Type
                    Case enmAiType.NotUse : Return m_Type
                    Case enmAiType.TC_Type_R To enmAiType.TC_Type_B : Return m_Type
                    Case enmAiType.Copper10 To enmAiType.Platinum1000 : Return m_Type + 12
                    Case enmAiType.Ohm0To600 To enmAiType.Ohm0To4000 : Return m_Type + 19
                    Case enmAiType.MilliVolt0To80 To enmAiType.Volt0To30 : Return m_Type + 26
                    Case enmAiType.MilliAmp4To20 To enmAiType.MilliAmp0To40 : Return m_Type + 40
                    Case Else : MessageBox.Show("Error! Property Ai.Type : Get value (ModuleMode) Out Of Range.", strErrTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Select
            Else : MessageBox.Show("Error! Property Ai.Type : Get Mode Parameter Incorrect.", strErrTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Get
        Set(ByVal value As Byte)
            ' Every rejected value or mode leaves through Exit Property, so m_Type and the
            ' defaults stay as they were.
            If Mode = enmTypeMode.Display Then
                Select Case value
                    Case 0, 1 : m_Type = value
                    Case 2 To 9 : m_Type = value - 1
                    Case 10 To 13 : m_Type = value - 2
                    Case 14 To 17 : m_Type = value - 3
                    Case 18 To 24 : m_Type = value - 4
                    Case 25 To 27 : m_Type = value - 5
                    Case Else : MessageBox.Show("Error! Property Ai.Type : Set value (DisplayMode) Out Of Range = " & value.ToString, strErrTitle, MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Property
                End Select
            ElseIf Mode = enmTypeMode.Direct Then
                If value >= 0 And value <= 22 Then m_Type = value Else MessageBox.Show("Error! Property Ai.Type : Set value (DirectMode) Out Of Range = " & value.ToString, strErrTitle, MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Property
            ElseIf Mode = enmTypeMode.Module_ Then
                Select Case value
                    Case 0 To 7 : m_Type = value
                    Case 20 To 22 : m_Type = value - 12
                    Case 30 To 32 : m_Type = value - 19
                    Case 40 To 45 : m_Type = value - 26
                    Case 60 To 62 : m_Type = value - 40
                    Case Else : MessageBox.Show("Error! Property Ai.Type : Set value (ModuleMode) Out Of Range = " & value.ToString, strErrTitle, MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Property
                End Select
            Else : MessageBox.Show("Error! Property Ai.Type : Set Mode Parameter Incorrect.", strErrTitle, MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Property
            End If
            ' Any accepted type, in any mode, reloads unit, points, ranges and terminator, and
            ' clears the calibration offsets.
            SetDefault()
        End Set
    End Property

    Public Overrides Property MaxScal() As Single
        Get
            Return Me.m_MaxScal
        End Get
        Set(ByVal value As Single)
            Me.m_MaxScal = value
        End Set
    End Property

    Public Overrides Property MinScal() As Single
        Get
            Return Me.m_MinScal
        End Get
        Set(ByVal value As Single)
            Me.m_MinScal = value
        End Set
    End Property

    Protected Sub UpdateRangeNudZeSpBi()
        ' NumericUpDown clamps Value when its bounds change, so the controls are tagged "Edit"
        ' while the new limits are applied.
        Me.nudZero.Tag = "Edit"
        Me.nudSpan.Tag = "Edit"
        Me.nudBias.Tag = "Edit"

        ' The limits are the input span divided by PercentRangeNudZeSpBi. With a divisor of 10, an
        ' input of 0 to 1000 gives ±100 for each control.
        m_RangeNudZeSpBi = Math.Abs((MaxIn - MinIn) / clsAiData.PercentRangeNudZeSpBi)

        Me.nudZero.Maximum = m_RangeNudZeSpBi : Me.nudZero.Minimum = -m_RangeNudZeSpBi
        Me.nudSpan.Maximum = m_RangeNudZeSpBi : Me.nudSpan.Minimum = -m_RangeNudZeSpBi
        Me.nudBias.Maximum = m_RangeNudZeSpBi : Me.nudBias.Minimum = -m_RangeNudZeSpBi

        Me.nudZero.Tag = "EndEdit"
        Me.nudSpan.Tag = "EndEdit"
        Me.nudBias.Tag = "EndEdit"
    End Sub

    Public Sub RefreshNudPoint()
        nudPoint.Tag = "Edit"
        ' Assigning a value outside the control's Minimum or Maximum throws. The message reports
        ' this, and Finally restores the tag on both paths.
        Try : nudPoint.Value = m_Point
        Catch ex As Exception : MessageBox.Show("Error! Sub RefreshNudPoint : Set value Out Of Range.", strErrTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally : nudPoint.Tag = "EndEdit"
        End Try
    End Sub

    Public Sub RefreshNudZero()
        nudZero.Tag = "Edit"
        ' m_Zero must already lie within ±m_RangeNudZeSpBi, or the catch shows the error instead.
        Try : nudZero.Value = m_Zero
        Catch ex As Exception : MessageBox.Show("Error! Sub RefreshNudZero : Set value Out Of Range.", strErrTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally : nudZero.Tag = "EndEdit"
        End Try
    End Sub

    Public Sub RefreshNudSpan()
        nudSpan.Tag = "Edit"
        Try : nudSpan.Value = m_Span
        Catch ex As Exception : MessageBox.Show("Error! Sub RefreshNudSpan : Set value Out Of Range.", strErrTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally : nudSpan.Tag = "EndEdit"
        End Try
    End Sub

    Public Sub RefreshNudBias()
        nudBias.Tag = "Edit"
        Try : nudBias.Value = m_Bias
        Catch ex As Exception : MessageBox.Show("Error! Sub RefreshNudBias : Set value Out Of Range.", strErrTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally : nudBias.Tag = "EndEdit"
        End Try
    End Sub

    ''' <summary>
    ''' Covers the point control as well, so DefineNud must have been called first.
    ''' </summary>
    Public Sub RefreshAllNud()
        RefreshNudPoint()
        RefreshNudZeSpBi()
    End Sub

    Public Sub RefreshNudZeSpBi()
        RefreshNudZero()
        RefreshNudSpan()
        RefreshNudBias()
    End Sub

    Public Function AddressWrSpan() As String
        ' Span, zero and bias sit at offsets 44, 48 and 52, the same offsets IsSameAi decodes.
        ' From 512 the span address is 556, giving "022C". A start above 65491 makes CUShort throw
        ' an OverflowException.
        Return UInt16ToHex(CUShort(m_StartAddress + 44), 4)
    End Function

    Public Function AddressWrZero() As String
        Return UInt16ToHex(CUShort(m_StartAddress + 48), 4)
    End Function

    Public Function AddressWrBias() As String
        Return UInt16ToHex(CUShort(m_StartAddress + 52), 4)
    End Function

    Public Overrides Sub SetDefault()
        ' Milliamp types get a 250 terminating resistance, and every other type gets 0.
        If m_Type >= enmAiType.MilliAmp4To20 And m_Type <= enmAiType.MilliAmp0To40 Then
            m_Rterminator = 250
        Else
            m_Rterminator = 0
        End If
        m_Unit = SelectAiCmb(m_Type).unit
        ' IIf evaluates both branches, so SelectAiCmb is called even for NotUse, whose point is
        ' then forced to 0.
        Me.Point = IIf(m_Type = enmAiType.NotUse, 0, SelectAiCmb(m_Type).point)
        Me.BasePoint = SelectAiCmb(m_Type).point
        ' The fields are written directly rather than through MaxIn and MinIn, so no controls are
        ' refreshed here. Callers that show the form need RefreshNudZeSpBi or RefreshAllNud
        ' afterward.
        Me.m_MaxIn = SelectAiCmb(m_Type).max
        Me.m_MinIn = SelectAiCmb(m_Type).min
        Me.MaxScal = SelectAiCmb(m_Type).max
        Me.MinScal = SelectAiCmb(m_Type).min
        UpdateRangeNudZeSpBi()
        m_Zero = 0 : m_Span = 0 : m_Bias = 0
    End Sub

    ''' <summary>
    ''' The parameter shadows the StartAddress property, so the write goes to whatever address the
    ''' caller passes in.
    ''' </summary>
    Public Function WrBeforeCal(ByVal StartAddress As UInt16) As Boolean
        Try
            Dim strCommand As String
            Dim strData As String
            ' The payload is 1 point byte, 1 module type byte and eight 4-byte singles, which
            ' makes 34 bytes, the "0022" count. Its order fixes the device offsets 22, 23, 24, 28,
            ' 32, 36, 40, 44, 48 and 52 from the passed address.
            strCommand = BytToHex(Me.Point)
            strCommand &= BytToHex(Me.Type(enmTypeMode.Module_))
            strCommand &= SngToHex(Me.MaxIn)
            strCommand &= SngToHex(Me.MinIn)
            strCommand &= SngToHex(Me.MaxScal)
            strCommand &= SngToHex(Me.MinScal)
            strCommand &= SngToHex(Me.Rterminator)
            strCommand &= SngToHex(Me.Span)
            strCommand &= SngToHex(Me.Zero)
            strCommand &= SngToHex(Me.Bias)

            ' Any thrown exception also yields False, so the caller sees only success or failure.
            strData = frmMain.CropSendCommand("W", UInt16ToHex(CUShort(StartAddress + 22), 4) & "0022" & strCommand, 255)
            If strData = "Fail" Then Return False
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    Public Function IsSameAi(ByVal chkOnlySpZeBi As Boolean) As Boolean
        Dim AiStr As String
        ' Reads 0x38 (56) units from the channel's own StartAddress. An empty reply is treated as
        ' a mismatch.
        AiStr = frmMain.SendCommand("R", StartAddressStr & "0038", -1, -1)
        If AiStr = "" Then Return False

        ' These offsets mirror the layout written by WrBeforeCal, with the point at 22 and the
        ' module type code at 23.
        Dim tmpModuleMode As Byte = HexSubInt(AiStr, 23, 1)
        Dim tmpPoint As Byte = HexSubInt(AiStr, 22, 1)
        Dim tmpMaxIn As Single = HexSubSng(AiStr, 24, 4)
        Dim tmpMinIn As Single = HexSubSng(AiStr, 28, 4)
        Dim tmpMaxScal As Single = HexSubSng(AiStr, 32, 4)
        Dim tmpMinScal As Single = HexSubSng(AiStr, 36, 4)
        Dim tmpSpan As Single = HexSubSng(AiStr, 44, 4)
        Dim tmpZero As Single = HexSubSng(AiStr, 48, 4)
        Dim tmpBias As Single = HexSubSng(AiStr, 52, 4)
        Dim tmpRterminator As Single = HexSubSng(AiStr, 40, 4)

        With Me
            ' With chkOnlySpZeBi set, only the three calibration offsets decide the result, so a
            ' type or range mismatch is ignored.
            If chkOnlySpZeBi Then
                If tmpSpan = .Span AndAlso _
                    tmpZero = .Zero AndAlso _
                    tmpBias = .Bias Then Return True _
                Else : Return False
            End If

            ' The type is compared in module numbering, because that is the code the device
            ' stores. The singles are compared for exact equality.
            If tmpModuleMode = .Type(clsAiData.enmTypeMode.Module_) AndAlso _
            tmpPoint = .Point AndAlso _
            tmpMaxIn = .MaxIn AndAlso _
            tmpMinIn = .MinIn AndAlso _
            tmpMaxScal = .MaxScal AndAlso _
            tmpMinScal = .MinScal AndAlso _
            tmpSpan = .Span AndAlso _
            tmpZero = .Zero AndAlso _
            tmpBias = .Bias AndAlso _
            tmpRterminator = .Rterminator Then Return True
            Return False
        End With
    End Function

End Class
