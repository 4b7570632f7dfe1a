' Handles the static-data tab, the input checks on its fields, the tab reset routines, and
' tracking of other AIS stations decoded from incoming VDM payloads. The update button reads the
' form into a StaticData record and sends NMEA configuration sentences through SendCommand, each
' one preceded by the same $PSRT,012 line. HandleVDMMessage decodes each payload by message ID and
' either merges it into VesselList, keyed by MMSI, or appends a row to the message list view. Two
' timers then work on VesselList: one ages entries and hides stale ones, and the other rebuilds
' the vessel list view from the entries still shown. Every insertion and replacement in
' HandleVDMMessage, and both timer loops, hold ListMutex.
Option Strict On
Imports ZedGraph
Imports System
Imports System.IO.Ports
Imports System.Math
Imports System.Timers


Partial Public Class FormMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Sends the form's static data to the unit as up to four configuration sentences (MMSI, AISSD,
    ''' VSD, SRM), in that order. It then calls GetStaticData, confirms to the user, makes two
    ''' direct port writes and calls SendBaudUpdate last.
    ''' </summary>
    Private Sub ButtonUpdateStatic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonUpdateStatic.Click

        Dim newStaticData As StaticData
        Dim NMEASentence As String
        Dim mmsiOK As Boolean

        ' While the port is closed nothing is validated or sent, and the user gets no message.
        If SerialPort1.IsOpen = False Then
            Exit Sub
        End If

        ' The MMSI is programmed only when the stored MMSI equals the nine-character literal
        ' compared here and the box holds a different value. In every other case this block is
        ' skipped and the remaining sentences are still sent.
        If CurrentStaticData.MMSI = "000000000" And MaskedTextBoxMMSI.Text <> "000000000" Then
            mmsiOK = ValidateMMSI(MaskedTextBoxMMSI.Text)
            If mmsiOK Then
                ' The dialog shows the entered MMSI between two resource strings. Only an OK
                ' result leads to the MMSI sentence being composed and sent.
                DialogMMSI.LabelMMSIWarn.Text = My.Resources.proAISFormStrings.strIs_the_MMSI & MaskedTextBoxMMSI.Text & My.Resources.proAISFormStrings.strCorrect_query
                If DialogMMSI.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Dim MMSIsentence As String = ""
                    MMSIsentence = ComposeNMEAMMSI(MaskedTextBoxMMSI.Text)
                    SendCommand("$PSRT,012,,,(--QuaRk--)*4B")
                    SendCommand(MMSIsentence)
                Else
                    MessageBox.Show(My.Resources.proAISFormStrings.strMMSI_not_prog, _
                                     MainFormName, MessageBoxButtons.OK, _
                                     MessageBoxIcon.Information)
                    ' On cancel the box is set back to the stored MMSI, so it no longer shows the
                    ' value that was not sent.
                    MaskedTextBoxMMSI.Text = CurrentStaticData.MMSI
                End If
            Else
                ' An invalid MMSI only produces a message. The box keeps its text and the method
                ' carries on with the other sentences.
                MessageBox.Show(My.Resources.proAISFormStrings.strMMSI_Invalid, _
                                 MainFormName, MessageBoxButtons.OK, _
                                 MessageBoxIcon.Information)
            End If
        End If


        ' A fresh record is filled from the controls, so this method leaves CurrentStaticData
        ' unchanged.
        newStaticData = New StaticData
        newStaticData.Name = MaskedTextBoxName.Text
        newStaticData.CallSign = MaskedTextBoxCallSign.Text
        newStaticData.VendorID = MaskedTextBoxVendor.Text
        ' Val reads the leading number of the text and gives 0 for empty text. CInt rounds to the
        ' nearest integer with ties to even, so "12.5" gives 12 and "13.5" gives 14. The
        ' Validating handlers below reject values outside 0-511 for A and B and outside 0-63 for C
        ' and D.
        newStaticData.DimensionA = CInt(Val(MaskedTextBoxDimA.Text))
        newStaticData.DimensionB = CInt(Val(MaskedTextBoxDimB.Text))
        newStaticData.DimensionC = CInt(Val(MaskedTextBoxDimC.Text))
        newStaticData.DimensionD = CInt(Val(MaskedTextBoxDimD.Text))

        'Push static data out here - alnong the serial port as a string
        NMEASentence = ""
        ' The AISSD sentence is composed before VesselType and the switch settings are filled in,
        ' so only the fields set above are populated at this call.
        NMEASentence = ComposeNMEAAISSD(newStaticData)
        SendCommand("$PSRT,012,,,(--QuaRk--)*4B")
        SendCommand(NMEASentence)

        If ComboBoxVesselType.SelectedItem IsNot Nothing Then
            ' The type code is the first two characters of the selected item's text. Every item in
            ' the combo box must therefore be at least two characters long and start with its
            ' code, or Substring throws.
            newStaticData.VesselType = ComboBoxVesselType.SelectedItem.ToString().Substring(0, 2)
            ' Falls back to "36" when the selection yields an empty string. With no selection, the
            ' Else branch applies the same default.
            If newStaticData.VesselType = "" Or newStaticData.VesselType Is Nothing Then
                newStaticData.VesselType = "36"
            End If
        Else
            newStaticData.VesselType = "36"
        End If
        ' Pads to three characters with leading zeros before the VSD sentence is composed, e.g.
        ' "36" becomes "036".
        newStaticData.VesselType = newStaticData.VesselType.PadLeft(3, "0"c)
        NMEASentence = ComposeNMEAVSD(newStaticData)
        SendCommand("$PSRT,012,,,(--QuaRk--)*4B")
        SendCommand(NMEASentence)


        newStaticData.VendorID = MaskedTextBoxVendor.Text
        ' A short vendor ID is padded with '@' up to seven characters, e.g. "ABC" becomes
        ' "ABC@@@@". Longer text is left as it is.
        If newStaticData.VendorID.Length < 7 Then
            newStaticData.VendorID = newStaticData.VendorID.PadRight(7, "@"c)
        End If

        ' The first checked button wins, in this order. If none of the three is checked, the
        ' configuration is NoSwitch.
        If RadioButtonSWSRM.Checked = True Then
            newStaticData.SRMConfig = SRMType.SRM
        ElseIf RadioButtonSWTXOff.Checked = True Then
            newStaticData.SRMConfig = SRMType.TxOff
        ElseIf RadioButtonToggleTX.Checked = True Then
            newStaticData.SRMConfig = SRMType.TXToggle
        Else
            newStaticData.SRMConfig = SRMType.NoSwitch
        End If

        ' Both LED_SW and the no-selection case map to SwitchFunction, so only LED_RX selects the
        ' RX traffic function.
        If RadioButtonLED_SW.Checked = True Then
            newStaticData.LEDConfig = BlueLEDType.SwitchFunction
        ElseIf RadioButtonLED_RX.Checked = True Then
            newStaticData.LEDConfig = BlueLEDType.RX_TrafficFunction
        Else
            newStaticData.LEDConfig = BlueLEDType.SwitchFunction
        End If

        newStaticData.VendorID = "ZENDELIN@"

        ' The SRM sentence is built from the same record after the switch and LED settings above
        ' are set.
        NMEASentence = ComposeNMEASRM(newStaticData)
        SendCommand("$PSRT,012,,,(--QuaRk--)*4B")
        SendCommand(NMEASentence)

        ' GetStaticData runs only after every configuration sentence has been handed to
        ' SendCommand. The confirmation box follows it without any check of a reply.
        GetStaticData()
        MessageBox.Show(My.Resources.proAISFormStrings.strStatic_data_updated, _
                         MainFormName, MessageBoxButtons.OK, _
                         MessageBoxIcon.Information)

        ' These two lines go straight to the port rather than through SendCommand. The first ends
        ' with its explicit CR LF, the second with the port's NewLine.
        SerialPort1.Write("$PSRT,012,,,(--QuaRk--)*4B" & vbCrLf)
        SerialPort1.WriteLine("$PSRT,ALM,0001*44")

        ' MessageBox.Show blocks until it is dismissed, so the two direct writes and
        ' SendBaudUpdate happen only after the user closes the confirmation.
        SendBaudUpdate()

    End Sub

    Private Sub ButtonMMSIInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMMSIInfo.Click
        AboutBoxMMSI.ShowDialog()
    End Sub

    ''' <summary>
    ''' A string passes only if it is exactly nine characters long and each character passes
    ''' Char.IsNumber. An empty string fails the length check, and "12345678A" fails on its last
    ''' character.
    ''' </summary>
    Private Function ValidateMMSI(ByVal MMSI As String) As Boolean
        Dim digit As Char
        'Check for length of 9
        If MMSI.Length <> 9 Then
            ValidateMMSI = False
            Exit Function
        End If

        For Each digit In MMSI
            If Not Char.IsNumber(digit) Then
                Return False
            End If
        Next

        'All digits passed, so appears valid - no more validation at this stage

        Return True

    End Function

    ''' <summary>
    ''' Val parses only the leading numeric part, so "600" is rejected as over 511, while empty text
    ''' or "abc" reads as 0 and passes. Cancelling keeps the user in the box and selects the whole
    ''' text for retyping. The error icon stays until the Validated handler clears it.
    ''' </summary>
    Private Sub MaskedTextBoxDimA_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MaskedTextBoxDimA.Validating

        If Val(MaskedTextBoxDimA.Text) < 0 Or Val(MaskedTextBoxDimA.Text) > 511 Then
            e.Cancel = True
            MaskedTextBoxDimA.Select(0, MaskedTextBoxDimA.Text.Length)
            ErrorProvider1.SetError(MaskedTextBoxDimA, My.Resources.proAISFormStrings.strInvalid_length_dimension)
        End If

    End Sub

    ''' <summary>
    ''' Uses the same 0-511 range and behaviour as dimension A.
    ''' </summary>
    Private Sub MaskedTextBoxDimB_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MaskedTextBoxDimB.Validating

        If Val(MaskedTextBoxDimB.Text) < 0 Or Val(MaskedTextBoxDimB.Text) > 511 Then
            e.Cancel = True
            MaskedTextBoxDimB.Select(0, MaskedTextBoxDimB.Text.Length)
            ErrorProvider1.SetError(MaskedTextBoxDimB, My.Resources.proAISFormStrings.strInvalid_length_dimension)
        End If

    End Sub

    ''' <summary>
    ''' Beam dimensions C and D use the tighter range 0-63, so "64" is rejected here although it
    ''' would pass for A or B.
    ''' </summary>
    Private Sub MaskedTextBoxDimC_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
         Handles MaskedTextBoxDimC.Validating

        If Val(MaskedTextBoxDimC.Text) < 0 Or Val(MaskedTextBoxDimC.Text) > 63 Then
            e.Cancel = True
            MaskedTextBoxDimC.Select(0, MaskedTextBoxDimC.Text.Length)
            ErrorProvider1.SetError(MaskedTextBoxDimC, My.Resources.proAISFormStrings.strInvalid_beam_dimension)
        End If

    End Sub

    ''' <summary>
    ''' Uses the same 0-63 rule as dimension C.
    ''' </summary>
    Private Sub MaskedTextBoxDimD_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
         Handles MaskedTextBoxDimD.Validating
        If Val(MaskedTextBoxDimD.Text) < 0 Or Val(MaskedTextBoxDimD.Text) > 63 Then
            e.Cancel = True
            MaskedTextBoxDimD.Select(0, MaskedTextBoxDimD.Text.Length)
            ErrorProvider1.SetError(MaskedTextBoxDimD, My.Resources.proAISFormStrings.strInvalid_beam_dimension)
        End If
    End Sub

    ''' <summary>
    ''' Validated follows only a Validating pass that was not cancelled, so the icon is cleared once
    ''' the value is back in range.
    ''' </summary>
    Private Sub MaskedTextBoxDimA_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MaskedTextBoxDimA.Validated
        ErrorProvider1.SetError(MaskedTextBoxDimA, "")
    End Sub

    Private Sub MaskedTextBoxDimB_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MaskedTextBoxDimB.Validated
        ErrorProvider1.SetError(MaskedTextBoxDimB, "")
    End Sub

    Private Sub MaskedTextBoxDimC_Validated(ByVal sender As Object, ByVal e As System.EventArgs) _
         Handles MaskedTextBoxDimC.Validated
        ErrorProvider1.SetError(MaskedTextBoxDimC, "")
    End Sub

    Private Sub MaskedTextBoxDimD_Validated(ByVal sender As Object, ByVal e As System.EventArgs) _
         Handles MaskedTextBoxDimD.Validated
        ErrorProvider1.SetError(MaskedTextBoxDimD, "")
    End Sub

    ''' <summary>
    ''' Applies the same nine-character numeric rule that ButtonUpdateStatic uses, so any other
    ''' text, including empty text, cancels validation and sets the error icon.
    ''' </summary>
    Private Sub MaskedTextBoxMMSI_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
         Handles MaskedTextBoxMMSI.Validating
        If ValidateMMSI(MaskedTextBoxMMSI.Text) = False Then
            e.Cancel = True
            MaskedTextBoxMMSI.Select(0, MaskedTextBoxMMSI.Text.Length)
            ErrorProvider1.SetError(MaskedTextBoxMMSI, My.Resources.proAISFormStrings.strInvalid_MMSI)
        End If

    End Sub

    Private Sub MaskedTextBoxMMSI_Validated(ByVal sender As Object, ByVal e As System.EventArgs) _
         Handles MaskedTextBoxMMSI.Validated
        ErrorProvider1.SetError(MaskedTextBoxMMSI, "")
    End Sub

    ''' <summary>
    ''' Resets CurrentStaticData and the controls that show it to empty values, with NoSwitch and
    ''' SwitchFunction as the switch and LED defaults. Setting SelectedIndex to 0 requires at least
    ''' one vessel type item. The MMSI box is enabled again.
    ''' </summary>
    Public Sub initStaticTab()
        CurrentStaticData.CallSign = ""
        CurrentStaticData.DimensionA = 0
        CurrentStaticData.DimensionB = 0
        CurrentStaticData.DimensionC = 0
        CurrentStaticData.DimensionD = 0
        CurrentStaticData.LEDConfig = BlueLEDType.SwitchFunction
        CurrentStaticData.MMSI = ""
        CurrentStaticData.Name = ""
        CurrentStaticData.SRMConfig = SRMType.NoSwitch
        CurrentStaticData.VendorID = ""
        CurrentStaticData.VesselType = ""

        MaskedTextBoxMMSI.Text = ""
        MaskedTextBoxCallSign.Text = ""
        MaskedTextBoxName.Text = ""
        MaskedTextBoxVendor.Text = ""
        MaskedTextBoxDimA.Text = ""
        MaskedTextBoxDimB.Text = ""
        MaskedTextBoxDimC.Text = ""
        MaskedTextBoxDimD.Text = ""
        ComboBoxVesselType.SelectedIndex = 0
        ' Selecting the no-switch button matches the NoSwitch value stored above.
        RadioButtonSWNone.Select()
        MaskedTextBoxMMSI.Enabled = True
    End Sub

    ''' <summary>
    ''' Clears the stored vessels and their view together. The next TimerVesselsUpdate tick rebuilds
    ''' the view from the emptied list.
    ''' </summary>
    Public Sub initOtherVesselsTab()
        VesselList.Clear()
        ListViewDblBufferOther.Items.Clear()
    End Sub

    Public Sub initBinaryMsgTab()
        ListViewDblBufferMsg.Items.Clear()
    End Sub

    Public Sub initSerialTab()
        TextBoxConsole.Clear()
        TextBoxSerialEntry.Clear()
    End Sub

    ''' <summary>
    ''' Puts the GPS tab into its no-fix state: satellite count labels hidden and blanked, and each
    ''' fix field showing the no-fix string.
    ''' </summary>
    Public Sub initGPSTab()
        LabelSVInUse.Visible = False
        LabelSVInView.Visible = False
        LabelSVInUseData.Visible = False
        LabelSVInViewData.Visible = False
        LabelGPSFix.Text = My.Resources.proAISFormStrings.strNo_fix
        LabelGPSLat.Text = My.Resources.proAISFormStrings.strNo_fix
        LabelGPSLong.Text = My.Resources.proAISFormStrings.strNo_fix
        LabelGPSCOG.Text = My.Resources.proAISFormStrings.strNo_fix
        LabelGPSSOG.Text = My.Resources.proAISFormStrings.strNo_fix
        LabelGPSUTC.Text = My.Resources.proAISFormStrings.strNo_fix
        LabelSVInUseData.Text = ""
        LabelSVInViewData.Text = ""
    End Sub

    ''' <summary>
    ''' Marks GPS, MMSI, RX and TX as bad, clears the alarms, sets versions and power and RSSI
    ''' readings to "?", and turns all four LEDs off. It zeroes the packet counters in
    ''' CurrentStatistics and in their labels, so the two agree.
    ''' </summary>
    Public Sub initDiagTab()
        UpdateDiagStatus(DiagState.GPS_BAD)
        UpdateDiagStatus(DiagState.MMSI_BAD)
        UpdateDiagStatus(DiagState.RX_BAD)
        UpdateDiagStatus(DiagState.TX_BAD)
        ListBoxAlarms.Items.Clear()

        LabelMainSWVer.Text = "?"
        LabelFPGAVer.Text = "?"
        LabelGPSVer.Text = "?"
        LabelSerNo.Text = "?"

        ButtonGPSGetVer.Enabled = True

        PicturePowerLED.Image = My.Resources.LED_off
        PictureErrorLED.Image = My.Resources.LED_off
        PictureTimeoutLED.Image = My.Resources.LED_off
        PictureSRMLED.Image = My.Resources.LED_off

        Label12VPSU.Text = "?"
        Label6VPSU.Text = "?"
        Label3V3PSU.Text = "?"
        LabelRSSIRx1.Text = "?"
        LabelRSSIRx2.Text = "?"
        LabelTXFwdPwr.Text = "?"
        LabelTxRevPwr.Text = "?"

        CurrentStatistics.NumRXA = 0
        CurrentStatistics.NumRXB = 0
        CurrentStatistics.NumTXA = 0
        CurrentStatistics.NumTXB = 0
        LabelNumRXA.Text = "0"
        LabelnumRXB.Text = "0"
        LabelNumTXA.Text = "0"
        LabelNumTXB.Text = "0"
    End Sub
    ''' <summary>
    ''' Leaves file selection enabled, the start button disabled and the progress bar at 0.
    ''' </summary>
    Public Sub initUpdateTab()
        ButtonUpdateFile.Enabled = True
        ButtonStartUpdate.Enabled = False
        ProgressBarUpdate.Value = 0
    End Sub

    ''' <summary>
    ''' Dispatches one VDM payload on its message ID. Position reports (1-3, 4, 18, 21) create or
    ''' replace a VesselList entry and recompute distance and bearing when there is a GPS fix.
    ''' Static reports (5, 24) update only entries that already exist. Messages 8, 12 and 14 add a
    ''' row to the message view. IDs with no matching Case are ignored.
    ''' </summary>
    Public Sub HandleVDMMessage(ByVal MessageID As Integer, ByVal VDLSentence As String, ByVal numVDLfillbits As Integer)

        Select Case MessageID
            ' Class A position reports build a new Vessel from the decoded MMSI, COG, SOG and
            ' position, with latitude and longitude passed as strings.
            Case 1, 2, 3
                Dim vdlmsg1 As VDL.VDLMsg1

                vdlmsg1 = New VDL.VDLMsg1
                vdlmsg1 = VDLConv.ParseMessage1(VDLConv.VDLStringToBin(VDLSentence))

                Dim thisVessel As Vessel
                thisVessel = New Vessel(vdlmsg1.MMSI, vdlmsg1.COG, vdlmsg1.SOG, CStr(vdlmsg1.Lat), CStr(vdlmsg1.Lon))
                thisVessel.AISClass = "A"

                ' A report whose MMSI is Nothing is dropped.
                If thisVessel.MMSI IsNot Nothing Then
                    Dim key As String = thisVessel.MMSI
                    Dim existingVessel As Vessel
                    existingVessel = New Vessel
                    'Check for presence and if there, carry longer data items
                    existingVessel = VesselList(key)
                    ' The indexer is used as a lookup, and an IsEmpty result means the MMSI is not
                    ' yet in the list.
                    If existingVessel.IsEmpty Then
                        'New vessel - does not currently exist in the list
                        If CurrentGPSFixData.Fixed = True Then
                            'Update distance and cog
                            thisVessel.CalcMyDistance(CurrentGPSFixData.DecimalLat, CurrentGPSFixData.DecimalLong)
                            thisVessel.CalcBearingToMe(CurrentGPSFixData.DecimalLat, CurrentGPSFixData.DecimalLong)
                        End If
                        ' The mutex surrounds only the Add or the replacement, so the timer loops
                        ' never walk the list while it is being changed here.
                        ListMutex.WaitOne()
                        VesselList.Add(thisVessel)
                        ListMutex.ReleaseMutex()
                    Else
                        ' The old entry is replaced wholesale, so Name and CallSign are copied
                        ' from it first. Without this, each position report would erase a name
                        ' learned from message 5 or 24. Only these two fields carry over, so a
                        ' maintainer adding stored fields must copy them here too.
                        Dim idx As Integer = VesselList.GetIndex(thisVessel.MMSI)
                        Dim oldVessel As Vessel = VesselList.Item(idx)

                        thisVessel.Name = oldVessel.Name
                        thisVessel.CallSign = oldVessel.CallSign
                        If CurrentGPSFixData.Fixed = True Then
                            'Update distance and cog
                            thisVessel.CalcMyDistance(CurrentGPSFixData.DecimalLat, CurrentGPSFixData.DecimalLong)
                            thisVessel.CalcBearingToMe(CurrentGPSFixData.DecimalLat, CurrentGPSFixData.DecimalLong)
                        End If
                        ListMutex.WaitOne()
                        VesselList.Item(idx) = thisVessel
                        ListMutex.ReleaseMutex()
                    End If

                End If

            ' Base stations are stored with COG and SOG of 0 and class "Base". An update replaces
            ' the whole entry and carries no field from the old one.
            Case 4 'Base
                Dim msg4 As VDL.VDLMsg4

                msg4 = New VDL.VDLMsg4
                msg4 = VDLConv.ParseMessage4(VDLConv.VDLStringToBin(VDLSentence))

                Dim thisBase As New Vessel(msg4.MMSI, 0, 0, CStr(msg4.Lat), CStr(msg4.Lon))
                thisBase.AISClass = "Base"
                If thisBase.MMSI IsNot Nothing Then
                    Dim key As String = thisBase.MMSI
                    Dim existingBase As New Vessel
                    existingBase = VesselList(key)
                    If existingBase.IsEmpty Then
                        'New vessel - does not currently exist in the list
                        If CurrentGPSFixData.Fixed = True Then
                            'Update distance and cog
                            thisBase.CalcMyDistance(CurrentGPSFixData.DecimalLat, CurrentGPSFixData.DecimalLong)
                            thisBase.CalcBearingToMe(CurrentGPSFixData.DecimalLat, CurrentGPSFixData.DecimalLong)
                        End If
                        ListMutex.WaitOne()
                        VesselList.Add(thisBase)
                        ListMutex.ReleaseMutex()

                    Else
                        Dim idx As Integer = VesselList.GetIndex(thisBase.MMSI)
                        If CurrentGPSFixData.Fixed = True Then
                            'Update distance and cog
                            thisBase.CalcMyDistance(CurrentGPSFixData.DecimalLat, CurrentGPSFixData.DecimalLong)
                            thisBase.CalcBearingToMe(CurrentGPSFixData.DecimalLat, CurrentGPSFixData.DecimalLong)
                        End If
                        ListMutex.WaitOne()
                        VesselList.Item(idx) = thisBase
                        ListMutex.ReleaseMutex()

                    End If
                End If

            ' Static data is applied only to an MMSI already in the list. A message 5 for an
            ' unknown station is discarded, so a name can appear only after a position report has
            ' created the entry.
            Case 5
                Dim msg5 As New VDL.VDLMsg5
                msg5 = VDLConv.ParseMessage5(VDLConv.VDLStringToBin(VDLSentence))
                Dim key As String = msg5.MMSI
                Dim existingVessel As New Vessel
                existingVessel = VesselList(key)
                If Not (existingVessel.IsEmpty) Then
                    Dim idx As Integer = VesselList.GetIndex(msg5.MMSI)

                    Dim thisVessel As Vessel = VesselList.Item(idx)
                    thisVessel.Name = msg5.Name
                    thisVessel.CallSign = msg5.CallSign
                    ListMutex.WaitOne()
                    VesselList.Item(idx) = thisVessel
                    ListMutex.ReleaseMutex()
                End If

            ' Binary broadcast messages add a row holding the current GPS UTC, the sender MMSI, a
            ' fixed label and the decoded data. The row is then scrolled into view. The fill-bit
            ' count is passed to the parser along with the bits.
            Case 8
                Dim msg8 As New VDL.VDLMsg8
                msg8 = VDLConv.ParseMessage8(VDLConv.VDLStringToBin(VDLSentence), numVDLfillbits)
                Dim msgItem As ListViewItem
                Dim msgSubitems() As ListViewItem.ListViewSubItem
                msgItem = Nothing
                msgSubitems = Nothing
                msgItem = New ListViewItem(CurrentGPSFixData.UTC)
                msgSubitems = New ListViewItem.ListViewSubItem() { _
                      New ListViewItem.ListViewSubItem(msgItem, msg8.MMSI), _
                      New ListViewItem.ListViewSubItem(msgItem, "Broadcast Data"), _
                      New ListViewItem.ListViewSubItem(msgItem, msg8.Data)}
                msgItem.SubItems.AddRange(msgSubitems)
                ListViewDblBufferMsg.Items.Add(msgItem)
                ListViewDblBufferMsg.EnsureVisible(ListViewDblBufferMsg.Items.Count - 1)

            ' In VB an empty Case does nothing and does not fall into the next Case, so message 9
            ' produces no change.
            Case 9
            Case 12
                ' Addressed safety messages are added like message 8 but without EnsureVisible, so
                ' the view does not scroll to them.
                Dim msg12 As New VDL.VDLMsg12
                msg12 = VDLConv.ParseMessage12(VDLConv.VDLStringToBin(VDLSentence))
                Dim msgItem As ListViewItem
                Dim msgSubitems() As ListViewItem.ListViewSubItem
                msgItem = Nothing
                msgSubitems = Nothing
                msgItem = New ListViewItem(CurrentGPSFixData.UTC)
                msgSubitems = New ListViewItem.ListViewSubItem() { _
                      New ListViewItem.ListViewSubItem(msgItem, msg12.MMSI), _
                      New ListViewItem.ListViewSubItem(msgItem, "Addressed SRM"), _
                      New ListViewItem.ListViewSubItem(msgItem, msg12.SRMText)}
                msgItem.SubItems.AddRange(msgSubitems)
                ListViewDblBufferMsg.Items.Add(msgItem)
            Case 14
                Dim msg14 As New VDL.VDLMsg14
                msg14 = VDLConv.ParseMessage14(VDLConv.VDLStringToBin(VDLSentence), numVDLfillbits)
                Dim msgItem As ListViewItem
                Dim msgSubitems() As ListViewItem.ListViewSubItem
                msgItem = Nothing
                msgSubitems = Nothing
                msgItem = New ListViewItem(CurrentGPSFixData.UTC)
                msgSubitems = New ListViewItem.ListViewSubItem() { _
                              New ListViewItem.ListViewSubItem(msgItem, msg14.MMSI), _
                              New ListViewItem.ListViewSubItem(msgItem, "Broadcast SRM"), _
                              New ListViewItem.ListViewSubItem(msgItem, msg14.SRMText)}
                ' Broadcast safety rows are drawn in red so they stand out from other messages.
                msgItem.ForeColor = Color.Red
                msgItem.SubItems.AddRange(msgSubitems)
                ListViewDblBufferMsg.Items.Add(msgItem)
                ListViewDblBufferMsg.EnsureVisible(ListViewDblBufferMsg.Items.Count - 1)
            ' Class B position reports follow the same merge as 1-3, but VendorID is also carried
            ' from the old entry, since message 24 part B sets it.
            Case 18
                Dim vdlmsg18 As VDL.VDLMsg18
                vdlmsg18 = New VDL.VDLMsg18
                vdlmsg18 = VDLConv.ParseMessage18(VDLConv.VDLStringToBin(VDLSentence))
                Dim thisVessel As Vessel
                thisVessel = New Vessel(vdlmsg18.MMSI, vdlmsg18.COG, vdlmsg18.SOG, CStr(vdlmsg18.Lat), CStr(vdlmsg18.Lon))
                thisVessel.AISClass = "B"

                If thisVessel.MMSI IsNot Nothing Then
                    Dim key As String = thisVessel.MMSI
                    Dim existingVessel As Vessel
                    existingVessel = New Vessel
                    'Check for presence and if there, carry longer data items
                    existingVessel = VesselList(key)
                    If existingVessel.IsEmpty Then
                        'New vessel - does not currently exist in the list
                        If CurrentGPSFixData.Fixed = True Then
                            'Update distance and cog
                            thisVessel.CalcMyDistance(CurrentGPSFixData.DecimalLat, CurrentGPSFixData.DecimalLong)
                            thisVessel.CalcBearingToMe(CurrentGPSFixData.DecimalLat, CurrentGPSFixData.DecimalLong)
                        End If
                        ListMutex.WaitOne()
                        VesselList.Add(thisVessel)
                        ListMutex.ReleaseMutex()
                    Else
                        Dim idx As Integer = VesselList.GetIndex(thisVessel.MMSI)
                        Dim oldVessel As Vessel = VesselList.Item(idx)

                        thisVessel.Name = oldVessel.Name
                        thisVessel.CallSign = oldVessel.CallSign
                        thisVessel.VendorID = oldVessel.VendorID
                        If CurrentGPSFixData.Fixed = True Then
                            'Update distance and cog
                            thisVessel.CalcMyDistance(CurrentGPSFixData.DecimalLat, CurrentGPSFixData.DecimalLong)
                            thisVessel.CalcBearingToMe(CurrentGPSFixData.DecimalLat, CurrentGPSFixData.DecimalLong)
                        End If
                        ListMutex.WaitOne()
                        VesselList.Item(idx) = thisVessel
                        ListMutex.ReleaseMutex()
                    End If

                End If
            ' Messages 19 and 22 are accepted and ignored in the same way as 9.
            Case 19
            Case 21
                Dim msg21 As New VDL.VDLMsg21
                msg21 = VDLConv.ParseMessage21(VDLConv.VDLStringToBin(VDLSentence))
                ' AtoN entries are stored with COG and SOG of 0 and class "AtoN". The name comes
                ' from the message itself, so nothing is copied from an existing entry on update.
                Dim thisAtoN As New Vessel(msg21.MMSI, 0, 0, CStr(msg21.Lat), CStr(msg21.Lon))
                thisAtoN.Name = msg21.Name
                thisAtoN.AISClass = "AtoN"

                If thisAtoN.MMSI IsNot Nothing Then
                    Dim key As String = thisAtoN.MMSI
                    Dim existingAtoN As New Vessel
                    'Check for presence and if there, carry longer data items
                    existingAtoN = VesselList(key)
                    If existingAtoN.IsEmpty Then
                        'New vessel - does not currently exist in the list
                        If CurrentGPSFixData.Fixed = True Then
                            'Update distance and cog
                            thisAtoN.CalcMyDistance(CurrentGPSFixData.DecimalLat, CurrentGPSFixData.DecimalLong)
                            thisAtoN.CalcBearingToMe(CurrentGPSFixData.DecimalLat, CurrentGPSFixData.DecimalLong)
                        End If
                        ListMutex.WaitOne()
                        VesselList.Add(thisAtoN)
                        ListMutex.ReleaseMutex()
                    Else
                        Dim idx As Integer = VesselList.GetIndex(thisAtoN.MMSI)

                        If CurrentGPSFixData.Fixed = True Then
                            'Update distance and cog
                            thisAtoN.CalcMyDistance(CurrentGPSFixData.DecimalLat, CurrentGPSFixData.DecimalLong)
                            thisAtoN.CalcBearingToMe(CurrentGPSFixData.DecimalLat, CurrentGPSFixData.DecimalLong)
                        End If
                        ListMutex.WaitOne()
                        VesselList.Item(idx) = thisAtoN
                        ListMutex.ReleaseMutex()
                    End If
                End If

            Case 22
            Case 23
                Dim msg23 As VDL.VDLMsg23
                msg23 = VDLConv.ParseMessage23(VDLConv.VDLStringToBin(VDLSentence))
            ' Message 24 parts are merged one at a time. Part 0 sets Name, and part 1 sets
            ' CallSign and VendorID, on an existing entry only. Other part numbers and unknown
            ' MMSIs change nothing.
            Case 24
                Dim msg24 As VDL.VDLMsg24 = VDLConv.ParseMessage24(VDLConv.VDLStringToBin(VDLSentence))

                Dim keyMMSI As String = Nothing

                Select Case msg24.ThisMessagePart
                    Case 0
                        keyMMSI = msg24.PartA.MMSI
                        Dim existingVessel As Vessel
                        existingVessel = New Vessel
                        'Check for presence and if there, carry longer data items
                        existingVessel = VesselList(keyMMSI)
                        If Not (existingVessel.IsEmpty) Then
                            Dim idx As Integer = VesselList.GetIndex(msg24.PartA.MMSI)
                            Dim thisVessel As Vessel = VesselList.Item(idx)
                            thisVessel.Name = msg24.PartA.Name
                            ListMutex.WaitOne()
                            VesselList.Item(idx) = thisVessel
                            ListMutex.ReleaseMutex()
                        End If

                    Case 1
                        keyMMSI = msg24.PartB.MMSI
                        Dim existingVessel As Vessel
                        existingVessel = New Vessel
                        'Check for presence and if there, carry longer data items
                        existingVessel = VesselList(keyMMSI)
                        If Not (existingVessel.IsEmpty) Then
                            Dim idx As Integer = VesselList.GetIndex(msg24.PartB.MMSI)
                            Dim thisVessel As Vessel = VesselList.Item(idx)
                            thisVessel.CallSign = msg24.PartB.CallSign
                            thisVessel.VendorID = msg24.PartB.VendorID
                            ListMutex.WaitOne()
                            VesselList.Item(idx) = thisVessel
                            ListMutex.ReleaseMutex()
                        End If
                End Select
        End Select

    End Sub


    Private Sub ListViewDblBufferOther_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListViewDblBufferOther.ColumnClick

        ' Static keeps the last clicked column across calls. It starts at -1, so the first click
        ' always counts as a new column and sorts ascending.
        Static sorter As Integer = -1

        If e.Column <> sorter Then
            sorter = e.Column
            'if it's not, return the sorting to ascending
            ListViewDblBufferOther.Sorting = Windows.Forms.SortOrder.Ascending
        Else

            If ListViewDblBufferOther.Sorting = Windows.Forms.SortOrder.Ascending Then
                ListViewDblBufferOther.Sorting = Windows.Forms.SortOrder.Descending
            Else
                ListViewDblBufferOther.Sorting = Windows.Forms.SortOrder.Ascending
            End If
        End If

        ' This Sort uses whichever comparer the previous click assigned. The assignment below then
        ' sorts again for the clicked column and direction.
        ListViewDblBufferOther.Sort()

        'set the ListViewItemSorter property to a new ListViewItemComparer 
        'object. Setting this property immediately sorts the 
        'ListView using the ListViewItemComparer object.
        ListViewDblBufferOther.ListViewItemSorter = New ListViewItemComparer(e.Column, _
                             ListViewDblBufferOther.Sorting)
    End Sub

    ''' <summary>
    ''' Rebuilds the whole vessel view from VesselList on every tick, then scrolls back to the MMSI
    ''' that was at the top before the rebuild.
    ''' </summary>
    Private Sub TimerVesselsUpdate_Elapsed(ByVal sender As System.Object, ByVal e As System.Timers.ElapsedEventArgs) Handles TimerVesselsUpdate.Elapsed

        If ListViewDblBufferOther Is Nothing Then
            Exit Sub
        End If

        ' The top row is held by reference. Its Text is the MMSI shown in the first column.
        Dim selItem As New ListViewItem
        selItem = ListViewDblBufferOther.TopItem

        ' BeginUpdate and EndUpdate suppress redrawing during the clear and refill, so the view
        ' repaints once per tick.
        ListViewDblBufferOther.BeginUpdate()
        ListViewDblBufferOther.Items.Clear()


        ' Holding the mutex for the whole loop stops HandleVDMMessage from adding or replacing
        ' entries while the list is being walked.
        ListMutex.WaitOne()

        For Each thisVessel As Vessel In VesselList
            ' Only entries that the ageing timer left marked for display get a row.
            If thisVessel.Display = True Then
                Dim item As ListViewItem
                Dim subItems() As ListViewItem.ListViewSubItem
                item = Nothing
                item = New ListViewItem(thisVessel.MMSI)
                subItems = New ListViewItem.ListViewSubItem() { _
                                               New ListViewItem.ListViewSubItem(item, thisVessel.Name), _
                                               New ListViewItem.ListViewSubItem(item, thisVessel.CallSign), _
                                               New ListViewItem.ListViewSubItem(item, CStr(thisVessel.SOG)), _
                                               New ListViewItem.ListViewSubItem(item, CStr(thisVessel.COG)), _
                                               New ListViewItem.ListViewSubItem(item, thisVessel.LatDegrees), _
                                               New ListViewItem.ListViewSubItem(item, thisVessel.LonDegrees), _
                                               New ListViewItem.ListViewSubItem(item, CStr(thisVessel.Distance)), _
                                               New ListViewItem.ListViewSubItem(item, CStr(thisVessel.Bearing)), _
                                               New ListViewItem.ListViewSubItem(item, thisVessel.AISClass), _
                                               New ListViewItem.ListViewSubItem(item, thisVessel.VendorID)}
                ' Name is set to the MMSI because Items.Find matches on Name, which is how the
                ' earlier top row is found again after the rebuild.
                item.Name = thisVessel.MMSI
                ' Class B rows are blue, and all other classes keep the default colour.
                If thisVessel.AISClass = "B" Then
                    item.ForeColor = Color.Blue
                End If
                item.SubItems.AddRange(subItems)
                ListViewDblBufferOther.Items.Add(item)
            End If
        Next
        ListMutex.ReleaseMutex()

        ListViewDblBufferOther.EndUpdate()

        ' If the earlier top MMSI is still listed, it is scrolled back to the top. If ageing has
        ' hidden it, the view stays where the rebuild left it.
        If selItem IsNot Nothing Then
            Dim matches() As ListViewItem
            matches = ListViewDblBufferOther.Items.Find(selItem.Text, False)
            If matches.Length > 0 Then
                ListViewDblBufferOther.TopItem = matches(0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each tick adds 4 to the Age of every entry at or below 600 and marks it shown. Entries above
    ''' 600 are hidden but stay in VesselList. For example, age 598 becomes 602 and is still shown
    ''' this tick, and on the next tick 602 exceeds 600 so it is hidden. Nothing here lowers Age.
    ''' </summary>
    Private Sub TimerAgeVessels_Elapsed(ByVal sender As System.Object, ByVal e As System.Timers.ElapsedEventArgs) Handles TimerAgeVessels.Elapsed
        ListMutex.WaitOne()

        For Each thisVessel As Vessel In VesselList

            If thisVessel.Age <= 600 Then
                thisVessel.Age = thisVessel.Age + 4
                thisVessel.Display = True
            Else
                thisVessel.Display = False
            End If
        Next
        ListMutex.ReleaseMutex()

    End Sub


End Class
