''' <summary>
''' The beep option kept in the user settings, Help > About, File > Exit.
''' </summary>
Public Class OptionsTests

    ''' <summary>
    ''' My.MySettings is reached through FormMain's assembly by reflection. Reload rereads the
    ''' stored values instead of the copy held in memory, so the result shows what the menu click
    ''' actually saved.
    ''' </summary>
    Private Shared Function SavedBeep() As Boolean
        Dim settings As Object = GetType(proAIS.FormMain).Assembly.GetType("proAIS.My.MySettings").GetProperty("Default").GetValue(Nothing, Nothing)
        CallPrivate(settings, "Reload")
        Return CBool(GetMember(settings, "BeepOnTxEnabled"))
    End Function

    <Fact>
    Public Sub BeepOptionIsKeptInTheUserSettings()
        OnUi(Sub()
                 Dim form As proAIS.FormMain = StartForm()
                 Dim beep As ToolStripMenuItem = Ctl(Of ToolStripMenuItem)(form, "BeepOnAISTransmissionToolStripMenuItem")
                 ' The setting outlives the test run, so its starting state is recorded first. The
                 ' test toggles it twice and leaves it as it found it.
                 Dim before As Boolean = beep.Checked
                 beep.PerformClick()
                 Assert.Equal(Not before, SavedBeep())
                 form.Close()
                 ' A freshly made form must take its check mark from the saved setting, which
                 ' proves the value survived the first form's closing.
                 form = StartForm()
                 Assert.Equal(Not before, Ctl(Of ToolStripMenuItem)(form, "BeepOnAISTransmissionToolStripMenuItem").Checked)
                 Ctl(Of ToolStripMenuItem)(form, "BeepOnAISTransmissionToolStripMenuItem").PerformClick()
                 Assert.Equal(before, SavedBeep())
                 form.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub AboutShowsTheSplashAndExitClosesPortAndLog()
        ' A random name in the temp folder keeps repeated runs from reading an older log.
        Dim log As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".txt")
        Using unit As New Unit(IO.Path.Combine(Root, "stubs/traffic.txt"))
            OnUi(Sub()
                     Dim form As proAIS.FormMain = Connect()
                     Ctl(Of ToolStripMenuItem)(form, "AboutToolStripMenuItem").PerformClick()
                     ' About hands back no reference, so the splash is found by name among the
                     ' open forms. Single fails the test if none or more than one is open.
                     Dim splash As Form = Application.OpenForms.Cast(Of Form)().Single(Function(f) f.Name = "SplashScreen1")
                     Assert.True(splash.Visible)
                     splash.Close()

                     Ctl(Of SaveFileDialog)(form, "SaveFileDialogSerial").FileName = log
                     ' OK accepts the file name set just before in the save dialog, and logging
                     ' starts.
                     Using New DialogAnswerer(DialogResult.OK)
                         Click(form, "ButtonStartLogSerial")
                     End Using
                     ' Gives received lines time to be written to the log before Exit. The final
                     ' check needs some content beyond the start marker.
                     Pump(1.5)
                     Dim port As IO.Ports.SerialPort = Ctl(Of IO.Ports.SerialPort)(form, "SerialPort1")
                     ' The port is taken before Exit because the form is disposed by it. Exit must
                     ' both dispose the form and close the port.
                     Ctl(Of ToolStripMenuItem)(form, "ExitToolStripMenuItem").PerformClick()
                     Assert.True(form.IsDisposed)
                     Assert.False(port.IsOpen)
                 End Sub)
        End Using
        ' Lines received before Exit reach the file.
        Assert.Contains("*", IO.File.ReadAllText(log).Replace("proAIS Log started", ""))
    End Sub

    <Fact>
    Public Sub ExitClosesWhileTheEmptyMMSIBoxHoldsTheFocus()
        OnUi(Sub()
                 Dim form As proAIS.FormMain = StartForm()
                 ' Mono leaves the focus here at start; set it so where the test process does not.
                 form.ActiveControl = Ctl(Of MaskedTextBox)(form, "MaskedTextBoxMMSI")
                 ' With the empty MMSI box holding the focus, Exit must still dispose the form;
                 ' the assertion fails if the box's validation keeps it open.
                 Ctl(Of ToolStripMenuItem)(form, "ExitToolStripMenuItem").PerformClick()
                 Assert.True(form.IsDisposed)
             End Sub)
    End Sub

End Class
