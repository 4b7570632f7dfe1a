''' <summary>
''' The firmware update, from the chosen .hex file to "update completed".
''' </summary>
Public Class UpdateTests

    ''' <summary>
    ''' Writes the given lines to a new file in the temp folder, named by a fresh GUID so that each
    ''' call gets its own path, and returns that path for Choose to hand to the form.
    ''' </summary>
    Private Shared Function HexFile(ByVal ParamArray lines() As String) As String
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".hex")
        IO.File.WriteAllLines(path, lines)
        Return path
    End Function

    ''' <summary>
    ''' The file name is set on the form's open-file dialog before the click, and the click runs
    ''' while a DialogAnswerer for OK is in scope, so the button's handler gets the chosen file
    ''' without a person at the dialog.
    ''' </summary>
    Private Shared Sub Choose(ByVal form As proAIS.FormMain, ByVal file As String)
        Ctl(Of OpenFileDialog)(form, "OpenFileDialogUpdate").FileName = file
        Using New DialogAnswerer(DialogResult.OK)
            Click(form, "ButtonUpdateFile")
        End Using
    End Sub

    <Fact>
    Public Sub TheUpdateRunsThroughTheBootloaderToCompletion()
        ' Three Intel HEX lines that the final check expects the unit to receive unchanged and in
        ' this order, between the bootloader commands.
        Dim records() As String = {":020000040000FA", ":10000000000102030405060708090A0B0C0D0E0F78", ":00000001FF"}
        Using unit As New Unit()
            OnUi(Sub()
                     Dim form As proAIS.FormMain = Connect()
                     ' Waiting for the FPGA version label to read "12" makes sure the connection
                     ' has finished its exchange with the unit before the update tab is used.
                     Assert.True(WaitFor(Function() Ctl(Of Label)(form, "LabelFPGAVer").Text = "12"))
                     SelectTab(form, "UpdateTab")
                     Dim message As Label = Ctl(Of Label)(form, "LabelUpdateMsg")
                     ' A file that is not in HEX format must be rejected with an "Invalid update
                     ' file: " message, and the start button must stay disabled, before a valid
                     ' file is offered.
                     Choose(form, HexFile("not a hex file", "at all"))
                     Assert.StartsWith("Invalid update file: ", message.Text)
                     Assert.False(Ctl(Of Button)(form, "ButtonStartUpdate").Enabled)
                     Dim hex As String = HexFile(records)
                     Choose(form, hex)
                     Assert.Equal("Ready to start the update with " & hex, message.Text)
                     Assert.True(Ctl(Of Button)(form, "ButtonStartUpdate").Enabled)

                     ' The answerer stays in scope for the whole run, so it answers every dialog
                     ' shown; its Seen list must hold exactly the one completion message.
                     Using answers As New DialogAnswerer(DialogResult.OK)
                         Click(form, "ButtonStartUpdate")
                         ' The tabs are locked as soon as the click returns, so the user cannot
                         ' switch pages while the update is still running.
                         Assert.False(Ctl(Of TabControl)(form, "TabControl").Enabled)
                         Assert.True(WaitFor(Function() message.Text = "Update completed", 20))
                         Assert.Equal(New String() {"The software update has completed."}, answers.Seen.ToArray())
                     End Using
                     ' Once the run is over, the progress bar must end at 100, and both the tabs
                     ' and the disconnect button must be usable again.
                     Assert.Equal(100, Ctl(Of ProgressBar)(form, "ProgressBarUpdate").Value)
                     Assert.True(Ctl(Of TabControl)(form, "TabControl").Enabled)
                     Assert.True(Ctl(Of Button)(form, "ButtonDisconnect").Enabled)
                     form.Close()
                 End Sub)
            ' Only the reset lines, the 013 lines and lines starting with ":" are kept, so other
            ' traffic to the unit cannot upset the order being checked.
            Dim order As List(Of String) = unit.Received.Where(Function(l) l.StartsWith("$PSRT,RST") OrElse l.StartsWith("$PSRT,013") OrElse l.StartsWith(":")).ToList()
            ' The expected order is the reset, the 013 command, ":00000005FB", then the file's
            ' records as written, and ":0000000EF2" last.
            Assert.Equal({"$PSRT,RST,01*51", "$PSRT,013,,,[[KanDLe]]", ":00000005FB"}.Concat(records).Concat({":0000000EF2"}), order)
        End Using
    End Sub

    <Fact>
    Public Sub NoUpdateWhilePlayingAFile()
        OnUi(Sub()
                 ' The form is started without Connect and plays a log file, so there is no live
                 ' unit, and the update file button must stay disabled with the baud-rate message.
                 Dim form As proAIS.FormMain = StartForm()
                 PlayLog(form, IO.Path.Combine(Root, "stubs/traffic.txt"))
                 SelectTab(form, "UpdateTab")
                 Assert.False(Ctl(Of Button)(form, "ButtonUpdateFile").Enabled)
                 Assert.Equal("Updates need a connected unit at 38400 baud", Ctl(Of Label)(form, "LabelUpdateMsg").Text)
                 form.Close()
             End Sub)
    End Sub

End Class
