' Dialog whose button closes it; any exception raised while closing is caught and ignored.
Partial Public Class F16_インポートHELP

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            'フォームを閉じる
            Me.Close()
        Catch ex As Exception
        End Try

    End Sub
End Class
