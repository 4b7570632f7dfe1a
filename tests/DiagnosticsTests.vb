''' <summary>
''' The diagnostics tab, polled every second while it is shown.
''' </summary>
Public Class DiagnosticsTests

    ''' <summary>
    ''' Samples one pixel inside the indicator's bitmap, so the colour checks read what is actually
    ''' drawn.
    ''' </summary>
    Private Shared Function Colour(ByVal form As proAIS.FormMain, ByVal picture As String) As Drawing.Color
        Return CType(Ctl(Of PictureBox)(form, picture).Image, Drawing.Bitmap).GetPixel(4, 4)
    End Function

    Private Shared ReadOnly Green As Drawing.Color = Drawing.Color.FromArgb(0, 192, 0)
    Private Shared ReadOnly Red As Drawing.Color = Drawing.Color.FromArgb(255, 0, 0)

    <Fact>
    Public Sub PolledReadingsVersionsLedsAndCountersAreShown()
        ' Plays the traffic file and overrides two items of the stub's state, led to 07 and txs to
        ' 0011.
        Using unit As New Unit(IO.Path.Combine(Root, "stubs/traffic.txt"), "led=07", "txs=0011")
            OnUi(Sub()
                     Dim form As proAIS.FormMain = Connect()
                     ' Polling starts on entering the tab once the software version is known.
                     Assert.True(WaitFor(Function() Ctl(Of Label)(form, "LabelMainSWVer").Text = "3.1.9"))
                     SelectTab(form, "DiagnosticsTab")
                     ' Waits until each kind of poll has landed: the status reason, the supply
                     ' voltages, the serial number and the LEDs.
                     Assert.True(WaitFor(Function() Ctl(Of Label)(form, "LabelTxStatusReason").Text <> "" AndAlso Ctl(Of Label)(form, "Label12VPSU").Text <> "?" AndAlso
                                                  Ctl(Of Label)(form, "LabelSerNo").Text <> "?" AndAlso Colour(form, "PicturePowerLED") = Green), "polled")
                     ' The stub's default adc item begins 10,2,60, and those three appear
                     ' unchanged below as forward power, reverse power and RSSI 1; the voltages
                     ' come from its later fields.
                     Assert.Equal("12.01 V", Ctl(Of Label)(form, "Label12VPSU").Text)
                     Assert.Equal("5.99 V", Ctl(Of Label)(form, "Label6VPSU").Text)
                     Assert.Equal("3.30 V", Ctl(Of Label)(form, "Label3V3PSU").Text)
                     Assert.Equal("60", Ctl(Of Label)(form, "LabelRSSIRx1").Text)
                     Assert.Equal("10", Ctl(Of Label)(form, "LabelTXFwdPwr").Text)
                     Assert.Equal("2", Ctl(Of Label)(form, "LabelTxRevPwr").Text)
                     Assert.Equal("Disabled", Ctl(Of Label)(form, "LabelTxStatus").Text)
                     Assert.Equal("No MMSI programmed", Ctl(Of Label)(form, "LabelTxStatusReason").Text)
                     Assert.Equal("3.1.9", Ctl(Of Label)(form, "LabelMainSWVer").Text)
                     Assert.Equal("12", Ctl(Of Label)(form, "LabelFPGAVer").Text)
                     ' The stub's serial SN12345678 is shown without its SN prefix.
                     Assert.Equal("12345678", Ctl(Of Label)(form, "LabelSerNo").Text)
                     ' LED 07: power, TX timeout and error on, SRM off.
                     Assert.Equal(Green, Colour(form, "PicturePowerLED"))
                     Assert.Equal(Drawing.Color.FromArgb(255, 191, 0), Colour(form, "PictureTimeoutLED"))
                     Assert.Equal(Red, Colour(form, "PictureErrorLED"))
                     Assert.Equal(Drawing.Color.FromArgb(128, 128, 128), Colour(form, "PictureSRMLED"))
                     ' Red here goes with the stub's default MMSI of nine zeros, the same state
                     ' that gives the reason shown above.
                     Assert.Equal(Red, Colour(form, "PictureBoxDiagMMSI"))
                     ' The Rx indicator and the alarm list change only as the unit's lines arrive,
                     ' so they are waited for rather than read once.
                     Assert.True(WaitFor(Function() Colour(form, "PictureBoxDiagRx") = Green), "rx")
                     Assert.True(WaitFor(Function() Ctl(Of ListBox)(form, "ListBoxAlarms").Items.Count = 1), "alarm")

                     Using answers As New DialogAnswerer(DialogResult.OK)
                         ' The version button raises one message box. The stub answers UBV with a
                         ' GPTXT line carrying ROM CORE 1.00, and the label shows that 1.00.
                         Click(form, "ButtonGPSGetVer")
                         Assert.Single(answers.Seen)
                     End Using
                     Assert.True(WaitFor(Function() Ctl(Of Label)(form, "LabelGPSVer").Text = "1.00"), "gps version")

                     Dim rxA As Label = Ctl(Of Label)(form, "LabelNumRXA")
                     Assert.True(WaitFor(Function() CInt(rxA.Text) > 0), "counter")
                     ' Reset is checked at once, without waiting, so the counter must drop to 0
                     ' within the click itself.
                     Click(form, "ButtonRstStats")
                     Assert.Equal("0", rxA.Text)
                     form.Close()
                 End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub FirmwareBeforeRevisionTwoIsNotPolled()
        ' swf=3.1.1 replaces the default 3.1.9.
        Using unit As New Unit("swf=3.1.1")
            OnUi(Sub()
                     Dim form As proAIS.FormMain = Connect()
                     Assert.True(WaitFor(Function() Ctl(Of Label)(form, "LabelMainSWVer").Text = "3.1.1"))
                     SelectTab(form, "DiagnosticsTab")
                     ' Pumping gives any polling time to run. Even so, no LED query reaches the
                     ' unit, the internal readings group stays disabled and the 12 V label keeps
                     ' its ?.
                     Pump(2.5)
                     Assert.False(unit.Got("$DUAIQ,LED"))
                     Assert.False(Ctl(Of GroupBox)(form, "GroupBoxInternal").Enabled)
                     Assert.Equal("?", Ctl(Of Label)(form, "Label12VPSU").Text)
                     form.Close()
                 End Sub)
        End Using
    End Sub

End Class
