Imports System.IO.Ports

Imports ZedGraph
Imports Executive

' This module is the standard form module that is used to describe the main
' user interface of the proAIS application. The main form is defined here and 
' maintained here

Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    ' Global GPS window definitions and flags
    Private CurrentStaticData As New StaticData
    Private CurrentGPSFixData As New GPSFixData
    ''' <summary>
    ''' Visual Basic array bounds are inclusive, so each array holds 17 entries, indices 0 to 16.
    ''' </summary>
    Private CurrentGSVData(16), CurrentGLGSVData(16) As GPSGSVData
    ''' <summary>
    ''' Each of these arrays holds 13 entries, indices 0 to 12.
    ''' </summary>
    Private CurrentGSAData(12), CurrentGPGSAData(12), CurrentGLGSAData(12) As String
    Private GPSDisplayType As GNSSType = GNSSType.GPS


    Private SelectedComPort As String = ""
    Private SerialLogState As Boolean = False

    ' Global alarm status flags and variables
    Private AlarmNum(13) As Integer
    ''' <summary>
    ''' Like AlarmNum, bounds of 13 give 14 entries. The three alarm arrays share these bounds.
    ''' </summary>
    Private AlarmName(13) As String
    Private AlarmState(13) As Boolean

    Private CurrentVersionInfo As New VersionInfo
    Private CurrentUpdateState As UpdateState = UpdateState.NotInUpdateMode

    Private GPSList As New PointPairList
    Private ConnectCount As Integer = 0
    Private CheckCount As Integer = 0

    Private VDLConv As New VDL
    Private VesselList As New VesselCollection


    ' Serial display buffer pause flag and text buffer
    Public SerialPauseState As New PauseState
    Private SerialTextBuffer As New ArrayList

    ' Global parameters for the ADC values
    Private CurrentADCValues As New ADCValues

    ' Global variables for the baud rate control and setup
    Private BaudRates() As String = {"4800", "9600", "19200", "38400", "115200"}
    ''' <summary>
    ''' Entries 0 to 2 are empty, so index 3 gives "4800" and index 7 gives "115200". Each rate sits
    ''' three places later than in BaudRates.
    ''' </summary>
    Private BaudLookUp() As String = {"", "", "", "4800", "9600", "19200", "38400", "115200"}
    Private CurrentBaudSettings As New BaudSettings
    Private AllowBaudDetect As Boolean = True

    ' Global variables for the statistics display
    Private CurrentStatistics As New Statistics

    ' Global variable to flag if we can transmit
    Private TX_TimeoutFlag As Boolean = True
    Private FileReadMode As Boolean = False

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose, not when this runs from the
        ' finalizer with disposing False.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base form is disposed in both cases.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer

#End Region

End Class
