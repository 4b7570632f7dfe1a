''' <summary>
''' The serial tab. Received lines shown, pause and resume, typed lines sent, logging.
''' </summary>
Public Class SerialTests

    <Fact>
    Public Sub LinesAreShownHeldWhilePausedSentAndLogged()
        Dim log As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".txt")
        Using unit As New Unit(IO.Path.Combine(Root, "stubs/traffic.txt"))
            OnUi(Sub()
                     Dim form As proAIS.FormMain = Connect()
                     SelectTab(form, "SerialTab")
                     Dim console As TextBox = Ctl(Of TextBox)(form, "TextBoxConsole")

                     Ctl(Of SaveFileDialog)(form, "SaveFileDialogSerial").FileName = log
                     Using New DialogAnswerer(DialogResult.OK)
                         Click(form, "ButtonStartLogSerial")
                     End Using
                     ' The line is typed without a checksum; with the box checked the form must
                     ' append one before sending, which is what the unit is asserted to have
                     ' received.
                     Ctl(Of TextBox)(form, "TextBoxSerialEntry").Text = "$DUAIQ,010"
                     Ctl(Of CheckBox)(form, "CheckBoxAddChkSum").Checked = True
                     Click(form, "ButtonSerialSend")
                     Assert.True(WaitFor(Function() console.Text.Contains("$PSRT,010,,,000000000*")))
                     Assert.True(unit.Got("$DUAIQ,010*55"))
                     ' A CR left by ReadLine would stop Mono's TextBox from drawing.
                     Assert.DoesNotContain(vbCr & vbCr, console.Text)
                     ' Waiting for a broadcast line shows traffic is flowing, so the pause check
                     ' below is meaningful.
                     Assert.True(WaitFor(Function() console.Text.Contains("    !AIVDO,1,1,,A,")))

                     Click(form, "ButtonPause")
                     Dim paused As String = console.Text
                     Pump(1)
                     ' During the one-second pump no new text may appear while paused.
                     Assert.Equal(paused, console.Text)
                     Click(form, "ButtonPause")
                     ' No pumping happens between resume and this check, so lines received while
                     ' paused must be held and added on resume rather than dropped.
                     Assert.True(console.Text.Length > paused.Length)
                     ' Logging is stopped before the form closes so the stop marker is written;
                     ' the file is read only after the unit is disposed.
                     Click(form, "ButtonStopLogSerial")
                     form.Close()
                 End Sub)
        End Using
        Dim logged As String = IO.File.ReadAllText(log)
        Assert.Contains("proAIS Log started", logged)
        Assert.Contains("$PSRT,010,,,000000000*", logged)
        Assert.Contains("proAIS Log stopped", logged)
    End Sub

End Class
