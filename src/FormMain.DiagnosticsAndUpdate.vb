Imports System.IO.Ports 'Required Imports reference for .NET Serial Port operations

Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Update the static data display
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UpdateStaticDataDisplay()
        'update name
        If (CurrentStaticData.Name = "@@@@@@@@@@@@@@@@@@@@") Then
            'empty name, so blank it out for neatness
            MaskedTextBoxName.Text = ""
        Else
            ' An all-'@' value means the field is empty. Name and callsign are shown untrimmed;
            ' only the vendor ID has trailing '@' removed.
            MaskedTextBoxName.Text = CurrentStaticData.Name
        End If
        'update callsign
        If (CurrentStaticData.CallSign = "@@@@@@@") Then
            'empty name, so blank it out for neatness
            MaskedTextBoxCallSign.Text = ""
        Else
            MaskedTextBoxCallSign.Text = CurrentStaticData.CallSign
        End If
        'update vendor - because it uses @ for padding, need to trim this off the display with "TrimEnd"
        If (CurrentStaticData.VendorID = "@@@@@@@") Then
            'empty name, so blank it out for neatness
            MaskedTextBoxVendor.Text = ""
        Else
            MaskedTextBoxVendor.Text = CurrentStaticData.VendorID
            MaskedTextBoxVendor.Text = MaskedTextBoxVendor.Text.TrimEnd("@")
        End If
        'update dimensions and MMSI
        MaskedTextBoxDimA.Text = CurrentStaticData.DimensionA
        MaskedTextBoxDimB.Text = CurrentStaticData.DimensionB
        MaskedTextBoxDimC.Text = CurrentStaticData.DimensionC
        MaskedTextBoxDimD.Text = CurrentStaticData.DimensionD
        MaskedTextBoxMMSI.Text = CurrentStaticData.MMSI
        ' "000000000" means no MMSI is set. Any other value locks the field so it cannot be
        ' edited.
        If (CurrentStaticData.MMSI <> "000000000") Then
            'MMSI already set so prevent change
            MaskedTextBoxMMSI.Enabled = False
            ToolTip1.SetToolTip(MaskedTextBoxMMSI, "MMSI is already set, change not possible")
            ButtonMMSIInfo.Enabled = True
            ButtonMMSIInfo.Visible = True

        Else
            'MMSI not set so allow change
            MaskedTextBoxMMSI.Enabled = True
            ToolTip1.SetToolTip(MaskedTextBoxMMSI, My.Resources.proAISFormStrings.strMMSI_prompt)
            ButtonMMSIInfo.Enabled = False
            ButtonMMSIInfo.Visible = False
        End If
        'update configuration options

        'SW option first in case fn option is disabled junder some conditions
        Select Case CurrentStaticData.SRMConfig
            ' SRM is handled first because it forces the LED option to SW and disables that group.
            ' For the other options, RadioButtonSWSRM_CheckedChanged re-enables the group when SRM
            ' is unchecked.
            Case SRMType.NoSwitch
                RadioButtonSWNone.Checked = True
            Case SRMType.SRM
                RadioButtonSWSRM.Checked = True
                GroupBoxLEDFn.Enabled = False
                RadioButtonLED_SW.Checked = True 'this overrides LED type
            Case SRMType.TxOff
                RadioButtonSWTXOff.Checked = True
            Case SRMType.TXToggle
                RadioButtonToggleTX.Checked = True
        End Select
        'LED option
        If (Not RadioButtonSWSRM.Checked) Then 'only check if not a SRM
            ' Any LEDConfig value not listed leaves the current LED selection unchanged.
            Select Case CurrentStaticData.LEDConfig
                Case BlueLEDType.RX_TrafficFunction
                    RadioButtonLED_RX.Checked = True
                Case BlueLEDType.SwitchFunction
                    RadioButtonLED_SW.Checked = True
            End Select
        End If

        'Now for vessel type
        Dim VesselTypeIndex As Integer
        ' FindString does a case-insensitive prefix match. If nothing matches (-1), the previous
        ' selection is kept.
        VesselTypeIndex = ComboBoxVesselType.FindString(CurrentStaticData.VesselType)
        If (VesselTypeIndex <> -1) Then
            ComboBoxVesselType.SelectedIndex = VesselTypeIndex
        End If
    End Sub

    ''' <summary>
    ''' Keeps the LED option locked to SW whenever SRM is chosen, whether by the user or by
    ''' UpdateStaticDataDisplay.
    ''' </summary>
    Private Sub RadioButtonSWSRM_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonSWSRM.CheckedChanged
        If (RadioButtonSWSRM.Checked) Then
            'force to SW LED if SW is SRM
            RadioButtonLED_SW.Checked = True
            GroupBoxLEDFn.Enabled = False
        Else
            GroupBoxLEDFn.Enabled = True 'enable again on other settings
        End If
    End Sub

    ''' <summary>
    ''' Get static data from dongle
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GetStaticData()

        If (SerialPort1.IsOpen) Then
            ' The five queries share one Try. If any send fails, the later ones are not sent, and
            ' the startup and timeout timers are stopped before disconnecting so they cannot act
            ' on a closed port.
            Try
                'get all the static data
                SendCommand("$DUAIQ,SSD*20")
                SendCommand("$DUAIQ,010*55")
                SendCommand("$DUAIQ,SRM*28")
                SendCommand("$DUAIQ,VSD*25")
                SendCommand("$DUAIQ,VEN*39")
            Catch ex As Exception
                TimerStartup.Stop()
                TimerConnectionTimeout.Stop()
                SerialDisconnect()
                MessageBox.Show(My.Resources.proAISFormStrings.strCommunication_Error + ex.Message + My.Resources.proAISFormStrings.strPlease_use_a_different, MainFormName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Update the diagnostic status LEDs on the diagnostics page
    ''' </summary>
    ''' <param name="DiagEvent">The diagnostics type to show</param>
    ''' <remarks></remarks>
    Private Sub UpdateDiagStatus(ByVal DiagEvent As DiagState)
        Select Case DiagEvent
            Case DiagState.GPS_OK
                PictureBoxDiagGPS.Image = My.Resources.diagtick
            Case DiagState.GPS_BAD
                PictureBoxDiagGPS.Image = My.Resources.diagcross
            Case DiagState.MMSI_OK
                PictureBoxDiagMMSI.Image = My.Resources.diagtick
            Case DiagState.MMSI_BAD
                PictureBoxDiagMMSI.Image = My.Resources.diagcross
            Case DiagState.RX_OK
                PictureBoxDiagRx.Image = My.Resources.diagtick
            Case DiagState.RX_BAD
                PictureBoxDiagRx.Image = My.Resources.diagcross
            Case DiagState.TX_OK
                PictureBoxDiagTx.Image = My.Resources.diagtick
            Case DiagState.TX_BAD
                PictureBoxDiagTx.Image = My.Resources.diagcross
        End Select
    End Sub

    ''' <summary>
    ''' Update the AIS LED simulator display
    ''' </summary>
    ''' <param name="LEDstate">The 4 character status string</param>
    ''' <remarks></remarks>
    Public Sub UpdateLEDdisplay(ByVal LEDstate As String)
        ' LEDstate needs at least 4 characters. Index 3 is power, 2 is TX timeout, 1 is error, 0
        ' is SRM. Any character other than "0" counts as on.
        If (LEDstate(3) = "0") Then
            'power off
            PicturePowerLED.Image = My.Resources.LED_off
        Else
            'power on
            PicturePowerLED.Image = My.Resources.LED_green
        End If

        If (LEDstate(2) = "0") Then
            'no time out
            PictureTimeoutLED.Image = My.Resources.LED_off
            TX_TimeoutFlag = False
        Else
            'timeout
            PictureTimeoutLED.Image = My.Resources.LED_amber
            PictureBoxDiagTx.Image = My.Resources.diagcross
            ' A timeout also forces the diagnostic Tx cross. Clearing the timeout resets the flag
            ' but does not restore the tick.
            TX_TimeoutFlag = True
        End If

        If (LEDstate(1) = "0") Then
            'no errors
            PictureErrorLED.Image = My.Resources.LED_off
        Else
            'error
            PictureErrorLED.Image = My.Resources.LED_red
        End If

        If (LEDstate(0) = "0") Then
            'not transmit only
            PictureSRMLED.Image = My.Resources.LED_off
        Else
            'transmit only
            PictureSRMLED.Image = My.Resources.LED_blue
        End If

    End Sub

    ''' <summary>
    ''' Get SW versions from internal parameters - call when needed as has a processing overhead
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub GetSwVersions()
        If (SerialPort1.IsOpen) Then
            SendCommand("$DUAIQ,SWF*26")
            SendCommand("$DUAIQ,SNO*36")
        End If

    End Sub

    ''' <summary>
    ''' button to get version string
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonGPSGetVer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonGPSGetVer.Click
        ' The GPS version query is only sent after the user accepts the loss-of-fix warning.
        If MessageBox.Show(My.Resources.proAISFormStrings.strLoss_fix_warning, MainFormName, MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.OK Then
            If (SerialPort1.IsOpen) Then
                SendCommand("$DUAIQ,UBV*25")
                ' The button is disabled after sending so the query is not repeated.
                ButtonGPSGetVer.Enabled = False
            End If
        End If
    End Sub

    Private Sub TimerDiagnostics_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles TimerDiagnostics.Elapsed
        ' Static keeps the tick count between calls. It only advances while the port is open, so
        ' ADC and TXS are polled on every second tick with the port open.
        Static DiagnosticTimerNum As Integer = 0
        If (SerialPort1.IsOpen) Then
            'poll LED status and counters internally on every tick
            Try
                SendCommand("$DUAIQ,LED*29")
                'get ADC every second tick to lower data volume
                DiagnosticTimerNum += 1
                If (DiagnosticTimerNum = 2) Then
                    SendCommand("$DUAIQ,ADC*22")
                    ' TXS is only queried from firmware revision 6 onward.
                    If (CurrentVersionInfo.AISSWVerRev >= 6) Then
                        SendCommand("$DUAIQ,TXS*3B")
                    End If
                    DiagnosticTimerNum = 0
                End If
            Catch ex As Exception

            End Try

            ' Send errors are ignored above, so the counters are still shown from the last known
            ' values.
            LabelNumRXA.Text = CurrentStatistics.NumRXA
            LabelnumRXB.Text = CurrentStatistics.NumRXB
            LabelNumTXA.Text = CurrentStatistics.NumTXA
            LabelNumTXB.Text = CurrentStatistics.NumTXB
        End If

    End Sub

    ''' <summary>
    ''' Update the diagnostics page with the current ADC values
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub UpdateADCDisplay()
        Dim ADCValue As Decimal
        ' Raw ADC counts are scaled to volts and shown rounded to 2 places. For example, 168
        ' counts gives 12.00864, shown as "12.01 V". Decimal.Round uses banker's rounding at exact
        ' midpoints.
        ADCValue = CurrentADCValues.PSU12V * 0.07148
        Label12VPSU.Text = Decimal.Round(ADCValue, 2) & " V"
        ' For example, 213 counts gives 5.990199, shown as "5.99 V".
        ADCValue = CurrentADCValues.PSU6V * 0.028123
        Label6VPSU.Text = Decimal.Round(ADCValue, 2) & " V"
        ' For example, 256 counts gives 3.29984, shown as "3.30 V".
        ADCValue = CurrentADCValues.PSU3V3 * 0.01289
        Label3V3PSU.Text = Decimal.Round(ADCValue, 2) & " V"
        LabelRSSIRx1.Text = CurrentADCValues.RSSIRx1
        LabelRSSIRx2.Text = CurrentADCValues.RSSIRx2
        LabelTXFwdPwr.Text = CurrentADCValues.ForwardPwr
        LabelTxRevPwr.Text = CurrentADCValues.ReversePwr
    End Sub

    ''' <summary>
    ''' Update the TX status display of enabled/disabled and the reason code
    ''' </summary>
    ''' <param name="StatusCode"></param>
    ''' <remarks></remarks>
    Public Sub UpdateTxStatusDisplay(ByVal StatusCode As Integer)
        If (StatusCode = 0) Then
            LabelTxStatus.Text = My.Resources.proAISFormStrings.strEnabled
            LabelTxStatusReason.Text = "" 'no message if enabled
            PictureTxStatusLED.Image = My.Resources.diagtick
        Else
            PictureTxStatusLED.Image = My.Resources.diagcross
            LabelTxStatus.Text = My.Resources.proAISFormStrings.strDisabled
            'reason code
            Select Case StatusCode
                ' Any other nonzero code leaves the reason label as it was.
                Case 1
                    LabelTxStatusReason.Text = My.Resources.proAISFormStrings.strWaiting_first_tx
                Case 4
                    LabelTxStatusReason.Text = My.Resources.proAISFormStrings.strDisabled_external_switch
                Case 8
                    LabelTxStatusReason.Text = My.Resources.proAISFormStrings.strDisabled_external_or_NMEA
                Case 11
                    LabelTxStatusReason.Text = My.Resources.proAISFormStrings.strDisabled_no_mmsi
                Case 21
                    LabelTxStatusReason.Text = My.Resources.proAISFormStrings.strDisabled_alarm
                Case 40
                    LabelTxStatusReason.Text = My.Resources.proAISFormStrings.strDisabled_test_mode
                Case 80
                    LabelTxStatusReason.Text = My.Resources.proAISFormStrings.strDisabled_RX_only
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Only the counters held here are cleared; no command is sent to the unit.
    ''' </summary>
    Private Sub ButtonRstStats_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRstStats.Click
        CurrentStatistics.NumRXA = 0
        CurrentStatistics.NumRXB = 0
        CurrentStatistics.NumTXA = 0
        CurrentStatistics.NumTXB = 0

        LabelNumRXA.Text = "0"
        LabelnumRXB.Text = "0"
        LabelNumTXA.Text = "0"
        LabelNumTXB.Text = "0"
    End Sub


    Private Sub ButtonStartLogSerial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonStartLogSerial.Click
        SaveFileDialogSerial.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        SaveFileDialogSerial.Filter = "txt files (*.txt)|*.txt"
        SaveFileDialogSerial.RestoreDirectory = True
        Dim result As DialogResult = SaveFileDialogSerial.ShowDialog()
        If (result = Windows.Forms.DialogResult.OK) Then
            If (SaveFileDialogSerial.FileName <> "") Then
                ' OpenFile on a SaveFileDialog creates the file or truncates an existing one.
                serialLogStream = SaveFileDialogSerial.OpenFile() 'create file stream and simulataneously clear old file
                serialLogStreamWriter = New IO.StreamWriter(serialLogStream)
                serialLogStreamWriter.WriteLine("proAIS Log started " & Now & vbNewLine)
                SerialLogState = True
                ButtonStopLogSerial.Enabled = True
                ButtonStartLogSerial.Enabled = False
            End If

        End If

    End Sub

    Private Sub ButtonStopLogSerial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonStopLogSerial.Click
        StopSerialLog()
    End Sub

    ''' <summary>
    ''' Needs a log to have been started; the writer and stream are used without a check.
    ''' </summary>
    Private Sub StopSerialLog()
        SerialLogState = False
        ' The writer is flushed before the stream is closed so its buffered text reaches the file.
        serialLogStreamWriter.WriteLine(vbNewLine & "proAIS Log stopped " & Now)
        serialLogStreamWriter.Flush()
        serialLogStream.Flush()
        serialLogStream.Close()
        ButtonStopLogSerial.Enabled = False
        ButtonStartLogSerial.Enabled = True
    End Sub

    ''' <summary>
    ''' Needs at least fields 0 to 3. Field 3 is passed as the condition.
    ''' </summary>
    Private Sub ParseAIALRString(ByVal AIALRSentence() As String)
        'handle AIS alarms
        'alarm fields are 
        '0  $AIALR,30510.00,00,V,(440)*hh
        '1  Time of ALR generation (UTC)
        '2  Unique alarm identifier
        '3  Alarm event state, A = status changed to active, V = status changed to voidble
        '4  Alarm condition state, A = state active, V = state voidable
        '5  Alarm discription, text (Max. chars 18)
        ''intial idea is only to display alarms there may be an issue here as the NMEA strings can be disables
        UpdateAlarm(Val(AIALRSentence(2)), AIALRSentence(3)) ' set by event
        ' Val gives 0 for a non-numeric ID, which matches the general AIS fault entry (AlarmNum(0)
        ' = 0).
        UpdateAlarmDisplay()
    End Sub

    Public Sub InitAlarms()
        'initialize alarm array
        'alarm numbers from ITU M1371 
        'star if a TX inhibit

        AlarmNum(0) = 0 'AIS fault
        ' Index i of AlarmNum, AlarmName and AlarmState describes one alarm. UpdateAlarmDisplay
        ' loops over indexes 0 to 13, so adding an alarm means extending that loop as well.
        AlarmName(0) = My.Resources.proAISFormStrings.strGeneral_AIS_fault
        AlarmState(0) = False

        AlarmNum(1) = 1 '*Tx fault
        AlarmName(1) = My.Resources.proAISFormStrings.strTransmitter_fault
        AlarmState(1) = False

        AlarmNum(2) = 3 'RX Channel 1 fault
        AlarmName(2) = My.Resources.proAISFormStrings.strRX_1_fault
        AlarmState(2) = False

        AlarmNum(3) = 4 'RX Channel 2 fault
        AlarmName(3) = My.Resources.proAISFormStrings.strRX_2_fault
        AlarmState(3) = False

        AlarmNum(4) = 26 '*13 Position-Fixing Sensor Fault
        AlarmName(4) = My.Resources.proAISFormStrings.strPosition_sensor_fault
        AlarmState(4) = False

        AlarmNum(5) = 29 '*16 SOG data no valid
        AlarmName(5) = My.Resources.proAISFormStrings.strSOG_data_fault
        AlarmState(5) = False

        AlarmNum(6) = 30 '*17 COG data no valid
        AlarmName(6) = My.Resources.proAISFormStrings.strCOG_data_fault
        AlarmState(6) = False

        AlarmNum(7) = 67 'Channel A noise fault
        AlarmName(7) = My.Resources.proAISFormStrings.strChan_A_noise_fault
        AlarmState(7) = False

        AlarmNum(8) = 68 '*Channel B noise fault
        AlarmName(8) = My.Resources.proAISFormStrings.strChan_B_noise_fault
        AlarmState(8) = False

        AlarmNum(9) = 57 '*12V power supply fault
        AlarmName(9) = My.Resources.proAISFormStrings.str12V_supply_fault
        AlarmState(9) = False

        AlarmNum(10) = 58 '*6V power supply fault
        AlarmName(10) = My.Resources.proAISFormStrings.str6V_supply_fault
        AlarmState(10) = False

        AlarmNum(11) = 76 '*3V3 power supply fault
        AlarmName(11) = My.Resources.proAISFormStrings.str3V_supply_fault
        AlarmState(11) = False

        AlarmNum(12) = 2 '*Antenna VSWR exceeds limit
        AlarmName(12) = My.Resources.proAISFormStrings.strVSWR_fault
        AlarmState(12) = False

        AlarmNum(13) = 69 '*Power Amplifier fault
        AlarmName(13) = My.Resources.proAISFormStrings.strPA_fault
        AlarmState(13) = False
    End Sub

    ''' <summary>
    ''' Update internal alarm states
    ''' </summary>
    ''' <param name="AlarmID"></param>
    ''' <param name="AlarmCondition">A=Alarm active,V= voidable</param>
    ''' <remarks></remarks>
    Public Sub UpdateAlarm(ByVal AlarmID As Integer, ByVal AlarmCondition As String)
        Dim AlarmIndex As Integer
        ' IDs not in AlarmNum are ignored.
        AlarmIndex = Array.IndexOf(AlarmNum, AlarmID)
        If (AlarmIndex) <> -1 Then
            'found alarm in list so update - make sure alarm name is not displayed if not valid
            If (AlarmCondition = "A") Then
                AlarmState(AlarmIndex) = True
            ElseIf (AlarmCondition = "V") Then
                AlarmState(AlarmIndex) = False
            Else
                ' Anything other than "A", including an empty field, clears the alarm.
                AlarmState(AlarmIndex) = False 'change made to voidable if not set to active
            End If
        End If

    End Sub

    Public Sub UpdateAlarmDisplay()
        Dim AlarmIndex As Integer
        ' The list box is matched by display name, so two alarms with the same name would share
        ' one entry.
        For AlarmIndex = 0 To 13
            If (AlarmState(AlarmIndex) = True) Then
                'the item should be displayed - is it there already
                If (Not ListBoxAlarms.Items.Contains(AlarmName(AlarmIndex))) Then
                    'not there already so add it
                    ListBoxAlarms.Items.Add(AlarmName(AlarmIndex))
                End If
            Else
                'the item is not active so remove it - is it there already?
                If (ListBoxAlarms.Items.Contains(AlarmName(AlarmIndex))) Then
                    ListBoxAlarms.Items.Remove(AlarmName(AlarmIndex))
                End If
            End If
        Next AlarmIndex
    End Sub

    Private Sub GPSTab_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles GPSTab.Enter
        'Turn on GPS diagnostics
        GPSDiagOn()
    End Sub

    Private Sub GPSTab_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles GPSTab.Leave
        'switch off diagnostics
        GPSDiagOff()
    End Sub

    Private Sub DiagnosticsTab_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles DiagnosticsTab.Enter
        ' Firmware below revision 2 gets no polling. The LED and internal groups are disabled and
        ' every reading is shown as "?".
        If (CurrentVersionInfo.AISSWVerRev >= 2) Then
            'remove this check once dongles are updated
            TimerDiagnostics.AutoReset = True
            TimerDiagnostics.Start()
            GroupBoxLED.Enabled = True
            GroupBoxInternal.Enabled = True

            'Turn on GPS diagnostics
            GPSDiagOn()
        Else
            GroupBoxLED.Enabled = False
            GroupBoxInternal.Enabled = False
            'not always start with SW relese as data may be in atartup strings later
            'set all LEDs off as state undefined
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
        End If
    End Sub

    Private Sub DiagnosticsTab_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles DiagnosticsTab.Leave
        TimerDiagnostics.Stop()
        'switch off GPS diagnostics
        GPSDiagOff()
    End Sub

    Private Sub TabControl_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl.SelectedIndexChanged
        If (TabControl.SelectedTab Is StaticTab) Then
            'on staic data page so refresh data
            GetStaticData()
            'get addinal hidden static data
            If (SerialPort1.IsOpen) Then
                SendCommand("$DUAIQ,SER*20")
            End If
        ElseIf (TabControl.SelectedTab Is DiagnosticsTab) Then
            'need to get static data as well
            GetStaticData()
            'get the SW versions because these values change on the fly so time out
            GetSwVersions()
        ElseIf (TabControl.SelectedTab Is UpdateTab) Then
            'reset update buttons and status
            ButtonStartUpdate.Enabled = False
            LabelUpdateMsg.Text = My.Resources.proAISFormStrings.strPlease_select_update
            LabelUpdateMsg.ForeColor = Color.Black
            ProgressBarUpdate.Value = 0 'reset progress bar
            ' Updates are only allowed at the bootloader baud rate and when not reading from a
            ' file.
            If (SerialPort1.BaudRate <> BOOTLOADER_BAUD_RATE) Or (FileReadMode = True) Then
                'bootloader on TX uses its own baud rate, disable this page if not in correct mode, else enable update as normally
                LabelUpdateMsg.Text = My.Resources.proAISFormStrings.strBaud_rate_update
                LabelUpdateMsg.ForeColor = Color.Red
                ButtonUpdateFile.Enabled = False
            Else
                ButtonUpdateFile.Enabled = True
            End If
        ElseIf (TabControl.SelectedTab Is CommandsTab) Then
            'get the command data which may have changed during if this is a smart dongle and STXT to avoid clash with logging
            If SerialPort1.IsOpen Then
                SendCommand("$DUAIQ,SBAS*67")
                'also get serial of external AIC
                SendCommand("$DUAIQ,SER*20") 'extetnal AIS serial
                SendCommand("$DUAIQ,ALM*24") 'query alarm states
                SendCommand("$DUAIQ,GER*34") 'query Tx configuratuion onscreen (full bit list)
                SendCommand("$DUAIQ,SBAS*67") 'get DGPS config state too
                SendCommand("$DUAIQ,STXT*6F") 'off screen text messages
            End If
        End If
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        SplashScreen1.Show()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub ButtonUpdateFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonUpdateFile.Click
        'function to choose update file
        OpenFileDialogUpdate.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        OpenFileDialogUpdate.Filter = "hex files (*.hex)|*.hex"
        OpenFileDialogUpdate.RestoreDirectory = True
        Dim Result As DialogResult = OpenFileDialogUpdate.ShowDialog() 'display dialog box so user selects file
        If Result = Windows.Forms.DialogResult.OK Then ' check OK selected and not cancel
            If OpenFileDialogUpdate.FileName <> "" Then
                UpdateHex = System.IO.File.ReadAllLines(OpenFileDialogUpdate.FileName)
                Dim CurrentFilename As String
                Dim slashpos As Integer
                slashpos = OpenFileDialogUpdate.FileName.LastIndexOf("\")
                ' With no backslash, LastIndexOf gives -1 and the full name is shown. The file is
                ' accepted only if it has two lines or more and its second and last lines start
                ' with ':', so a trailing blank line causes rejection.
                CurrentFilename = OpenFileDialogUpdate.FileName.Substring(slashpos + 1) 'strip off file path as filenames are unique, just display this
                'check if file is OK by checking start of some of the lines
                If UpdateHex.Length > 1 AndAlso (UpdateHex(1).StartsWith(":") And UpdateHex(UpdateHex.Length - 1).StartsWith(":")) Then
                    LabelUpdateMsg.Text = My.Resources.proAISFormStrings.strReady_to_start & CurrentFilename
                    ButtonStartUpdate.Enabled = True 'ok so allow update
                Else
                    LabelUpdateMsg.Text = My.Resources.proAISFormStrings.strInvalid_update_file & CurrentFilename
                    ButtonStartUpdate.Enabled = False 'not ok so disallow update
                End If
            Else
                ButtonStartUpdate.Enabled = False ' no file selected so disable updates
            End If
        End If

    End Sub

    Private Sub ParseBootString(ByVal BootString As String)
        'handle strings back from PIC bootloader
        'need to deal with CR/LF at the string ends
        'this will give empty lines from time to time

        'uses in machine for firmware udates so should realtime parse and be a state machine
        'start firmware update -> bootlader entered -> check response -> app area erased -> check reponse -> hex updated -> check response -> app area loaded
        If ((BootString.StartsWith(" - FPGA ISP") Or BootString.StartsWith(" - NVRAM")) And CurrentUpdateState = UpdateState.WaitBootResponse) Then
            'expecting a bootloader response - two string options
            CurrentUpdateState = UpdateState.SendAppCmd
            ' Each reply is accepted only in its matching Wait state. Stray or repeated bootloader
            ' text in any other state is ignored. Replies match with or without a leading space.
            UpdateStateMachine()
        End If
        'next see if correct response to erase app memory
        If ((BootString.StartsWith(" Application area erased") Or BootString.StartsWith("Application area erased")) And CurrentUpdateState = UpdateState.WaitEraseResponse) Then
            'have valid repsonse so update - two string options
            CurrentUpdateState = UpdateState.SendHex
            UpdateStateMachine()
        End If
        'finally check if download of hex file OK
        If ((BootString.StartsWith(" Download complete") Or BootString.StartsWith("Download complete")) And CurrentUpdateState = UpdateState.CheckHexResponse) Then
            'all data sent OK so now update
            CurrentUpdateState = UpdateState.WaitSecondPowerCycle
            UpdateStateMachine()
        End If
    End Sub

    Private Sub ButtonStartUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonStartUpdate.Click
        'disallow updates and disconnecting in middle of updates
        ButtonUpdateFile.Enabled = False
        ' These controls stay disabled until UpdateComplete re-enables them.
        ButtonStartUpdate.Enabled = False
        ButtonDisconnect.Enabled = False
        TabControl.Enabled = False 'disable switiching tabs during update

        'start update state machine
        CurrentUpdateState = UpdateState.StartUpdate
        UpdateStateMachine()

    End Sub

    ''' <summary>
    ''' Each Case runs one step and sets the next state. The Wait states do nothing here, and other
    ''' handlers move them on: ParseBootString on bootloader replies, TimerSWUpdate_Elapsed after a
    ''' delay, UpdateSendHex at the end of the transfer.
    ''' </summary>
    Private Sub UpdateStateMachine()
        Select Case CurrentUpdateState
            Case UpdateState.NotInUpdateMode

            Case UpdateState.StartUpdate
                'user has started update, reset dongle E.g. comapre dongle
                If CurrentVersionInfo.AISSWVerRev >= 1 Then
                    ' Both firmware branches move on to WaitFirstPowerCycle. Only firmware
                    ' revision 1 or later is reset by command; older units need the user to cycle
                    ' power.
                    SendCommand("$PSRT,012,,,(--QuaRk--)*4B")
                    SendCommand("$PSRT,RST,01*51")
                Else
                    LabelUpdateMsg.Text = My.Resources.proAISFormStrings.strPlease_cycle_power
                End If
                CurrentUpdateState = UpdateState.WaitFirstPowerCycle

            Case UpdateState.WaitFirstPowerCycle

            Case UpdateState.SendBootPass
                'send password for access
                If (SerialPort1.IsOpen) Then
                    ' The state only advances when the port is open. Otherwise it stays at
                    ' SendBootPass.
                    SerialPort1.Write("$PSRT,013,,,[[KanDLe]]" & vbNewLine)
                    CurrentUpdateState = UpdateState.WaitBootResponse
                End If

            Case UpdateState.WaitBootResponse
                'wait for response from RST with boot message.

            Case UpdateState.SendAppCmd
                'send Hex file command, erase application data
                TimerSWUpdate.Interval = 2000
                ' The erase record is sent 2 s later from TimerSWUpdate_Elapsed, which then moves
                ' to WaitEraseResponse.
                TimerSWUpdate.Enabled = True
                TimerSWUpdate.Start()
            Case UpdateState.WaitEraseResponse
                'Do nothing here - waiting for event to change state

            Case UpdateState.SendHex
                'send Hex file, this is the biggie
                LabelUpdateMsg.Text = My.Resources.proAISFormStrings.strSending_update
                LabelUpdateMsg.ForeColor = Color.Red
                ' Baud detection and the vessel timer stay off for the whole transfer.
                ' UpdateComplete turns them back on.
                AllowBaudDetect = False 'to stop reseting baud rate - doing this in the parse routine (as it checks vessel baud rates for erasing) stops the update task in a race condition
                TimerVesselsUpdate.Stop()
                UpdateSendHex()
                'model transitions to checking data at end of transfer on event from PIC
            Case UpdateState.CheckHexResponse
                'wait for response string
            Case UpdateState.WaitSecondPowerCycle
                ' Only units with firmware revision 1 or later and FPGA version 5 or later get the
                ' delayed reset record. Others just show a message and stay in
                ' WaitSecondPowerCycle.
                If (CurrentVersionInfo.AISSWVerRev >= 1) And (CurrentVersionInfo.FPGAVer >= 5) Then
                    LabelUpdateMsg.Text = My.Resources.proAISFormStrings.strResetting_unit
                    'apparently need a delay to settle dongle before issuing reset command
                    'else get alternate cycles of ascii and garbage characters from CPU
                    'as if in reset/boot loader
                    TimerSWUpdate.Interval = 3000
                    ' The reset record goes out 3 s later, from TimerSWUpdate_Elapsed.
                    TimerSWUpdate.Enabled = True
                    TimerSWUpdate.Start()
                Else
                    LabelUpdateMsg.Text = My.Resources.proAISFormStrings.strUpdate_sent
                    LabelUpdateMsg.ForeColor = Color.Green
                End If

                'model transitions on event from PIC
            Case UpdateState.CheckBootOK
                'wait for response string - goes to next state either as response unwanted or reponse to info request
            Case UpdateState.UpdateComplete
                LabelUpdateMsg.Text = My.Resources.proAISFormStrings.strUpdate_completed
                MessageBox.Show(Me, My.Resources.proAISFormStrings.strSoftware_update_completed, MainFormName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                ButtonUpdateFile.Enabled = True
                ButtonStartUpdate.Enabled = True
                TabControl.Enabled = True  'allow switching tabs again after update
                ButtonDisconnect.Enabled = True
                ' Returns the form to normal use, undoing what ButtonStartUpdate_Click and the
                ' SendHex step disabled.
                CurrentUpdateState = UpdateState.NotInUpdateMode
                AllowBaudDetect = True
                TimerVesselsUpdate.Start()
            Case UpdateState.Failure

        End Select
    End Sub

    Private Sub TimerSWUpdate_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles TimerSWUpdate.Elapsed
        ' Timer used simply to kick us backinto the update state machine after slght delay after reset command
        'deal with ool backup bootloader - main reset command implemented in TX f/w 5 ?6
        If (CurrentUpdateState = UpdateState.SendAppCmd) Then
            'try erase commmand
            SerialPort1.Write(":00000005FB" & vbNewLine)
            ' Stopping here makes the timer fire once per start, so the record is not resent on
            ' every interval.
            TimerSWUpdate.Stop()
            TimerSWUpdate.Enabled = False
            CurrentUpdateState = UpdateState.WaitEraseResponse
        End If

        If (CurrentUpdateState = UpdateState.WaitSecondPowerCycle) Then
            SerialPort1.Write(":0000000EF2" & vbNewLine)
            ' The state is left at WaitSecondPowerCycle, so this stop is what prevents the reset
            ' record from repeating.
            TimerSWUpdate.Stop()
            TimerSWUpdate.Enabled = False
        End If
    End Sub

    Public Sub UpdateSendHex()
        Dim LineCounter As Integer = 0
        Dim CurrentLine As String
        Dim PercentComplete As Integer = 0
        Dim LastProgress As Integer = 0
        For Each CurrentLine In UpdateHex
            'send each line in hex file to the TX serial port
            SerialPort1.WriteLine(CurrentLine)
            LineCounter += 1
            PercentComplete = LineCounter / UpdateHex.Length() * 100
            'update progress bar
            If (PercentComplete > LastProgress) Then
                'avoid trying to update displau too often
                LastProgress = PercentComplete
                ' The bar is written only when the whole percent rises, so it is written at most
                ' about 100 times for any file length.
                ProgressBarUpdate.Value = LastProgress
            End If

            ' Lets the form repaint and handle serial events during the loop. Tab switching and
            ' disconnecting are already disabled by ButtonStartUpdate_Click.
            Application.DoEvents()
        Next

        'goto end of update code
        CurrentUpdateState = UpdateState.WaitSecondPowerCycle
        UpdateStateMachine()
    End Sub

    Public Function CalcNMEAChkSum(ByVal Sentence As String) As String
        'finn check sum for string
        Dim Chksum As Byte
        Dim CurrentChar As Char
        ' Gives the NMEA checksum of the text between the leading '$' or '!' and the first '*'.
        ' For example, "$DUAIQ,SSD*20" gives "20", the XOR of the characters of "DUAIQ,SSD". '$'
        ' and '!' are skipped wherever they appear, and an empty sentence gives "00".
        For Each CurrentChar In Sentence
            Select Case CurrentChar
                Case "$"
                Case "!"
                Case "*" 'end of data block
                    Exit For
                Case Else
                    ' XOR with 0 leaves a value unchanged, so this branch gives the same result as
                    ' the Else branch. The result is the plain XOR of every counted character.
                    If (Chksum = 0) Then
                        ' Convert.ToByte throws OverflowException for a character above 255.
                        ' IsNMEAChkSumValid catches this and returns False.
                        Chksum = Convert.ToByte(CurrentChar)
                    Else
                        Chksum = Chksum Xor Convert.ToByte(CurrentChar)
                    End If
            End Select
        Next
        ' Always two uppercase hex digits, because of "X2".
        Return Chksum.ToString("X2")
    End Function

    Public Function IsNMEAChkSumValid(ByVal Sentence As String) As Boolean
        'check if Sentence has valid checksum or not
        'note does not check SOM or EOM
        Dim ChkSumProvided As String
        ' With no '*', IndexOf gives -1, so the whole sentence is taken and then cut to its first
        ' two characters.
        ChkSumProvided = Sentence.Substring((Sentence.IndexOf("*") + 1))
        If (ChkSumProvided.Length > 2) Then
            'strip off CR/LF sugar on end
            ChkSumProvided = ChkSumProvided.Remove(2)
        End If
        'protect against missing checksums and end of line characters
        Try
            Dim CalcChkSum As String = CalcNMEAChkSum(Sentence)
            ' An exact, case-sensitive comparison against uppercase hex, so a checksum written in
            ' lowercase does not match.
            If (ChkSumProvided = CalcChkSum) Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try

    End Function

End Class
