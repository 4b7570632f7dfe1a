''' <summary>
''' Connecting to the unit and disconnecting from it.
''' </summary>
Public Class ConnectionTests

    <Fact>
    Public Sub ConnectReadsTheUnitAndEnablesTheTabs()
        Using unit As New Unit()
            OnUi(Sub()
                     Dim form As proAIS.FormMain = Connect()
                     ' After Connect the tabs are enabled, the progress bar is hidden, the status
                     ' bar shows the baud rate and the title shows the port.
                     Assert.True(Ctl(Of TabControl)(form, "TabControl").Enabled, "tabs")
                     Assert.False(Ctl(Of ToolStripProgressBar)(form, "ToolStripProgressBarConnection").Visible)
                     Assert.Equal("38400 Baud", Ctl(Of ToolStripStatusLabel)(form, "ToolStripStatusLabelBaud").Text)
                     Assert.Equal("proAIS - " & Port, form.Text)
                     ' 3.1.9 is the stub's default firmware version, carried in its SWF reply, so
                     ' the label changes only after that reply arrives.
                     Assert.True(WaitFor(Function() Ctl(Of Label)(form, "LabelMainSWVer").Text = "3.1.9"), "version")
                     SelectTab(form, "CommandsTab")
                     Assert.True(Ctl(Of GroupBox)(form, "GroupBoxSBAS").Visible, "SBAS")
                     ' Connecting also asks the unit for the SER item.
                     Assert.True(unit.Got("$DUAIQ,SER*20"))
                     form.Close()
                 End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub DisconnectClosesThePortStopsTheLogAndClearsTheTabs()
        ' A new file in the temp folder, named by a GUID so that separate runs do not share a log.
        Dim log As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".txt")
        Using unit As New Unit()
            OnUi(Sub()
                     Dim form As proAIS.FormMain = Connect()
                     ' The stub's default MMSI appearing shows that the connect reads are done
                     ' before logging starts; after Disconnect the same box must be empty again.
                     Assert.True(WaitFor(Function() Ctl(Of MaskedTextBox)(form, "MaskedTextBoxMMSI").Text = "000000000"))
                     Ctl(Of SaveFileDialog)(form, "SaveFileDialogSerial").FileName = log
                     ' The OK answer accepts the save dialog, whose file name was set just above.
                     Using New DialogAnswerer(DialogResult.OK)
                         Click(form, "ButtonStartLogSerial")
                     End Using
                     Assert.True(Ctl(Of Button)(form, "ButtonStopLogSerial").Enabled)
                     Click(form, "ButtonDisconnect")
                     Assert.False(Ctl(Of IO.Ports.SerialPort)(form, "SerialPort1").IsOpen)
                     Assert.False(Ctl(Of TabControl)(form, "TabControl").Enabled)
                     Assert.Equal("Disconnected", Ctl(Of ToolStripStatusLabel)(form, "ConnectionStatusLabel").Text)
                     Assert.Equal("", Ctl(Of MaskedTextBox)(form, "MaskedTextBoxMMSI").Text)
                     Assert.Equal("?", Ctl(Of Label)(form, "LabelMainSWVer").Text)
                     Assert.True(Ctl(Of Button)(form, "ButtonConnect").Enabled)
                     Assert.False(Ctl(Of Button)(form, "ButtonStopLogSerial").Enabled)
                     form.Close()
                 End Sub)
        End Using
        ' The log is read only after the form has closed, and it must contain the stop line
        ' written when Disconnect ended logging.
        Assert.Contains("proAIS Log stopped", IO.File.ReadAllText(log))
    End Sub

    <Fact>
    Public Sub AUnitThatDoesNotAnswerIsGivenUpAfterTenTries()
        ' With power=off the stub prints each line but returns before replying, so every connect
        ' attempt goes unanswered.
        Using unit As New Unit("power=off")
            OnUi(Sub()
                     Dim form As proAIS.FormMain = StartForm()
                     PressConnect(form)
                     Assert.Equal("Connecting", Ctl(Of ToolStripStatusLabel)(form, "ConnectionStatusLabel").Text)
                     Using answers As New DialogAnswerer(DialogResult.OK)
                         ' The give-up message appears only after the connect retries, hence the
                         ' long wait; the answerer is set up after Connect was pressed and still
                         ' catches it.
                         Assert.True(WaitFor(Function() answers.Seen.Count > 0, 15))
                         Assert.Equal("No unit detected on " & Port & ". Please check the connections.", answers.Seen(0))
                     End Using
                     Assert.Equal("Disconnected", Ctl(Of ToolStripStatusLabel)(form, "ConnectionStatusLabel").Text)
                     ' Exactly ten SSD queries reach the unit before the form gives up.
                     Assert.Equal(10, unit.Received.Where(Function(l) l = "$DUAIQ,SSD*20").Count())
                     form.Close()
                 End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub APortThatDoesNotOpenIsReported()
        ' The unit is not in a Using block because it is disposed by hand once its port is
        ' selected, so the port is offered but can no longer be opened.
        Dim unit As New Unit()
        OnUi(Sub()
                 Dim form As proAIS.FormMain = StartForm()
                 Ctl(Of ComboBox)(form, "ComboBoxCOMPort").SelectedItem = Port
                 unit.Dispose()
                 Using answers As New DialogAnswerer(DialogResult.OK)
                     Click(form, "ButtonConnect")
                     ' The open failure is reported once, and Connect stays enabled for another
                     ' try.
                     Assert.Equal(New String() {"Can not open " & Port}, answers.Seen.ToArray())
                 End Using
                 Assert.True(Ctl(Of Button)(form, "ButtonConnect").Enabled)
                 form.Close()
             End Sub)
    End Sub

End Class
