''' <summary>
''' Both buttons close the dialog; OK keeps the typed InputMsgText, while Cancel clears it first.
''' </summary>
Public Class InputMsg

    Private Sub OkPb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkPb.Click
        Me.Close()
    End Sub

    Private Sub CancelPb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelPb.Click
        Me.InputMsgText.Text = ""
        Me.Close()
    End Sub
End Class
