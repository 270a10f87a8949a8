Partial Class C06_リサイクル用データ計算_Table5

    ''' <summary>
    ''' Rebuilds the four LCI output tables for the product in Product_Data.Gai_No at the stage
    ''' returned by Keijou_Stage_Get("使用"). First it gathers keys from the product, site, logistics,
    ''' use, disposal and recycle sheets into two work tables: TW524_LCI_原単位項目4 gets one row per key
    ''' with a flag for the source kind, and TW534_LCI_値4 gets one value per row with its 影響種別. It
    ''' then walks the distinct keys by 区分 and key, writing item rows, coefficient products and
    ''' measured totals into T524 to T554, and writes each of those tables out through File_Output.
    ''' </summary>
    Public Sub T5X4_Table_Create()

        ' Only indexes 1 and up are filled; Sheet_Name uses 1 to 20, Kon_Sichu 1 to 6, Kon_Sigen 1
        ' to 4 and Kon_Value 1 to 5.
        Dim Sheet_Name(20) As String
        Dim Kon_Sichu(6) As String
        Dim Kon_Sigen(4) As String
        Dim Kon_Value(5) As String

        'T4記録セット
        Dim RecT4 As ADODB.Recordset

        ' RecT4 drives each pass in turn. Inside a loop, RecT4_1 runs the per-row sum, count or
        ' lookup, and RecT4_2 and RecT4_3 carry the direct and indirect totals in the output pass.
        ' Each inner recordset is opened and closed within one iteration of the outer loop.
        Dim RecT4_1 As ADODB.Recordset
        Dim RecT4_2 As ADODB.Recordset
        Dim RecT4_3 As ADODB.Recordset

        Dim SQL As String

        ' Count is the horizontal position, written as シーケンスNO or 横シーケンスNO. Seq is the vertical
        ' position, written as 縦シーケンスNO.
        Dim Count As Short
        Dim i As Integer
        Dim Seq As Short

        ' 縦シーケンス_A holds the 原単位キー values whose 小分類1 is '加工', and 縦シーケンス_B those whose 小分類1 is
        ' '組立'. Each becomes an OR list in its section's query.
        Dim 縦シーケンス_A() As String
        Dim 縦シーケンス_B() As String

        ' Temp_HANI holds the key of the row being output in the final pass.
        Dim Temp_HANI As String
        ' C_B_ holds the データ区分NO read for '控除'. Logistics, use, disposal and recycle sums whose
        ' データ区分NO equals it are stored negated.
        Dim C_B_ As Short

        ' Temp1 and Temp3 are the direct and indirect input totals of a 区分 0 item, each multiplied
        ' by every coefficient of that item. Temp2 and Temp4 are the direct and indirect totals of
        ' a 区分 1 or 2 key, written without any multiplication.
        Dim Temp1 As Double
        Dim Temp2 As Double
        Dim Temp3 As Double
        Dim Temp4 As Double


        ' Shori_No is the 区分 returned by 区分Change, kept as a string and spliced unquoted into the
        ' inserts, so it must be numeric text whenever it is not "-2".
        Dim Shori_No As String
        ' Each of the nine sheet passes below selects only sheets whose 計上ステージNO equals this
        ' number, inserted without quotes.
        Dim ステージ As Short

        ステージ = Table計算.Keijou_Stage_Get("使用")

        'ＤＢ初期化
        Table計算.Table_Data_Delete("TW524_LCI_原単位項目4")
        ' The work and output tables are emptied first, because every value below is inserted row
        ' by row and later summed; old rows would be counted again.
        Table計算.Table_Data_Delete("TW534_LCI_値4")

        Table計算.Table_Data_Delete("T524_LCI_原単位項目4")
        Table計算.Table_Data_Delete("T534_LCI_値4")
        Table計算.Table_Data_Delete("T544_LCI_原単位値4")
        Table計算.Table_Data_Delete("T554_入力値4")

        'インベントリを設定した加工分類項目を取得
        SQL = "SELECT 原単位キー From TM_原単位選択 WHERE 小分類1 = '加工'"

        RecT4 = New ADODB.Recordset
        ' A keyset cursor is used here because the count sizes the array below; a forward-only
        ' cursor may report -1.
        RecT4.Open(SQL, [Publication].EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

        '該当項目を加工配列に格納
        If RecT4.RecordCount = 0 Then
            ' The key arrays are 1-based and slot 0 is unused, so UBound = 0 means no keys and the
            ' matching section below is skipped.
            ReDim 縦シーケンス_A(0)
        Else
            ' Filling starts at 1, so slot 0 stays empty and UBound equals the number of keys.
            i = 1
            ' ReDim to RecordCount gives slots 0 to RecordCount, one more than the rows, which
            ' leaves room for the 1-based fill.
            ReDim 縦シーケンス_A(RecT4.RecordCount)
            Do Until RecT4.EOF
                縦シーケンス_A(i) = RecT4.Fields(0).Value
                RecT4.MoveNext()
                i = i + 1
            Loop
        End If
        RecT4.Close()

        'インベントリを設定した組立分類項目を取得
        SQL = "SELECT 原単位キー From TM_原単位選択 WHERE 小分類1 = '組立'"

        ' The same read is repeated for the keys whose 小分類1 is '組立', filling the second array.
        RecT4 = New ADODB.Recordset
        RecT4.Open(SQL, [Publication].EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

        '該当項目を組立配列に格納
        If RecT4.RecordCount = 0 Then
            ReDim 縦シーケンス_B(0)
        Else
            i = 1
            ReDim 縦シーケンス_B(RecT4.RecordCount)
            Do Until RecT4.EOF
                縦シーケンス_B(i) = RecT4.Fields(0).Value
                RecT4.MoveNext()
                i = i + 1
            Loop
        End If

        RecT4.Close()

        '加工
        If UBound(縦シーケンス_A) <> 0 Then

            '該当データの取得
            SQL = "SELECT "
            ' The loop below reads Fields(2) as the key and Fields(3) as the summed weight, so
            ' these columns must stay in this order. 影響種別 is read by name.
            SQL = SQL & " A.製品分類NO, "
            SQL = SQL & " A.製品用シート名称NO, "
            SQL = SQL & " B.代表加工形態キー, "
            SQL = SQL & " Sum(C.重量),"
            SQL = SQL & " A.影響種別"
            SQL = SQL & " From "
            SQL = SQL & " TT_製品用シート A, "
            SQL = SQL & " TT_製品用シート_構成部品 B, "
            SQL = SQL & " TT_製品用シート_重量 C"
            SQL = SQL & " Where "
            ' The three tables are joined by comma in the FROM list, so the join conditions sit in
            ' WHERE next to the key list and the stage test.
            SQL = SQL & " A.製品用シート名称NO = B.製品用シート名称NO And "
            SQL = SQL & " A.製品用シート名称NO = C.製品用シート名称NO And "

            ' Builds "( key = 'a' OR key = 'b' ) AND". The parentheses keep the ORs from binding
            ' with the join and stage conditions that follow, since AND binds tighter than OR.
            For i = 1 To UBound(縦シーケンス_A)
                ' With keys "a" and "b", the loop adds "( B.代表加工形態キー = 'a' OR B.代表加工形態キー = 'b' )
                ' AND", and the trailing AND joins the stage condition that follows. A single key
                ' gives one comparison inside the parentheses.
                If i = 1 Then
                    SQL = SQL & " ( "
                End If
                SQL = SQL & " B.代表加工形態キー = '" & 縦シーケンス_A(i) & "' "
                If i = UBound(縦シーケンス_A) Then
                    SQL = SQL & " ) AND "
                Else
                    SQL = SQL & " OR "
                End If
            Next
            SQL = SQL & " A.計上ステージNO = " & ステージ & " And "
            ' Each part row is matched to its weight rows through 行番号 and 構成部品NO, so Sum(C.重量)
            ' adds the weights of every part with that key on the sheet.
            SQL = SQL & " B.行番号 = C.構成部品NO"
            SQL = SQL & " GROUP BY "
            '2005.5.16 変更開始
            SQL = SQL & " A.製品分類NO,"
            SQL = SQL & " A.製品用シート名称NO,"
            SQL = SQL & " B.代表加工形態キー,"
            SQL = SQL & " A.影響種別"
            ' The product filter sits in HAVING, so it applies to the grouped rows after the
            ' weights are summed per sheet and key.
            SQL = SQL & " Having A.製品分類NO = " & Product_Data.Gai_No
            SQL = SQL & " ORDER BY "
            SQL = SQL & " B.代表加工形態キー"
            '2005.5.16 変更終了
            RecT4 = New ADODB.Recordset
            ' A forward-only cursor is enough here because each grouped row is read once.
            RecT4.Open(SQL, [Publication].EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

            ' Each grouped row is one sheet, key and 影響種別, so a key used on several sheets gives
            ' several TW524 and TW534 rows. The output pass groups TW524 and sums TW534, which
            ' merges them.
            Do Until RecT4.EOF

                'TW524設定
                SQL = "INSERT INTO TW524_LCI_原単位項目4(製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
                SQL = SQL & " VALUES("
                ' 区分 is fixed at 0 for part keys. Of the six flags only 製品データフラグ is set, so the
                ' output pass finds this key under the product column.
                SQL = SQL & Product_Data.Gai_No & ", "
                SQL = SQL & "0,"
                SQL = SQL & "'" & RecT4.Fields(2).Value & "', "
                SQL = SQL & "1,"
                SQL = SQL & "0,"
                SQL = SQL & "0,"
                SQL = SQL & "0,"
                SQL = SQL & "0,"
                SQL = SQL & "0)"

                [Publication].EcoMDB.Conect.Execute(SQL)


                SQL = "INSERT INTO TW534_LCI_値4 (製品分類NO,区分,キー,値,影響種別)"
                SQL = SQL & " VALUES("
                SQL = SQL & Product_Data.Gai_No & ", "
                SQL = SQL & "0, "
                SQL = SQL & "'" & RecT4.Fields(2).Value & "', "
                ' When the weight sum is null, 0 is stored so every TW524 item also has a TW534
                ' value.
                If [Publication].Null_Check(RecT4.Fields(3)) = "" Then
                    SQL = SQL & "0"
                Else
                    SQL = SQL & RecT4.Fields(3).Value
                End If
                ' 影響種別 is copied from the sheet. The totals below split only on '直接' and '間接'; any
                ' other text is stored but never summed.
                SQL = SQL & ",'" & RecT4.Fields("影響種別").Value & "')"

                [Publication].EcoMDB.Conect.Execute(SQL)

                RecT4.MoveNext()
            Loop
            RecT4.Close()
        End If

        '組立
        If UBound(縦シーケンス_B) <> 0 Then

            '該当データの取得
            SQL = " SELECT "
            ' The assembly section repeats the processing section with 組立形態キー in place of
            ' 代表加工形態キー. Both store their rows under 区分 0 with the product flag.
            SQL = SQL & " A.製品分類NO, "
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

            ' Builds the same bracketed OR list as the processing section, this time from the
            ' assembly keys.
            For i = 1 To UBound(縦シーケンス_B)
                If i = 1 Then
                    SQL = SQL & " ( "
                End If
                SQL = SQL & " B.組立形態キー = '" & 縦シーケンス_B(i) & "' "
                If i = UBound(縦シーケンス_B) Then
                    SQL = SQL & " ) AND "
                Else
                    SQL = SQL & " OR "
                End If
            Next

            SQL = SQL & " A.計上ステージNO = " & ステージ & " And "
            SQL = SQL & " B.行番号 = C.構成部品NO"
            SQL = SQL & " GROUP BY "
            '2005.5.16 変更開始
            SQL = SQL & " A.製品分類NO, "
            SQL = SQL & " A.製品用シート名称NO, "
            SQL = SQL & " B.組立形態キー,"
            SQL = SQL & " A.影響種別"
            SQL = SQL & " Having A.製品分類NO = " & Product_Data.Gai_No
            SQL = SQL & " ORDER BY "
            SQL = SQL & " B.組立形態キー"
            '2005.5.16 変更終了

            RecT4 = New ADODB.Recordset
            RecT4.Open(SQL, [Publication].EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

            ' Each row gives one TW524 row with the product flag and one TW534 row with the summed
            ' weight, which is 0 when the sum is null.
            Do Until RecT4.EOF
                '縦データを設定
                SQL = "INSERT INTO TW524_LCI_原単位項目4 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
                SQL = SQL & " VALUES("
                SQL = SQL & Product_Data.Gai_No & ", "
                SQL = SQL & "0,"
                SQL = SQL & "'" & RecT4.Fields(2).Value & "', "
                SQL = SQL & "1,"
                SQL = SQL & "0,"
                SQL = SQL & "0,"
                SQL = SQL & "0,"
                SQL = SQL & "0,"
                SQL = SQL & "0)"
                [Publication].EcoMDB.Conect.Execute(SQL)


                SQL = "INSERT INTO TW534_LCI_値4 (製品分類NO,区分,キー,値,影響種別)"
                SQL = SQL & " VALUES("
                SQL = SQL & Product_Data.Gai_No & ", "
                SQL = SQL & "0,"
                SQL = SQL & "'" & RecT4.Fields(2).Value & "', "
                If [Publication].Null_Check(RecT4.Fields(3)) = "" Then
                    SQL = SQL & "0"
                Else
                    SQL = SQL & RecT4.Fields(3).Value
                End If
                SQL = SQL & ",'" & RecT4.Fields("影響種別").Value & "')"
                [Publication].EcoMDB.Conect.Execute(SQL)

                RecT4.MoveNext()
            Loop
            RecT4.Close()
        End If

        'DS
        '該当データの取得
        SQL = "SELECT "
        ' DS items are read per sheet without a weight sum; the weight is looked up row by row
        ' below. Fields(1) is the stored 区分, Fields(2) the item key and Fields(3) the sheet
        ' number.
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
        SQL = SQL & " B.計上ステージNO = " & ステージ
        SQL = SQL & " GROUP BY "
        '2005.5.16 変更開始
        SQL = SQL & " A.製品分類NO, "
        SQL = SQL & " A.区分, "
        SQL = SQL & " A.製品DS項目キー,"
        SQL = SQL & " A.製品用シート名称NO,"
        SQL = SQL & " B.影響種別"
        SQL = SQL & " Having "
        SQL = SQL & " A.製品分類NO = " & Product_Data.Gai_No
        SQL = SQL & " ORDER BY "
        ' Ordering by 区分 and key only fixes the insert order. The output order is set later by the
        ' grouped query over TW524.
        SQL = SQL & " A.区分, "
        SQL = SQL & " A.製品DS項目キー"
        '2005.5.16 変更終了

        RecT4 = New ADODB.Recordset
        RecT4.Open(SQL, [Publication].EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

        Do Until RecT4.EOF

            ' A result of "-2" skips the row entirely. Any other result is inserted unquoted as
            ' the numeric 区分, while the value query below still filters by the row's own 区分.
            Shori_No = C06_KMST.区分Change(Publication.Null_Check(RecT4.Fields(1)), RecT4.Fields(2).Value)

            If Shori_No <> "-2" Then

                SQL = "INSERT INTO TW524_LCI_原単位項目4 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ )"
                SQL = SQL & " VALUES("
                SQL = SQL & Product_Data.Gai_No & ", "
                ' The converted 区分 goes into the 区分 column, so the output pass groups and sums
                ' this item under Shori_No rather than under the sheet's own value.
                SQL = SQL & Shori_No & ", "
                SQL = SQL & "'" & RecT4.Fields(2).Value & "', "
                ' Like part keys, DS items set only 製品データフラグ.
                SQL = SQL & "1,"
                SQL = SQL & "0,"
                SQL = SQL & "0,"
                SQL = SQL & "0,"
                SQL = SQL & "0,"
                SQL = SQL & "0)"
                [Publication].EcoMDB.Conect.Execute(SQL)

                'ＶＡＬＵＥから値を取得
                SQL = "SELECT Sum(A.重量) From  TT_製品用シート_重量 A,TT_製品用シート_製品DS項目 B"
                ' Weight rows are tied to DS items through 製品DS項目NO = シーケンスNO. Both sides are
                ' limited to this product and this sheet, so the sum covers only this sheet's rows
                ' for the item.
                SQL = SQL & " WHERE "
                SQL = SQL & " A.製品分類NO = " & Product_Data.Gai_No & " AND "
                SQL = SQL & " B.製品分類NO = " & Product_Data.Gai_No & " AND "
                SQL = SQL & " A.製品DS項目NO = B.シーケンスNO AND "
                SQL = SQL & " B.区分 = " & RecT4.Fields(1).Value & " AND "
                SQL = SQL & " B.製品DS項目キー = '" & RecT4.Fields(2).Value & "' AND "
                SQL = SQL & " A.製品用シート名称NO = " & RecT4.Fields(3).Value & " AND "
                SQL = SQL & " A.製品用シート名称NO = B.製品用シート名称NO"

                RecT4_1 = New ADODB.Recordset
                ' An aggregate with no GROUP BY returns exactly one row, so Fields(0) can be read
                ' even when nothing matches. Its value is then null, and the code below turns that
                ' into 0.
                RecT4_1.Open(SQL, [Publication].EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

                'TW534に値を設定
                SQL = "INSERT INTO TW534_LCI_値4 (製品分類NO,区分,キー,値,影響種別)"
                ' INSERT with a SELECT of constants and no FROM adds exactly one row, like the
                ' VALUES form used elsewhere.
                SQL = SQL & " SELECT "
                SQL = SQL & Product_Data.Gai_No & ", "
                SQL = SQL & Shori_No & ", "
                SQL = SQL & "'" & RecT4.Fields(2).Value & "', "
                If [Publication].Null_Check(RecT4_1.Fields(0)) = "" Then
                    SQL = SQL & "0"
                Else
                    SQL = SQL & RecT4_1.Fields(0).Value
                End If
                SQL = SQL & ",'" & RecT4.Fields("影響種別").Value & "'"

                [Publication].EcoMDB.Conect.Execute(SQL)

                ' The inner recordset is closed before the next outer row opens it again.
                RecT4_1.Close()

            End If

            RecT4.MoveNext()
        Loop

        RecT4.Close()

        'サイト消耗品
        '該当データの取得
        SQL = "SELECT "
        ' Site consumables give one row per sheet, 区分 and 名称項目キー. Fields(3) is the site sheet
        ' number, used to narrow the value sum.
        SQL = SQL & " A.製品分類NO, "
        SQL = SQL & " B.区分, "
        SQL = SQL & " B.名称項目キー, "
        SQL = SQL & " A.サイト用シート名称NO,"
        SQL = SQL & " A.影響種別"
        SQL = SQL & " From "
        SQL = SQL & " TT_サイト用シート A, "
        SQL = SQL & " TT_サイト用シート_サイト消耗品 B"
        SQL = SQL & " Where "
        ' The stage test is on the sheet table, and the item table is joined to it on the sheet
        ' number.
        SQL = SQL & " A.計上ステージNO = " & ステージ & " And "
        SQL = SQL & " A.サイト用シート名称NO = B.サイト用シート名称NO"
        SQL = SQL & " GROUP BY "
        '2005.5.16 変更開始
        SQL = SQL & " A.製品分類NO, "
        SQL = SQL & " B.区分, "
        SQL = SQL & " B.名称項目キー, "
        SQL = SQL & " A.サイト用シート名称NO,"
        SQL = SQL & " A.影響種別"
        SQL = SQL & " Having "
        SQL = SQL & " A.製品分類NO = " & Product_Data.Gai_No
        SQL = SQL & " ORDER BY "
        SQL = SQL & " B.区分, "
        SQL = SQL & " B.名称項目キー"
        '2005.5.16 変更終了
        RecT4 = New ADODB.Recordset
        RecT4.Open(SQL, [Publication].EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

        Do Until RecT4.EOF

            Shori_No = C06_KMST.区分Change(Publication.Null_Check(RecT4.Fields(1)), RecT4.Fields(2).Value)

            If Shori_No <> "-2" Then

                SQL = "INSERT INTO TW524_LCI_原単位項目4(製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
                SQL = SQL & " VALUES("
                SQL = SQL & Product_Data.Gai_No & ", "
                SQL = SQL & Shori_No & ", "
                SQL = SQL & "'" & RecT4.Fields(2).Value & "', "
                ' Site rows set only サイトデータフラグ, the second of the six flags.
                SQL = SQL & "0,"
                SQL = SQL & "1,"
                SQL = SQL & "0,"
                SQL = SQL & "0,"
                SQL = SQL & "0,"
                SQL = SQL & "0)"
                [Publication].EcoMDB.Conect.Execute(SQL)

                'ＶＡＬＵＥから値を取得
                SQL = "SELECT Sum(台) From TT_サイト用シート_サイト消耗品"
                ' The sum reads the item table alone, narrowed by product, stored 区分, key and
                ' sheet number. The sheet number carries the stage restriction from the outer
                ' query.
                SQL = SQL & " WHERE "
                SQL = SQL & " 製品分類NO = " & Product_Data.Gai_No & " AND "
                SQL = SQL & " 区分 = " & RecT4.Fields(1).Value & " AND "
                SQL = SQL & " 名称項目キー = '" & RecT4.Fields(2).Value & "' AND "
                SQL = SQL & " サイト用シート名称NO = " & RecT4.Fields(3).Value

                RecT4_1 = New ADODB.Recordset
                RecT4_1.Open(SQL, [Publication].EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

                'TW534に値を設定
                SQL = "INSERT INTO TW534_LCI_値4 (製品分類NO,区分,キー,値,影響種別)"
                ' This insert uses the SELECT form and the emissions section below uses VALUES;
                ' each adds one row.
                SQL = SQL & " SELECT "
                SQL = SQL & Product_Data.Gai_No & ", "
                SQL = SQL & Shori_No & ", "
                SQL = SQL & "'" & RecT4.Fields(2).Value & "', "
                If [Publication].Null_Check(RecT4_1.Fields(0)) = "" Then
                    SQL = SQL & "0"
                Else
                    SQL = SQL & RecT4_1.Fields(0).Value
                End If
                SQL = SQL & ",'" & RecT4.Fields("影響種別").Value & "'"

                [Publication].EcoMDB.Conect.Execute(SQL)

                RecT4_1.Close()

            End If

            RecT4.MoveNext()
        Loop
        RecT4.Close()

        'サイト排出物
        '該当データの取得
        SQL = "SELECT "
        ' Site emissions repeat the consumables pass on TT_サイト用シート_サイト排出物 and also set サイトデータフラグ.
        ' A key used both as consumable and emission therefore shows one site flag, and when their
        ' stored 区分 match, their values are summed together under that key later.
        SQL = SQL & " A.製品分類NO, "
        SQL = SQL & " B.区分, "
        SQL = SQL & " B.名称項目キー, "
        SQL = SQL & " A.サイト用シート名称NO,"
        SQL = SQL & " A.影響種別"
        SQL = SQL & " From "
        SQL = SQL & " TT_サイト用シート A, "
        SQL = SQL & " TT_サイト用シート_サイト排出物 B"
        SQL = SQL & " Where "
        SQL = SQL & " A.計上ステージNO = " & ステージ & " And "
        SQL = SQL & " A.サイト用シート名称NO = B.サイト用シート名称NO"
        SQL = SQL & " GROUP BY "
        '2005.5.16 変更開始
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
        '2005.5.16 変更終了
        RecT4 = New ADODB.Recordset
        RecT4.Open(SQL, [Publication].EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        Do Until RecT4.EOF
            Shori_No = C06_KMST.区分Change(Publication.Null_Check(RecT4.Fields(1)), RecT4.Fields(2).Value)

            If Shori_No <> "-2" Then
                SQL = "INSERT INTO TW524_LCI_原単位項目4 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
                SQL = SQL & " VALUES("
                SQL = SQL & Product_Data.Gai_No & ", "
                SQL = SQL & Shori_No & ", "
                SQL = SQL & "'" & RecT4.Fields(2).Value & "', "
                SQL = SQL & "0,"
                SQL = SQL & "1,"
                SQL = SQL & "0,"
                SQL = SQL & "0,"
                SQL = SQL & "0,"
                SQL = SQL & "0)"
                [Publication].EcoMDB.Conect.Execute(SQL)

                'ＶＡＬＵＥから値を取得
                SQL = "SELECT Sum(台) From TT_サイト用シート_サイト排出物"
                SQL = SQL & " WHERE "
                SQL = SQL & " 製品分類NO = " & Product_Data.Gai_No & " AND "
                SQL = SQL & " 区分 = " & RecT4.Fields(1).Value & " AND "
                SQL = SQL & " 名称項目キー = '" & RecT4.Fields(2).Value & "' AND "
                SQL = SQL & " サイト用シート名称NO = " & RecT4.Fields(3).Value

                RecT4_1 = New ADODB.Recordset
                RecT4_1.Open(SQL, [Publication].EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

                'TW534に値を設定
                SQL = "INSERT INTO TW534_LCI_値4(製品分類NO,区分,キー,値,影響種別)"
                SQL = SQL & " VALUES("
                SQL = SQL & Product_Data.Gai_No & ","
                SQL = SQL & Shori_No & ", "
                SQL = SQL & "'" & RecT4.Fields(2).Value & "',"
                If [Publication].Null_Check(RecT4_1.Fields(0)) = "" Then
                    SQL = SQL & "0"
                Else
                    SQL = SQL & RecT4_1.Fields(0).Value
                End If
                SQL = SQL & ",'" & RecT4.Fields("影響種別").Value & "')"

                [Publication].EcoMDB.Conect.Execute(SQL)

                RecT4_1.Close()
            End If
            RecT4.MoveNext()
        Loop
        RecT4.Close()

        '控除分の処理

        SQL = "SELECT データ区分NO From TM_データ区分 WHERE データ区分 = '控除'"
        ' Looks up the データ区分NO labelled '控除' once, before the four sections that compare against
        ' it.
        RecT4 = New ADODB.Recordset
        RecT4.Open(SQL, [Publication].EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        ' Needs a '控除' row in TM_データ区分; with none, reading Fields(0) at EOF raises an error. If
        ' several rows match, the first one read is taken.
        C_B_ = RecT4.Fields(0).Value
        RecT4.Close()

        '2005.5.16 変更開始
        '引き取られた責任所掌物流で出荷された控除分
        '物流
        '該当データの取得
        SQL = " SELECT "
        ' Logistics adds B.データ区分NO as Fields(4), so each row can be tested against C_B_ and the
        ' value sum can be split by it.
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
        SQL = SQL & " A.計上ステージNO = " & ステージ & " And "
        SQL = SQL & " A.物流シート名称NO = B.物流シート名称NO And "
        ' Only グループコード 1 logistics rows are taken, and the value query repeats the same filter so
        ' the sums match these rows.
        SQL = SQL & " B.グループコード = 1"
        ' Grouping includes データ区分NO, so one key on one sheet can give two rows, one deducted and
        ' one not.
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

        RecT4 = New ADODB.Recordset
        RecT4.Open(SQL, [Publication].EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

        Do Until RecT4.EOF

            Shori_No = C06_KMST.区分Change(Publication.Null_Check(RecT4.Fields(1)), RecT4.Fields(2).Value)

            If Shori_No <> "-2" Then

                SQL = "INSERT INTO TW524_LCI_原単位項目4 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
                SQL = SQL & " VALUES("
                SQL = SQL & Product_Data.Gai_No & ","
                SQL = SQL & Shori_No & ","
                SQL = SQL & "'" & RecT4.Fields(2).Value & "',"
                ' Logistics rows set only 物流データフラグ, the third flag.
                SQL = SQL & "0,"
                SQL = SQL & "0,"
                SQL = SQL & "1,"
                SQL = SQL & "0,"
                SQL = SQL & "0,"
                SQL = SQL & "0)"
                [Publication].EcoMDB.Conect.Execute(SQL)

                'ＶＡＬＵＥから値を取得
                SQL = "SELECT Sum(量) From TT_物流シート_物流データ"
                SQL = SQL & " WHERE "
                SQL = SQL & " 製品分類NO = " & Product_Data.Gai_No & " AND "
                SQL = SQL & " 区分 = " & RecT4.Fields(1).Value & " AND "
                SQL = SQL & " 名称項目キー = '" & RecT4.Fields(2).Value & "' AND "
                ' This is the same グループコード 1 limit as in the outer query.
                SQL = SQL & " グループコード = 1 AND "
                SQL = SQL & " 物流シート名称NO = " & RecT4.Fields(3).Value
                ' The value sum is also filtered by データ区分NO, and the grouping above keeps データ区分NO
                ' separate. Deducted and ordinary amounts of the same key are therefore summed
                ' apart, and the sign applies only to the deducted part.
                SQL = SQL & " AND データ区分NO = " & RecT4.Fields(4).Value & " "

                RecT4_1 = New ADODB.Recordset
                RecT4_1.Open(SQL, [Publication].EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

                'TW534に値を設定
                SQL = "INSERT INTO TW534_LCI_値4 (製品分類NO,区分,キー,値,影響種別)"
                SQL = SQL & " VALUES("
                SQL = SQL & Product_Data.Gai_No & ","
                SQL = SQL & Shori_No & ","
                SQL = SQL & "'" & RecT4.Fields(2).Value & "',"
                If [Publication].Null_Check(RecT4_1.Fields(0)) = "" Then
                    SQL = SQL & "0"
                ElseIf RecT4.Fields(4).Value = C_B_ Then
                    SQL = SQL & RecT4_1.Fields(0).Value * -1
                Else
                    SQL = SQL & RecT4_1.Fields(0).Value
                End If
                SQL = SQL & ",'" & RecT4.Fields("影響種別").Value & "')"

                [Publication].EcoMDB.Conect.Execute(SQL)

                RecT4_1.Close()
            End If

            RecT4.MoveNext()
        Loop

        RecT4.Close()

        '使用
        '該当データの取得
        SQL = "SELECT "
        ' The use pass has the same shape as logistics, reading TT_使用シート_使用データ, but with no
        ' グループコード limit.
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
        SQL = SQL & " A.計上ステージNO = " & ステージ & " And "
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
        RecT4 = New ADODB.Recordset
        RecT4.Open(SQL, [Publication].EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

        Do Until RecT4.EOF

            Shori_No = C06_KMST.区分Change(Publication.Null_Check(RecT4.Fields(1)), RecT4.Fields(2).Value)

            If Shori_No <> "-2" Then

                SQL = "INSERT INTO TW524_LCI_原単位項目4 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
                SQL = SQL & " VALUES("
                SQL = SQL & Product_Data.Gai_No & ","
                SQL = SQL & Shori_No & ","
                SQL = SQL & "'" & RecT4.Fields(2).Value & "',"
                SQL = SQL & "0,"
                SQL = SQL & "0,"
                SQL = SQL & "0,"
                ' Use rows set only 使用データフラグ, the fourth flag.
                SQL = SQL & "1,"
                SQL = SQL & "0,"
                SQL = SQL & "0)"
                [Publication].EcoMDB.Conect.Execute(SQL)


                'ＶＡＬＵＥから値を取得
                SQL = "SELECT Sum(量) From TT_使用シート_使用データ"
                SQL = SQL & " WHERE "
                SQL = SQL & " 製品分類NO = " & Product_Data.Gai_No & " AND "
                SQL = SQL & " 区分 = " & RecT4.Fields(1).Value & " AND "
                SQL = SQL & " 名称項目キー = '" & RecT4.Fields(2).Value & "' AND "
                SQL = SQL & " 使用シート名称NO = " & RecT4.Fields(3).Value
                ' Keeps deducted and ordinary amounts apart, as in the logistics pass.
                SQL = SQL & " AND データ区分NO = " & RecT4.Fields(4).Value & " "

                RecT4_1 = New ADODB.Recordset
                RecT4_1.Open(SQL, [Publication].EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

                'TW534に値を設定
                SQL = "INSERT INTO TW534_LCI_値4 (製品分類NO,区分,キー,値,影響種別)"
                SQL = SQL & " VALUES("
                SQL = SQL & Product_Data.Gai_No & ", "
                SQL = SQL & Shori_No & ","
                SQL = SQL & "'" & RecT4.Fields(2).Value & "', "
                If [Publication].Null_Check(RecT4_1.Fields(0)) = "" Then
                    SQL = SQL & "0"
                ElseIf RecT4.Fields(4).Value = C_B_ Then
                    SQL = SQL & RecT4_1.Fields(0).Value * -1
                Else
                    SQL = SQL & RecT4_1.Fields(0).Value
                End If
                SQL = SQL & ",'" & RecT4.Fields("影響種別").Value & "')"

                [Publication].EcoMDB.Conect.Execute(SQL)

                RecT4_1.Close()
            End If
            RecT4.MoveNext()
        Loop
        RecT4.Close()



        '廃棄
        '該当データの取得
        SQL = "SELECT "
        ' The disposal pass repeats the use pass on TT_廃棄シート_廃棄データ.
        SQL = SQL & " A.製品分類NO, "
        SQL = SQL & " B.区分, "
        SQL = SQL & " B.名称項目キー, "
        SQL = SQL & " A.廃棄シート名称NO, "
        SQL = SQL & " B.データ区分NO,"
        SQL = SQL & " A.影響種別"
        SQL = SQL & " From "
        SQL = SQL & " TT_廃棄シート A,TT_廃棄シート_廃棄データ B"
        SQL = SQL & " Where "
        SQL = SQL & " A.計上ステージNO = " & ステージ & " And "
        SQL = SQL & " A.廃棄シート名称NO = B.廃棄シート名称NO "

        SQL = SQL & " GROUP BY "

        '2005.5.16 変更開始
        SQL = SQL & " A.製品分類NO, "
        SQL = SQL & " B.区分, "
        SQL = SQL & " B.名称項目キー, "
        SQL = SQL & " A.廃棄シート名称NO, "
        SQL = SQL & " B.データ区分NO,"
        SQL = SQL & " A.影響種別"
        SQL = SQL & " HAVING A.製品分類NO = " & Product_Data.Gai_No
        '2005.5.16 変更終了

        SQL = SQL & " ORDER BY "
        SQL = SQL & " B.区分, "
        SQL = SQL & " B.名称項目キー"
        RecT4 = New ADODB.Recordset
        RecT4.Open(SQL, [Publication].EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

        Do Until RecT4.EOF

            Shori_No = C06_KMST.区分Change(Publication.Null_Check(RecT4.Fields(1)), RecT4.Fields(2).Value)

            If Shori_No <> "-2" Then

                SQL = "INSERT INTO TW524_LCI_原単位項目4 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ )"
                SQL = SQL & " VALUES("
                SQL = SQL & Product_Data.Gai_No & ", "
                SQL = SQL & Shori_No & ", "
                SQL = SQL & "'" & RecT4.Fields(2).Value & "', "
                SQL = SQL & "0,"
                SQL = SQL & "0,"
                SQL = SQL & "0,"
                SQL = SQL & "0,"
                ' Disposal rows set only 廃棄データフラグ, the fifth flag.
                SQL = SQL & "1,"
                SQL = SQL & "0)"
                [Publication].EcoMDB.Conect.Execute(SQL)

                'ＶＡＬＵＥから値を取得
                SQL = "SELECT Sum(量) From TT_廃棄シート_廃棄データ"
                SQL = SQL & " WHERE "
                SQL = SQL & " 製品分類NO = " & Product_Data.Gai_No & " AND "
                SQL = SQL & " 区分 = " & RecT4.Fields(1).Value & " AND "
                SQL = SQL & " 名称項目キー = '" & RecT4.Fields(2).Value & "' AND "
                SQL = SQL & " 廃棄シート名称NO = " & RecT4.Fields(3).Value
                SQL = SQL & " AND データ区分NO = " & RecT4.Fields(4).Value & " "

                RecT4_1 = New ADODB.Recordset
                RecT4_1.Open(SQL, [Publication].EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

                'TW534に値を設定
                SQL = "INSERT INTO TW534_LCI_値4(製品分類NO,区分,キー,値,影響種別)"
                SQL = SQL & " VALUES("
                SQL = SQL & Product_Data.Gai_No & ","
                SQL = SQL & Shori_No & ", "
                SQL = SQL & "'" & RecT4.Fields(2).Value & "', "
                If [Publication].Null_Check(RecT4_1.Fields(0)) = "" Then
                    SQL = SQL & "0"
                ElseIf RecT4.Fields(4).Value = C_B_ Then
                    SQL = SQL & RecT4_1.Fields(0).Value * -1
                Else
                    SQL = SQL & RecT4_1.Fields(0).Value
                End If
                SQL = SQL & ",'" & RecT4.Fields("影響種別").Value & "')"

                [Publication].EcoMDB.Conect.Execute(SQL)

                RecT4_1.Close()
            End If
            RecT4.MoveNext()
        Loop
        RecT4.Close()


        'リサイクル

        '該当データの取得
        SQL = " SELECT "
        ' The recycle pass repeats the disposal pass on TT_リサイクルシート_リサイクルデータ.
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
        SQL = SQL & " A.計上ステージNO = " & ステージ & " And "
        SQL = SQL & " A.リサイクルシート名称NO = B.リサイクルシート名称NO "
        SQL = SQL & " GROUP BY "

        '2005.5.16 変更開始
        SQL = SQL & " A.製品分類NO, "
        SQL = SQL & " B.区分, "
        SQL = SQL & " B.名称項目キー, "
        SQL = SQL & " A.リサイクルシート名称NO, "
        SQL = SQL & " B.データ区分NO,"
        SQL = SQL & " A.影響種別"
        SQL = SQL & " HAVING A.製品分類NO = " & Product_Data.Gai_No
        '2005.5.16 変更終了

        SQL = SQL & " ORDER BY "
        SQL = SQL & " B.区分, "
        SQL = SQL & " B.名称項目キー"
        RecT4 = New ADODB.Recordset
        RecT4.Open(SQL, [Publication].EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

        Do Until RecT4.EOF

            Shori_No = C06_KMST.区分Change(Publication.Null_Check(RecT4.Fields(1)), RecT4.Fields(2).Value)

            If Shori_No <> "-2" Then

                SQL = "INSERT INTO TW524_LCI_原単位項目4 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
                SQL = SQL & " VALUES("
                SQL = SQL & Product_Data.Gai_No & ","
                SQL = SQL & Shori_No & ", "
                SQL = SQL & "'" & RecT4.Fields(2).Value & "',"
                SQL = SQL & "0,"
                SQL = SQL & "0,"
                SQL = SQL & "0,"
                SQL = SQL & "0,"
                SQL = SQL & "0,"
                ' Recycle rows set only リサイクルデータフラグ, the last flag.
                SQL = SQL & "1)"
                [Publication].EcoMDB.Conect.Execute(SQL)

                'ＶＡＬＵＥから値を取得
                SQL = "SELECT Sum(量) From TT_リサイクルシート_リサイクルデータ"
                SQL = SQL & " WHERE "
                SQL = SQL & " 製品分類NO = " & Product_Data.Gai_No & " AND "
                SQL = SQL & " 区分 = " & RecT4.Fields(1).Value & " AND "
                SQL = SQL & " 名称項目キー = '" & RecT4.Fields(2).Value & "' AND "
                SQL = SQL & " リサイクルシート名称NO = " & RecT4.Fields(3).Value
                SQL = SQL & " AND データ区分NO = " & RecT4.Fields(4).Value & " "

                RecT4_1 = New ADODB.Recordset
                RecT4_1.Open(SQL, [Publication].EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

                'TW534に値を設定
                SQL = "INSERT INTO TW534_LCI_値4 (製品分類NO,区分,キー,値,影響種別)"
                SQL = SQL & " VALUES("
                SQL = SQL & Product_Data.Gai_No & ", "
                SQL = SQL & Shori_No & ", "
                SQL = SQL & "'" & RecT4.Fields(2).Value & "', "
                If [Publication].Null_Check(RecT4_1.Fields(0)) = "" Then
                    SQL = SQL & "0"
                ElseIf RecT4.Fields(4).Value = C_B_ Then
                    SQL = SQL & RecT4_1.Fields(0).Value * -1
                Else
                    SQL = SQL & RecT4_1.Fields(0).Value
                End If
                SQL = SQL & ",'" & RecT4.Fields("影響種別").Value & "')"

                [Publication].EcoMDB.Conect.Execute(SQL)

                RecT4_1.Close()
            End If
            RecT4.MoveNext()
        Loop
        RecT4.Close()
        '2005.5.16 変更終了

        '出力処理

        SQL = "SELECT 製品分類NO,区分,原単位キー From TW524_LCI_原単位項目4 GROUP BY 製品分類NO,区分,原単位キー ORDER BY 区分,原単位キー"

        ' Gives one row per distinct 区分 and key, however many sheets added it. Ordering by 区分 puts
        ' every 区分 0 item first, and the Count and My区分 logic below relies on that. It numbers the
        ' items from 1 upward before any 区分 1 or 2 key is reached.
        RecT4 = New ADODB.Recordset
        RecT4.Open(SQL, [Publication].EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

        'シート機能の取得
        Dim 原単位項目() As String
        Dim C特性化項目() As String
        Dim Invent_項目() As String
        Dim 取得項目() As String
        ' ReDim (10) gives eleven slots, 0 to 10, one per name below. 取得項目 comes back in the same
        ' order and is copied into Sheet_Name 4 to 14.
        ReDim 原単位項目(10)

        ' c advances as each name is stored, so a slot's index matches the position of its value
        ' in 取得項目.
        Dim c As Integer = 0
        原単位項目(c) = "小分類1" : c = c + 1
        原単位項目(c) = "小分類2" : c = c + 1
        原単位項目(c) = "原単位名称日本語" : c = c + 1
        原単位項目(c) = "原単位名称英語" : c = c + 1
        原単位項目(c) = "単位" : c = c + 1
        原単位項目(c) = "出典" : c = c + 1
        原単位項目(c) = "データ基準年" : c = c + 1
        原単位項目(c) = "データ種類" : c = c + 1
        原単位項目(c) = "データ品質" : c = c + 1
        原単位項目(c) = "データ有効範囲" : c = c + 1
        原単位項目(c) = "備考" : c = c + 1

        ' Two characterization names, then three inventory names, fill slots 0 to 1 and 0 to 2.
        ReDim C特性化項目(1)

        c = 0
        C特性化項目(c) = "特性化係数名称日本語" : c = c + 1
        C特性化項目(c) = "特性化係数名称英語" : c = c + 1

        ReDim Invent_項目(2)
        c = 0
        Invent_項目(c) = "インベントリ名称日本語" : c = c + 1
        Invent_項目(c) = "インベントリ名称英語" : c = c + 1
        Invent_項目(c) = "リサイクルリユースフラグ" : c = c + 1

        ' Horizontal positions start at 1.
        Count = 1
        ' My区分 starts at 0, so the first row always resets the flags and writes a T524 row. If no
        ' 区分 0 item exists, the placeholder therefore takes position 1.
        Dim My区分 As Short = 0
        ' 備考 is reused at the end as the header text for each output file.
        Dim 備考 As String

        Do Until RecT4.EOF
            Temp_HANI = RecT4.Fields(2).Value

            ' The three branches fill Sheet_Name for 区分 0, 1 and 2. Any other 区分 matches none of
            ' them and leaves the slots as the previous row set them.
            If RecT4.Fields(1).Value = 0 Then
                取得項目 = C06_KMST.原単位GetItems(Temp_HANI, 原単位項目)

                ' Slots 1 to 20 line up with the 20 names in the T524 header at the end: product,
                ' key, シーケンスNO, the eleven descriptive fields from 小分類1 to 備考, and the six data
                ' flags.
                Sheet_Name(1) = Product_Data.Gai_No
                Sheet_Name(2) = Temp_HANI
                Sheet_Name(3) = Count
                Sheet_Name(4) = 取得項目(0)
                Sheet_Name(5) = 取得項目(1)
                Sheet_Name(6) = 取得項目(2)
                Sheet_Name(7) = 取得項目(3)
                Sheet_Name(8) = 取得項目(4)
                Sheet_Name(9) = 取得項目(5)
                Sheet_Name(10) = 取得項目(6)
                Sheet_Name(11) = 取得項目(7)
                Sheet_Name(12) = 取得項目(8)
                Sheet_Name(13) = 取得項目(9)
                Sheet_Name(14) = 取得項目(10)


            ElseIf RecT4.Fields(1).Value = 1 Then

                取得項目 = C06_KMST.特性化GetItems(Temp_HANI, C特性化項目)

                ' The two characterization names go to the slots headed 原単位名称日本語 and 原単位名称英語.
                Sheet_Name(6) = 取得項目(0)
                Sheet_Name(7) = 取得項目(1)

                '2005.9.8 変更開始
                SQL = "SELECT 出典日本語 From TM_特性化係数名称 WHERE 特性化係数キー = '" & Microsoft.VisualBasic.Left(Temp_HANI, 14) & "'"
                '2005.9.8 変更終了
                RecT4_1 = New ADODB.Recordset
                ' Only the first 14 characters of the key are compared with 特性化係数キー. The first
                ' result row is read directly, so a matching row is expected. Its 出典日本語 fills the
                ' 出典 slot.
                RecT4_1.Open(SQL, [Publication].EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
                Sheet_Name(9) = [Publication].Null_Check(RecT4_1.Fields(0))
                RecT4_1.Close()

                Sheet_Name(1) = Product_Data.Gai_No
                Sheet_Name(2) = Temp_HANI
                Sheet_Name(3) = Count
                Sheet_Name(4) = ""
                Sheet_Name(5) = ""
                ' Characterization rows get a fixed unit of "kg" and empty classification and
                ' descriptive fields apart from the names and 出典.
                Sheet_Name(8) = "kg"
                Sheet_Name(10) = ""
                Sheet_Name(11) = ""
                Sheet_Name(12) = ""
                Sheet_Name(13) = ""
                Sheet_Name(14) = ""


            ElseIf RecT4.Fields(1).Value = 2 Then

                取得項目 = C06_KMST.インベGetItems(Temp_HANI, Invent_項目)
                ' The inventory names fill the same two name slots. 出典 is left empty here, unlike
                ' in the characterization branch.
                Sheet_Name(6) = 取得項目(0)
                Sheet_Name(7) = 取得項目(1)
                Sheet_Name(1) = Product_Data.Gai_No
                Sheet_Name(2) = Temp_HANI
                Sheet_Name(3) = Count
                Sheet_Name(4) = ""
                Sheet_Name(5) = ""
                Sheet_Name(8) = "kg"
                Sheet_Name(9) = ""
                Sheet_Name(10) = ""
                Sheet_Name(11) = ""
                Sheet_Name(12) = ""
                Sheet_Name(13) = ""
                Sheet_Name(14) = ""
            End If

            ' The six stage flags are reset only after a 区分 0 row, so the flags of one unit item
            ' do not carry into the next.
            If My区分 = 0 Then
                Sheet_Name(15) = (0)
                Sheet_Name(16) = (0)
                Sheet_Name(17) = (0)
                Sheet_Name(18) = (0)
                Sheet_Name(19) = (0)
                Sheet_Name(20) = (0)
            End If


            ' TW524 holds only this product's rows, so a non-zero count means the key came from
            ' that stage's sheets.
            SQL = "SELECT Count(*) From TW524_LCI_原単位項目4 WHERE 区分 = " & RecT4.Fields(1).Value & " AND 原単位キー = '" & Temp_HANI & "' AND 製品データフラグ = 1"
            RecT4_1 = New ADODB.Recordset
            RecT4_1.Open(SQL, [Publication].EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
            If RecT4_1.Fields(0).Value <> 0 Then
                Sheet_Name(15) = 1
            End If
            RecT4_1.Close()

            ' The same count is repeated for each remaining flag, setting slots 16 to 20 in turn.
            ' A key added from several sources can set several flags.
            SQL = "SELECT Count(*) From TW524_LCI_原単位項目4 WHERE 区分 = " & RecT4.Fields(1).Value & " AND 原単位キー = '" & Temp_HANI & "' AND サイトデータフラグ = 1"
            RecT4_1 = New ADODB.Recordset
            RecT4_1.Open(SQL, [Publication].EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
            If RecT4_1.Fields(0).Value <> 0 Then
                Sheet_Name(16) = 1
            End If
            RecT4_1.Close()

            SQL = "SELECT Count(*) From TW524_LCI_原単位項目4 WHERE 区分 = " & RecT4.Fields(1).Value & " AND 原単位キー = '" & Temp_HANI & "' AND 物流データフラグ = 1"
            RecT4_1 = New ADODB.Recordset
            RecT4_1.Open(SQL, [Publication].EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
            If RecT4_1.Fields(0).Value <> 0 Then
                Sheet_Name(17) = 1
            End If
            RecT4_1.Close()

            SQL = "SELECT Count(*) From TW524_LCI_原単位項目4 WHERE 区分 = " & RecT4.Fields(1).Value & " AND 原単位キー = '" & Temp_HANI & "' AND 使用データフラグ = 1"
            RecT4_1 = New ADODB.Recordset
            RecT4_1.Open(SQL, [Publication].EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
            If RecT4_1.Fields(0).Value <> 0 Then
                Sheet_Name(18) = 1
            End If
            RecT4_1.Close()

            SQL = "SELECT Count(*) From TW524_LCI_原単位項目4 WHERE  区分 = " & RecT4.Fields(1).Value & " AND 原単位キー = '" & Temp_HANI & "' AND 廃棄データフラグ = 1"
            RecT4_1 = New ADODB.Recordset
            RecT4_1.Open(SQL, [Publication].EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
            If RecT4_1.Fields(0).Value <> 0 Then
                Sheet_Name(19) = 1
            End If
            RecT4_1.Close()

            SQL = "SELECT Count(*) From TW524_LCI_原単位項目4 WHERE 区分 = " & RecT4.Fields(1).Value & " AND  原単位キー = '" & Temp_HANI & "' AND リサイクルデータフラグ = 1"
            RecT4_1 = New ADODB.Recordset
            RecT4_1.Open(SQL, [Publication].EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
            If RecT4_1.Fields(0).Value <> 0 Then
                Sheet_Name(20) = 1
            End If
            RecT4_1.Close()

            ' On the first 区分 1 or 2 row after the unit items, the descriptive fields are replaced
            ' by a single "実測値" placeholder. It takes the next Count, so all measured totals share
            ' one horizontal position after the last unit item. Flags 15 to 20 keep what the
            ' checks above found for this key.
            If (My区分 = 0 And RecT4.Fields(1).Value <> 0) Then
                'TW524に仮の原単位項目の設定
                Sheet_Name(1) = Product_Data.Gai_No
                Sheet_Name(2) = ""
                Sheet_Name(3) = Count
                Sheet_Name(4) = ""
                Sheet_Name(5) = ""
                Sheet_Name(6) = "実測値"
                Sheet_Name(7) = ""
                Sheet_Name(8) = "kg"
                Sheet_Name(9) = ""
                Sheet_Name(10) = ""
                Sheet_Name(11) = ""
                Sheet_Name(12) = ""
                Sheet_Name(13) = ""
                Sheet_Name(14) = ""
            End If

            ' For example, keys (0,a), (0,b), (1,c) and (2,d) write T524 rows for a at 1, b at 2
            ' and the placeholder at 3. c and d add only T534 values, both at horizontal position
            ' 3.
            If My区分 = 0 Then
                計算Table_LCI.T5XX_Table_Insert(1, "T524_LCI_原単位項目4", Sheet_Name)
            End If

            ' A 区分 0 item is spread across the inventory list through its coefficients. Any other
            ' key gives a single value at one vertical position.
            If RecT4.Fields(1).Value = 0 Then
                ' Cleared for each unit item so the join below sees only this item's coefficients.
                Table計算.Table_Data_Delete("TW524_534_LCI_縦軸シーケンスNO4")
                '製品用シートで設定した原単位と縦シーケンスを対応
                SQL = "INSERT INTO TW524_534_LCI_縦軸シーケンスNO4 ( 値, インベントリキー, 原単位キー )"
                ' Builds the inventory key as 縦軸キー, a hyphen and the sequence padded to four
                ' digits, so sequence 7 ends in "-0007". This must match TM_インベントリ.インベントリキー for
                ' the join below.
                SQL = SQL & " SELECT 値, [TM_原単位].[縦軸キー] & '-' & Format([TM_原単位].[縦軸シーケンスNO],'0000') AS 式1, 原単位キー"
                ' TM_原単位 rows for this key supply each coefficient in 値, each with its own 縦軸キー
                ' and sequence.
                SQL = SQL & " From TM_原単位"
                SQL = SQL & " WHERE 原単位キー = '" & Temp_HANI & "'"

                ' The table is filled before the inventory query below, which left-joins to it.
                [Publication].EcoMDB.Conect.Execute(SQL)

                '同じ区分に属するすべての項目について各影響種別が発生していない項目を取得する

                '2005.5.16 インベントリ出力変更開始
                SQL = "SELECT TW524_534_LCI_縦軸シーケンスNO4.値" _
                       & " FROM TM_インベントリ LEFT JOIN TW524_534_LCI_縦軸シーケンスNO4 ON TM_インベントリ.インベントリキー = TW524_534_LCI_縦軸シーケンスNO4.インベントリキー" _
                       & " WHERE TM_インベントリ.リサイクルリユースフラグ <> 1" _
                       & "AND (TM_インベントリ.区分=0 OR (TM_インベントリ.区分>0 " & vbCrLf _
                       & "AND (EXISTS(SELECT * FROM TT_製品用シート_製品DS項目 WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 製品DS項目キー = TM_インベントリ.インベントリキー)" & vbCrLf _
                       & "OR EXISTS(SELECT * FROM TT_サイト用シート_サイト消耗品 WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf _
                       & "OR EXISTS(SELECT * FROM TT_サイト用シート_サイト排出物 WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf _
                       & "OR EXISTS(SELECT * FROM TT_物流シート_物流データ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf _
                       & "OR EXISTS(SELECT * FROM TT_使用シート_使用データ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf _
                       & "OR EXISTS(SELECT * FROM TT_廃棄シート_廃棄データ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf _
                       & "OR EXISTS(SELECT * FROM TT_リサイクルシート_リサイクルデータ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf _
                       & ")))"
                ' One row per inventory key not flagged 1 for recycle/reuse, and either of 区分 0 or
                ' used with 区分>0 on one of this product's sheets. The LEFT JOIN leaves 値 null
                ' where this unit item has no coefficient. The code order fixes the vertical
                ' sequence numbers.
                SQL = SQL & vbCrLf & " ORDER BY TM_インベントリ.コード1, TM_インベントリ.コード2, TM_インベントリ.コード3, TM_インベントリ.シーケンスNO"

                '2005.5.16 インベントリ出力変更終了

                RecT4_1 = New ADODB.Recordset
                ' The recordset stays open while the two totals are read into RecT4_2 and RecT4_3,
                ' and then drives the loop.
                RecT4_1.Open(SQL, [Publication].EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

                ' Seq advances for every inventory row, including rows with a null or zero
                ' coefficient that are skipped. Seq is therefore the position in the full ordered
                ' inventory list, not a count of written rows.
                Seq = 1
                ' Slots 1 and 2 of Kon_Sichu and slot 1 of Kon_Sigen stay fixed for the whole
                ' item. The loop sets the rest for each inventory row.
                Kon_Sichu(1) = Product_Data.Gai_No
                Kon_Sichu(2) = RecT4.Fields(1).Value
                Kon_Sigen(1) = Product_Data.Gai_No
                Kon_Value(1) = Product_Data.Gai_No
                Kon_Value(2) = RecT4.Fields(1).Value

                '製品用シートより入力した値を取得
                SQL = "SELECT Sum(値) From TW534_LCI_値4 WHERE 区分 = " & RecT4.Fields(1).Value & " AND " & "キー = '" & Temp_HANI & "' AND 影響種別='直接'"
                ' Adds every direct TW534 row for this key and 区分, one per sheet and source,
                ' including any negated deduction rows stored under them.
                RecT4_2 = New ADODB.Recordset
                RecT4_2.Open(SQL, [Publication].EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

                ' A sum over no rows is null and is taken as 0.
                If Not IsDBNull(RecT4_2.Fields(0).Value) Then
                    Temp1 = [Publication].Null_Check(RecT4_2.Fields(0))
                Else
                    Temp1 = 0
                End If

                RecT4_2.Close()

                '製品用シートより入力した値を取得
                SQL = "SELECT Sum(値) From TW534_LCI_値4 WHERE 区分 = " & RecT4.Fields(1).Value & " AND " & "キー = '" & Temp_HANI & "' AND 影響種別='間接'"
                ' The indirect total is read the same way into Temp3.
                RecT4_3 = New ADODB.Recordset
                RecT4_3.Open(SQL, [Publication].EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

                If Not IsDBNull(RecT4_3.Fields(0).Value) Then
                    Temp3 = [Publication].Null_Check(RecT4_3.Fields(0))
                Else
                    Temp3 = 0
                End If

                RecT4_3.Close()

                Do Until RecT4_1.EOF

                    ' A null coefficient from the LEFT JOIN, or a zero one, writes nothing for
                    ' this inventory row.
                    If [Publication].Null_Check(RecT4_1.Fields(0)) <> "" Then
                        If RecT4_1.Fields(0).Value <> 0 Then
                            ' The Kon_Sigen slots follow the T544 header: product, vertical
                            ' position Seq, horizontal position Count and the raw coefficient.
                            ' Kon_Sichu follows the T534 header the same way, with 区分 and 影響種別
                            ' added.
                            Kon_Sigen(2) = Seq
                            Kon_Sigen(3) = Count
                            Kon_Sigen(4) = RecT4_1.Fields(0).Value
                            Kon_Sichu(3) = Seq
                            Kon_Sichu(4) = Count
                            ' Each value is the unit item's input total times its coefficient. For
                            ' example, Temp1 = 2.5 and a coefficient of 0.4 give "1". Str puts a
                            ' leading space before positive numbers, which Trim removes.
                            Kon_Sichu(5) = Trim(Str(Temp1 * RecT4_1.Fields(0).Value))
                            Kon_Sichu(6) = "直接"

                            ' Products of zero are not written, and the direct and indirect rows
                            ' are checked separately.
                            If CDbl(Kon_Sichu(5)) <> 0 Then
                                計算Table_LCI.T5XX_Table_Insert(2, "T534_LCI_値4", Kon_Sichu)
                            End If
                            '間接
                            Kon_Sichu(5) = Trim(Str(Temp3 * RecT4_1.Fields(0).Value))
                            ' The indirect product reuses the other slots already set for the
                            ' direct row.
                            Kon_Sichu(6) = "間接"

                            If CDbl(Kon_Sichu(5)) <> 0 Then
                                計算Table_LCI.T5XX_Table_Insert(2, "T534_LCI_値4", Kon_Sichu)
                            End If

                            ' The coefficient row goes to T544 once, if either the direct or the
                            ' indirect total is non-zero, even when only one of them produced a
                            ' T534 row.
                            If Temp1 <> 0 Or Temp3 <> 0 Then
                                計算Table_LCI.T5XX_Table_Insert(3, "T544_LCI_原単位値4", Kon_Sigen)
                            End If
                        End If
                    End If
                    Seq = Seq + 1
                    RecT4_1.MoveNext()
                Loop
                RecT4_1.Close()

                ' T554 always gets both a 直接 and a 間接 row for each unit item, even when a total is
                ' 0.
                Kon_Value(1) = Product_Data.Gai_No
                Kon_Value(2) = RecT4.Fields(1).Value
                ' Count is this item's horizontal position, the same number stored as シーケンスNO in
                ' its T524 row, so T554 rows line up with T524 items.
                Kon_Value(3) = Count
                Kon_Value(4) = Temp1
                Kon_Value(5) = "直接"

                計算Table_LCI.T5XX_Table_Insert(4, "T554_入力値4", Kon_Value)

                Kon_Value(4) = Temp3
                Kon_Value(5) = "間接"
                計算Table_LCI.T5XX_Table_Insert(4, "T554_入力値4", Kon_Value)

            Else
                ' For 区分 1, the vertical position is found by scanning TM_特性化係数 here. Any other
                ' non-zero 区分 gets it from InventorySeqGet, called with the key and the product.
                If RecT4.Fields(1).Value = 1 Then

                    ' The scan follows the code and sequence order, so the position counted below
                    ' is this key's place in that order.
                    SQL = "SELECT 特性化係数キー, シーケンスNO"
                    SQL = SQL & " From TM_特性化係数 ORDER BY コード1,コード2,コード3,シーケンスNO"

                    RecT4_2 = New ADODB.Recordset
                    RecT4_2.Open(SQL, [Publication].EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
                    Seq = 1
                    Do Until RecT4_2.EOF
                        ' Seq becomes the position of this key in TM_特性化係数 ordered by コード1, コード2,
                        ' コード3 and シーケンスNO, matched as key plus "-" plus a four-digit sequence.
                        ' With no match, Seq ends one past the last row.
                        If Temp_HANI = RecT4_2.Fields(0).Value & "-" & Format(RecT4_2.Fields(1).Value, "0000") Then Exit Do
                        Seq = Seq + 1
                        RecT4_2.MoveNext()
                    Loop
                    RecT4_2.Close()

                Else
                    Seq = 計算Table_LCI.InventorySeqGet(Temp_HANI, Product_Data.Gai_No)

                End If

                '製品用シートより入力したCo2排出量最の取得
                SQL = "SELECT Sum(値),COUNT(*) From TW534_LCI_値4 WHERE 区分 = " & RecT4.Fields(1).Value & " AND " & "キー = '" & Temp_HANI & "' AND 影響種別='直接'"
                ' Fields(0) is the sum and Fields(1) the number of matching rows.
                RecT4_2 = New ADODB.Recordset
                RecT4_2.Open(SQL, [Publication].EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

                ' A row is written only when some 直接 values exist for this key. A null sum among
                ' existing rows is written as 0.
                If RecT4_2.Fields(1).Value > 0 Then

                    If Not IsDBNull(RecT4_2.Fields(0).Value) Then
                        Temp2 = [Publication].Null_Check(RecT4_2.Fields(0))
                    Else
                        Temp2 = 0
                    End If
                    ' The recordset is closed on both branches before it is opened again for the
                    ' indirect total.
                    RecT4_2.Close()

                    Kon_Sichu(1) = Product_Data.Gai_No
                    Kon_Sichu(2) = RecT4.Fields(1).Value
                    ' The total goes straight to T534 at position Seq and the current Count, with
                    ' no coefficient applied. After the 区分 0 items, this Count is the
                    ' placeholder's position. For example, direct rows of 3 and -1 for a key give
                    ' a stored value of 2.
                    Kon_Sichu(3) = Seq
                    Kon_Sichu(4) = Count
                    Kon_Sichu(5) = Temp2
                    Kon_Sichu(6) = "直接"

                    計算Table_LCI.T5XX_Table_Insert(2, "T534_LCI_値4", Kon_Sichu)

                Else
                    RecT4_2.Close()
                End If

                SQL = "SELECT Sum(値),COUNT(*) From TW534_LCI_値4 WHERE 区分 = " & RecT4.Fields(1).Value & " AND " & "キー = '" & Temp_HANI & "' AND 影響種別='間接'"
                RecT4_2 = New ADODB.Recordset
                RecT4_2.Open(SQL, [Publication].EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

                ' The indirect rows get the same test. Direct and indirect are written
                ' independently, so a key can get one, both or neither.
                If RecT4_2.Fields(1).Value > 0 Then
                    If Not IsDBNull(RecT4_2.Fields(0).Value) Then
                        Temp4 = [Publication].Null_Check(RecT4_2.Fields(0))
                    Else
                        Temp4 = 0
                    End If
                    RecT4_2.Close()

                    ' Kon_Sichu 1 to 4 are set here as well, so this insert does not depend on
                    ' the direct branch above.
                    Kon_Sichu(1) = Product_Data.Gai_No
                    Kon_Sichu(2) = RecT4.Fields(1).Value
                    Kon_Sichu(3) = Seq
                    Kon_Sichu(4) = Count
                    Kon_Sichu(5) = Temp4
                    Kon_Sichu(6) = "間接"

                    計算Table_LCI.T5XX_Table_Insert(2, "T534_LCI_値4", Kon_Sichu)

                Else
                    RecT4_2.Close()
                End If
            End If

            ' Count is the horizontal sequence and advances only for 区分 0 items. With three unit
            ' items they take 1 to 3, and every 区分 1 or 2 value uses 4, the placeholder's
            ' position.
            If RecT4.Fields(1).Value = 0 Then
                Count = Count + 1
            End If

            ' My区分 holds the previous row's 区分 for the next pass. T524 rows are therefore written
            ' for each 区分 0 item and for the first non-zero row only; later 区分 1 and 2 rows add
            ' T534 values but no T524 row.
            My区分 = RecT4.Fields(1).Value

            RecT4.MoveNext()
        Loop

        RecT4.Close()

        備考 = "製品分類NO,原単位キー,シーケンスNO,小分類1,小分類2,原単位名称日本語,原単位名称英語,単位,出典,データ基準年,データ種類,データ品質,データ有効範囲,備考,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ"

        ' Each table goes out through Table計算.File_Output with its column names in 備考 and vbTab as
        ' the separator, followed by the short table name and the sequence column names.
        Table計算.File_Output("T524_LCI_原単位項目4", 備考, vbTab, "T524", "シーケンスNO")

        備考 = "製品分類NO,区分,縦シーケンスNO,横シーケンスNO,値,影響種別"

        ' The T534 header names the six Kon_Sichu slots in order. 横シーケンスNO and then 縦シーケンスNO are
        ' passed as the sequence columns.
        Table計算.File_Output("T534_LCI_値4", 備考, vbTab, "T534", "横シーケンスNO,縦シーケンスNO")

        備考 = "製品分類NO,縦シーケンスNO,横シーケンスNO,原単位値"
        ' The T544 header names the four Kon_Sigen slots in order.
        Table計算.File_Output("T544_LCI_原単位値4", 備考, vbTab, "T544", "横シーケンスNO,縦シーケンスNO")

        備考 = "製品分類NO,区分,横シーケンスNO,値,影響種別"
        ' The T554 header names the five Kon_Value slots in order.
        Table計算.File_Output("T554_入力値4", 備考, vbTab, "T554", "横シーケンスNO")
    End Sub

End Class
