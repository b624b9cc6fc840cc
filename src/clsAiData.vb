' Describes one analog input channel: its sensor or signal type, engineering unit, input and
' scaled ranges, decimal places, terminating resistor and zero/span/bias trims, with a string
' formatter for each value. A shared table indexed by the type enum supplies each type's default
' unit, decimal places and input limits. Constructing any instance fills that table, and
' SetDefault copies the entry for the current type into the fields. The Type property converts
' between the stored enum and two other numbering schemes chosen by enmTypeMode, so callers set
' Type first and then call SetDefault to load matching defaults.
Option Explicit On
Option Strict On
Imports System
Imports Microsoft.VisualBasic
Imports System.Windows.Forms

Public Class clsAiData
    Protected m_Name As String = ""
    Protected m_Unit As String = ""
    Protected m_Type As enmAiType = enmAiType.NotUse    'Default setting is Not used
    Protected m_MaxIn As Single = 0
    Protected m_MinIn As Single = 0
    Protected m_Point As Byte = 0
    Protected m_MaxScal As Single = 0
    Protected m_MinScal As Single = 0
    Protected m_Rterminator As Single = 0
    Protected m_Value As Single = 0
    Protected m_Zero As Single = 0
    Protected m_Span As Single = 0
    Protected m_Bias As Single = 0
    Protected m_BasePoint As Byte = 0

    ''' <summary>
    ''' Built when the field initializers run, from the object's ToString and the main form's
    ''' program name; most error message boxes below use it as their caption.
    ''' </summary>
    Protected strErrTitle As String = "Error!  Obj " & Me.ToString & " - " & frmMain.ProgramName
    Protected Shared PercentRangeNudZeSpBi As Integer = 10
    ''' <summary>
    ''' Holds 23 entries, indexes 0 to 22, one per enmAiType value; it is shared, so every
    ''' constructor call rewrites the same table with the same values.
    ''' </summary>
    Public Shared SelectAiCmb(22) As stcAlgSelect
    ''' <summary>
    ''' Chooses which numbering the Type property reads and writes: Display and Module_ are
    ''' translated codes, while Direct is the enum value itself.
    ''' </summary>
    Public Enum enmTypeMode As Byte
        Display = 0
        Direct = 1
        Module_ = 2
    End Enum
    ''' <summary>
    ''' Values run from 0 to 22 without gaps. This lets them serve as indexes into SelectAiCmb and
    ''' lets Type use one contiguous range per sensor group.
    ''' </summary>
    Public Enum enmAiType As Byte
        NotUse = 0
        TC_Type_R = 1
        TC_Type_S = 2
        TC_Type_K = 3
        TC_Type_E = 4
        TC_Type_J = 5
        TC_Type_T = 6
        TC_Type_B = 7
        Copper10 = 8
        Platinum100 = 9
        Platinum1000 = 10
        Ohm0To600 = 11
        Ohm0To1200 = 12
        Ohm0To4000 = 13
        MilliVolt0To80 = 14
        MilliVolt0To150 = 15
        Volt0To1 = 16
        Volt0To5 = 17
        Volt0To15 = 18
        Volt0To30 = 19
        MilliAmp4To20 = 20
        MilliAmp0To20 = 21
        MilliAmp0To40 = 22
    End Enum
    ''' <summary>
    ''' One row of the type table: display name, type, unit, default decimal places, and the base
    ''' input maximum and minimum.
    ''' </summary>
    Public Structure stcAlgSelect
        Dim name As String
        Dim type As enmAiType
        Dim unit As String
        Dim point As Byte
        Dim max As Single
        Dim min As Single
    End Structure
    ''' <summary>
    ''' Fills the shared table one field at a time: names, then type equal to index, then units,
    ''' decimal places, maximums and minimums.
    ''' </summary>
    Public Sub New()
        Dim i As Integer
        With SelectAiCmb(0)
            .name = "Not Use"
        End With
        With SelectAiCmb(1)
            .name = "TC Type R"
        End With
        With SelectAiCmb(2)
            .name = "TC Type S"
        End With
        With SelectAiCmb(3)
            .name = "TC Type K"
        End With
        With SelectAiCmb(4)
            .name = "TC Type E"
        End With
        With SelectAiCmb(5)
            .name = "TC Type J"
        End With
        With SelectAiCmb(6)
            .name = "TC Type T"
        End With
        With SelectAiCmb(7)
            .name = "TC Type B"
        End With
        With SelectAiCmb(8)
            .name = "Cu 10"
        End With
        With SelectAiCmb(9)
            .name = "Pt 100"
        End With
        With SelectAiCmb(10)
            .name = "Pt 1000"
        End With
        With SelectAiCmb(11)
            .name = "0 - 600 Ohm"
        End With
        With SelectAiCmb(12)
            .name = "0 - 1.2K Ohm"
        End With
        With SelectAiCmb(13)
            .name = "0 - 4K Ohm"
        End With
        With SelectAiCmb(14)
            .name = "0 - 80mV"
        End With
        With SelectAiCmb(15)
            .name = "0 - 150mV"
        End With
        With SelectAiCmb(16)
            .name = "0 - 1V"
        End With
        With SelectAiCmb(17)
            .name = "0 - 5V"
        End With
        With SelectAiCmb(18)
            .name = "0 - 15V"
        End With
        With SelectAiCmb(19)
            .name = "0 - 30V"
        End With
        With SelectAiCmb(20)
            .name = "4 - 20mA"
        End With
        With SelectAiCmb(21)
            .name = "0 - 20mA"
        End With
        With SelectAiCmb(22)
            .name = "0 - 40mA"
        End With
        ' Each entry's type equals its index, so SelectAiCmb(m_Type) always finds the entry
        ' for the current type.
        For i = 0 To 22
            SelectAiCmb(i).type = CType(i, enmAiType)
        Next
        ' Thermocouple and RTD entries 1 to 10 read in C and resistance entries in Ohm, followed
        ' by the mV, V and mA groups.
        SelectAiCmb(0).unit = ""
        For i = 1 To 10
            SelectAiCmb(i).unit = "C"
        Next
        For i = 11 To 13
            SelectAiCmb(i).unit = "Ohm"
        Next
        SelectAiCmb(14).unit = "mV"
        SelectAiCmb(15).unit = "mV"
        For i = 16 To 19
            SelectAiCmb(i).unit = "V"
        Next
        For i = 20 To 22
            SelectAiCmb(i).unit = "mA"
        Next
        ' SetDefault copies these digits into BasePoint, so they set the decimals of MaxInStr,
        ' MinInStr, ZeroStr, SpanStr and BiasStr.
        For i = 0 To 2
            SelectAiCmb(i).point = 0
        Next
        For i = 3 To 6
            SelectAiCmb(i).point = 1
        Next
        SelectAiCmb(7).point = 0
        SelectAiCmb(8).point = 0
        For i = 9 To 10
            SelectAiCmb(i).point = 1
        Next
        SelectAiCmb(11).point = 2
        SelectAiCmb(12).point = 1
        SelectAiCmb(13).point = 1
        SelectAiCmb(14).point = 3
        SelectAiCmb(15).point = 2
        SelectAiCmb(16).point = 4
        SelectAiCmb(17).point = 3
        SelectAiCmb(18).point = 3
        SelectAiCmb(19).point = 2
        SelectAiCmb(20).point = 3
        SelectAiCmb(21).point = 3
        SelectAiCmb(22).point = 3
        ' Upper input limits in each entry's own unit; with the minimums below, entry 20 spans 4
        ' to 20 mA and entry 3 spans -250 to 1300 C.
        SelectAiCmb(0).max = 0.0
        SelectAiCmb(1).max = 1700.0
        SelectAiCmb(2).max = 1700.0
        SelectAiCmb(3).max = 1300.0
        SelectAiCmb(4).max = 1000.0
        SelectAiCmb(5).max = 700.0
        SelectAiCmb(6).max = 400.0
        SelectAiCmb(7).max = 1800.0
        SelectAiCmb(8).max = 150.0
        SelectAiCmb(9).max = 800.0
        SelectAiCmb(10).max = 800.0
        SelectAiCmb(11).max = 600.0
        SelectAiCmb(12).max = 1200.0
        SelectAiCmb(13).max = 4000.0
        SelectAiCmb(14).max = 80.0
        SelectAiCmb(15).max = 150.0
        SelectAiCmb(16).max = 1.0
        SelectAiCmb(17).max = 5.0
        SelectAiCmb(18).max = 15.0
        SelectAiCmb(19).max = 30.0
        SelectAiCmb(20).max = 20.0
        SelectAiCmb(21).max = 20.0
        SelectAiCmb(22).max = 40.0
        ' Lower input limits; only entries 3, 5, 6, 9, 10 and 20 are not 0.
        SelectAiCmb(0).min = 0.0
        SelectAiCmb(1).min = 0.0
        SelectAiCmb(2).min = 0.0
        SelectAiCmb(3).min = -250.0
        SelectAiCmb(4).min = 0.0
        SelectAiCmb(5).min = -200.0
        SelectAiCmb(6).min = -250.0
        SelectAiCmb(7).min = 0.0
        SelectAiCmb(8).min = 0.0
        SelectAiCmb(9).min = -200.0
        SelectAiCmb(10).min = -200.0
        SelectAiCmb(11).min = 0.0
        SelectAiCmb(12).min = 0.0
        SelectAiCmb(13).min = 0.0
        SelectAiCmb(14).min = 0.0
        SelectAiCmb(15).min = 0.0
        SelectAiCmb(16).min = 0.0
        SelectAiCmb(17).min = 0.0
        SelectAiCmb(18).min = 0.0
        SelectAiCmb(19).min = 0.0
        SelectAiCmb(20).min = 4.0
        SelectAiCmb(21).min = 0.0
        SelectAiCmb(22).min = 0.0
    End Sub
    ''' <summary>
    ''' Gives callers outside the class read access to BasePoint, whose property is Protected.
    ''' </summary>
    Public Function BasePointRdOnly() As Byte
        Return m_BasePoint
    End Function
    ''' <summary>
    ''' Reads the table entry for the current type, so the value follows Type at once. MinIn, by
    ''' contrast, changes only through its setter or SetDefault.
    ''' </summary>
    Public ReadOnly Property BaseMinIn() As Single
        Get
            Return SelectAiCmb(Me.m_Type).min
        End Get
    End Property
    Public ReadOnly Property BaseMaxIn() As Single
        Get
            Return SelectAiCmb(Me.m_Type).max
        End Get
    End Property
    ''' <summary>
    ''' Zero, Span and Bias are stored unchecked; they take effect only through MinInReal, MaxInReal
    ''' and their string forms.
    ''' </summary>
    Public Property Zero() As Single
        Get
            Return Me.m_Zero
        End Get
        Set(ByVal value As Single)
            Me.m_Zero = value
        End Set
    End Property
    Public Property Span() As Single
        Get
            Return Me.m_Span
        End Get
        Set(ByVal value As Single)
            Me.m_Span = value
        End Set
    End Property
    Public Property Bias() As Single
        Get
            Return Me.m_Bias
        End Get
        Set(ByVal value As Single)
            Me.m_Bias = value
        End Set
    End Property
    ''' <summary>
    ''' Uses FormatNumber with BasePoint decimals and digit grouping off; Span 1234.5 with BasePoint
    ''' 1 gives "1234.5" with no thousands separator.
    ''' </summary>
    Public Function SpanStr() As String
        Return FormatNumber(Me.m_Span, Me.BasePoint, TriState.UseDefault, TriState.UseDefault, TriState.False)
    End Function
    Public Function BiasStr() As String
        Return FormatNumber(Me.m_Bias, Me.BasePoint, TriState.UseDefault, TriState.UseDefault, TriState.False)
    End Function
    Public Function ZeroStr() As String
        Return FormatNumber(Me.m_Zero, Me.BasePoint, TriState.UseDefault, TriState.UseDefault, TriState.False)
    End Function
    Public Property Name() As String
        Get
            Return Me.m_Name
        End Get
        Set(ByVal Value As String)
            ' Keeps at most the first 12 characters; a 15-character name is cut to its first 12.
            If (Value.Length > 12) Then
                Me.m_Name = Value.Substring(0, 12)
            Else
                Me.m_Name = Value
            End If
        End Set
    End Property
    Public Property Unit() As String
        Get
            Return Me.m_Unit
        End Get
        Set(ByVal Value As String)
            ' Cuts the unit like Name does, but at 10 characters.
            If (Value.Length > 10) Then
                Me.m_Unit = Value.Substring(0, 10)
            Else
                Me.m_Unit = Value
            End If
        End Set
    End Property
    Public Overridable Property Point() As Byte
        Get
            Return Me.m_Point
        End Get
        Set(ByVal Value As Byte)
            ' Accepts 0 to 4 decimal places. A larger value only shows a message and leaves
            ' m_Point unchanged; no exception is raised.
            If (Value >= 0 AndAlso _
                Value <= 4) Then
                Me.m_Point = Value
            Else
                MessageBox.Show("Error! Property Point : Value Out Of Range = " & Value.ToString, "Error!  Obj Ai - " & frmMain.ProgramName, MessageBoxButtons.OK)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Applies the same 0 to 4 rule as Point, but to the decimals of base-input values. SetDefault
    ''' assigns it from the table, whose values all lie between 0 and 4.
    ''' </summary>
    Protected Overridable Property BasePoint() As Byte
        Get
            Return Me.m_BasePoint
        End Get
        Set(ByVal Value As Byte)
            If (Value >= 0 AndAlso _
                Value <= 4) Then
                Me.m_BasePoint = Value
            Else
                MessageBox.Show("Error! Property m_BasePoint : Value Out Of Range = " & Value.ToString, strErrTitle, MessageBoxButtons.OK)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Mode picks the numbering of the byte being read or written. An unrecognised mode or code
    ''' shows a message box; the setter then leaves m_Type unchanged, and the getter ends without
    ''' Return and so yields 0, the default for Byte.
    ''' </summary>
    Public Overridable Property Type(ByVal Mode As enmTypeMode) As Byte
        Get
            ' Display codes shift each group up by one more than the group before it, leaving gaps
            ' between groups: Copper10 (8) reads as 10 and MilliAmp4To20 (20) reads as 25.
            If (Mode = enmTypeMode.Display) Then
                Select Case (Me.m_Type)
                    Case enmAiType.NotUse
                        Return CByte(Me.m_Type)
                    Case enmAiType.TC_Type_R To enmAiType.TC_Type_B
                        Return CByte(Me.m_Type + 1)
                    Case enmAiType.Copper10 To enmAiType.Platinum1000
                        Return CByte(Me.m_Type + 2)
                    Case enmAiType.Ohm0To600 To enmAiType.Ohm0To4000
                        Return CByte(Me.m_Type + 3)
                    Case enmAiType.MilliVolt0To80 To enmAiType.Volt0To30
                        Return CByte(Me.m_Type + 4)
                    Case enmAiType.MilliAmp4To20 To enmAiType.MilliAmp0To40
                        Return CByte(Me.m_Type + 5)
                    Case Else
                        MessageBox.Show("Error! Property Ai.Type : Get value (ModuleDisplay) Out Of Range.", _
                                        strErrTitle, MessageBoxButtons.OK)
                End Select
            ElseIf (Mode = enmTypeMode.Direct) Then
                If ((CByte(Me.m_Type) >= 0) And _
                    (CByte(Me.m_Type) <= 22)) Then
                    Return CByte(Me.m_Type)
                Else
                    MessageBox.Show("Error! Property Ai.Type : Get value (DirectMode) Out Of Range.", strErrTitle, MessageBoxButtons.OK)
                End If
            ElseIf (Mode = enmTypeMode.Module_) Then
                ' Module codes place each group at its own base: thermocouples keep 0 to 7, RTDs
                ' start at 20, resistance at 30, millivolt and volt ranges at 40, and current
                ' ranges at 60. For example, Platinum100 (9) reads as 21.
                Select Case (Me.m_Type)
                    Case enmAiType.NotUse, enmAiType.TC_Type_R _
                          To enmAiType.TC_Type_B
                        Return CByte(Me.m_Type)
                    Case enmAiType.Copper10 To enmAiType.Platinum1000
                        Return CByte(Me.m_Type + 12)
                    Case enmAiType.Ohm0To600 To enmAiType.Ohm0To4000
                        Return CByte(Me.m_Type + 19)
                    Case enmAiType.MilliVolt0To80 To enmAiType.Volt0To30
                        Return CByte(Me.m_Type + 26)
                    Case enmAiType.MilliAmp4To20 To enmAiType.MilliAmp0To40
                        Return CByte(Me.m_Type + 40)
                    Case Else
                        MessageBox.Show("Error! Property Ai.Type : Get value (ModuleMode) Out Of Range.", _
                                        strErrTitle, MessageBoxButtons.OK)
                End Select
            Else
                MessageBox.Show("Error! Property Ai.Type : Get Mode Parameter Incorrect.", strErrTitle, MessageBoxButtons.OK)
            End If
        End Get
        Set(ByVal Value As Byte)
            ' Reverses the Display offsets group by group; code 10 minus 2 gives 8, Copper10, and
            ' code 25 minus 5 gives 20, MilliAmp4To20.
            If (Mode = enmTypeMode.Display) Then
                Select Case (Value)
                    Case 0, 1
                        Me.m_Type = CType(Value, enmAiType)
                    Case 2 To 9
                        Me.m_Type = CType(Value - 1, enmAiType)
                    Case 10 To 13
                        Me.m_Type = CType(Value - 2, enmAiType)
                    Case 14 To 17
                        Me.m_Type = CType(Value - 3, enmAiType)
                    Case 18 To 24
                        Me.m_Type = CType(Value - 4, enmAiType)
                    Case 25 To 27
                        Me.m_Type = CType(Value - 5, enmAiType)
                    Case Else
                        MessageBox.Show("Error! Property Ai.Type : Set value (DisplayMode) Out Of Range = " & _
                                        Value.ToString, strErrTitle, MessageBoxButtons.OK)
                End Select
            ElseIf (Mode = enmTypeMode.Direct) Then
                ' Accepts 0 to 22, the full enum range, without translation.
                If ((Value >= 0) And _
                    (Value <= 22)) Then
                    Me.m_Type = CType(Value, enmAiType)
                Else
                    MessageBox.Show("Error! Property Ai.Type : Set value (DirectMode) Out Of Range = " & Value.ToString, strErrTitle, MessageBoxButtons.OK)
                End If
            ElseIf (Mode = enmTypeMode.Module_) Then
                ' Reverses the Module_ getter and accepts only the listed ranges; 41 minus 26
                ' gives 15, MilliVolt0To150, which reads back as 41. Codes in the gaps, such as 10
                ' or 50, are refused with a message.
                Select Case (Value)
                    Case 0 To 7
                        Me.m_Type = CType(Value, enmAiType)
                    Case 20 To 22
                        Me.m_Type = CType(Value - 12, enmAiType)
                    Case 30 To 32
                        Me.m_Type = CType(Value - 19, enmAiType)
                    Case 40 To 45
                        Me.m_Type = CType(Value - 26, enmAiType)
                    Case 60 To 62
                        Me.m_Type = CType(Value - 40, enmAiType)
                    Case Else
                        MessageBox.Show("Error! Property Ai.Type : Set value (ModuleMode) Out Of Range = " & _
                                        Value.ToString, strErrTitle, MessageBoxButtons.OK)
                End Select
            Else
                MessageBox.Show("Error! Property Ai.Type : Set Mode Parameter Incorrect.", strErrTitle, MessageBoxButtons.OK)
            End If
        End Set
    End Property
    Public Overridable Property MaxIn() As Single
        Get
            Return Me.m_MaxIn
        End Get
        Set(ByVal Value As Single)
            Me.m_MaxIn = Value
        End Set
    End Property
    Public Overridable Property MinIn() As Single
        Get
            Return Me.m_MinIn
        End Get
        Set(ByVal Value As Single)
            Me.m_MinIn = Value
        End Set
    End Property
    Public Overridable Property MaxScal() As Single
        Get
            Return Me.m_MaxScal
        End Get
        Set(ByVal value As Single)
            Me.m_MaxScal = value
        End Set
    End Property
    Public Overridable Property MinScal() As Single
        Get
            Return Me.m_MinScal
        End Get
        Set(ByVal value As Single)
            Me.m_MinScal = value
        End Set
    End Property
    Public Property Rterminator() As Single
        Get
            Return Me.m_Rterminator
        End Get
        Set(ByVal Value As Single)
            Me.m_Rterminator = Value
        End Set
    End Property
    Public Property Value() As Single
        Get
            Return Me.m_Value
        End Get
        Set(ByVal Value As Single)
            Me.m_Value = Value
        End Set
    End Property
    ''' <summary>
    ''' The process value and the scaled limits use Point decimals, not BasePoint.
    ''' </summary>
    Public Function ValueStr() As String
        Return FormatNumber(Me.m_Value, Me.m_Point, TriState.UseDefault, TriState.UseDefault, TriState.False)
    End Function
    ''' <summary>
    ''' Raw input limits use BasePoint, the decimals taken from the type table.
    ''' </summary>
    Public Function MaxInStr() As String
        Return FormatNumber(Me.m_MaxIn, Me.m_BasePoint, TriState.UseDefault, TriState.UseDefault, TriState.False)
    End Function
    Public Function MinInStr() As String
        Return FormatNumber(Me.m_MinIn, Me.m_BasePoint, TriState.UseDefault, TriState.UseDefault, TriState.False)
    End Function
    Public Function MaxScalStr() As String
        Return FormatNumber(Me.m_MaxScal, Me.m_Point, TriState.UseDefault, TriState.UseDefault, TriState.False)
    End Function
    Public Function MinScalStr() As String
        Return FormatNumber(Me.m_MinScal, Me.m_Point, TriState.UseDefault, TriState.UseDefault, TriState.False)
    End Function
    ''' <summary>
    ''' Always shows the resistor value with two decimals, whatever Point or BasePoint hold.
    ''' </summary>
    Public Function RterStr() As String
        Return FormatNumber(Me.m_Rterminator, 2, TriState.UseDefault, TriState.UseDefault, TriState.False)
    End Function
    ''' <summary>
    ''' Gives the top of the input range after trimming, with Span and Bias added to MaxIn; MaxIn
    ''' 20, Span 0.2 and Bias -0.1 give 20.1.
    ''' </summary>
    Protected ReadOnly Property MaxInReal() As Single
        Get
            Return Me.m_Span + Me.m_Bias + Me.m_MaxIn
        End Get
    End Property
    ''' <summary>
    ''' Gives the bottom of the range after trimming, using Zero in place of Span; MinIn 4, Zero 0.1
    ''' and Bias -0.1 give 4.0. Bias therefore moves both ends, while Zero and Span each move one
    ''' end.
    ''' </summary>
    Protected ReadOnly Property MinInReal() As Single
        Get
            Return Me.m_Zero + Me.m_Bias + Me.m_MinIn
        End Get
    End Property
    ''' <summary>
    ''' Turns the enum name into text by replacing underscores with spaces and q with a hyphen, then
    ''' trimming leading spaces; TC_Type_K becomes "TC Type K". Unlike the table names, Copper10
    ''' stays "Copper10".
    ''' </summary>
    Public Function TypeStr() As String
        Return CType(Me.Type(enmTypeMode.Direct), enmAiType).ToString.Replace("_"c, " "c).Replace("q"c, "-"c).TrimStart
    End Function
    ''' <summary>
    ''' Reads the entry for the current m_Type, so Type must be set first. Point is fixed at 1 for
    ''' every type, while BasePoint, the input limits and the scaled limits come from the table. For
    ''' MilliAmp4To20 this gives unit mA, BasePoint 3, inputs and scale both 4 to 20, and a 250
    ''' resistor value.
    ''' </summary>
    Public Overridable Sub SetDefault()
        Me.m_Unit = SelectAiCmb(Me.m_Type).unit
        Me.Point = 1
        Me.BasePoint = SelectAiCmb(Me.m_Type).point
        Me.m_MaxIn = SelectAiCmb(Me.m_Type).max
        Me.m_MinIn = SelectAiCmb(Me.m_Type).min
        Me.MaxScal = SelectAiCmb(Me.m_Type).max
        Me.MinScal = SelectAiCmb(Me.m_Type).min
        ' Only the three current types get a terminating resistor value; every other type gets 0.
        If (Me.m_Type >= enmAiType.MilliAmp4To20 And _
            Me.m_Type <= enmAiType.MilliAmp0To40) Then
            Me.m_Rterminator = 250.0F
        Else
            Me.m_Rterminator = 0.0F
        End If
        ' Clears the trims, so MinInReal and MaxInReal equal MinIn and MaxIn right after the
        ' defaults load.
        Me.m_Zero = 0.0
        Me.m_Span = 0.0
        Me.m_Bias = 0.0
    End Sub
End Class
