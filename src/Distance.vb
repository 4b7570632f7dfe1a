''' <summary>
''' Computes the great-circle distance in nautical miles and the initial bearing in degrees between
''' two positions given in decimal degrees, and also converts between km and NM. Both calculations
''' take an sPointPair by value, so converting its fields to radians inside does not change the
''' caller's copy.
''' </summary>
Public Class Distance

    Public Structure sPointPair
        Dim MyLat As Double
        Dim MyLong As Double
        Dim OtherLat As Double
        Dim OtherLong As Double
    End Structure

    Private ReadOnly Property RadiusOfEarth() As Double
        Get
            ' Earth's radius in nautical miles, which is why CalcDistance returns NM.
            Return 3443.9 'NM 
        End Get
    End Property

    Function ConvertDecToRad(ByVal DecDegrees As Double) As Double
        Return DecDegrees * (System.Math.PI / 180.0)
    End Function

    Function ConvertNmtoKm(ByVal Nm As Double) As Double
        Return Nm * 1.852
    End Function

    Function ConvertKmtoNm(ByVal Km As Double) As Double
        Return Km * 0.53996
    End Function

    Function CalcDistance(ByVal PointPair As sPointPair) As Double

        Dim x As Double
        Dim rTemp As Double

        PointPair.MyLat = ConvertDecToRad(PointPair.MyLat)
        PointPair.MyLong = ConvertDecToRad(PointPair.MyLong)
        PointPair.OtherLat = ConvertDecToRad(PointPair.OtherLat)
        PointPair.OtherLong = ConvertDecToRad(PointPair.OtherLong)

        ' These three terms sum to the dot product of the two positions as unit vectors, which is
        ' the cosine of the central angle between them (the spherical law of cosines).
        x = Math.Cos(PointPair.MyLat) * Math.Cos(PointPair.MyLong) * Math.Cos(PointPair.OtherLat) * Math.Cos(PointPair.OtherLong)
        rTemp = x
        x = Math.Cos(PointPair.MyLat) * Math.Sin(PointPair.MyLong) * Math.Cos(PointPair.OtherLat) * Math.Sin(PointPair.OtherLong)
        rTemp += x
        x = Math.Sin(PointPair.MyLat) * Math.Sin(PointPair.OtherLat)
        rTemp += x
        ' A 1 degree arc (0.01745 rad) times 3443.9 gives about 60.1 NM. Rounding can lift the
        ' sum of equal positions just above 1, where Acos gives NaN, so it is held at 1.
        rTemp = Math.Acos(Math.Min(rTemp, 1.0)) * RadiusOfEarth
        Return rTemp

    End Function

    Function CalcBearing(ByVal PointPair As sPointPair) As Double

        Dim rTemp As Double = 0.0
        Dim rTemp1 As Double
        Dim rTemp2 As Double
        Dim rDiffLong As Double

        PointPair.MyLat = ConvertDecToRad(PointPair.MyLat)
        PointPair.OtherLat = ConvertDecToRad(PointPair.OtherLat)
        ' Bearing depends only on the longitude difference, so that difference alone is converted
        ' to radians.
        rDiffLong = ConvertDecToRad(PointPair.OtherLong - PointPair.MyLong)
        rTemp1 = Math.Sin(rDiffLong) * Math.Cos(PointPair.OtherLat)
        rTemp2 = Math.Cos(PointPair.MyLat) * Math.Sin(PointPair.OtherLat) - _
                 Math.Sin(PointPair.MyLat) * Math.Cos(PointPair.OtherLat) * Math.Cos(rDiffLong)
        ' After conversion, Atan2 gives -180 to 180 degrees. Adding 360 and taking Mod maps this
        ' to 0 to 360, so -90 becomes 270 (due west).
        rTemp = Math.Atan2(rTemp1, rTemp2)
        rTemp *= 180.0 / Math.PI
        rTemp = (rTemp + 360.0) Mod 360.0
        Return rTemp

    End Function

End Class
