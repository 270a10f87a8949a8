''' <summary>
''' Resolves names from imported rows to keys and numbers in the EcoMDB database, checks for
''' duplicates, and in places writes new master rows. Most functions build a SQL string, open an
''' ADODB recordset on the shared EcoMDB.Conect, and read a count or the first field, putting text
''' values through Publication._Q before quoting them. Lookups report a miss as 0, "", "0", -1 or
''' False, while TM_インベントリ_H作成 and F01_DS_Check insert TM_インベントリ (and TM_特性化係数) rows when a name is
''' new. G_Str_Split splits a line through GetStrItem, which keeps its read position in two instance
''' fields between calls, so one line must be finished before the next starts. F01_ImportData_Check
''' rechecks stored sheet data and writes a 中間保存フラグ back to the sheet tables.
''' </summary>
Public Class C16_データ保守_インポート_検索

    '製品名から製品_No取得
    Public Function 製品_No_取得(ByVal 製品_Name As String) As Integer
        '製品_No取得
        Dim M_Product_SQLStr As String
        ' Returns the 製品分類NO of the first TT_製品概要 row whose Japanese model name equals the
        ' argument. With no match the recordset is empty and reading its field raises an ADO
        ' error, so the name must already be known to exist, for example through 製品_Name_Check.
        M_Product_SQLStr = "SELECT 製品分類NO FROM TT_製品概要 WHERE 製品形式日本語 = '" & Publication._Q(製品_Name) & "'"
        Dim R_Product As New ADODB.Recordset
        ' Arguments after the connection are cursor type 1 (keyset), lock type 3 (optimistic) and
        ' command type 1 (text); the keyset cursor is what lets the functions below rely on
        ' RecordCount.
        R_Product.Open(M_Product_SQLStr, EcoMDB.Conect, 1, 3, 1)
        ' CInt converts the field value; a NULL 製品分類NO cannot be converted and throws here.
        Return CInt(R_Product.Fields.Item(0).Value)
    End Function
    '製品Noと部組名から部組_No取得
    Public Function 部組_No_取得(ByVal 製品_No As String, ByVal 部組_Name As String) As Integer
        '部組_No取得
        Dim M_Bukumi_SQLStr As String
        ' The part-group name is matched only within the given product, so the same 部組名称 under
        ' another product is never returned.
        M_Bukumi_SQLStr = "SELECT 部組No FROM TT_部組管理 WHERE "
        ' 製品_No is a String put into the SQL without quotes, so it must hold numeric text such as
        ' "12".
        M_Bukumi_SQLStr &= "製品分類No = " & 製品_No & " AND "
        M_Bukumi_SQLStr &= "部組名称 = '" & Publication._Q(部組_Name) & "'"
        Dim R_Bukumi As New ADODB.Recordset
        R_Bukumi.Open(M_Bukumi_SQLStr, EcoMDB.Conect, 1, 3, 1)
        ' As in 製品_No_取得, an unmatched name leaves an empty recordset and the field read raises an
        ' error instead of returning a value.
        Return CInt(R_Bukumi.Fields.Item(0).Value)
    End Function

#Region "インポート重複検索関数"
    '-----------------------
    'インポート重複検索関数
    '-----------------------
    '製品名 SEARCH
    Public Function 製品_Name_Check(ByVal 製品_Name As String) As Boolean
        ' Counting instead of reading a row means an unknown name gives a single row holding 0, so
        ' the function can answer False without an error.
        Dim M_SQLStr As String = "SELECT Count(製品形式日本語) From TT_製品概要 "
        M_SQLStr &= "WHERE 製品形式日本語 = '" & Publication._Q(製品_Name) & "'"

        Dim R_Seihin As New ADODB.Recordset
        R_Seihin.Open(M_SQLStr, EcoMDB.Conect, 1, 3, 1)
        ' A count above 0 means the name is already registered; both branches close the recordset
        ' before leaving.
        If R_Seihin.Fields.Item(0).Value > 0 Then
            製品_Name_Check = True
            R_Seihin.Close()
        Else
            R_Seihin.Close()
            Return False
        End If
    End Function
    '部組　SEARCH
    Public Function 部組_Name_Check(ByVal 部組_Name As String, ByVal 製品分類NO As Integer) As Boolean
        Dim M_SQLStr As String
        '部組名称 重複検索
        M_SQLStr = "SELECT Count(部組名称) From TT_部組管理 WHERE "
        ' The duplicate test is per product: the count is limited by 製品分類NO before the part-group
        ' name is compared.
        M_SQLStr &= "製品分類No = " & 製品分類NO & " And "
        M_SQLStr &= "部組名称 = '" & Publication._Q(部組_Name) & "'"

        Dim R_Seihin_Bukumi As New ADODB.Recordset
        R_Seihin_Bukumi.Open(M_SQLStr, EcoMDB.Conect, 1, 3, 1)
        ' True when at least one part group with this name exists under the product.
        If R_Seihin_Bukumi.Fields.Item(0).Value > 0 Then
            部組_Name_Check = True
            R_Seihin_Bukumi.Close()
        Else
            R_Seihin_Bukumi.Close()
            Return False
        End If
    End Function
    'シート名称 SEARCH
    Public Function シート_Name_Check(ByVal 部組_No As String, ByVal 製品分類NO As Integer, ByVal シート名称 As String, ByVal カテゴリ名 As String) As Boolean
        ' カテゴリ名 forms both the table and the column name: with "物流" the query counts 物流シート名称 in
        ' TT_物流シート. It goes into the SQL as is, so it must be a category word for which such a
        ' table exists.
        Dim M_SQLStr As String = "SELECT Count(" & カテゴリ名 & "シート名称) From TT_" & カテゴリ名 & "シート "
        'シート名称 重複検索
        M_SQLStr &= "WHERE 製品分類No = " & 製品分類NO & " AND 部組NO = " & 部組_No & " AND "
        M_SQLStr &= カテゴリ名 & "シート名称 = '" & Publication._Q(シート名称) & "'"

        Dim R_Seihin_Bukumi As New ADODB.Recordset
        R_Seihin_Bukumi.Open(M_SQLStr, EcoMDB.Conect, 1, 3, 1)
        ' True when a sheet of this name already exists under the given product and part group.
        If R_Seihin_Bukumi.Fields.Item(0).Value > 0 Then
            シート_Name_Check = True
            R_Seihin_Bukumi.Close()
        Else
            R_Seihin_Bukumi.Close()
            Return False
        End If
    End Function

#End Region

#Region "インポート関連データ取得(TableNo等)"
    ''----------------------------------------
    ''関連データ取得(TableNo等)
    ''----------------------------------------
    Public Function シート_No_取得(ByVal 製品_No As Integer, ByVal 部組_No As Integer, ByVal シート名称 As String, ByVal TableName As String, ByVal カテゴリ名 As String) As Integer
        Dim M_SQLStr As String
        Dim R_Data As ADODB.Recordset
        ' Here the table name is passed whole and カテゴリ名 only forms the column names: TableName
        ' "TT_物流シート" with カテゴリ名 "物流" reads 物流シート名称NO where 物流シート名称 matches.
        M_SQLStr = "SELECT " & カテゴリ名 & "シート名称NO "
        M_SQLStr &= "FROM " & TableName
        M_SQLStr &= " WHERE 製品分類No = " & 製品_No & " AND 部組NO = " & 部組_No & " AND "
        M_SQLStr &= カテゴリ名 & "シート名称 = '" & Publication._Q(シート名称) & "'"
        R_Data = New ADODB.Recordset
        R_Data.Open(M_SQLStr, EcoMDB.Conect, 1, 3, 1)
        ' Returns the first match's number; an unmatched sheet name raises an error on the field
        ' read.
        Return CInt(R_Data.Fields.Item(0).Value)

    End Function
    'シートNoデータ取得
    Public Function シートNoデータ取得(ByVal I_製品分類NO As Integer, ByVal I_部組NO As Integer, ByVal カテゴリ名称 As String) As String()
        Dim M_SQLStr As String
        Dim R_Data As ADODB.Recordset
        Dim iX As Integer
        ' Collects every sheet number of one category for a product and part group, in the order
        ' the recordset returns them.
        M_SQLStr = "SELECT " & カテゴリ名称 & "シート名称NO "
        M_SQLStr &= "FROM TT_" & カテゴリ名称 & "シート"
        M_SQLStr &= " WHERE 製品分類No = " & I_製品分類NO & " AND 部組NO = " & I_部組NO

        R_Data = New ADODB.Recordset
        R_Data.Open(M_SQLStr, EcoMDB.Conect, 1, 3, 1)
        ' The keyset cursor gives a real RecordCount; 3 rows give lngCount 2 and an array indexed
        ' 0 to 2, while 0 rows give -1.
        Dim lngCount As Integer = R_Data.RecordCount - 1
        '-- コードの取得 --
        If lngCount > -1 Then
            Dim Ary_Cdnm(lngCount) As String    'コードを格納する配列
            '-- 取得したコードを格納 --
            With R_Data
                For iX = 0 To lngCount
                    ' Each value is converted to String as it is stored; MoveNext advances one row
                    ' per array slot.
                    Ary_Cdnm(iX) = .Fields(0).Value
                    .MoveNext()
                Next iX
            End With
            '-- 配列を返す --
            Return Ary_Cdnm
        End If

    End Function

#End Region

#Region "TT_内訳概要"
    'TT_内訳概要 SEARCH
    Public Function TT_内訳概要DataCheack(ByVal 製品No As Integer) As Boolean
        ' Only tells whether the product has at least one row in TT_ステージ用内訳概要; the count itself is
        ' not returned.
        Dim SQLStr As String = "SELECT Count(製品分類NO) From TT_ステージ用内訳概要 WHERE 製品分類NO = " & 製品No
        Dim R_Naiwake As New ADODB.Recordset
        R_Naiwake.Open(SQLStr, EcoMDB.Conect, 1, 3, 1)
        ' Both branches close the recordset; True is returned through the function name.
        If R_Naiwake.Fields.Item(0).Value > 0 Then
            TT_内訳概要DataCheack = True
            R_Naiwake.Close()
        Else
            R_Naiwake.Close()
            Return False
        End If
    End Function
#End Region

#Region "TM_インベントリ"
    'TM_インベントリ SEARCH
    Public Function TM_インベントリキー検索(ByVal 名称 As String) As Object
        Dim sql As String
        Dim ret As New ADODB.Recordset

        ' Looks up the inventory key whose Japanese name matches; the first matching row wins.
        sql = "SELECT インベントリキー FROM TM_インベントリ WHERE インベントリ名称日本語 = '" & Publication._Q(名称) & "'"
        ' Command type -1 leaves ADO to work out the command type. The Open is outside the Try, so
        ' a failing query reaches the caller.
        ret.Open(sql, EcoMDB.Conect, 1, 3, -1)
        Try
            ' With no matching row the field read throws; the Catch shows the exception text and
            ' the function returns Nothing.
            TM_インベントリキー検索 = ret.Fields(0).Value
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function
#End Region

#Region "インポート用テーブルクラス"
    ''------------------------------
    ''インポート用テーブルクラス
    ''------------------------------
#Region "インポート　インベントリ"
    '参照データを読み込み　辞書作成
    Public Function TM_インベントリ_H作成(ByRef インベントリ_H As Hashtable, _
                                ByVal csvdata As Object, _
                                ByRef MaxRows As Integer) As Hashtable
        ' Walks imported rows from index 4 through MaxRows inclusive and fills インベントリ_H, keyed by
        ' column 1, with a C16_インポート_インベントリ per resolved or created entry. Column 9 picks the
        ' mode: 1 matches by Japanese name (column 2) and creates a generated key when none
        ' exists; 2 uses column 1 as the key and inserts it only when absent. Columns 3 to 6 give
        ' the English name and three codes for new rows.
        Dim Work_Key As String
        Dim Work_Seq As Integer
        Dim i As Integer
        Dim rtn As ADODB.Recordset
        Dim rs As ADODB.Recordset
        Dim sql As String

        rtn = New ADODB.Recordset
        rs = New ADODB.Recordset

        '参照データ
        sql = "SELECT * FROM TM_インベントリ WHERE 区分 = 1 Or 2"
        ' All reference rows are read once before the loop, so each row's name lookup is a Find on
        ' this recordset rather than a new query.
        rtn.Open(sql, EcoMDB.Conect, 1, 3, -1)

        For i = 0 To MaxRows
            ' Rows 0 to 3 are skipped; data begins at row index 4.
            If i >= 4 Then
                Dim dt_inv As New C16_インポート_インベントリ
                '①インベントリキーの有無検索
                If csvdata(i, 9) = 1 Then
                    ' Find searches forward from the current row, so the cursor is rewound before
                    ' every search; MoveFirst is only called when the recordset has rows, since it
                    ' fails on an empty one.
                    If Not (rtn.BOF And rtn.EOF) Then
                        rtn.MoveFirst()
                    End If
                    ' The third argument 1 is a forward search; with no match the recordset is
                    ' left at EOF.
                    rtn.Find("インベントリ名称日本語 = '" & Publication._Q(csvdata(i, 2)) & "'", , 1)
                    If Not rtn.EOF Then
                        '①キーが存在する場合
                        dt_inv.Key = rtn.Fields("インベントリキー").Value
                        dt_inv.Name = rtn.Fields("インベントリ名称日本語").Value

                        インベントリ_H(csvdata(i, 1)) = dt_inv
                    Else
                        '②シーケンスNOを取得して新しいキーで保存
                        rs = TM_インベントリ_シーケンス取得(csvdata(i, 4), csvdata(i, 5), csvdata(i, 6))
                        ' Max over codes with no rows comes back as one NULL row, which starts the
                        ' sequence at 1.
                        If IsDBNull(rs.Fields(0).Value) Then
                            Work_Seq = 1
                        Else
                            Work_Seq = rs.Fields(0).Value + 1
                        End If
                        rs.Close()

                        ' Each part is padded to four digits: codes 1, 2, 3 with a current maximum
                        ' sequence of 4 give "0001-0002-0003-0005".
                        Work_Key = Format(csvdata(i, 4), "0000") & "-" & Format(csvdata(i, 5), "0000") & "-" & Format(csvdata(i, 6), "0000") & "-" & Format(Work_Seq, "0000")

                        dt_inv.Key = Work_Key
                        dt_inv.Name = csvdata(i, 2)
                        dt_inv.New_Flg = True
                        インベントリ_H(csvdata(i, 1)) = dt_inv
                        ' The new row is inserted with 区分 1, and column 9 (1 here) is passed on as
                        ' the recycle/reuse flag.
                        TM_インベントリ追加(csvdata(i, 4), csvdata(i, 5), csvdata(i, 6), Work_Seq, Work_Key, 1, csvdata(i, 2), csvdata(i, 3), csvdata(i, 9))
                    End If
                Else
                    ' Mode 2: the imported key is used as it stands. Only a key with no existing
                    ' row is inserted and put into インベントリ_H; rows whose key already exists add
                    ' nothing to the table.
                    If csvdata(i, 9) = 2 Then
                        rs = TM_インベントリ_Key検索(csvdata(i, 1))
                        ' The recordset holds one COUNT(*) row; 0 means the key is not yet in
                        ' TM_インベントリ.
                        If rs.Fields(0).Value = 0 Then
                            rs.Close()
                            'シーケンスNO取得
                            rs = TM_インベントリ_シーケンス取得(csvdata(i, 4), csvdata(i, 5), csvdata(i, 6))
                            If IsDBNull(rs.Fields(0).Value) Then
                                Work_Seq = 1
                            Else
                                Work_Seq = rs.Fields(0).Value + 1
                            End If

                            ' The row keeps the imported key and gets 区分 2, but still takes the
                            ' next sequence number for its three codes, computed as in mode 1.
                            TM_インベントリ追加(csvdata(i, 4), csvdata(i, 5), csvdata(i, 6), Work_Seq, csvdata(i, 1), 2, csvdata(i, 2), csvdata(i, 3), csvdata(i, 9))

                            dt_inv.Key = csvdata(i, 1)
                            dt_inv.Name = csvdata(i, 2)
                            dt_inv.New_Flg = True
                            インベントリ_H(csvdata(i, 1)) = dt_inv

                        End If

                    End If
                End If

            End If

        Next

        ' The Hashtable passed ByRef is filled in place and also returned, so the caller sees the
        ' same object either way.
        rtn.Close()
        Try
            TM_インベントリ_H作成 = インベントリ_H
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try


    End Function

    'インベントリ用シーケンス取得
    Public Function TM_インベントリ_シーケンス取得(ByRef cd1 As Integer, ByRef cd2 As Integer, ByRef cd3 As Integer) As ADODB.Recordset
        Dim sql2 As String
        Dim sq As New ADODB.Recordset


        ' Returns the open recordset with one row holding the highest シーケンスNO for the three codes;
        ' callers read field 0, treat NULL as no rows yet, and close it.
        sql2 = "SELECT Max(シーケンスNO) AS シーケンスNOの最大 FROM TM_インベントリ "
        sql2 += "WHERE コード1= " & cd1
        sql2 += "AND コード2= " & cd2
        sql2 += "AND コード3= " & cd3

        sq.Open(sql2, EcoMDB.Conect, 1, 3, -1)

        Try
            TM_インベントリ_シーケンス取得 = sq
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Function

    'インベントリ追加
    Public Sub TM_インベントリ追加(ByRef cd1 As Integer, ByRef cd2 As Integer, ByRef cd3 As Integer, ByRef sno As Integer, ByRef Key As String, ByVal kubun As Integer, ByRef Text_J_Iname As String, ByRef Text_E_Iname As String, ByRef CheckBox As Integer)
        Dim sql3 As String

        '書き込みデータ
        sql3 = "INSERT INTO TM_インベントリ"
        ' The column list must stay in step with the values below: key, three codes, sequence, 区分,
        ' Japanese name, English name, flag.
        sql3 += " (インベントリキー,コード1,コード2,コード3,シーケンスNO,区分,インベントリ名称日本語,インベントリ名称英語,リサイクルリユースフラグ)"
        sql3 += " values ("
        ' Text values go through Publication._Q and are quoted; the codes, sequence and 区分 are
        ' appended as bare numbers.
        sql3 &= "'" & Publication._Q(Key) & "',"            'キー
        sql3 &= cd1 & ","                   'コード1
        sql3 &= cd2 & ","                   'コード2
        sql3 &= cd3 & ","                   'コード3
        sql3 &= sno & ","                   'シーケンスNO
        sql3 &= kubun & ","                 '区分
        sql3 &= "'" & Publication._Q(Text_J_Iname) & "',"        'インベントリ名称日本語
        sql3 &= "'" & Publication._Q(Text_E_Iname) & "',"        'インベントリ名称英語
        ' The flag arrives as an Integer but is written as quoted text, so 1 is sent as '1'.
        sql3 &= "'" & CheckBox & "' )"      'リサイクルリユースフラグ

        ' Runs straight on the shared connection; no recordset is opened and no result is
        ' returned.
        EcoMDB.Conect.Execute(sql3)


    End Sub

    Public Function TM_インベントリ_Key検索(ByVal Key As String) As Object
        Dim sql2 As String
        Dim sq As New ADODB.Recordset

        ' Counts rows with exactly this key and returns the open recordset, so the caller reads
        ' field 0 (0 or more) and closes it.
        sql2 = "SELECT COUNT(*) "
        sql2 += "FROM TM_インベントリ "
        sql2 += "WHERE インベントリキー ='" & Publication._Q(Key) & "'"

        sq.Open(sql2, EcoMDB.Conect, 1, 3, -1)

        Try
            TM_インベントリ_Key検索 = sq
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Function

#End Region

#Region "インポート　サイト配分項目"
    ''サイト配分項目
    Public Function TM_サイト配分項目検索(ByVal Name As String) As Object
        Dim sql As String
        Dim ret As New ADODB.Recordset

        '区分=1のデータ取得
        sql = "SELECT 配分項目NO "
        sql += "FROM TM_サイト配分項目 "
        ' An empty name matches rows whose 配分項目名称 is NULL, because a NULL column never equals '';
        ' "" therefore gives WHERE 配分項目名称 IS NULL AND 区分 = 1.
        If Name = "" Then
            sql += "WHERE 配分項目名称 IS NULL "
        Else
            sql += "WHERE 配分項目名称 =" & "'" & Publication._Q(Name) & "'"
        End If

        sql += "AND 区分 = 1"

        ret.Open(sql, EcoMDB.Conect, 1, 3, -1)

        Try
            TM_サイト配分項目検索 = ret
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Function

#End Region

#Region "インポート　特性化係数"
    '特性化係数選択
    Public Function TM_特性化係数選択更新(ByRef kubun As Integer, ByRef WTokuKey As String, ByRef WTokuSeqKey As String) As Object
        Dim sql As String

        '選択区分更新
        sql = "UPDATE TM_特性化係数選択 SET TM_特性化係数選択.選択区分 = "
        ' Sets 選択区分 to kubun on the selection rows with this 縦軸キー and sequence; WTokuSeqKey goes
        ' in unquoted, so it must be numeric text. The function returns Nothing.
        sql &= kubun
        sql &= " WHERE 縦軸キー = '" & Publication._Q(WTokuKey) & "' And "
        sql &= " シーケンスNO = " & WTokuSeqKey

        EcoMDB.Conect.Execute(sql)
    End Function

    '特性化係数追加
    Public Function TM_特性化係数追加(ByRef WTokuKey As String, ByRef WTokuSeqKey As String) As Object
        Dim sql As String

        ' Copies the matching selection rows into TM_特性化係数 in one INSERT … SELECT on the database
        ' side, for the same 縦軸キー and sequence that TM_特性化係数選択更新 updates.
        sql = "INSERT INTO TM_特性化係数 ( "
        sql &= " 特性化係数キー, "
        sql &= " コード1, "
        sql &= " コード2, "
        sql &= " コード3, "
        sql &= " シーケンスNO, "
        sql &= " 縦軸キー, "
        sql &= " 縦軸シーケンスNO, "
        sql &= " 単位, "
        sql &= " 値 "
        sql &= " )"
        sql &= " SELECT "
        ' The new key is the first 14 characters of the selection key, the width of three
        ' four-digit codes joined by hyphens such as "0012-0034-0056".
        sql &= " Left([特性化係数キー],14), "
        sql &= " コード1, "
        sql &= " コード2, "
        sql &= " コード3, "
        sql &= " シーケンスNO, "
        sql &= " 縦軸キー, "
        ' シーケンスNO fills both the sequence and 縦軸シーケンスNO columns, and the unit is always 'kg'.
        sql &= " シーケンスNO, "
        sql &= " 'kg', "
        sql &= " 値"
        sql &= " FROM TM_特性化係数選択"
        sql &= " WHERE 縦軸キー = '" & Publication._Q(WTokuKey) & "' And "
        sql &= " シーケンスNO = " & WTokuSeqKey

        EcoMDB.Conect.Execute(sql)
    End Function

    '特性化係数キー検索
    Public Function TM_特性化係数キー検索(ByVal Key As String, ByVal sno As String) As Boolean
        ' Counts selection rows with this 縦軸キー and sequence; sno goes in unquoted, so it must be
        ' numeric text.
        Dim SQLStr As String = "SELECT "
        SQLStr &= "Count(*) "
        SQLStr &= "From TM_特性化係数選択 "
        SQLStr &= "WHERE "
        SQLStr &= "縦軸キー = '" & Publication._Q(Key) & "' AND "
        SQLStr &= "シーケンスNO = " & sno

        Dim R_Naiwake As New ADODB.Recordset
        R_Naiwake.Open(SQLStr, EcoMDB.Conect, 1, 3, 1)
        ' True when at least one such row exists; both branches close the recordset.
        If R_Naiwake.Fields.Item(0).Value > 0 Then
            TM_特性化係数キー検索 = True
            R_Naiwake.Close()
        Else
            R_Naiwake.Close()
            Return False
        End If
    End Function
#End Region

#End Region

#Region "文字列比較"
    '----------------------------------------
    '文字列比較
    '----------------------------------------
    Public Function G_Str_Split(ByRef TextLine As String, ByRef Delimiter As String)
        ' Splits one line into its items with GetStrItem and returns them as a String array; with
        ' no declared return type the caller receives it as Object.
        Dim i_mojicnt As Integer
        Dim ITEM As String
        ' FRIST is never assigned, so the first call passes False, which makes GetStrItem start at
        ' position 1 of this line; later calls pass True to continue where it stopped.
        Dim FRIST As Boolean
        ' Starts with one slot; the array is grown to i_mojicnt + 1 items as each item is read.
        Dim Tmp_Str As String() : ReDim Tmp_Str(0)

        i_mojicnt = -1
        ITEM = GetStrItem(TextLine, FRIST, Delimiter)  '空文字があってもよいのでcallの仕方工夫
        ' GetStrItem returns Chr(0) when the line is used up, while "" is a genuine empty item, so
        ' the loop tests for Chr(0). With delimiter ",", "a, b,,c" gives "a", "b", "", "c".
        While ITEM <> Chr(0)
            i_mojicnt = i_mojicnt + 1
            ReDim Preserve Tmp_Str(i_mojicnt)
            Tmp_Str(i_mojicnt) = ITEM
            ' Line feeds are removed from each item after it is read.
            Tmp_Str(i_mojicnt) = Replace(Tmp_Str(i_mojicnt), Chr(10), "")       'set LF remove
            '2008-2-9 CRLF対応
            Tmp_Str(i_mojicnt) = Replace(Tmp_Str(i_mojicnt), Chr(13) & Chr(10), "")       'set CR & LF remove
            ITEM = GetStrItem(TextLine, True, Delimiter)  '空文字があってもよいのでcallの仕方工夫
        End While
        ' An empty line still gives one item: GetStrItem returns "" once before Chr(0), so the
        ' result is a one-element array holding "".
        Return Tmp_Str
    End Function

    ''' <summary>
    ''' Line length and 1-based read position kept between GetStrItem calls; as instance fields they
    ''' let one instance split only one line at a time.
    ''' </summary>
    Private arec_len As Integer
    Private pointer As Integer
    ''' <summary>
    ''' Returns the next item of rec from pointer and leaves pointer just past the delimiter that
    ''' ended it. init False resets pointer to 1 and stores the line's length; rec itself is not
    ''' changed.
    ''' </summary>
    Public Function GetStrItem(ByRef rec As String, ByRef init As Boolean, ByRef Delimiter As String) As String
        Dim CKptr As Short
        Dim StrTop As Integer
        If init = False Then
            pointer = 1                 '読込開始位置
            arec_len = rec.Length       '行バッファ長
        End If
        'Delimiterのあるポインターまでの前の空文字を読み飛ばす
        For pointer = pointer To arec_len
            If Mid(rec, pointer, 1) <> " " Then
                Exit For
            End If
        Next
        'Tab が真後ろにある時の処理
        If pointer > arec_len + 1 Then      '2006-02-09追加<=NULL時にNULLを返すようにする（カンマ以降の空読込対応)　　
            GetStrItem = Chr(0)             'nothing to return
        Else
            ' pointer is exactly arec_len + 1 when the line ended in a delimiter or is empty: one
            ' last empty item is returned and pointer moves on, so "a," gives "a", then "", then
            ' Chr(0).
            If pointer > arec_len Then      '2006-02-09追加A<= レコード超えた時の対応
                pointer = pointer + 1
                GetStrItem = ""
            Else
                '最初の文字がTabであった場合（＝空文字を返す）
                If Mid(rec, pointer, 1) = Delimiter Then
                    pointer = pointer + 1
                    GetStrItem = ""
                Else
                    '最初の文字がダブルクォートで始まる場合
                    If Mid(rec, pointer, 1) = Chr(34) Then     'Chr(34) = ダブルクォート
                        ' A quoted item ends only at a quote that is directly followed by the
                        ' delimiter or that ends the line, so delimiters inside the quotes are kept.
                        ' Any other quote makes the scan step over the next character. A doubled
                        ' quote is therefore skipped but not collapsed: "a""b",c gives a""b. Quoted
                        ' items are not trimmed.
                        pointer = pointer + 1
                        StrTop = pointer
                        CKptr = pointer
                        For pointer = CKptr To arec_len
                            If Mid(rec, pointer, 1) = Chr(34) Then
                                If Mid(rec, pointer + 1, 1) = Delimiter OrElse pointer = arec_len Then
                                    Exit For
                                Else
                                    pointer = pointer + 1
                                End If
                            End If
                        Next
                        ' If no closing quote is found, everything after the opening quote up to
                        ' the end of the line is returned.
                        If pointer > arec_len Then
                            GetStrItem = Mid(rec, StrTop)
                        Else
                            ' The closing quote is left out, so "x,y",z gives x,y first. The
                            ' following scan moves to the delimiter after the closing quote; when
                            ' the quote ends the line, pointer finishes at arec_len + 2 and the
                            ' next call returns Chr(0).
                            GetStrItem = Mid(rec, StrTop, pointer - StrTop)
                            pointer = pointer + 1
                            For pointer = pointer To arec_len
                                If Mid(rec, pointer, 1) = Delimiter Then
                                    Exit For
                                End If
                            Next
                        End If
                        ' Steps past the delimiter so the next call starts on the following item.
                        pointer = pointer + 1
                    Else
                        ' Unquoted item: runs to the next delimiter or to the end of the line.
                        StrTop = pointer
                        For pointer = pointer To arec_len
                            If Mid(rec, pointer, 1) = Delimiter Then
                                Exit For
                            End If
                        Next
                        If pointer > arec_len Then
                            ' No delimiter left: the rest of the line is the last item, and with
                            ' the increment below pointer becomes arec_len + 2, so the next call
                            ' returns Chr(0).
                            GetStrItem = RTrim(Mid(rec, StrTop))
                        Else
                            GetStrItem = RTrim(Mid(rec, StrTop, pointer - StrTop))
                        End If
                        ' Moves past the delimiter that ended this item.
                        pointer = pointer + 1
                    End If
                End If
            End If
        End If
    End Function

#End Region

#Region "ImportExcel　検索処理"
#Region "ファイルＤＳ"
    ''-----------------
    ''    ファイルＤＳ
    ''-----------------
    Public Function F01_DS_Check(ByRef Chk_Data As String, ByRef F01_Kubun As String, ByRef F01_Key As String) As Boolean '20090427
        ' Resolves a name to a key, trying three tables in order and reporting the source in
        ' F01_Kubun: a TM_原単位選択 entry gives "0"; an unselected TM_特性化係数選択 entry is registered as a
        ' new inventory item and gives "2"; an existing TM_インベントリ name gives "2". Returns False
        ' for an empty name or when none matches, otherwise True.
        Dim M_SQLStr As String 'SQL文作成用ワーク
        '20090427追加↓
        Dim R_Yugen As ADODB.Recordset
        Dim Tokusei_Key As String
        Dim Tokusei_Seq_NO As String
        Dim Unit_Key As String
        Dim Unit_Sequence As Integer
        Dim Final_Key(2) As Integer
        '----------↑
        M_SQLStr = "" 'ワークを初期化
        '20090427
        If Chk_Data = "" Then
            F01_DS_Check = False
        Else
            ' The result is set True in advance, so every later path that does not Return False
            ' reports success.
            F01_DS_Check = True
            F01_Kubun = "" '20090427
            F01_Key = "" '20090427
            '単位データ取得

            M_SQLStr = "SELECT 原単位キー FROM TM_原単位選択 WHERE 原単位名称日本語 = '" & Publication._Q(Chk_Data) & "'"
            '20090427 修正↓
            R_Yugen = New ADODB.Recordset
            Dim Work_R As ADODB.Recordset
            R_Yugen.Open(M_SQLStr, EcoMDB.Conect, 1, 3, 1)
            ' First choice: a unit-value entry with this Japanese name; only the first row's key
            ' is taken.
            If R_Yugen.RecordCount <> 0 Then
                F01_Kubun = "0"
                F01_Key = R_Yugen.Fields.Item(0).Value
                R_Yugen.Close()
            Else
                R_Yugen.Close()
                M_SQLStr = "SELECT "
                M_SQLStr &= " 縦軸キー, 特性化係数名称日本語, 特性化係数名称英語, シーケンスNO"
                M_SQLStr &= " FROM "
                M_SQLStr &= " TM_特性化係数選択"
                M_SQLStr &= " WHERE "
                M_SQLStr &= " 特性化係数名称日本語 = '" & Publication._Q(Chk_Data) & "' And "
                ' Only entries not yet taken over (選択区分 = 0) qualify. The UPDATE below sets them
                ' to 1, so importing the same name again skips this branch and finds the inventory
                ' row inserted here in the last lookup.
                M_SQLStr &= " 選択区分 = 0"
                R_Yugen = New ADODB.Recordset
                R_Yugen.Open(M_SQLStr, EcoMDB.Conect, 1, 3, 1)
                ' RecordCount is used as a Boolean: any nonzero count means a match.
                If R_Yugen.RecordCount Then
                    Tokusei_Key = R_Yugen.Fields.Item(0).Value
                    Dim Hato As String = Publication.Null_Check(R_Yugen.Fields.Item(1))
                    Dim Henshu As String = Publication.Null_Check(R_Yugen.Fields.Item(2))
                    Tokusei_Seq_NO = Publication.Null_Check(R_Yugen.Fields.Item(3))
                    ' With an empty 縦軸キー nothing is created and the search goes on to TM_インベントリ.
                    If Tokusei_Key <> "" Then
                        M_SQLStr = "SELECT Max(TM_インベントリ.シーケンスNO) AS シーケンスNOの最大"
                        M_SQLStr &= " From TM_インベントリ"
                        ' Like with * matches every inventory key beginning with 縦軸キー, so the new
                        ' row's シーケンスNO continues the numbering under that prefix.
                        M_SQLStr &= " WHERE インベントリキー Like '" & Tokusei_Key & "*'"
                        Work_R = New ADODB.Recordset
                        Work_R.Open(M_SQLStr, EcoMDB.Conect, 1, 3, 1)
                        ' Max over no rows comes back as one row holding NULL, and then the first
                        ' row under 縦軸キー gets シーケンスNO 1.
                        If Not IsDBNull(Work_R.Fields.Item(0).Value) Then
                            Unit_Sequence = Work_R.Fields.Item(0).Value + 1
                        Else
                            Unit_Sequence = 1
                        End If
                        Work_R.Close()
                        ' The key is 縦軸キー, a hyphen and the selection's sequence, while the
                        ' シーケンスNO column gets Unit_Sequence: 縦軸キー "0012-0034-0056", sequence "3"
                        ' and a current maximum of 7 give key "0012-0034-0056-3" and sequence 8.
                        Unit_Key = Tokusei_Key & "-" & Tokusei_Seq_NO

                        ' The codes are read at positions 1, 6 and 11, four characters each, so
                        ' 縦軸キー must have the "0000-0000-0000" layout: "0012-0034-0056" gives 12,
                        ' 34 and 56, and other text makes CInt throw.
                        Final_Key(0) = CInt(Mid$(Tokusei_Key, 1, 4))
                        Final_Key(1) = CInt(Mid$(Tokusei_Key, 6, 4))
                        Final_Key(2) = CInt(Mid$(Tokusei_Key, 11, 4))


                        ' The new inventory row gets 区分 2 and takes its Japanese and English names
                        ' from the selection row.
                        M_SQLStr = "INSERT INTO TM_インベントリ ( "
                        M_SQLStr &= " インベントリキー, "
                        M_SQLStr &= " コード1, "
                        M_SQLStr &= " コード2, "
                        M_SQLStr &= " コード3, "
                        M_SQLStr &= " シーケンスNO, "
                        M_SQLStr &= " 区分, "
                        M_SQLStr &= " インベントリ名称日本語, "
                        M_SQLStr &= " インベントリ名称英語 "
                        M_SQLStr &= " )"
                        M_SQLStr &= " SELECT "
                        M_SQLStr &= "'" & Unit_Key & "', "
                        M_SQLStr &= CStr(Final_Key(0)) & ", "
                        M_SQLStr &= CStr(Final_Key(1)) & ", "
                        M_SQLStr &= CStr(Final_Key(2)) & ", "
                        M_SQLStr &= CStr(Unit_Sequence) & ", "
                        M_SQLStr &= "2, "
                        M_SQLStr &= "'" & Publication._Q(Hato) & "', "
                        M_SQLStr &= "'" & Publication._Q(Henshu) & "'"
                        EcoMDB.Conect.Execute(M_SQLStr)

                        ' Marks every selection row with this Japanese name as taken over, not
                        ' only the one whose key was used.
                        M_SQLStr = "UPDATE TM_特性化係数選択 SET TM_特性化係数選択.選択区分 = 1"
                        M_SQLStr &= " WHERE 特性化係数名称日本語 = '" & Publication._Q(Chk_Data) & "'"
                        EcoMDB.Conect.Execute(M_SQLStr)

                        ' Same copy as TM_特性化係数追加, but chosen by Japanese name rather than key and
                        ' sequence, so every row of that name is copied.
                        M_SQLStr = "INSERT INTO TM_特性化係数 ( "
                        M_SQLStr &= " 特性化係数キー, "
                        M_SQLStr &= " コード1, "
                        M_SQLStr &= " コード2, "
                        M_SQLStr &= " コード3, "
                        M_SQLStr &= " シーケンスNO, "
                        M_SQLStr &= " 縦軸キー, "
                        M_SQLStr &= " 縦軸シーケンスNO, "
                        M_SQLStr &= " 単位, "
                        M_SQLStr &= " 値 "
                        M_SQLStr &= " )"
                        M_SQLStr &= " SELECT "
                        M_SQLStr &= " Left([特性化係数キー],14), "
                        M_SQLStr &= " コード1, "
                        M_SQLStr &= " コード2, "
                        M_SQLStr &= " コード3, "
                        M_SQLStr &= " シーケンスNO, "
                        M_SQLStr &= " 縦軸キー, "
                        M_SQLStr &= " シーケンスNO, "
                        M_SQLStr &= " 'kg', "
                        M_SQLStr &= " 値"
                        M_SQLStr &= " FROM TM_特性化係数選択"
                        M_SQLStr &= " WHERE 特性化係数名称日本語 = '" & Publication._Q(Chk_Data) & "'"
                        EcoMDB.Conect.Execute(M_SQLStr)

                        ' Reports the new inventory key and leaves with the True set earlier.
                        F01_Kubun = "2"
                        F01_Key = Unit_Key
                        R_Yugen.Close()
                        Exit Function
                    End If
                End If
                ' Reached when no unselected entry matched or its key was empty; the recordset is
                ' still open on both paths.
                R_Yugen.Close()

                ' Last choice: an inventory entry already holding this Japanese name.
                M_SQLStr = "SELECT インベントリキー FROM TM_インベントリ WHERE インベントリ名称日本語 = '" & Publication._Q(Chk_Data) & "'"
                R_Yugen = New ADODB.Recordset
                R_Yugen.Open(M_SQLStr, EcoMDB.Conect, 1, 3, 1)
                If R_Yugen.RecordCount <> 0 Then
                    F01_Kubun = "2"
                    F01_Key = R_Yugen.Fields.Item(0).Value
                    R_Yugen.Close()
                Else
                    R_Yugen.Close()
                    Return False
                End If
            End If
        End If
    End Function
#End Region

#Region "ファイル区分 And 廃棄物種分類"
    ''------------------------------------
    ''    ファイル区分 And 廃棄物種分類
    ''------------------------------------
    Public Function F01_Bunrui_Check(ByRef Chk_Data As String, ByRef FLG As Short) As Short
        ' Maps a category name to its number: FLG 0 searches consumable classes, FLG 1 emission
        ' classes. Any other FLG runs no query; that, an unknown name or a non-numeric value
        ' returns 0.
        Dim M_SQLStr As String 'SQL文作成用ワーク
        Dim R_Seihin_Bukumi As ADODB.Recordset
        F01_Bunrui_Check = 0
        M_SQLStr = ""
        If FLG = 0 Then
            M_SQLStr = "SELECT サイト消耗品分類NO FROM TM_サイト消耗品分類 WHERE "
            M_SQLStr &= " サイト消耗品分類 = '" & Publication._Q(Chk_Data) & "'"
        ElseIf FLG = 1 Then
            M_SQLStr = "SELECT サイト排出物分類NO FROM TM_サイト排出物分類 WHERE "
            M_SQLStr &= " サイト排出物分類 = '" & Publication._Q(Chk_Data) & "'"
        End If
        If M_SQLStr <> "" Then
            R_Seihin_Bukumi = New ADODB.Recordset
            R_Seihin_Bukumi.Open(M_SQLStr, EcoMDB.Conect, 1, 3, 1)
            If R_Seihin_Bukumi.RecordCount <> 0 Then
                ' IsNumeric guards the conversion to Short; a NULL value is not numeric and leaves
                ' the result at 0.
                If IsNumeric(R_Seihin_Bukumi.Fields.Item(0).Value) = True Then
                    F01_Bunrui_Check = R_Seihin_Bukumi.Fields.Item(0).Value
                End If
                R_Seihin_Bukumi.Close()
            Else
                R_Seihin_Bukumi.Close()
            End If
        End If
    End Function
#End Region

#Region "TableデータCheck"
    ''----------------------
    ''    TableデータCheck
    ''----------------------
    Public Function F01_ImportData_Check(ByRef Seihin_NO As Short,
                                         ByRef Sheet_NO As String,
                                         ByRef FLG As Short,
                                         ByVal bukumi_No As Integer) _
                                         As Boolean
        ' Rechecks the stored data of one sheet chosen by FLG (1 product, 2 site, 3 logistics, 4
        ' use, 5 disposal) and writes 中間保存フラグ 1 when all required items are filled, 0 at the first
        ' gap. FLG 3 to 5 also check the product's stage breakdown summary and write its own flag.
        ' Returns False when either flag ends at 0; a missing product or site sheet row, or any
        ' other FLG, returns True without writing.
        Dim M_SQLStr As String 'SQL文作成用ワーク
        Dim R_Data As ADODB.Recordset
        Dim R_Data2 As ADODB.Recordset
        Dim i2 As Integer
        Dim i3 As Boolean
        ' Starts at 1 and is only ever lowered to 0; each failed check jumps straight to the
        ' UPDATE, so later checks are skipped.
        Dim F01_IM_Flg As Short = 1 '中間保存フラグ(1=全項目入力済み,0=未入力項目有り)
        ' Only FLG 3 to 5 can lower this; for FLG 1 and 2 the sheet flag alone decides the result.
        Dim F01_K_Flg As Short = 1 '内訳概要用中間保存フラグ(1=全項目入力済み,0=未入力項目有り)
        Dim Okurimoto_Title As String = ""
        F01_ImportData_Check = True
        If FLG = 1 Then
            M_SQLStr = "SELECT "
            M_SQLStr &= " 実施者名, "
            M_SQLStr &= " 記入完了日, "
            M_SQLStr &= " 報告場所名, "
            M_SQLStr &= " 調査期間, "
            M_SQLStr &= " 開始月, "
            M_SQLStr &= " 終了月"
            M_SQLStr &= " From "
            M_SQLStr &= " TT_製品用シート"
            M_SQLStr &= " WHERE "
            M_SQLStr &= " 製品分類NO = " & Seihin_NO & " AND "
            M_SQLStr &= " 部組NO = " & bukumi_No & " And "
            M_SQLStr &= " 製品用シート名称NO = " & Sheet_NO
            R_Data = New ADODB.Recordset
            R_Data.Open(M_SQLStr, EcoMDB.Conect, 1, 3, 1)
            ' All six header items are required: name, place and period must be non-empty, and
            ' completion date, start month and end month must parse as dates.
            If R_Data.RecordCount <> 0 Then

                If Publication.Null_Check(R_Data.Fields.Item(0)) = "" Then
                    F01_IM_Flg = 0
                    R_Data.Close()
                    GoTo Process_Exit
                End If
                If IsDate(Publication.Null_Check(R_Data.Fields.Item(1))) = False Then
                    F01_IM_Flg = 0
                    R_Data.Close()
                    GoTo Process_Exit
                End If
                If Publication.Null_Check(R_Data.Fields.Item(2)) = "" Then
                    F01_IM_Flg = 0
                    R_Data.Close()
                    GoTo Process_Exit
                End If
                If Publication.Null_Check(R_Data.Fields.Item(3)) = "" Then
                    F01_IM_Flg = 0
                    R_Data.Close()
                    GoTo Process_Exit
                End If
                If IsDate(Publication.Null_Check(R_Data.Fields.Item(4))) = False Then
                    F01_IM_Flg = 0
                    R_Data.Close()
                    GoTo Process_Exit
                End If
                If IsDate(Publication.Null_Check(R_Data.Fields.Item(5))) = False Then
                    F01_IM_Flg = 0
                    R_Data.Close()
                    GoTo Process_Exit
                End If
                ' Next check: each component's 質量 must agree with the sum of its 重量 rows.
                R_Data.Close()
                M_SQLStr = "SELECT "
                M_SQLStr &= " 質量, "
                M_SQLStr &= " 行番号"
                M_SQLStr &= " From "
                M_SQLStr &= " TT_製品用シート_構成部品"
                M_SQLStr &= " WHERE "
                M_SQLStr &= " 製品分類NO = " & Seihin_NO & " AND "
                M_SQLStr &= " 製品用シート名称NO = " & Sheet_NO
                R_Data = New ADODB.Recordset
                R_Data.Open(M_SQLStr, EcoMDB.Conect, 1, 3, 1)
                If R_Data.RecordCount = 0 Then
                    R_Data.Close()
                Else
                    ' For each component row, the weights stored under the 構成部品NO equal to that
                    ' row's 行番号 are summed.
                    While Not R_Data.EOF
                        i3 = IsNumeric(Publication.Null_Check(R_Data.Fields.Item(0)))
                        M_SQLStr = "SELECT Sum(重量)"
                        M_SQLStr &= " From "
                        M_SQLStr &= " TT_製品用シート_重量"
                        M_SQLStr &= " Where "
                        M_SQLStr &= " 製品分類NO = " & Seihin_NO & " AND "
                        M_SQLStr &= " 製品用シート名称NO = " & Sheet_NO
                        M_SQLStr &= " GROUP BY "
                        M_SQLStr &= " 構成部品NO"
                        M_SQLStr &= " HAVING "
                        ' GROUP BY with HAVING limits the sum to this one component; a component
                        ' with no weight rows gets no row back and passes.
                        M_SQLStr &= " 構成部品NO = " & Publication.Null_Check(R_Data.Fields.Item(1))
                        R_Data2 = New ADODB.Recordset
                        R_Data2.Open(M_SQLStr, EcoMDB.Conect, 1, 3, 1)
                        If R_Data2.RecordCount = 0 Then
                            R_Data2.Close()
                        Else
                            ' A non-numeric sum fails only when the component's mass is numeric.
                            If IsNumeric(Publication.Null_Check(R_Data2.Fields.Item(0))) = False Then
                                If i3 = True Then
                                    F01_IM_Flg = 0
                                    R_Data.Close()
                                    R_Data2.Close()
                                    GoTo Process_Exit
                                End If
                            End If
                            ' Any difference between the mass and the summed weight, after both
                            ' pass through Publication.Null_Check, marks the sheet incomplete.
                            If Publication.Null_Check(R_Data.Fields.Item(0)) <> Publication.Null_Check(R_Data2.Fields.Item(0)) Then
                                F01_IM_Flg = 0
                                R_Data.Close()
                                R_Data2.Close()
                                GoTo Process_Exit
                            End If
                        End If
                        R_Data2.Close()
                        R_Data.MoveNext()
                    End While
                    R_Data.Close()
                End If
                ' Each DS item must have a Japanese name and a key other than "9999-9999-9999".
                M_SQLStr = "SELECT "
                M_SQLStr &= " 製品DS項目日本語, "
                M_SQLStr &= " 製品DS項目キー"
                M_SQLStr &= " From "
                M_SQLStr &= " TT_製品用シート_製品DS項目"
                M_SQLStr &= " Where "
                M_SQLStr &= " 製品分類NO = " & Seihin_NO & " AND "
                M_SQLStr &= " 製品用シート名称NO = " & Sheet_NO
                R_Data = New ADODB.Recordset
                R_Data.Open(M_SQLStr, EcoMDB.Conect, 1, 3, 1)
                If R_Data.RecordCount = 0 Then
                    R_Data.Close()
                Else
                    While Not R_Data.EOF
                        If Publication.Null_Check(R_Data.Fields.Item(0)) = "" Then
                            F01_IM_Flg = 0
                            R_Data.Close()
                            GoTo Process_Exit
                        End If
                        If Publication.Null_Check(R_Data.Fields.Item(1)) = "9999-9999-9999" Then
                            F01_IM_Flg = 0
                            R_Data.Close()
                            GoTo Process_Exit
                        End If
                        R_Data.MoveNext()
                    End While
                    R_Data.Close()
                End If
            Else
                ' No sheet row: the function returns True and no flag is written.
                R_Data.Close()
                Exit Function
            End If
Process_Exit:
            ' Every failed check jumps here, so the flag is written whatever the outcome.
            M_SQLStr = "UPDATE "
            M_SQLStr &= " TT_製品用シート SET "
            M_SQLStr &= " 中間保存フラグ = " & F01_IM_Flg
            M_SQLStr &= " WHERE "
            M_SQLStr &= " 製品分類NO = " & Seihin_NO & " AND "
            M_SQLStr &= " 部組NO = " & bukumi_No & " And "
            M_SQLStr &= " 製品用シート名称NO = " & Sheet_NO
            EcoMDB.Conect.Execute(M_SQLStr)
        ElseIf FLG = 2 Then
            M_SQLStr = "SELECT "
            M_SQLStr &= " 実施者名, "
            M_SQLStr &= " 記入完了日, "
            M_SQLStr &= " 報告場所名, "
            M_SQLStr &= " 調査期間, "
            M_SQLStr &= " 開始月, "
            M_SQLStr &= " 終了月"
            M_SQLStr &= " From "
            M_SQLStr &= " TT_サイト用シート"
            M_SQLStr &= " WHERE "
            M_SQLStr &= " 製品分類NO = " & Seihin_NO & " AND "
            M_SQLStr &= " 部組NO = " & bukumi_No & " And "
            M_SQLStr &= " サイト用シート名称NO = " & Sheet_NO
            R_Data = New ADODB.Recordset
            R_Data.Open(M_SQLStr, EcoMDB.Conect, 1, 3, 1)
            ' The same six header checks as the product sheet.
            If R_Data.RecordCount <> 0 Then
                If Publication.Null_Check(R_Data.Fields.Item(0)) = "" Then
                    F01_IM_Flg = 0
                    R_Data.Close()
                    GoTo Sheet_Process_Error
                End If
                If IsDate(Publication.Null_Check(R_Data.Fields.Item(1))) = False Then
                    F01_IM_Flg = 0
                    R_Data.Close()
                    GoTo Sheet_Process_Error
                End If
                If Publication.Null_Check(R_Data.Fields.Item(2)) = "" Then
                    F01_IM_Flg = 0
                    R_Data.Close()
                    GoTo Sheet_Process_Error
                End If
                If Publication.Null_Check(R_Data.Fields.Item(3)) = "" Then
                    F01_IM_Flg = 0
                    R_Data.Close()
                    GoTo Sheet_Process_Error
                End If
                If IsDate(Publication.Null_Check(R_Data.Fields.Item(4))) = False Then
                    F01_IM_Flg = 0
                    R_Data.Close()
                    GoTo Sheet_Process_Error
                End If
                If IsDate(Publication.Null_Check(R_Data.Fields.Item(5))) = False Then
                    F01_IM_Flg = 0
                    R_Data.Close()
                    GoTo Sheet_Process_Error
                End If
                R_Data.Close()
                ' Every product-name row of the site sheet must be non-empty.
                M_SQLStr = "SELECT "
                M_SQLStr &= " 製品名"
                M_SQLStr &= " From "
                M_SQLStr &= " TM_サイト用シート_製品名"
                M_SQLStr &= " Where "
                M_SQLStr &= " 製品分類NO = " & Seihin_NO & " AND "
                M_SQLStr &= " サイト用シート名称NO = " & Sheet_NO
                R_Data = New ADODB.Recordset
                R_Data.Open(M_SQLStr, EcoMDB.Conect, 1, 3, 1)
                If R_Data.RecordCount = 0 Then
                    R_Data.Close()
                Else
                    While Not R_Data.EOF
                        If Publication.Null_Check(R_Data.Fields.Item(0)) = "" Then
                            F01_IM_Flg = 0
                            R_Data.Close()
                            GoTo Sheet_Process_Error
                        End If
                        R_Data.MoveNext()
                    End While
                    R_Data.Close()
                End If
                ' An allocation row whose 配分項目NO is "0" counts as not chosen.
                M_SQLStr = "SELECT "
                M_SQLStr &= " 配分項目NO"
                M_SQLStr &= " From "
                M_SQLStr &= " TM_サイト用シート_配分項目"
                M_SQLStr &= " Where "
                M_SQLStr &= " 製品分類NO = " & Seihin_NO & " AND "
                M_SQLStr &= " サイト用シート名称NO = " & Sheet_NO
                R_Data = New ADODB.Recordset
                R_Data.Open(M_SQLStr, EcoMDB.Conect, 1, 3, 1)
                If R_Data.RecordCount = 0 Then
                    R_Data.Close()
                Else
                    While Not R_Data.EOF
                        If Publication.Null_Check(R_Data.Fields.Item(0)) = "0" Then
                            F01_IM_Flg = 0
                            R_Data.Close()
                            GoTo Sheet_Process_Error
                        End If

                        R_Data.MoveNext()
                    End While
                    R_Data.Close()
                End If
                ' The loop runs twice, consumables (i2 0) then emissions (i2 1), building table
                ' and column names from I_M_Title; i2 1 reads サイト排出物分類NO from TT_サイト用シート_サイト排出物.
                i2 = 0
                Do
                    Dim I_M_Title As String
                    If i2 = 0 Then
                        I_M_Title = "消耗品"
                    End If
                    If i2 = 1 Then
                        I_M_Title = "排出物"
                    End If
                    M_SQLStr = "SELECT "
                    M_SQLStr &= " サイト" & I_M_Title & "分類NO, "
                    M_SQLStr &= " 名称項目キー, "
                    M_SQLStr &= " 量, "
                    M_SQLStr &= " 期間月, "
                    M_SQLStr &= " 月, "
                    M_SQLStr &= " 台 "
                    M_SQLStr &= " From "
                    M_SQLStr &= " TT_サイト用シート_サイト" & I_M_Title
                    M_SQLStr &= " Where "
                    M_SQLStr &= " 製品分類NO = " & Seihin_NO & " AND "
                    M_SQLStr &= " サイト用シート名称NO = " & Sheet_NO

                    R_Data = New ADODB.Recordset
                    R_Data.Open(M_SQLStr, EcoMDB.Conect, 1, 3, 1)
                    If R_Data.RecordCount <> 0 Then
                        While Not R_Data.EOF
                            ' Each row needs a class other than "0", a name key, and numeric
                            ' quantity, period months, month and 台; Exit Do at the first failure
                            ' leads straight to the UPDATE.
                            If Publication.Null_Check(R_Data.Fields.Item(0)) = "0" Then
                                F01_IM_Flg = 0
                                R_Data.Close()
                                Exit Do
                            End If
                            If Publication.Null_Check(R_Data.Fields.Item(1)) = "" Then
                                F01_IM_Flg = 0
                                R_Data.Close()
                                Exit Do
                            End If
                            If IsNumeric(Publication.Null_Check(R_Data.Fields.Item(2))) = False Then
                                F01_IM_Flg = 0
                                R_Data.Close()
                                Exit Do
                            End If
                            '2010-02-10
                            If IsNumeric(Publication.Null_Check(R_Data.Fields.Item(3))) = False Then
                                F01_IM_Flg = 0
                                R_Data.Close()
                                Exit Do

                            End If
                            If IsNumeric(Publication.Null_Check(R_Data.Fields.Item(4))) = False Then
                                F01_IM_Flg = 0
                                R_Data.Close()
                                Exit Do
                            End If
                            If IsNumeric(Publication.Null_Check(R_Data.Fields.Item(5))) = False Then
                                F01_IM_Flg = 0
                                R_Data.Close()
                                Exit Do
                            End If
                            R_Data.MoveNext()
                        End While
                        R_Data.Close()
                    Else
                        R_Data.Close()
                    End If
                    i2 = i2 + 1
                Loop Until i2 > 1
            Else
                ' No site sheet row: returns True without writing a flag.
                R_Data.Close()
                Exit Function
            End If
Sheet_Process_Error:
            M_SQLStr = "UPDATE "
            M_SQLStr &= " TT_サイト用シート SET "
            M_SQLStr &= " 中間保存フラグ = " & F01_IM_Flg
            M_SQLStr &= " WHERE "
            M_SQLStr &= " 製品分類NO = " & Seihin_NO & " AND "
            M_SQLStr &= " 部組NO = " & bukumi_No & " And "
            M_SQLStr &= " サイト用シート名称NO = " & Sheet_NO
            EcoMDB.Conect.Execute(M_SQLStr)
        ElseIf FLG = 3 Or FLG = 4 Or FLG = 5 Then
            ' FLG picks the title used in the table and column names: 3 物流, 4 使用, 5 廃棄, so FLG 4
            ' reads TT_使用シート_使用データ.
            If FLG = 3 Then
                Okurimoto_Title = "物流"
            End If
            If FLG = 4 Then
                Okurimoto_Title = "使用"
            End If
            If FLG = 5 Then
                Okurimoto_Title = "廃棄"
            End If
            M_SQLStr = "SELECT "
            M_SQLStr &= " データ区分NO, "
            M_SQLStr &= " 名称項目キー, "
            M_SQLStr &= " 量, "
            M_SQLStr &= " 大項目, "
            M_SQLStr &= " 中項目 "
            M_SQLStr &= " From "
            M_SQLStr &= " TT_" & Okurimoto_Title & "シート_" & Okurimoto_Title & "データ"
            M_SQLStr &= " Where "
            M_SQLStr &= " 製品分類NO = " & Seihin_NO & " AND "
            M_SQLStr &= Okurimoto_Title & "シート名称NO = " & Sheet_NO
            R_Data = New ADODB.Recordset
            R_Data.Open(M_SQLStr, EcoMDB.Conect, 1, 3, 1)
            ' Each row needs a データ区分NO other than "0" and a name key. The quantity must be numeric
            ' unless データ区分NO is "4" and both 大項目 and 中項目 are filled, in which case it is not
            ' checked.
            If R_Data.RecordCount <> 0 Then
                While Not R_Data.EOF
                    If Publication.Null_Check(R_Data.Fields.Item(0)) = "0" Then
                        F01_IM_Flg = 0
                        R_Data.Close()
                        GoTo Data_Check_End
                    End If
                    If Publication.Null_Check(R_Data.Fields.Item(1)) = "" Then
                        F01_IM_Flg = 0
                        R_Data.Close()
                        GoTo Data_Check_End
                    End If
                    If (Publication.Null_Check(R_Data.Fields.Item(0)) = "4") And _
                        (Publication.Null_Check(R_Data.Fields.Item(3)) <> "") And _
                        (Publication.Null_Check(R_Data.Fields.Item(4)) <> "") Then
                    Else
                        If IsNumeric(Publication.Null_Check(R_Data.Fields.Item(2))) = False Then
                            F01_IM_Flg = 0
                            R_Data.Close()
                            GoTo Data_Check_End
                        End If
                    End If
                    R_Data.MoveNext()
                End While
                R_Data.Close()
' Failed checks land here after closing the recordset; the sheet flag is written either way, and a
' sheet without data rows keeps flag 1.
Data_Check_End:
            Else
                R_Data.Close()
            End If
            M_SQLStr = "UPDATE "
            M_SQLStr &= " TT_" & Okurimoto_Title & "シート SET "
            M_SQLStr &= " 中間保存フラグ = " & F01_IM_Flg
            M_SQLStr &= " WHERE "
            M_SQLStr &= " 製品分類NO = " & Seihin_NO & " AND "
            M_SQLStr &= " 部組NO = " & bukumi_No & " And "
            M_SQLStr &= Okurimoto_Title & "シート名称NO = " & Sheet_NO
            EcoMDB.Conect.Execute(M_SQLStr)

            ' Then the product's stage breakdown summary is checked with the same six header
            ' rules; the sheet number plays no part here.
            M_SQLStr = "SELECT "
            M_SQLStr &= " 実施者名, "
            M_SQLStr &= " 記入完了日, "
            M_SQLStr &= " 報告場所名, "
            M_SQLStr &= " 調査期間, "
            M_SQLStr &= " 開始月, "
            M_SQLStr &= " 終了月 "
            M_SQLStr &= " From "
            M_SQLStr &= " TT_ステージ用内訳概要"
            M_SQLStr &= " WHERE "
            M_SQLStr &= " 製品分類NO = " & Seihin_NO
            F01_K_Flg = 1
            R_Data = New ADODB.Recordset
            R_Data.Open(M_SQLStr, EcoMDB.Conect, 1, 3, 1)
            ' The first summary row found is the one checked.
            If R_Data.RecordCount <> 0 Then
                If Publication.Null_Check(R_Data.Fields.Item(0)) = "" Then
                    F01_K_Flg = 0
                    R_Data.Close()
                    GoTo Naiwake_Update
                End If
                If IsDate(Publication.Null_Check(R_Data.Fields.Item(1))) = False Then
                    F01_K_Flg = 0
                    R_Data.Close()
                    GoTo Naiwake_Update
                End If
                If Publication.Null_Check(R_Data.Fields.Item(2)) = "" Then
                    F01_K_Flg = 0
                    R_Data.Close()
                    GoTo Naiwake_Update

                End If
                If Publication.Null_Check(R_Data.Fields.Item(3)) = "" Then
                    F01_K_Flg = 0
                    R_Data.Close()
                    GoTo Naiwake_Update

                End If
                If IsDate(Publication.Null_Check(R_Data.Fields.Item(4))) = False Then
                    F01_K_Flg = 0
                    R_Data.Close()
                    GoTo Naiwake_Update

                End If
                If IsDate(Publication.Null_Check(R_Data.Fields.Item(5))) = False Then
                    F01_K_Flg = 0
                    R_Data.Close()
                    GoTo Naiwake_Update

                End If
                R_Data.Close()
            Else
                ' With no summary row the summary flag is 0 and its UPDATE is skipped, so the
                ' function returns False.
                F01_K_Flg = 0
                R_Data.Close()
                GoTo hsjfda

            End If
Naiwake_Update:
            M_SQLStr = "UPDATE "
            M_SQLStr &= " TT_ステージ用内訳概要 SET "
            M_SQLStr &= " 中間保存フラグ = " & F01_K_Flg
            M_SQLStr &= " WHERE "
            M_SQLStr &= " 製品分類NO = " & Seihin_NO
            EcoMDB.Conect.Execute(M_SQLStr)
hsjfda:
        End If
        ' For FLG 1 and 2 only F01_IM_Flg can be 0 at this point.
        If F01_IM_Flg = 0 Or F01_K_Flg = 0 Then
            Return False
        End If
        Return True
    End Function
#End Region

#Region "用途配分選択"
    ''--------------
    ''    用途配分選択
    ''--------------
    Public Function F01_Haibun_Sentaku_Check(ByRef Chk_Data As String, ByRef F01_Hai_Key_Cnt As String, ByRef F01_Hai_Key_All() As String) As String
        Dim M_SQLStr As String 'SQL文作成用ワーク
        Dim R_Data As ADODB.Recordset
        Dim i As Integer
        Dim li2 As Boolean
        ' Looks up the allocation choice number by name and returns it only when it appears among
        ' the first F01_Hai_Key_Cnt entries of F01_Hai_Key_All; otherwise "0".
        F01_Haibun_Sentaku_Check = "0"
        M_SQLStr = "SELECT 配分選択NO"
        M_SQLStr &= " FROM TM_サイト配分選択"
        M_SQLStr &= " WHERE "
        M_SQLStr &= " 配分選択名称 = '" & Publication._Q(Chk_Data) & "'"
        R_Data = New ADODB.Recordset
        R_Data.Open(M_SQLStr, EcoMDB.Conect, 1, 3, 1)
        If R_Data.RecordCount = 0 Then
            F01_Haibun_Sentaku_Check = "0"
        Else
            F01_Haibun_Sentaku_Check = Publication.Null_Check(R_Data.Fields.Item(0))
        End If
        R_Data.Close()
        If F01_Haibun_Sentaku_Check <> "0" Then
            li2 = False
            ' The count is text converted to a number for the loop bound, and "0" runs no passes
            ' and rejects every match. With keys "2" and "5" and count "2", a found 5 is returned
            ' as "5" and a found 3 gives "0".
            For i = 0 To F01_Hai_Key_Cnt - 1
                If F01_Hai_Key_All(i) = F01_Haibun_Sentaku_Check Then
                    li2 = True
                    Exit For
                End If
            Next i
            If li2 = False Then
                F01_Haibun_Sentaku_Check = "0"
            End If
        End If
    End Function
#End Region

#Region "用途配分"
    ''----------
    ''    用途配分
    ''----------
    Public Function F01_Haibun_Check(ByRef Chk_Data As String) As String
        Dim M_SQLStr As String 'SQL文作成用ワーク
        Dim R_Data As ADODB.Recordset
        ' Returns the allocation item number for the name, or "" when there is none; unlike
        ' TM_サイト配分項目検索 there is no 区分 filter.
        F01_Haibun_Check = ""
        M_SQLStr = "SELECT 配分項目NO"
        M_SQLStr &= " FROM TM_サイト配分項目"
        M_SQLStr &= " WHERE "
        M_SQLStr &= " 配分項目名称 = '" & Publication._Q(Chk_Data) & "'"
        R_Data = New ADODB.Recordset
        R_Data.Open(M_SQLStr, EcoMDB.Conect, 1, 3, 1)
        If R_Data.RecordCount = 0 Then
            F01_Haibun_Check = ""
        Else
            F01_Haibun_Check = R_Data.Fields.Item(0).Value
        End If
        R_Data.Close()
    End Function
#End Region

#Region "Excel シート名"
    ''-----------------
    ''    Excel シート名
    ''-----------------
    Public Function G_Sheet_Name_Check(ByRef FLG As Short, ByRef Sheet_Name As String, ByRef Seihin_NO As Short, ByVal bukumi_No As Integer) As Boolean
        Dim M_SQLStr As String 'SQL文作成用ワーク
        Dim R_Seihin_Bukumi As ADODB.Recordset
        ' Tells whether a sheet of this name exists under the product and part group. FLG 1 to 5
        ' checks one table (product, site, logistics, use, disposal); FLG 0 checks all five in
        ' that order; any other FLG returns False.
        G_Sheet_Name_Check = False
        If FLG = 0 Or FLG = 1 Then
            M_SQLStr = "SELECT"
            M_SQLStr &= " Count(*)"

            M_SQLStr &= " From TT_製品用シート"
            M_SQLStr &= " WHERE "
            M_SQLStr &= " 製品分類NO = " & Seihin_NO & " And "
            M_SQLStr &= " 部組NO = " & bukumi_No & " And "
            M_SQLStr &= " 製品用シート名称 = '" & Publication._Q(Sheet_Name) & "'"
            R_Seihin_Bukumi = New ADODB.Recordset
            R_Seihin_Bukumi.Open(M_SQLStr, EcoMDB.Conect, 1, 3, 1)
            If R_Seihin_Bukumi.Fields.Item(0).Value > 0 Then
                G_Sheet_Name_Check = True
                R_Seihin_Bukumi.Close()
                ' A hit jumps to the end and skips the remaining tables.
                GoTo Process_End
            Else
                R_Seihin_Bukumi.Close()
            End If
        End If

        If FLG = 0 Or FLG = 2 Then
            M_SQLStr = "SELECT"
            M_SQLStr &= " Count(*)"
            M_SQLStr &= " From TT_サイト用シート"
            M_SQLStr &= " WHERE "
            M_SQLStr &= " 製品分類NO = " & Seihin_NO & " And "
            M_SQLStr &= " 部組NO = " & bukumi_No & " And "
            M_SQLStr &= " サイト用シート名称 = '" & Publication._Q(Sheet_Name) & "'"
            R_Seihin_Bukumi = New ADODB.Recordset
            R_Seihin_Bukumi.Open(M_SQLStr, EcoMDB.Conect, 1, 3, 1)
            If R_Seihin_Bukumi.Fields.Item(0).Value > 0 Then
                G_Sheet_Name_Check = True
                R_Seihin_Bukumi.Close()
                GoTo Process_End
            Else
                R_Seihin_Bukumi.Close()
            End If
        End If

        If FLG = 0 Or FLG = 3 Then
            M_SQLStr = "SELECT"
            M_SQLStr &= " Count(*)"
            M_SQLStr &= " From TT_物流シート"
            M_SQLStr &= " WHERE "
            M_SQLStr &= " 製品分類NO = " & Seihin_NO & " And "
            M_SQLStr &= " 部組NO = " & bukumi_No & " And "
            M_SQLStr &= " 物流シート名称 = '" & Publication._Q(Sheet_Name) & "'"
            R_Seihin_Bukumi = New ADODB.Recordset
            R_Seihin_Bukumi.Open(M_SQLStr, EcoMDB.Conect, 1, 3, 1)
            If R_Seihin_Bukumi.Fields.Item(0).Value > 0 Then
                G_Sheet_Name_Check = True
                R_Seihin_Bukumi.Close()
                GoTo Process_End

            Else
                R_Seihin_Bukumi.Close()
            End If
        End If

        If FLG = 0 Or FLG = 4 Then
            M_SQLStr = "SELECT"
            M_SQLStr &= " Count(*)"
            M_SQLStr &= " From TT_使用シート"
            M_SQLStr &= " WHERE "
            M_SQLStr &= " 製品分類NO = " & Seihin_NO & " And "
            M_SQLStr &= " 部組NO = " & bukumi_No & " And "
            M_SQLStr &= " 使用シート名称 = '" & Publication._Q(Sheet_Name) & "'"
            R_Seihin_Bukumi = New ADODB.Recordset
            R_Seihin_Bukumi.Open(M_SQLStr, EcoMDB.Conect, 1, 3, 1)
            If R_Seihin_Bukumi.Fields.Item(0).Value > 0 Then
                G_Sheet_Name_Check = True
                R_Seihin_Bukumi.Close()
                GoTo Process_End

            Else
                R_Seihin_Bukumi.Close()
            End If
        End If

        If FLG = 0 Or FLG = 5 Then
            M_SQLStr = "SELECT"
            M_SQLStr &= " Count(*)"
            M_SQLStr &= " From TT_廃棄シート"
            M_SQLStr &= " WHERE "
            M_SQLStr &= " 製品分類NO = " & Seihin_NO & " And "
            M_SQLStr &= " 部組NO = " & bukumi_No & " And "
            M_SQLStr &= " 廃棄シート名称 = '" & Publication._Q(Sheet_Name) & "'"
            R_Seihin_Bukumi = New ADODB.Recordset
            R_Seihin_Bukumi.Open(M_SQLStr, EcoMDB.Conect, 1, 3, 1)
            If R_Seihin_Bukumi.Fields.Item(0).Value > 0 Then
                G_Sheet_Name_Check = True
                R_Seihin_Bukumi.Close()
            Else
                R_Seihin_Bukumi.Close()
            End If
        End If
Process_End:
    End Function
#End Region

#Region "計上ステージ"
    ''--------------
    ''    計上ステージ
    ''--------------
    Public Function Keijou_Stage_Get(ByRef Keijou_Stage As String) As Short
        Dim M_SQLStr As String 'SQL文作成用ワーク
        Dim R_Seihin_Bukumi As ADODB.Recordset
        ' Returns the stage number for the name, or -1 when none matches; the value is converted
        ' to Short on assignment.
        M_SQLStr = "SELECT "
        M_SQLStr &= " 計上ステージNO "
        M_SQLStr &= " From "
        M_SQLStr &= " TM_計上ステージ "
        M_SQLStr &= " WHERE "
        M_SQLStr &= " 計上ステージ = '" & Publication._Q(Keijou_Stage) & "'"
        R_Seihin_Bukumi = New ADODB.Recordset
        R_Seihin_Bukumi.Open(M_SQLStr, EcoMDB.Conect, 1, 3, 1)
        If R_Seihin_Bukumi.RecordCount = 0 Then
            Keijou_Stage_Get = -1
        Else
            Keijou_Stage_Get = Publication.Null_Check(R_Seihin_Bukumi.Fields.Item(0))
        End If
        R_Seihin_Bukumi.Close()
    End Function
#End Region

#Region "加工"
    ''----------
    ''    加工
    ''----------
    Public Function F01_Kakou_Check(ByRef Chk_Data As String) As String
        Dim M_SQLStr As String 'SQL文作成用ワーク
        Dim R_Data As ADODB.Recordset
        F01_Kakou_Check = ""
        ' Only unit-value entries classed 加工 and flagged for products (製品用フラグ = 1) match;
        ' otherwise "" is returned.
        M_SQLStr = "SELECT 原単位キー"
        M_SQLStr &= " FROM TM_原単位選択"
        M_SQLStr &= " WHERE 小分類1 = '加工'"
        M_SQLStr &= " And 製品用フラグ = 1 "
        M_SQLStr &= " And 原単位名称日本語 = '" & Publication._Q(Chk_Data) & "'"
        R_Data = New ADODB.Recordset
        R_Data.Open(M_SQLStr, EcoMDB.Conect, 1, 3, 1)
        If R_Data.RecordCount = 0 Then
            F01_Kakou_Check = ""
        Else
            F01_Kakou_Check = R_Data.Fields.Item(0).Value
        End If
        R_Data.Close()
    End Function
#End Region

#Region "組立"
    ''----------
    ''    組立
    ''----------
    Public Function F01_Kumitate_Check(ByRef Chk_Data As String) As String
        Dim M_SQLStr As String 'SQL文作成用ワーク
        Dim R_Data As ADODB.Recordset
        F01_Kumitate_Check = ""
        ' The same lookup as F01_Kakou_Check but for entries classed 組立.
        M_SQLStr = "SELECT 原単位キー"
        M_SQLStr &= " FROM TM_原単位選択"
        M_SQLStr &= " WHERE 小分類1 = '組立'"
        M_SQLStr &= " And 製品用フラグ = 1 "
        M_SQLStr &= " And 原単位名称日本語 = '" & Publication._Q(Chk_Data) & "'"
        R_Data = New ADODB.Recordset
        R_Data.Open(M_SQLStr, EcoMDB.Conect, 1, 3, 1)
        If R_Data.RecordCount = 0 Then
            F01_Kumitate_Check = ""
        Else
            F01_Kumitate_Check = R_Data.Fields.Item(0).Value
        End If
        R_Data.Close()
    End Function
#End Region

#Region "データ区分"
    ''----------------
    ''    データ区分
    ''----------------
    Public Function F01_Data_Kubun_Check(ByRef Chk_Data As String, ByRef Use_Flg As String) As String
        Dim M_SQLStr As String 'SQL文作成用ワーク
        Dim R_Data As ADODB.Recordset
        F01_Data_Kubun_Check = "0"
        M_SQLStr = "SELECT データ区分NO"
        M_SQLStr &= " FROM TM_データ区分"
        M_SQLStr &= " WHERE "
        M_SQLStr &= " データ区分 = '" & Publication._Q(Chk_Data) & "' And "
        ' Use_Flg is a column name placed into the SQL, so the category row must have that column
        ' set to 1; returns "0" when no row qualifies.
        M_SQLStr &= Use_Flg & " = 1"
        R_Data = New ADODB.Recordset
        R_Data.Open(M_SQLStr, EcoMDB.Conect, 1, 3, 1)
        If R_Data.RecordCount = 0 Then
            F01_Data_Kubun_Check = "0"
        Else
            F01_Data_Kubun_Check = R_Data.Fields.Item(0).Value
        End If
        R_Data.Close()
    End Function
#End Region

#Region "Msg_Error"
    ''------------
    ''    Msg_Error
    ''------------
    Public Function Msg_Error(ByVal TableName As String, ByVal 項目Name As String)
        ' Only shows a critical message naming the table and item; the caller must do the
        ' stopping, and the function returns Nothing.
        EMsg.Eco_MsgBox_Cri(TableName & "の " & 項目Name & "においてエラーが発見されました。" & Chr(13) & "処理を中止いたします。")
    End Function
#End Region

#End Region

End Class
