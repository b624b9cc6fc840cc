Namespace utils
    ''' <summary>
    ''' Conversions between values and the hex text of the module's frames, and the checksum those
    ''' frames carry. Numbers are most significant byte first.
    ''' </summary>
    Public Module clsFunc

        Function CheckSum(ByVal strInput As String) As String
            Dim Sum As Integer
            Dim SumNot As Integer
            Dim SumNot2 As String
            Dim intSumNot As Integer
            Dim i As Integer
            Sum = 0
            ' An odd-length input gets a leading zero so that every pair is a full hex byte. "102" is
            ' summed as 01 and 02. Any non-hex character makes Convert.ToInt32 throw.
            If (strInput.Length Mod 2) = 1 Then
                strInput = "0" & strInput
            End If
            Dim cntReq As Integer

            cntReq = strInput.Length / 2
            For i = 1 To cntReq
                intSumNot = Convert.ToInt32(strInput.Substring((i - 1) * 2, 2), 16)
                Sum = intSumNot + Sum
            Next
            ' Negating the byte sum in two's complement and keeping the low 8 bits gives a checksum
            ' that brings the sum of all bytes plus checksum to zero modulo 256. For "0102" the sum is
            ' 3, the negation is -3, whose low byte is 11111101, returned as "FD".
            SumNot = (Not Sum) + 1
            ' A negative Int32 prints as 32 binary digits, so the last 8 are its low byte. A zero sum
            ' prints as "0", and the padding keeps the Substring at 8 digits. An empty input therefore
            ' yields "00".
            SumNot2 = Convert.ToString(SumNot, 2).PadLeft(8, "0"c)
            intSumNot = Convert.ToByte(SumNot2.Substring(SumNot2.Length - 8), 2)
            Return Hex(intSumNot).PadLeft(2, "0"c)
        End Function

        ''' <summary>
        ''' True when the last two characters are the checksum of the text before them.
        ''' </summary>
        Function TestCheckSum(ByVal strInput As String) As Boolean
            If strInput.Length < 2 Then Return False
            Return CheckSum(strInput.Substring(0, strInput.Length - 2)) = strInput.Substring(strInput.Length - 2).ToUpper
        End Function

        Function BytToHex(ByVal Value As Byte) As String
            Return Hex(Value).PadLeft(2, "0"c)
        End Function

        Function UInt16ToHex(ByVal Value As UInt16, ByVal Digits As Integer) As String
            Return Hex(Value).PadLeft(Digits, "0"c)
        End Function

        ''' <summary>
        ''' The four bytes of an IEEE 754 single, e.g. 10.0 gives "41200000".
        ''' </summary>
        Function SngToHex(ByVal Value As Single) As String
            Return Hex(BitConverter.ToUInt32(BitConverter.GetBytes(Value), 0)).PadLeft(8, "0"c)
        End Function

        ''' <summary>
        ''' One byte a character, padded with 00 to Size bytes.
        ''' </summary>
        Function StrToHex(ByVal Value As String, ByVal Size As Integer) As String
            Dim strHex As String = ""
            For Each c As Char In Value
                strHex &= Hex(Asc(c)).PadLeft(2, "0"c)
            Next
            Return strHex.PadRight(Size * 2, "0"c)
        End Function

        ''' <summary>
        ''' Count bytes from byte Index of a hex text, read as one unsigned number.
        ''' </summary>
        Function HexSubInt(ByVal strHex As String, ByVal Index As Integer, ByVal Count As Integer) As Long
            Return Convert.ToInt64(strHex.Substring(Index * 2, Count * 2), 16)
        End Function

        Function HexSubSng(ByVal strHex As String, ByVal Index As Integer, ByVal Count As Integer) As Single
            Return BitConverter.ToSingle(BitConverter.GetBytes(CUInt(HexSubInt(strHex, Index, Count))), 0)
        End Function

        ''' <summary>
        ''' The text of a field written by StrToHex; it ends at the first 00.
        ''' </summary>
        Function HexSubStr(ByVal strHex As String, ByVal Index As Integer, ByVal Count As Integer) As String
            Dim strText As String = ""
            For i As Integer = Index To Index + Count - 1
                Dim intChar As Integer = CInt(HexSubInt(strHex, i, 1))
                If intChar = 0 Then Exit For
                strText &= Chr(intChar)
            Next
            Return strText
        End Function

        ''' <summary>
        ''' A text as one line of a settings file: "=", line breaks and other marks are escaped.
        ''' </summary>
        Function EnCodeStr(ByVal Value As String) As String
            Return Uri.EscapeDataString(Value)
        End Function

        Function DeCodeStr(ByVal Value As String) As String
            Return Uri.UnescapeDataString(Value)
        End Function

    End Module
End Namespace
