Option Strict Off
Option Explicit On 
Imports ADODB
Partial Public Class C16_データ保守_インポート_処理
	
    '字句フォームのインポート処理（設定csvデータの追加）
    Public Function TT_ステージシート_ステージ_Import(ByRef csvData As Object, ByVal 製品_No As Integer, ByVal シート_No As Integer, ByVal カテゴリ名 As String, ByVal MaxRows As Integer, ByRef インベントリ_H As Hashtable) As Object
        ' e walks the CSV rows, k only tells the first column name apart so that commas go between
        ' names, and j counts the column names read.
        Dim e, j, k As Integer
        Dim Value_Str, sSQL_Str As String
        Dim temp_array As New ArrayList
        Dim str_temp As String

        ' The table name holds the category twice, so カテゴリ名 物流 gives TT_物流シート_物流データ. The same name
        ' is passed to Publication.SelectField for the column list.
        sSQL_Str = "INSERT INTO TT_" & カテゴリ名 & "シート_" & カテゴリ名 & "データ ("
        j = 0 : k = 0
        ' Column names are appended in the order SelectField returns them. Each category branch
        ' below must append its values in that same order for the INSERT to line up.
        For Each str_temp In Publication.SelectField("TT_" & カテゴリ名 & "シート_" & カテゴリ名 & "データ")
            If k = 0 Then
                k = k + 1
                sSQL_Str = sSQL_Str & str_temp
            Else
                sSQL_Str = sSQL_Str & "," & str_temp
            End If
            j = j + 1
        Next
        ' The head ends with an open values list. Each row's values and closing parenthesis are
        ' appended to it, and the statement is run once per row.
        sSQL_Str = sSQL_Str & ") VALUES("

        ' csvData is indexed as csvData(row, column). Rows 4 to MaxRows are treated as data, and
        ' each row becomes one INSERT run before the next row is built.
        For e = 4 To MaxRows

            If カテゴリ名 = "物流" Then
                Value_Str = ""
                ' Column 1 opens the values list with no leading comma. A non-empty cell goes
                ' through CDec, so non-numeric text raises an error. Str then writes it with a
                ' period as the decimal separator and a leading space for non-negative values, so
                ' "12.5" becomes " 12.5".
                If csvData(e, 1) <> "" Then
                    Value_Str = Value_Str & Str(CDec(csvData(e, 1)))
                Else
                    Value_Str = Value_Str & " NULL"
                End If

                Value_Str = Value_Str & データNULL(csvData(e, 2))
                Value_Str = Value_Str & データNULL(csvData(e, 3))
                Value_Str = Value_Str & データNULL(csvData(e, 4))
                Value_Str = Value_Str & データNULL(csvData(e, 5))
                Value_Str = Value_Str & インベントリチェック(インベントリ_H, csvData(e, 6))
                Value_Str = Value_Str & データNULL(csvData(e, 7))
                ' For 物流, the sheet NO takes the place of CSV column 8 and the product NO takes
                ' the place of column 10, so those two cells are never read. Column 6 goes through
                ' インベントリチェック with the shared inventory table.
                Value_Str = Value_Str & " ," & CStr(シート_No)
                Value_Str = Value_Str & データNULL(csvData(e, 9))

                Value_Str = Value_Str & " ," & CStr(製品_No)
                Value_Str = Value_Str & データNULL(csvData(e, 11))

            ElseIf カテゴリ名 = "使用" Then
                Value_Str = ""
                If csvData(e, 1) <> "" Then
                    Value_Str = Value_Str & Str(CDec(csvData(e, 1)))
                Else
                    Value_Str = Value_Str & " NULL"
                End If
                Value_Str = Value_Str & データNULL(csvData(e, 2))
                ' For 使用, the sheet NO replaces CSV column 3 and the product NO replaces column 9.
                ' The inventory lookup is on column 6.
                Value_Str = Value_Str & " ," & CStr(シート_No)

                Value_Str = Value_Str & データNULL(csvData(e, 4))
                Value_Str = Value_Str & データNULL(csvData(e, 5))
                Value_Str = Value_Str & インベントリチェック(インベントリ_H, csvData(e, 6))
                Value_Str = Value_Str & データNULL(csvData(e, 7))
                Value_Str = Value_Str & データNULL(csvData(e, 8))

                Value_Str = Value_Str & " ," & CStr(製品_No)
                Value_Str = Value_Str & データNULL(csvData(e, 10))


            ElseIf カテゴリ名 = "廃棄" Then
                Value_Str = ""
                If csvData(e, 1) <> "" Then
                    Value_Str = Value_Str & Str(CDec(csvData(e, 1)))
                Else
                    Value_Str = Value_Str & " NULL"
                End If

                Value_Str = Value_Str & データNULL(csvData(e, 2))
                Value_Str = Value_Str & データNULL(csvData(e, 3))
                Value_Str = Value_Str & データNULL(csvData(e, 4))
                Value_Str = Value_Str & インベントリチェック(インベントリ_H, csvData(e, 5))
                Value_Str = Value_Str & データNULL(csvData(e, 6))
                ' For 廃棄, the inventory lookup is on column 5, the sheet NO replaces column 7 and
                ' the product NO replaces column 9.
                Value_Str = Value_Str & " ," & CStr(シート_No)
                Value_Str = Value_Str & データNULL(csvData(e, 8))
                Value_Str = Value_Str & " ," & CStr(製品_No)
                Value_Str = Value_Str & データNULL(csvData(e, 10))


            ElseIf カテゴリ名 = "リサイクル" Then
                Value_Str = ""
                If csvData(e, 1) <> "" Then
                    Value_Str = Value_Str & Str(CDec(csvData(e, 1)))
                Else
                    Value_Str = Value_Str & " NULL"
                End If
                ' For リサイクル, the sheet NO replaces CSV column 2 and the product NO replaces column
                ' 9. The inventory lookup is on column 6.
                Value_Str = Value_Str & " ," & CStr(シート_No)

                Value_Str = Value_Str & データNULL(csvData(e, 3))
                Value_Str = Value_Str & データNULL(csvData(e, 4))
                Value_Str = Value_Str & データNULL(csvData(e, 5))
                Value_Str = Value_Str & インベントリチェック(インベントリ_H, csvData(e, 6))
                Value_Str = Value_Str & データNULL(csvData(e, 7))
                Value_Str = Value_Str & データNULL(csvData(e, 8))
                Value_Str = Value_Str & " ," & CStr(製品_No)
                Value_Str = Value_Str & データNULL(csvData(e, 10))
            End If

            ' The closing parenthesis completes this row, and the statement run is the shared head
            ' followed by this row's values.
            Value_Str = Value_Str & ")"
            Publication.EcoMDB.Conect.Execute(sSQL_Str & Value_Str)


        Next

    End Function

    ''' <summary>
    ''' Goes over every entry of the table, whose values are C16_インポート_インベントリ objects. An entry with
    ''' Flg False and New_Flg True has its TM_インベントリ row deleted by key, with single quotes doubled.
    ''' An entry with Flg True is split into its first 14 and last 4 characters. When TM_特性化係数キー検索
    ''' returns True for that pair, 選択更新 with 1 and then 追加 are called, in that order. Flg False
    ''' with New_Flg False does nothing.
    ''' </summary>
    Public Function インベントリ_Delete(ByRef インベントリ_H As Hashtable)

        Dim インベントリX As C16_インポート_インベントリ
        Dim key As String
        Dim フォーカス_Str As String
        Dim チェック_Str As String
        Dim s As String
        With インベントリ_H
            For Each key In インベントリ_H.Keys
                インベントリX = インベントリ_H(key)
                If インベントリX.Flg = False Then
                    If インベントリX.New_Flg = True Then
                        Publication.EcoMDB.Conect.Execute("DELETE * FROM TM_インベントリ WHERE インベントリキー = '" & Replace(インベントリX.Key, "'", "''") & "'")
                    End If
                Else
                    ' Substring needs a key of at least 14 characters, and a shorter key raises an
                    ' error. Example: an 18-character key gives characters 1-14 as the first part
                    ' and characters 15-18 as the second.
                    s = インベントリX.Key
                    フォーカス_Str = s.Substring(0, 14)
                    チェック_Str = s.Substring(Len(s) - 4, 4)
                    If Data検索.TM_特性化係数キー検索(フォーカス_Str, チェック_Str) Then
                        Data検索.TM_特性化係数選択更新(1, フォーカス_Str, チェック_Str)
                        Data検索.TM_特性化係数追加(フォーカス_Str, チェック_Str)
                    End If
                End If
            Next key
        End With


    End Function
    ''' <summary>
    ''' Uses the same rule as インベントリ_Delete for allocation items: only entries with Flg False and
    ''' New_Flg True are deleted from TM_サイト配分項目. The key is placed in the statement without quotes,
    ''' so it has to be numeric text.
    ''' </summary>
    Public Function 配分項目_Delete(ByRef Hash項目 As Hashtable)

        Dim インベントリX As C16_インポート_インベントリ
        Dim key As String
        With Hash項目
            For Each key In Hash項目.Keys
                インベントリX = Hash項目(key)
                If インベントリX.Flg = False Then
                    If インベントリX.New_Flg = True Then
                        Publication.EcoMDB.Conect.Execute("DELETE * FROM TM_サイト配分項目 WHERE 配分項目NO = " & インベントリX.Key)
                    End If
                End If
            Next key
        End With


    End Function

End Class
