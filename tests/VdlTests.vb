Imports proAIS

''' <summary>
''' Decoding of AIS payloads, as HandleVDMMessage runs it for the Other vessels tab.
''' </summary>
Public Class VdlTests

    ''' <summary>
    ''' xUnit makes a new class instance for each test, so every test gets its own VDL converter,
    ''' and multipart state cannot leak from one test into another.
    ''' </summary>
    Private ReadOnly Conv As New VDL

    <Fact>
    Public Sub PositionReportGivesMmsiPositionSpeedAndCourse()
        ' The payload goes through the same path as live data: GetVDLMessageID reads the type,
        ' VDLStringToBin turns the characters into a bit string, and ParseMessage1 reads the
        ' fields; the doubles are compared to 5 decimal places.
        Dim payload As String = "13`l7@0P1sPDVG0MkuH3Jwvt0000"
        Assert.Equal(1, Conv.GetVDLMessageID(payload))
        Dim msg As VDL.VDLMsg1 = Conv.ParseMessage1(Conv.VDLStringToBin(payload))
        Assert.Equal("244123456", msg.MMSI)
        Assert.Equal(12.3, msg.SOG, 5)
        Assert.Equal(87.5, msg.COG, 5)
        Assert.Equal(4.5, msg.Lon, 5)
        Assert.Equal(52.1, msg.Lat, 5)
        Assert.Equal(-128, msg.ROT)
    End Sub

    <Fact>
    Public Sub WestAndSouthAreNegative()
        ' The same parse, but east longitude and north latitude must come back negative when the
        ' bits hold west and south.
        Dim msg As VDL.VDLMsg1 = Conv.ParseMessage1(Conv.VDLStringToBin("35M2oP@P0RrvJtQdm<H:S?vt0000"))
        Assert.Equal("366000001", msg.MMSI)
        Assert.Equal(-70.25, msg.Lon, 5)
        Assert.Equal(-33.5, msg.Lat, 5)
    End Sub

    <Fact>
    Public Sub GroupAssignmentCornersAreInTenthsOfAMinute()
        ' 4.5°E 52.1°N and 70.25°W 33.5°S, in 1/10 minute.
        Dim bits As String = Bin.Conversion.IntToBin(23, 6) & "00" & Bin.Conversion.IntToBin(2442000, 30) & "00" & Bin.Conversion.IntToBin(2700, 18) & Bin.Conversion.IntToBin(31260, 17) &
                             Bin.Conversion.IntToBin(-42150, 18) & Bin.Conversion.IntToBin(-20100, 17) & New String("0"c, 50)
        ' The bit string is built by hand: a 6-bit type 23, 2 spare bits, a 30-bit value, 2 spare
        ' bits, then two corners as an 18-bit longitude and a 17-bit latitude, padded with 50
        ' zeros. At 600 tenths per degree, 2700/600 = 4.5, 31260/600 = 52.1, -42150/600 = -70.25
        ' and -20100/600 = -33.5.
        Dim msg As VDL.VDLMsg23 = Conv.ParseMessage23(bits)
        Assert.Equal(4.5, msg.Long1, 5)
        Assert.Equal(52.1, msg.Lat1, 5)
        Assert.Equal(-70.25, msg.Long2, 5)
        Assert.Equal(-33.5, msg.Lat2, 5)
    End Sub

    <Fact>
    Public Sub AVesselJustWestAndSouthKeepsItsSignAndOneAtOurFixIsAtNoDistance()
        ' -0.5° is 0° 30' and -0.25° is 0° 15'; the minus sign must stay even though the whole
        ' degrees are zero.
        Dim near As New Vessel("244123456", 0, 0, "-0.5", "-0.25")
        Assert.Equal("-0°30", near.LatDegrees)
        Assert.Equal("-0°15", near.LonDegrees)
        ' Here the cosines sum to just above 1.
        Dim here As New Vessel("244123457", 0, 0, "1", "1")
        ' A vessel at the same 1,1 position as our own fix must give exactly 0.0 instead of
        ' failing on that overshoot.
        here.CalcMyDistance(1, 1)
        Assert.Equal(0.0, here.Distance)
    End Sub

    <Fact>
    Public Sub AVesselReplacedInTheListIsNoLongerFoundByItsMmsi()
        ' Putting a new vessel in by index must also drop the old MMSI from lookup: the old MMSI
        ' then returns an empty entry, and the new one is found at index 0.
        Dim list As New VesselCollection
        list.Add(New Vessel("244123456", 0, 0, "52", "4"))
        list(0) = New Vessel("244123457", 0, 0, "52", "4")
        Assert.True(list("244123456").IsEmpty)
        Assert.Equal(0, list.GetIndex("244123457"))
    End Sub

    <Fact>
    Public Sub TwoSentenceStaticDataIsJoinedAndItsTextDecoded()
        ' The third argument links the parts: part 1 of 2 with 3 returns an empty string and is
        ' held, and part 2 with 3 returns the joined payload, which then parses as a type-5
        ' message.
        Assert.Equal("", Conv.MultiPartMessage(2, 1, 3, "53`l7@02;=`10C7;?@0pu9@R1=@580000000"))
        Dim joined As String = Conv.MultiPartMessage(2, 2, 3, "0016000004000<TSm51DQ0C@00000000000")
        Assert.Equal(5, Conv.GetVDLMessageID(joined))
        Dim msg As VDL.VDLMsg5 = Conv.ParseMessage5(Conv.VDLStringToBin(joined))
        Assert.Equal("244123456", msg.MMSI)
        Assert.Equal("NORTH STAR", msg.Name)
        Assert.Equal("PD1234", msg.CallSign)
        ' A later part whose part 1 never came is dropped.
        Assert.Equal("", Conv.MultiPartMessage(2, 2, 4, "0016000004000<TSm51DQ0C@00000000000"))
    End Sub

    <Fact>
    Public Sub ClassBStaticPartsCarryNameThenCallSignAndVendor()
        ' Both halves of a type-24 message go through ParseMessage24: part number 0 fills PartA
        ' with the name, and part number 1 fills PartB with the call sign and the vendor ID.
        Dim a As VDL.VDLMsg24 = Conv.ParseMessage24(Conv.VDLStringToBin("H3P7@hP8iDF0@ti0PTp00000000"))
        Assert.Equal(0, a.ThisMessagePart)
        Assert.Equal("BLUE DOLPHIN", a.PartA.Name)
        Dim b As VDL.VDLMsg24 = Conv.ParseMessage24(Conv.VDLStringToBin("H3P7@hTU13=5000=2ijkl0000000"))
        Assert.Equal(1, b.ThisMessagePart)
        Assert.Equal("MB1234", b.PartB.CallSign)
        Assert.Equal("ACME", b.PartB.VendorID)
    End Sub

End Class
