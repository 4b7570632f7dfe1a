''' <summary>
''' The start. The splash, then the main form with the serial ports listed.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub SplashStaysTwoSecondsAndShowsTheTitle()
        OnUi(Sub()
                 ' MyApplication is created by reflection and never run; only the startup hooks
                 ' under test are called.
                 Dim app As Object = Activator.CreateInstance(GetType(proAIS.FormMain).Assembly.GetType("proAIS.My.MyApplication"))
                 ' OnInitialize is given an empty argument list, and it must set the minimum
                 ' splash time to 2000 ms.
                 CallPrivate(app, "OnInitialize", New ObjectModel.ReadOnlyCollection(Of String)(New String() {}))
                 Assert.Equal(2000, CInt(GetMember(app, "MinimumSplashScreenDisplayTime")))
                 ' OnCreateSplashScreen fills the SplashScreen property, which is read back by
                 ' reflection and shown by hand.
                 CallPrivate(app, "OnCreateSplashScreen")
                 Dim splash As Form = Ctl(Of Form)(app, "SplashScreen")
                 splash.Show()
                 Assert.Equal("proAIS", Ctl(Of Label)(splash, "ApplicationTitle").Text)
                 splash.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub PortsAreListedAndOneThatWillNotOpenIsMarkedInUse()
        Using New Unit()
            IO.File.Delete("/dev/ttyUSB8")
            IO.File.WriteAllText("/tmp/notaport", "")
            ' The link points at a plain file, so the port is listed but cannot be opened, which
            ' makes the list mark it in use.
            Process.Start("ln", "-s /tmp/notaport /dev/ttyUSB8").WaitForExit()
            Try
                OnUi(Sub()
                         Dim form As proAIS.FormMain = StartForm()
                         Dim ports As ComboBox = Ctl(Of ComboBox)(form, "ComboBoxCOMPort")
                         Assert.Contains(Port, ports.Items.Cast(Of String)())
                         Assert.Contains("/dev/ttyUSB8 (in use)", ports.Items.Cast(Of String)())
                         ' Connect refuses the entry marked in use.
                         ports.SelectedItem = "/dev/ttyUSB8 (in use)"
                         ' Connect must refuse the marked entry: Disconnect stays disabled and the
                         ' status stays Disconnected.
                         Click(form, "ButtonConnect")
                         Assert.False(Ctl(Of Button)(form, "ButtonDisconnect").Enabled)
                         Assert.Equal("Disconnected", Ctl(Of ToolStripStatusLabel)(form, "ConnectionStatusLabel").Text)
                         form.Close()
                     End Sub)
            Finally
                ' Runs even if an assertion fails, so later runs do not find the link left behind.
                IO.File.Delete("/dev/ttyUSB8")
            End Try
        End Using
    End Sub

End Class
