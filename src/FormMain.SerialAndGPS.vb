Imports System.Threading
Imports System.IO.Ports
Imports System.Xml.Serialization
Imports System.IO
Imports System.Timers
Imports System.Collections.Generic
Imports ZedGraph
Imports System.Math
Imports System.Drawing


Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    Public Shared ListMutex As New Mutex ' Create a new mutex object.


#Region "Startup/CloseDown"
    Private Sub FormMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Text = MainFormName

        ' Setup the form
        Me.MaskedTextBoxVendor.Visible = False
        Me.LabelVendorID.Visible = False
        GroupBoxSRM.Visible = True
        GroupBoxLEDFn.Visible = False
        GroupBoxCmdSRM.Visible = False

        '******************************************************************************************
        '*** Initialise serial ports

        ' Find available ports and add to combobox
        Dim OriginalNum As Integer
        Dim p As String

        OriginalNum = ComboBoxCOMPort.Items.Count
        For Each p In My.Computer.Ports.SerialPortNames
            Try
                ' A trial open and close tells which ports are free. A port that fails gets the
                ' in-use suffix, and ButtonConnect_Click refuses any entry containing that text.
                SerialPort1.PortName = p
                SerialPort1.Open()
                SerialPort1.Close()
                ComboBoxCOMPort.Items.Add(p)
            Catch threadEx As Exception
                ComboBoxCOMPort.Items.Add(p & " (" + My.Resources.proAISFormStrings.strIn_use + ")")
            End Try
        Next
        ' If no ports found display a message.
        ' If only one port available select this by default
        If ComboBoxCOMPort.Items.Count = 0 Then
            MessageBox.Show(My.Resources.proAISFormStrings.strNo_serial_ports, MainFormName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            ' In-use entries count as well, so the preselected entry may be one that Connect will
            ' refuse.
            ComboBoxCOMPort.SelectedIndex = 0
        End If

        '******************************************************************************************
        '*** Initialise timers

        TimerGPSLock.AutoReset = True
        TimerVesselsUpdate.Enabled = True
        TimerVesselsUpdate.AutoReset = True
        TimerAgeVessels.AutoReset = True
        TimerAgeVessels.Enabled = True

        '*** Initialise alarms
        InitAlarms()

        '******************************************************************************************
        '*** Initialise GPS signal to noise graph
        GPSChartInit(ZedGraphControlGPS)

        '******************************************************************************************
        '*** Initialise Buttons
        SerialPauseState = PauseState.Play

        '*** Beep on rx
        BeepOnAISTransmissionToolStripMenuItem.Checked = My.Settings.BeepOnTxEnabled

    End Sub

    Private Sub TimerStartup_Elapsed(ByVal sender As System.Object, ByVal e As System.Timers.ElapsedEventArgs) Handles TimerStartup.Elapsed

        ' Get static and version data

        GetStaticData()

        GetSwVersions()

        ' check initial status of SRM
        If SerialPort1.IsOpen Then
            ' The status query is sent only on an open port. SendCommand would otherwise return
            ' False without sending.
            SendCommand("$DUAIQ,SER*20")
        End If


        ' If static data is not available then there may be no device attached
        ' So disconnect and inform the user
        If CurrentStaticData.MMSI = "" And Not FileReadMode And Not Me.ForceConnectionToolStripMenuItem.Checked Then

            ' Failed to communicate
            If CheckCount > 4 Then

                SerialDisconnect()
                TimerStartup.Enabled = False

                MessageBox.Show(My.Resources.proAISFormStrings.strCant_communicate_with + SelectedComPort + My.Resources.proAISFormStrings.strPlease_check_connections, MainFormName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                CheckCount = 0
            End If
            CheckCount = CheckCount + 1

        Else
            ' Got a connection and got some static data so update status
            TimerStartup.Enabled = False
            ConnectionStatusLabel.Text = My.Resources.proAISFormStrings.strConnected
            ToolStripProgressBarConnection.Visible = False
            ToolStripProgressBarConnection.Style = ProgressBarStyle.Blocks
            TabControl.Enabled = True
            CheckCount = 0
        End If


    End Sub

    Private Sub FormMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim ex As Exception
        ' An empty MMSI box holding the focus cancels its Validating, which reaches here as e.Cancel
        e.Cancel = False
        If SerialPort1.IsOpen Then
            ' Prevent further data reception
            Try
                SerialPort1.Close()
                ' DoEvents runs BeginInvoke callbacks already queued by DataReceived. The sleep
                ' gives the receive thread time to finish before the timers and log streams are
                ' stopped.
                Application.DoEvents()
                Thread.Sleep(250)
            Catch threadEx As Exception
            End Try
        End If

        '*** Stop tx data timer
        TimerFileRead.Enabled = False

        '*** Stop all other timers
        TimerVesselsUpdate.Enabled = False
        TimerAgeVessels.Enabled = False
        TimerDiagnostics.Enabled = False
        TimerSRM.Enabled = False

        Try
            ' Closing the writer flushes the lines it still holds, then closes the stream.
            serialLogStreamWriter.Close()
            log_sr.Close()
        Catch ex
            ' No log file stream activated
        End Try
    End Sub
#End Region
    Public Sub ConfigureAppVersion(ByVal VersionVariant As Integer, ByVal VersionMajor As Integer, ByVal VersionRev As Integer, ByVal VersionDev As Integer, ByVal VersionFPGA As Integer)
        ' Enable configuration options depending on app version
        ' Initialise GUI depending on program version levels

        If VersionRev < 1 Then
            ' Earlier versions of software did not support TX control or SRM algorithm
            RadioButtonToggleTX.Enabled = False
            GroupBoxCmdTx.Enabled = False
            GroupBoxCmdSRM.Enabled = False
            ButtonGPSGetVer.Visible = False

        Else
            RadioButtonToggleTX.Enabled = True
            GroupBoxCmdTx.Enabled = True
            GroupBoxCmdSRM.Enabled = True
        End If

        If VersionRev < 2 Then
            ' Earlier versions of software did not support change of baud rate at runtime
            GroupBoxBaud.Enabled = False
        Else
            GroupBoxBaud.Enabled = True
        End If

        If VersionRev >= 4 Then
            ' Earlier versions of software did not support enabling of led/relays
            If CurrentStaticData.SRMConfig = SRMType.SRM Then
                GroupBoxLEDFn.Enabled = False
            Else
                GroupBoxLEDFn.Enabled = True
            End If
            GroupBoxALM_OPT.Enabled = True
        Else
            GroupBoxLEDFn.Enabled = False
            GroupBoxALM_OPT.Enabled = False
        End If

        If VersionRev >= 5 Then
            ' Enable GPS rate control
            GroupBoxGPSRate.Visible = True
        End If

        If VersionRev >= 6 Then
            ' Enable TX data based not on speed alone
            GroupBoxTxStatus.Visible = True
            RadioButtonGPSOff.Visible = True
        End If

        If VersionRev >= 9 Then
            ' Support WAAS option
            GroupBoxSBAS.Visible = True
            LabelWAASkey.Visible = True
            PictureBoxWAASkey.Visible = True
        End If

        If VersionVariant = 11 Then
            ComboBoxRS422inBaud.Visible = True
            LabelRS422inBaud.Visible = True
            LabelRS422outBaud.Text = "NMEA Output baud rate"
        End If


        ' Enable firmware version settings
        Me.LabelFPGAVer.Text = Me.CurrentVersionInfo.FPGAVer.ToString

        ' The label order is major.variant.revision. The dev part is added only when it is not
        ' zero.
        If CurrentVersionInfo.AISSWVerDev = 0 Then
            Me.LabelMainSWVer.Text = CStr(CurrentVersionInfo.AISSWVerMaj) + "." + CStr(CurrentVersionInfo.AISSWVariant) + "." + CStr(CurrentVersionInfo.AISSWVerRev)
        Else
            Me.LabelMainSWVer.Text = CStr(CurrentVersionInfo.AISSWVerMaj) + "." + CStr(CurrentVersionInfo.AISSWVariant) + "." + CStr(CurrentVersionInfo.AISSWVerRev) + "." + CStr(CurrentVersionInfo.AISSWVerDev)
        End If

    End Sub

#Region "Serial Connection"
    Private Sub ComboBoxCOMPort_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxCOMPort.SelectedIndexChanged
        SelectedComPort = ComboBoxCOMPort.Text
    End Sub


    Private Sub ButtonConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonConnect.Click
        ' Connect if serial port available
        If SelectedComPort <> "" And Not (SelectedComPort.Contains(My.Resources.proAISFormStrings.strIn_use)) Then

            'Open serial port
            SerialPort1.PortName = SelectedComPort
            ' The port always opens at the bootloader rate. Baud detection may change the rate
            ' later if AllowBaudDetect is set.
            SerialPort1.BaudRate = BOOTLOADER_BAUD_RATE
            Try
                SerialPort1.Open()
                SerialPort1.DtrEnable = True
                ' Null bytes are dropped, so they never appear inside the strings that ReadLine
                ' returns. Mono's serial port does not implement DiscardNull and throws.
                If Type.GetType("Mono.Runtime") Is Nothing Then SerialPort1.DiscardNull = True

                ' Add sensible timeout for read/write
                SerialPort1.ReadTimeout = 1000
                SerialPort1.WriteTimeout = 1000

                ' Mono's serial port never raises DataReceived, so a background thread raises it
                ' for each waiting line until the port closes.
                If Type.GetType("Mono.Runtime") IsNot Nothing Then
                    Dim RxThread As New Thread(Sub()
                                                   Try
                                                       While SerialPort1.IsOpen
                                                           If SerialPort1.BytesToRead > 0 Then
                                                               SerialPort1_DataReceived(SerialPort1, Nothing)
                                                           Else
                                                               Thread.Sleep(10)
                                                           End If
                                                       End While
                                                   Catch ex As Exception
                                                   End Try
                                               End Sub)
                    RxThread.IsBackground = True
                    RxThread.Start()
                End If

            Catch threadEx As Exception

                MessageBox.Show(My.Resources.proAISFormStrings.strCan_not_open + SelectedComPort, MainFormName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End Try


            ' Change button enable status
            ButtonDisconnect.Enabled = True
            ButtonConnect.Enabled = False
            ComboBoxCOMPort.Enabled = False

            ' Change status bar 
            ToolStripStatusLabelBaud.Text = CStr(SerialPort1.BaudRate) + " Baud"
            ConnectionStatusLabel.Text = My.Resources.proAISFormStrings.strConnecting
            Me.Text = "proAIS - " + SelectedComPort

            ToolStripProgressBarConnection.Visible = True
            ToolStripProgressBarConnection.Style = ProgressBarStyle.Marquee

            ' Start connection
            TimerConnectionTimeout.Enabled = True

            ' Disable log file reading when attaching to device
            OpenLogFileToolStripMenuItem.Enabled = False

        End If

    End Sub

    Private Sub ButtonDisconnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDisconnect.Click
        'Disconnect from serial port

        If FileReadMode Then
            TimerFileRead.Enabled = False
            FileDisconnect()
            FileReadMode = False
        Else
            SerialDisconnect()
        End If

    End Sub

    Public Sub SerialDisconnect()
        'Disconnect from serial port
        Try
            ' Prevent further data reception
            SerialPort1.Close()
            Application.DoEvents()
            Thread.Sleep(250)
        Catch threadEx As Exception
            MsgBox(threadEx.ToString)
        End Try

        ' Update tabs and buttons
        TabControl.SelectedTab = StaticTab
        TabControl.Enabled = False
        ButtonDisconnect.Enabled = False
        ButtonConnect.Enabled = True
        ComboBoxCOMPort.Enabled = True
        HasConnected = False

        ToolStripProgressBarConnection.Visible = False

        ' Stop connection timeout count
        TimerConnectionTimeout.Enabled = False

        ' Update status bar
        ConnectionStatusLabel.Text = My.Resources.proAISFormStrings.strDisconnected
        Me.Text = MainFormName
        If SerialLogState = True Then
            StopSerialLog()
        End If

        ' Re-enable file reading when device disconnected
        OpenLogFileToolStripMenuItem.Enabled = True

        ' clear all data
        initStaticTab()
        initSerialTab()
        initGPSTab()
        initDiagTab()
        initUpdateTab()
        initOtherVesselsTab()

    End Sub

    Public Sub FileDisconnect()
        'Close file read stream
        TimerFileRead.Enabled = False

        log_sr.Close()
        ButtonDisconnect.Text = My.Resources.proAISFormStrings.strDisconnect
        ' Re-enable file reading when device disconnected
        OpenLogFileToolStripMenuItem.Enabled = True


        ' Disable tabs and enable file read option
        TabControl.SelectedTab = StaticTab
        TabControl.Enabled = False
        ButtonDisconnect.Enabled = False
        ButtonConnect.Enabled = True
        ComboBoxCOMPort.Enabled = True
        HasConnected = False

        ToolStripProgressBarConnection.Visible = False

        ' Stop connection timeout count
        TimerConnectionTimeout.Enabled = False

        ' Update status bar
        ConnectionStatusLabel.Text = My.Resources.proAISFormStrings.strDisconnected
        Me.Text = MainFormName
        If SerialLogState = True Then
            StopSerialLog()
        End If
        LabelPlayBackMode.Visible = False

        GroupBoxBaud.Enabled = True
        GroupBoxCmdTx.Enabled = True
        GroupBoxGPSRate.Enabled = True
        GroupBoxALM_OPT.Enabled = True
        GroupBoxCmdSRM.Enabled = True
        ButtonUpdateFile.Enabled = True
        ButtonSerialSend.Enabled = True
        ButtonUpdateStatic.Enabled = True
        ButtonGPSGetVer.Enabled = True

        ' clear all data
        initStaticTab()
        initSerialTab()
        initGPSTab()
        initDiagTab()
        initUpdateTab()
        initOtherVesselsTab()

    End Sub

#End Region

#Region "Serial Data Buffer"
    Private Sub SerialPort1_DataReceived(ByVal sender As System.Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles SerialPort1.DataReceived
        ' This method runs in a different thread than the main UI thread
        ' It is important to receive the data as quickly as possible so that it does not overflow the buffers


        ' Read data from serial port and pass to handler once done
        Dim incoming As String
        Dim BytesToRead As Integer

        ' Index into the list of baud rates tried during detection
        Static CountBaud As Integer = 0


        Try
            ' ReadLine blocks until the port's NewLine arrives. With ReadTimeout at 1000 ms, a
            ' line that never ends, as at a wrong baud rate, throws and leads to the baud stepping
            ' below.
            incoming = SerialPort1.ReadLine()


            BytesToRead = SerialPort1.BytesToRead()

        Catch ex As Exception
            ' If a reading error occurs, ensure all elements of the data are removed as far as possible

            If SerialPort1.IsOpen Then
                SerialPort1.DiscardInBuffer()
            End If

            ' Select new bauderate if incoming string is not valid and connection is open

            If SerialPort1.IsOpen Then
                SerialPort1.DiscardInBuffer()
                ' With detection off, a failed read only empties the buffer and the baud rate is
                ' kept.
                If AllowBaudDetect Then
                    ' The rate at the current index is applied before the index moves on, so each
                    ' failed read tries the next entry. After the last entry the index wraps to 0.
                    ' Because CountBaud is Static, the position survives between events.
                    SerialPort1.BaudRate = BaudRates(CountBaud)
                    If CountBaud < BaudRates.Length - 1 Then
                        CountBaud = CountBaud + 1
                    Else
                        CountBaud = 0
                    End If

                End If

            End If

        End Try

        Try
            ' BeginInvoke queues the work for the UI thread without making this receive thread
            ' wait. It throws if the form has no window handle, for example while the form is
            ' closing.
            Me.BeginInvoke(New RxDataHandler(AddressOf HandleSerialRx), incoming, BytesToRead)
        Catch ex As Exception
            ' If the thread crashes with an error then delete the bad data
            incoming = ""
        End Try

    End Sub

    Private Sub HandleSerialRx(ByVal IncomingData As String, ByVal BytesToRead As Integer)

        ' Handles incoming data in a safe thread
        If FileReadMode = False Then
            ' The rate is read here because detection may have changed it since the line was
            ' received.
            ToolStripStatusLabelBaud.Text = CStr(SerialPort1.BaudRate) + " Baud"
        Else
            ToolStripStatusLabelBaud.Text = My.Resources.proAISFormStrings.strFile_input
        End If


        ' Display incoming data in the serial console
        If TextBoxConsole.Created Then
            If (SerialPauseState = PauseState.Play) Then
                SerialTextUpdate(IncomingData)
                ' Lines buffered during a pause are replayed by ButtonPause_Click. This clear
                ' drops them once the next line is shown live.
                SerialTextBuffer.Clear()
            Else
                SerialTextBuffer.Add(IncomingData)
            End If
        End If

        '*** Log incoming data
        ' A failed read hands on Nothing, which is not logged.
        If SerialLogState And IncomingData IsNot Nothing Then
            ' Write the string to the file. 
            serialLogStreamWriter.WriteLine(IncomingData + vbCr)

        End If

        ' Look for key data
        ParseNMEAString(IncomingData)

    End Sub

#End Region

    Public Function SendCommand(ByVal command As String) As Boolean

        ' Send command to serial port appending the NMEA 0183 <CR><LF> endings

        If SerialPort1.IsOpen Then
            SerialPort1.Write(command + vbCrLf)
            Return True
        Else
            Return False
        End If


    End Function

#Region "Serial Text Display and Textbox Send"


    Private Sub SerialTextUpdate(ByVal NewData As String)


        If Not NewData Is Nothing Then
            ' Indent AIS transmissions
            If ((NewData.StartsWith("!AIVDO,1,1,,A,")) Or (NewData.StartsWith("!AIVDO,1,1,,B,"))) Then
                NewData = "    " + NewData
            End If
            ' ReadLine leaves the CR of the unit's CR LF; Mono's TextBox stops drawing at it.
            TextBoxConsole.AppendText(NewData.TrimEnd(ChrW(13)) + vbCr + vbLf)
        End If

    End Sub

    Private Sub ButtonSerialSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSerialSend.Click

        ' Get lines of text in box and send as commands
        Dim SerialCommand() As String
        Dim Command As String

        SerialCommand = TextBoxSerialEntry.Lines

        For Each Command In SerialCommand

            If CheckBoxAddChkSum.Checked = True Then
                ' Without this option each line is sent exactly as typed, so it must already carry
                ' any checksum the device needs.
                Command = Command + "*" + CalcNMEAChkSum(Command)
            End If

            ' Send to port
            SendCommand(Command)

        Next
    End Sub


    Private Sub TimerConnectionTimeout_Elapsed(ByVal sender As System.Object, ByVal e As System.Timers.ElapsedEventArgs) Handles TimerConnectionTimeout.Elapsed
        'Method to repeatedly run until either a connection timeout occurs of static data is acquired
        ConnectCount = ConnectCount + 1

        ' The 11th tick without static data gives up, disconnects and resets the count for the
        ' next attempt.
        If ConnectCount > 10 Then

            TimerConnectionTimeout.Enabled = False
            MessageBox.Show(My.Resources.proAISFormStrings.strNo_unit_detected + SelectedComPort + My.Resources.proAISFormStrings.strPlease_check_connections)
            SerialDisconnect()
            ConnectCount = 0

        Else
            ' Timeout has not yet occurred, so acquire and check static data
            TimerConnectionTimeout.Enabled = True
            GetStaticData()
        End If

    End Sub

    Private Sub ButtonPause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPause.Click
        ' Toggle state of serial pause button

        If SerialPauseState = PauseState.Play Then
            ButtonPause.Image = My.Resources.Play
            SerialPauseState = PauseState.Pause
        Else
            ButtonPause.Image = My.Resources.Pause
            SerialPauseState = PauseState.Play

            Dim s As String

            ' Replays lines held while paused, in the order they arrived.
            For Each s In SerialTextBuffer
                SerialTextUpdate(s)
            Next
        End If
    End Sub

#End Region


#Region "GPS Signal graph"

    Private Sub GPSChartInit(ByVal z1 As ZedGraph.ZedGraphControl)

        Dim bar As ZedGraph.BarItem
        ' Get a reference to the GraphPane instance in the ZedGraphControl
        Dim myPane As ZedGraph.GraphPane = z1.GraphPane

        ' Set the titles and axis labels
        myPane.Title.Text = My.Resources.proAISFormStrings.strGPS_satellite_levels
        myPane.XAxis.Title.Text = "Satellite ID"
        myPane.YAxis.Title.Text = "C/No [dBHz]"

        ' Frame border color
        myPane.Border.Color = Color.Gray

        'set the axis ranges
        myPane.XAxis.Scale.Min = 0
        ' The X range leaves room for 17 bars, matching the 17 satellite slots cleared in
        ' ParseGPSString.
        myPane.XAxis.Scale.Max = 17
        myPane.YAxis.Scale.Min = 0
        myPane.YAxis.Scale.Max = 60

        myPane.IsFontsScaled = False

        myPane.XAxis.MajorTic.IsBetweenLabels = True ' Labels between tic marks
        myPane.XAxis.Scale.MajorStep = 1
        myPane.XAxis.Scale.MinorStep = 1
        myPane.YAxis.MajorGrid.IsVisible = True

        myPane.Legend.IsVisible = False


        ' x is a linear scale shown as ordinal
        myPane.XAxis.Type = AxisType.LinearAsOrdinal


        ' define bar chart
        bar = myPane.AddBar("", GPSList, Color.Blue)
        bar.Bar.Fill = New ZedGraph.Fill(Color.Blue, Color.Red, Color.Green)
        ' Each point's Z value, taken within 0 to 1, picks its bar colour along the blue, red,
        ' green gradient. Points in GPSList therefore need Z set in that range.
        bar.Bar.Fill.Type = FillType.GradientByZ
        bar.Bar.Fill.RangeMin = 0
        bar.Bar.Fill.RangeMax = 1

        ' Keep the bars from touching each other
        myPane.BarSettings.MinBarGap = 0.25F
        myPane.BarSettings.MinClusterGap = 0.25F

        ' Calculate the Axis Scale ranges
        myPane.Chart.Fill.IsVisible = False
        ' The scale and bar settings above take effect only after AxisChange recalculates the
        ' axes.
        z1.AxisChange()

    End Sub

    Private Sub GPSDiagOn()

        ' Turn on 1Hz diagnostic data
        If SerialPort1.IsOpen Then
            ' Both switches send the same first sentence before the GPSDATA sentence, and that
            ' order is kept. The trailing checksum must change with the payload, as the 1 and 0
            ' variants show.
            SendCommand("$PSRT,012,,,(--QuaRk--)*4B")
            SendCommand("$PSRT,GPSDATA,,,1*60")
            LabelSVInUse.Visible = True
            LabelSVInView.Visible = True
            LabelSVInUseData.Visible = True
            LabelSVInViewData.Visible = True
        End If

    End Sub

    Private Sub GPSDiagOff()

        ' Turn of diagnostic data
        If SerialPort1.IsOpen Then
            SendCommand("$PSRT,012,,,(--QuaRk--)*4B")
            SendCommand("$PSRT,GPSDATA,,,0*61")
            LabelSVInUse.Visible = False
            LabelSVInView.Visible = False
            LabelSVInUseData.Visible = False
            LabelSVInViewData.Visible = False
        End If

    End Sub
#End Region

#Region "GPS Parsing"

    Private Sub ParseGPSString(ByVal GPSSentence() As String)

        Dim CurrentSV, SentenceNum As Integer
        Dim NumSentences As Integer
        Dim NumSVInSentence, EmptySlots As Integer
        Dim SentenceType As String

        SentenceType = GPSSentence(0)

        ' Extract time of fix data if active
        If SentenceType = "$GPRMC" Or SentenceType = "$GNRMC" Then

            ' Only status "A", a valid fix, updates anything. Any other status leaves the previous
            ' fix shown in the labels.
            If GPSSentence(2) = "A" Then
                If GPSSentence(0) = "$GPRMC" Then
                    LabelGPSFix.Text = My.Resources.proAISFormStrings.strGPS_locked
                Else
                    LabelGPSFix.Text = My.Resources.proAISFormStrings.strGNSS_locked
                End If
                GPSSetFixState(True)
                CurrentGPSFixData.Fixed = True

                ' The hhmmss field becomes hh:mm:ss. Any fractional seconds are dropped.
                CurrentGPSFixData.UTC = Mid(GPSSentence(1), 1, 2) + ":" + Mid(GPSSentence(1), 3, 2) + ":" + Mid(GPSSentence(1), 5, 2)
                ' After the first Insert the string is one character longer, so position 5 falls
                ' between the month and year digits of the ddmmyy field.
                CurrentGPSFixData.Day = GPSSentence(9).Insert(2, "/").Insert(5, "/")
                CurrentGPSFixData.Latitude = Mid(GPSSentence(3), 1, 2) + "°" + Mid(GPSSentence(3), 3, 6) + GPSSentence(4)
                CurrentGPSFixData.Longitude = Mid(GPSSentence(5), 1, 3) + "°" + Mid(GPSSentence(5), 4, 6) + GPSSentence(6)
                If GPSSentence(8) = "" Then
                    CurrentGPSFixData.COG = "NA"
                Else
                    CurrentGPSFixData.COG = GPSSentence(8) + "°"
                End If
                CurrentGPSFixData.SOG = GPSSentence(7) + "kn"

                ' Calculate the Latitude as a decimal number
                ' Minutes are divided by 60 to convert them to degrees
                CurrentGPSFixData.DecimalLat = Val(Mid(GPSSentence(3), 1, 2)) + (Val(Mid(GPSSentence(3), 3, 6)) / 60)
                CurrentGPSFixData.DecimalLat = Round(CurrentGPSFixData.DecimalLat, 5)
                ' Account for the direction
                If GPSSentence(4) = "S" Then
                    CurrentGPSFixData.DecimalLat = CurrentGPSFixData.DecimalLat * -1
                End If

                ' Calculate Longitude as a decimal number
                CurrentGPSFixData.DecimalLong = Val(Mid(GPSSentence(5), 1, 3)) + (Val(Mid(GPSSentence(5), 4, 6)) / 60)
                CurrentGPSFixData.DecimalLong = Round(CurrentGPSFixData.DecimalLong, 5)
                ' Account for the direction
                If GPSSentence(6) = "W" Then
                    CurrentGPSFixData.DecimalLong = CurrentGPSFixData.DecimalLong * -1
                End If

                ' Stop if non-standard NMEA sentence
                Dim length As Integer
                length = GPSSentence.Length
                ' The mode indicator is field 12, present only when the sentence has 13 fields.
                ' Only its first character is tested, so anything after it in the field is
                ' ignored.
                If length = 13 Then

                    ' Identify if differential mode is active
                    If GPSSentence(12).Substring(0, 1) = "D" Then
                        CurrentGPSFixData.Mode = "D"
                        LabelGPSModeData.Text = My.Resources.proAISFormStrings.strDifferential
                    Else
                        CurrentGPSFixData.Mode = "A"
                        LabelGPSModeData.Text = My.Resources.proAISFormStrings.strAutonomous
                    End If
                End If


                ' Update GUI
                LabelGPSUTC.Text = CurrentGPSFixData.UTC
                LabelGPSLat.Text = CurrentGPSFixData.Latitude
                LabelGPSLong.Text = CurrentGPSFixData.Longitude
                LabelGPSSOG.Text = CurrentGPSFixData.SOG
                LabelGPSCOG.Text = CurrentGPSFixData.COG

                ToolStripStatusLabelTimeDate.Text = CurrentGPSFixData.Day + "  " + CurrentGPSFixData.UTC + " UTC"


            End If

        ElseIf SentenceType = "$GPGSV" Or SentenceType = "$GLGSV" Then
            ' Extract GPS Satellite in View data
            '$GPGSV,5,4,14,08,,,25,09,,,27,10,,,27,11,,,37*75
            '$GPGSV,3,3,09,10,20,100,39,12,21,147,40,14,46,349,42*45
            ' Errors with large packets as the last set are wrong!

            NumSentences = Val(GPSSentence(1)) 'Number of sentences
            SentenceNum = Val(GPSSentence(2)) 'Current sentence
            ' $GLGSV fills the GLONASS slots the same way.
            Dim GSVData() As GPSGSVData = CurrentGSVData
            If SentenceType = "$GLGSV" Then GSVData = CurrentGLGSVData

            '4 satellites per sentence.  
            ' 3 sentences + first 2 sats of last sentence

            If SentenceNum = 1 Then ' All sat to 0 to remove any no longer avaialable
                ' The first sentence of a cycle zeroes all 17 slots, indices 0 to 16, so
                ' satellites that dropped out of view leave no bar. GSVData must hold at
                ' least 17 entries.
                For i = 0 To 16
                    GSVData(i).SVcno = 0
                    GSVData(i).SVid = 0
                Next
            End If

            Dim InView As Integer = Val(GPSSentence(3))
            If SentenceType = "$GLGSV" Then NumGLSVInView = InView Else NumSVInView = InView

            ' Only parse valid ones...but is the id here always the PRN?
            If SentenceNum = NumSentences Then 'last set is often odd
                ' Worked example for the last sentence of a cycle: with 3 sentences and 9
                ' satellites in view, EmptySlots is 12 - 9 = 3, so NumSVInSentence is 1 and only
                ' the first satellite block of that sentence is read. This assumes InView is at
                ' least (NumSentences - 1) * 4 + 1, so that NumSVInSentence stays between 1 and 4.
                EmptySlots = (NumSentences * 4) ' * 4 = offset into array

                EmptySlots = EmptySlots - InView

                NumSVInSentence = 4 - EmptySlots
            Else
                NumSVInSentence = 4
            End If

            For CurrentSV = 0 To NumSVInSentence - 1
                ' Sentence n fills slots (n - 1) * 4 to (n - 1) * 4 + 3. Block k has its ID at
                ' field 4 * (k + 1) and its C/No at three fields later. For example, block 0 uses
                ' fields 4 and 7, and block 3 uses fields 16 and 19.
                GSVData((SentenceNum - 1) * 4 + CurrentSV).SVid = Val(GPSSentence(4 * (CurrentSV + 1)))
                ' Currently overwirites last value
                GSVData((SentenceNum - 1) * 4 + CurrentSV).SVcno = Val(GPSSentence(4 * (CurrentSV + 1) + 3))

            Next CurrentSV

            ' Update signal inview image once all vales updated
            If SentenceNum = NumSentences Then ' always the last one
                ' The chart is redrawn only after the last sentence, so it never shows a cycle
                ' that is only partly overwritten.
                GPSGraphUpdate(If(SentenceType = "$GLGSV", "GLONASS", "GPS"))
            End If

            ' Update GUI

            LabelSVInUseData.Text = CStr(NumSVInUse)
            LabelSVInViewData.Text = CStr(NumSVInView)

        ElseIf SentenceType = "$GPGSA" Or SentenceType = "$GNGSA" Then
            ' Get GPS sat id currently in use
            ' $GPGSA,A,3,30,27,13,26,04,17,32,,,,,,1.31,0.81,1.03*3B
            ' A $GNGSA lists one system: GLONASS when its ids are 65 and above, else GPS.

            For SVnum = 3 To 14
                If SentenceType = "$GNGSA" And Val(GPSSentence(3)) >= 65 Then
                    CurrentGLGSAData(SVnum - 3) = Val(GPSSentence(SVnum))
                Else
                    CurrentGSAData(SVnum - 3) = Val(GPSSentence(SVnum))
                    CurrentGPGSAData(SVnum - 3) = Val(GPSSentence(SVnum))
                End If
            Next

        ElseIf SentenceType = "$GPGGA" Or SentenceType = "$GNGGA" Then
            ' Get number of SV in use
            NumSVInUse = Val(GPSSentence(7))


        ElseIf SentenceType = "$GPTXT" Then
            ' Get txt core version
            ' $GPTXT,01,01,36,SW=EXT CORE 3.0.1.35 (7eb31),*3E
            If GPSSentence(4).Contains("ROM CORE") Then  'GPS and GLONASS versions
                'This is the end of GPS version used
                Dim dotpos As Integer
                dotpos = GPSSentence(4).IndexOf(".")

                ' Takes the single digit before the first dot plus the next three characters. For
                ' example, "ROM CORE 3.01 (x)" gives "3.01". A major version with two digits would
                ' be cut.
                CurrentVersionInfo.GPSSWVer = GPSSentence(4).Substring(dotpos - 1, 4)
                LabelGPSVer.Text = CurrentVersionInfo.GPSSWVer
            End If
        End If


    End Sub


#End Region


End Class
