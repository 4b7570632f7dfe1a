''' <summary>
''' The GPS tab, its chart for GPS or GLONASS, and the loss of the fix.
''' </summary>
Public Class GpsTests

    ''' <summary>
    ''' Fetched again on every call rather than kept, so each check reads whatever list the form
    ''' holds at that moment, including inside the polling conditions below.
    ''' </summary>
    Private Shared Function Points(ByVal form As proAIS.FormMain) As ZedGraph.PointPairList
        Return CType(GetMember(form, "GPSList"), ZedGraph.PointPairList)
    End Function

    <Fact>
    Public Sub FixAndSatellitesAreShownForGpsOrGlonass()
        Using unit As New Unit(IO.Path.Combine(Root, "stubs/traffic.txt"))
            OnUi(Sub()
                     Dim form As proAIS.FormMain = Connect()
                     SelectTab(form, "GPSTab")
                     ' Entering the GPS tab must make the form send the unit a GPSDATA request;
                     ' the one sent on entering carries 1 in its last field, the one sent on
                     ' leaving carries 0.
                     Assert.True(WaitFor(Function() unit.Got("$PSRT,GPSDATA,,,1*60")))
                     Assert.True(Ctl(Of Label)(form, "LabelSVInViewData").Visible)
                     ' The label and the chart are both filled from received traffic, so the test
                     ' polls until both hold before it reads the other labels once.
                     Assert.True(WaitFor(Function() Ctl(Of Label)(form, "LabelSVInViewData").Text = "10" AndAlso Points(form)(0).Z = 1))
                     Assert.Equal("GPS locked", Ctl(Of Label)(form, "LabelGPSFix").Text)
                     Assert.Equal("12:35:19", Ctl(Of Label)(form, "LabelGPSUTC").Text)
                     Assert.Equal("5", Ctl(Of Label)(form, "LabelSVInUseData").Text)
                     ' GPS: satellite 5 in use (Z 1), 49 an SBAS satellite (Z 0.5), 24 only in view.
                     Dim gps As ZedGraph.PointPairList = Points(form)
                     Assert.Equal({5.0, 7, 13, 20, 49, 24}, gps.Take(6).Select(Function(p) p.X))
                     Assert.Equal({1.0, 0.5, 0}, {gps(0).Z, gps(4).Z, gps(5).Z})

                     ' The chart title changes as soon as the button is checked, but the points
                     ' change only after new traffic is handled, so the point checks are polled.
                     Ctl(Of RadioButton)(form, "RadioButtonShowGLONASS").Checked = True
                     Assert.Equal("GLONASS Satellite Signal Levels", Ctl(Of ZedGraph.ZedGraphControl)(form, "ZedGraphControlGPS").GraphPane.Title.Text)
                     Assert.True(WaitFor(Function() Points(form)(1).Z = 0 AndAlso Points(form)(0).Z = 1))
                     Dim glonass As ZedGraph.PointPairList = Points(form)
                     ' In this traffic, GLONASS satellites appear from number 65 up and alternate
                     ' between in use (Z 1) and only in view (Z 0).
                     Assert.Equal({65.0, 66, 72, 73, 80, 81}, glonass.Take(6).Select(Function(p) p.X))
                     Assert.Equal({32.0, 27, 36, 22, 30, 19}, glonass.Take(6).Select(Function(p) p.Y))
                     Assert.Equal({1.0, 0, 1, 0, 1, 0}, glonass.Take(6).Select(Function(p) p.Z))

                     Ctl(Of RadioButton)(form, "RadioButtonShowGPS").Checked = True
                     ' No wait is needed here: the GPS list is back at once, with satellite 5
                     ' first again.
                     Assert.Equal(5.0, Points(form)(0).X)

                     ' Ten seconds without a fix: the lock timer clears the labels.
                     CallPrivate(form, "TimerGPSLock_Elapsed", Nothing, Nothing)
                     ' The lock handler was invoked directly with Nothing for sender and
                     ' arguments, so these checks need no ten-second wait. The latitude and the
                     ' status-bar time then fall back to their placeholders.
                     Assert.Equal("No fix", Ctl(Of Label)(form, "LabelGPSLat").Text)
                     Assert.Equal("...", Ctl(Of ToolStripStatusLabel)(form, "ToolStripStatusLabelTimeDate").Text)

                     SelectTab(form, "StaticTab")
                     ' Moving from the GPS tab to the static tab must send the same request with 0
                     ' in place of 1.
                     Assert.True(WaitFor(Function() unit.Got("$PSRT,GPSDATA,,,0*61")))
                     form.Close()
                 End Sub)
        End Using
    End Sub

End Class
