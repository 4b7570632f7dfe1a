''' <summary>
''' Collects a password for an MMSI reset. OK stays disabled until the box holds text. OK leaves the
''' text in place, while Cancel clears it, so a caller reading the box afterwards finds it empty.
''' </summary>
Public Class DialogMMSIReset

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The password is left in the box for the caller to read after OK.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        ' Clearing here means a caller that checks TextBoxPwd after Cancel finds it empty.
        TextBoxPwd.Text = ""
        Me.Close()
    End Sub

    Private Sub TextBoxPwd_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxPwd.TextChanged
        OK_Button.Enabled = (TextBoxPwd.Text <> "")
    End Sub

    Private Sub DialogMMSIReset_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        OK_Button.Enabled = False
    End Sub
End Class
