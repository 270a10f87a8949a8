Option Strict Off
Option Explicit On

Partial Public Class F05_製品概要
    ''' <summary>
    ''' Attached in Protected New. Every close except the return button is cancelled, including
    ''' Alt+F4, since only the close menu item was removed.
    ''' </summary>
    Private Sub F05_製品概要_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs)
        If Not bBackButtonPushed Then
            e.Cancel = True 'ウィンドウを閉じることをキャンセル
        End If
    End Sub
End Class
