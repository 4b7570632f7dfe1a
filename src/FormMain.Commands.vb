' Handles the form's device-command controls and log-file playback. Each action or Update button
' sends the same unlock sentence over SerialPort1 through SendCommand, then one $PSRT setting
' sentence. That sentence is either a fixed one whose checksum is already written after the *, or
' one built at run time and finished with CalcNMEAChkSum. Radio buttons and inputs only re-enable
' their group's Update button, and a successful click disables it again, so an enabled Update
' button marks a choice not yet sent. The silent-mode handlers and the SRM timer share
' ButtonSilentEnable.Enabled as the record of whether transmission is on. Opening a log file
' disables the command groups instead and feeds one line per TimerFileRead tick to HandleSerialRx
' until the stream ends.
Imports Bin
Imports System.IO.Ports
Imports System.Threading
Imports System.Windows.Forms

Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    'serial port and AIS
    Delegate Sub RxDataHandler(ByVal RxData As String, bytes As Integer)
#Region "LastTab"

#Region "GPSCmd"

    ''' <summary>
    ''' Turns transmission off and disables ButtonSendSRM, so an SRM cannot be requested while
    ''' transmission is off; with the port closed nothing, including the buttons and label, changes.
    ''' </summary>
    Private Sub ButtonSilentEnable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSilentEnable.Click
        If SerialPort1.IsOpen Then
            SendCommand("$PSRT,012,,,(--QuaRk--)*4B")  'unlock
            SendCommand("$PSRT,TRG,02,33*6A")  'disable TX
            ButtonSilentEnable.Enabled = False
            ButtonSendSRM.Enabled = False
            ButtonSilentDisable.Enabled = True
            LabelSilentStatus.Text = My.Resources.proAISFormStrings.strSilent_mode_enabled_txoff
        End If
    End Sub

    ''' <summary>
    ''' Reverses ButtonSilentEnable_Click; the two buttons' Enabled states are the only record of
    ''' which mode is active.
    ''' </summary>
    Private Sub ButtonSilentDisable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSilentDisable.Click
        If SerialPort1.IsOpen Then
            SendCommand("$PSRT,012,,,(--QuaRk--)*4B")  'unlock  
            SendCommand("$PSRT,TRG,02,00*6A")  'Enable  TX
            ButtonSilentEnable.Enabled = True
            ButtonSendSRM.Enabled = True
            ButtonSilentDisable.Enabled = False
            LabelSilentStatus.Text = My.Resources.proAISFormStrings.strSilent_mode_disabled_txon
        End If
    End Sub

    ''' <summary>
    ''' Sends only after the user confirms; on OK the button stays disabled until TimerSRM elapses,
    ''' so this button cannot send a second SRM before the timer fires.
    ''' </summary>
    Private Sub ButtonSendSRM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSendSRM.Click
        If SerialPort1.IsOpen Then
            Dim result As Integer
            result = MessageBox.Show(My.Resources.proAISFormStrings.strPlease_confirm_transmission, My.Resources.proAISFormStrings.strConfirm_SRM, MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)
            If result = DialogResult.OK Then
                SendCommand("$PSRT,012,,,(--QuaRk--)*4B")  'unlock        
                SendCommand("$PSRT,TRG,01,01*68")  'send SRM
                ButtonSendSRM.Enabled = False
                TimerSRM.Enabled = True
            End If
        End If
    End Sub

    Private Sub TimerSRM_Elapsed(ByVal sender As System.Object, ByVal e As System.Timers.ElapsedEventArgs) Handles TimerSRM.Elapsed
        ' Stopping the timer makes it fire once per SRM send rather than repeatedly.
        TimerSRM.Enabled = False
        ' In silent mode the button stays disabled, as ButtonSilentEnable_Click left it.
        ButtonSendSRM.Enabled = ButtonSilentEnable.Enabled
    End Sub

    ''' <summary>
    ''' Packs all three port rates plus fixed flags into one SER sentence and sends it after the
    ''' unlock sentence; the combo boxes are read at call time, so they must already hold the new
    ''' selections when this is called.
    ''' </summary>
    Private Sub SendBaudUpdate()
        Dim RS422inBits As String
        Dim RS232bits As String
        Dim RS422outBits As String
        Dim Serconfig As String
        Dim Convertedconfig As String
        Dim SerSentence As String
        Dim RS422inBaud As Integer
        Dim RS232Baud As Integer
        Dim RS422outBaud As Integer

        'get baud index form combo box 9600=0, 38400=1 then add 3
        RS232Baud = ComboBoxRS232Baud.SelectedIndex + 3
        ' For example, index 1 (38400) gives 4; with no selection SelectedIndex is -1, giving 2.
        RS422outBaud = ComboBoxRS422outBaud.SelectedIndex + 3
        'pick RS422inBaud either 3=4800 or 0=38400
        If ComboBoxRS422inBaud.SelectedItem = "4800" Then
            RS422inBaud = 3
        Else
            RS422inBaud = 0
        End If

        'convert to binary
        RS232bits = Bin.Conversion.IntToBin(RS232Baud, 3)
        RS422outBits = Bin.Conversion.IntToBin(RS422outBaud, 3)
        RS422inBits = Bin.Conversion.IntToBin(RS422inBaud, 3)

        'create serial config string            from  RX    0-TO  1-PPS   0-current config setting 1-new config setting 1-pandora
        Serconfig = RS422inBits & RS232bits & "1" & "00" & RS422outBits & "1" & "1" & "0"

        'convert string to Hex
        Convertedconfig = Bin.Conversion.BinToHex(Serconfig)
        ' The checksum is computed over the sentence up to and including the trailing *, then
        ' appended after it.
        SerSentence = "$PSRT,SER,,," & Convertedconfig & "*"
        SerSentence = SerSentence & CalcNMEAChkSum(SerSentence)

        If SerialPort1.IsOpen Then
            SendCommand("$PSRT,012,,,(--QuaRk--)*4B")  'unlock
            SendCommand(SerSentence)
        End If

    End Sub

    Private Sub RadioButtonALM_ALL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonALM_ALL.CheckedChanged
        ButtonUpdateALM.Enabled = True
    End Sub

    Private Sub RadioButtonALM_ACTIVE_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonALM_ACTIVE.CheckedChanged
        ButtonUpdateALM.Enabled = True
    End Sub

    ''' <summary>
    ''' Sends only when the port is open; otherwise the button stays enabled so the choice can be
    ''' sent after connecting.
    ''' </summary>
    Private Sub ButtonUpdateALM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonUpdateALM.Click
        If RadioButtonALM_ALL.Checked Then
            If (SerialPort1.IsOpen()) Then
                SendCommand("$PSRT,012,,,(--QuaRk--)*4B")  'unlock
                SendCommand("$PSRT,ALM,0000*45")  'all
                ButtonUpdateALM.Enabled = False
            End If
        ElseIf RadioButtonALM_ACTIVE.Checked Then
            If (SerialPort1.IsOpen()) Then
                SendCommand("$PSRT,012,,,(--QuaRk--)*4B")  'unlock
                SendCommand("$PSRT,ALM,0001*44")
                ButtonUpdateALM.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' The three choices map to codes 00, 01 and 02, each sent with its precomputed checksum; with
    ''' the port closed or no radio checked, nothing is sent and the button state is unchanged.
    ''' </summary>
    Private Sub ButtonUpdateGPSRate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonUpdateGPSRate.Click
        If RadioButtonGPSRateLow.Checked Then
            If (SerialPort1.IsOpen()) Then
                SendCommand("$PSRT,012,,,(--QuaRk--)*4B")  'unlock
                SendCommand("$PSRT,GER,00*55")
                ButtonUpdateGPSRate.Enabled = False
            End If
        ElseIf RadioButtonGPSRateHigh.Checked Then
            If (SerialPort1.IsOpen()) Then
                SendCommand("$PSRT,012,,,(--QuaRk--)*4B")  'unlock
                SendCommand("$PSRT,GER,01*54")
                ButtonUpdateGPSRate.Enabled = False
            End If
        ElseIf RadioButtonGPSOff.Checked Then
            If (SerialPort1.IsOpen()) Then
                SendCommand("$PSRT,012,,,(--QuaRk--)*4B")  'unlock
                SendCommand("$PSRT,GER,02*57")
                ButtonUpdateGPSRate.Enabled = False
            End If
        End If
    End Sub

    Private Sub RadioButtonGPSRateLow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonGPSRateLow.CheckedChanged
        ButtonUpdateGPSRate.Enabled = True
    End Sub

    Private Sub RadioButtonGPSRateHigh_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonGPSRateHigh.CheckedChanged
        ButtonUpdateGPSRate.Enabled = True
    End Sub

    Private Sub RadioButtonPWR2W_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonPWR2W.CheckedChanged
        ButtonUpdateTxPWR.Enabled = True
    End Sub

    Private Sub RadioButtonPWR12W_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonPWR12W.CheckedChanged
        ButtonUpdateTxPWR.Enabled = True
    End Sub

    ''' <summary>
    ''' The two power choices map to codes 00 and 01; the button is disabled only on the path that
    ''' sends.
    ''' </summary>
    Private Sub ButtonUpdateTxPWR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonUpdateTxPWR.Click
        If RadioButtonPWR2W.Checked Then
            SendCommand("$PSRT,012,,,(--QuaRk--)*4B")  'unlock
            SendCommand("$PSRT,PWR,00*50")
            ButtonUpdateTxPWR.Enabled = False
        ElseIf RadioButtonPWR12W.Checked Then
            SendCommand("$PSRT,012,,,(--QuaRk--)*4B")  'unlock
            SendCommand("$PSRT,PWR,01*51")
            ButtonUpdateTxPWR.Enabled = False
        End If
    End Sub

    Private Sub ButtonUpdateSAR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonUpdateSAR.Click
        Dim rateCmd As String
        If RadioButtonSAREnable.Checked Then
            SendCommand("$PSRT,012,,,(--QuaRk--)*4B")  'unlock
            ' For example, a value of 6 builds "$PSRT,RATE,18,6*" before the checksum is appended;
            ' the disable branch sends the fixed parameter 1 instead.
            rateCmd = "$PSRT,RATE,18," & NumericUpDownSAR.Value
            rateCmd = rateCmd & "*"
            rateCmd = rateCmd & CalcNMEAChkSum(rateCmd)
            SendCommand(rateCmd)
            ButtonUpdateSAR.Enabled = False
        ElseIf RadioButtonSARDisable.Checked Then
            SendCommand("$PSRT,012,,,(--QuaRk--)*4B")  'unlock
            SendCommand("$PSRT,RATE,18,1*13")
            ButtonUpdateSAR.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Enable and disable send SBAS codes 02 and 00 respectively.
    ''' </summary>
    Private Sub ButtonUpdateWAAS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonUpdateWAAS.Click
        If RadioButtonEnableWAAS.Checked Then
            SendCommand("$PSRT,012,,,(--QuaRk--)*4B")  'unlock
            SendCommand("$PSRT,SBAS,02*04")
            ButtonUpdateWAAS.Enabled = False
        ElseIf RadioButtonDisableWAAS.Checked Then
            SendCommand("$PSRT,012,,,(--QuaRk--)*4B")  'unlock
            SendCommand("$PSRT,SBAS,00*06")
            ButtonUpdateWAAS.Enabled = False
        End If
    End Sub

    Private Sub ButtonUpdateSRMText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonUpdateSRMText.Click
        If RadioButtonSRMDefault.Checked Then
            SendCommand("$PSRT,012,,,(--QuaRk--)*4B")  'unlock
            SendCommand("$PSRT,STXT,00,MAYDAY MAYDAY   *22")
            MessageBox.Show(My.Resources.proAISFormStrings.strSRM_set_Mayday, MainFormName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf RadioButtonSRMCustom.Checked Then
            ' Custom text of one character or fewer is not sent; the default text is sent instead,
            ' and the radio is switched back so the form shows what was actually sent.
            If MaskedTextBoxSRMText.Text.Length <= 1 Then
                SendCommand("$PSRT,012,,,(--QuaRk--)*4B")  'unlock
                SendCommand("$PSRT,STXT,00,MAYDAY MAYDAY   *22")
                MessageBox.Show(My.Resources.proAISFormStrings.strCustom_STM_too_short, MainFormName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Setting Checked raises RadioButtonSRMDefault_CheckedChanged, which re-enables
                ' the button; the last statement of this method then disables it again.
                RadioButtonSRMDefault.Checked = True
            Else
                Dim strCommand As String
                ' For example, the text HELP builds "$PSRT,STXT,01,HELP*" and then has the
                ' checksum appended.
                strCommand = "$PSRT,STXT,01," & MaskedTextBoxSRMText.Text
                strCommand = strCommand & "*"
                strCommand = strCommand & CalcNMEAChkSum(strCommand)
                SendCommand("$PSRT,012,,,(--QuaRk--)*4B")  'unlock
                SendCommand(strCommand)
                MessageBox.Show(My.Resources.proAISFormStrings.strSRM_text_set_to & MaskedTextBoxSRMText.Text, MainFormName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
        ' Runs on every path, including when neither radio is checked, so the button is disabled
        ' even when nothing was sent.
        ButtonUpdateSRMText.Enabled = False
    End Sub

    Private Sub RadioButtonSRMDefault_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonSRMDefault.CheckedChanged
        ButtonUpdateSRMText.Enabled = True
    End Sub

    Private Sub RadioButtonSRMCustom_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonSRMCustom.CheckedChanged
        ButtonUpdateSRMText.Enabled = True
    End Sub

    ''' <summary>
    ''' Editing the text re-enables Update even while the default radio is checked.
    ''' </summary>
    Private Sub MaskedTextBoxSRMText_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaskedTextBoxSRMText.TextChanged
        ButtonUpdateSRMText.Enabled = True
    End Sub

    Private Sub RadioButtonSAREnable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonSAREnable.CheckedChanged
        ButtonUpdateSAR.Enabled = True
    End Sub

    Private Sub RadioButtonSARDisable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonSARDisable.CheckedChanged
        ButtonUpdateSAR.Enabled = True
    End Sub

    Private Sub NumericUpDownSAR_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDownSAR.ValueChanged
        ButtonUpdateSAR.Enabled = True
    End Sub

    Private Sub RadioButtonDisableWAAS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonDisableWAAS.CheckedChanged
        ButtonUpdateWAAS.Enabled = True
    End Sub

    Private Sub RadioButtonEnableWAAS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonEnableWAAS.CheckedChanged
        ButtonUpdateWAAS.Enabled = True
    End Sub
#End Region

#End Region

    ''' <summary>
    ''' Saves the settings at once, so the choice persists without waiting for another save.
    ''' </summary>
    Private Sub BeepOnAISTransmissionToolStripMenuItem_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BeepOnAISTransmissionToolStripMenuItem.CheckedChanged
        If BeepOnAISTransmissionToolStripMenuItem.Checked Then
            My.Settings.BeepOnTxEnabled = True
        Else
            My.Settings.BeepOnTxEnabled = False
        End If
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Switches the form into playback: the connection controls are disabled, the disconnect button
    ''' becomes the close-file action, and the command groups and send buttons are disabled so no
    ''' device commands can be issued while log lines are replayed.
    ''' </summary>
    Private Sub OpenLogFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenLogFileToolStripMenuItem.Click
        OpenFileDialogUpdate.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        OpenFileDialogUpdate.Filter = "text files (*.txt)|*.txt"
        OpenFileDialogUpdate.RestoreDirectory = True
        If OpenFileDialogUpdate.ShowDialog = Windows.Forms.DialogResult.OK Then
            If OpenFileDialogUpdate.FileName <> "" Then
                ComboBoxCOMPort.Enabled = False
                ButtonConnect.Enabled = False
                ButtonDisconnect.Enabled = True
                ButtonDisconnect.Text = My.Resources.proAISFormStrings.strClose_file
                FileReadMode = True
                ' The reader is shared with TimerFileRead_Elapsed, so it is assigned before the
                ' timer is enabled.
                log_sr = New System.IO.StreamReader(OpenFileDialogUpdate.FileName)
                TimerFileRead.Enabled = True
                ToolStripStatusLabelBaud.Text = My.Resources.proAISFormStrings.strFile_input
                OpenLogFileToolStripMenuItem.Enabled = False
                LabelPlayBackMode.Visible = True
                GroupBoxBaud.Enabled = False
                GroupBoxCmdTx.Enabled = False
                GroupBoxGPSRate.Enabled = False
                GroupBoxALM_OPT.Enabled = False
                GroupBoxCmdSRM.Enabled = False
                ButtonUpdateFile.Enabled = False
                ButtonSerialSend.Enabled = False
                ButtonUpdateStatic.Enabled = False
                ButtonGPSGetVer.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Replays one line per tick with a byte count of 0, so the timer interval sets the playback
    ''' rate; at end of stream it ends playback and stops itself.
    ''' </summary>
    Private Sub TimerFileRead_Elapsed(ByVal sender As System.Object, ByVal e As System.Timers.ElapsedEventArgs) Handles TimerFileRead.Elapsed
        If Not (log_sr.EndOfStream) Then
            HandleSerialRx(log_sr.ReadLine(), 0)
        Else
            FileDisconnect()
            TimerFileRead.Enabled = False
        End If
    End Sub

End Class
