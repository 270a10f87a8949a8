''' <summary>
''' Shows a wait message that MsgTitleSet replaces and repaints at once.
''' </summary>
Public Class WaitDialog2

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Function MsgTitleSet(ByVal m As String) As Object

        Me.表示.Text = m
        ' Repaints synchronously, so the new text appears even while the caller blocks.
        Me.Update()
    End Function


End Class
