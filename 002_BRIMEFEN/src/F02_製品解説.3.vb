Partial Public Class F02_製品解説
    ''' <summary>
    ''' 戻る: attached in Protected New. Shows the owner again and closes; the flag is set first, or
    ''' F02_製品解説_Closing cancels the close. Unsaved edits are dropped, as on the other forms.
    ''' </summary>
    Private Sub F02_Button_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not Me.Owner Is Nothing AndAlso Not Me.Owner.IsDisposed Then
            Me.Owner.Show()
        End If
        bBackButtonPushed = True
        Me.Close()
    End Sub
End Class
