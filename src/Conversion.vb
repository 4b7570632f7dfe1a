Namespace Global.Bin

    ''' <summary>
    ''' Conversions between numbers, hex text and strings of "0"/"1" characters, most significant
    ''' bit first, as the AIS payload and the unit's configuration words use them.
    ''' </summary>
    Public Module Conversion

        ''' <summary>
        ''' The low Width bits of Value, so 167 with width 6 gives "100111".
        ''' </summary>
        Public Function IntToBin(ByVal Value As Integer, ByVal Width As Integer) As String
            Dim Bits As String = ""
            For i As Integer = Width - 1 To 0 Step -1
                Bits &= If(((Value >> i) And 1) = 1, "1", "0")
            Next
            Return Bits
        End Function

        Public Function BinToUInt(ByVal Bits As String) As UInteger
            Dim Value As UInteger = 0
            For Each Bit As Char In Bits
                Value = (Value << 1) Or If(Bit = "1"c, 1UI, 0UI)
            Next
            Return Value
        End Function

        ''' <summary>
        ''' Two's complement at the string's own width: "11111111" gives -1.
        ''' </summary>
        Public Function BinToInt(ByVal Bits As String) As Integer
            Dim Value As Long = BinToUInt(Bits)
            If Bits.Length > 0 AndAlso Bits(0) = "1"c Then
                Value -= 1L << Bits.Length
            End If
            Return CInt(Value)
        End Function

        Public Function HexToBin(ByVal Hex As String) As String
            Dim Bits As String = ""
            For Each Digit As Char In Hex
                Bits &= IntToBin(Convert.ToInt32(Digit.ToString(), 16), 4)
            Next
            Return Bits
        End Function

        ''' <summary>
        ''' Left-pads with 0 to whole hex digits, so 15 bits give four digits.
        ''' </summary>
        Public Function BinToHex(ByVal Bits As String) As String
            Dim Hex As String = ""
            Bits = Bits.PadLeft(((Bits.Length + 3) \ 4) * 4, "0"c)
            For i As Integer = 0 To Bits.Length - 1 Step 4
                Hex &= CInt(BinToUInt(Bits.Substring(i, 4))).ToString("X")
            Next
            Return Hex
        End Function

    End Module

End Namespace
