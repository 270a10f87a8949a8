Partial Class EcMaskText
    Inherits System.Windows.Forms.TextBox

    ' コンポーネントはコンポーネント デザイナで使用されます。
    ' コンポーネント デザイナを使用して変更してください。  
    ' コード エディタを使用して編集しないでください。
    Private components As System.ComponentModel.IContainer

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
    End Sub

End Class
