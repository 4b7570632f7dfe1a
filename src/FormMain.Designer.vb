Partial Class FormMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMain))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenLogFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BeepOnAISTransmissionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ForceConnectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ConnectionStatusLabel = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripProgressBarConnection = New System.Windows.Forms.ToolStripProgressBar
        Me.ToolStripStatusLabelBaud = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabelTimeDate = New System.Windows.Forms.ToolStripStatusLabel
        Me.ComboBoxCOMPort = New System.Windows.Forms.ComboBox
        Me.ButtonConnect = New System.Windows.Forms.Button
        Me.ButtonDisconnect = New System.Windows.Forms.Button
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.OpenFileDialogUpdate = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialogSerial = New System.Windows.Forms.SaveFileDialog
        Me.TimerGPSLock = New System.Timers.Timer
        Me.Label26 = New System.Windows.Forms.Label
        Me.UpdateTab = New System.Windows.Forms.TabPage
        Me.LabelUpdateMsg = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.ProgressBarUpdate = New System.Windows.Forms.ProgressBar
        Me.ButtonStartUpdate = New System.Windows.Forms.Button
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.ButtonUpdateFile = New System.Windows.Forms.Button
        Me.StaticTab = New System.Windows.Forms.TabPage
        Me.GroupBoxBaud = New System.Windows.Forms.GroupBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.LabelRS422inBaud = New System.Windows.Forms.Label
        Me.LabelRS422outBaud = New System.Windows.Forms.Label
        Me.ComboBoxRS232Baud = New System.Windows.Forms.ComboBox
        Me.ComboBoxRS422inBaud = New System.Windows.Forms.ComboBox
        Me.ComboBoxRS422outBaud = New System.Windows.Forms.ComboBox
        Me.LabelSaveReminder = New System.Windows.Forms.Label
        Me.GroupBoxLEDFn = New System.Windows.Forms.GroupBox
        Me.RadioButtonLED_RX = New System.Windows.Forms.RadioButton
        Me.RadioButtonLED_SW = New System.Windows.Forms.RadioButton
        Me.ButtonEraseStatic = New System.Windows.Forms.Button
        Me.GroupBoxDimensions = New System.Windows.Forms.GroupBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.MaskedTextBoxDimA = New System.Windows.Forms.MaskedTextBox
        Me.MaskedTextBoxDimB = New System.Windows.Forms.MaskedTextBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.MaskedTextBoxDimC = New System.Windows.Forms.MaskedTextBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.MaskedTextBoxDimD = New System.Windows.Forms.MaskedTextBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.ButtonMMSIInfo = New System.Windows.Forms.Button
        Me.ButtonUpdateStatic = New System.Windows.Forms.Button
        Me.GroupBoxSRM = New System.Windows.Forms.GroupBox
        Me.RadioButtonToggleTX = New System.Windows.Forms.RadioButton
        Me.RadioButtonSWTXOff = New System.Windows.Forms.RadioButton
        Me.RadioButtonSWNone = New System.Windows.Forms.RadioButton
        Me.RadioButtonSWSRM = New System.Windows.Forms.RadioButton
        Me.Label16 = New System.Windows.Forms.Label
        Me.ComboBoxVesselType = New System.Windows.Forms.ComboBox
        Me.MaskedTextBoxVendor = New System.Windows.Forms.MaskedTextBox
        Me.MaskedTextBoxMMSI = New System.Windows.Forms.MaskedTextBox
        Me.MaskedTextBoxCallSign = New System.Windows.Forms.MaskedTextBox
        Me.MaskedTextBoxName = New System.Windows.Forms.MaskedTextBox
        Me.LabelVendorID = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.DiagnosticsTab = New System.Windows.Forms.TabPage
        Me.GroupBoxTxStatus = New System.Windows.Forms.GroupBox
        Me.LabelTxStatusReason = New System.Windows.Forms.Label
        Me.LabelTxDisableReason = New System.Windows.Forms.Label
        Me.LabelTxStatus = New System.Windows.Forms.Label
        Me.PictureTxStatusLED = New System.Windows.Forms.PictureBox
        Me.GroupBoxStats = New System.Windows.Forms.GroupBox
        Me.ButtonRstStats = New System.Windows.Forms.Button
        Me.TableLayoutPanelStats = New System.Windows.Forms.TableLayoutPanel
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.LabelTxMsgCountTextA = New System.Windows.Forms.Label
        Me.LabelTxMsgCountTextB = New System.Windows.Forms.Label
        Me.LabelNumRXA = New System.Windows.Forms.Label
        Me.LabelnumRXB = New System.Windows.Forms.Label
        Me.LabelNumTXA = New System.Windows.Forms.Label
        Me.LabelNumTXB = New System.Windows.Forms.Label
        Me.GroupBoxInternal = New System.Windows.Forms.GroupBox
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel
        Me.LabelTxRevPwr = New System.Windows.Forms.Label
        Me.LabelTXFwdPwr = New System.Windows.Forms.Label
        Me.LabelRSSIRx2 = New System.Windows.Forms.Label
        Me.LabelRSSIRx1 = New System.Windows.Forms.Label
        Me.Label3V3PSU = New System.Windows.Forms.Label
        Me.Label6VPSU = New System.Windows.Forms.Label
        Me.LabelDiagPrimarySupply = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.LabelTXFwdPowerText = New System.Windows.Forms.Label
        Me.LabelTxRevPowerText = New System.Windows.Forms.Label
        Me.Label12VPSU = New System.Windows.Forms.Label
        Me.GroupBoxAlarms = New System.Windows.Forms.GroupBox
        Me.ListBoxAlarms = New System.Windows.Forms.ListBox
        Me.GroupBoxStatus = New System.Windows.Forms.GroupBox
        Me.TableLayoutPanelStatus = New System.Windows.Forms.TableLayoutPanel
        Me.PictureBoxDiagRx = New System.Windows.Forms.PictureBox
        Me.PictureBoxDiagTx = New System.Windows.Forms.PictureBox
        Me.PictureBoxDiagGPS = New System.Windows.Forms.PictureBox
        Me.LabelRXReport = New System.Windows.Forms.Label
        Me.LabelMMSIValid = New System.Windows.Forms.Label
        Me.LabelTXReport = New System.Windows.Forms.Label
        Me.LabelDiagGPSFix = New System.Windows.Forms.Label
        Me.PictureBoxDiagMMSI = New System.Windows.Forms.PictureBox
        Me.GroupBoxInfo = New System.Windows.Forms.GroupBox
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.Label13 = New System.Windows.Forms.Label
        Me.LabelMainSWVer = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.LabelFPGAVer = New System.Windows.Forms.Label
        Me.LabelGPSFirmware = New System.Windows.Forms.Label
        Me.LabelGPSVer = New System.Windows.Forms.Label
        Me.LabelSerialNumberText = New System.Windows.Forms.Label
        Me.LabelSerNo = New System.Windows.Forms.Label
        Me.ButtonGPSGetVer = New System.Windows.Forms.Button
        Me.GroupBoxLED = New System.Windows.Forms.GroupBox
        Me.LabelRayStatus = New System.Windows.Forms.Label
        Me.PictureSRMLED = New System.Windows.Forms.PictureBox
        Me.PictureErrorLED = New System.Windows.Forms.PictureBox
        Me.PictureTimeoutLED = New System.Windows.Forms.PictureBox
        Me.PicturePowerLED = New System.Windows.Forms.PictureBox
        Me.LabelBlueLED = New System.Windows.Forms.Label
        Me.LabelRedLED = New System.Windows.Forms.Label
        Me.LabelAmberLED = New System.Windows.Forms.Label
        Me.LabelGreenLED = New System.Windows.Forms.Label
        Me.GPSTab = New System.Windows.Forms.TabPage
        Me.RadioButtonShowGPS = New System.Windows.Forms.RadioButton
        Me.RadioButtonShowGLONASS = New System.Windows.Forms.RadioButton
        Me.LabelWAASkey = New System.Windows.Forms.Label
        Me.PictureBoxWAASkey = New System.Windows.Forms.PictureBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.ZedGraphControlGPS = New ZedGraph.ZedGraphControl
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.LabelSVInUse = New System.Windows.Forms.Label
        Me.LabelGPSLong = New System.Windows.Forms.Label
        Me.LabelGPSLat = New System.Windows.Forms.Label
        Me.LabelGPSFix = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.LabelGPSUTC = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.LabelGPSSOG = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.LabelGPSCOG = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.LabelSVInView = New System.Windows.Forms.Label
        Me.LabelSVInViewData = New System.Windows.Forms.Label
        Me.LabelSVInUseData = New System.Windows.Forms.Label
        Me.LabelGPSMode = New System.Windows.Forms.Label
        Me.LabelGPSModeData = New System.Windows.Forms.Label
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.SerialTab = New System.Windows.Forms.TabPage
        Me.TextBoxConsole = New System.Windows.Forms.TextBox
        Me.CheckBoxAddChkSum = New System.Windows.Forms.CheckBox
        Me.ButtonSerialSend = New System.Windows.Forms.Button
        Me.LabelSerialEntry = New System.Windows.Forms.Label
        Me.TextBoxSerialEntry = New System.Windows.Forms.TextBox
        Me.ButtonStopLogSerial = New System.Windows.Forms.Button
        Me.ButtonStartLogSerial = New System.Windows.Forms.Button
        Me.ButtonPause = New System.Windows.Forms.Button
        Me.TabControl = New System.Windows.Forms.TabControl
        Me.OtherTab = New System.Windows.Forms.TabPage
        Me.ListViewDblBufferOther = New ListViewDblBuffer(Me.components)
        Me.ColumnHeaderMMSI = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderName = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderCallSign = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderSOG = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderCOG = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderLat = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderLon = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderDist = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderBearing = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderClass = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderVendor = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.BinaryPage = New System.Windows.Forms.TabPage
        Me.ListViewDblBufferMsg = New ListViewDblBuffer(Me.components)
        Me.ColumnHeaderTime = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderBinMMSI = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderType = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderMsg = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.CommandsTab = New System.Windows.Forms.TabPage
        Me.GroupBoxSBAS = New System.Windows.Forms.GroupBox
        Me.RadioButtonEnableWAAS = New System.Windows.Forms.RadioButton
        Me.RadioButtonDisableWAAS = New System.Windows.Forms.RadioButton
        Me.ButtonUpdateWAAS = New System.Windows.Forms.Button
        Me.GroupBoxSAR = New System.Windows.Forms.GroupBox
        Me.Label43 = New System.Windows.Forms.Label
        Me.NumericUpDownSAR = New System.Windows.Forms.NumericUpDown
        Me.ButtonUpdateSAR = New System.Windows.Forms.Button
        Me.RadioButtonSARDisable = New System.Windows.Forms.RadioButton
        Me.RadioButtonSAREnable = New System.Windows.Forms.RadioButton
        Me.GroupBoxSRMText = New System.Windows.Forms.GroupBox
        Me.ButtonUpdateSRMText = New System.Windows.Forms.Button
        Me.MaskedTextBoxSRMText = New System.Windows.Forms.MaskedTextBox
        Me.RadioButtonSRMCustom = New System.Windows.Forms.RadioButton
        Me.RadioButtonSRMDefault = New System.Windows.Forms.RadioButton
        Me.Label42 = New System.Windows.Forms.Label
        Me.GroupBoxPWR = New System.Windows.Forms.GroupBox
        Me.ButtonUpdateTxPWR = New System.Windows.Forms.Button
        Me.RadioButtonPWR12W = New System.Windows.Forms.RadioButton
        Me.RadioButtonPWR2W = New System.Windows.Forms.RadioButton
        Me.GroupBoxGPSRate = New System.Windows.Forms.GroupBox
        Me.RadioButtonGPSOff = New System.Windows.Forms.RadioButton
        Me.RadioButtonGPSRateHigh = New System.Windows.Forms.RadioButton
        Me.RadioButtonGPSRateLow = New System.Windows.Forms.RadioButton
        Me.ButtonUpdateGPSRate = New System.Windows.Forms.Button
        Me.GroupBoxALM_OPT = New System.Windows.Forms.GroupBox
        Me.ButtonUpdateALM = New System.Windows.Forms.Button
        Me.RadioButtonALM_ACTIVE = New System.Windows.Forms.RadioButton
        Me.RadioButtonALM_ALL = New System.Windows.Forms.RadioButton
        Me.GroupBoxCmdSRM = New System.Windows.Forms.GroupBox
        Me.ButtonSendSRM = New System.Windows.Forms.Button
        Me.GroupBoxCmdTx = New System.Windows.Forms.GroupBox
        Me.ButtonSilentEnable = New System.Windows.Forms.Button
        Me.LabelSilentStatus = New System.Windows.Forms.Label
        Me.ButtonSilentDisable = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.LabelPlayBackMode = New System.Windows.Forms.Label
        Me.TimerStartup = New System.Timers.Timer
        Me.TimerConnectionTimeout = New System.Timers.Timer
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.TimerVesselsUpdate = New System.Timers.Timer
        Me.TimerAgeVessels = New System.Timers.Timer
        Me.TimerSRM = New System.Timers.Timer
        Me.OpenFileDialogInput = New System.Windows.Forms.OpenFileDialog
        Me.TimerDiagnostics = New System.Timers.Timer
        Me.TimerFileRead = New System.Timers.Timer
        Me.TimerSWUpdate = New System.Timers.Timer
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.TimerGPSLock, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UpdateTab.SuspendLayout()
        Me.StaticTab.SuspendLayout()
        Me.GroupBoxBaud.SuspendLayout()
        Me.GroupBoxLEDFn.SuspendLayout()
        Me.GroupBoxDimensions.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxSRM.SuspendLayout()
        Me.DiagnosticsTab.SuspendLayout()
        Me.GroupBoxTxStatus.SuspendLayout()
        CType(Me.PictureTxStatusLED, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxStats.SuspendLayout()
        Me.TableLayoutPanelStats.SuspendLayout()
        Me.GroupBoxInternal.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.GroupBoxAlarms.SuspendLayout()
        Me.GroupBoxStatus.SuspendLayout()
        Me.TableLayoutPanelStatus.SuspendLayout()
        CType(Me.PictureBoxDiagRx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxDiagTx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxDiagGPS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxDiagMMSI, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxInfo.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.GroupBoxLED.SuspendLayout()
        CType(Me.PictureSRMLED, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureErrorLED, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureTimeoutLED, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicturePowerLED, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GPSTab.SuspendLayout()
        CType(Me.PictureBoxWAASkey, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SerialTab.SuspendLayout()
        Me.TabControl.SuspendLayout()
        Me.OtherTab.SuspendLayout()
        Me.BinaryPage.SuspendLayout()
        Me.CommandsTab.SuspendLayout()
        Me.GroupBoxSBAS.SuspendLayout()
        Me.GroupBoxSAR.SuspendLayout()
        CType(Me.NumericUpDownSAR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxSRMText.SuspendLayout()
        Me.GroupBoxPWR.SuspendLayout()
        Me.GroupBoxGPSRate.SuspendLayout()
        Me.GroupBoxALM_OPT.SuspendLayout()
        Me.GroupBoxCmdSRM.SuspendLayout()
        Me.GroupBoxCmdTx.SuspendLayout()
        CType(Me.TimerStartup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimerConnectionTimeout, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimerVesselsUpdate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimerAgeVessels, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimerSRM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimerDiagnostics, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimerFileRead, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimerSWUpdate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.OptionsToolStripMenuItem, Me.HelpToolStripMenuItem})
        resources.ApplyResources(Me.MenuStrip1, "MenuStrip1")
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenLogFileToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        resources.ApplyResources(Me.FileToolStripMenuItem, "FileToolStripMenuItem")
        '
        'OpenLogFileToolStripMenuItem
        '
        Me.OpenLogFileToolStripMenuItem.Name = "OpenLogFileToolStripMenuItem"
        resources.ApplyResources(Me.OpenLogFileToolStripMenuItem, "OpenLogFileToolStripMenuItem")
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        resources.ApplyResources(Me.ExitToolStripMenuItem, "ExitToolStripMenuItem")
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BeepOnAISTransmissionToolStripMenuItem, Me.ForceConnectionToolStripMenuItem})
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        resources.ApplyResources(Me.OptionsToolStripMenuItem, "OptionsToolStripMenuItem")
        '
        'BeepOnAISTransmissionToolStripMenuItem
        '
        Me.BeepOnAISTransmissionToolStripMenuItem.CheckOnClick = True
        Me.BeepOnAISTransmissionToolStripMenuItem.Name = "BeepOnAISTransmissionToolStripMenuItem"
        resources.ApplyResources(Me.BeepOnAISTransmissionToolStripMenuItem, "BeepOnAISTransmissionToolStripMenuItem")
        '
        'ForceConnectionToolStripMenuItem
        '
        Me.ForceConnectionToolStripMenuItem.CheckOnClick = True
        Me.ForceConnectionToolStripMenuItem.Name = "ForceConnectionToolStripMenuItem"
        resources.ApplyResources(Me.ForceConnectionToolStripMenuItem, "ForceConnectionToolStripMenuItem")
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        resources.ApplyResources(Me.HelpToolStripMenuItem, "HelpToolStripMenuItem")
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        resources.ApplyResources(Me.AboutToolStripMenuItem, "AboutToolStripMenuItem")
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConnectionStatusLabel, Me.ToolStripProgressBarConnection, Me.ToolStripStatusLabelBaud, Me.ToolStripStatusLabelTimeDate})
        resources.ApplyResources(Me.StatusStrip1, "StatusStrip1")
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        '
        'ConnectionStatusLabel
        '
        Me.ConnectionStatusLabel.Name = "ConnectionStatusLabel"
        resources.ApplyResources(Me.ConnectionStatusLabel, "ConnectionStatusLabel")
        '
        'ToolStripProgressBarConnection
        '
        resources.ApplyResources(Me.ToolStripProgressBarConnection, "ToolStripProgressBarConnection")
        Me.ToolStripProgressBarConnection.Margin = New System.Windows.Forms.Padding(15, 3, 1, 3)
        Me.ToolStripProgressBarConnection.Name = "ToolStripProgressBarConnection"
        '
        'ToolStripStatusLabelBaud
        '
        Me.ToolStripStatusLabelBaud.Name = "ToolStripStatusLabelBaud"
        Me.ToolStripStatusLabelBaud.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        resources.ApplyResources(Me.ToolStripStatusLabelBaud, "ToolStripStatusLabelBaud")
        '
        'ToolStripStatusLabelTimeDate
        '
        Me.ToolStripStatusLabelTimeDate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripStatusLabelTimeDate.Name = "ToolStripStatusLabelTimeDate"
        resources.ApplyResources(Me.ToolStripStatusLabelTimeDate, "ToolStripStatusLabelTimeDate")
        Me.ToolStripStatusLabelTimeDate.Spring = True
        '
        'ComboBoxCOMPort
        '
        Me.ComboBoxCOMPort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxCOMPort.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBoxCOMPort, "ComboBoxCOMPort")
        Me.ComboBoxCOMPort.Name = "ComboBoxCOMPort"
        Me.ComboBoxCOMPort.Sorted = True
        Me.ToolTip1.SetToolTip(Me.ComboBoxCOMPort, resources.GetString("ComboBoxCOMPort.ToolTip"))
        '
        'ButtonConnect
        '
        resources.ApplyResources(Me.ButtonConnect, "ButtonConnect")
        Me.ButtonConnect.Name = "ButtonConnect"
        Me.ToolTip1.SetToolTip(Me.ButtonConnect, resources.GetString("ButtonConnect.ToolTip"))
        Me.ButtonConnect.UseVisualStyleBackColor = True
        '
        'ButtonDisconnect
        '
        resources.ApplyResources(Me.ButtonDisconnect, "ButtonDisconnect")
        Me.ButtonDisconnect.Name = "ButtonDisconnect"
        Me.ToolTip1.SetToolTip(Me.ButtonDisconnect, resources.GetString("ButtonDisconnect.ToolTip"))
        Me.ButtonDisconnect.UseVisualStyleBackColor = True
        '
        'SerialPort1
        '
        Me.SerialPort1.BaudRate = BOOTLOADER_BAUD_RATE
        Me.SerialPort1.ReadTimeout = 1000
        Me.SerialPort1.WriteBufferSize = 4096
        Me.SerialPort1.WriteTimeout = 1000
        '
        'TimerGPSLock
        '
        Me.TimerGPSLock.Enabled = True
        Me.TimerGPSLock.Interval = 20000
        Me.TimerGPSLock.SynchronizingObject = Me
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.Name = "Label26"
        '
        'UpdateTab
        '
        Me.UpdateTab.Controls.Add(Me.LabelUpdateMsg)
        Me.UpdateTab.Controls.Add(Me.Label25)
        Me.UpdateTab.Controls.Add(Me.ProgressBarUpdate)
        Me.UpdateTab.Controls.Add(Me.ButtonStartUpdate)
        Me.UpdateTab.Controls.Add(Me.Label24)
        Me.UpdateTab.Controls.Add(Me.Label23)
        Me.UpdateTab.Controls.Add(Me.ButtonUpdateFile)
        resources.ApplyResources(Me.UpdateTab, "UpdateTab")
        Me.UpdateTab.Name = "UpdateTab"
        Me.UpdateTab.UseVisualStyleBackColor = True
        '
        'LabelUpdateMsg
        '
        resources.ApplyResources(Me.LabelUpdateMsg, "LabelUpdateMsg")
        Me.LabelUpdateMsg.Name = "LabelUpdateMsg"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        '
        'ProgressBarUpdate
        '
        resources.ApplyResources(Me.ProgressBarUpdate, "ProgressBarUpdate")
        Me.ProgressBarUpdate.Name = "ProgressBarUpdate"
        '
        'ButtonStartUpdate
        '
        resources.ApplyResources(Me.ButtonStartUpdate, "ButtonStartUpdate")
        Me.ButtonStartUpdate.Name = "ButtonStartUpdate"
        Me.ButtonStartUpdate.UseVisualStyleBackColor = True
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.Name = "Label24"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'ButtonUpdateFile
        '
        resources.ApplyResources(Me.ButtonUpdateFile, "ButtonUpdateFile")
        Me.ButtonUpdateFile.Name = "ButtonUpdateFile"
        Me.ButtonUpdateFile.UseVisualStyleBackColor = True
        '
        'StaticTab
        '
        Me.StaticTab.Controls.Add(Me.GroupBoxBaud)
        Me.StaticTab.Controls.Add(Me.LabelSaveReminder)
        Me.StaticTab.Controls.Add(Me.GroupBoxLEDFn)
        Me.StaticTab.Controls.Add(Me.ButtonEraseStatic)
        Me.StaticTab.Controls.Add(Me.GroupBoxDimensions)
        Me.StaticTab.Controls.Add(Me.ButtonMMSIInfo)
        Me.StaticTab.Controls.Add(Me.ButtonUpdateStatic)
        Me.StaticTab.Controls.Add(Me.GroupBoxSRM)
        Me.StaticTab.Controls.Add(Me.Label16)
        Me.StaticTab.Controls.Add(Me.ComboBoxVesselType)
        Me.StaticTab.Controls.Add(Me.MaskedTextBoxVendor)
        Me.StaticTab.Controls.Add(Me.MaskedTextBoxMMSI)
        Me.StaticTab.Controls.Add(Me.MaskedTextBoxCallSign)
        Me.StaticTab.Controls.Add(Me.MaskedTextBoxName)
        Me.StaticTab.Controls.Add(Me.LabelVendorID)
        Me.StaticTab.Controls.Add(Me.Label3)
        Me.StaticTab.Controls.Add(Me.Label2)
        Me.StaticTab.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.StaticTab, "StaticTab")
        Me.StaticTab.Name = "StaticTab"
        Me.StaticTab.UseVisualStyleBackColor = True
        '
        'GroupBoxBaud
        '
        Me.GroupBoxBaud.Controls.Add(Me.Label40)
        Me.GroupBoxBaud.Controls.Add(Me.LabelRS422inBaud)
        Me.GroupBoxBaud.Controls.Add(Me.LabelRS422outBaud)
        Me.GroupBoxBaud.Controls.Add(Me.ComboBoxRS232Baud)
        Me.GroupBoxBaud.Controls.Add(Me.ComboBoxRS422inBaud)
        Me.GroupBoxBaud.Controls.Add(Me.ComboBoxRS422outBaud)
        resources.ApplyResources(Me.GroupBoxBaud, "GroupBoxBaud")
        Me.GroupBoxBaud.Name = "GroupBoxBaud"
        Me.GroupBoxBaud.TabStop = False
        '
        'Label40
        '
        resources.ApplyResources(Me.Label40, "Label40")
        Me.Label40.Name = "Label40"
        '
        'LabelRS422inBaud
        '
        resources.ApplyResources(Me.LabelRS422inBaud, "LabelRS422inBaud")
        Me.LabelRS422inBaud.Name = "LabelRS422inBaud"
        '
        'LabelRS422outBaud
        '
        resources.ApplyResources(Me.LabelRS422outBaud, "LabelRS422outBaud")
        Me.LabelRS422outBaud.Name = "LabelRS422outBaud"
        '
        'ComboBoxRS232Baud
        '
        Me.ComboBoxRS232Baud.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxRS232Baud.FormattingEnabled = True
        Me.ComboBoxRS232Baud.Items.AddRange(New Object() {resources.GetString("ComboBoxRS232Baud.Items"), resources.GetString("ComboBoxRS232Baud.Items1"), resources.GetString("ComboBoxRS232Baud.Items2"), resources.GetString("ComboBoxRS232Baud.Items3"), resources.GetString("ComboBoxRS232Baud.Items4")})
        resources.ApplyResources(Me.ComboBoxRS232Baud, "ComboBoxRS232Baud")
        Me.ComboBoxRS232Baud.Name = "ComboBoxRS232Baud"
        Me.ToolTip1.SetToolTip(Me.ComboBoxRS232Baud, resources.GetString("ComboBoxRS232Baud.ToolTip"))
        '
        'ComboBoxRS422inBaud
        '
        Me.ComboBoxRS422inBaud.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxRS422inBaud.FormattingEnabled = True
        Me.ComboBoxRS422inBaud.Items.AddRange(New Object() {resources.GetString("ComboBoxRS422inBaud.Items"), resources.GetString("ComboBoxRS422inBaud.Items1")})
        resources.ApplyResources(Me.ComboBoxRS422inBaud, "ComboBoxRS422inBaud")
        Me.ComboBoxRS422inBaud.Name = "ComboBoxRS422inBaud"
        Me.ToolTip1.SetToolTip(Me.ComboBoxRS422inBaud, resources.GetString("ComboBoxRS422inBaud.ToolTip"))
        '
        'ComboBoxRS422outBaud
        '
        Me.ComboBoxRS422outBaud.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxRS422outBaud.FormattingEnabled = True
        Me.ComboBoxRS422outBaud.Items.AddRange(New Object() {resources.GetString("ComboBoxRS422outBaud.Items"), resources.GetString("ComboBoxRS422outBaud.Items1"), resources.GetString("ComboBoxRS422outBaud.Items2"), resources.GetString("ComboBoxRS422outBaud.Items3")})
        resources.ApplyResources(Me.ComboBoxRS422outBaud, "ComboBoxRS422outBaud")
        Me.ComboBoxRS422outBaud.Name = "ComboBoxRS422outBaud"
        Me.ToolTip1.SetToolTip(Me.ComboBoxRS422outBaud, resources.GetString("ComboBoxRS422outBaud.ToolTip"))
        '
        'LabelSaveReminder
        '
        resources.ApplyResources(Me.LabelSaveReminder, "LabelSaveReminder")
        Me.LabelSaveReminder.Name = "LabelSaveReminder"
        '
        'GroupBoxLEDFn
        '
        Me.GroupBoxLEDFn.Controls.Add(Me.RadioButtonLED_RX)
        Me.GroupBoxLEDFn.Controls.Add(Me.RadioButtonLED_SW)
        resources.ApplyResources(Me.GroupBoxLEDFn, "GroupBoxLEDFn")
        Me.GroupBoxLEDFn.Name = "GroupBoxLEDFn"
        Me.GroupBoxLEDFn.TabStop = False
        '
        'RadioButtonLED_RX
        '
        resources.ApplyResources(Me.RadioButtonLED_RX, "RadioButtonLED_RX")
        Me.RadioButtonLED_RX.Name = "RadioButtonLED_RX"
        Me.RadioButtonLED_RX.UseVisualStyleBackColor = True
        '
        'RadioButtonLED_SW
        '
        resources.ApplyResources(Me.RadioButtonLED_SW, "RadioButtonLED_SW")
        Me.RadioButtonLED_SW.Name = "RadioButtonLED_SW"
        Me.RadioButtonLED_SW.UseVisualStyleBackColor = True
        '
        'ButtonEraseStatic
        '
        resources.ApplyResources(Me.ButtonEraseStatic, "ButtonEraseStatic")
        Me.ButtonEraseStatic.Name = "ButtonEraseStatic"
        Me.ToolTip1.SetToolTip(Me.ButtonEraseStatic, resources.GetString("ButtonEraseStatic.ToolTip"))
        Me.ButtonEraseStatic.UseVisualStyleBackColor = False
        '
        'GroupBoxDimensions
        '
        Me.GroupBoxDimensions.Controls.Add(Me.PictureBox1)
        Me.GroupBoxDimensions.Controls.Add(Me.MaskedTextBoxDimA)
        Me.GroupBoxDimensions.Controls.Add(Me.MaskedTextBoxDimB)
        Me.GroupBoxDimensions.Controls.Add(Me.Label37)
        Me.GroupBoxDimensions.Controls.Add(Me.MaskedTextBoxDimC)
        Me.GroupBoxDimensions.Controls.Add(Me.Label36)
        Me.GroupBoxDimensions.Controls.Add(Me.MaskedTextBoxDimD)
        Me.GroupBoxDimensions.Controls.Add(Me.Label35)
        Me.GroupBoxDimensions.Controls.Add(Me.Label34)
        resources.ApplyResources(Me.GroupBoxDimensions, "GroupBoxDimensions")
        Me.GroupBoxDimensions.Name = "GroupBoxDimensions"
        Me.GroupBoxDimensions.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.Vessel_dimensions_new
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'MaskedTextBoxDimA
        '
        Me.MaskedTextBoxDimA.HidePromptOnLeave = True
        resources.ApplyResources(Me.MaskedTextBoxDimA, "MaskedTextBoxDimA")
        Me.MaskedTextBoxDimA.Name = "MaskedTextBoxDimA"
        Me.ToolTip1.SetToolTip(Me.MaskedTextBoxDimA, resources.GetString("MaskedTextBoxDimA.ToolTip"))
        '
        'MaskedTextBoxDimB
        '
        Me.MaskedTextBoxDimB.HidePromptOnLeave = True
        resources.ApplyResources(Me.MaskedTextBoxDimB, "MaskedTextBoxDimB")
        Me.MaskedTextBoxDimB.Name = "MaskedTextBoxDimB"
        Me.ToolTip1.SetToolTip(Me.MaskedTextBoxDimB, resources.GetString("MaskedTextBoxDimB.ToolTip"))
        '
        'Label37
        '
        resources.ApplyResources(Me.Label37, "Label37")
        Me.Label37.Name = "Label37"
        '
        'MaskedTextBoxDimC
        '
        Me.MaskedTextBoxDimC.HidePromptOnLeave = True
        resources.ApplyResources(Me.MaskedTextBoxDimC, "MaskedTextBoxDimC")
        Me.MaskedTextBoxDimC.Name = "MaskedTextBoxDimC"
        Me.ToolTip1.SetToolTip(Me.MaskedTextBoxDimC, resources.GetString("MaskedTextBoxDimC.ToolTip"))
        '
        'Label36
        '
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.Name = "Label36"
        '
        'MaskedTextBoxDimD
        '
        Me.MaskedTextBoxDimD.HidePromptOnLeave = True
        resources.ApplyResources(Me.MaskedTextBoxDimD, "MaskedTextBoxDimD")
        Me.MaskedTextBoxDimD.Name = "MaskedTextBoxDimD"
        Me.ToolTip1.SetToolTip(Me.MaskedTextBoxDimD, resources.GetString("MaskedTextBoxDimD.ToolTip"))
        '
        'Label35
        '
        resources.ApplyResources(Me.Label35, "Label35")
        Me.Label35.Name = "Label35"
        '
        'Label34
        '
        resources.ApplyResources(Me.Label34, "Label34")
        Me.Label34.Name = "Label34"
        '
        'ButtonMMSIInfo
        '
        resources.ApplyResources(Me.ButtonMMSIInfo, "ButtonMMSIInfo")
        Me.ButtonMMSIInfo.Name = "ButtonMMSIInfo"
        Me.ButtonMMSIInfo.TabStop = False
        Me.ToolTip1.SetToolTip(Me.ButtonMMSIInfo, resources.GetString("ButtonMMSIInfo.ToolTip"))
        Me.ButtonMMSIInfo.UseVisualStyleBackColor = True
        '
        'ButtonUpdateStatic
        '
        Me.ButtonUpdateStatic.Image = My.Resources.Resources.tick
        resources.ApplyResources(Me.ButtonUpdateStatic, "ButtonUpdateStatic")
        Me.ButtonUpdateStatic.Name = "ButtonUpdateStatic"
        Me.ToolTip1.SetToolTip(Me.ButtonUpdateStatic, resources.GetString("ButtonUpdateStatic.ToolTip"))
        Me.ButtonUpdateStatic.UseVisualStyleBackColor = True
        '
        'GroupBoxSRM
        '
        Me.GroupBoxSRM.Controls.Add(Me.RadioButtonToggleTX)
        Me.GroupBoxSRM.Controls.Add(Me.RadioButtonSWTXOff)
        Me.GroupBoxSRM.Controls.Add(Me.RadioButtonSWNone)
        Me.GroupBoxSRM.Controls.Add(Me.RadioButtonSWSRM)
        resources.ApplyResources(Me.GroupBoxSRM, "GroupBoxSRM")
        Me.GroupBoxSRM.Name = "GroupBoxSRM"
        Me.GroupBoxSRM.TabStop = False
        '
        'RadioButtonToggleTX
        '
        resources.ApplyResources(Me.RadioButtonToggleTX, "RadioButtonToggleTX")
        Me.RadioButtonToggleTX.Name = "RadioButtonToggleTX"
        Me.RadioButtonToggleTX.TabStop = True
        Me.ToolTip1.SetToolTip(Me.RadioButtonToggleTX, resources.GetString("RadioButtonToggleTX.ToolTip"))
        Me.RadioButtonToggleTX.UseVisualStyleBackColor = True
        '
        'RadioButtonSWTXOff
        '
        resources.ApplyResources(Me.RadioButtonSWTXOff, "RadioButtonSWTXOff")
        Me.RadioButtonSWTXOff.Name = "RadioButtonSWTXOff"
        Me.RadioButtonSWTXOff.TabStop = True
        Me.ToolTip1.SetToolTip(Me.RadioButtonSWTXOff, resources.GetString("RadioButtonSWTXOff.ToolTip"))
        Me.RadioButtonSWTXOff.UseVisualStyleBackColor = True
        '
        'RadioButtonSWNone
        '
        resources.ApplyResources(Me.RadioButtonSWNone, "RadioButtonSWNone")
        Me.RadioButtonSWNone.Name = "RadioButtonSWNone"
        Me.RadioButtonSWNone.TabStop = True
        Me.ToolTip1.SetToolTip(Me.RadioButtonSWNone, resources.GetString("RadioButtonSWNone.ToolTip"))
        Me.RadioButtonSWNone.UseVisualStyleBackColor = True
        '
        'RadioButtonSWSRM
        '
        resources.ApplyResources(Me.RadioButtonSWSRM, "RadioButtonSWSRM")
        Me.RadioButtonSWSRM.Name = "RadioButtonSWSRM"
        Me.RadioButtonSWSRM.TabStop = True
        Me.ToolTip1.SetToolTip(Me.RadioButtonSWSRM, resources.GetString("RadioButtonSWSRM.ToolTip"))
        Me.RadioButtonSWSRM.UseVisualStyleBackColor = True
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'ComboBoxVesselType
        '
        Me.ComboBoxVesselType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxVesselType.FormattingEnabled = True
        Me.ComboBoxVesselType.Items.AddRange(New Object() {resources.GetString("ComboBoxVesselType.Items"), resources.GetString("ComboBoxVesselType.Items1"), resources.GetString("ComboBoxVesselType.Items2"), resources.GetString("ComboBoxVesselType.Items3"), resources.GetString("ComboBoxVesselType.Items4"), resources.GetString("ComboBoxVesselType.Items5"), resources.GetString("ComboBoxVesselType.Items6"), resources.GetString("ComboBoxVesselType.Items7"), resources.GetString("ComboBoxVesselType.Items8"), resources.GetString("ComboBoxVesselType.Items9"), resources.GetString("ComboBoxVesselType.Items10"), resources.GetString("ComboBoxVesselType.Items11"), resources.GetString("ComboBoxVesselType.Items12"), resources.GetString("ComboBoxVesselType.Items13"), resources.GetString("ComboBoxVesselType.Items14"), resources.GetString("ComboBoxVesselType.Items15"), resources.GetString("ComboBoxVesselType.Items16"), resources.GetString("ComboBoxVesselType.Items17"), resources.GetString("ComboBoxVesselType.Items18"), resources.GetString("ComboBoxVesselType.Items19"), resources.GetString("ComboBoxVesselType.Items20"), resources.GetString("ComboBoxVesselType.Items21"), resources.GetString("ComboBoxVesselType.Items22")})
        resources.ApplyResources(Me.ComboBoxVesselType, "ComboBoxVesselType")
        Me.ComboBoxVesselType.Name = "ComboBoxVesselType"
        Me.ComboBoxVesselType.Sorted = True
        Me.ToolTip1.SetToolTip(Me.ComboBoxVesselType, resources.GetString("ComboBoxVesselType.ToolTip"))
        '
        'MaskedTextBoxVendor
        '
        Me.MaskedTextBoxVendor.HidePromptOnLeave = True
        resources.ApplyResources(Me.MaskedTextBoxVendor, "MaskedTextBoxVendor")
        Me.MaskedTextBoxVendor.Name = "MaskedTextBoxVendor"
        Me.ToolTip1.SetToolTip(Me.MaskedTextBoxVendor, resources.GetString("MaskedTextBoxVendor.ToolTip"))
        '
        'MaskedTextBoxMMSI
        '
        Me.MaskedTextBoxMMSI.AsciiOnly = True
        Me.MaskedTextBoxMMSI.HidePromptOnLeave = True
        resources.ApplyResources(Me.MaskedTextBoxMMSI, "MaskedTextBoxMMSI")
        Me.MaskedTextBoxMMSI.Name = "MaskedTextBoxMMSI"
        Me.ToolTip1.SetToolTip(Me.MaskedTextBoxMMSI, resources.GetString("MaskedTextBoxMMSI.ToolTip"))
        '
        'MaskedTextBoxCallSign
        '
        Me.MaskedTextBoxCallSign.HidePromptOnLeave = True
        resources.ApplyResources(Me.MaskedTextBoxCallSign, "MaskedTextBoxCallSign")
        Me.MaskedTextBoxCallSign.Name = "MaskedTextBoxCallSign"
        Me.ToolTip1.SetToolTip(Me.MaskedTextBoxCallSign, resources.GetString("MaskedTextBoxCallSign.ToolTip"))
        '
        'MaskedTextBoxName
        '
        Me.MaskedTextBoxName.HidePromptOnLeave = True
        resources.ApplyResources(Me.MaskedTextBoxName, "MaskedTextBoxName")
        Me.MaskedTextBoxName.Name = "MaskedTextBoxName"
        Me.ToolTip1.SetToolTip(Me.MaskedTextBoxName, resources.GetString("MaskedTextBoxName.ToolTip"))
        '
        'LabelVendorID
        '
        resources.ApplyResources(Me.LabelVendorID, "LabelVendorID")
        Me.LabelVendorID.Name = "LabelVendorID"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'DiagnosticsTab
        '
        Me.DiagnosticsTab.Controls.Add(Me.GroupBoxTxStatus)
        Me.DiagnosticsTab.Controls.Add(Me.GroupBoxStats)
        Me.DiagnosticsTab.Controls.Add(Me.GroupBoxInternal)
        Me.DiagnosticsTab.Controls.Add(Me.GroupBoxAlarms)
        Me.DiagnosticsTab.Controls.Add(Me.GroupBoxStatus)
        Me.DiagnosticsTab.Controls.Add(Me.GroupBoxInfo)
        Me.DiagnosticsTab.Controls.Add(Me.GroupBoxLED)
        resources.ApplyResources(Me.DiagnosticsTab, "DiagnosticsTab")
        Me.DiagnosticsTab.Name = "DiagnosticsTab"
        Me.DiagnosticsTab.UseVisualStyleBackColor = True
        '
        'GroupBoxTxStatus
        '
        Me.GroupBoxTxStatus.Controls.Add(Me.LabelTxStatusReason)
        Me.GroupBoxTxStatus.Controls.Add(Me.LabelTxDisableReason)
        Me.GroupBoxTxStatus.Controls.Add(Me.LabelTxStatus)
        Me.GroupBoxTxStatus.Controls.Add(Me.PictureTxStatusLED)
        resources.ApplyResources(Me.GroupBoxTxStatus, "GroupBoxTxStatus")
        Me.GroupBoxTxStatus.Name = "GroupBoxTxStatus"
        Me.GroupBoxTxStatus.TabStop = False
        '
        'LabelTxStatusReason
        '
        resources.ApplyResources(Me.LabelTxStatusReason, "LabelTxStatusReason")
        Me.LabelTxStatusReason.Name = "LabelTxStatusReason"
        '
        'LabelTxDisableReason
        '
        resources.ApplyResources(Me.LabelTxDisableReason, "LabelTxDisableReason")
        Me.LabelTxDisableReason.Name = "LabelTxDisableReason"
        '
        'LabelTxStatus
        '
        resources.ApplyResources(Me.LabelTxStatus, "LabelTxStatus")
        Me.LabelTxStatus.Name = "LabelTxStatus"
        '
        'PictureTxStatusLED
        '
        Me.PictureTxStatusLED.Image = My.Resources.Resources.diagcross
        resources.ApplyResources(Me.PictureTxStatusLED, "PictureTxStatusLED")
        Me.PictureTxStatusLED.Name = "PictureTxStatusLED"
        Me.PictureTxStatusLED.TabStop = False
        '
        'GroupBoxStats
        '
        Me.GroupBoxStats.Controls.Add(Me.ButtonRstStats)
        Me.GroupBoxStats.Controls.Add(Me.TableLayoutPanelStats)
        resources.ApplyResources(Me.GroupBoxStats, "GroupBoxStats")
        Me.GroupBoxStats.Name = "GroupBoxStats"
        Me.GroupBoxStats.TabStop = False
        '
        'ButtonRstStats
        '
        resources.ApplyResources(Me.ButtonRstStats, "ButtonRstStats")
        Me.ButtonRstStats.Name = "ButtonRstStats"
        Me.ToolTip1.SetToolTip(Me.ButtonRstStats, resources.GetString("ButtonRstStats.ToolTip"))
        Me.ButtonRstStats.UseVisualStyleBackColor = True
        '
        'TableLayoutPanelStats
        '
        resources.ApplyResources(Me.TableLayoutPanelStats, "TableLayoutPanelStats")
        Me.TableLayoutPanelStats.Controls.Add(Me.Label4, 0, 0)
        Me.TableLayoutPanelStats.Controls.Add(Me.Label5, 0, 1)
        Me.TableLayoutPanelStats.Controls.Add(Me.LabelTxMsgCountTextA, 0, 2)
        Me.TableLayoutPanelStats.Controls.Add(Me.LabelTxMsgCountTextB, 0, 3)
        Me.TableLayoutPanelStats.Controls.Add(Me.LabelNumRXA, 1, 0)
        Me.TableLayoutPanelStats.Controls.Add(Me.LabelnumRXB, 1, 1)
        Me.TableLayoutPanelStats.Controls.Add(Me.LabelNumTXA, 1, 2)
        Me.TableLayoutPanelStats.Controls.Add(Me.LabelNumTXB, 1, 3)
        Me.TableLayoutPanelStats.Name = "TableLayoutPanelStats"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'LabelTxMsgCountTextA
        '
        resources.ApplyResources(Me.LabelTxMsgCountTextA, "LabelTxMsgCountTextA")
        Me.LabelTxMsgCountTextA.Name = "LabelTxMsgCountTextA"
        '
        'LabelTxMsgCountTextB
        '
        resources.ApplyResources(Me.LabelTxMsgCountTextB, "LabelTxMsgCountTextB")
        Me.LabelTxMsgCountTextB.Name = "LabelTxMsgCountTextB"
        '
        'LabelNumRXA
        '
        resources.ApplyResources(Me.LabelNumRXA, "LabelNumRXA")
        Me.LabelNumRXA.Name = "LabelNumRXA"
        '
        'LabelnumRXB
        '
        resources.ApplyResources(Me.LabelnumRXB, "LabelnumRXB")
        Me.LabelnumRXB.Name = "LabelnumRXB"
        '
        'LabelNumTXA
        '
        resources.ApplyResources(Me.LabelNumTXA, "LabelNumTXA")
        Me.LabelNumTXA.Name = "LabelNumTXA"
        '
        'LabelNumTXB
        '
        resources.ApplyResources(Me.LabelNumTXB, "LabelNumTXB")
        Me.LabelNumTXB.Name = "LabelNumTXB"
        '
        'GroupBoxInternal
        '
        Me.GroupBoxInternal.Controls.Add(Me.TableLayoutPanel4)
        resources.ApplyResources(Me.GroupBoxInternal, "GroupBoxInternal")
        Me.GroupBoxInternal.Name = "GroupBoxInternal"
        Me.GroupBoxInternal.TabStop = False
        '
        'TableLayoutPanel4
        '
        resources.ApplyResources(Me.TableLayoutPanel4, "TableLayoutPanel4")
        Me.TableLayoutPanel4.Controls.Add(Me.LabelTxRevPwr, 1, 6)
        Me.TableLayoutPanel4.Controls.Add(Me.LabelTXFwdPwr, 1, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.LabelRSSIRx2, 1, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.LabelRSSIRx1, 1, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.Label3V3PSU, 1, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.Label6VPSU, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.LabelDiagPrimarySupply, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label9, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.Label10, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.Label12, 0, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.Label14, 0, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.LabelTXFwdPowerText, 0, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.LabelTxRevPowerText, 0, 6)
        Me.TableLayoutPanel4.Controls.Add(Me.Label12VPSU, 1, 0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        '
        'LabelTxRevPwr
        '
        resources.ApplyResources(Me.LabelTxRevPwr, "LabelTxRevPwr")
        Me.LabelTxRevPwr.Name = "LabelTxRevPwr"
        '
        'LabelTXFwdPwr
        '
        resources.ApplyResources(Me.LabelTXFwdPwr, "LabelTXFwdPwr")
        Me.LabelTXFwdPwr.Name = "LabelTXFwdPwr"
        '
        'LabelRSSIRx2
        '
        resources.ApplyResources(Me.LabelRSSIRx2, "LabelRSSIRx2")
        Me.LabelRSSIRx2.Name = "LabelRSSIRx2"
        '
        'LabelRSSIRx1
        '
        resources.ApplyResources(Me.LabelRSSIRx1, "LabelRSSIRx1")
        Me.LabelRSSIRx1.Name = "LabelRSSIRx1"
        '
        'Label3V3PSU
        '
        resources.ApplyResources(Me.Label3V3PSU, "Label3V3PSU")
        Me.Label3V3PSU.Name = "Label3V3PSU"
        '
        'Label6VPSU
        '
        resources.ApplyResources(Me.Label6VPSU, "Label6VPSU")
        Me.Label6VPSU.Name = "Label6VPSU"
        '
        'LabelDiagPrimarySupply
        '
        resources.ApplyResources(Me.LabelDiagPrimarySupply, "LabelDiagPrimarySupply")
        Me.LabelDiagPrimarySupply.Name = "LabelDiagPrimarySupply"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'LabelTXFwdPowerText
        '
        resources.ApplyResources(Me.LabelTXFwdPowerText, "LabelTXFwdPowerText")
        Me.LabelTXFwdPowerText.Name = "LabelTXFwdPowerText"
        '
        'LabelTxRevPowerText
        '
        resources.ApplyResources(Me.LabelTxRevPowerText, "LabelTxRevPowerText")
        Me.LabelTxRevPowerText.Name = "LabelTxRevPowerText"
        '
        'Label12VPSU
        '
        resources.ApplyResources(Me.Label12VPSU, "Label12VPSU")
        Me.Label12VPSU.Name = "Label12VPSU"
        '
        'GroupBoxAlarms
        '
        Me.GroupBoxAlarms.Controls.Add(Me.ListBoxAlarms)
        resources.ApplyResources(Me.GroupBoxAlarms, "GroupBoxAlarms")
        Me.GroupBoxAlarms.Name = "GroupBoxAlarms"
        Me.GroupBoxAlarms.TabStop = False
        '
        'ListBoxAlarms
        '
        Me.ListBoxAlarms.FormattingEnabled = True
        resources.ApplyResources(Me.ListBoxAlarms, "ListBoxAlarms")
        Me.ListBoxAlarms.Name = "ListBoxAlarms"
        '
        'GroupBoxStatus
        '
        Me.GroupBoxStatus.Controls.Add(Me.TableLayoutPanelStatus)
        resources.ApplyResources(Me.GroupBoxStatus, "GroupBoxStatus")
        Me.GroupBoxStatus.Name = "GroupBoxStatus"
        Me.GroupBoxStatus.TabStop = False
        '
        'TableLayoutPanelStatus
        '
        resources.ApplyResources(Me.TableLayoutPanelStatus, "TableLayoutPanelStatus")
        Me.TableLayoutPanelStatus.Controls.Add(Me.PictureBoxDiagRx, 1, 3)
        Me.TableLayoutPanelStatus.Controls.Add(Me.PictureBoxDiagTx, 1, 2)
        Me.TableLayoutPanelStatus.Controls.Add(Me.PictureBoxDiagGPS, 1, 1)
        Me.TableLayoutPanelStatus.Controls.Add(Me.LabelRXReport, 0, 3)
        Me.TableLayoutPanelStatus.Controls.Add(Me.LabelMMSIValid, 0, 0)
        Me.TableLayoutPanelStatus.Controls.Add(Me.LabelTXReport, 0, 2)
        Me.TableLayoutPanelStatus.Controls.Add(Me.LabelDiagGPSFix, 0, 1)
        Me.TableLayoutPanelStatus.Controls.Add(Me.PictureBoxDiagMMSI, 1, 0)
        Me.TableLayoutPanelStatus.Name = "TableLayoutPanelStatus"
        '
        'PictureBoxDiagRx
        '
        resources.ApplyResources(Me.PictureBoxDiagRx, "PictureBoxDiagRx")
        Me.PictureBoxDiagRx.Image = My.Resources.Resources.diagcross
        Me.PictureBoxDiagRx.Name = "PictureBoxDiagRx"
        Me.PictureBoxDiagRx.TabStop = False
        '
        'PictureBoxDiagTx
        '
        resources.ApplyResources(Me.PictureBoxDiagTx, "PictureBoxDiagTx")
        Me.PictureBoxDiagTx.Image = My.Resources.Resources.diagcross
        Me.PictureBoxDiagTx.Name = "PictureBoxDiagTx"
        Me.PictureBoxDiagTx.TabStop = False
        '
        'PictureBoxDiagGPS
        '
        resources.ApplyResources(Me.PictureBoxDiagGPS, "PictureBoxDiagGPS")
        Me.PictureBoxDiagGPS.Image = My.Resources.Resources.diagcross
        Me.PictureBoxDiagGPS.Name = "PictureBoxDiagGPS"
        Me.PictureBoxDiagGPS.TabStop = False
        '
        'LabelRXReport
        '
        resources.ApplyResources(Me.LabelRXReport, "LabelRXReport")
        Me.LabelRXReport.Name = "LabelRXReport"
        '
        'LabelMMSIValid
        '
        resources.ApplyResources(Me.LabelMMSIValid, "LabelMMSIValid")
        Me.LabelMMSIValid.Name = "LabelMMSIValid"
        '
        'LabelTXReport
        '
        resources.ApplyResources(Me.LabelTXReport, "LabelTXReport")
        Me.LabelTXReport.Name = "LabelTXReport"
        '
        'LabelDiagGPSFix
        '
        resources.ApplyResources(Me.LabelDiagGPSFix, "LabelDiagGPSFix")
        Me.LabelDiagGPSFix.Name = "LabelDiagGPSFix"
        '
        'PictureBoxDiagMMSI
        '
        resources.ApplyResources(Me.PictureBoxDiagMMSI, "PictureBoxDiagMMSI")
        Me.PictureBoxDiagMMSI.Image = My.Resources.Resources.diagcross
        Me.PictureBoxDiagMMSI.Name = "PictureBoxDiagMMSI"
        Me.PictureBoxDiagMMSI.TabStop = False
        '
        'GroupBoxInfo
        '
        Me.GroupBoxInfo.Controls.Add(Me.TableLayoutPanel3)
        Me.GroupBoxInfo.Controls.Add(Me.ButtonGPSGetVer)
        resources.ApplyResources(Me.GroupBoxInfo, "GroupBoxInfo")
        Me.GroupBoxInfo.Name = "GroupBoxInfo"
        Me.GroupBoxInfo.TabStop = False
        '
        'TableLayoutPanel3
        '
        resources.ApplyResources(Me.TableLayoutPanel3, "TableLayoutPanel3")
        Me.TableLayoutPanel3.Controls.Add(Me.Label13, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.LabelMainSWVer, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label15, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.LabelFPGAVer, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.LabelGPSFirmware, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.LabelGPSVer, 1, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.LabelSerialNumberText, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.LabelSerNo, 1, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'LabelMainSWVer
        '
        resources.ApplyResources(Me.LabelMainSWVer, "LabelMainSWVer")
        Me.LabelMainSWVer.Name = "LabelMainSWVer"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'LabelFPGAVer
        '
        resources.ApplyResources(Me.LabelFPGAVer, "LabelFPGAVer")
        Me.LabelFPGAVer.Name = "LabelFPGAVer"
        '
        'LabelGPSFirmware
        '
        resources.ApplyResources(Me.LabelGPSFirmware, "LabelGPSFirmware")
        Me.LabelGPSFirmware.Name = "LabelGPSFirmware"
        '
        'LabelGPSVer
        '
        resources.ApplyResources(Me.LabelGPSVer, "LabelGPSVer")
        Me.LabelGPSVer.Name = "LabelGPSVer"
        '
        'LabelSerialNumberText
        '
        resources.ApplyResources(Me.LabelSerialNumberText, "LabelSerialNumberText")
        Me.LabelSerialNumberText.Name = "LabelSerialNumberText"
        '
        'LabelSerNo
        '
        resources.ApplyResources(Me.LabelSerNo, "LabelSerNo")
        Me.LabelSerNo.Name = "LabelSerNo"
        '
        'ButtonGPSGetVer
        '
        resources.ApplyResources(Me.ButtonGPSGetVer, "ButtonGPSGetVer")
        Me.ButtonGPSGetVer.Name = "ButtonGPSGetVer"
        Me.ToolTip1.SetToolTip(Me.ButtonGPSGetVer, resources.GetString("ButtonGPSGetVer.ToolTip"))
        Me.ButtonGPSGetVer.UseVisualStyleBackColor = True
        '
        'GroupBoxLED
        '
        Me.GroupBoxLED.Controls.Add(Me.LabelRayStatus)
        Me.GroupBoxLED.Controls.Add(Me.PictureSRMLED)
        Me.GroupBoxLED.Controls.Add(Me.PictureErrorLED)
        Me.GroupBoxLED.Controls.Add(Me.PictureTimeoutLED)
        Me.GroupBoxLED.Controls.Add(Me.PicturePowerLED)
        Me.GroupBoxLED.Controls.Add(Me.LabelBlueLED)
        Me.GroupBoxLED.Controls.Add(Me.LabelRedLED)
        Me.GroupBoxLED.Controls.Add(Me.LabelAmberLED)
        Me.GroupBoxLED.Controls.Add(Me.LabelGreenLED)
        resources.ApplyResources(Me.GroupBoxLED, "GroupBoxLED")
        Me.GroupBoxLED.Name = "GroupBoxLED"
        Me.GroupBoxLED.TabStop = False
        '
        'LabelRayStatus
        '
        resources.ApplyResources(Me.LabelRayStatus, "LabelRayStatus")
        Me.LabelRayStatus.Name = "LabelRayStatus"
        '
        'PictureSRMLED
        '
        Me.PictureSRMLED.Image = My.Resources.Resources.LED_off
        resources.ApplyResources(Me.PictureSRMLED, "PictureSRMLED")
        Me.PictureSRMLED.Name = "PictureSRMLED"
        Me.PictureSRMLED.TabStop = False
        '
        'PictureErrorLED
        '
        Me.PictureErrorLED.Image = My.Resources.Resources.LED_off
        resources.ApplyResources(Me.PictureErrorLED, "PictureErrorLED")
        Me.PictureErrorLED.Name = "PictureErrorLED"
        Me.PictureErrorLED.TabStop = False
        '
        'PictureTimeoutLED
        '
        Me.PictureTimeoutLED.Image = My.Resources.Resources.LED_off
        resources.ApplyResources(Me.PictureTimeoutLED, "PictureTimeoutLED")
        Me.PictureTimeoutLED.Name = "PictureTimeoutLED"
        Me.PictureTimeoutLED.TabStop = False
        '
        'PicturePowerLED
        '
        Me.PicturePowerLED.Image = My.Resources.Resources.LED_off
        resources.ApplyResources(Me.PicturePowerLED, "PicturePowerLED")
        Me.PicturePowerLED.Name = "PicturePowerLED"
        Me.PicturePowerLED.TabStop = False
        '
        'LabelBlueLED
        '
        resources.ApplyResources(Me.LabelBlueLED, "LabelBlueLED")
        Me.LabelBlueLED.Name = "LabelBlueLED"
        '
        'LabelRedLED
        '
        resources.ApplyResources(Me.LabelRedLED, "LabelRedLED")
        Me.LabelRedLED.Name = "LabelRedLED"
        '
        'LabelAmberLED
        '
        resources.ApplyResources(Me.LabelAmberLED, "LabelAmberLED")
        Me.LabelAmberLED.Name = "LabelAmberLED"
        '
        'LabelGreenLED
        '
        resources.ApplyResources(Me.LabelGreenLED, "LabelGreenLED")
        Me.LabelGreenLED.Name = "LabelGreenLED"
        '
        'GPSTab
        '
        Me.GPSTab.Controls.Add(Me.RadioButtonShowGPS)
        Me.GPSTab.Controls.Add(Me.RadioButtonShowGLONASS)
        Me.GPSTab.Controls.Add(Me.LabelWAASkey)
        Me.GPSTab.Controls.Add(Me.PictureBoxWAASkey)
        Me.GPSTab.Controls.Add(Me.Label39)
        Me.GPSTab.Controls.Add(Me.Label38)
        Me.GPSTab.Controls.Add(Me.ZedGraphControlGPS)
        Me.GPSTab.Controls.Add(Me.TableLayoutPanel1)
        Me.GPSTab.Controls.Add(Me.PictureBox3)
        Me.GPSTab.Controls.Add(Me.PictureBox2)
        resources.ApplyResources(Me.GPSTab, "GPSTab")
        Me.GPSTab.Name = "GPSTab"
        Me.GPSTab.UseVisualStyleBackColor = True
        '
        'RadioButtonShowGPS
        '
        resources.ApplyResources(Me.RadioButtonShowGPS, "RadioButtonShowGPS")
        Me.RadioButtonShowGPS.Name = "RadioButtonShowGPS"
        Me.RadioButtonShowGPS.TabStop = True
        Me.RadioButtonShowGPS.UseVisualStyleBackColor = True
        '
        'RadioButtonShowGLONASS
        '
        resources.ApplyResources(Me.RadioButtonShowGLONASS, "RadioButtonShowGLONASS")
        Me.RadioButtonShowGLONASS.Name = "RadioButtonShowGLONASS"
        Me.RadioButtonShowGLONASS.TabStop = True
        Me.RadioButtonShowGLONASS.UseVisualStyleBackColor = True
        '
        'LabelWAASkey
        '
        resources.ApplyResources(Me.LabelWAASkey, "LabelWAASkey")
        Me.LabelWAASkey.Name = "LabelWAASkey"
        '
        'PictureBoxWAASkey
        '
        Me.PictureBoxWAASkey.BackColor = System.Drawing.Color.Red
        resources.ApplyResources(Me.PictureBoxWAASkey, "PictureBoxWAASkey")
        Me.PictureBoxWAASkey.Name = "PictureBoxWAASkey"
        Me.PictureBoxWAASkey.TabStop = False
        '
        'Label39
        '
        resources.ApplyResources(Me.Label39, "Label39")
        Me.Label39.Name = "Label39"
        '
        'Label38
        '
        resources.ApplyResources(Me.Label38, "Label38")
        Me.Label38.Name = "Label38"
        '
        'ZedGraphControlGPS
        '
        resources.ApplyResources(Me.ZedGraphControlGPS, "ZedGraphControlGPS")
        Me.ZedGraphControlGPS.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ZedGraphControlGPS.EditButtons = System.Windows.Forms.MouseButtons.None
        Me.ZedGraphControlGPS.IsEnableHPan = False
        Me.ZedGraphControlGPS.IsEnableHZoom = False
        Me.ZedGraphControlGPS.IsEnableVPan = False
        Me.ZedGraphControlGPS.IsEnableVZoom = False
        Me.ZedGraphControlGPS.IsShowContextMenu = False
        Me.ZedGraphControlGPS.Name = "ZedGraphControlGPS"
        Me.ZedGraphControlGPS.PanButtons = System.Windows.Forms.MouseButtons.None
        Me.ZedGraphControlGPS.PanButtons2 = System.Windows.Forms.MouseButtons.None
        Me.ZedGraphControlGPS.ScrollGrace = 0
        Me.ZedGraphControlGPS.ScrollMaxX = 0
        Me.ZedGraphControlGPS.ScrollMaxY = 0
        Me.ZedGraphControlGPS.ScrollMaxY2 = 0
        Me.ZedGraphControlGPS.ScrollMinX = 0
        Me.ZedGraphControlGPS.ScrollMinY = 0
        Me.ZedGraphControlGPS.ScrollMinY2 = 0
        Me.ZedGraphControlGPS.ZoomButtons = System.Windows.Forms.MouseButtons.None
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.LabelSVInUse, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelGPSLong, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelGPSLat, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelGPSFix, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label17, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label11, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label20, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelGPSUTC, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label19, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelGPSSOG, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label18, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelGPSCOG, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label21, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelSVInView, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelSVInViewData, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelSVInUseData, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelGPSMode, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelGPSModeData, 1, 8)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'LabelSVInUse
        '
        resources.ApplyResources(Me.LabelSVInUse, "LabelSVInUse")
        Me.LabelSVInUse.Name = "LabelSVInUse"
        '
        'LabelGPSLong
        '
        resources.ApplyResources(Me.LabelGPSLong, "LabelGPSLong")
        Me.LabelGPSLong.Name = "LabelGPSLong"
        '
        'LabelGPSLat
        '
        resources.ApplyResources(Me.LabelGPSLat, "LabelGPSLat")
        Me.LabelGPSLat.Name = "LabelGPSLat"
        '
        'LabelGPSFix
        '
        resources.ApplyResources(Me.LabelGPSFix, "LabelGPSFix")
        Me.LabelGPSFix.Name = "LabelGPSFix"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'LabelGPSUTC
        '
        resources.ApplyResources(Me.LabelGPSUTC, "LabelGPSUTC")
        Me.LabelGPSUTC.Name = "LabelGPSUTC"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'LabelGPSSOG
        '
        resources.ApplyResources(Me.LabelGPSSOG, "LabelGPSSOG")
        Me.LabelGPSSOG.Name = "LabelGPSSOG"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'LabelGPSCOG
        '
        resources.ApplyResources(Me.LabelGPSCOG, "LabelGPSCOG")
        Me.LabelGPSCOG.Name = "LabelGPSCOG"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'LabelSVInView
        '
        resources.ApplyResources(Me.LabelSVInView, "LabelSVInView")
        Me.LabelSVInView.Name = "LabelSVInView"
        '
        'LabelSVInViewData
        '
        resources.ApplyResources(Me.LabelSVInViewData, "LabelSVInViewData")
        Me.LabelSVInViewData.Name = "LabelSVInViewData"
        '
        'LabelSVInUseData
        '
        resources.ApplyResources(Me.LabelSVInUseData, "LabelSVInUseData")
        Me.LabelSVInUseData.Name = "LabelSVInUseData"
        '
        'LabelGPSMode
        '
        resources.ApplyResources(Me.LabelGPSMode, "LabelGPSMode")
        Me.LabelGPSMode.Name = "LabelGPSMode"
        '
        'LabelGPSModeData
        '
        resources.ApplyResources(Me.LabelGPSModeData, "LabelGPSModeData")
        Me.LabelGPSModeData.Name = "LabelGPSModeData"
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.Blue
        resources.ApplyResources(Me.PictureBox3, "PictureBox3")
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        resources.ApplyResources(Me.PictureBox2, "PictureBox2")
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.TabStop = False
        '
        'SerialTab
        '
        Me.SerialTab.Controls.Add(Me.TextBoxConsole)
        Me.SerialTab.Controls.Add(Me.CheckBoxAddChkSum)
        Me.SerialTab.Controls.Add(Me.ButtonSerialSend)
        Me.SerialTab.Controls.Add(Me.LabelSerialEntry)
        Me.SerialTab.Controls.Add(Me.TextBoxSerialEntry)
        Me.SerialTab.Controls.Add(Me.ButtonStopLogSerial)
        Me.SerialTab.Controls.Add(Me.ButtonStartLogSerial)
        Me.SerialTab.Controls.Add(Me.ButtonPause)
        resources.ApplyResources(Me.SerialTab, "SerialTab")
        Me.SerialTab.Name = "SerialTab"
        Me.SerialTab.UseVisualStyleBackColor = True
        '
        'TextBoxConsole
        '
        resources.ApplyResources(Me.TextBoxConsole, "TextBoxConsole")
        Me.TextBoxConsole.Name = "TextBoxConsole"
        '
        'CheckBoxAddChkSum
        '
        resources.ApplyResources(Me.CheckBoxAddChkSum, "CheckBoxAddChkSum")
        Me.CheckBoxAddChkSum.Name = "CheckBoxAddChkSum"
        Me.ToolTip1.SetToolTip(Me.CheckBoxAddChkSum, resources.GetString("CheckBoxAddChkSum.ToolTip"))
        Me.CheckBoxAddChkSum.UseVisualStyleBackColor = True
        '
        'ButtonSerialSend
        '
        resources.ApplyResources(Me.ButtonSerialSend, "ButtonSerialSend")
        Me.ButtonSerialSend.Name = "ButtonSerialSend"
        Me.ToolTip1.SetToolTip(Me.ButtonSerialSend, resources.GetString("ButtonSerialSend.ToolTip"))
        Me.ButtonSerialSend.UseVisualStyleBackColor = True
        '
        'LabelSerialEntry
        '
        resources.ApplyResources(Me.LabelSerialEntry, "LabelSerialEntry")
        Me.LabelSerialEntry.Name = "LabelSerialEntry"
        '
        'TextBoxSerialEntry
        '
        resources.ApplyResources(Me.TextBoxSerialEntry, "TextBoxSerialEntry")
        Me.TextBoxSerialEntry.Name = "TextBoxSerialEntry"
        Me.ToolTip1.SetToolTip(Me.TextBoxSerialEntry, resources.GetString("TextBoxSerialEntry.ToolTip"))
        '
        'ButtonStopLogSerial
        '
        resources.ApplyResources(Me.ButtonStopLogSerial, "ButtonStopLogSerial")
        Me.ButtonStopLogSerial.Name = "ButtonStopLogSerial"
        Me.ToolTip1.SetToolTip(Me.ButtonStopLogSerial, resources.GetString("ButtonStopLogSerial.ToolTip"))
        Me.ButtonStopLogSerial.UseVisualStyleBackColor = True
        '
        'ButtonStartLogSerial
        '
        resources.ApplyResources(Me.ButtonStartLogSerial, "ButtonStartLogSerial")
        Me.ButtonStartLogSerial.Name = "ButtonStartLogSerial"
        Me.ToolTip1.SetToolTip(Me.ButtonStartLogSerial, resources.GetString("ButtonStartLogSerial.ToolTip"))
        Me.ButtonStartLogSerial.UseVisualStyleBackColor = True
        '
        'ButtonPause
        '
        resources.ApplyResources(Me.ButtonPause, "ButtonPause")
        Me.ButtonPause.Name = "ButtonPause"
        Me.ToolTip1.SetToolTip(Me.ButtonPause, resources.GetString("ButtonPause.ToolTip"))
        Me.ButtonPause.UseVisualStyleBackColor = True
        '
        'TabControl
        '
        resources.ApplyResources(Me.TabControl, "TabControl")
        Me.TabControl.Controls.Add(Me.StaticTab)
        Me.TabControl.Controls.Add(Me.GPSTab)
        Me.TabControl.Controls.Add(Me.DiagnosticsTab)
        Me.TabControl.Controls.Add(Me.OtherTab)
        Me.TabControl.Controls.Add(Me.BinaryPage)
        Me.TabControl.Controls.Add(Me.CommandsTab)
        Me.TabControl.Controls.Add(Me.UpdateTab)
        Me.TabControl.Controls.Add(Me.SerialTab)
        Me.TabControl.HotTrack = True
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        '
        'OtherTab
        '
        Me.OtherTab.Controls.Add(Me.ListViewDblBufferOther)
        resources.ApplyResources(Me.OtherTab, "OtherTab")
        Me.OtherTab.Name = "OtherTab"
        Me.OtherTab.UseVisualStyleBackColor = True
        '
        'ListViewDblBufferOther
        '
        Me.ListViewDblBufferOther.Activation = System.Windows.Forms.ItemActivation.OneClick
        resources.ApplyResources(Me.ListViewDblBufferOther, "ListViewDblBufferOther")
        Me.ListViewDblBufferOther.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeaderMMSI, Me.ColumnHeaderName, Me.ColumnHeaderCallSign, Me.ColumnHeaderSOG, Me.ColumnHeaderCOG, Me.ColumnHeaderLat, Me.ColumnHeaderLon, Me.ColumnHeaderDist, Me.ColumnHeaderBearing, Me.ColumnHeaderClass, Me.ColumnHeaderVendor})
        Me.ListViewDblBufferOther.GridLines = True
        Me.ListViewDblBufferOther.HotTracking = True
        Me.ListViewDblBufferOther.HoverSelection = True
        Me.ListViewDblBufferOther.MultiSelect = False
        Me.ListViewDblBufferOther.Name = "ListViewDblBufferOther"
        Me.ListViewDblBufferOther.UseCompatibleStateImageBehavior = False
        Me.ListViewDblBufferOther.View = System.Windows.Forms.View.Details
        '
        'ColumnHeaderMMSI
        '
        resources.ApplyResources(Me.ColumnHeaderMMSI, "ColumnHeaderMMSI")
        '
        'ColumnHeaderName
        '
        resources.ApplyResources(Me.ColumnHeaderName, "ColumnHeaderName")
        '
        'ColumnHeaderCallSign
        '
        resources.ApplyResources(Me.ColumnHeaderCallSign, "ColumnHeaderCallSign")
        '
        'ColumnHeaderSOG
        '
        resources.ApplyResources(Me.ColumnHeaderSOG, "ColumnHeaderSOG")
        '
        'ColumnHeaderCOG
        '
        resources.ApplyResources(Me.ColumnHeaderCOG, "ColumnHeaderCOG")
        '
        'ColumnHeaderLat
        '
        resources.ApplyResources(Me.ColumnHeaderLat, "ColumnHeaderLat")
        '
        'ColumnHeaderLon
        '
        resources.ApplyResources(Me.ColumnHeaderLon, "ColumnHeaderLon")
        '
        'ColumnHeaderDist
        '
        resources.ApplyResources(Me.ColumnHeaderDist, "ColumnHeaderDist")
        '
        'ColumnHeaderBearing
        '
        resources.ApplyResources(Me.ColumnHeaderBearing, "ColumnHeaderBearing")
        '
        'ColumnHeaderClass
        '
        resources.ApplyResources(Me.ColumnHeaderClass, "ColumnHeaderClass")
        '
        'ColumnHeaderVendor
        '
        resources.ApplyResources(Me.ColumnHeaderVendor, "ColumnHeaderVendor")
        '
        'BinaryPage
        '
        Me.BinaryPage.Controls.Add(Me.ListViewDblBufferMsg)
        resources.ApplyResources(Me.BinaryPage, "BinaryPage")
        Me.BinaryPage.Name = "BinaryPage"
        Me.BinaryPage.UseVisualStyleBackColor = True
        '
        'ListViewDblBufferMsg
        '
        resources.ApplyResources(Me.ListViewDblBufferMsg, "ListViewDblBufferMsg")
        Me.ListViewDblBufferMsg.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeaderTime, Me.ColumnHeaderBinMMSI, Me.ColumnHeaderType, Me.ColumnHeaderMsg})
        Me.ListViewDblBufferMsg.GridLines = True
        Me.ListViewDblBufferMsg.Name = "ListViewDblBufferMsg"
        Me.ListViewDblBufferMsg.UseCompatibleStateImageBehavior = False
        Me.ListViewDblBufferMsg.View = System.Windows.Forms.View.Details
        '
        'ColumnHeaderTime
        '
        resources.ApplyResources(Me.ColumnHeaderTime, "ColumnHeaderTime")
        '
        'ColumnHeaderBinMMSI
        '
        resources.ApplyResources(Me.ColumnHeaderBinMMSI, "ColumnHeaderBinMMSI")
        '
        'ColumnHeaderType
        '
        resources.ApplyResources(Me.ColumnHeaderType, "ColumnHeaderType")
        '
        'ColumnHeaderMsg
        '
        resources.ApplyResources(Me.ColumnHeaderMsg, "ColumnHeaderMsg")
        '
        'CommandsTab
        '
        Me.CommandsTab.Controls.Add(Me.GroupBoxSBAS)
        Me.CommandsTab.Controls.Add(Me.GroupBoxSAR)
        Me.CommandsTab.Controls.Add(Me.GroupBoxSRMText)
        Me.CommandsTab.Controls.Add(Me.GroupBoxPWR)
        Me.CommandsTab.Controls.Add(Me.GroupBoxGPSRate)
        Me.CommandsTab.Controls.Add(Me.GroupBoxALM_OPT)
        Me.CommandsTab.Controls.Add(Me.GroupBoxCmdSRM)
        Me.CommandsTab.Controls.Add(Me.GroupBoxCmdTx)
        resources.ApplyResources(Me.CommandsTab, "CommandsTab")
        Me.CommandsTab.Name = "CommandsTab"
        Me.CommandsTab.UseVisualStyleBackColor = True
        '
        'GroupBoxSBAS
        '
        Me.GroupBoxSBAS.Controls.Add(Me.RadioButtonEnableWAAS)
        Me.GroupBoxSBAS.Controls.Add(Me.RadioButtonDisableWAAS)
        Me.GroupBoxSBAS.Controls.Add(Me.ButtonUpdateWAAS)
        resources.ApplyResources(Me.GroupBoxSBAS, "GroupBoxSBAS")
        Me.GroupBoxSBAS.Name = "GroupBoxSBAS"
        Me.GroupBoxSBAS.TabStop = False
        '
        'RadioButtonEnableWAAS
        '
        resources.ApplyResources(Me.RadioButtonEnableWAAS, "RadioButtonEnableWAAS")
        Me.RadioButtonEnableWAAS.Name = "RadioButtonEnableWAAS"
        Me.RadioButtonEnableWAAS.TabStop = True
        Me.RadioButtonEnableWAAS.UseVisualStyleBackColor = True
        '
        'RadioButtonDisableWAAS
        '
        resources.ApplyResources(Me.RadioButtonDisableWAAS, "RadioButtonDisableWAAS")
        Me.RadioButtonDisableWAAS.Name = "RadioButtonDisableWAAS"
        Me.RadioButtonDisableWAAS.TabStop = True
        Me.RadioButtonDisableWAAS.UseVisualStyleBackColor = True
        '
        'ButtonUpdateWAAS
        '
        resources.ApplyResources(Me.ButtonUpdateWAAS, "ButtonUpdateWAAS")
        Me.ButtonUpdateWAAS.Name = "ButtonUpdateWAAS"
        Me.ButtonUpdateWAAS.UseVisualStyleBackColor = True
        '
        'GroupBoxSAR
        '
        Me.GroupBoxSAR.Controls.Add(Me.Label43)
        Me.GroupBoxSAR.Controls.Add(Me.NumericUpDownSAR)
        Me.GroupBoxSAR.Controls.Add(Me.ButtonUpdateSAR)
        Me.GroupBoxSAR.Controls.Add(Me.RadioButtonSARDisable)
        Me.GroupBoxSAR.Controls.Add(Me.RadioButtonSAREnable)
        resources.ApplyResources(Me.GroupBoxSAR, "GroupBoxSAR")
        Me.GroupBoxSAR.Name = "GroupBoxSAR"
        Me.GroupBoxSAR.TabStop = False
        '
        'Label43
        '
        resources.ApplyResources(Me.Label43, "Label43")
        Me.Label43.Name = "Label43"
        '
        'NumericUpDownSAR
        '
        resources.ApplyResources(Me.NumericUpDownSAR, "NumericUpDownSAR")
        Me.NumericUpDownSAR.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.NumericUpDownSAR.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NumericUpDownSAR.Name = "NumericUpDownSAR"
        Me.ToolTip1.SetToolTip(Me.NumericUpDownSAR, resources.GetString("NumericUpDownSAR.ToolTip"))
        Me.NumericUpDownSAR.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'ButtonUpdateSAR
        '
        resources.ApplyResources(Me.ButtonUpdateSAR, "ButtonUpdateSAR")
        Me.ButtonUpdateSAR.Name = "ButtonUpdateSAR"
        Me.ButtonUpdateSAR.UseVisualStyleBackColor = True
        '
        'RadioButtonSARDisable
        '
        resources.ApplyResources(Me.RadioButtonSARDisable, "RadioButtonSARDisable")
        Me.RadioButtonSARDisable.Name = "RadioButtonSARDisable"
        Me.RadioButtonSARDisable.TabStop = True
        Me.RadioButtonSARDisable.UseVisualStyleBackColor = True
        '
        'RadioButtonSAREnable
        '
        resources.ApplyResources(Me.RadioButtonSAREnable, "RadioButtonSAREnable")
        Me.RadioButtonSAREnable.Name = "RadioButtonSAREnable"
        Me.RadioButtonSAREnable.TabStop = True
        Me.RadioButtonSAREnable.UseVisualStyleBackColor = True
        '
        'GroupBoxSRMText
        '
        Me.GroupBoxSRMText.Controls.Add(Me.ButtonUpdateSRMText)
        Me.GroupBoxSRMText.Controls.Add(Me.MaskedTextBoxSRMText)
        Me.GroupBoxSRMText.Controls.Add(Me.RadioButtonSRMCustom)
        Me.GroupBoxSRMText.Controls.Add(Me.RadioButtonSRMDefault)
        Me.GroupBoxSRMText.Controls.Add(Me.Label42)
        resources.ApplyResources(Me.GroupBoxSRMText, "GroupBoxSRMText")
        Me.GroupBoxSRMText.Name = "GroupBoxSRMText"
        Me.GroupBoxSRMText.TabStop = False
        '
        'ButtonUpdateSRMText
        '
        resources.ApplyResources(Me.ButtonUpdateSRMText, "ButtonUpdateSRMText")
        Me.ButtonUpdateSRMText.Name = "ButtonUpdateSRMText"
        Me.ToolTip1.SetToolTip(Me.ButtonUpdateSRMText, resources.GetString("ButtonUpdateSRMText.ToolTip"))
        Me.ButtonUpdateSRMText.UseVisualStyleBackColor = True
        '
        'MaskedTextBoxSRMText
        '
        resources.ApplyResources(Me.MaskedTextBoxSRMText, "MaskedTextBoxSRMText")
        Me.MaskedTextBoxSRMText.Name = "MaskedTextBoxSRMText"
        '
        'RadioButtonSRMCustom
        '
        resources.ApplyResources(Me.RadioButtonSRMCustom, "RadioButtonSRMCustom")
        Me.RadioButtonSRMCustom.Name = "RadioButtonSRMCustom"
        Me.RadioButtonSRMCustom.TabStop = True
        Me.ToolTip1.SetToolTip(Me.RadioButtonSRMCustom, resources.GetString("RadioButtonSRMCustom.ToolTip"))
        Me.RadioButtonSRMCustom.UseVisualStyleBackColor = True
        '
        'RadioButtonSRMDefault
        '
        resources.ApplyResources(Me.RadioButtonSRMDefault, "RadioButtonSRMDefault")
        Me.RadioButtonSRMDefault.Name = "RadioButtonSRMDefault"
        Me.RadioButtonSRMDefault.TabStop = True
        Me.ToolTip1.SetToolTip(Me.RadioButtonSRMDefault, resources.GetString("RadioButtonSRMDefault.ToolTip"))
        Me.RadioButtonSRMDefault.UseVisualStyleBackColor = True
        '
        'Label42
        '
        resources.ApplyResources(Me.Label42, "Label42")
        Me.Label42.Name = "Label42"
        '
        'GroupBoxPWR
        '
        Me.GroupBoxPWR.Controls.Add(Me.ButtonUpdateTxPWR)
        Me.GroupBoxPWR.Controls.Add(Me.RadioButtonPWR12W)
        Me.GroupBoxPWR.Controls.Add(Me.RadioButtonPWR2W)
        resources.ApplyResources(Me.GroupBoxPWR, "GroupBoxPWR")
        Me.GroupBoxPWR.Name = "GroupBoxPWR"
        Me.GroupBoxPWR.TabStop = False
        '
        'ButtonUpdateTxPWR
        '
        resources.ApplyResources(Me.ButtonUpdateTxPWR, "ButtonUpdateTxPWR")
        Me.ButtonUpdateTxPWR.Name = "ButtonUpdateTxPWR"
        Me.ButtonUpdateTxPWR.UseVisualStyleBackColor = True
        '
        'RadioButtonPWR12W
        '
        resources.ApplyResources(Me.RadioButtonPWR12W, "RadioButtonPWR12W")
        Me.RadioButtonPWR12W.Name = "RadioButtonPWR12W"
        Me.RadioButtonPWR12W.TabStop = True
        Me.RadioButtonPWR12W.UseVisualStyleBackColor = True
        '
        'RadioButtonPWR2W
        '
        resources.ApplyResources(Me.RadioButtonPWR2W, "RadioButtonPWR2W")
        Me.RadioButtonPWR2W.Name = "RadioButtonPWR2W"
        Me.RadioButtonPWR2W.TabStop = True
        Me.RadioButtonPWR2W.UseVisualStyleBackColor = True
        '
        'GroupBoxGPSRate
        '
        Me.GroupBoxGPSRate.Controls.Add(Me.RadioButtonGPSOff)
        Me.GroupBoxGPSRate.Controls.Add(Me.RadioButtonGPSRateHigh)
        Me.GroupBoxGPSRate.Controls.Add(Me.RadioButtonGPSRateLow)
        Me.GroupBoxGPSRate.Controls.Add(Me.ButtonUpdateGPSRate)
        resources.ApplyResources(Me.GroupBoxGPSRate, "GroupBoxGPSRate")
        Me.GroupBoxGPSRate.Name = "GroupBoxGPSRate"
        Me.GroupBoxGPSRate.TabStop = False
        '
        'RadioButtonGPSOff
        '
        resources.ApplyResources(Me.RadioButtonGPSOff, "RadioButtonGPSOff")
        Me.RadioButtonGPSOff.Name = "RadioButtonGPSOff"
        Me.RadioButtonGPSOff.TabStop = True
        Me.ToolTip1.SetToolTip(Me.RadioButtonGPSOff, resources.GetString("RadioButtonGPSOff.ToolTip"))
        Me.RadioButtonGPSOff.UseVisualStyleBackColor = True
        '
        'RadioButtonGPSRateHigh
        '
        resources.ApplyResources(Me.RadioButtonGPSRateHigh, "RadioButtonGPSRateHigh")
        Me.RadioButtonGPSRateHigh.Name = "RadioButtonGPSRateHigh"
        Me.RadioButtonGPSRateHigh.TabStop = True
        Me.ToolTip1.SetToolTip(Me.RadioButtonGPSRateHigh, resources.GetString("RadioButtonGPSRateHigh.ToolTip"))
        Me.RadioButtonGPSRateHigh.UseVisualStyleBackColor = True
        '
        'RadioButtonGPSRateLow
        '
        resources.ApplyResources(Me.RadioButtonGPSRateLow, "RadioButtonGPSRateLow")
        Me.RadioButtonGPSRateLow.Name = "RadioButtonGPSRateLow"
        Me.RadioButtonGPSRateLow.TabStop = True
        Me.ToolTip1.SetToolTip(Me.RadioButtonGPSRateLow, resources.GetString("RadioButtonGPSRateLow.ToolTip"))
        Me.RadioButtonGPSRateLow.UseVisualStyleBackColor = True
        '
        'ButtonUpdateGPSRate
        '
        resources.ApplyResources(Me.ButtonUpdateGPSRate, "ButtonUpdateGPSRate")
        Me.ButtonUpdateGPSRate.Name = "ButtonUpdateGPSRate"
        Me.ToolTip1.SetToolTip(Me.ButtonUpdateGPSRate, resources.GetString("ButtonUpdateGPSRate.ToolTip"))
        Me.ButtonUpdateGPSRate.UseVisualStyleBackColor = True
        '
        'GroupBoxALM_OPT
        '
        Me.GroupBoxALM_OPT.Controls.Add(Me.ButtonUpdateALM)
        Me.GroupBoxALM_OPT.Controls.Add(Me.RadioButtonALM_ACTIVE)
        Me.GroupBoxALM_OPT.Controls.Add(Me.RadioButtonALM_ALL)
        resources.ApplyResources(Me.GroupBoxALM_OPT, "GroupBoxALM_OPT")
        Me.GroupBoxALM_OPT.Name = "GroupBoxALM_OPT"
        Me.GroupBoxALM_OPT.TabStop = False
        '
        'ButtonUpdateALM
        '
        resources.ApplyResources(Me.ButtonUpdateALM, "ButtonUpdateALM")
        Me.ButtonUpdateALM.Name = "ButtonUpdateALM"
        Me.ToolTip1.SetToolTip(Me.ButtonUpdateALM, resources.GetString("ButtonUpdateALM.ToolTip"))
        Me.ButtonUpdateALM.UseVisualStyleBackColor = True
        '
        'RadioButtonALM_ACTIVE
        '
        resources.ApplyResources(Me.RadioButtonALM_ACTIVE, "RadioButtonALM_ACTIVE")
        Me.RadioButtonALM_ACTIVE.Name = "RadioButtonALM_ACTIVE"
        Me.RadioButtonALM_ACTIVE.TabStop = True
        Me.ToolTip1.SetToolTip(Me.RadioButtonALM_ACTIVE, resources.GetString("RadioButtonALM_ACTIVE.ToolTip"))
        Me.RadioButtonALM_ACTIVE.UseVisualStyleBackColor = True
        '
        'RadioButtonALM_ALL
        '
        resources.ApplyResources(Me.RadioButtonALM_ALL, "RadioButtonALM_ALL")
        Me.RadioButtonALM_ALL.Name = "RadioButtonALM_ALL"
        Me.RadioButtonALM_ALL.TabStop = True
        Me.ToolTip1.SetToolTip(Me.RadioButtonALM_ALL, resources.GetString("RadioButtonALM_ALL.ToolTip"))
        Me.RadioButtonALM_ALL.UseVisualStyleBackColor = True
        '
        'GroupBoxCmdSRM
        '
        Me.GroupBoxCmdSRM.Controls.Add(Me.ButtonSendSRM)
        resources.ApplyResources(Me.GroupBoxCmdSRM, "GroupBoxCmdSRM")
        Me.GroupBoxCmdSRM.Name = "GroupBoxCmdSRM"
        Me.GroupBoxCmdSRM.TabStop = False
        '
        'ButtonSendSRM
        '
        resources.ApplyResources(Me.ButtonSendSRM, "ButtonSendSRM")
        Me.ButtonSendSRM.Name = "ButtonSendSRM"
        Me.ToolTip1.SetToolTip(Me.ButtonSendSRM, resources.GetString("ButtonSendSRM.ToolTip"))
        Me.ButtonSendSRM.UseVisualStyleBackColor = True
        '
        'GroupBoxCmdTx
        '
        Me.GroupBoxCmdTx.Controls.Add(Me.ButtonSilentEnable)
        Me.GroupBoxCmdTx.Controls.Add(Me.LabelSilentStatus)
        Me.GroupBoxCmdTx.Controls.Add(Me.ButtonSilentDisable)
        resources.ApplyResources(Me.GroupBoxCmdTx, "GroupBoxCmdTx")
        Me.GroupBoxCmdTx.Name = "GroupBoxCmdTx"
        Me.GroupBoxCmdTx.TabStop = False
        '
        'ButtonSilentEnable
        '
        resources.ApplyResources(Me.ButtonSilentEnable, "ButtonSilentEnable")
        Me.ButtonSilentEnable.Name = "ButtonSilentEnable"
        Me.ToolTip1.SetToolTip(Me.ButtonSilentEnable, resources.GetString("ButtonSilentEnable.ToolTip"))
        Me.ButtonSilentEnable.UseVisualStyleBackColor = True
        '
        'LabelSilentStatus
        '
        resources.ApplyResources(Me.LabelSilentStatus, "LabelSilentStatus")
        Me.LabelSilentStatus.Name = "LabelSilentStatus"
        '
        'ButtonSilentDisable
        '
        resources.ApplyResources(Me.ButtonSilentDisable, "ButtonSilentDisable")
        Me.ButtonSilentDisable.Name = "ButtonSilentDisable"
        Me.ToolTip1.SetToolTip(Me.ButtonSilentDisable, resources.GetString("ButtonSilentDisable.ToolTip"))
        Me.ButtonSilentDisable.UseVisualStyleBackColor = True
        '
        'LabelPlayBackMode
        '
        resources.ApplyResources(Me.LabelPlayBackMode, "LabelPlayBackMode")
        Me.LabelPlayBackMode.ForeColor = System.Drawing.Color.Red
        Me.LabelPlayBackMode.Name = "LabelPlayBackMode"
        '
        'TimerStartup
        '
        Me.TimerStartup.Interval = 1000
        Me.TimerStartup.SynchronizingObject = Me
        '
        'TimerConnectionTimeout
        '
        Me.TimerConnectionTimeout.Interval = 1000
        Me.TimerConnectionTimeout.SynchronizingObject = Me
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'TimerVesselsUpdate
        '
        Me.TimerVesselsUpdate.AutoReset = False
        Me.TimerVesselsUpdate.Interval = 5000
        Me.TimerVesselsUpdate.SynchronizingObject = Me
        '
        'TimerAgeVessels
        '
        Me.TimerAgeVessels.Enabled = True
        Me.TimerAgeVessels.Interval = 4000
        Me.TimerAgeVessels.SynchronizingObject = Me
        '
        'TimerSRM
        '
        Me.TimerSRM.Interval = 60000
        Me.TimerSRM.SynchronizingObject = Me
        '
        'OpenFileDialogInput
        '
        resources.ApplyResources(Me.OpenFileDialogInput, "OpenFileDialogInput")
        '
        'TimerDiagnostics
        '
        Me.TimerDiagnostics.Interval = 1000
        Me.TimerDiagnostics.SynchronizingObject = Me
        '
        'TimerFileRead
        '
        Me.TimerFileRead.SynchronizingObject = Me
        '
        'TimerSWUpdate
        '
        Me.TimerSWUpdate.AutoReset = False
        Me.TimerSWUpdate.Interval = 1000
        Me.TimerSWUpdate.SynchronizingObject = Me
        '
        'FormMain
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LabelPlayBackMode)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.ButtonDisconnect)
        Me.Controls.Add(Me.ButtonConnect)
        Me.Controls.Add(Me.ComboBoxCOMPort)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.TabControl)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "FormMain"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.TimerGPSLock, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UpdateTab.ResumeLayout(False)
        Me.UpdateTab.PerformLayout()
        Me.StaticTab.ResumeLayout(False)
        Me.StaticTab.PerformLayout()
        Me.GroupBoxBaud.ResumeLayout(False)
        Me.GroupBoxBaud.PerformLayout()
        Me.GroupBoxLEDFn.ResumeLayout(False)
        Me.GroupBoxLEDFn.PerformLayout()
        Me.GroupBoxDimensions.ResumeLayout(False)
        Me.GroupBoxDimensions.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxSRM.ResumeLayout(False)
        Me.GroupBoxSRM.PerformLayout()
        Me.DiagnosticsTab.ResumeLayout(False)
        Me.GroupBoxTxStatus.ResumeLayout(False)
        Me.GroupBoxTxStatus.PerformLayout()
        CType(Me.PictureTxStatusLED, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxStats.ResumeLayout(False)
        Me.TableLayoutPanelStats.ResumeLayout(False)
        Me.TableLayoutPanelStats.PerformLayout()
        Me.GroupBoxInternal.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.GroupBoxAlarms.ResumeLayout(False)
        Me.GroupBoxStatus.ResumeLayout(False)
        Me.TableLayoutPanelStatus.ResumeLayout(False)
        Me.TableLayoutPanelStatus.PerformLayout()
        CType(Me.PictureBoxDiagRx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxDiagTx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxDiagGPS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxDiagMMSI, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxInfo.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.GroupBoxLED.ResumeLayout(False)
        Me.GroupBoxLED.PerformLayout()
        CType(Me.PictureSRMLED, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureErrorLED, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureTimeoutLED, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicturePowerLED, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GPSTab.ResumeLayout(False)
        Me.GPSTab.PerformLayout()
        CType(Me.PictureBoxWAASkey, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SerialTab.ResumeLayout(False)
        Me.SerialTab.PerformLayout()
        Me.TabControl.ResumeLayout(False)
        Me.OtherTab.ResumeLayout(False)
        Me.BinaryPage.ResumeLayout(False)
        Me.CommandsTab.ResumeLayout(False)
        Me.GroupBoxSBAS.ResumeLayout(False)
        Me.GroupBoxSBAS.PerformLayout()
        Me.GroupBoxSAR.ResumeLayout(False)
        Me.GroupBoxSAR.PerformLayout()
        CType(Me.NumericUpDownSAR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxSRMText.ResumeLayout(False)
        Me.GroupBoxSRMText.PerformLayout()
        Me.GroupBoxPWR.ResumeLayout(False)
        Me.GroupBoxPWR.PerformLayout()
        Me.GroupBoxGPSRate.ResumeLayout(False)
        Me.GroupBoxGPSRate.PerformLayout()
        Me.GroupBoxALM_OPT.ResumeLayout(False)
        Me.GroupBoxALM_OPT.PerformLayout()
        Me.GroupBoxCmdSRM.ResumeLayout(False)
        Me.GroupBoxCmdTx.ResumeLayout(False)
        Me.GroupBoxCmdTx.PerformLayout()
        CType(Me.TimerStartup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimerConnectionTimeout, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimerVesselsUpdate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimerAgeVessels, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimerSRM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimerDiagnostics, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimerFileRead, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimerSWUpdate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
