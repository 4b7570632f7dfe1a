''' <summary>
''' The commands tab. Each Update button is enabled by an unsent change, sends its
''' setting after the unlock, and the unit's settings are read back on entering the tab.
''' </summary>
Public Class CommandTests

    Private Shared Function Radio(ByVal form As proAIS.FormMain, ByVal name As String) As RadioButton
        Return Ctl(Of RadioButton)(form, name)
    End Function

    ''' <summary>
    ''' Checks Choice, presses Update (enabled only by the change), and waits for the unit to get
    ''' Sentence.
    ''' </summary>
    Private Shared Sub Send(ByVal form As proAIS.FormMain, ByVal unit As Unit, ByVal choice As String, ByVal update As String, ByVal sentence As String)
        ' Checking the radio is the unsent change: the first assert shows that the change alone
        ' enabled Update, and the second shows that the click used it up, so a button left enabled
        ' after sending fails here.
        Radio(form, choice).Checked = True
        Assert.True(Ctl(Of Button)(form, update).Enabled, update)
        Click(form, update)
        Assert.False(Ctl(Of Button)(form, update).Enabled, update)
        ' Waits for the unit to record the sentence; the second argument bounds the wait.
        Assert.True(WaitFor(Function() unit.Got(sentence), 5), sentence)
    End Sub

    <Fact>
    Public Sub SettingsAreSentAndReadBack()
        Using unit As New Unit()
            OnUi(Sub()
                     Dim form As proAIS.FormMain = Connect()
                     SelectTab(form, "CommandsTab")
                     ' Entering the tab reads the unit's settings, and with the stub's default
                     ' state these four radios come up checked once that read-back lands, hence
                     ' WaitFor.
                     Assert.True(WaitFor(Function() Radio(form, "RadioButtonALM_ALL").Checked AndAlso Radio(form, "RadioButtonGPSRateLow").Checked AndAlso
                                              Radio(form, "RadioButtonDisableWAAS").Checked AndAlso Radio(form, "RadioButtonSRMDefault").Checked))
                     ' Nothing has changed yet, so the text's Update stays disabled.
                     Assert.False(Ctl(Of Button)(form, "ButtonUpdateSRMText").Enabled)

                     Click(form, "ButtonSilentEnable")
                     ' Enable sends TRG 02,33 and disable sends 02,00. The stub turns 33 into
                     ' status 0008 and anything else back into 0000, and each click enables the
                     ' other button.
                     Assert.True(WaitFor(Function() unit.Got("$PSRT,TRG,02,33*6A")))
                     Assert.Equal("Silent mode on: transmitter off", Ctl(Of Label)(form, "LabelSilentStatus").Text)
                     Assert.True(Ctl(Of Button)(form, "ButtonSilentDisable").Enabled)
                     Click(form, "ButtonSilentDisable")
                     Assert.True(WaitFor(Function() unit.Got("$PSRT,TRG,02,00*6A")))
                     Assert.True(Ctl(Of Button)(form, "ButtonSilentEnable").Enabled)

                     ' The stub keeps each value it is sent. For example, ALM 0001 is stored as 0
                     ' followed by its last digit, giving 01, and the read-back at the end must
                     ' show that as ALM_ACTIVE.
                     Send(form, unit, "RadioButtonALM_ACTIVE", "ButtonUpdateALM", "$PSRT,ALM,0001*44")
                     Send(form, unit, "RadioButtonGPSRateHigh", "ButtonUpdateGPSRate", "$PSRT,GER,01*54")
                     Send(form, unit, "RadioButtonPWR2W", "ButtonUpdateTxPWR", "$PSRT,PWR,00*50")
                     Send(form, unit, "RadioButtonEnableWAAS", "ButtonUpdateWAAS", "$PSRT,SBAS,02*04")
                     Ctl(Of NumericUpDown)(form, "NumericUpDownSAR").Value = 10
                     ' This sentence and the STXT one are given without their checksum digits; the
                     ' value 10 goes out as the second RATE field.
                     Send(form, unit, "RadioButtonSAREnable", "ButtonUpdateSAR", "$PSRT,RATE,18,10*")
                     Ctl(Of MaskedTextBox)(form, "MaskedTextBoxSRMText").Text = "HELP ME"
                     ' The answerer takes the message box that the text Update raises, and Seen
                     ' must hold just that one message.
                     Using answers As New DialogAnswerer(DialogResult.OK)
                         Send(form, unit, "RadioButtonSRMCustom", "ButtonUpdateSRMText", "$PSRT,STXT,01,HELP ME*")
                         Assert.Equal(New String() {"Safety message text set to: HELP ME"}, answers.Seen.ToArray())
                     End Using
                     ' Eight settings were sent above, two silent-mode clicks and six Updates,
                     ' each after its own unlock line, so at least eight unlocks are counted; the
                     ' stub also drops its unlock after a single setting.
                     Assert.True(unit.Received.Where(Function(l) l = "$PSRT,012,,,(--QuaRk--)*4B").Count() >= 8)

                     ' The test leaves the tab, undoes two of the choices on the form and comes
                     ' back; they must be restored from the unit, because entering the tab reads
                     ' the settings again.
                     SelectTab(form, "GPSTab")
                     Ctl(Of MaskedTextBox)(form, "MaskedTextBoxSRMText").Text = ""
                     Radio(form, "RadioButtonALM_ALL").Checked = True
                     SelectTab(form, "CommandsTab")
                     Assert.True(WaitFor(Function() Ctl(Of MaskedTextBox)(form, "MaskedTextBoxSRMText").Text = "HELP ME" AndAlso Radio(form, "RadioButtonALM_ACTIVE").Checked AndAlso
                                              Radio(form, "RadioButtonGPSRateHigh").Checked AndAlso Radio(form, "RadioButtonEnableWAAS").Checked))
                     Assert.True(Radio(form, "RadioButtonSRMCustom").Checked)
                     ' Values just read back are not unsent changes, so Update stays disabled.
                     Assert.False(Ctl(Of Button)(form, "ButtonUpdateALM").Enabled)
                     form.Close()
                 End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub ACustomTextTooShortFallsBackToTheDefault()
        Using unit As New Unit()
            OnUi(Sub()
                     Dim form As proAIS.FormMain = Connect()
                     SelectTab(form, "CommandsTab")
                     ' A one-letter custom text is too short, so the form sends flag 00 with the
                     ' default text instead, space-padded as the expected sentence shows, and
                     ' reports the fallback in a message box.
                     Ctl(Of MaskedTextBox)(form, "MaskedTextBoxSRMText").Text = "A"
                     Using answers As New DialogAnswerer(DialogResult.OK)
                         Send(form, unit, "RadioButtonSRMCustom", "ButtonUpdateSRMText", "$PSRT,STXT,00,MAYDAY MAYDAY   *22")
                         Assert.Equal(New String() {"The custom text is too short, so the default text was set."}, answers.Seen.ToArray())
                     End Using
                     ' The fallback also moves the choice back to the default radio.
                     Assert.True(Radio(form, "RadioButtonSRMDefault").Checked)
                     form.Close()
                 End Sub)
        End Using
    End Sub

End Class
