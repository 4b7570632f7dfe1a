''' <summary>
''' A saved log played through the same parsers, one line per tick.
''' </summary>
Public Class PlaybackTests

    <Fact>
    Public Sub LogFilePlaysIntoTheTabsAndClosesAtItsEnd()
        ' Three rounds of the traffic, so that the 5 s vessel list refresh comes during playback.
        Dim log As String = IO.Path.GetTempFileName()
        Dim traffic() As String = IO.File.ReadAllLines(IO.Path.Combine(Root, "stubs/traffic.txt"))
        IO.File.WriteAllLines(log, traffic.Concat(traffic).Concat(traffic))
        OnUi(Sub()
                 Dim form As proAIS.FormMain = StartForm()
                 SelectTab(form, "SerialTab")
                 ' The file dialog is answered with OK, so the menu item opens the temporary log
                 ' with no user input.
                 PlayLog(form, log)
                 Assert.True(Ctl(Of Label)(form, "LabelPlayBackMode").Visible)
                 ' In playback the disconnect button closes the file instead, and sending is
                 ' turned off.
                 Assert.Equal("Close file", Ctl(Of Button)(form, "ButtonDisconnect").Text)
                 Assert.False(Ctl(Of Button)(form, "ButtonSerialSend").Enabled)

                 Dim vessels As ListView = Ctl(Of ListView)(form, "ListViewDblBufferOther")
                 ' Five vessels are expected; the wait uses the default 15 seconds, enough for the
                 ' list's periodic refresh to come while lines are still being played.
                 Assert.True(WaitFor(Function() vessels.Items.Count = 5))
                 Assert.Equal("File input", Ctl(Of ToolStripStatusLabel)(form, "ToolStripStatusLabelBaud").Text)
                 ' Lines shown from the log start with four spaces, which the check includes.
                 Assert.Contains("    !AIVDO,1,1,,A,", Ctl(Of TextBox)(form, "TextBoxConsole").Text)
                 Assert.Equal("GPS locked", Ctl(Of Label)(form, "LabelGPSFix").Text)
                 Assert.Equal("52°12.345N", Ctl(Of Label)(form, "LabelGPSLat").Text)
                 Assert.Equal("004°30.123E", Ctl(Of Label)(form, "LabelGPSLong").Text)
                 Assert.Equal("5.2kn", Ctl(Of Label)(form, "LabelGPSSOG").Text)
                 Assert.Equal("87.5°", Ctl(Of Label)(form, "LabelGPSCOG").Text)
                 Assert.Equal("Differential", Ctl(Of Label)(form, "LabelGPSModeData").Text)
                 Assert.Equal("15/12/26  12:35:19 UTC", Ctl(Of ToolStripStatusLabel)(form, "ToolStripStatusLabelTimeDate").Text)
                 Assert.Contains("Position sensor fault", Ctl(Of ListBox)(form, "ListBoxAlarms").Items.Cast(Of String)())

                 ' Find with False matches only the item's Name key, so rows are keyed by MMSI.
                 ' Single proves each vessel has one row even though the traffic was played three
                 ' times.
                 Dim named As ListViewItem = vessels.Items.Find("244123456", False).Single()
                 Assert.Equal("NORTH STAR", named.SubItems(1).Text)
                 Assert.Equal("PD1234", named.SubItems(2).Text)
                 Dim classB As ListViewItem = vessels.Items.Find("235000002", False).Single()
                 Assert.Equal("BLUE DOLPHIN", classB.SubItems(1).Text)
                 ' Subitem 9 holds the class or station kind ("B" here, "Base" for the base
                 ' station below); subitem 10 holds another text field of the class B vessel.
                 Assert.Equal("ACME", classB.SubItems(10).Text)
                 Assert.Equal("B", classB.SubItems(9).Text)
                 Assert.Equal("Base", vessels.Items.Find("002442000", False).Single().SubItems(9).Text)
                 Assert.Equal("BUOY 7", vessels.Items.Find("992446000", False).Single().SubItems(1).Text)
                 ' Distance in nautical miles and bearing from our own fix at 52°12.3456N 4°30.1234E.
                 Assert.Equal("6.36", named.SubItems(7).Text)
                 ' Bearing is shown as whole degrees, while distance keeps two decimals.
                 Assert.Equal("181", named.SubItems(8).Text)

                 Dim messages As ListView = Ctl(Of ListView)(form, "ListViewDblBufferMsg")
                 ' The first three message rows come in this order, with the kind in subitem 2 and
                 ' the text in subitem 3.
                 Assert.Equal(New String() {"Broadcast Data", "Addressed SRM", "Broadcast SRM"}, messages.Items.Cast(Of ListViewItem)().Take(3).Select(Function(i) i.SubItems(2).Text).ToArray())
                 Assert.Equal("HELLO WORLD", messages.Items(0).SubItems(3).Text)
                 Assert.Equal("SAFETY TEST", messages.Items(2).SubItems(3).Text)

                 ' Playback ends by itself when the file runs out, within ten seconds. The button
                 ' text returns to Disconnect and the menu item to open a log is enabled again.
                 Assert.True(WaitFor(Function() Not Ctl(Of Label)(form, "LabelPlayBackMode").Visible, 10))
                 Assert.Equal("Disconnect", Ctl(Of Button)(form, "ButtonDisconnect").Text)
                 Assert.True(Ctl(Of ToolStripMenuItem)(form, "OpenLogFileToolStripMenuItem").Enabled)
                 form.Close()
             End Sub)
    End Sub

End Class
