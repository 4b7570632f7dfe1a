Imports System.IO
Imports NauticalMI
Imports ZedGraph
Imports System.Threading
Imports System.Net.Mail
Imports System.Net.Mime
Imports System.ComponentModel
Imports System.Deployment
Imports System.Deployment.Application


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents so methods with a Handles clause can attach to this control's events;
    ''' assigning a different instance to the field moves those handlers to the new instance. Every
    ''' WithEvents field below works the same way.
    ''' </summary>
    Friend WithEvents MaskedTextBoxDimB As System.Windows.Forms.MaskedTextBox
    Friend WithEvents MaskedTextBoxDimA As System.Windows.Forms.MaskedTextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents LabelVendorID As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents UpdateTab As System.Windows.Forms.TabPage
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents ProgressBarUpdate As System.Windows.Forms.ProgressBar
    Friend WithEvents ButtonStartUpdate As System.Windows.Forms.Button
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents ButtonUpdateFile As System.Windows.Forms.Button
    ''' <summary>
    ''' Unless DisplayMember is set, each item in the ListBox is shown as its ToString result, so
    ''' that text is what the user sees.
    ''' </summary>
    Friend WithEvents ListBoxAlarms As System.Windows.Forms.ListBox
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' One ToolTip component serves many controls: each control's text is registered with
    ''' SetToolTip, and passing an empty string removes that control's tip.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents LabelGPSFirmware As System.Windows.Forms.Label
    Friend WithEvents LabelMainSWVer As System.Windows.Forms.Label
    Friend WithEvents LabelFPGAVer As System.Windows.Forms.Label
    Friend WithEvents LabelGPSVer As System.Windows.Forms.Label
    Friend WithEvents LabelSerialNumberText As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents LabelUpdateMsg As System.Windows.Forms.Label
    Friend WithEvents LabelSerNo As System.Windows.Forms.Label
    Friend WithEvents ButtonUpdateStatic As System.Windows.Forms.Button
    Friend WithEvents ButtonMMSIInfo As System.Windows.Forms.Button
    ''' <summary>
    ''' A System.Timers.Timer raises Elapsed on a thread-pool thread unless SynchronizingObject is
    ''' set to a control. Without that, a handler that touches form controls must go through Invoke
    ''' or BeginInvoke. AutoReset defaults to True, so the timer keeps firing until it is stopped.
    ''' </summary>
    Friend WithEvents TimerStartup As System.Timers.Timer
    Friend WithEvents ToolStripProgressBarConnection As System.Windows.Forms.ToolStripProgressBar
    ''' <summary>
    ''' An Elapsed event that is already queued can still run after Stop, so this handler must cope
    ''' with firing once the condition it watches has cleared.
    ''' </summary>
    Friend WithEvents TimerConnectionTimeout As System.Timers.Timer
    ''' <summary>
    ''' SetError with a non-empty message shows an icon beside the given control, and calling it
    ''' again with an empty message clears the icon.
    ''' </summary>
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    ''' <summary>
    ''' Changing curve points does not redraw the graph. Call AxisChange and then Invalidate or
    ''' Refresh so the scales and points on screen follow the data.
    ''' </summary>
    Friend WithEvents ZedGraphControlGPS As ZedGraph.ZedGraphControl
    Friend WithEvents OtherTab As System.Windows.Forms.TabPage
    Friend WithEvents ListViewDblBufferOther As proAIS.ListViewDblBuffer
    Friend WithEvents ColumnHeaderMMSI As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderName As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderCallSign As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderSOG As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderCOG As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderLat As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderLon As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderDist As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' This is also a System.Timers.Timer, so the threading and AutoReset rules noted for
    ''' TimerStartup hold here too.
    ''' </summary>
    Friend WithEvents TimerVesselsUpdate As System.Timers.Timer
    Friend WithEvents ColumnHeaderClass As System.Windows.Forms.ColumnHeader
    Friend WithEvents TimerAgeVessels As System.Timers.Timer
    Friend WithEvents BinaryPage As System.Windows.Forms.TabPage
    Friend WithEvents ListViewDblBufferMsg As proAIS.ListViewDblBuffer
    Friend WithEvents ColumnHeaderTime As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderBinMMSI As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderType As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderMsg As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBoxDimensions As System.Windows.Forms.GroupBox
    Friend WithEvents CommandsTab As System.Windows.Forms.TabPage
    Friend WithEvents GroupBoxCmdSRM As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBoxCmdTx As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Declared Public rather than Friend, so code outside this assembly can reach this button as
    ''' well.
    ''' </summary>
    Public WithEvents ButtonGPSGetVer As System.Windows.Forms.Button
    ''' <summary>
    ''' Until an entry is picked, SelectedIndex is -1 and SelectedItem is Nothing, so code reading
    ''' the chosen rate from this box or the other baud boxes must handle no selection.
    ''' </summary>
    Friend WithEvents ComboBoxRS232Baud As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxRS422outBaud As System.Windows.Forms.ComboBox
    Friend WithEvents LabelRS422inBaud As System.Windows.Forms.Label
    Friend WithEvents ComboBoxRS422inBaud As System.Windows.Forms.ComboBox


    Private Const MainFormName As String = "proAIS"

    Private NumSVInView As Integer ' Number of Space Vehicles (satellites) in view
    ''' <summary>
    ''' This field and the three counts below are Integers that start at 0 until code assigns them.
    ''' </summary>
    Private NumGLSVInView As Integer
    Private NumSVInUse As Integer
    Private NumGPSVInUse As Integer
    Private NumGLSVInUse As Integer

    ''' <summary>
    ''' This field is Nothing until a log is opened, and calling Close on Nothing throws, so
    ''' shutdown code must check it first.
    ''' </summary>
    Private serialLogStream As FileStream
    ''' <summary>
    ''' Text written through serialLogStreamWriter stays in its buffer until flushed. Close the
    ''' writer before the FileStream, or the last lines logged never reach the file; closing the
    ''' writer also closes the stream beneath it.
    ''' </summary>
    Private serialLogStreamWriter As StreamWriter


    ''' <summary>
    ''' The array is Nothing until assigned, so reading its Length or its elements before then
    ''' throws a NullReferenceException.
    ''' </summary>
    Private UpdateHex() As String
    Private NextUpdateState As UpdateState
    ''' <summary>
    ''' Starts False in each new FormMain instance and changes only when code sets it.
    ''' </summary>
    Private HasConnected As Boolean

    'i'm not sure this variable is of any use...

    'Added for baud rate updating.
    ''' <summary>
    ''' Changing this constant alters only this end of the link. Both ends of a serial line must run
    ''' at the same rate, or every byte arrives garbled.
    ''' </summary>
    Private Const BOOTLOADER_BAUD_RATE As Integer = 38400

    ''' <summary>
    ''' Dispose log_sr when playback stops. Until then the log file's handle stays open.
    ''' </summary>
    Private log_sr As StreamReader

End Class
