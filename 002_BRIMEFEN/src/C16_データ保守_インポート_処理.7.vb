' Measures and cuts strings by byte count in the system default encoding, and parses weight text
' into a Juryo_Table whose FLG tells whether Data holds a usable value. F01_IsNumeric strips
' surrounding double quotes with help from StrRight_Get and accepts wholly numeric text as is.
' Otherwise it keeps the prefix up to the last digit, and accepts it only inside the weight bounds
' held in Publication.EcoItemInfo.
Partial Public Class C16_データ保守_インポート_処理
	'~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
	'   関数名              :   LenB
	'   機能                :   文字列のバイト数を返す
	'   返り値              :   int 文字列の長さ
	'   機能説明            :   
	'   備考                :
	'~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
	Function LenB(ByRef w_str As String) As Integer
		Dim enc() As Byte
		' VB string comparison treats an empty string as equal to Nothing, so both give a length
		' of 0.
		If w_str <> Nothing Then
			enc = System.Text.Encoding.Default.GetBytes(w_str)
			enc = System.Text.Encoding.Convert( _
				System.Text.Encoding.Default, _
				System.Text.Encoding.Default, _
				enc)
			LenB = enc.Length
		Else
			LenB = 0
		End If
	End Function

	'~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
	'   関数名              :   LeftB
	'   機能                :   文字列の指定された位置から指定された長さの文字を抽出する
	'   返り値              :   String    
	'   機能説明            :   
	'   備考                :
	'~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
	Function LeftB(ByRef w_str As String, ByVal N As Integer) As String
		Dim enc() As Byte
		If w_str IsNot Nothing Then
			Dim eSjis As System.Text.Encoding
			Dim eUTF16 As System.Text.Encoding
			eSjis = System.Text.Encoding.Default
			eUTF16 = System.Text.Encoding.Unicode
			enc = eSjis.GetBytes(w_str)
			' N counts bytes, not characters, and one character may take more than one byte.
			Dim Value As String = eSjis.GetString(enc, 0, Math.Min(N, enc.Length))
			enc = eUTF16.GetBytes(Value)
			LeftB = eUTF16.GetString(enc)
		End If
	End Function

	'~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
	'   関数名              :   
	'   機能                :   F01_判定・設定
	'   返り値              :   
	'   機能説明            :   
	'   備考                :
	'~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
	Private Function F01_IsNumeric(ByRef Chk_Data As String) As Juryo_Table
		Dim Chk_Len As Integer			'   文字数
		Dim Chk_Idx As Integer			'   Ｌｏｏｐカウンタ

		F01_IsNumeric.FLG = True
		F01_IsNumeric.Data = 0

		' Len gives 0 for both Nothing and an empty string, and Nothing as an Integer is 0, so
		' both set FLG to False.
		If Len(Chk_Data) = Nothing Then
			F01_IsNumeric.FLG = False
		Else
			If Len(Chk_Data) >= 2 And Chk_Data.Substring(0, 1) = """" And StrRight_Get(Chk_Data, 1) = """" Then
				' Chk_Data is ByRef, so the caller's string loses its quotes as well; for example
				' "12" in quotes becomes 12.
				Chk_Data = Mid(Chk_Data, 2, Len(Chk_Data) - 2)
			End If

			If IsNumeric(Chk_Data) Then
				F01_IsNumeric.Data = CDbl(Chk_Data)
			Else
				'   Ｌｅｎ はパフォーマンスを下げる
				Chk_Len = Len(Chk_Data)

				'   数字が出てくるポジションを探す
				For Chk_Idx = Chk_Len To 1 Step -1
					If IsNumeric(Mid(Chk_Data, Chk_Idx, 1)) = True Then
						'   数字が見つかった以降のデータ
						Exit For
					End If
				Next
				' If no digit was found, the loop leaves Chk_Idx at 0 and the empty prefix fails.
				' For example, "12.5kg" stops at 4 and gives 12.5, which is kept only if it lies
				' strictly between Shitsuryo_Min and Shitsuryo_Max.
				If (Len(Mid(Chk_Data, 1, Chk_Idx)) > 0) And (IsNumeric(Mid(Chk_Data, 1, Chk_Idx))) Then
					If (CDbl(Mid(Chk_Data, 1, Chk_Idx)) > Publication.EcoItemInfo.G_Seihin_Len.Data.Shitsuryo_Min) And (CDbl(Mid(Chk_Data, 1, Chk_Idx)) < Publication.EcoItemInfo.G_Seihin_Len.Data.Shitsuryo_Max) Then
						F01_IsNumeric.Data = CDbl(Mid(Chk_Data, 1, Chk_Idx))
					Else
						F01_IsNumeric.FLG = False
					End If
				Else
					F01_IsNumeric.FLG = False
				End If
			End If
		End If
	End Function

	'機能          StrRight_Get  文字列の右から指定された文字数を取り出す
	'返り値        str           StrRight_Get   取り出された文字列
	'機能説明      指定された文字数に満たないときは文字列そのものを返す
	Private Function StrRight_Get(ByRef w_str As String, ByVal l As Integer) As String

		Dim P As Integer

		P = w_str.Length - l
		' When l exceeds the length, for example "abc" with 5, the whole string comes back.
		If P >= 0 Then
			StrRight_Get = w_str.Substring(P, l)
		Else
			StrRight_Get = w_str
		End If

	End Function

	Private Structure Juryo_Table
		Dim FLG As Boolean
		Dim Data As Double				'   重量
	End Structure


End Class
