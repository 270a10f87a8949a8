' Pairs a value with a display name; ToString returns Name.
Option Strict On

'*  コンボボックスにP念時刻と門を保持し. 
Public Class ComboDate保持
    '変XF
    Public Name As String
    Public Value As String

    Public Overrides Function ToString() As String
        Return Name
    End Function

End Class
