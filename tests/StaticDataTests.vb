Imports System.ComponentModel

''' <summary>
''' The static data tab, read from the unit and written to it.
''' </summary>
Public Class StaticDataTests

    ''' <summary>
    ''' Short form of Ctl for the MaskedTextBox fields of this tab.
    ''' </summary>
    Private Shared Function Box(ByVal form As proAIS.FormMain, ByVal name As String) As MaskedTextBox
        Return Ctl(Of MaskedTextBox)(form, name)
    End Function

    ''' <summary>
    ''' Leaving the static tab and entering it again makes the form read the static data from the
    ''' unit once more; the test uses this to check that written values come back.
    ''' </summary>
    Private Shared Sub Reselect(ByVal form As proAIS.FormMain)
        SelectTab(form, "GPSTab")
        SelectTab(form, "StaticTab")
    End Sub

    <Fact>
    Public Sub StaticDataIsWrittenAndReadBackAndTheMmsiLocks()
        ' Starts the unit with preset static values, so the first read shows values that differ
        ' from the ones written below.
        Using unit As New Unit("callsign=OLD", "name=OLD NAME", "srmflag=01", "srmcode=11")
            OnUi(Sub()
                     Dim form As proAIS.FormMain = Connect()
                     ' Static data arrives over several received lines, so the test polls for two
                     ' fields before checking the rest.
                     Assert.True(WaitFor(Function() Box(form, "MaskedTextBoxName").Text = "OLD NAME" AndAlso Ctl(Of ComboBox)(form, "ComboBoxRS232Baud").Text = "38400"))
                     ' These radio buttons are set from the srmflag and srmcode values given to
                     ' the unit.
                     Assert.True(Ctl(Of RadioButton)(form, "RadioButtonSWSRM").Checked)
                     Assert.True(Ctl(Of RadioButton)(form, "RadioButtonLED_SW").Checked)
                     Assert.Equal("37 Pleasure craft", Ctl(Of ComboBox)(form, "ComboBoxVesselType").Text)
                     Assert.Equal("38400", Ctl(Of ComboBox)(form, "ComboBoxRS232Baud").Text)
                     ' Before an MMSI is programmed, the box is editable and the info button is
                     ' hidden.
                     Assert.True(Box(form, "MaskedTextBoxMMSI").Enabled)
                     Assert.False(Ctl(Of Button)(form, "ButtonMMSIInfo").Visible)

                     Box(form, "MaskedTextBoxMMSI").Text = "244123456"
                     Box(form, "MaskedTextBoxName").Text = "TEST BOAT"
                     Box(form, "MaskedTextBoxCallSign").Text = "AB1234"
                     Box(form, "MaskedTextBoxDimA").Text = "10"
                     Box(form, "MaskedTextBoxDimB").Text = "5"
                     Box(form, "MaskedTextBoxDimC").Text = "3"
                     Box(form, "MaskedTextBoxDimD").Text = "2"
                     Ctl(Of ComboBox)(form, "ComboBoxVesselType").SelectedItem = "36 Sailing"
                     Ctl(Of RadioButton)(form, "RadioButtonSWTXOff").Checked = True
                     Ctl(Of ComboBox)(form, "ComboBoxRS232Baud").SelectedItem = "9600"
                     ' OK answers both dialogs. Seen shows the MMSI confirmation comes first and
                     ' the success message after it.
                     Using answers As New DialogAnswerer(DialogResult.OK)
                         Click(form, "ButtonUpdateStatic")
                         Assert.Equal(New String() {"Confirm MMSI", "Static data updated"}, answers.Seen.ToArray())
                     End Using

                     Reselect(form)
                     ' Once an MMSI is read back, the box is disabled, so it can no longer be
                     ' changed from the form, and the info button appears.
                     Assert.True(WaitFor(Function() Not Box(form, "MaskedTextBoxMMSI").Enabled AndAlso Ctl(Of ComboBox)(form, "ComboBoxRS232Baud").Text = "9600" AndAlso
                                                  Ctl(Of ComboBox)(form, "ComboBoxVesselType").Text = "36 Sailing" AndAlso Box(form, "MaskedTextBoxDimD").Text = "2"))
                     Assert.Equal("244123456", Box(form, "MaskedTextBoxMMSI").Text)
                     Assert.True(Ctl(Of Button)(form, "ButtonMMSIInfo").Visible)
                     Assert.Equal("TEST BOAT", Box(form, "MaskedTextBoxName").Text)
                     Assert.Equal("AB1234", Box(form, "MaskedTextBoxCallSign").Text)
                     Assert.Equal(New String() {"10", "5", "3", "2"}, {"A", "B", "C", "D"}.Select(Function(d) Box(form, "MaskedTextBoxDim" & d).Text).ToArray())
                     Assert.Equal("36 Sailing", Ctl(Of ComboBox)(form, "ComboBoxVesselType").Text)
                     Assert.True(Ctl(Of RadioButton)(form, "RadioButtonSWTXOff").Checked)
                     ' Writing the static data must also have sent the unit an ALM line.
                     Assert.True(unit.Got("$PSRT,ALM,0001*44"))

                     ' Cancel closes the info dialog; only its title, MMSI, is recorded.
                     Using answers As New DialogAnswerer(DialogResult.Cancel)
                         Click(form, "ButtonMMSIInfo")
                         Assert.Equal(New String() {"MMSI"}, answers.Seen.ToArray())
                     End Using
                     form.Close()
                 End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub AnInvalidOrUnconfirmedMmsiIsNotProgrammed()
        Using unit As New Unit()
            OnUi(Sub()
                     Dim form As proAIS.FormMain = Connect()
                     ' A unit started without arguments reports 000000000 as the MMSI.
                     Assert.True(WaitFor(Function() Box(form, "MaskedTextBoxMMSI").Text = "000000000"))
                     ' Eight digits: too short for an MMSI.
                     Box(form, "MaskedTextBoxMMSI").Text = "24412345"
                     Using answers As New DialogAnswerer(DialogResult.OK)
                         Click(form, "ButtonUpdateStatic")
                         ' The invalid MMSI is reported, yet the update still goes on and ends
                         ' with the success message.
                         Assert.Equal(New String() {"The MMSI is not valid: it must be 9 digits.", "Static data updated"}, answers.Seen.ToArray())
                     End Using
                     Box(form, "MaskedTextBoxMMSI").Text = "244123456"
                     Using answers As New DialogAnswerer(DialogResult.Cancel)
                         ' Cancelling the confirmation must leave the MMSI unprogrammed, and the
                         ' box returns to the value the unit reported.
                         Click(form, "ButtonUpdateStatic")
                         Assert.Equal("Confirm MMSI", answers.Seen(0))
                         Assert.Equal("The MMSI was not programmed.", answers.Seen(1))
                     End Using
                     Assert.Equal("000000000", Box(form, "MaskedTextBoxMMSI").Text)
                     Pump(1)
                     ' After a second of pumping, no line starting $PSRT,010 has reached the unit,
                     ' while an $AISSD line has, so the other static fields are still written.
                     Assert.False(unit.Got("$PSRT,010"))
                     Assert.True(unit.Got("$AISSD,"))
                     form.Close()
                 End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub MmsiAndDimensionBoxesRefuseValuesOutOfRange()
        OnUi(Sub()
                 Dim form As proAIS.FormMain = StartForm()
                 Dim errors As ErrorProvider = Ctl(Of ErrorProvider)(form, "ErrorProvider1")
                 ' Each tuple names a box, a value it must refuse and a value it must accept: for
                 ' example 512 is refused and 511 accepted for DimA, 64 refused and 63 accepted
                 ' for DimC, and an empty DimD is accepted.
                 For Each check In {("MaskedTextBoxMMSI", "12345678", "123456789"), ("MaskedTextBoxDimA", "512", "511"),
                                    ("MaskedTextBoxDimB", "600", "0"), ("MaskedTextBoxDimC", "64", "63"), ("MaskedTextBoxDimD", "99", "")}
                     Dim box As MaskedTextBox = Ctl(Of MaskedTextBox)(form, check.Item1)
                     box.Text = check.Item2
                     Dim refused As New CancelEventArgs
                     ' Raising OnValidating with the test's own CancelEventArgs stands in for the
                     ' focus leaving the box and lets the test read Cancel.
                     Raise(box, "OnValidating", refused)
                     Assert.True(refused.Cancel, check.Item1)
                     Assert.NotEqual("", errors.GetError(box))
                     box.Text = check.Item3
                     Dim accepted As New CancelEventArgs
                     Raise(box, "OnValidating", accepted)
                     Assert.False(accepted.Cancel, check.Item1)
                     ' The error text is checked only after OnValidated, following the order in
                     ' which the two events come when the focus leaves a box.
                     Raise(box, "OnValidated", EventArgs.Empty)
                     Assert.Equal("", errors.GetError(box))
                 Next
                 form.Close()
             End Sub)
    End Sub

End Class
