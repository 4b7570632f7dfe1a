Public Enum GNSSType
    GPS
    GLONASS
End Enum
Public Enum PauseState
    Pause
    Play
End Enum
Public Structure GPSGSVData
    Public SVid As String
    Public SVcno As String
End Structure
Public Structure GPSFixData
    Public Fixed As Boolean
    Public UTC As String
    Public Day As String
    Public Latitude As String
    Public Longitude As String
    Public DecimalLong As Double
    Public DecimalLat As Double
    Public SOG As String
    Public COG As String
    Public Mode As String

End Structure
Public Structure Statistics
    Public NumRXA As Integer
    Public NumRXB As Integer
    Public NumTXA As Integer
    Public NumTXB As Integer
End Structure
Public Structure VersionInfo
    Public AISSWVerMaj As Integer
    Public AISSWVariant As Integer
    Public AISSWVerRev As Integer
    Public AISSWVerDev As Integer
    Public FPGAVer As Integer
    Public GPSHWVer As String
    Public GPSSWVer As String
    Public SerNo As String

End Structure
''' <summary>
''' The 0 and 1 values are explicit, so an integer setting maps straight onto a member.
''' </summary>
Public Enum BlueLEDType
    SwitchFunction = 0
    RX_TrafficFunction = 1
End Enum
Public Enum SRMType
    NoSwitch = 0
    SRM = 1
    TxOff = 2
    TXToggle = 3
End Enum
''' <summary>
''' Being a Structure, assigning it copies every field, so edits to a copy do not reach the
''' original.
''' </summary>
Public Structure StaticData
    Public MMSI As String
    Public Name As String
    Public CallSign As String
    Public VendorID As String
    Public VesselType As String
    Public DimensionA As Integer
    Public DimensionB As Integer
    Public DimensionC As Integer
    Public DimensionD As Integer
    Public SRMConfig As SRMType
    Public LEDConfig As BlueLEDType
End Structure
''' <summary>
''' Each check has an OK and a BAD member with implicit sequential values, so reordering changes
''' their numbers.
''' </summary>
Public Enum DiagState
    MMSI_OK
    MMSI_BAD
    GPS_OK
    GPS_BAD
    TX_OK
    TX_BAD
    RX_OK
    RX_BAD
End Enum
Public Structure BaudSettings
    Public RS232Baud As Integer
    Public RS422inBaud As Integer
    Public RS422outBaud As Integer
End Structure
''' <summary>
''' Values are explicit and not contiguous, so they must match the codes exchanged with the unit; an
''' integer not listed still converts, giving an unnamed member.
''' </summary>
Public Enum TxDisableState
    TxEnabled = 0
    WaitFirstTx = 1
    SecSwichDisable = 4
    PriSwitchDisable = 8
    MMSIDisableA = 10
    MMSIDisableB = 11
    AlarmDisable = 20
    AlarmFirst = 21
    TestDisable = 40
    BSModeDisable = 80
End Enum
Public Structure ADCValues
    Public ForwardPwr As Integer
    Public ReversePwr As Integer
    Public RSSIRx1 As Integer
    Public RSSIRx2 As Integer
    Public PSU3V3 As Integer
    Public PSU6V As Integer
    Public PSU12V As Integer
End Structure
''' <summary>
''' Values are explicit and out of order; renumbering a member changes which alarm it stands for.
''' </summary>
Friend Enum AlarmID
    AlarmIDAIS = 0
    AlarmIDTX = 1
    AlarmIDVSWR = 2
    AlarmIDRX1 = 3
    AlarmIDRX2 = 4
    AlarmIDSensor = 26
    AlarmIDSOG = 29
    AlarmIDCOG = 30
    AlarmIDNoiseA = 67
    AlarmIDNoiseB = 68
    AlarmID12V = 57
    AlarmID6V = 58
    AlarmID3V3 = 76
    AlarmIDPA = 69
End Enum

''' <summary>
''' Enumeration of the states for updating the Main AIS SW using Boot SW
''' </summary>
''' <remarks></remarks>
Friend Enum UpdateState
    ''' <summary>
    ''' Not in Update Mode
    ''' </summary>
    ''' <remarks></remarks>
    NotInUpdateMode

    ''' <summary>
    ''' Just Started Update Process
    ''' </summary>
    ''' <remarks></remarks>
    StartUpdate

    ''' <summary>
    ''' Waiting for first power cycle
    ''' </summary>
    ''' <remarks></remarks>
    WaitFirstPowerCycle

    ''' <summary>
    ''' Sending the Start-up password
    ''' </summary>
    ''' <remarks></remarks>
    SendBootPass

    ''' <summary>
    ''' The password has been accepted, so send go into update mode
    ''' </summary>
    ''' <remarks></remarks>
    SendAppCmd

    ''' <summary>
    ''' Have send the Boot password, waiting to see if we get a responce
    ''' </summary>
    ''' <remarks></remarks>
    WaitBootResponse

    ''' <summary>
    ''' Waiting for the erase all responce
    ''' </summary>
    ''' <remarks></remarks>
    WaitEraseResponse

    ''' <summary>
    ''' Sending the *.Hex file to the unit
    ''' </summary>
    ''' <remarks></remarks>
    SendHex

    ''' <summary>
    ''' Checking each HEX line gives the OK
    ''' </summary>
    ''' <remarks></remarks>
    CheckHexResponse

    ''' <summary>
    ''' Waiting for the second power weycle
    ''' </summary>
    ''' <remarks></remarks>
    WaitSecondPowerCycle

    ''' <summary>
    ''' Checking that running in Boot Mode
    ''' </summary>
    ''' <remarks></remarks>
    CheckBootOK

    ''' <summary>
    ''' Update has completed succesfully
    ''' </summary>
    ''' <remarks></remarks>
    UpdateComplete

    ''' <summary>
    ''' Failure code
    ''' </summary>
    ''' <remarks></remarks>
    Failure

End Enum
