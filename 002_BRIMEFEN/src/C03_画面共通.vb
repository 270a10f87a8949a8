''' <summary>
''' Cuts a string down to at most N bytes in the system default encoding without leaving half of a
''' multibyte character. A string that already fits is returned unchanged, and Nothing gives "".
''' </summary>
Public Class C03_画面共通


    ''------------------------------------------------------------------------
    ''機能      :Bn処理
    ''
    ''返り値    :先頭Nバイト分の文字列
    ''                
    ''機能説明  :Unicode対応のLeftB関数
    ''------------------------------------------------------------------------

    Function Bn(ByRef w_str As String, ByRef N As Integer) As String
        Dim w_byte() As Byte
        Dim conv_str As String

        Bn = ""
        If w_str Is Nothing OrElse IsDBNull(w_str) Then
            Exit Function
        End If

        Dim sjis As System.Text.Encoding = System.Text.Encoding.Default
        Dim Enc As System.Text.Encoding = System.Text.Encoding.Unicode
        If sjis.GetByteCount(w_str) > N Then

            w_byte = sjis.GetBytes(w_str)                   '変換したい文字列を変換前のByte配列型へ変換
            '↓文字列を取得するとき、指定された文字コードの第何バイト目から取得するか、取得するバイト数を指定
            conv_str = sjis.GetString(w_byte, 0, N)    'sjis(ShiftJIS)からUnicodeへと変換。'
            ' Decoding the first N bytes can end on a partial character, which the decoder turns
            ' into one extra character. If the prefix of that length re-encodes to more than N
            ' bytes, the last character is dropped. For example, with two-byte characters and N =
            ' 3, two characters of 4 bytes end as one character.
            If conv_str.Length > 0 AndAlso conv_str.Length <= w_str.Length AndAlso sjis.GetByteCount(w_str.Substring(0, conv_str.Length)) > N Then
                conv_str = conv_str.Substring(0, conv_str.Length - 1)
            End If
            w_byte = Enc.GetBytes(conv_str)

            Return Enc.GetString(w_byte)
        Else
            Return w_str

        End If


    End Function

End Class
