Partial Public Class C07_解析用データ計算
    ''' <summary>
    ''' Empty parameterless constructor, so instances are created without any arguments.
    ''' </summary>
    Public Sub New()
    End Sub
End Class
