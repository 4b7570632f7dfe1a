Imports System.IO.Ports
Imports AISImportation
Imports System.IO.IsolatedStorage
Imports System.Timers
Imports System.Deployment.Application
Partial Public Class FormMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Refresh GPS Graph
    ''' </summary>
    ''' <param name="Type">either "GPS" or "GLONASS"</param>
    ''' <remarks></remarks>
    Public Sub GPSGraphUpdate(ByVal Type As String)
        ' Nothing is rebuilt or redrawn unless Type matches the current GPSDisplayType. Both kinds
        ' share GPSList.
        Dim valSV As Double
        Dim valSig As Double
        Dim valUse As Double

        'if gps then build gps levels in view
        If Type = "GPS" And GPSDisplayType = GNSSType.GPS Then

            'build GPS Cno list
            GPSList.Clear()
            ' There are always 16 points, one per GSV slot, so the list is cleared first to keep
            ' the previous refresh out.
            For selcounter As Integer = 1 To 16

                Try
                    valSV = CurrentGSVData(selcounter - 1).SVid
                    valSig = CurrentGSVData(selcounter - 1).SVcno
                Catch ex As Exception

                End Try
                'build Use list to show which SV are in use
                If Array.IndexOf(CurrentGPGSAData, CurrentGSVData(selcounter - 1).SVid) <> -1 Then
                    ' In-use takes precedence: an ID found in the GSA list gets 1 even in 33 to
                    ' 64. Other IDs from 33 to 64 get 0.5 and the rest 0.
                    valUse = 1
                ElseIf CurrentGSVData(selcounter - 1).SVid >= 33 And CurrentGSVData(selcounter - 1).SVid <= 64 Then
                    valUse = 0.5
                Else
                    valUse = 0
                End If

                'add points on the graphs
                GPSList.Add(valSV, valSig, valUse)

            Next
            Me.ZedGraphControlGPS.GraphPane.Title.Text = My.Resources.proAISFormStrings.strGPS_satellite_levels
            'Redraw graph
            ZedGraphControlGPS.Invalidate()

        ElseIf Type = "GLONASS" And GPSDisplayType = GNSSType.GLONASS Then

            'build GLONASS Cno list
            GPSList.Clear()
            For selcounter As Integer = 1 To 16

                valSV = CurrentGLGSVData(selcounter - 1).SVid
                valSig = CurrentGLGSVData(selcounter - 1).SVcno
                'build Use list to show which SV are in use
                If Array.IndexOf(CurrentGLGSAData, CurrentGLGSVData(selcounter - 1).SVid) <> -1 Then
                    valUse = 1
                Else
                    valUse = 0
                End If

                'add points on the graphs
                GPSList.Add(valSV, valSig, valUse)

            Next
            Me.ZedGraphControlGPS.GraphPane.Title.Text = "GLONASS Satellite Signal Levels"
            'Redraw graph
            ZedGraphControlGPS.Invalidate()

        End If
    End Sub

    ''' <summary>
    ''' The GPS and GLONASS buttons choose which system the chart shows.
    ''' </summary>
    Private Sub RadioButtonShowGNSS_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonShowGPS.CheckedChanged, RadioButtonShowGLONASS.CheckedChanged
        If RadioButtonShowGLONASS.Checked Then
            GPSDisplayType = GNSSType.GLONASS
            GPSGraphUpdate("GLONASS")
        Else
            GPSDisplayType = GNSSType.GPS
            GPSGraphUpdate("GPS")
        End If
    End Sub

    ''' <summary>
    ''' Updates the  GPS field Values when Rx'd
    ''' </summary>
    ''' <param name="FixState"></param>
    ''' <remarks></remarks>
    Public Sub GPSSetFixState(ByVal FixState As Boolean)
        If FixState = True Then
            UpdateDiagStatus(DiagState.GPS_OK)

            ' Disabling and re-enabling restarts the 10-second countdown, so the fix is shown as
            ' lost only after 10 s with no True call.
            TimerGPSLock.Enabled = False
            'stop and restart TimerGPSLock
            TimerGPSLock.Interval = 10000
            TimerGPSLock.Enabled = True

        Else 'clear GPS values
            LabelGPSFix.Text = My.Resources.proAISFormStrings.strNo_fix
            LabelGPSUTC.Text = My.Resources.proAISFormStrings.strNo_fix
            LabelGPSLat.Text = My.Resources.proAISFormStrings.strNo_fix
            LabelGPSLong.Text = My.Resources.proAISFormStrings.strNo_fix
            LabelGPSSOG.Text = My.Resources.proAISFormStrings.strNo_fix
            LabelGPSCOG.Text = My.Resources.proAISFormStrings.strNo_fix
            LabelSVInUseData.Text = My.Resources.proAISFormStrings.strNo_fix
            LabelSVInViewData.Text = My.Resources.proAISFormStrings.strNo_fix
            LabelGPSModeData.Text = My.Resources.proAISFormStrings.strNo_fix

            ToolStripStatusLabelTimeDate.Text = "..."
            UpdateDiagStatus(DiagState.GPS_BAD)
        End If

    End Sub

    Private Sub TimerGPSLock_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles TimerGPSLock.Elapsed
        ' Disabled first so the timer fires once per lost fix rather than every 10 s.
        TimerGPSLock.Enabled = False
        GPSSetFixState(False)
    End Sub


    ''' <summary>
    ''' Parse a single NMEA sentence into its composite words 
    ''' and check for chksum validity
    ''' </summary>
    ''' <param name="IncomingSentence"></param>
    ''' <remarks></remarks>
    Private Sub ParseNMEAString(ByVal IncomingSentence As String)
        Dim IncomingWords() As String
        Dim ChkSumValid As Boolean
        Dim currentSentenceType As String

        ' A null line is ignored.
        If IncomingSentence Is Nothing Then : Exit Sub : End If

        ' A line not starting with "!" or "$" goes to the boot parser instead of being dropped.
        If IncomingSentence.StartsWith("!") Or IncomingSentence.StartsWith("$") Then

            'check for valid chksum
            ChkSumValid = IsNMEAChkSumValid(IncomingSentence)

            'If receiving NMEA then update status as Connected
            If HasConnected = False Then
                ' The first "!" or "$" line marks the device connected even if its checksum fails.
                ' It stops the connection timeout and starts the startup timer once.
                HasConnected = True
                'make sure the status tool strip is updated
                TimerConnectionTimeout.Enabled = False
                ConnectCount = 0
                TimerStartup.Enabled = True
            End If

            IncomingWords = IncomingSentence.Split(","c)
            ' The type is the text before the first comma, including the leading "!" or "$".
            currentSentenceType = IncomingWords(0)
            Select Case currentSentenceType
                Case "$PSRT"
                    If ChkSumValid Then
                        ParsePSRTString(IncomingWords)
                    End If
                ' !AIVDO is parsed whatever the checksum result. Every other listed type is
                ' dropped on a bad checksum.
                Case "!AIVDO"
                    ParseAIVDOString(IncomingWords)
                Case "!AIVDM"
                    If ChkSumValid Then
                        ParseAIVDMString(IncomingWords)
                    End If
                Case "$AITXT"
                    If ChkSumValid Then
                    End If

                Case "$AIALR"
                    If ChkSumValid Then
                        ParseAIALRString(IncomingWords)
                    End If

                Case "$GPRMC", "$GPVTG", "$GPGGA", "$GPGSA", "$GPGSV", "$GPGLL", "$GPZDA", "$GPTXT", "$GNRMC", "$GNGSA", "$GNGGA", "$GLGSV"

                    If ChkSumValid Then 'GPS String.
                        ParseGPSString(IncomingWords)
                    End If

                Case "$AISSD"
                    If ChkSumValid Then
                        ParseAISSDString(IncomingWords)
                    End If
                Case "$AIVSD"
                    If ChkSumValid Then
                        ParseAIVSDString(IncomingWords)
                    End If
            End Select

        Else 'This Should be a Boot line
            ParseBootString(IncomingSentence)

        End If
    End Sub


    ''' <summary>
    ''' parse a !AIVDM sentence into its composite words 
    ''' and check for a CRC error
    ''' </summary>
    ''' <param name="AIVDMSentence"></param>
    ''' <remarks>
    ''' AIVDM Sentence as specified in ITU-R M.1371-3
    ''' 						  Name			          		Field From NMEA_TO_AIVDM_SENTENCES.XLS
    ''' !AIVDM							 						1
    ''' Fragment Count												2
    ''' Fragment Number												3
    ''' Message ID													4
    ''' Radio Channel code											5
    ''' AIS payload Data											6
    ''' Filler bits in payload data (is always set to 0)			7
    ''' Packet CRC													8
    '''  
    ''' Example:	!AIVDM,1,1,,A,133zIG@001rt821GCeSBJQwv00JB,0*6F
    '''  
    '''  
    '''</remarks>
    Private Sub ParseAIVDMString(ByVal AIVDMSentence() As String)
        Dim ChanCode As String
        Dim UsedChkSum As Integer
        Dim PayloadFragmentNum As Integer
        Dim AISPayloadData As String
        Dim MessageID As Integer
        Dim FullStringParse As String

        ' RX status and the channel counters are updated for every sentence, before reassembly, so
        ' a two-part message counts twice. Channels other than A and B are not counted.
        UpdateDiagStatus(DiagState.RX_OK)
        ' Fields are indexed from 0 at the tag: 1 fragment count, 2 fragment number, 3 sequential
        ' ID, 4 channel, 5 payload, 6 fill bits and checksum. CInt throws on an empty count or
        ' number.
        Dim FragmentCount As Integer = CInt(AIVDMSentence(1)) 'This is the number of message Fragments
        Dim FragNum As Integer = CInt(AIVDMSentence(2)) 'This is the position of this fragment within the VDM Message
        ChanCode = AIVDMSentence(4)

        AISPayloadData = AIVDMSentence(5)
        ' Only the first character of field 6 is taken, e.g. "0*6F" gives 0.
        UsedChkSum = CInt(AIVDMSentence(6).Substring(0, 1))

        'increase counters
        Select Case ChanCode
            Case "A"
                CurrentStatistics.NumRXA += 1
            Case "B"
                CurrentStatistics.NumRXB += 1
        End Select


        'multi part message
        If FragmentCount > 1 Then
            Try
                ' An empty sequential ID fails the conversion and leaves 0. MultiPartMessage
                ' returns "" until all fragments are in, and then the joined payload replaces this
                ' fragment's.
                PayloadFragmentNum = AIVDMSentence(3) 'Sequential message ID for multi-sentence messages
            Catch ex As Exception
            End Try

            'send fragment to multi part message builder
            FullStringParse = VDLConv.MultiPartMessage(FragmentCount, FragNum, PayloadFragmentNum, AISPayloadData)
            'only parse if multipart fragment sequence is complete
            If FullStringParse = "" Then
                'String is not complete so stop parse
                Exit Sub
            Else
                'use completed string
                AISPayloadData = FullStringParse
            End If

        Else 'If FragmentCount is 1 then it cannot be a MultiPartMessage
            'even if it looks like one 
            AISPayloadData = AIVDMSentence(5)

        End If
        MessageID = VDLConv.GetVDLMessageID(AISPayloadData)
        HandleVDMMessage(MessageID, AISPayloadData, UsedChkSum)


    End Sub

    ''' <summary>
    ''' parse a !AIVDO sentence into its composite words 
    ''' and check for a CRC error
    ''' </summary>
    ''' <param name="AIVDOSentence"></param>
    ''' <remarks>
    ''' AIVDO Sentence as specified in ITU-R M.1371-3
    ''' 							Name			          		Field From NMEA_TO_AIVDM_SENTENCES.XLS
    ''' !AIVDO							 							1
    ''' Fragment Count													2
    ''' Fragment Number													3
    ''' Radio Channel code												4
    ''' AIS payload Data												5
    ''' Filler bits in payload data (is always set to 0)				6
    ''' Packet CRC														7
    ''' Example: !AIVDM,      ,1,?,B,8P>xc:@01@6;iwP00   6f2000000,4*06
    '''  
    ''' </remarks>
    Private Sub ParseAIVDOString(ByVal AIVDOSentence() As String)
        ' This counts comma-separated fields, not fragments. Only sentences with exactly 7 fields
        ' and a channel are handled.
        Dim FragmentCount As Integer = AIVDOSentence.Length
        If FragmentCount = 7 Then
            If AIVDOSentence(4) <> "" Then 'Only add if we really have a Tx Channel Code
                UpdateDiagStatus(DiagState.TX_OK)
                'This is the Tx that we ourselves sent

                'increase counters i.e. The AIVDO is usually sent by an AIS Tx to tell this
                'device (or other AIS VDO devices like a PC running Active AIS) that it is transmitting

                'increase counter only if not timed out
                If TX_TimeoutFlag = False Or (CurrentStatistics.NumTXA = 0 And CurrentStatistics.NumTXB = 0) _
             Or (CurrentStatistics.NumTXA = 1 And CurrentStatistics.NumTXB = 0) Then
                    ' Counting goes on while TX_TimeoutFlag is False. After a timeout it still
                    ' goes on while channel B is 0 and channel A is at most 1.
                    Select Case AIVDOSentence(4)
                        Case "A"
                            CurrentStatistics.NumTXA += 1
                        Case "B"
                            CurrentStatistics.NumTXB += 1
                    End Select
                End If
                If AIVDOSentence(5).StartsWith("B") Then
                End If
                'Beep when AIS Tx is detected, if the option is selected
                If BeepOnAISTransmissionToolStripMenuItem.Checked = True Then
                    ' The beep sounds for each AIVDO sentence with a channel, whether or not it
                    ' was counted.
                    My.Computer.Audio.PlaySystemSound(Media.SystemSounds.Beep)
                End If

            End If
        End If

    End Sub


    ''' <summary>
    ''' Parse $AISSD sent by GPS2AIS module setting static data
    ''' </summary>
    ''' <param name="AISSDString"></param>
    ''' <remarks></remarks>
    Private Sub ParseAISSDString(ByVal AISSDString() As String)
        ' Trailing "@" padding is stripped. Val then CInt turns a non-numeric dimension into 0
        ' instead of throwing, and "12abc" into 12.
        CurrentStaticData.CallSign = AISSDString(1).TrimEnd("@")
        CurrentStaticData.Name = AISSDString(2).TrimEnd("@")
        CurrentStaticData.DimensionA = CInt(Val(AISSDString(3)))
        CurrentStaticData.DimensionB = CInt(Val(AISSDString(4)))
        CurrentStaticData.DimensionC = CInt(Val(AISSDString(5)))
        CurrentStaticData.DimensionD = CInt(Val(AISSDString(6)))
        UpdateStaticDataDisplay()

    End Sub

    ''' <summary>
    ''' Parse $AIVSD sent by GPS2AIS module setting static data
    ''' </summary>
    ''' <param name="AIVSDString"></param>
    ''' <remarks></remarks>
    Private Sub ParseAIVSDString(ByVal AIVSDString() As String)
        ' Val gives 0 for a non-numeric vessel type.
        CurrentStaticData.VesselType = Val(AIVSDString(1))
        UpdateStaticDataDisplay()

    End Sub


    ''' <summary>
    ''' Parse the Comma Sep Variables in the PSRT string and make sure
    ''' The correct Checkbox states
    ''' </summary>
    ''' <remarks>See Protocol Design Document for further information </remarks>
    Private Sub ParsePSRTString(ByVal PSRTString() As String)
        Dim LEDVal As String
        Dim BaudConfig As String

        Dim RS422outBaudConfig As Integer
        Dim RS422inBaudConfig As Integer
        Dim RS232BaudConfig As Integer

        Dim FindIndex As Integer

        Dim ALMConfig As String
        Dim GPSRateConfig As String
        Dim VersionParts() As String
        Dim TXStatusConfig As Integer
        Dim SAR As Integer
        Dim SRMTextEnableConfig As Integer
        Dim SBASEnableConfig As Integer

        Select Case PSRTString(1)

            Case "010" 'This is a response to the PSRT,010,?
                ' Field 4 is the last field and ends in "*hh". Remove(9) keeps the first nine
                ' characters, e.g. "123456789*5A" gives "123456789", and needs a field longer than
                ' nine. An all-zeros MMSI is reported as bad.
                CurrentStaticData.MMSI = PSRTString(4).Remove(9) '9 chars max for MMSI
                UpdateStaticDataDisplay()
                If CurrentStaticData.MMSI <> "000000000" Then
                    UpdateDiagStatus(DiagState.MMSI_OK)
                Else
                    UpdateDiagStatus(DiagState.MMSI_BAD)
                End If
            Case "SWF" 'This is a response to the PSRT,SWF,?
                ' Field 2 is a dotted version, major.variant, optionally followed by revision and
                ' dev. "3.1.4" gives major 3, variant 1, revision 4, dev 0. With fewer than two
                ' parts, major, variant and revision keep their previous values.
                VersionParts = PSRTString(2).Split("."c)
                If VersionParts.Length > 3 Then
                    CurrentVersionInfo.AISSWVerDev = CInt(VersionParts(3))
                Else
                    CurrentVersionInfo.AISSWVerDev = 0
                End If
                If VersionParts.Length >= 2 Then
                    CurrentVersionInfo.AISSWVerMaj = CInt(VersionParts(0))
                    CurrentVersionInfo.AISSWVariant = CInt(VersionParts(1))
                    If VersionParts.Length > 2 Then
                        CurrentVersionInfo.AISSWVerRev = CInt(VersionParts(2))
                    Else
                        CurrentVersionInfo.AISSWVerRev = 0
                    End If
                    If VersionParts.Length > 3 Then
                        CurrentVersionInfo.AISSWVerDev = CInt(VersionParts(3))
                    Else
                        CurrentVersionInfo.AISSWVerDev = 0
                    End If
                End If

                ' Remove(2) keeps the first two characters of the last field and drops the
                ' checksum, e.g. "12*3C" gives 12.
                CurrentVersionInfo.FPGAVer = CInt(PSRTString(3).Remove(2)) ' Remove all but the first Byte
                ConfigureAppVersion(CurrentVersionInfo.AISSWVariant, CurrentVersionInfo.AISSWVerMaj, CurrentVersionInfo.AISSWVerRev, CurrentVersionInfo.AISSWVerDev, CurrentVersionInfo.FPGAVer)

            Case "SNO" 'This is a response to the PSRT,SerNo,?
                If PSRTString.Length >= 3 Then
                    ' The field needs at least 10 characters. The first two are dropped and the
                    ' next eight kept, e.g. "XX12345678*4F" gives "12345678". Otherwise the
                    ' previous serial number is shown again.
                    If PSRTString(2).Length >= 10 Then
                        'only use last 8 numbers
                        CurrentVersionInfo.SerNo = PSRTString(2).Remove(0, 2).Substring(0, 8)
                    End If
                End If
                LabelSerNo.Text = CurrentVersionInfo.SerNo

            Case "SRM" 'This is a response to the PSRT,SRM,?
                ' Field 4 must be longer than 7 characters for Remove(7); its first 7 become the
                ' vendor ID.
                If PSRTString.Length > 4 Then
                    CurrentStaticData.VendorID = PSRTString(4).Remove(7)
                End If
                ' Field 2 equal to 1 means a switch mode is set. In field 3 the tens digit picks
                ' the LED use (0 switch, 1 RX traffic) and the units digit the switch mode, e.g.
                ' 12 is TxOff with the RX traffic LED. ComposeNMEASRM writes the same codes, so
                ' the two must change together.
                If Val(PSRTString(2)) = 1 Then
                    Select Case Val(PSRTString(3))
                        Case 0
                            CurrentStaticData.SRMConfig = SRMType.NoSwitch
                            CurrentStaticData.LEDConfig = BlueLEDType.SwitchFunction
                        Case 1
                            CurrentStaticData.SRMConfig = SRMType.SRM
                            CurrentStaticData.LEDConfig = BlueLEDType.SwitchFunction
                        Case 2
                            CurrentStaticData.SRMConfig = SRMType.TxOff
                            CurrentStaticData.LEDConfig = BlueLEDType.SwitchFunction
                        Case 3
                            CurrentStaticData.SRMConfig = SRMType.TXToggle
                            CurrentStaticData.LEDConfig = BlueLEDType.SwitchFunction
                        Case 10
                            CurrentStaticData.SRMConfig = SRMType.NoSwitch
                            CurrentStaticData.LEDConfig = BlueLEDType.RX_TrafficFunction
                        Case 11
                            CurrentStaticData.SRMConfig = SRMType.SRM
                            CurrentStaticData.LEDConfig = BlueLEDType.RX_TrafficFunction
                        Case 12
                            CurrentStaticData.SRMConfig = SRMType.TxOff
                            CurrentStaticData.LEDConfig = BlueLEDType.RX_TrafficFunction
                        Case 13
                            CurrentStaticData.SRMConfig = SRMType.TXToggle
                            CurrentStaticData.LEDConfig = BlueLEDType.RX_TrafficFunction
                        Case Else
                            CurrentStaticData.SRMConfig = SRMType.NoSwitch
                            CurrentStaticData.LEDConfig = BlueLEDType.SwitchFunction
                    End Select

                Else
                    CurrentStaticData.SRMConfig = SRMType.NoSwitch
                    ' With no switch mode, only the LED use is read from field 3, and any value
                    ' above 9 means RX traffic.
                    If Val(PSRTString(3)) > 9 Then
                        CurrentStaticData.LEDConfig = BlueLEDType.RX_TrafficFunction
                    Else
                        CurrentStaticData.LEDConfig = BlueLEDType.SwitchFunction
                    End If
                End If

            Case "VER" 'This is a response to the PSRT,Ver,?
                ' A VER reply advances the update state machine only while it waits on a power
                ' cycle. The second check sees whatever state the first step left.
                If CurrentUpdateState = UpdateState.WaitFirstPowerCycle Then
                    CurrentUpdateState = UpdateState.SendBootPass
                    UpdateStateMachine()
                End If
                If CurrentUpdateState = UpdateState.WaitSecondPowerCycle Then
                    CurrentUpdateState = UpdateState.UpdateComplete
                    UpdateStateMachine()
                End If
            Case "LED" 'This is a response to the PSRT,LED,?
                ' Only the first two characters are read, as a decimal number; the rest of the
                ' last field is the checksum.
                LEDVal = Bin.Conversion.IntToBin(CInt(PSRTString(2).Substring(0, 2)), 4)
                UpdateLEDdisplay(LEDVal) 'Only Retreive first byte
            Case "ADC"
                'Note that the VSWR display does not show very low values
                '(But this is the limit of the VSWR graph)
                CurrentADCValues.ForwardPwr = CInt(PSRTString(2))
                CurrentADCValues.ReversePwr = CInt(PSRTString(3))
                CurrentADCValues.RSSIRx1 = CInt(PSRTString(4))
                CurrentADCValues.RSSIRx2 = CInt(PSRTString(5))
                CurrentADCValues.PSU3V3 = CInt(PSRTString(6))
                CurrentADCValues.PSU6V = CInt(PSRTString(7))
                ' Field 8 is last, so only its first four characters are taken. The other fields
                ' must be plain integers or CInt throws.
                CurrentADCValues.PSU12V = CInt(PSRTString(8).Substring(0, 4))
                UpdateADCDisplay()

            Case "SER" 'This is a response to the PSRT,Ser,?

                BaudConfig = PSRTString(4).Substring(0, 4)
                'Need To convert this from hex to Bin 
                BaudConfig = Bin.Conversion.HexToBin(BaudConfig)
                'Parse the bins and convert to decimal (as the lookup table has index 0 to 15)
                RS232BaudConfig = CInt(Bin.Conversion.BinToUInt(BaudConfig.Substring(4, 3)))
                ' The hex digits become a binary string read from the left: characters 1 to 3 give
                ' the RS422 input code, 4 to 6 the RS232 code and 10 to 12 the RS422 output code,
                ' each 0 to 7. Substring(10, 3) needs a string of at least 13 characters.
                RS422outBaudConfig = CInt(Bin.Conversion.BinToUInt(BaudConfig.Substring(10, 3)))
                RS422inBaudConfig = CInt(Bin.Conversion.BinToUInt(BaudConfig.Substring(1, 3)))
                'Look up actual baud from config value and check for valid
                'Config value in range
                If RS232BaudConfig <> 0 And RS232BaudConfig < BaudLookUp.Length Then
                    CurrentBaudSettings.RS232Baud = BaudLookUp(RS232BaudConfig)
                End If

                If RS422inBaudConfig <> 0 And RS422inBaudConfig < BaudLookUp.Length Then
                    CurrentBaudSettings.RS422inBaud = BaudLookUp(RS422inBaudConfig)
                ElseIf RS422inBaudConfig = 0 Then
                End If

                If RS422outBaudConfig <> 0 And RS422outBaudConfig < BaudLookUp.Length Then
                    CurrentBaudSettings.RS422outBaud = BaudLookUp(RS422outBaudConfig)
                End If

                'RS232 Baud to be variable in the future
                'For now only ensure it is selected
                'BaudRate
                FindIndex = ComboBoxRS232Baud.FindString(CurrentBaudSettings.RS232Baud)
                ' FindString takes the first item that starts with the text. With no match, the
                ' RS232 and RS422 output selections stay unchanged.
                If FindIndex <> -1 Then
                    ComboBoxRS232Baud.SelectedIndex = FindIndex

                End If
                'RS422Out Baud 
                FindIndex = ComboBoxRS422outBaud.FindString(CurrentBaudSettings.RS422outBaud)
                If FindIndex <> -1 Then
                    ComboBoxRS422outBaud.SelectedIndex = FindIndex

                End If

                'RS422In Baud 
                FindIndex = ComboBoxRS422inBaud.FindString(CurrentBaudSettings.RS422inBaud)
                ' An RS422 input rate not found in the list selects item 1 instead.
                If FindIndex <> -1 Then
                    ComboBoxRS422inBaud.SelectedIndex = FindIndex
                Else : ComboBoxRS422inBaud.SelectedIndex = 1
                End If

            Case "ALM" 'This is a response to the PSRT,Alm,?

                ' Only the first two characters are compared. Any other code leaves both buttons
                ' unchanged, but the update button is still disabled. GER below follows the same
                ' rule.
                ALMConfig = PSRTString(2).Substring(0, 2)

                Select Case ALMConfig
                    Case "00"
                        RadioButtonALM_ALL.Checked = True
                        RadioButtonALM_ACTIVE.Checked = False
                    Case "01"
                        RadioButtonALM_ALL.Checked = False
                        RadioButtonALM_ACTIVE.Checked = True
                End Select
                ButtonUpdateALM.Enabled = False
            Case "GER" 'This is a response to the PSRT,Ger,?
                GPSRateConfig = PSRTString(2).Substring(0, 2)

                Select Case GPSRateConfig
                    Case "00"
                        RadioButtonGPSRateLow.Checked = True
                        RadioButtonGPSRateHigh.Checked = False
                        RadioButtonGPSOff.Checked = False
                    Case "01"
                        RadioButtonGPSRateHigh.Checked = True
                        RadioButtonGPSRateLow.Checked = False
                        RadioButtonGPSOff.Checked = False
                    Case "02"
                        RadioButtonGPSRateHigh.Checked = False
                        RadioButtonGPSRateLow.Checked = False
                        RadioButtonGPSOff.Checked = True

                End Select
                ButtonUpdateGPSRate.Enabled = False

            Case "VEN" 'This is a response to the PSRT,VEN,?
                ' The vendor ID joins fields 2 and 3 with the first six characters of field 4,
                ' e.g. "AB", "12", "345678*1C" give "AB-12-345678".
                CurrentStaticData.VendorID = PSRTString(2) & "-" & PSRTString(3) & "-" & PSRTString(4).Substring(0, 6)
                MaskedTextBoxVendor.Enabled = False

            Case "TXS" 'This is a response to the PSRT,TXS,?

                TXStatusConfig = CInt(PSRTString(2).Substring(0, 4))
                UpdateTxStatusDisplay(TXStatusConfig)
            Case "RATE"
                'set the value in the text box, but check first to ensure it passes validation
                SAR = CInt(PSRTString(3).Substring(0, 2))
                If SAR >= 2 And SAR <= 30 Then
                    NumericUpDownSAR.Value = SAR 'Might throw an error msg...but should not as already checked
                    RadioButtonSAREnable.Checked = True
                    ButtonUpdateSAR.Enabled = False
                End If
                If SAR = 1 Then
                    RadioButtonSARDisable.Checked = True
                    ButtonUpdateSAR.Enabled = False
                End If

            Case "STXT" 'This is a response to the PSRT,STxT,?
                ' Val gives 0 for a non-numeric field, which selects the default text.
                SRMTextEnableConfig = CInt(Val(PSRTString(2)))
                If SRMTextEnableConfig = 0 Then
                    RadioButtonSRMDefault.Checked = True
                    RadioButtonSRMCustom.Checked = False
                Else
                    RadioButtonSRMDefault.Checked = False
                    RadioButtonSRMCustom.Checked = True
                    'Extract just the text from the UART read back
                    'trim any remaining trailing @ sign
                    Dim myindex As Integer = PSRTString(3).IndexOf("*")
                    ' Field 3 must contain "*". The text before it is kept and trailing "@"
                    ' padding is trimmed.
                    Dim myString As String = PSRTString(3).Substring(0, myindex)
                    MaskedTextBoxSRMText.Text = myString.TrimEnd("@")
                End If
                ButtonUpdateSRMText.Enabled = False


            Case "SBAS" 'This is a response to the PSRT,SBAS,?
                ' Any nonzero value enables. A non-numeric field reads as 0 and disables.
                SBASEnableConfig = CInt(Val(PSRTString(2)))
                If SBASEnableConfig = 0 Then
                    RadioButtonEnableWAAS.Checked = False
                    RadioButtonDisableWAAS.Checked = True
                Else
                    RadioButtonEnableWAAS.Checked = True
                    RadioButtonDisableWAAS.Checked = False
                End If
                ButtonUpdateWAAS.Enabled = False
        End Select


    End Sub

    Public Function ComposeNMEAMMSI(ByVal MMSI As String) As String
        Dim myCmd As String = ""
        ' The MMSI goes in field 4, the same field the 010 reply is read from.
        myCmd &= "$PSRT,010,,," & MMSI & "*"
        ' The checksum is computed from the text built so far, so every field and the "*" must be
        ' appended before this call.
        myCmd &= CalcNMEAChkSum(myCmd)
        Return myCmd

    End Function

    Public Function ComposeNMEAAISSD(ByVal NewStaticData As StaticData) As String
        Dim myCmd As String = ""
        myCmd &= "$AISSD,"
        ' Fields follow the order ParseAISSDString reads back: call sign, name, then dimensions A
        ' to D.
        myCmd &= NewStaticData.CallSign & ","
        myCmd &= NewStaticData.Name & ","
        myCmd &= NewStaticData.DimensionA & ","
        myCmd &= NewStaticData.DimensionB & ","
        myCmd &= NewStaticData.DimensionC & ","
        myCmd &= NewStaticData.DimensionD & ","
        ' The two trailing fields are always 1 and 0.
        myCmd &= "1,0" & "*"
        myCmd &= CalcNMEAChkSum(myCmd)
        Return myCmd

    End Function

    Public Function ComposeNMEASRM(ByVal NewStaticData As StaticData) As String
        Dim myCmd As String = ""
        myCmd &= "$PSRT,SRM,"

        If NewStaticData.LEDConfig = BlueLEDType.SwitchFunction Then
            Select Case NewStaticData.SRMConfig
                Case SRMType.NoSwitch
                    myCmd &= "00,00,"
                Case SRMType.SRM
                    myCmd &= "01,01,"
                Case SRMType.TxOff
                    myCmd &= "01,02,"
                Case SRMType.TXToggle
                    myCmd &= "01,03,"
            End Select
        ElseIf NewStaticData.LEDConfig = BlueLEDType.RX_TrafficFunction Then
            Select Case NewStaticData.SRMConfig
                Case SRMType.NoSwitch
                    myCmd &= "00,10,"
                Case SRMType.SRM
                    myCmd &= "01,11,"
                Case SRMType.TxOff
                    myCmd &= "01,12,"
                Case SRMType.TXToggle
                    myCmd &= "01,13,"
            End Select

        End If

        ' The vendor ID goes in field 4, where the SRM reply is read from.
        myCmd &= NewStaticData.VendorID & "*"
        myCmd &= CalcNMEAChkSum(myCmd)
        Return myCmd

    End Function
    Public Function ComposeNMEAVSD(ByVal NewStaticData As StaticData) As String
        Dim myCmd As String = ""
        myCmd &= "$AIVSD,"
        ' The vessel type is the only field set; the eight after it are left empty.
        myCmd &= NewStaticData.VesselType & ",,,,,,,,*"
        myCmd &= CalcNMEAChkSum(myCmd)
        Return myCmd

    End Function

End Class
