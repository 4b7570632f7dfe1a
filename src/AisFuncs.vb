Option Strict On

Public Class Vessel
    Private MMSIValue As String
    Private NameValue As String
    Private CallSignValue As String
    Private VendorIDValue As String
    Private DistanceValue As Double
    Private BearingValue As Double
    Private COGValue As Double
    Private SOGValue As Double
    Private LatValue As String
    Private LonValue As String
    Private LatDegreesValue As String
    Private LonDegreesValue As String
    Private AgeValue As Integer = 0
    Private AISClassValue As String
    Private DisplayValue As Boolean = True

    Property MMSI() As String
        Get
            MMSI = MMSIValue

        End Get
        Set(ByVal Value As String)
            MMSIValue = Value

        End Set
    End Property
    Property Name() As String
        Get
            Name = NameValue

        End Get
        Set(ByVal Value As String)
            NameValue = Value

        End Set
    End Property
    Property CallSign() As String
        Get
            CallSign = CallSignValue

        End Get
        Set(ByVal Value As String)
            CallSignValue = Value

        End Set
    End Property
    Property VendorID() As String
        Get
            VendorID = VendorIDValue

        End Get
        Set(ByVal Value As String)
            VendorIDValue = Value

        End Set
    End Property
    ReadOnly Property Distance() As Double
        Get
            Distance = DistanceValue

        End Get

    End Property
    ReadOnly Property Bearing() As Double
        Get
            Bearing = BearingValue

        End Get

    End Property
    Property COG() As Double
        Get
            ' Stored values of 360 or more read back as 0; the raw value is kept in COGValue.
            If COGValue < 360 Then
                COG = COGValue
            Else
                COG = 0

            End If

        End Get
        Set(ByVal Value As Double)
            COGValue = Value

        End Set
    End Property
    Property SOG() As Double
        Get
            ' Stored values of 102.3 or more read back as 0.
            If SOGValue < 102.3 Then
                SOG = SOGValue
            Else
                SOG = 0
            End If

        End Get
        Set(ByVal Value As Double)
            SOGValue = Value

        End Set
    End Property
    Property Lat() As String
        Get
            ' A stored latitude of 91 or more reads back as "Not available"; non-numeric text
            ' makes CDbl throw.
            If CDbl(LatValue) < 91 Then
                Lat = LatValue
            Else
                Lat = "Not available"
            End If


        End Get
        Set(ByVal Value As String)
            LatValue = Value
            ' LatDegrees is only refreshed here, so the value must be numeric text or CDbl throws
            ' in DecDegreesToDegrees.
            LatDegreesValue = DecDegreesToDegrees(LatValue, "Lat")

        End Set
    End Property
    Property Lon() As String
        Get
            If CDbl(LonValue) < 181 Then
                Lon = LonValue
            Else
                Lon = "Not available"
            End If

        End Get
        Set(ByVal Value As String)
            LonValue = Value
            LonDegreesValue = DecDegreesToDegrees(LonValue, "Lon")

        End Set

    End Property
    ReadOnly Property LatDegrees() As String
        Get
            LatDegrees = LatDegreesValue

        End Get

    End Property
    ReadOnly Property LonDegrees() As String
        Get
            LonDegrees = LonDegreesValue

        End Get

    End Property
    Property Age() As Integer
        Get
            Age = AgeValue

        End Get
        Set(ByVal Value As Integer)
            AgeValue = Value

        End Set
    End Property
    Property AISClass() As String
        Get
            AISClass = AISClassValue

        End Get
        Set(ByVal Value As String)
            AISClassValue = Value

        End Set
    End Property
    Property Display() As Boolean
        Get
            Display = DisplayValue

        End Get
        Set(ByVal Value As Boolean)
            DisplayValue = Value

        End Set
    End Property

    Public Sub New()

    End Sub
    ''' <summary>
    ''' Assigns through the property setters so the degree strings are built; unparsable Lat or Lon
    ''' throws here.
    ''' </summary>
    Public Sub New(ByVal MMSI As String, ByVal COG As Double, ByVal SOG As Double, ByVal Lat As String, ByVal Lon As String)
        Me.MMSI = MMSI
        Me.COG = COG
        Me.SOG = SOG
        Me.Lat = Lat
        Me.Lon = Lon

    End Sub

    Public Overrides Function ToString() As String
        ToString = MMSI
    End Function
    Public Function IsEmpty() As Boolean
        ' VB string comparison treats Nothing as "", so a Vessel made with New() counts as empty.
        If MMSI = "" Then
            IsEmpty = True

        Else
            IsEmpty = False

        End If

    End Function
    Public Sub CalcMyDistance(ByVal fixLat As Double, ByVal fixLong As Double)
        'Calculate the distance of the vessel from us (ie own ship)
        Dim clsDistance As New Distance
        Dim myPoints As New Distance.sPointPair


        'First check to see lat & Long are available
        If Lat = "Not available" Or Lon = "Not available" Then
            DistanceValue = 0
            Exit Sub

        End If

        myPoints.MyLat = fixLat
        myPoints.MyLong = fixLong
        myPoints.OtherLat = CDbl(Lat)
        myPoints.OtherLong = CDbl(Lon)

        DistanceValue = System.Math.Round(clsDistance.CalcDistance(myPoints), 2)


    End Sub
    Public Sub CalcBearingToMe(ByVal fixLat As Double, ByVal fixLong As Double)
        'Calculate Bearing of vessel from us (own ship)
        Dim clsDistance As New Distance
        Dim myPoints As New Distance.sPointPair

        'First check to see lat & Long are available
        If Lat = "Not available" Or Lon = "Not available" Then
            BearingValue = 0
            Exit Sub

        End If

        myPoints.MyLat = fixLat
        myPoints.MyLong = fixLong
        myPoints.OtherLat = CDbl(Lat)
        myPoints.OtherLong = CDbl(Lon)

        ' Bearing is rounded to whole degrees.
        BearingValue = System.Math.Round(clsDistance.CalcBearing(myPoints), 0)

    End Sub
    ''' <summary>
    ''' Splits decimal degrees into whole degrees and minutes, e.g. -12.5 gives -12 and 30, shown as
    ''' "-12°30"; minutes are rounded to 4 places.
    ''' </summary>
    Private Function DecDegreesToDegrees(ByVal DecDegrees As String, ByVal CoordType As String) As String
        Dim Degs As Double = CDbl(DecDegrees)
        Dim iDegs As Integer = 0
        Dim dMins As Double = 0
        Dim sDegs As String = ""
        'Split our incoming number into whole degs & mins
        iDegs = CInt(System.Math.Truncate(Degs))
        'Convert the fractional part to minutes  & return as a string
        dMins = (Degs - iDegs) * 60
        ' Truncation is toward zero, so a negative coordinate leaves a negative fraction; the sign
        ' stays on the degrees and the minutes are made positive. Between -1 and 0 the whole
        ' degrees are 0, so the sign is written before them, as "-0°30".
        If System.Math.Sign(dMins) = -1 Then dMins *= -1
        sDegs = CStr(iDegs) & "°" & CStr(System.Math.Round(dMins, 4))
        If Degs < 0 And iDegs = 0 Then sDegs = "-" & sDegs
        'Check for not available
        If CoordType = "Lat" And (iDegs = -91 Or iDegs = 91) Then
            sDegs = "Not available"
        ElseIf CoordType = "Lon" And (iDegs = -181 Or iDegs = 181) Then
            sDegs = "Not available"
        End If

        Return sDegs

    End Function

End Class
''' <summary>
''' Keeps the list and the MMSI hashtable in step; every change must update both.
''' </summary>
Public Class VesselCollection
    Inherits System.Collections.CollectionBase
    Private _MMSIHashtable As New Hashtable

    Public Sub New()
        'Initialise this  class. Will be called every time the class is created
    End Sub
    Default Overloads Property Item(ByVal index As Integer) As Vessel
        'Read the vessel for that index
        Get
            Return CType(List(index), Vessel)

        End Get
        Set(ByVal Value As Vessel)
            ' The replaced vessel's key goes first. The key is removed before the add so an MMSI
            ' already in the table is replaced instead of throwing.
            MMSIHashTable.Remove(CType(List(index), Vessel).MMSI)
            List(index) = Value
            'Update the Hashtable
            MMSIHashTable.Remove(Value.MMSI)
            MMSIHashTable.Add(Value.MMSI, Value)

        End Set
    End Property
    ''' <summary>
    ''' Never returns Nothing: an unknown or Nothing MMSI gives a new blank Vessel, which callers
    ''' test with IsEmpty.
    ''' </summary>
    Default ReadOnly Overloads Property Item(ByVal MMSI As String) As Vessel
        Get
            Dim searchVessel As New Vessel
            If Not (MMSI Is Nothing) Then
                If Not (MMSIHashTable.Item(MMSI) Is Nothing) Then searchVessel = CType(MMSIHashTable.Item(MMSI), Vessel)

            End If
            Return searchVessel

        End Get

    End Property
    ReadOnly Property MMSIHashTable() As Hashtable
        Get
            MMSIHashTable = _MMSIHashtable

        End Get
    End Property
    Public Overloads Sub Clear()
        'Delete all the Vessels
        MyBase.Clear()
        MMSIHashTable.Clear()

    End Sub
    ''' <summary>
    ''' MMSI must be unique and not Nothing, or Hashtable.Add throws after the list already holds
    ''' the vessel.
    ''' </summary>
    Public Sub Add(ByVal newVessel As Vessel)
        'Add the Vessel Object to Vessel collection
        List.Add(newVessel)
        'Update the Hashtable
        MMSIHashTable.Add(newVessel.MMSI, newVessel)

    End Sub
    Public Sub Remove(ByVal remVessel As Vessel)
        'Remove a single Vessel
        List.Remove(remVessel)
        ' Update the Hash table
        MMSIHashTable.Remove(remVessel.MMSI)

    End Sub
    ''' <summary>
    ''' Goes through Remove so the hashtable entry is dropped as well.
    ''' </summary>
    Public Overloads Sub RemoveAt(ByVal index As Integer)
        'Remove the Object at the given Index
        Remove(Me(index))

    End Sub
    Public Function GetIndex(ByVal MMSI As String) As Integer
        'Retrieve the index to the given Object using the MMSI as a key

        Dim searchVessel As Vessel = CType(MMSIHashTable.Item(MMSI), Vessel)
        ' Vessel does not override Equals, so this matches by reference; an unknown MMSI gives -1,
        ' and a Nothing MMSI throws in the hashtable lookup.
        Return List.IndexOf(searchVessel)

    End Function

End Class
