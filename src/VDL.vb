''' <summary>
''' Decodes AIS radio payloads. A caller turns the armored payload text into a string of '0' and '1'
''' characters with VDLStringToBin and reads the type from its first six bits with GetVDLMessageID.
''' It then passes the bit string to the matching ParseMessageN, which slices fixed bit offsets into
''' one of the public structures. Numbers go through the Bin.Conversion helpers, positions through
''' ConvertDegree, and six-bit text through VDLBinToString. A parser leaves its structure at default
''' values when the bit string is too short or, for some types, not exactly the expected length.
''' MultiPartMessage stands apart: it buffers fragments per sequence ID in static state held by each
''' instance and returns the joined text once every part has arrived.
''' </summary>
Public Class VDL

#Region "Member Variables"

    ''' <summary>
    ''' Reassembly buffer for one sequence ID in MultiPartMessage: NumParts is the count announced
    ''' by part 1, PartsReceived counts stored fragments, and Parts holds them by zero-based part
    ''' index.
    ''' </summary>
    Private Structure MultiPart
        Dim NumParts As Integer
        Dim PartsReceived As Integer
        Dim Parts() As String
    End Structure

#End Region

    ''' <summary>
    ''' Message 1 fields as ParseMessage1 fills them: Lon and Lat in degrees rounded to five places,
    ''' SOG and COG scaled down from tenths, ROT signed, and MMSI and CommState as decimal text of
    ''' their raw bits.
    ''' </summary>
    Public Structure VDLMsg1

        Dim MessageID As Integer
        Dim RepeatIndicator As Integer
        Dim MMSI As String
        Dim NavStatus As Integer
        Dim ROT As Integer
        Dim SOG As Double
        Dim PositionAccuracy As Integer
        Dim Lon As Double
        Dim Lat As Double
        Dim COG As Double
        Dim TrueHdg As Integer
        Dim TimeStamp As Integer
        Dim Regional As Integer
        Dim Spare As Integer
        Dim RAIM As Boolean
        Dim CommState As String

    End Structure

    ''' <summary>
    ''' Message 4 fields; apart from the IDs and the position, each field holds the decimal text of
    ''' its raw bits, and MMSI carries a "00" prefix.
    ''' </summary>
    Public Structure VDLMsg4

        Dim MessageID As Integer
        Dim RepeatIndicator As Integer
        Dim MMSI As String
        Dim UTCYear As String
        Dim UTCmonth As String
        Dim UTCDay As String
        Dim UTCHour As String
        Dim UTCMinute As String
        Dim UTCSecond As String
        Dim PositionAccuracy As String
        Dim Lon As Double
        Dim Lat As Double
        Dim EFPSType As String
        Dim Spare As String
        Dim RAIMFlag As String
        Dim CommState As String

    End Structure

    ''' <summary>
    ''' Message 5 fields; CallSign, Name and Destination are decoded six-bit text, Dimension is the
    ''' decimal value of the packed 30 bits, and ETA stays as 20 raw bit characters.
    ''' </summary>
    Public Structure VDLMsg5

        Dim MessageID As Integer
        Dim RepeatIndicator As Integer
        Dim MMSI As String
        Dim AISVer As Integer
        Dim IMO As String
        Dim CallSign As String
        Dim Name As String
        Dim Type As Integer
        Dim Dimension As String
        Dim PosType As Integer
        Dim ETA As String
        Dim Draught As Double
        Dim Destination As String
        Dim DTE As Boolean

    End Structure

    ''' <summary>
    ''' Message 8 header plus Data, which holds the bits after the 40-bit header decoded as six-bit
    ''' text.
    ''' </summary>
    Public Structure VDLMsg8

        Dim MessageID As Integer
        Dim RepeatIndicator As Integer
        Dim MMSI As String
        Dim Spare As String
        Dim Data As String

    End Structure

    ''' <summary>
    ''' Message 18 fields; each Boolean comes from a single bit, where nonzero means True.
    ''' </summary>
    Public Structure VDLMsg18

        Dim MessageID As Integer
        Dim RepeatIndicator As Integer
        Dim MMSI As String
        Dim Regional1 As String
        Dim SOG As Double
        Dim PositionAccuracy As Integer
        Dim Lon As Double
        Dim Lat As Double
        Dim COG As Double
        Dim TrueHdg As Integer
        Dim TimeStamp As Integer
        Dim Regional2 As Integer
        Dim ClassBunitFlag As Boolean
        Dim ClassBdisplayFlag As Boolean
        Dim ClassBDSCFlag As Boolean
        Dim ClassBBandFlag As Boolean
        Dim ClassBMsg22Flag As Boolean
        Dim ModeFlag As Boolean
        Dim RAIMFlag As Boolean
        Dim CommStateSelector As Boolean
        Dim CommState As Integer

    End Structure

    ''' <summary>
    ''' Message 21 fields; everything except the IDs and the position holds the decimal text of its
    ''' raw bits.
    ''' </summary>
    Public Structure VDLMsg21

        Dim MessageID As Integer
        Dim RepeatIndicator As Integer
        Dim MMSI As String
        Dim Type As String
        Dim Name As String
        Dim PosAccuracy As String
        Dim Lon As Double
        Dim Lat As Double
        Dim Dimension As String
        Dim EFPSType As String
        Dim TimeStamp As String
        Dim OffPosn As String
        Dim Reserved As String
        Dim RAIMFlag As String
        Dim Spare As String

    End Structure

    ''' <summary>
    ''' Message 23 fields; the two corner pairs hold degrees after the scaling that ParseMessage23
    ''' applies.
    ''' </summary>
    Public Structure VDLMsg23

        Dim MessageID As Integer
        Dim RepeatIndicator As Integer
        Dim MMSI As String
        Dim Spare1 As String
        Dim Long1 As Double
        Dim Lat1 As Double
        Dim Long2 As Double
        Dim Lat2 As Double
        Dim Station As Integer
        Dim Type As Integer
        Dim Spare2 As String
        Dim TX_RX_mode As Integer
        Dim RepInterval As Integer
        Dim QuietTime As Integer
        Dim Spare3 As String

    End Structure

    ''' <summary>
    ''' Part A of message 24, filled only from a bit string of exactly MSG24ALENGTH bits.
    ''' </summary>
    Public Structure VDLMsg24A

        Dim MessageID As Integer
        Dim RepeatIndicator As Integer
        Dim MMSI As String
        Dim PartNumber As Integer
        Dim Name As String

    End Structure

    ''' <summary>
    ''' Part B of message 24; VendorID and CallSign are decoded six-bit text, and Dimension is the
    ''' decimal value of the packed bits.
    ''' </summary>
    Public Structure VDLMsg24B

        Dim MessageID As Integer
        Dim RepeatIndicator As Integer
        Dim MMSI As String
        Dim PartNumber As Integer
        Dim Type As Integer
        Dim VendorID As String
        Dim CallSign As String
        Dim Dimension As String
        Dim Spare As String

    End Structure

    ''' <summary>
    ''' Result of ParseMessage24: ThisMessagePart tells whether PartA or PartB was read, and the
    ''' other part stays at its defaults.
    ''' </summary>
    Public Structure VDLMsg24

        Dim ThisMessagePart As Integer
        Dim PartA As VDLMsg24A
        Dim PartB As VDLMsg24B

    End Structure

    ''' <summary>
    ''' Message 14 header plus SRMText, which holds the text decoded from the bits after the 40-bit
    ''' header.
    ''' </summary>
    Public Structure VDLMsg14

        Dim MessageID As Integer
        Dim RepeatIndicator As Integer
        Dim MMSI As String
        Dim spare As Integer
        Dim SRMText As String

    End Structure

    ''' <summary>
    ''' Message 12 fields; DestinationMMSI is decimal text, and SRMText is decoded from the bits
    ''' after the 72-bit header.
    ''' </summary>
    Public Structure VDLMsg12

        Dim MessageID As Integer
        Dim RepeatIndicator As Integer
        Dim MMSI As String
        Dim Sequence As Integer
        Dim DestinationMMSI As String
        Dim RetransmitFlag As Integer
        Dim Spare As Integer
        Dim SRMText As String

    End Structure

    ''' <summary>
    ''' Bit lengths checked by the parsers. Types 5, 18 and 24 compare for exact equality, so extra
    ''' trailing bits make those parsers return defaults; the others accept longer strings. For 8,
    ''' 14 and 12 the value is the header length, and the text starts at that offset.
    ''' </summary>
    Private Const MSG1LENGTH As Integer = 168
    Private Const MSG4LENGTH As Integer = 168
    Private Const MSG5LENGTH As Integer = 426
    Private Const MSG8LENGTH As Integer = 40
    Private Const MSG18LENGTH As Integer = 168
    Private Const MSG21LENGTH As Integer = 272
    Private Const MSG24ALENGTH As Integer = 162
    Private Const MSG24BLENGTH As Integer = 168
    Private Const MSG23LENGTH As Integer = 160
    Private Const MSG14LENGTH As Integer = 40
    Private Const MSG12LENGTH As Integer = 72

    ''' <summary>
    ''' Turns one armored character into six '0'/'1' characters. Codes up to 88 get 40 + 40 = 80
    ''' added and higher codes get 40 + 32 = 72. These equal subtracting 48 or 56 modulo 64, so the
    ''' low six bits of the sum are the character's value. Examples: '0' (48) gives 128, bits
    ''' 000000; 'W' (87) gives 167, bits 100111; '`' (96) gives 168, bits 101000. The result is
    ''' right only when IntToBin keeps the low six bits.
    ''' </summary>
    Public Function VDLCharToBin(ByVal VDLChar As Char) As String

        Dim ThisInt As Integer

        ThisInt = AscW(VDLChar)

        ThisInt += 40

        If ThisInt > 128 Then

            ThisInt += 32

        Else

            ThisInt += 40

        End If


        VDLCharToBin = Bin.Conversion.IntToBin(ThisInt, 6)

    End Function

    ''' <summary>
    ''' Appends six bits per character, so an n-character payload gives 6n bits; for example, 28
    ''' characters give the 168 that ParseMessage1 needs. An empty payload gives an empty string.
    ''' </summary>
    Public Function VDLStringToBin(ByVal VDLString As String) As String

        Dim thischar As Char

        VDLStringToBin = ""

        For Each thischar In VDLString

            VDLStringToBin &= VDLCharToBin(thischar)

        Next

    End Function

    ''' <summary>
    ''' Reverses the six-bit text packing. Each whole group of six bits becomes one character:
    ''' values 0 to 31 are shifted up by 64 to '@' through '_', and values 32 to 63 map directly to
    ''' ' ' through '?'. Example: 000001 is 1, plus 64 gives 'A'; 100000 is 32, a space.
    ''' </summary>
    Private Function VDLBinToString(ByVal VDLBin As String) As String

        Dim MyLenInt As Integer
        Dim StringLengthInt As Integer
        Dim i As Integer
        Dim CurrentVDLSymbolStr As String
        Dim CurrentVDLSymbolVal As UInteger

        VDLBinToString = Nothing
        MyLenInt = VDLBin.Length

        If MyLenInt > 0 Then

            ' Integer division drops a trailing partial group; for example, 58 bits give nine
            ' characters and the last four bits are ignored.
            StringLengthInt = MyLenInt \ 6
            For i = 1 To StringLengthInt

                CurrentVDLSymbolStr = VDLBin.Substring(((i - 1) * 6), 6)
                CurrentVDLSymbolVal = Bin.Conversion.BinToUInt(CurrentVDLSymbolStr)
                If CurrentVDLSymbolVal < 32 Then

                    CurrentVDLSymbolVal += CUInt(64)

                Else

                    CurrentVDLSymbolVal += CUInt(0)

                End If

                VDLBinToString &= ChrW(CInt(CurrentVDLSymbolVal))

            Next

            ' Removes the '@' and space characters that fill unused positions of fixed-width text
            ' fields, at both ends.
            VDLBinToString = VDLBinToString.Trim(" "c, "@"c)

        Else

            ' An empty input returns an empty string rather than Nothing.
            VDLBinToString = ""
        End If


    End Function

    ''' <summary>
    ''' Decodes the whole payload only to read its first six bits; for example, a payload starting
    ''' with '1' yields 000001, which is type 1.
    ''' </summary>
    Public Function GetVDLMessageID(ByVal VDLString As String) As Integer

        Dim BinaryValue As String = VDLStringToBin(VDLString)

        ' Comparing a String to Nothing with <> treats Nothing as empty, so an empty payload
        ' returns -1 before Substring is reached.
        If BinaryValue <> Nothing Then

            BinaryValue = BinaryValue.Substring(0, 6)
            Return CInt(Bin.Conversion.BinToUInt(BinaryValue))

        Else

            Return -1

        End If

    End Function

    ''' <summary>
    ''' The 168-bit check is a minimum, so extra trailing bits are ignored. On a shorter string the
    ''' result keeps its defaults (numbers 0, strings Nothing), and MessageID 0 shows that nothing
    ''' was read.
    ''' </summary>
    Public Function ParseMessage1(ByVal BinString As String) As VDLMsg1

        ParseMessage1 = Nothing

        If BinString.Length >= MSG1LENGTH Then

            ParseMessage1.MessageID = CInt(Bin.Conversion.BinToUInt(BinString.Substring(0, 6)))
            ParseMessage1.RepeatIndicator = CInt(Bin.Conversion.BinToUInt(BinString.Substring(6, 2)))
            ParseMessage1.MMSI = CStr(Bin.Conversion.BinToUInt(BinString.Substring(8, 30)))
            ParseMessage1.NavStatus = CInt(Bin.Conversion.BinToUInt(BinString.Substring(38, 4)))
            ' ROT is read as a signed 8-bit value, unlike the unsigned fields around it.
            ParseMessage1.ROT = Bin.Conversion.BinToInt(BinString.Substring(42, 8))
            ' Speed arrives in tenths: raw 123 becomes 12.3.
            ParseMessage1.SOG = (Bin.Conversion.BinToUInt(BinString.Substring(50, 10))) / 10
            ParseMessage1.PositionAccuracy = CInt(Bin.Conversion.BinToUInt(BinString.Substring(60, 1)))
            ' Longitude is a signed 28-bit count of 1/10000 minute. ConvertDegree turns raw
            ' 6000000 into 600 minutes, which is 10 degrees, and the rounding then keeps five
            ' decimals.
            ParseMessage1.Lon = Bin.Conversion.BinToInt(BinString.Substring(61, 28))
            ParseMessage1.Lon = ConvertDegree(CInt(ParseMessage1.Lon))
            ParseMessage1.Lon = Math.Round(ParseMessage1.Lon, 5)
            ' Latitude uses 27 signed bits in the same unit as longitude.
            ParseMessage1.Lat = Bin.Conversion.BinToInt(BinString.Substring(89, 27))
            ParseMessage1.Lat = ConvertDegree(CInt(ParseMessage1.Lat))
            ParseMessage1.Lat = Math.Round(ParseMessage1.Lat, 5)
            ' Course is also in tenths: raw 3600 gives 360.0.
            ParseMessage1.COG = (Bin.Conversion.BinToUInt(BinString.Substring(116, 12))) / 10
            ParseMessage1.TrueHdg = CInt(Bin.Conversion.BinToUInt(BinString.Substring(128, 9)))
            ParseMessage1.TimeStamp = CInt(Bin.Conversion.BinToUInt(BinString.Substring(137, 6)))
            ParseMessage1.Regional = CInt(Bin.Conversion.BinToUInt(BinString.Substring(143, 4)))
            ParseMessage1.Spare = CInt(Bin.Conversion.BinToUInt(BinString.Substring(147, 1)))
            ParseMessage1.RAIM = CBool(Bin.Conversion.BinToUInt(BinString.Substring(148, 1)))
            ' The 19-bit communication state is kept as its decimal value in text.
            ParseMessage1.CommState = CStr(Bin.Conversion.BinToUInt(BinString.Substring(149, 19)))

        End If

    End Function

    ''' <summary>
    ''' Same minimum-length rule and default result as ParseMessage1, applied to message 4.
    ''' </summary>
    Public Function ParseMessage4(ByVal BinString As String) As VDLMsg4

        ParseMessage4 = Nothing

        If BinString.Length >= MSG4LENGTH Then

            ParseMessage4.MessageID = CInt(Bin.Conversion.BinToUInt(BinString.Substring(0, 6)))
            ParseMessage4.RepeatIndicator = CInt(Bin.Conversion.BinToUInt(BinString.Substring(6, 2)))
            ParseMessage4.MMSI = CStr(Bin.Conversion.BinToUInt(BinString.Substring(8, 30)))
            ' The "00" is prepended to the decimal text whatever its digit count; for example,
            ' 3669999 becomes 003669999.
            ParseMessage4.MMSI = "00" & ParseMessage4.MMSI
            ParseMessage4.UTCYear = CStr(Bin.Conversion.BinToUInt(BinString.Substring(38, 14)))
            ParseMessage4.UTCmonth = CStr(Bin.Conversion.BinToUInt(BinString.Substring(52, 4)))
            ParseMessage4.UTCDay = CStr(Bin.Conversion.BinToUInt(BinString.Substring(56, 5)))
            ParseMessage4.UTCHour = CStr(Bin.Conversion.BinToUInt(BinString.Substring(61, 5)))
            ParseMessage4.UTCMinute = CStr(Bin.Conversion.BinToUInt(BinString.Substring(66, 6)))
            ParseMessage4.UTCSecond = CStr(Bin.Conversion.BinToUInt(BinString.Substring(72, 6)))
            ParseMessage4.PositionAccuracy = CStr(Bin.Conversion.BinToUInt(BinString.Substring(78, 1)))
            ' Same position encoding as message 1, starting at bit 79.
            ParseMessage4.Lon = Bin.Conversion.BinToInt(BinString.Substring(79, 28))
            ParseMessage4.Lon = ConvertDegree(CInt(ParseMessage4.Lon))
            ParseMessage4.Lon = Math.Round(ParseMessage4.Lon, 5)
            ParseMessage4.Lat = Bin.Conversion.BinToInt(BinString.Substring(107, 27))
            ParseMessage4.Lat = ConvertDegree(CInt(ParseMessage4.Lat))
            ParseMessage4.Lat = Math.Round(ParseMessage4.Lat, 5)
            ParseMessage4.EFPSType = CStr(Bin.Conversion.BinToUInt(BinString.Substring(134, 4)))
            ParseMessage4.Spare = CStr(Bin.Conversion.BinToUInt(BinString.Substring(138, 10)))
            ParseMessage4.RAIMFlag = CStr(Bin.Conversion.BinToUInt(BinString.Substring(148, 1)))
            ParseMessage4.CommState = CStr(Bin.Conversion.BinToUInt(BinString.Substring(149, 19)))

        End If

    End Function

    ''' <summary>
    ''' Requires exactly 426 bits, which is 71 payload characters. Any other length, including one
    ''' with extra trailing bits, returns the default structure.
    ''' </summary>
    Public Function ParseMessage5(ByVal BinString As String) As VDLMsg5

        ParseMessage5 = Nothing

        If BinString.Length = MSG5LENGTH Then

            ParseMessage5.MessageID = CInt(Bin.Conversion.BinToUInt(BinString.Substring(0, 6)))
            ParseMessage5.RepeatIndicator = CInt(Bin.Conversion.BinToUInt(BinString.Substring(6, 2)))
            ParseMessage5.MMSI = CStr(Bin.Conversion.BinToUInt(BinString.Substring(8, 30)))
            ParseMessage5.AISVer = CInt(Bin.Conversion.BinToUInt(BinString.Substring(38, 2)))
            ParseMessage5.IMO = CStr(Bin.Conversion.BinToUInt(BinString.Substring(40, 30)))
            ' CallSign is seven six-bit characters and Name is twenty; VDLBinToString strips their
            ' padding.
            ParseMessage5.CallSign = (BinString.Substring(70, 42))
            ParseMessage5.CallSign = VDLBinToString(ParseMessage5.CallSign)
            ParseMessage5.Name = (BinString.Substring(112, 120))
            ParseMessage5.Name = VDLBinToString(ParseMessage5.Name)
            ParseMessage5.Type = CInt(Bin.Conversion.BinToUInt(BinString.Substring(232, 8)))
            ParseMessage5.Dimension = CStr(Bin.Conversion.BinToUInt(BinString.Substring(240, 30)))
            ParseMessage5.PosType = CInt(Bin.Conversion.BinToUInt(BinString.Substring(270, 4)))
            ' ETA is not decoded: it keeps the 20 raw bit characters for the caller to split.
            ParseMessage5.ETA = (BinString.Substring(274, 20))
            ' Draught is in tenths: raw 75 gives 7.5.
            ParseMessage5.Draught = (Bin.Conversion.BinToUInt(BinString.Substring(294, 8))) / 10
            ParseMessage5.Destination = (BinString.Substring(302, 120))
            ParseMessage5.Destination = VDLBinToString(ParseMessage5.Destination)
            ' Only bit 422 is read; bits 423 to 425 are left unread.
            ParseMessage5.DTE = CBool(Bin.Conversion.BinToUInt(BinString.Substring(422, 1)))

        End If

    End Function

    ''' <summary>
    ''' The 40-bit header is decoded as in the other parsers. Everything after it, less numFillBits
    ''' trailing bits, is decoded as six-bit text. numFillBits must lie between 0 and
    ''' BinString.Length - 40; outside that range Substring gets an invalid length and throws.
    ''' </summary>
    Public Function ParseMessage8(ByVal BinString As String, ByVal numFillBits As Integer) As VDLMsg8

        ParseMessage8 = Nothing

        If BinString.Length >= MSG8LENGTH Then

            ParseMessage8.MessageID = CInt(Bin.Conversion.BinToUInt(BinString.Substring(0, 6)))
            ParseMessage8.RepeatIndicator = CInt(Bin.Conversion.BinToUInt(BinString.Substring(6, 2)))
            ParseMessage8.MMSI = CStr(Bin.Conversion.BinToUInt(BinString.Substring(8, 30)))
            ParseMessage8.Spare = CStr(Bin.Conversion.BinToUInt(BinString.Substring(38, 2)))
            ' Example: 100 bits with 2 fill bits leave 58 data bits, which decode to nine
            ' characters with four bits dropped.
            ParseMessage8.Data = (BinString.Substring(MSG8LENGTH, (BinString.Length - MSG8LENGTH - numFillBits)))
            ParseMessage8.Data = VDLBinToString(ParseMessage8.Data)

        End If


    End Function

    ''' <summary>
    ''' Requires exactly 168 bits. The position fields sit four bits earlier than in message 1, and
    ''' single-bit flags run from bit 141 to 148.
    ''' </summary>
    Public Function ParseMessage18(ByVal BinString As String) As VDLMsg18

        ParseMessage18 = Nothing

        If BinString.Length = MSG18LENGTH Then

            ParseMessage18.MessageID = CInt(Bin.Conversion.BinToUInt(BinString.Substring(0, 6)))
            ParseMessage18.RepeatIndicator = CInt(Bin.Conversion.BinToUInt(BinString.Substring(6, 2)))
            ParseMessage18.MMSI = CStr(Bin.Conversion.BinToUInt(BinString.Substring(8, 30)))
            ParseMessage18.Regional1 = CStr(Bin.Conversion.BinToUInt(BinString.Substring(38, 8)))
            ParseMessage18.SOG = (Bin.Conversion.BinToUInt(BinString.Substring(46, 10))) / 10
            ParseMessage18.PositionAccuracy = CInt(Bin.Conversion.BinToUInt(BinString.Substring(56, 1)))
            ParseMessage18.Lon = Bin.Conversion.BinToInt(BinString.Substring(57, 28))
            ParseMessage18.Lon = ConvertDegree(CInt(ParseMessage18.Lon))
            ParseMessage18.Lon = Math.Round(ParseMessage18.Lon, 5)
            ParseMessage18.Lat = Bin.Conversion.BinToInt(BinString.Substring(85, 27))
            ParseMessage18.Lat = ConvertDegree(CInt(ParseMessage18.Lat))
            ParseMessage18.Lat = Math.Round(ParseMessage18.Lat, 5)
            ParseMessage18.COG = (Bin.Conversion.BinToUInt(BinString.Substring(112, 12))) / 10
            ParseMessage18.TrueHdg = CInt(Bin.Conversion.BinToUInt(BinString.Substring(124, 9)))
            ParseMessage18.TimeStamp = CInt(Bin.Conversion.BinToUInt(BinString.Substring(133, 6)))
            ParseMessage18.Regional2 = CInt(Bin.Conversion.BinToUInt(BinString.Substring(139, 2)))
            ' CBool turns a 1 bit into True and a 0 bit into False.
            ParseMessage18.ClassBunitFlag = CBool(Bin.Conversion.BinToUInt(BinString.Substring(141, 1)))
            ParseMessage18.ClassBdisplayFlag = CBool(Bin.Conversion.BinToUInt(BinString.Substring(142, 1)))
            ParseMessage18.ClassBDSCFlag = CBool(Bin.Conversion.BinToUInt(BinString.Substring(143, 1)))
            ParseMessage18.ClassBBandFlag = CBool(Bin.Conversion.BinToUInt(BinString.Substring(144, 1)))
            ParseMessage18.ClassBMsg22Flag = CBool(Bin.Conversion.BinToUInt(BinString.Substring(145, 1)))
            ParseMessage18.ModeFlag = CBool(Bin.Conversion.BinToUInt(BinString.Substring(146, 1)))
            ParseMessage18.RAIMFlag = CBool(Bin.Conversion.BinToUInt(BinString.Substring(147, 1)))
            ParseMessage18.CommStateSelector = CBool(Bin.Conversion.BinToUInt(BinString.Substring(148, 1)))
            ' Unlike message 1, CommState is kept here as an Integer, which holds all 19 bits.
            ParseMessage18.CommState = CInt(Bin.Conversion.BinToUInt(BinString.Substring(149, 19)))

        End If

    End Function

    ''' <summary>
    ''' Needs at least 272 bits; only the first 272 are read, so any later bits are ignored.
    ''' </summary>
    Public Function ParseMessage21(ByVal BinString As String) As VDLMsg21

        ParseMessage21 = Nothing

        If BinString.Length >= MSG21LENGTH Then

            ParseMessage21.MessageID = CInt(Bin.Conversion.BinToUInt(BinString.Substring(0, 6)))
            ParseMessage21.RepeatIndicator = CInt(Bin.Conversion.BinToUInt(BinString.Substring(6, 2)))
            ParseMessage21.MMSI = CStr(Bin.Conversion.BinToUInt(BinString.Substring(8, 30)))
            ParseMessage21.Type = CStr(Bin.Conversion.BinToUInt(BinString.Substring(38, 5)))
            ' The name field is twenty six-bit characters.
            ParseMessage21.Name = (BinString.Substring(43, 120))
            ParseMessage21.Name = VDLBinToString(ParseMessage21.Name)
            ParseMessage21.PosAccuracy = CStr(Bin.Conversion.BinToUInt(BinString.Substring(163, 1)))
            ParseMessage21.Lon = Bin.Conversion.BinToInt(BinString.Substring(164, 28))
            ParseMessage21.Lon = ConvertDegree(CInt(ParseMessage21.Lon))
            ParseMessage21.Lon = Math.Round(ParseMessage21.Lon, 5)
            ParseMessage21.Lat = Bin.Conversion.BinToInt(BinString.Substring(192, 27))
            ParseMessage21.Lat = ConvertDegree(CInt(ParseMessage21.Lat))
            ParseMessage21.Lat = Math.Round(ParseMessage21.Lat, 5)
            ParseMessage21.Dimension = CStr(Bin.Conversion.BinToUInt(BinString.Substring(219, 30)))
            ParseMessage21.EFPSType = CStr(Bin.Conversion.BinToUInt(BinString.Substring(249, 4)))
            ParseMessage21.TimeStamp = CStr(Bin.Conversion.BinToUInt(BinString.Substring(253, 6)))
            ParseMessage21.OffPosn = CStr(Bin.Conversion.BinToUInt(BinString.Substring(259, 1)))
            ParseMessage21.Reserved = CStr(Bin.Conversion.BinToUInt(BinString.Substring(260, 8)))
            ParseMessage21.RAIMFlag = CStr(Bin.Conversion.BinToUInt(BinString.Substring(268, 1)))
            ParseMessage21.Spare = CStr(Bin.Conversion.BinToUInt(BinString.Substring(269, 3)))

        End If


    End Function

    ''' <summary>
    ''' Reads the two-bit part number at bit 38 first, then fills PartA or PartB only when the
    ''' length is exactly that part's size: 162 bits for part 0, 168 for part 1. ThisMessagePart is
    ''' set even when that length check fails, which leaves the part at its defaults. Any other part
    ''' number leaves the whole result at defaults, so ThisMessagePart reads 0, just as it does for
    ''' part A.
    ''' </summary>
    Public Function ParseMessage24(ByVal BinString As String) As VDLMsg24

        Dim PartNum As Integer

        ParseMessage24 = Nothing

        ' The shorter part A length is the minimum for either part; a string under 162 bits
        ' returns the default with ThisMessagePart 0.
        If BinString.Length >= MSG24ALENGTH Then

            PartNum = CInt(Bin.Conversion.BinToUInt(BinString.Substring(38, 2)))

            If PartNum = 0 Then

                ParseMessage24.ThisMessagePart = 0

                If BinString.Length = MSG24ALENGTH Then

                    ParseMessage24.PartA.MessageID = CInt(Bin.Conversion.BinToUInt(BinString.Substring(0, 6)))
                    ParseMessage24.PartA.RepeatIndicator = CInt(Bin.Conversion.BinToUInt(BinString.Substring(6, 2)))
                    ParseMessage24.PartA.MMSI = CStr(Bin.Conversion.BinToUInt(BinString.Substring(8, 30)))
                    ParseMessage24.PartA.PartNumber = CInt(Bin.Conversion.BinToUInt(BinString.Substring(38, 2)))
                    ParseMessage24.PartA.Name = (BinString.Substring(40, 120))
                    ParseMessage24.PartA.Name = VDLBinToString(ParseMessage24.PartA.Name)

                End If

            ElseIf PartNum = 1 Then

                ParseMessage24.ThisMessagePart = 1

                If BinString.Length = MSG24BLENGTH Then

                    ParseMessage24.PartB.MessageID = CInt(Bin.Conversion.BinToUInt(BinString.Substring(0, 6)))
                    ParseMessage24.PartB.RepeatIndicator = CInt(Bin.Conversion.BinToUInt(BinString.Substring(6, 2)))
                    ParseMessage24.PartB.MMSI = CStr(Bin.Conversion.BinToUInt(BinString.Substring(8, 30)))
                    ParseMessage24.PartB.PartNumber = CInt(Bin.Conversion.BinToUInt(BinString.Substring(38, 2)))
                    ParseMessage24.PartB.Type = CInt(Bin.Conversion.BinToUInt(BinString.Substring(40, 8)))
                    ' VendorID and CallSign are seven six-bit characters each.
                    ParseMessage24.PartB.VendorID = VDLBinToString(BinString.Substring(48, 42))
                    ParseMessage24.PartB.CallSign = (BinString.Substring(90, 42))
                    ParseMessage24.PartB.CallSign = VDLBinToString(ParseMessage24.PartB.CallSign)
                    ParseMessage24.PartB.Dimension = CStr(Bin.Conversion.BinToUInt(BinString.Substring(132, 30)))
                    ' This offset equals MSG24ALENGTH (162), so the last six of the 168 bits are
                    ' read; changing that constant would move this read too.
                    ParseMessage24.PartB.Spare = CStr(Bin.Conversion.BinToUInt(BinString.Substring(MSG24ALENGTH, 6)))

                Else

                End If

            Else

                'Error

            End If

        End If

    End Function

    ''' <summary>
    ''' Same split as ParseMessage8: a 40-bit header, then text ending numFillBits before the end,
    ''' with the same limits on numFillBits.
    ''' </summary>
    Public Function ParseMessage14(ByVal BinString As String, ByVal numFillBits As Integer) As VDLMsg14

        ParseMessage14 = Nothing

        If BinString.Length >= MSG14LENGTH Then

            ParseMessage14.MessageID = CInt(Bin.Conversion.BinToUInt(BinString.Substring(0, 6)))
            ParseMessage14.RepeatIndicator = CInt(Bin.Conversion.BinToUInt(BinString.Substring(6, 2)))
            ParseMessage14.MMSI = CStr(Bin.Conversion.BinToUInt(BinString.Substring(8, 30)))
            ParseMessage14.spare = CInt(Bin.Conversion.BinToUInt(BinString.Substring(38, 2)))
            ParseMessage14.SRMText = (BinString.Substring(MSG14LENGTH, (BinString.Length - MSG14LENGTH - numFillBits)))
            ParseMessage14.SRMText = VDLBinToString(ParseMessage14.SRMText)

        End If


    End Function

    ''' <summary>
    ''' Reads a 72-bit header that includes the destination MMSI, then decodes every remaining bit
    ''' as text. There is no fill-bit argument, so VDLBinToString only drops a final group shorter
    ''' than six bits.
    ''' </summary>
    Public Function ParseMessage12(ByVal BinString As String) As VDLMsg12

        ParseMessage12 = Nothing

        If BinString.Length >= MSG12LENGTH Then

            ParseMessage12.MessageID = CInt(Bin.Conversion.BinToUInt(BinString.Substring(0, 6)))
            ParseMessage12.RepeatIndicator = CInt(Bin.Conversion.BinToUInt(BinString.Substring(6, 2)))
            ParseMessage12.MMSI = CStr(Bin.Conversion.BinToUInt(BinString.Substring(8, 30)))
            ParseMessage12.Sequence = CInt(Bin.Conversion.BinToUInt(BinString.Substring(38, 2)))
            ParseMessage12.DestinationMMSI = CStr(Bin.Conversion.BinToUInt(BinString.Substring(40, 30)))
            ParseMessage12.RetransmitFlag = CInt(Bin.Conversion.BinToUInt(BinString.Substring(70, 1)))
            ParseMessage12.Spare = CInt(Bin.Conversion.BinToUInt(BinString.Substring(71, 1)))
            ParseMessage12.SRMText = (BinString.Substring(MSG12LENGTH, (BinString.Length - MSG12LENGTH)))
            ParseMessage12.SRMText = VDLBinToString(ParseMessage12.SRMText)

        End If

    End Function

    ''' <summary>
    ''' Group assignment with two longitude/latitude pairs (18 and 17 signed bits each). The corners
    ''' are in 1/10 minute, not the 1/10000 minute of the full positions, so ConvertDegree's result
    ''' is scaled by 1000.
    ''' </summary>
    Public Function ParseMessage23(ByVal BinString As String) As VDLMsg23

        ParseMessage23 = Nothing

        ' At least 160 bits are required, and the last field ends exactly at bit 160.
        If BinString.Length >= MSG23LENGTH Then

            ParseMessage23.MessageID = CInt(Bin.Conversion.BinToUInt(BinString.Substring(0, 6)))
            ParseMessage23.RepeatIndicator = CInt(Bin.Conversion.BinToUInt(BinString.Substring(6, 2)))
            ParseMessage23.MMSI = CStr(Bin.Conversion.BinToUInt(BinString.Substring(8, 30)))
            ParseMessage23.Spare1 = CStr(Bin.Conversion.BinToUInt(BinString.Substring(38, 2)))
            ParseMessage23.Long1 = Bin.Conversion.BinToInt(BinString.Substring(40, 18))
            ' Example: raw 600 tenths of a minute gives 600 / 10000 / 60 = 0.001, and times 1000
            ' that is 1 degree. Rounding comes after the scaling, so five decimals remain.
            ParseMessage23.Long1 = ConvertDegree(CInt(ParseMessage23.Long1)) * 1000
            ParseMessage23.Long1 = Math.Round(ParseMessage23.Long1, 5)
            ParseMessage23.Lat1 = Bin.Conversion.BinToInt(BinString.Substring(58, 17))
            ParseMessage23.Lat1 = ConvertDegree(CInt(ParseMessage23.Lat1)) * 1000
            ParseMessage23.Lat1 = Math.Round(ParseMessage23.Lat1, 5)
            ParseMessage23.Long2 = Bin.Conversion.BinToInt(BinString.Substring(75, 18))
            ParseMessage23.Long2 = ConvertDegree(CInt(ParseMessage23.Long2)) * 1000
            ParseMessage23.Long2 = Math.Round(ParseMessage23.Long2, 5)
            ParseMessage23.Lat2 = Bin.Conversion.BinToInt(BinString.Substring(93, 17))
            ParseMessage23.Lat2 = ConvertDegree(CInt(ParseMessage23.Lat2)) * 1000
            ParseMessage23.Lat2 = Math.Round(ParseMessage23.Lat2, 5)
            ' Station, type, mode, interval and quiet time are kept as raw integers with no lookup
            ' applied.
            ParseMessage23.Station = CInt(Bin.Conversion.BinToUInt(BinString.Substring(110, 4)))
            ParseMessage23.Type = CInt(Bin.Conversion.BinToUInt(BinString.Substring(114, 8)))
            ParseMessage23.Spare2 = CStr(Bin.Conversion.BinToUInt(BinString.Substring(122, 22)))
            ParseMessage23.TX_RX_mode = CInt(Bin.Conversion.BinToUInt(BinString.Substring(144, 2)))
            ParseMessage23.RepInterval = CInt(Bin.Conversion.BinToUInt(BinString.Substring(146, 4)))
            ParseMessage23.QuietTime = CInt(Bin.Conversion.BinToUInt(BinString.Substring(150, 4)))
            ParseMessage23.Spare3 = CStr(Bin.Conversion.BinToUInt(BinString.Substring(154, 6)))

        End If
    End Function

    ''' <summary>
    ''' Collects payload fragments by sequence ID (0 to 9) and returns their concatenation once the
    ''' last expected part is stored; otherwise it returns an empty string. Example with ID 3 and
    ''' two parts: (2, 1, 3, "abc") resets the slot, stores "abc" and returns "". Then (2, 2, 3,
    ''' "def") stores "def", the count reaches 2, and "abcdef" is returned.
    ''' </summary>
    Public Function MultiPartMessage(ByVal numparts As Integer, ByVal thispart As Integer, _
                                     ByVal thisID As Integer, ByVal thiscomponent As String) As String

        ' A Static local, so the ten slots persist between calls on the same instance and
        ' fragments for different IDs can interleave.
        Static MyMultiParts(9) As MultiPart
        Dim i As String

        MultiPartMessage = ""

        ' Out-of-range IDs and part numbers below 1 are ignored and give an empty result.
        If thisID < 0 OrElse thisID > MyMultiParts.GetUpperBound(0) OrElse thispart < 1 Then
            Return MultiPartMessage
        End If

        ' Part 1 always restarts the slot, discarding any unfinished earlier message with this ID;
        ' numparts is read only here.
        If thispart = 1 Then

            If numparts < 1 Then
                Return MultiPartMessage
            End If

            MyMultiParts(thisID).NumParts = numparts
            MyMultiParts(thisID).PartsReceived = 0
            ReDim MyMultiParts(thisID).Parts(numparts - 1)

        End If

        ' A part that arrives before any part 1 for this ID, or that is numbered beyond the
        ' array's size, is dropped.
        If MyMultiParts(thisID).Parts Is Nothing OrElse thispart > MyMultiParts(thisID).Parts.Length Then
            Return MultiPartMessage
        End If

        ' A repeated part overwrites its entry but still raises PartsReceived. The count can
        ' therefore reach NumParts while an entry is still Nothing, and such entries add nothing
        ' to the joined text.
        MyMultiParts(thisID).Parts(thispart - 1) = thiscomponent
        MyMultiParts(thisID).PartsReceived += 1

        If MyMultiParts(thisID).NumParts = MyMultiParts(thisID).PartsReceived Then

            ' Parts are joined in index order, not in arrival order.
            For Each i In MyMultiParts(thisID).Parts
                MultiPartMessage &= i
            Next

            ' Resetting lets the slot be reused; the array stays allocated but cleared until the
            ' next part 1 reallocates it.
            MyMultiParts(thisID).NumParts = 0
            MyMultiParts(thisID).PartsReceived = 0
            Array.Clear(MyMultiParts(thisID).Parts, 0, MyMultiParts(thisID).Parts.GetLength(0))
        End If
    End Function

    ''' <summary>
    ''' Converts a count of 1/10000 minute to degrees: divide by 10000 for minutes, then by 60. The
    ''' / operator works in Double, so -1800000 gives -180 minutes, which is -3.0 degrees. Message
    ''' 23 passes 1/10 minute values and scales the result itself.
    ''' </summary>
    Private Function ConvertDegree(ByVal RawValue As Integer) As Double

        ConvertDegree = 0.0

        ConvertDegree = (RawValue / 10000) / 60

    End Function

End Class
