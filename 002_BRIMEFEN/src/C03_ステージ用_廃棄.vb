Option Strict Off
Option Explicit On 

''' <summary>
''' Saves and reads one product category's disposal-stage breakdown in an Access-style database
''' through EcoMDB.conect, using SQL built by string concatenation. The form's text boxes, combo
''' boxes and grid feed INSERT and UPDATE statements that run at once. The search methods return
''' open keyset recordsets for the caller to read. Grid rows are saved by deleting every row for a
''' sheet number and then inserting the current grid rows, so the delete must run before the insert
''' or rows would be duplicated.
''' </summary>
Public Class C03_ステージ用_廃棄
	Inherits C03_内訳データ入力共通

	'廃棄
    Function TT_ステージ用内訳概要追加(ByRef c_T_flg As String, ByRef p As F03_ステージ用_廃棄)
        'For F03_ステージ用_廃棄
        '20070515 中間保存用
        Dim SQL As String = "INSERT INTO TT_ステージ用内訳概要 ( 製品分類NO, 実施者名, 記入完了日, 報告場所名, 調査期間, 開始月, 終了月,中間保存フラグ )"
        SQL = SQL & " SELECT "
        ' CShort converts the product number to Short and back, so "7" becomes 7. Text that isn't
        ' numeric, or a value such as "40000" outside the Int16 range, throws before any SQL runs.
        SQL = SQL & CStr(CShort(p.Product_Data.Gai_No)) & ","
        SQL = SQL & "'" & _Q(p.F03_Text_実施者.Text) & "',"
        ' _Y output is inserted without surrounding quotes, so whatever it returns must already be
        ' a complete value expression.
        SQL = SQL & _Y(p.F03_Text_記入完了日.Text) & ","
        SQL = SQL & "'" & _Q(p.F03_Text_報告場所.Text) & "',"
        SQL = SQL & "'" & _Q(p.F03_Text_調査年度.Text) & "',"
        SQL = SQL & _Y(p.F03_Text_開始月.Text) & ","
        SQL = SQL & _Y(p.F03_Text_終了月.Text) & ","
        ' The caller's flag text becomes the last value unquoted, so it must be valid SQL on its
        ' own; an empty string leaves a trailing comma and breaks the statement.
        SQL = SQL & c_T_flg
        EcoMDB.conect.Execute(SQL)
    End Function

    Function TT_ステージ用内訳概要更新(ByRef C_T_flg As String, ByRef p As F03_ステージ用_廃棄)
        'For F03_ステージ用_廃棄
        Dim SQL As String = "UPDATE TT_ステージ用内訳概要"
        SQL = SQL & " SET 実施者名 = '" & _Q(p.F03_Text_実施者.Text) & "',"
        SQL = SQL & "記入完了日 = " & _Y(p.F03_Text_記入完了日.Text) & ","
        SQL = SQL & "報告場所名 = '" & _Q(p.F03_Text_報告場所.Text) & "',"
        SQL = SQL & "調査期間 = '" & _Q(p.F03_Text_調査年度.Text) & "',"
        SQL = SQL & "開始月 = " & _Y(p.F03_Text_開始月.Text) & ","
        SQL = SQL & "終了月 = " & _Y(p.F03_Text_終了月.Text) & ","
        SQL = SQL & "中間保存フラグ = " & C_T_flg
        SQL = SQL & " where"
        ' The WHERE uses only the product number, so every overview row for that product receives
        ' these values.
        SQL = SQL & " 製品分類NO = " & CStr(CShort(p.Product_Data.Gai_No))
        EcoMDB.conect.Execute(SQL)
    End Function

    Function TT_廃棄シートテーブル更新(ByRef keijou_NO As String, ByRef sheet_name As String, ByRef sheet_no As Integer, ByRef C_Flg As String, ByRef p As F03_ステージ用_廃棄)
        '20070514
        Dim SQL As String
        Dim eikyou As String = p.F03_Combo_影響種別.Text
        SQL = "UPDATE TT_廃棄シート SET "
        '-----------廃棄シート概要 
        SQL = SQL & " 廃棄シート名称 = '" & _Q(sheet_name) & "',"
        SQL = SQL & " 計上ステージNO = " & keijou_NO & ","
        ' Every save through this method marks the sheet as new, whatever its previous flag was.
        SQL = SQL & " 新規シートフラグ = 1,"
        SQL = SQL & " 中間保存フラグ = " & C_Flg & ","
        SQL = SQL & " 部組NO = '" & p.F03_Combo_部組名称.SelectedItem.Value & "',"
        SQL = SQL & " 影響種別 = '" & _Q(eikyou) & "',"
        SQL = SQL & " PC名 = '" & GetComputerName() & "',"
        ' The invariant culture fixes the slash separators and the 24-hour clock on any locale, so
        ' 2:05 pm is written as 14:05:00.
        SQL = SQL & " 更新日時 = '" & Now.ToString("yyyy/MM/dd HH:mm:ss", System.Globalization.DateTimeFormatInfo.InvariantInfo) & "'"
        '------------------------------------------
        SQL = SQL & " WHERE 廃棄シート名称NO = " & sheet_no
        EcoMDB.conect.Execute(SQL)

    End Function

    Function TT_廃棄シート_廃棄データ削除(ByRef Sheet_NO As String)
        '---------------一旦、該当する製品分類、廃棄シート名称NOのデータを全て削除する--------------------
        Dim SQL As String
        SQL = "DELETE *"
        SQL = SQL & " FROM TT_廃棄シート_廃棄データ"
        SQL = SQL & " WHERE"
        ' Matches on sheet number alone, so rows for that sheet are removed under every product
        ' number.
        SQL = SQL & " 廃棄シート名称NO = " & Sheet_NO
        EcoMDB.conect.Execute(SQL)
    End Function

    Function TT_廃棄シート_廃棄データ追加(ByRef Sheet_NO As String, ByRef p As F03_ステージ用_廃棄)
        '--------------廃棄シート_廃棄データへの追加--------------------
        '20070220

        Dim i As Integer
        Dim SQL As String
        ' Skips the first two grid rows and the last one. With Rows.Count = 10, rows 2 to 8 give
        ' seven inserts, and the stored row number is i+1, so grid row 2 is saved as 3.
        For i = 2 To p.F07_Grid_list.Rows.Count - 2

            SQL = ""
            SQL = SQL & "INSERT INTO TT_廃棄シート_廃棄データ"
            SQL = SQL & " (製品分類NO,廃棄シート名称NO,行番号,データ区分NO,大項目,中項目,区分,名称項目キー,量,個別説明)"
            SQL = SQL & " values ("
            '(1)　"製品分類NO"
            SQL = SQL & CStr(CShort(p.Product_Data.Gai_No)) & ","
            '(2)　"廃棄シート名称NO"
            SQL = SQL & Sheet_NO & ","

            '(3)　"行番号"
            SQL = SQL & CStr(i + 1) & ","

            '(4)　"データ区分名"
            If p.F07_Grid_list.getdata(i, 10) = "" Then
                ' An empty data-category cell is saved as 0 instead of a blank numeric literal.
                SQL = SQL & "0,"
            Else
                SQL = SQL & 数値リテラル(p.F07_Grid_list.getdata(i, 10)) & ","
            End If

            '(5)　"大項目"
            SQL = SQL & "'" & _Q(p.F07_Grid_list.getdata(i, 3)) & "',"
            '(6)　"中項目"
            SQL = SQL & "'" & _Q(p.F07_Grid_list.getdata(i, 4)) & "',"
            '(7)　"量"
            If p.F07_Grid_list.getdata(i, 8) IsNot Nothing Then
                ' A quantity cell that is Nothing or an empty string is stored as 0; only other
                ' text is parsed.
                If p.F07_Grid_list.getdata(i, 8).ToString = "" Then
                    SQL = SQL & "0,"
                Else
                    SQL = SQL & 数値リテラル(p.F07_Grid_list.getdata(i, 8)) & ","


                End If
            Else
                SQL = SQL & "0,"
            End If
            '(9)　"個別説明"
            SQL = SQL & "'" & _Q(p.F07_Grid_list.getdata(i, 9)) & "',"
            '(10)　"ステージ区分NO"
            SQL = SQL & _I(_StyleStage(p.F07_Grid_list.getdata(i, 6))) & ","
            '(8)　"名称項目キー"
            SQL = SQL & "'" & _Q(p.F07_Grid_list.getdata(i, 7)) & "')"


            EcoMDB.conect.Execute(SQL)
        Next

    End Function

    Private Function 数値リテラル(ByVal v As Object) As String
        ' Parses with the Float style and invariant culture: "1.5e3" gives 1500, while "1,5" or
        ' other non-numeric text throws FormatException, because thousands separators aren't
        ' allowed.
        Dim d As Double = Double.Parse(CStr(v), System.Globalization.NumberStyles.Float, System.Globalization.NumberFormatInfo.InvariantInfo)
        ' The "R" format writes a value that parses back to the same Double, always with a period
        ' as the decimal point, so 1500 becomes "1500".
        Return d.ToString("R", System.Globalization.NumberFormatInfo.InvariantInfo)
    End Function

    Function TT_廃棄シート削除(ByRef sheetnameNO As String)
        'H19/01/11 CRM等の処理
        '廃棄シート削除
        Dim SQL As String
        SQL = "delete *"
        SQL = SQL & " from TT_廃棄シート"
        SQL = SQL & " where"
        SQL = SQL & " 廃棄シート名称NO = " & sheetnameNO
        EcoMDB.conect.Execute(SQL)
    End Function

    Function 登録済み廃棄用データ検索(ByRef sheetnameNO As Integer, ByRef Gai_No As String) As ADODB.Recordset
        Dim Rs As New ADODB.Recordset
        Dim SQL As String

        SQL = "SELECT"
        SQL = SQL & " TT_廃棄シート.計上ステージNO,TT_廃棄シート.ステージ説明"
        ' The stage master is joined in the WHERE, so a sheet whose stage number has no master row
        ' returns no records.
        SQL = SQL & " From TM_計上ステージ,TT_廃棄シート"
        SQL = SQL & " WHERE"
        SQL = SQL & " TT_廃棄シート.製品分類NO = " & CStr(CShort(Gai_No)) & " and"
        SQL = SQL & " TT_廃棄シート.廃棄シート名称NO = " & sheetnameNO & " and"
        SQL = SQL & " TT_廃棄シート.計上ステージNO = TM_計上ステージ.計上ステージNO "

        ' Open runs before the Try, so a failed query reaches the caller. The Try only wraps the
        ' assignment.
        Rs.Open(SQL, EcoMDB.conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        Try
            登録済み廃棄用データ検索 = Rs
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function

    Function TT_廃棄シート_廃棄データ検索(ByRef sheetnameNO As Integer, ByRef Gai_No As String) As ADODB.Recordset
        Dim Rs As New ADODB.Recordset
        Dim SQL As String

        SQL = " SELECT "
        SQL = SQL & " データ区分NO,"
        SQL = SQL & " 大項目,"
        SQL = SQL & " 中項目,"
        SQL = SQL & " 区分,"
        SQL = SQL & " 名称項目キー,"
        SQL = SQL & " 量,"
        SQL = SQL & " 個別説明,データ区分NO"
        SQL = SQL & " From "
        SQL = SQL & " TT_廃棄シート_廃棄データ"
        SQL = SQL & " WHERE"
        SQL = SQL & " 製品分類NO = " & CStr(CShort(Gai_No)) & " AND "
        SQL = SQL & " 廃棄シート名称NO = " & sheetnameNO
        ' Sorting by the stored row number returns rows in the grid order they were saved in.
        SQL = SQL & " ORDER BY 行番号"
        Rs.Open(SQL, EcoMDB.conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        Try
            TT_廃棄シート_廃棄データ検索 = Rs
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function

    Function TT_廃棄シート検索(ByRef Gai_No As String, ByRef Bukumi As String) As ADODB.Recordset
        '20070409
        Dim Rs As New ADODB.Recordset
        Dim SQL As String

        SQL = "SELECT"
        SQL = SQL & " 廃棄シート名称,廃棄シート名称NO,中間保存フラグ"
        SQL = SQL & " From TT_廃棄シート"
        SQL = SQL & " WHERE"
        SQL = SQL & " 製品分類NO = " & CStr(CShort(Gai_No))
        SQL = SQL & " AND 部組NO = " & Bukumi
        SQL = SQL & " ORDER BY 廃棄シート名称NO"

        Rs.Open(SQL, EcoMDB.conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        Try
            TT_廃棄シート検索 = Rs
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function

    'H19/01/11 CRM等の処理
    Function TT_廃棄シート検索1(ByRef sheet_no As Integer) As ADODB.Recordset
        '20070409
        Dim Rs As New ADODB.Recordset
        Dim SQL As String

        SQL = "SELECT"
        SQL = SQL & " 影響種別"
        SQL = SQL & " From TT_廃棄シート"
        SQL = SQL & " WHERE"
        ' Matches by sheet number only and returns just the impact-type column.
        SQL = SQL & " 廃棄シート名称NO = " & sheet_no

        Rs.Open(SQL, EcoMDB.conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        Try
            TT_廃棄シート検索1 = Rs
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function
End Class
