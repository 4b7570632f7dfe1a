''' <summary>
''' Dialog form whose load handler does nothing and whose OK button simply closes it.
''' </summary>
Public NotInheritable Class AboutBoxMMSI

    Private Sub AboutBox1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub

End Class
