' Builds the recycle/reuse-stage LCI tables for the product class in Product_Data.Gai_No, starting
' from every quantity recorded at the stage that Keijou_Stage_Get returns for "物流". The first half
' runs one query per source: product sheet weights for the '加工' and '組立' keys, product DS items,
' site consumables and emissions, and logistics, use, disposal and recycling data. For each row it
' inserts a key row with one source flag set into TW523_LCI_原単位項目3 and a summed value into
' TW533_LCI_値3. The second half walks the distinct (区分, key) pairs of TW523 in 区分 order and fills
' T523, T533, T543 and T553 through T5XX_Table_Insert. Each 区分 0 key gets its own horizontal
' sequence number and is spread over the inventory axis of TM_原単位, while all other keys share one
' further column at a row found from characterization or inventory order. The work tables must be
' complete before the second half reads them, and each output table is then passed to
' Table計算.File_Output.
Partial Class C06_リサイクル用データ計算_Table5
    ''' <summary>
    ''' Rebuilds the four output tables from scratch on each call, and every statement runs on
    ''' EcoMDB.Conect. No transaction is opened here, so an error part way leaves the rows already
    ''' inserted in place until the next run deletes them.
    ''' </summary>
    Sub T5X3_Table_Create()
        '***************************
        'インベントリタイトル項目作成
        '***************************
        Dim A_Temp(20) As String
        ' Temp533, Temp544 and Temp553 are filled from index 1 and handed to T5XX_Table_Insert as
        ' the column values of T533, T543 and T553. A_Temp plays the same role for T523 with
        ' indices 1 to 20.
        Dim Temp533(6) As String
        Dim Temp544(4) As String, Temp553(5) As String
        ' Stage number that every sheet query below filters on through 計上ステージNO.
        Dim Keijou_Stage As Short
        Dim Buturyu_Open As ADODB.Recordset
        Dim Haiki_Open As ADODB.Recordset
        Dim Siyou_Open As ADODB.Recordset
        Dim Gentani_Open As ADODB.Recordset
        Dim Bunrui_Open As ADODB.Recordset
        Dim Gentanitable_Open As ADODB.Recordset
        Dim Kansetu_Open As ADODB.Recordset
        Dim Temp_Data As ADODB.Recordset
        Dim SQL As String
        Dim x As Short
        Dim Cnt As Integer
        ' Sub_Zikan and GAI_Zikan first hold the '加工' and '組立' keys from TM_原単位選択, 1-based with
        ' slot 0 empty. GAI_Zikan is later reused as the list of TM_原単位 column names. Write_Data
        ' receives the arrays returned by the C06_KMST lookups.
        Dim Sub_Zikan(), GAI_Zikan(), Write_Data() As String
        ' データ区分NO of the '控除' row. Logistics, use, disposal and recycling sums carrying this
        ' データ区分NO are written with their sign flipped.
        Dim Kasan_Data As Short
        Dim Field_List As String
        Dim Gentani_Key As String
        Dim Eikyou_Bunrui() As String
        ' Baika and Kansetu hold the summed '直接' and '間接' values of the current key, and Seikeika
        ' holds the '直接' sum for keys whose 区分 is not 0. All three are Double, because the As
        ' clause applies to every name in the list.
        Dim Baika, Kansetu, Seikeika As Double
        ' Horizontal sequence number written into every output row. It starts at 1 and grows by
        ' one after each 区分 0 key, so all keys of other 区分 share the one number that follows the
        ' last 区分 0 key.
        Dim R_1 As Short
        Dim A As Integer
        ' 区分 of the key handled in the previous loop pass, 0 before the first pass; it decides
        ' when flags are reset and when a T523 row is written.
        Dim B As Short
        Dim Inven_Name() As String

        ' Must be read before any query is built, since its value is pasted into each WHERE clause
        ' as text.
        Keijou_Stage = Table計算.Keijou_Stage_Get("物流")
        ' Clearing both work tables and all four output tables first keeps rows from an earlier
        ' run or another product class out of this run. The flag counts and sums further down read
        ' TW523 and TW533 without a 製品分類NO filter.
        Table計算.Table_Data_Delete("TW523_LCI_原単位項目3")
        Table計算.Table_Data_Delete("TW533_LCI_値3")
        Table計算.Table_Data_Delete("T523_LCI_原単位項目3")
        Table計算.Table_Data_Delete("T533_LCI_値3")
        Table計算.Table_Data_Delete("T543_LCI_原単位値3")
        Table計算.Table_Data_Delete("T553_入力値3")

        '*******************************
        '品別使用重量よりReUseインベントリ作成
        '*******************************

        'ReUse対応　TM_原単位選択  のみ対象

        'テーブル開く
        SQL = "SELECT 原単位キー From TM_原単位選択 WHERE 小分類1 = '加工'"
        ' A keyset cursor is used here, unlike the forward-only reads elsewhere, because
        ' RecordCount is needed to size the array.
        Gentani_Open = New ADODB.Recordset
        Gentani_Open.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, 1)
        ' With no '加工' keys the array is sized 0, and the UBound check before the 外箱 block then
        ' skips that block entirely.
        If Gentani_Open.RecordCount = 0 Then
            ReDim Sub_Zikan(0)
        Else
            ' Moving to the last row and back makes the provider fetch every row so RecordCount is
            ' complete; the cursor ends on the first row for the loop.
            Gentani_Open.MoveLast()
            Gentani_Open.MoveFirst()
            Cnt = 1
            ' Slot 0 stays empty and keys go to 1..RecordCount. For three keys the array has
            ' bounds 0 to 3 and UBound is 3, which the OR chain below walks.
            ReDim Sub_Zikan(Gentani_Open.RecordCount)

            ' Cnt starts at 1 to skip the empty slot 0, so the loop fills exactly RecordCount
            ' entries.
            Do Until Gentani_Open.EOF = True
                Sub_Zikan(Cnt) = Gentani_Open.Fields(0).Value
                Gentani_Open.MoveNext()
                Cnt = Cnt + 1
            Loop
        End If
        ' Closing is needed before reuse, because the same variable is reopened for the '組立' keys.
        Gentani_Open.Close()

        'テーブル開く
        SQL = "SELECT  原単位キー From TM_原単位選択 WHERE 小分類1 = '組立'"
        ' Same read as above for the '組立' keys into GAI_Zikan. An empty result again leaves UBound
        ' at 0 and skips the second weight block.
        Gentani_Open = New ADODB.Recordset
        Gentani_Open.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, 1)
        If Gentani_Open.RecordCount = 0 Then
            ReDim GAI_Zikan(0)
        Else
            Gentani_Open.MoveLast()
            Gentani_Open.MoveFirst()
            Cnt = 1
            ReDim GAI_Zikan(Gentani_Open.RecordCount)

            Do Until Gentani_Open.EOF = True
                GAI_Zikan(Cnt) = Gentani_Open.Fields(0).Value
                Gentani_Open.MoveNext()
                Cnt = Cnt + 1
            Loop
        End If
        Gentani_Open.Close()

        '**********************
        'レコード追加　外箱
        '**********************

        If UBound(Sub_Zikan) <> 0 Then
            ' Sums component weights per sheet for components whose 代表加工形態キー is one of the '加工'
            ' keys, at the current stage and for this product class only. Grouping by 影響種別 keeps
            ' '直接' and '間接' weights apart so they can be totalled separately later.
            SQL = "SELECT " 'この場合、管理は'0'、データ区分も'0'のみ。
            SQL = SQL & " A.製品分類NO, "  '制約（単に分類NOとステージNO)
            SQL = SQL & " A.製品用シート名称NO, "
            SQL = SQL & " B.代表加工形態キー, "
            SQL = SQL & " Sum(C.重量),"
            SQL = SQL & " A.影響種別"
            SQL = SQL & " From "

            SQL = SQL & " TT_製品用シート A, "
            SQL = SQL & " TT_製品用シート_構成部品 B, "
            SQL = SQL & " TT_製品用シート_重量 C"

            SQL = SQL & " Where "
            SQL = SQL & " A.製品用シート名称NO = B.製品用シート名称NO And "
            SQL = SQL & " A.製品用シート名称NO = C.製品用シート名称NO And "
            ' Builds a parenthesised OR chain ending in AND. For keys K1 and K2 the text is (
            ' B.代表加工形態キー = 'K1' OR B.代表加工形態キー = 'K2' ) AND, and for a single key it is (
            ' B.代表加工形態キー = 'K1' ) AND. The join conditions before it therefore stay outside the
            ' OR.
            For Cnt = 1 To UBound(Sub_Zikan)
                If Cnt = 1 Then
                    SQL = SQL & " ( "
                End If
                SQL = SQL & " B.代表加工形態キー = '" & Sql_Text(Sub_Zikan(Cnt)) & "' "
                If Cnt = UBound(Sub_Zikan) Then
                    SQL = SQL & " ) AND "
                Else
                    SQL = SQL & " OR "
                End If
            Next
            SQL = SQL & " A.計上ステージNO = " & CStr(Keijou_Stage) & " And "
            ' Ties each weight row to its own component line; without it every weight of a sheet
            ' would be counted once per matching component.
            SQL = SQL & " B.行番号 = C.構成部品NO"

            SQL = SQL & " GROUP BY "
            SQL = SQL & " A.製品分類NO, "
            SQL = SQL & " A.製品用シート名称NO, "
            SQL = SQL & " B.代表加工形態キー,"
            SQL = SQL & " A.影響種別"

            ' The product class filter sits in HAVING on a grouped column, so it acts like a WHERE
            ' on 製品分類NO.
            SQL = SQL & " Having A.製品分類NO = " & Product_Data.Gai_No

            SQL = SQL & " ORDER BY "
            SQL = SQL & " B.代表加工形態キー"
            Buturyu_Open = New ADODB.Recordset
            ' A forward-only read is enough here, because rows are taken once in order and no
            ' count is needed.
            Buturyu_Open.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)


            Do Until Buturyu_Open.EOF = True
                ' Each weight row becomes a key row with 区分 0, the form key as 原単位キー and only the
                ' product data flag set. The same key gets several rows when several sheets use
                ' it, and the later GROUP BY over TW523 folds them into one.
                SQL = "INSERT INTO TW523_LCI_原単位項目3 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,"
                SQL = SQL & "物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
                SQL = SQL & " VALUES("
                SQL = SQL & Product_Data.Gai_No & ", "
                SQL = SQL & "0,"
                SQL = SQL & "'" & Sql_Text(Buturyu_Open.Fields(2).Value) & "', "
                SQL = SQL & "1,"
                SQL = SQL & "0,"
                SQL = SQL & "0,"
                SQL = SQL & "0,"
                SQL = SQL & "0,"
                SQL = SQL & "0)"

                ' The key row and the value row carry the same 製品分類NO, 区分 and key, which is how
                ' the TW533 sums are matched to TW523 keys in the second half.
                EcoMDB.Conect.Execute(SQL)
                SQL = "INSERT INTO TW533_LCI_値3 (製品分類NO,区分,キー,値,影響種別)"
                SQL = SQL & " VALUES("
                SQL = SQL & Product_Data.Gai_No & ", "
                SQL = SQL & "0, "
                SQL = SQL & "'" & Sql_Text(Buturyu_Open.Fields(2).Value) & "', "
                ' A null weight sum is written as 0 so the VALUES list stays complete. Otherwise
                ' the number is pasted in as text, so its string form has to read as an SQL
                ' number.
                If Null_Check(Buturyu_Open.Fields(3)) = "" Then
                    SQL = SQL & "0"
                Else
                    SQL = SQL & Buturyu_Open.Fields(3).Value
                End If
                ' Fields are read by position in SELECT order, except 影響種別, which is read by name.
                ' Reordering the SELECT list would shift Fields(2) and Fields(3).
                SQL = SQL & ",'" & Sql_Text(Buturyu_Open.Fields("影響種別").Value) & "')"

                EcoMDB.Conect.Execute(SQL)
                Buturyu_Open.MoveNext()
            Loop
            Buturyu_Open.Close()
        End If
        ' Same pattern as the 加工 block, matching 組立形態キー against the '組立' keys. Its rows also go in
        ' with 区分 0 and the product data flag.
        If UBound(GAI_Zikan) <> 0 Then
            SQL = "SELECT " 'この場合、管理は'0'、データ区分も'0'のみ。
            SQL = SQL & " A.製品分類NO, "  '制約（単に分類NOとステージNO)
            SQL = SQL & " A.製品用シート名称NO, "
            SQL = SQL & " B.組立形態キー, "
            SQL = SQL & " Sum(C.重量),"
            SQL = SQL & " A.影響種別"
            SQL = SQL & " From "

            SQL = SQL & " TT_製品用シート A, "
            SQL = SQL & " TT_製品用シート_構成部品 B, "
            SQL = SQL & " TT_製品用シート_重量 C"

            SQL = SQL & " Where "
            SQL = SQL & " A.製品用シート名称NO = B.製品用シート名称NO And "
            SQL = SQL & " A.製品用シート名称NO = C.製品用シート名称NO And "
            For Cnt = 1 To UBound(GAI_Zikan)
                If Cnt = 1 Then
                    SQL = SQL & " ( "
                End If
                SQL = SQL & " B.組立形態キー = '" & Sql_Text(GAI_Zikan(Cnt)) & "' "
                If Cnt = UBound(GAI_Zikan) Then
                    SQL = SQL & " ) AND "
                Else
                    SQL = SQL & " OR "
                End If
            Next
            SQL = SQL & " A.計上ステージNO = " & CStr(Keijou_Stage) & " And "
            SQL = SQL & " B.行番号 = C.構成部品NO"

            SQL = SQL & " GROUP BY "
            SQL = SQL & " A.製品分類NO,"
            SQL = SQL & " A.製品用シート名称NO, "
            SQL = SQL & " B.組立形態キー,"
            SQL = SQL & " A.影響種別"

            SQL = SQL & " Having A.製品分類NO = " & Product_Data.Gai_No

            SQL = SQL & " ORDER BY "
            SQL = SQL & " B.組立形態キー"
            Buturyu_Open = New ADODB.Recordset
            Buturyu_Open.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)

            Do Until Buturyu_Open.EOF = True
                SQL = "INSERT INTO TW523_LCI_原単位項目3(製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,"
                SQL = SQL & "物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
                SQL = SQL & " VALUES("
                SQL = SQL & Product_Data.Gai_No & ", "
                SQL = SQL & "0,"
                SQL = SQL & "'" & Sql_Text(Buturyu_Open.Fields(2).Value) & "', "
                SQL = SQL & "1,"
                SQL = SQL & "0,"
                SQL = SQL & "0,"
                SQL = SQL & "0,"
                SQL = SQL & "0,"
                SQL = SQL & "0)"

                EcoMDB.Conect.Execute(SQL)
                SQL = "INSERT INTO TW533_LCI_値3(製品分類NO,区分,キー,値,影響種別)"
                SQL = SQL & " VALUES("
                SQL = SQL & Product_Data.Gai_No & ", "
                SQL = SQL & "0, "
                SQL = SQL & "'" & Sql_Text(Buturyu_Open.Fields(2).Value) & "', "
                If Null_Check(Buturyu_Open.Fields(3)) = "" Then
                    SQL = SQL & "0"
                Else
                    SQL = SQL & Buturyu_Open.Fields(3).Value
                End If
                SQL = SQL & ",'" & Sql_Text(Buturyu_Open.Fields("影響種別").Value) & "')"

                EcoMDB.Conect.Execute(SQL)
                Buturyu_Open.MoveNext()
            Loop
            Buturyu_Open.Close()

        End If
        '********************
        'レコード追加　製品ＤＳ
        '********************
        SQL = "SELECT "
        ' Collects every product DS item used by sheets of this product class at the current
        ' stage, one row per (区分, item key, sheet, 影響種別).
        SQL = SQL & " A.製品分類NO, "
        SQL = SQL & " A.区分, "
        SQL = SQL & " A.製品DS項目キー, "
        SQL = SQL & " A.製品用シート名称NO,"
        SQL = SQL & " B.影響種別"
        SQL = SQL & " From "

        SQL = SQL & " TT_製品用シート_製品DS項目 A, "
        SQL = SQL & " TT_製品用シート B"

        SQL = SQL & " Where "
        SQL = SQL & " B.製品用シート名称NO = A.製品用シート名称NO And "
        SQL = SQL & " B.計上ステージNO = " & CStr(Keijou_Stage)

        SQL = SQL & " GROUP BY "
        SQL = SQL & " A.製品分類NO, "
        SQL = SQL & " A.区分, "
        SQL = SQL & " A.製品DS項目キー, "
        SQL = SQL & " A.製品用シート名称NO,"
        SQL = SQL & " B.影響種別"

        SQL = SQL & " Having A.製品分類NO = " & Product_Data.Gai_No

        SQL = SQL & " ORDER BY A.区分,A.製品DS項目キー"
        Buturyu_Open = New ADODB.Recordset
        Buturyu_Open.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)

        Do Until Buturyu_Open.EOF = True
            ' 区分Change is given the item's 区分 (through Null_Check) and its key. The string it
            ' returns is written into the 区分 column of both work tables, and the value -2 means
            ' the item is skipped without any row.
            Gentani_Key = C06_KMST.区分Change(Null_Check(Buturyu_Open.Fields(1)), Buturyu_Open.Fields(2).Value)

            ' The comparison is between strings, and CStr(-2) gives "-2".
            If Gentani_Key <> CStr(-2) Then '原単位キー有り
                SQL = "INSERT INTO TW523_LCI_原単位項目3 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,"
                SQL = SQL & "物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
                SQL = SQL & " VALUES("
                SQL = SQL & Product_Data.Gai_No & ","
                ' Unlike the weight blocks, 区分 here is the 区分Change result rather than 0; the item
                ' key itself goes into 原単位キー.
                SQL = SQL & Gentani_Key & ", "
                SQL = SQL & "'" & Sql_Text(Buturyu_Open.Fields(2).Value) & "',"
                SQL = SQL & "1,"
                SQL = SQL & "0,"
                SQL = SQL & "0,"
                SQL = SQL & "0,"
                SQL = SQL & "0,"
                SQL = SQL & "0)"

                EcoMDB.Conect.Execute(SQL)

                ' Sums the weights linked to this DS item through its sequence number, restricted
                ' to the same class, key and sheet as the outer row. The result is labelled with
                ' the outer row's 影響種別.
                SQL = "SELECT Sum(A.重量) From TT_製品用シート_重量 A,TT_製品用シート_製品DS項目 B"
                SQL = SQL & " WHERE "
                SQL = SQL & " A.製品分類NO = " & Product_Data.Gai_No & " AND "
                SQL = SQL & " B.製品分類NO = " & Product_Data.Gai_No & " AND "
                SQL = SQL & " A.製品DS項目NO = B.シーケンスNO AND "
                ' The raw 区分 from the outer row is matched here, not the 区分Change result that is
                ' written to the work tables.
                SQL = SQL & " B.区分 = " & Buturyu_Open.Fields(1).Value & " AND "
                SQL = SQL & " B.製品DS項目キー = '" & Sql_Text(Buturyu_Open.Fields(2).Value) & "' AND "
                SQL = SQL & " A.製品用シート名称NO = " & Buturyu_Open.Fields(3).Value & " AND "
                SQL = SQL & " A.製品用シート名称NO = B.製品用シート名称NO"

                Siyou_Open = New ADODB.Recordset
                Siyou_Open.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)
                SQL = "INSERT INTO TW533_LCI_値3(製品分類NO,区分,キー,値,影響種別)"
                SQL = SQL & " VALUES("
                SQL = SQL & Product_Data.Gai_No & ", "
                SQL = SQL & Gentani_Key & ", "
                SQL = SQL & "'" & Sql_Text(Buturyu_Open.Fields(2).Value) & "', "
                ' A Sum over no matching rows still returns one row holding null, so Fields(0) can
                ' be read without an EOF check; that null is written as 0.
                If Null_Check(Siyou_Open.Fields(0)) = "" Then
                    SQL = SQL & "0"
                Else
                    SQL = SQL & Siyou_Open.Fields(0).Value
                End If

                SQL = SQL & ",'" & Sql_Text(Buturyu_Open.Fields("影響種別").Value) & "')"
                EcoMDB.Conect.Execute(SQL)
                Siyou_Open.Close()


            End If
            Buturyu_Open.MoveNext()
        Loop
        Buturyu_Open.Close()

        '********************
        'レコード追加　サイト消耗品
        '********************
        SQL = "SELECT "
        ' Site consumables at this stage for this product class go through the same 区分Change
        ' filter. They are flagged in the site data column.
        SQL = SQL & " A.製品分類NO,"
        SQL = SQL & " B.区分, "
        SQL = SQL & " B.名称項目キー,"
        SQL = SQL & " A.サイト用シート名称NO,"
        SQL = SQL & " A.影響種別"

        SQL = SQL & " From "

        SQL = SQL & " TT_サイト用シート A, "
        SQL = SQL & " TT_サイト用シート_サイト消耗品 B"

        SQL = SQL & " Where "
        SQL = SQL & " A.計上ステージNO = " & CStr(Keijou_Stage) & " And "
        SQL = SQL & " A.サイト用シート名称NO = B.サイト用シート名称NO"

        SQL = SQL & " GROUP BY "
        SQL = SQL & " A.製品分類NO,"
        SQL = SQL & " B.区分,"
        SQL = SQL & " B.名称項目キー,"
        SQL = SQL & " A.サイト用シート名称NO,"
        SQL = SQL & " A.影響種別"

        SQL = SQL & " Having "
        SQL = SQL & " A.製品分類NO = " & Product_Data.Gai_No

        SQL = SQL & " ORDER BY "
        SQL = SQL & " B.区分, "
        SQL = SQL & " B.名称項目キー"
        Buturyu_Open = New ADODB.Recordset
        Buturyu_Open.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)

        Do Until Buturyu_Open.EOF = True
            Gentani_Key = C06_KMST.区分Change(Null_Check(Buturyu_Open.Fields(1)), Buturyu_Open.Fields(2).Value)

            If Gentani_Key <> CStr(-2) Then '原単位キー有り

                SQL = "INSERT INTO TW523_LCI_原単位項目3 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,"
                SQL = SQL & "物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"

                SQL = SQL & " VALUES("
                SQL = SQL & Product_Data.Gai_No & ", "
                SQL = SQL & Gentani_Key & ", "
                SQL = SQL & "'" & Sql_Text(Buturyu_Open.Fields(2).Value) & "',"
                SQL = SQL & "0,"
                SQL = SQL & "1,"
                SQL = SQL & "0,"
                SQL = SQL & "0,"
                SQL = SQL & "0,"
                SQL = SQL & "0)"

                EcoMDB.Conect.Execute(SQL)

                ' The quantity summed for consumables is the 台 column, matched on class, raw 区分,
                ' key and sheet.
                SQL = "SELECT Sum(台) From TT_サイト用シート_サイト消耗品"
                SQL = SQL & " WHERE "
                SQL = SQL & " 製品分類NO = " & Product_Data.Gai_No & " AND "
                SQL = SQL & " 区分 = " & Buturyu_Open.Fields(1).Value & " AND "
                SQL = SQL & " 名称項目キー = '" & Sql_Text(Buturyu_Open.Fields(2).Value) & "' AND "
                SQL = SQL & " サイト用シート名称NO = " & Buturyu_Open.Fields(3).Value

                Siyou_Open = New ADODB.Recordset
                Siyou_Open.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)

                SQL = "INSERT INTO TW533_LCI_値3 (製品分類NO,区分,キー,値,影響種別)"
                SQL = SQL & " VALUES("
                SQL = SQL & Product_Data.Gai_No & ", "
                SQL = SQL & Gentani_Key & ", "
                SQL = SQL & "'" & Sql_Text(Buturyu_Open.Fields(2).Value) & "', "
                If Null_Check(Siyou_Open.Fields(0)) = "" Then
                    SQL = SQL & "0"
                Else
                    SQL = SQL & Siyou_Open.Fields(0).Value
                End If
                SQL = SQL & ",'" & Sql_Text(Buturyu_Open.Fields("影響種別").Value) & "')"

                EcoMDB.Conect.Execute(SQL)
                Siyou_Open.Close()
            End If
            Buturyu_Open.MoveNext()
        Loop
        Buturyu_Open.Close()

        '********************
        'レコード追加　サイト排出物
        '********************
        SQL = "SELECT "
        ' Site emissions use the same query shape, the same 台 sum and the same site data flag as
        ' the consumables above.
        SQL = SQL & " A.製品分類NO,"
        SQL = SQL & " B.区分,"
        SQL = SQL & " B.名称項目キー,"
        SQL = SQL & " A.サイト用シート名称NO,"
        SQL = SQL & " A.影響種別"

        SQL = SQL & " From "

        SQL = SQL & " TT_サイト用シート A, "
        SQL = SQL & " TT_サイト用シート_サイト排出物 B"

        SQL = SQL & " Where "
        SQL = SQL & " A.計上ステージNO = " & CStr(Keijou_Stage) & " And "
        SQL = SQL & " A.サイト用シート名称NO = B.サイト用シート名称NO"

        SQL = SQL & " GROUP BY "
        SQL = SQL & " A.製品分類NO,"
        SQL = SQL & " B.区分,"
        SQL = SQL & " B.名称項目キー,"
        SQL = SQL & " A.サイト用シート名称NO,"
        SQL = SQL & " A.影響種別"

        SQL = SQL & " Having "
        SQL = SQL & " A.製品分類NO = " & Product_Data.Gai_No

        SQL = SQL & " ORDER BY "
        SQL = SQL & " B.区分, "
        SQL = SQL & " B.名称項目キー"
        Buturyu_Open = New ADODB.Recordset
        Buturyu_Open.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)

        Do Until Buturyu_Open.EOF = True
            Gentani_Key = C06_KMST.区分Change(Null_Check(Buturyu_Open.Fields(1)), Buturyu_Open.Fields(2).Value)

            If Gentani_Key <> CStr(-2) Then '原単位キー有り
                SQL = "INSERT INTO TW523_LCI_原単位項目3(製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,"
                SQL = SQL & "物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
                SQL = SQL & " VALUES("
                SQL = SQL & Product_Data.Gai_No & ","
                SQL = SQL & Gentani_Key & ", "
                SQL = SQL & "'" & Sql_Text(Buturyu_Open.Fields(2).Value) & "',"

                SQL = SQL & "0,"
                SQL = SQL & "1,"
                SQL = SQL & "0,"
                SQL = SQL & "0,"
                SQL = SQL & "0,"
                SQL = SQL & "0)"

                EcoMDB.Conect.Execute(SQL)

                SQL = "SELECT Sum(台) From TT_サイト用シート_サイト排出物"
                SQL = SQL & " WHERE "
                SQL = SQL & " 製品分類NO = " & Product_Data.Gai_No & " AND "
                SQL = SQL & " 区分 = " & Buturyu_Open.Fields(1).Value & " AND "
                SQL = SQL & " 名称項目キー = '" & Sql_Text(Buturyu_Open.Fields(2).Value) & "' AND "
                SQL = SQL & " サイト用シート名称NO = " & Buturyu_Open.Fields(3).Value

                Siyou_Open = New ADODB.Recordset
                Siyou_Open.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)

                SQL = "INSERT INTO TW533_LCI_値3 (製品分類NO,区分,キー,値,影響種別)"
                SQL = SQL & " VALUES("
                SQL = SQL & Product_Data.Gai_No & ","
                SQL = SQL & Gentani_Key & ", "
                SQL = SQL & "'" & Sql_Text(Buturyu_Open.Fields(2).Value) & "',"
                If Null_Check(Siyou_Open.Fields(0)) = "" Then
                    SQL = SQL & "0"
                Else
                    SQL = SQL & Siyou_Open.Fields(0).Value
                End If
                SQL = SQL & ",'" & Sql_Text(Buturyu_Open.Fields("影響種別").Value) & "')"

                EcoMDB.Conect.Execute(SQL)
                Siyou_Open.Close()
            End If

            Buturyu_Open.MoveNext()
        Loop
        Buturyu_Open.Close()

        '********************
        'レコード追加　物流データ
        '********************
        SQL = "SELECT データ区分NO From TM_データ区分 WHERE  データ区分 = '控除'"
        ' Only the first row's データ区分NO is read, with no EOF check, so TM_データ区分 must hold a '控除'
        ' row before this runs.
        Bunrui_Open = New ADODB.Recordset
        Bunrui_Open.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)
        Kasan_Data = Bunrui_Open.Fields(0).Value   '控除データの場合、マイナスをかけて＋にする
        Bunrui_Open.Close()

        SQL = "SELECT "
        ' Logistics rows are limited to グループコード = 1, both here and in the inner sum. データ区分NO is
        ' part of the grouping, so deduction rows and other rows of one key are summed and signed
        ' separately.
        SQL = SQL & " A.製品分類NO, "
        SQL = SQL & " B.区分, "
        SQL = SQL & " B.名称項目キー, "
        SQL = SQL & " A.物流シート名称NO, "
        SQL = SQL & " B.データ区分NO,"
        SQL = SQL & " A.影響種別"

        SQL = SQL & " From "

        SQL = SQL & " TT_物流シート A, "
        SQL = SQL & " TT_物流シート_物流データ B"

        SQL = SQL & " Where "
        SQL = SQL & " A.計上ステージNO = " & CStr(Keijou_Stage) & " And "
        SQL = SQL & " A.物流シート名称NO = B.物流シート名称NO And "
        SQL = SQL & " B.グループコード = 1"

        SQL = SQL & " GROUP BY "
        SQL = SQL & " A.製品分類NO, "
        SQL = SQL & " B.区分, "
        SQL = SQL & " B.名称項目キー, "
        SQL = SQL & " A.物流シート名称NO, "
        SQL = SQL & " B.データ区分NO,"
        SQL = SQL & " A.影響種別"

        SQL = SQL & " HAVING A.製品分類NO = " & Product_Data.Gai_No

        SQL = SQL & " ORDER BY "
        SQL = SQL & " B.区分, "
        SQL = SQL & " B.名称項目キー"

        Buturyu_Open = New ADODB.Recordset
        Buturyu_Open.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)
        Do Until Buturyu_Open.EOF = True

            Gentani_Key = C06_KMST.区分Change(Null_Check(Buturyu_Open.Fields(1)), Buturyu_Open.Fields(2).Value)

            If Gentani_Key <> CStr(-2) Then '原単位キー有り
                SQL = "INSERT INTO TW523_LCI_原単位項目3 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,"
                SQL = SQL & "物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
                SQL = SQL & " VALUES("
                SQL = SQL & Product_Data.Gai_No & ", "
                SQL = SQL & Gentani_Key & ", "
                SQL = SQL & "'" & Sql_Text(Buturyu_Open.Fields(2).Value) & "', "
                SQL = SQL & "0,"
                SQL = SQL & "0,"
                SQL = SQL & "1,"
                SQL = SQL & "0,"
                SQL = SQL & "0,"
                SQL = SQL & "0)"
                EcoMDB.Conect.Execute(SQL)

                ' Matching データ区分NO in the sum keeps deduction quantities apart from other data of
                ' the same key and sheet.
                SQL = "SELECT Sum(量) From TT_物流シート_物流データ"
                SQL = SQL & " WHERE "
                SQL = SQL & " 製品分類NO = " & Product_Data.Gai_No & " AND "
                SQL = SQL & " 区分 = " & Buturyu_Open.Fields(1).Value & " AND "
                SQL = SQL & " 名称項目キー = '" & Sql_Text(Buturyu_Open.Fields(2).Value) & "' AND "
                SQL = SQL & " グループコード = 1 AND "
                SQL = SQL & " 物流シート名称NO = " & Buturyu_Open.Fields(3).Value
                SQL = SQL & " AND データ区分NO = " & Buturyu_Open.Fields(4).Value & " "

                Siyou_Open = New ADODB.Recordset
                Siyou_Open.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)

                SQL = "INSERT INTO TW533_LCI_値3 (製品分類NO,区分,キー,値,影響種別)"
                SQL = SQL & " VALUES("
                SQL = SQL & Product_Data.Gai_No & ", "
                SQL = SQL & Gentani_Key & ", "
                SQL = SQL & "'" & Sql_Text(Buturyu_Open.Fields(2).Value) & "', "
                If Null_Check(Siyou_Open.Fields(0)) = "" Then
                    SQL = SQL & "0"
                ElseIf Buturyu_Open.Fields(4).Value = Kasan_Data Then
                    ' Deduction sums are negated before being pasted, so a sum of 4.5 is written
                    ' as -4.5 and a sum of -4.5 as 4.5. A null sum stays 0 whatever its データ区分NO.
                    SQL = SQL & Siyou_Open.Fields(0).Value * -1
                Else
                    SQL = SQL & Siyou_Open.Fields(0).Value
                End If
                SQL = SQL & ",'" & Sql_Text(Buturyu_Open.Fields("影響種別").Value) & "')"

                EcoMDB.Conect.Execute(SQL)
                Siyou_Open.Close()
            End If

            Buturyu_Open.MoveNext()
        Loop
        Buturyu_Open.Close()

        '******************
        '使用データ
        '******************
        SQL = "SELECT "
        ' Use data follows the logistics pattern without the グループコード limit and sets only the use
        ' data flag. Deduction sums are negated the same way.
        SQL = SQL & " A.製品分類NO, "
        SQL = SQL & " B.区分, "
        SQL = SQL & " B.名称項目キー, "
        SQL = SQL & " A.使用シート名称NO, "
        SQL = SQL & " B.データ区分NO,"
        SQL = SQL & " A.影響種別"
        SQL = SQL & " From "

        SQL = SQL & " TT_使用シート A, "
        SQL = SQL & " TT_使用シート_使用データ B"

        SQL = SQL & " Where "
        SQL = SQL & " A.計上ステージNO = " & CStr(Keijou_Stage) & " And "
        SQL = SQL & " A.使用シート名称NO = B.使用シート名称NO "

        SQL = SQL & " GROUP BY "
        SQL = SQL & " A.製品分類NO, "
        SQL = SQL & " B.区分, "
        SQL = SQL & " B.名称項目キー, "
        SQL = SQL & " A.使用シート名称NO, "
        SQL = SQL & " B.データ区分NO,"
        SQL = SQL & " A.影響種別"
        SQL = SQL & " HAVING A.製品分類NO = " & Product_Data.Gai_No

        SQL = SQL & " ORDER BY "
        SQL = SQL & " B.区分, "
        SQL = SQL & " B.名称項目キー"

        Buturyu_Open = New ADODB.Recordset
        Buturyu_Open.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)
        Do Until Buturyu_Open.EOF = True

            Gentani_Key = C06_KMST.区分Change(Null_Check(Buturyu_Open.Fields(1)), Buturyu_Open.Fields(2).Value)

            If Gentani_Key <> CStr(-2) Then '原単位キー有り
                SQL = "INSERT INTO TW523_LCI_原単位項目3(製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,"
                SQL = SQL & "物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
                SQL = SQL & " VALUES("
                SQL = SQL & Product_Data.Gai_No & ","
                SQL = SQL & Gentani_Key & ","
                SQL = SQL & "'" & Sql_Text(Buturyu_Open.Fields(2).Value) & "',"
                SQL = SQL & "0,"
                SQL = SQL & "0,"
                SQL = SQL & "0,"
                SQL = SQL & "1,"
                SQL = SQL & "0,"
                SQL = SQL & "0)"
                EcoMDB.Conect.Execute(SQL)

                SQL = "SELECT Sum(量) From TT_使用シート_使用データ"
                SQL = SQL & " WHERE "
                SQL = SQL & " 製品分類NO = " & Product_Data.Gai_No & " AND "
                SQL = SQL & " 区分 = " & Buturyu_Open.Fields(1).Value & " AND "
                SQL = SQL & " 名称項目キー = '" & Sql_Text(Buturyu_Open.Fields(2).Value) & "' AND "
                SQL = SQL & " 使用シート名称NO = " & Buturyu_Open.Fields(3).Value
                SQL = SQL & " AND データ区分NO = " & Buturyu_Open.Fields(4).Value & " "

                Siyou_Open = New ADODB.Recordset
                Siyou_Open.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)

                SQL = "INSERT INTO TW533_LCI_値3 (製品分類NO,区分,キー,値,影響種別)"
                SQL = SQL & " VALUES("
                SQL = SQL & Product_Data.Gai_No & ", "
                SQL = SQL & Gentani_Key & ", "
                SQL = SQL & "'" & Sql_Text(Buturyu_Open.Fields(2).Value) & "', "
                If Null_Check(Siyou_Open.Fields(0)) = "" Then
                    SQL = SQL & "0"
                ElseIf Buturyu_Open.Fields(4).Value = Kasan_Data Then
                    SQL = SQL & Siyou_Open.Fields(0).Value * -1
                Else
                    SQL = SQL & Siyou_Open.Fields(0).Value
                End If
                SQL = SQL & ",'" & Sql_Text(Buturyu_Open.Fields("影響種別").Value) & "')"

                EcoMDB.Conect.Execute(SQL)
                Siyou_Open.Close()
            End If

            Buturyu_Open.MoveNext()
        Loop
        Buturyu_Open.Close()

        '******************
        '廃棄データ
        '******************
        SQL = "SELECT "
        ' Disposal data is read through its own recordset, Haiki_Open, but is otherwise handled
        ' like the use block and sets only the disposal data flag.
        SQL = SQL & " A.製品分類NO, "
        SQL = SQL & " B.区分, "
        SQL = SQL & " B.名称項目キー, "
        SQL = SQL & " A.廃棄シート名称NO, "
        SQL = SQL & " B.データ区分NO,"
        SQL = SQL & " A.影響種別"

        SQL = SQL & " From "

        SQL = SQL & " TT_廃棄シート A, "
        SQL = SQL & " TT_廃棄シート_廃棄データ B"

        SQL = SQL & " Where "
        SQL = SQL & " A.計上ステージNO = " & CStr(Keijou_Stage) & " And "
        SQL = SQL & " A.廃棄シート名称NO = B.廃棄シート名称NO "

        SQL = SQL & " GROUP BY "
        SQL = SQL & " A.製品分類NO, "
        SQL = SQL & " B.区分, "
        SQL = SQL & " B.名称項目キー, "
        SQL = SQL & " A.廃棄シート名称NO, "
        SQL = SQL & " B.データ区分NO,"
        SQL = SQL & " A.影響種別"

        SQL = SQL & " HAVING A.製品分類NO = " & Product_Data.Gai_No

        SQL = SQL & " ORDER BY "
        SQL = SQL & " B.区分, "
        SQL = SQL & " B.名称項目キー"
        Haiki_Open = New ADODB.Recordset
        Haiki_Open.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)

        Do Until Haiki_Open.EOF = True
            Gentani_Key = C06_KMST.区分Change(Null_Check(Haiki_Open.Fields(1)), Haiki_Open.Fields(2).Value)

            If Gentani_Key <> CStr(-2) Then '原単位キー有り
                SQL = "INSERT INTO TW523_LCI_原単位項目3(製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,"
                SQL = SQL & "物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
                SQL = SQL & " VALUES("
                SQL = SQL & Product_Data.Gai_No & ", "
                SQL = SQL & Gentani_Key & ", "
                SQL = SQL & "'" & Sql_Text(Haiki_Open.Fields(2).Value) & "', "
                SQL = SQL & "0,"
                SQL = SQL & "0,"
                SQL = SQL & "0,"
                SQL = SQL & "0,"
                SQL = SQL & "1,"
                SQL = SQL & "0)"
                EcoMDB.Conect.Execute(SQL)

                SQL = "SELECT Sum(量) From TT_廃棄シート_廃棄データ"
                SQL = SQL & " WHERE "
                SQL = SQL & " 製品分類NO = " & Product_Data.Gai_No & " AND "
                SQL = SQL & " 区分 = " & Haiki_Open.Fields(1).Value & " AND "
                SQL = SQL & " 名称項目キー = '" & Sql_Text(Haiki_Open.Fields(2).Value) & "' AND "
                SQL = SQL & " 廃棄シート名称NO = " & Haiki_Open.Fields(3).Value
                SQL = SQL & " AND データ区分NO = " & Haiki_Open.Fields(4).Value & " "

                Siyou_Open = New ADODB.Recordset
                Siyou_Open.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)

                SQL = "INSERT INTO TW533_LCI_値3 (製品分類NO,区分,キー,値,影響種別)"
                SQL = SQL & " VALUES("
                SQL = SQL & Product_Data.Gai_No & ", "
                SQL = SQL & Gentani_Key & ", "
                SQL = SQL & "'" & Sql_Text(Haiki_Open.Fields(2).Value) & "', "
                If Null_Check(Siyou_Open.Fields(0)) = "" Then
                    SQL = SQL & "0"
                ElseIf Haiki_Open.Fields(4).Value = Kasan_Data Then
                    SQL = SQL & Siyou_Open.Fields(0).Value * -1
                Else
                    SQL = SQL & Siyou_Open.Fields(0).Value
                End If
                SQL = SQL & ",'" & Sql_Text(Haiki_Open.Fields("影響種別").Value) & "')"

                EcoMDB.Conect.Execute(SQL)
                Siyou_Open.Close()
            End If

            Haiki_Open.MoveNext()
        Loop
        Haiki_Open.Close()

        '******************
        '　　   リサイクル/リユース
        '******************
        SQL = "SELECT "
        ' Recycling and reuse data close the gathering phase with the last flag column. After this
        ' loop TW523 and TW533 hold every key and value gathered for this product class and stage.
        SQL = SQL & " A.製品分類NO, "
        SQL = SQL & " B.区分, "
        SQL = SQL & " B.名称項目キー, "
        SQL = SQL & " A.リサイクルシート名称NO, "
        SQL = SQL & " B.データ区分NO,"
        SQL = SQL & " A.影響種別"

        SQL = SQL & " From "

        SQL = SQL & " TT_リサイクルシート A, "
        SQL = SQL & " TT_リサイクルシート_リサイクルデータ B"

        SQL = SQL & " Where "
        SQL = SQL & " A.計上ステージNO = " & CStr(Keijou_Stage) & " And "
        SQL = SQL & " A.リサイクルシート名称NO = B.リサイクルシート名称NO "

        SQL = SQL & " GROUP BY "
        SQL = SQL & " A.製品分類NO, "
        SQL = SQL & " B.区分, "
        SQL = SQL & " B.名称項目キー, "
        SQL = SQL & " A.リサイクルシート名称NO, "
        SQL = SQL & " B.データ区分NO,"
        SQL = SQL & " A.影響種別"

        SQL = SQL & " HAVING A.製品分類NO = " & Product_Data.Gai_No

        SQL = SQL & " ORDER BY "
        SQL = SQL & " B.区分, "
        SQL = SQL & " B.名称項目キー"

        Buturyu_Open = New ADODB.Recordset
        Buturyu_Open.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)
        Do Until Buturyu_Open.EOF = True

            Gentani_Key = C06_KMST.区分Change(Null_Check(Buturyu_Open.Fields(1)), Buturyu_Open.Fields(2).Value)
            If Gentani_Key <> CStr(-2) Then '原単位キー有り
                SQL = "INSERT INTO TW523_LCI_原単位項目3 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,"
                SQL = SQL & "物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
                SQL = SQL & " VALUES("
                SQL = SQL & Product_Data.Gai_No & ", "
                SQL = SQL & Gentani_Key & ", "
                SQL = SQL & "'" & Sql_Text(Buturyu_Open.Fields(2).Value) & "', "
                SQL = SQL & "0,"
                SQL = SQL & "0,"
                SQL = SQL & "0,"
                SQL = SQL & "0,"
                SQL = SQL & "0,"
                SQL = SQL & "1)"
                EcoMDB.Conect.Execute(SQL)

                SQL = " SELECT Sum(量) From TT_リサイクルシート_リサイクルデータ"
                SQL = SQL & " WHERE "
                SQL = SQL & " 製品分類NO = " & Product_Data.Gai_No & " AND "
                SQL = SQL & " 区分 = " & Buturyu_Open.Fields(1).Value & " AND "
                SQL = SQL & " 名称項目キー = '" & Sql_Text(Buturyu_Open.Fields(2).Value) & "' AND "
                SQL = SQL & " リサイクルシート名称NO = " & Buturyu_Open.Fields(3).Value
                SQL = SQL & " AND データ区分NO = " & Buturyu_Open.Fields(4).Value & " "

                Siyou_Open = New ADODB.Recordset
                Siyou_Open.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)

                SQL = "INSERT INTO TW533_LCI_値3(製品分類NO,区分,キー,値,影響種別)"
                SQL = SQL & " VALUES("
                SQL = SQL & Product_Data.Gai_No & ", "
                SQL = SQL & Gentani_Key & ", "
                SQL = SQL & "'" & Sql_Text(Buturyu_Open.Fields(2).Value) & "', "
                If Null_Check(Siyou_Open.Fields(0)) = "" Then
                    SQL = SQL & "0"
                ElseIf Buturyu_Open.Fields(4).Value = Kasan_Data Then
                    SQL = SQL & Siyou_Open.Fields(0).Value * -1
                Else
                    SQL = SQL & Siyou_Open.Fields(0).Value
                End If
                SQL = SQL & ",'" & Sql_Text(Buturyu_Open.Fields("影響種別").Value) & "')"

                EcoMDB.Conect.Execute(SQL)
                Siyou_Open.Close()
            End If

            Buturyu_Open.MoveNext()
        Loop
        Buturyu_Open.Close()

        ' Folds the per-source rows into one row per (製品分類NO, 区分, key). Ordering by 区分 puts lower
        ' 区分 first, so 区分 0 keys come before 1 and 2, and the R_1 and B logic below relies on that
        ' order.
        SQL = "SELECT 製品分類NO, 区分,原単位キー From TW523_LCI_原単位項目3 "
        SQL = SQL & "GROUP BY 製品分類NO,区分,原単位キー ORDER BY  区分,原単位キー"
        Gentanitable_Open = New ADODB.Recordset
        Gentanitable_Open.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)

        ' From here on, GAI_Zikan holds the eleven TM_原単位 column names asked of 原単位GetItems. Their
        ' order fixes the order of Write_Data(0) to Write_Data(10), and so of A_Temp(4) to
        ' A_Temp(14).
        ReDim GAI_Zikan(10)

        A = 0
        '項目配列にセット
        GAI_Zikan(A) = "小分類1"
        A = A + 1
        GAI_Zikan(A) = "小分類2"
        A = A + 1
        GAI_Zikan(A) = "原単位名称日本語"
        A = A + 1
        GAI_Zikan(A) = "原単位名称英語"
        A = A + 1
        GAI_Zikan(A) = "単位"
        A = A + 1
        GAI_Zikan(A) = "出典"
        A = A + 1
        GAI_Zikan(A) = "データ基準年"
        A = A + 1
        GAI_Zikan(A) = "データ種類"
        A = A + 1
        GAI_Zikan(A) = "データ品質"
        A = A + 1
        GAI_Zikan(A) = "データ有効範囲"
        A = A + 1
        GAI_Zikan(A) = "備考"
        A = A + 1

        ' Two column names for 特性化GetItems; its two results become A_Temp(6) and A_Temp(7).
        ReDim Inven_Name(1)

        A = 0
        '項目配列にセット
        Inven_Name(A) = "特性化係数名称日本語"
        A = A + 1
        Inven_Name(A) = "特性化係数名称英語"
        A = A + 1

        ' Three column names for インベGetItems, though only the first two results are copied into
        ' A_Temp.
        ReDim Eikyou_Bunrui(2)

        A = 0
        '項目配列にセット
        Eikyou_Bunrui(A) = "インベントリ名称日本語"
        A = A + 1
        Eikyou_Bunrui(A) = "インベントリ名称英語"
        A = A + 1
        Eikyou_Bunrui(A) = "リサイクルリユースフラグ"
        A = A + 1
        ' Because B starts at 0, the first key always resets the flags and writes a T523 row at
        ' column 1.
        R_1 = 1
        B = 0
        ' One pass per distinct key. Each pass writes at most one T523 row and any number of T533,
        ' T543 and T553 rows.
        Do Until Gentanitable_Open.EOF = True
            ' Fields(1) is 区分 and Fields(2) is the key from the grouped work table.
            Gentani_Key = Gentanitable_Open.Fields(2).Value
            If Gentanitable_Open.Fields(1).Value = 0 Then '区分が０＝商品ＭＳＴ
                ' 区分 0 keys take all descriptive columns from TM_原単位 through 原単位GetItems.
                Write_Data = C06_KMST.原単位GetItems(Gentani_Key, GAI_Zikan)
                A_Temp(1) = Product_Data.Gai_No
                A_Temp(2) = Gentani_Key
                A_Temp(3) = R_1
                A_Temp(4) = Write_Data(0)
                A_Temp(5) = Write_Data(1)
                A_Temp(6) = Write_Data(2)
                A_Temp(7) = Write_Data(3)
                A_Temp(8) = Write_Data(4)
                A_Temp(9) = Write_Data(5)
                A_Temp(10) = Write_Data(6)
                A_Temp(11) = Write_Data(7)
                A_Temp(12) = Write_Data(8)
                A_Temp(13) = Write_Data(9)
                A_Temp(14) = Write_Data(10)
            ElseIf Gentanitable_Open.Fields(1).Value = 1 Then '区分が１＝特性化係数ＭＳＴ
                Write_Data = C06_KMST.特性化GetItems(Gentani_Key, Inven_Name)
                A_Temp(6) = Write_Data(0)
                A_Temp(7) = Write_Data(1)
                ' Only the first 14 characters of the key are matched against 特性化係数キー. The first
                ' row is read without an EOF check, so a matching row is expected for each 区分 1
                ' key.
                SQL = "SELECT 出典日本語 From TM_特性化係数名称 WHERE 特性化係数キー = '" & Sql_Text(Left(Gentani_Key, 14)) & "'"
                Gentani_Open = New ADODB.Recordset
                Gentani_Open.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)
                A_Temp(9) = Null_Check(Gentani_Open.Fields(0))
                Gentani_Open.Close()

                A_Temp(1) = Product_Data.Gai_No
                A_Temp(2) = Gentani_Key
                A_Temp(3) = R_1
                A_Temp(4) = ""
                A_Temp(5) = ""
                A_Temp(8) = "kg"
                A_Temp(10) = ""
                A_Temp(11) = ""
                A_Temp(12) = ""
                A_Temp(13) = ""
                A_Temp(14) = ""
            ElseIf Gentanitable_Open.Fields(1).Value = 2 Then 'インベ
                Write_Data = C06_KMST.インベGetItems(Gentani_Key, Eikyou_Bunrui)
                A_Temp(6) = Write_Data(0)
                A_Temp(7) = Write_Data(1)
                A_Temp(1) = Product_Data.Gai_No
                A_Temp(2) = Gentani_Key
                A_Temp(3) = R_1
                A_Temp(4) = ""
                A_Temp(5) = ""
                A_Temp(8) = "kg"
                A_Temp(9) = ""
                A_Temp(10) = ""
                A_Temp(11) = ""
                A_Temp(12) = ""
                A_Temp(13) = ""
                A_Temp(14) = ""
            End If
            ' Flags are reset only when the previous key had 区分 0. For later keys of other 区分 they
            ' carry over, which does not change the output, because no T523 row is written while B
            ' is not 0.
            If B = 0 Then
                A_Temp(15) = CStr(0)
                A_Temp(16) = CStr(0)
                A_Temp(17) = CStr(0)
                A_Temp(18) = CStr(0)
                A_Temp(19) = CStr(0)
                A_Temp(20) = CStr(0)
            End If
            ' Each of the six counts checks whether any source row of this 区分 and key set the
            ' matching flag. A key used by both product and disposal data therefore ends with "1"
            ' in A_Temp(15) and A_Temp(19). A Count always returns one row, so Fields(0) is read
            ' directly.
            SQL = "SELECT  Count(*) From TW523_LCI_原単位項目3 WHERE 区分 = " & Gentanitable_Open.Fields(1).Value & " AND 原単位キー = '" & Sql_Text(Gentani_Key) & "' AND  製品データフラグ = 1"
            Gentani_Open = New ADODB.Recordset
            Gentani_Open.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)
            If Gentani_Open.Fields(0).Value <> 0 Then
                A_Temp(15) = "1"
            End If
            Gentani_Open.Close()
            SQL = " SELECT Count(*) From TW523_LCI_原単位項目3 WHERE 区分 = " & Gentanitable_Open.Fields(1).Value & " AND 原単位キー = '" & Sql_Text(Gentani_Key) & "' AND サイトデータフラグ = 1"
            Gentani_Open = New ADODB.Recordset
            Gentani_Open.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)
            If Gentani_Open.Fields(0).Value <> 0 Then
                A_Temp(16) = "1"
            End If
            Gentani_Open.Close()
            SQL = "SELECT Count(*) From TW523_LCI_原単位項目3 WHERE  区分 = " & Gentanitable_Open.Fields(1).Value & " AND 原単位キー = '" & Sql_Text(Gentani_Key) & "' AND 物流データフラグ = 1"
            Gentani_Open = New ADODB.Recordset
            Gentani_Open.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)
            If Gentani_Open.Fields(0).Value <> 0 Then
                A_Temp(17) = "1"
            End If
            Gentani_Open.Close()
            SQL = "SELECT Count(*) From TW523_LCI_原単位項目3 WHERE 区分 = " & Gentanitable_Open.Fields(1).Value & " AND 原単位キー = '" & Sql_Text(Gentani_Key) & "' AND 使用データフラグ = 1"
            Gentani_Open = New ADODB.Recordset
            Gentani_Open.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)
            If Gentani_Open.Fields(0).Value <> 0 Then
                A_Temp(18) = "1"
            End If
            Gentani_Open.Close()
            SQL = "SELECT Count(*) From TW523_LCI_原単位項目3 WHERE  区分 = " & Gentanitable_Open.Fields(1).Value & " AND 原単位キー = '" & Sql_Text(Gentani_Key) & "' AND 廃棄データフラグ = 1"
            Gentani_Open = New ADODB.Recordset
            Gentani_Open.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)
            If Gentani_Open.Fields(0).Value <> 0 Then
                A_Temp(19) = "1"
            End If
            Gentani_Open.Close()
            SQL = "SELECT Count(*) From TW523_LCI_原単位項目3 WHERE 区分 = " & Gentanitable_Open.Fields(1).Value & " AND  原単位キー = '" & Sql_Text(Gentani_Key) & "' AND リサイクルデータフラグ = 1"
            Gentani_Open = New ADODB.Recordset
            Gentani_Open.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)
            If Gentani_Open.Fields(0).Value <> 0 Then
                A_Temp(20) = "1"
            End If
            Gentani_Open.Close()

            ' The first key whose 区分 is not 0 replaces the descriptive columns with a row labelled
            ' 実測値 with no key. That row becomes the one T523 row for column R_1, the column shared
            ' by all keys of other 区分.
            If (B = 0) And (Gentanitable_Open.Fields(1).Value <> 0) Then
                A_Temp(1) = Product_Data.Gai_No
                A_Temp(2) = ""
                A_Temp(3) = R_1
                A_Temp(4) = ""
                A_Temp(5) = ""
                A_Temp(6) = "実測値"
                A_Temp(7) = ""
                A_Temp(8) = "kg"
                A_Temp(9) = ""
                A_Temp(10) = ""
                A_Temp(11) = ""
                A_Temp(12) = ""
                A_Temp(13) = ""
                A_Temp(14) = ""
            End If
            ' T523 rows are written for each 区分 0 key and for the first key of the other 区分 only.
            ' For example, keys (0,K1), (0,K2), (1,F1) and (2,I1) give T523 rows with sequence 1,
            ' 2 and 3, the third being the 実測値 row. I1 also uses 3 but writes none.
            If B = 0 Then
                計算Table_LCI.T5XX_Table_Insert(1, "T523_LCI_原単位項目3", A_Temp)
            End If
            ' A 区分 0 key is spread over the rows of the inventory axis: its TM_原単位 values are
            ' multiplied by the key's summed amounts and stored per row.
            If Gentanitable_Open.Fields(1).Value = 0 Then '原単位の時
                '**
                '****縦軸シーケンスNO作成****
                Table計算.Table_Data_Delete("TW523_533_LCI_縦軸シーケンスNO3")
                ' Reloads the work table with this key's TM_原単位 values only, each tagged with 縦軸キー
                ' and a four-digit sequence. 縦軸キー X with 縦軸シーケンスNO 7 gives X-0007, the form joined
                ' against TM_インベントリ.インベントリキー below.
                SQL = "INSERT INTO TW523_533_LCI_縦軸シーケンスNO3 ( 値, インベントリキー, 原単位キー )"
                SQL = SQL & " SELECT 値, [TM_原単位].[縦軸キー] & '-' & Format([TM_原単位].[縦軸シーケンスNO],'0000') AS 式1, 原単位キー"
                SQL = SQL & " From TM_原単位"
                SQL = SQL & " WHERE 原単位キー = '" & Sql_Text(Gentani_Key) & "'"
                EcoMDB.Conect.Execute(SQL)


                ' The LEFT JOIN from TM_インベントリ keeps one row per inventory, matched or not, in
                ' inventory code order. This makes the running x the row's vertical sequence.
                ' Inventories with the recycle/reuse flag are left out, and an inventory with 区分
                ' above 0 is kept only if some sheet of this product uses it.
                SQL = "SELECT TW523_533_LCI_縦軸シーケンスNO3.値"
                SQL = SQL & " FROM TM_インベントリ LEFT JOIN TW523_533_LCI_縦軸シーケンスNO3 ON TM_インベントリ.インベントリキー = TW523_533_LCI_縦軸シーケンスNO3.インベントリキー"
                SQL = SQL & " WHERE TM_インベントリ.リサイクルリユースフラグ <> 1"
                SQL = SQL & "AND (TM_インベントリ.区分=0 OR (TM_インベントリ.区分>0 " & vbCrLf
                SQL = SQL & "AND (EXISTS(SELECT * FROM TT_製品用シート_製品DS項目 WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 製品DS項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                SQL = SQL & "OR EXISTS(SELECT * FROM TT_サイト用シート_サイト消耗品 WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                SQL = SQL & "OR EXISTS(SELECT * FROM TT_サイト用シート_サイト排出物 WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                SQL = SQL & "OR EXISTS(SELECT * FROM TT_物流シート_物流データ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                SQL = SQL & "OR EXISTS(SELECT * FROM TT_使用シート_使用データ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                SQL = SQL & "OR EXISTS(SELECT * FROM TT_廃棄シート_廃棄データ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                SQL = SQL & "OR EXISTS(SELECT * FROM TT_リサイクルシート_リサイクルデータ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                SQL = SQL & ")))" & vbCrLf
                SQL = SQL & " ORDER BY TM_インベントリ.コード1, TM_インベントリ.コード2, TM_インベントリ.コード3, TM_インベントリ.シーケンスNO"
                Temp_Data = New ADODB.Recordset
                Temp_Data.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)

                ' The class, 区分 and column parts of the output arrays are set once per key; inside
                ' the loop only the row number x and the values change.
                x = 1
                Temp533(1) = CStr(Product_Data.Gai_No)
                Temp533(2) = Gentanitable_Open.Fields(1).Value
                Temp544(1) = CStr(Product_Data.Gai_No)
                Temp553(1) = CStr(Product_Data.Gai_No)
                Temp553(2) = Gentanitable_Open.Fields(1).Value

                ' Baika and Kansetu are the key's total '直接' and '間接' amounts over all sources in
                ' TW533. A key with no rows of one kind gives a null sum, taken as 0.
                SQL = "SELECT Sum(値) From TW533_LCI_値3 WHERE 区分 = " & Gentanitable_Open.Fields(1).Value & " AND キー = '" & Sql_Text(Gentani_Key) & "' AND 影響種別='直接'"
                Kansetu_Open = New ADODB.Recordset
                Kansetu_Open.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)
                If IsDBNull(Kansetu_Open.Fields(0).Value) = False Then
                    Baika = CDbl(Null_Check(Kansetu_Open.Fields(0)))
                Else
                    Baika = 0
                End If
                Kansetu_Open.Close()

                SQL = "SELECT Sum(値) From TW533_LCI_値3 WHERE 区分 = " & Gentanitable_Open.Fields(1).Value & " AND キー = '" & Sql_Text(Gentani_Key) & "' AND 影響種別='間接'"
                Kansetu_Open = New ADODB.Recordset
                Kansetu_Open.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)
                If IsDBNull(Kansetu_Open.Fields(0).Value) = False Then
                    Kansetu = CDbl(Null_Check(Kansetu_Open.Fields(0)))
                Else
                    Kansetu = 0
                End If
                Kansetu_Open.Close()

                Do Until Temp_Data.EOF = True
                    ' A row with a null or zero TM_原単位 value writes nothing, but it still uses up
                    ' its number x.
                    If Null_Check(Temp_Data.Fields(0)) <> "" Then
                        If Temp_Data.Fields(0).Value <> 0 Then
                            Temp544(2) = CStr(x)
                            Temp544(3) = R_1
                            Temp544(4) = CStr(Temp_Data.Fields(0).Value)
                            Temp533(3) = CStr(x)
                            Temp533(4) = R_1
                            ' Str formats with a period decimal and a leading space for
                            ' non-negative numbers, which Trim removes. Example: Baika 2 and a
                            ' value of 0.5 at x = 4 give the T533 cells (4, R_1, 1, 直接). With
                            ' Kansetu 0 no 間接 row follows, and T543 gets (4, R_1, 0.5).
                            Temp533(5) = Trim(Str(Baika * Temp_Data.Fields(0).Value))
                            Temp533(6) = "直接"
                            ' Zero products are not stored, so T533 holds only nonzero cells.
                            If CDbl(Temp533(5)) <> 0 Then
                                計算Table_LCI.T5XX_Table_Insert(2, "T533_LCI_値3", Temp533)
                            End If
                            Temp533(5) = Trim(Str(Kansetu * Temp_Data.Fields(0).Value))
                            Temp533(6) = "間接"
                            If CDbl(Temp533(5)) <> 0 Then
                                計算Table_LCI.T5XX_Table_Insert(2, "T533_LCI_値3", Temp533)
                            End If
                            ' The unscaled TM_原単位 value goes to T543 whenever either total is
                            ' nonzero, even when one of the two T533 rows was skipped.
                            If (Baika <> 0) Or (Kansetu <> 0) Then
                                計算Table_LCI.T5XX_Table_Insert(3, "T543_LCI_原単位値3", Temp544)
                            End If
                        End If
                    End If

                    ' x advances for every listed inventory, written or not.
                    x = x + 1
                    Temp_Data.MoveNext()
                Loop
                Temp_Data.Close()

                ' T553 gets both totals of the key under its column number, one 直接 row and one 間接
                ' row, even when a total is 0.
                Temp553(1) = Product_Data.Gai_No
                Temp553(2) = Gentanitable_Open.Fields(1).Value
                Temp553(3) = R_1
                Temp553(4) = CStr(Baika)
                Temp553(5) = CStr("直接")
                計算Table_LCI.T5XX_Table_Insert(4, "T553_入力値3", Temp553)

                ' The second T553 row reuses the same array and changes only the value and 影響種別.
                Temp553(4) = CStr(Kansetu)
                Temp553(5) = CStr("間接")
                計算Table_LCI.T5XX_Table_Insert(4, "T553_入力値3", Temp553)

            Else
                ' For characterization keys, x is the 1-based position of the key in TM_特性化係数
                ' sorted by codes and sequence, so a match on the third row gives x = 3. If
                ' nothing matches, the loop runs to the end and x is the row count plus one.
                If Gentanitable_Open.Fields(1).Value = 1 Then '特性化係数の時

                    'TM_特性化係数 の連番を求めるためのVB側並べ替え

                    SQL = "SELECT 特性化係数キー, シーケンスNO From TM_特性化係数 "
                    SQL = SQL & " ORDER BY コード1,コード2,コード3,シーケンスNO"
                    Kansetu_Open = New ADODB.Recordset
                    Kansetu_Open.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)
                    x = 1
                    Do Until Kansetu_Open.EOF = True
                        ' Format pads the sequence to four digits, so an entry with key K and
                        ' sequence 12 compares as K-0012.
                        If Gentani_Key = Kansetu_Open.Fields(0).Value & "-" & Format(Kansetu_Open.Fields(1).Value, "0000") Then
                            Exit Do
                        End If
                        x = x + 1
                        Kansetu_Open.MoveNext()
                    Loop
                    Kansetu_Open.Close()
                Else
                    ' Any other 区分 takes its row number from InventorySeqGet, given the key and
                    ' the product class.
                    x = 計算Table_LCI.InventorySeqGet(Gentani_Key, Product_Data.Gai_No)
                End If

                ' Keys of other 区分 all write at the shared column R_1, at row x. They store the
                ' key's summed amounts as they are, without a TM_原単位 expansion.
                Temp533(1) = CStr(Product_Data.Gai_No)
                Temp533(2) = Gentanitable_Open.Fields(1).Value
                Temp533(3) = CStr(x)
                Temp533(4) = CStr(R_1)
                SQL = "SELECT Sum(値),COUNT(*) From TW533_LCI_値3 WHERE 区分 = " & Gentanitable_Open.Fields(1).Value & " AND キー = '" & Sql_Text(Gentani_Key) & "' AND 影響種別='直接'"
                Kansetu_Open = New ADODB.Recordset
                Kansetu_Open.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)
                ' COUNT(*) tells whether the key has any '直接' rows at all. With none, no T533 row
                ' is written; rows whose sum is null are written as 0.
                If Kansetu_Open.Fields(1).Value > 0 Then
                    If IsDBNull(Kansetu_Open.Fields(0).Value) = False Then
                        Seikeika = CDbl(Null_Check(Kansetu_Open.Fields(0)))
                    Else
                        Seikeika = 0
                    End If

                    Temp533(5) = CStr(Seikeika)
                    Temp533(6) = CStr("直接")
                    計算Table_LCI.T5XX_Table_Insert(2, "T533_LCI_値3", Temp533)
                End If
                Kansetu_Open.Close()
                ' The same check for '間接'. Kansetu is overwritten here, so it no longer holds a 区分
                ' 0 key's total.
                SQL = "SELECT Sum(値),COUNT(*) From TW533_LCI_値3 WHERE 区分 = " & Gentanitable_Open.Fields(1).Value & " AND キー = '" & Sql_Text(Gentani_Key) & "' AND 影響種別='間接'"
                Kansetu_Open = New ADODB.Recordset
                Kansetu_Open.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)
                If Kansetu_Open.Fields(1).Value > 0 Then
                    If IsDBNull(Kansetu_Open.Fields(0).Value) = False Then
                        Kansetu = CDbl(Null_Check(Kansetu_Open.Fields(0)))
                    Else
                        Kansetu = 0
                    End If
                    Temp533(5) = CStr(Kansetu)
                    Temp533(6) = CStr("間接")
                    計算Table_LCI.T5XX_Table_Insert(2, "T533_LCI_値3", Temp533)
                End If
                Kansetu_Open.Close()
            End If
            ' Only 区分 0 keys move R_1 on, so each gets its own column and the other keys stay on
            ' the next one.
            If Gentanitable_Open.Fields(1).Value = 0 Then
                R_1 = R_1 + 1
            End If
            ' Stored for the next pass; the reset and T523 checks above read the previous key's
            ' value before this update.
            B = Gentanitable_Open.Fields(1).Value
            Gentanitable_Open.MoveNext()
        Loop
        Gentanitable_Open.Close()

        ' Column list for T523, in the order of A_Temp(1) to A_Temp(20).
        Field_List = "製品分類NO,原単位キー,シーケンスNO,小分類1,小分類2,原単位名称日本語,原単位名称英語,単位,出典,データ基準年,データ種類,データ品質,データ有効範囲,備考,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ"

        ' Each call is given the table, its column list, a tab separator, a short name and the
        ' sequence columns to order by.
        Table計算.File_Output("T523_LCI_原単位項目3", Field_List, vbTab, "T523", "シーケンスNO")

        ' T533 columns follow Temp533(1) to Temp533(6): class, 区分, row x, column R_1, value and
        ' 影響種別.
        Field_List = "製品分類NO,区分,縦シーケンスNO,横シーケンスNO,値,影響種別"

        Table計算.File_Output("T533_LCI_値3", Field_List, vbTab, "T533", "横シーケンスNO,縦シーケンスNO")

        ' T543 columns follow Temp544(1) to Temp544(4): class, row, column and the unscaled TM_原単位
        ' value.
        Field_List = "製品分類NO,縦シーケンスNO,横シーケンスNO,原単位値"

        Table計算.File_Output("T543_LCI_原単位値3", Field_List, vbTab, "T543", "横シーケンスNO,縦シーケンスNO")

        ' T553 columns follow Temp553(1) to Temp553(5): class, 区分, column, total and 影響種別.
        Field_List = "製品分類NO,区分,横シーケンスNO,値,影響種別"

        Table計算.File_Output("T553_入力値3", Field_List, vbTab, "T553", "横シーケンスNO")

    End Sub

    ''' <summary>
    ''' Prepares a value for use inside a single-quoted SQL literal. Nothing and DBNull become an
    ''' empty string, and anything else is turned into text with each quote doubled, so a'b becomes
    ''' a''b. It is applied only to values placed between quotes; numbers are appended without it.
    ''' </summary>
    Private Function Sql_Text(ByVal Value As Object) As String
        If Value Is Nothing OrElse IsDBNull(Value) Then
            Return ""
        End If
        Return Replace(CStr(Value), "'", "''")
    End Function
End Class
