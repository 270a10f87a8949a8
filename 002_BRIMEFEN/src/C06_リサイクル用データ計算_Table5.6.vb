Partial Class C06_リサイクル用データ計算_Table5
	''' <summary>
	''' The product this calculation works on (Product_Data.Gai_No).
	''' </summary>
	Private ReadOnly Property Gai_No() As String
		Get
			' Every query and insert below concatenates this value without quotes, so it has to
			' read as a number in SQL. Because the getter reads Product_Data.Gai_No again on each
			' use, the statements all see whatever value that field holds at the moment each one
			' is built.
			Return Product_Data.Gai_No
		End Get
	End Property

    '-------------------------------------------------------------------------------
    '　機能：テーブル5作成
    '-------------------------------------------------------------------------------
    Public Sub T5X5_Table_Create()

        ' wSQL is reused for every statement in the method. Each block assigns it afresh before
        ' appending, so no text carries over from the previous query.
        Dim wSQL As String
        ' wRecordset is the outer cursor of each block. wRecordset2, wRecordset3 and wRecordsetTmp
        ' are opened and closed inside its loop for per-row sums and counts.
        Dim wRecordset As ADODB.Recordset
        Dim wRecordset2 As ADODB.Recordset
        Dim wRecordset3 As ADODB.Recordset

        ' wKaisou holds the 区分 that 区分Change returns for the current sheet row. A value of -2
        ' means the row is skipped; any other value is written as 区分 into both work tables.
        Dim wKaisou As Short
        ' wGyo serves, in turn, as the fill index of the key arrays, the loop counter of the OR
        ' group, the index of the name arrays and, in the final loop, the vertical row number of a
        ' value.
        Dim wGyo As Integer

        ' wKaisou2 holds the 区分 of the previous key in the final loop. Starting it at 0 means the
        ' first key is treated as following a 区分 0 key.
        Dim wKaisou2 As Short
        ' wGyo2 is the horizontal column number. It starts at 1 and grows by one per 区分 0 key.
        Dim wGyo2 As Integer

        ' Indexes 1 to 20 are the twenty columns of one T525 row, in the order of the header
        ' written at the end. Index 0 is never set.
        Dim wHensuu(20) As String
        ' Indexes 1 to 6 are one T535 row: product number, 区分, vertical sequence, horizontal
        ' sequence, value and 影響種別, matching the T535 header.
        Dim wHensuu2(6) As String
        ' Indexes 1 to 4 are one T545 row: product number, vertical sequence, horizontal sequence
        ' and unit value.
        Dim wHensuu4(4) As String
        ' Indexes 1 to 5 are one T555 row: product number, 区分, horizontal sequence, value and
        ' 影響種別.
        Dim wHensuu3(5) As String
        Dim wInvHensuu() As String
        Dim wReturn() As String

        ' wGenKey is the key of the current row in the final loop. It is compared with, and
        ' embedded in, every lookup for that row.
        Dim wGenKey As String
        ' These two arrays hold the processing and assembly keys from 1 upward. An upper bound of
        ' 0 means no keys were found, and the matching block is then skipped.
        Dim w選択1() As String
        Dim w選択2() As String

        ' For a 区分 0 key, wYoudo holds the summed 直接 amount and wShouhi the summed 間接 amount. Each
        ' is multiplied by every unit value of the key.
        Dim wYoudo As Double
        Dim wShouhi As Double
        ' For 区分 1 and 2 keys, wRyou holds the summed 直接 value and wSeikei the summed 間接 value.
        ' They are written as they are, with no multiplication.
        Dim wRyou As Double

        Dim wSeikei As Double

        ' w控除 holds the データ区分NO of the 控除 category. Logistics, use, waste and recycling sums whose
        ' category equals it are negated.
        Dim w控除 As Short

        Dim wRecordsetTmp As ADODB.Recordset

        '削除＆新規作成

        '計上ステージNO取得
        Dim w廃棄 As Short
        ' Every sheet query below is limited to the stage number looked up here.
        w廃棄 = Table計算.Keijou_Stage_Get("廃棄・リサイクル")

        ' The work and output tables are emptied first, so a rerun never mixes in rows from an
        ' earlier product or run. The flag counts further down rely on TW525 holding only this
        ' run's rows.
        Table計算.Table_Data_Delete("TW525_LCI_原単位項目5")
        Table計算.Table_Data_Delete("TW535_LCI_値5")

        Table計算.Table_Data_Delete("T525_LCI_原単位項目5")
        Table計算.Table_Data_Delete("T535_LCI_値5")
        Table計算.Table_Data_Delete("T545_LCI_原単位値5")
        Table計算.Table_Data_Delete("T555_入力値5")

        '//---------------------------------------------------------------------------
        '//　原単位取得※加工・組立
        '//---------------------------------------------------------------------------
        wSQL = "SELECT  原単位キー From TM_原単位選択 WHERE 小分類1 = '加工'"
        wRecordset = New ADODB.Recordset
        ' The keys whose 小分類1 is 加工 become the allowed values of B.代表加工形態キー in the processing
        ' query.
        wRecordset.Open(wSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        If wRecordset.RecordCount = 0 Then
            ' The arrays are 1-based and index 0 stays unused, so a size of 0 marks the empty
            ' case.
            ReDim w選択1(0)
        Else
            wGyo = 1
            ' RecordCount is reliable here because a keyset cursor is used, and the array is sized
            ' to hold one slot per key.
            ReDim w選択1(wRecordset.RecordCount)
            Do Until wRecordset.EOF
                ' Each key goes into the next slot from 1 upward, so the last key lands at index
                ' RecordCount, which is the upper bound the OR loop uses.
                w選択1(wGyo) = wRecordset.Fields(0).Value
                wRecordset.MoveNext()
                wGyo = wGyo + 1
            Loop
        End If
        ' The same recordset variable is reopened for the 組立 keys right after this, so it has to
        ' be closed first.
        wRecordset.Close()

        wSQL = "SELECT 原単位キー From TM_原単位選択 WHERE 小分類1 = '組立'"
        wRecordset = New ADODB.Recordset
        ' This follows the same pattern for 組立: an empty result leaves w選択2 with upper bound 0,
        ' which skips the assembly block.
        wRecordset.Open(wSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        If wRecordset.RecordCount = 0 Then
            ReDim w選択2(0)
        Else
            wGyo = 1
            ReDim w選択2(wRecordset.RecordCount)
            Do Until wRecordset.EOF
                w選択2(wGyo) = wRecordset.Fields(0).Value
                wRecordset.MoveNext()
                wGyo = wGyo + 1
            Loop
        End If
        wRecordset.Close()


        '//---------------------------------------------------------------------------
        '//　加工
        '//---------------------------------------------------------------------------
        If UBound(w選択1) <> 0 Then
            ' Each product sheet is joined to its component rows and their weight rows, and the
            ' weights are summed per sheet, key and 影響種別. For example, two components of one sheet
            ' weighing 1.2 and 0.8 under the same key give one row with 2.0.
            wSQL = "SELECT "
            wSQL = wSQL & " A.製品分類NO, "
            wSQL = wSQL & " A.製品用シート名称NO, "
            wSQL = wSQL & " B.代表加工形態キー, "
            wSQL = wSQL & " Sum(C.重量),"
            wSQL = wSQL & " A.影響種別"

            wSQL = wSQL & " From "
            ' These are comma joins: the join conditions follow in WHERE, and the OR group of keys
            ' sits between them.
            wSQL = wSQL & " TT_製品用シート A, "
            wSQL = wSQL & " TT_製品用シート_構成部品 B, "
            wSQL = wSQL & " TT_製品用シート_重量 C"

            wSQL = wSQL & " Where "
            wSQL = wSQL & " A.製品用シート名称NO = B.製品用シート名称NO And "
            wSQL = wSQL & " A.製品用シート名称NO = C.製品用シート名称NO And "
            ' The keys are joined into one parenthesised OR group, for example "( B.key = 'a' OR
            ' B.key = 'b' ) AND". The parentheses stop the OR from escaping the AND conditions
            ' around it.
            For wGyo = 1 To UBound(w選択1)
                If wGyo = 1 Then
                    wSQL = wSQL & " ( "
                End If
                wSQL = wSQL & " B.代表加工形態キー = '" & w選択1(wGyo) & "' "
                If wGyo = UBound(w選択1) Then
                    wSQL = wSQL & " ) AND "
                Else
                    wSQL = wSQL & " OR "
                End If
            Next wGyo
            ' Only sheets counted in the disposal and recycling stage are taken.
            wSQL = wSQL & " A.計上ステージNO = " & w廃棄 & " And "


            ' A weight row belongs to a component when its 構成部品NO equals the component's 行番号.
            ' Without this condition every weight of the sheet would be counted for every
            ' component.
            wSQL = wSQL & " B.行番号 = C.構成部品NO"
            wSQL = wSQL & " GROUP BY "
            wSQL = wSQL & " A.製品分類NO, "
            wSQL = wSQL & " A.製品用シート名称NO, "
            wSQL = wSQL & " B.代表加工形態キー,"
            wSQL = wSQL & " A.影響種別"
            ' HAVING on the grouped product number limits the result to the current product class.
            wSQL = wSQL & " Having A.製品分類NO = " & Gai_No
            wSQL = wSQL & " ORDER BY "
            wSQL = wSQL & " B.代表加工形態キー"

            wRecordset = New ADODB.Recordset
            ' A forward-only cursor is enough, because the rows are read once, front to back, and
            ' each becomes two inserts.
            wRecordset.Open(wSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
            Do Until wRecordset.EOF
                ' Each grouped row writes one flag row and one value row. When several sheets use
                ' the same key, several TW525 rows result, and the GROUP BY of the final loop
                ' later folds them into one.
                wSQL = "INSERT INTO TW525_LCI_原単位項目5 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
                wSQL = wSQL & " VALUES("
                wSQL = wSQL & Gai_No & ","
                ' Processing and assembly keys are always stored under 区分 0.
                wSQL = wSQL & "0,"
                ' Field 2 is the processing key from the grouped query. It becomes the 原単位キー here
                ' and the キー in TW535.
                wSQL = wSQL & "'" & wRecordset.Fields(2).Value & "', "
                ' The six flags record which sheet type the key came from. Here only the
                ' product-data flag is set.
                wSQL = wSQL & "1,"
                wSQL = wSQL & "0,"
                wSQL = wSQL & "0,"
                wSQL = wSQL & "0,"
                wSQL = wSQL & "0,"
                wSQL = wSQL & "0)"
                EcoMDB.Conect.Execute(wSQL)

                ' Value rows for the same key and 影響種別 are not merged here. The final loop adds
                ' them up with Sum(値).
                wSQL = "INSERT INTO TW535_LCI_値5 (製品分類NO,区分,キー,値,影響種別)"
                wSQL = wSQL & " VALUES("
                wSQL = wSQL & Gai_No & ", "
                wSQL = wSQL & "0, "
                wSQL = wSQL & "'" & wRecordset.Fields(2).Value & "', "
                ' A null weight sum is stored as 0, so the value row is never left out.
                If Null_Check(wRecordset.Fields(3)) = "" Then
                    wSQL = wSQL & "0"
                Else
                    wSQL = wSQL & wRecordset.Fields(3).Value
                End If
                ' The 影響種別 of the sheet is copied onto the value row. The final loop uses it to
                ' split each key's total into 直接 and 間接.
                wSQL = wSQL & ",'" & wRecordset.Fields("影響種別").Value & "')"
                EcoMDB.Conect.Execute(wSQL)
                wRecordset.MoveNext()

            Loop
            wRecordset.Close()
        End If

        '//---------------------------------------------------------------------------
        '//　組立
        '//---------------------------------------------------------------------------

        If UBound(w選択2) <> 0 Then
            ' This mirrors the processing query but filters and groups on B.組立形態キー. Its rows are
            ' also stored under 区分 0 with the product-data flag, so the two kinds share one set of
            ' keys.
            wSQL = " SELECT "
            wSQL = wSQL & " A.製品分類NO, "
            wSQL = wSQL & " A.製品用シート名称NO, "
            wSQL = wSQL & " B.組立形態キー, "
            wSQL = wSQL & " Sum(C.重量),"
            wSQL = wSQL & " A.影響種別"

            wSQL = wSQL & " From "
            wSQL = wSQL & " TT_製品用シート A, "
            wSQL = wSQL & " TT_製品用シート_構成部品 B, "
            wSQL = wSQL & " TT_製品用シート_重量 C"
            wSQL = wSQL & " Where "
            wSQL = wSQL & " A.製品用シート名称NO = B.製品用シート名称NO And "
            wSQL = wSQL & " A.製品用シート名称NO = C.製品用シート名称NO And "
            For wGyo = 1 To UBound(w選択2)
                If wGyo = 1 Then
                    wSQL = wSQL & " ( "
                End If
                wSQL = wSQL & " B.組立形態キー = '" & w選択2(wGyo) & "' "
                If wGyo = UBound(w選択2) Then
                    wSQL = wSQL & " ) AND "
                Else
                    wSQL = wSQL & " OR "
                End If
            Next wGyo
            ' The stage filter comes after the closing parenthesis of the OR group, so it applies
            ' to every key.
            wSQL = wSQL & " A.計上ステージNO = " & w廃棄 & " And "
            wSQL = wSQL & " B.行番号 = C.構成部品NO"
            wSQL = wSQL & " GROUP BY "
            wSQL = wSQL & " A.製品分類NO, "
            wSQL = wSQL & " A.製品用シート名称NO, "
            wSQL = wSQL & " B.組立形態キー,"
            wSQL = wSQL & " A.影響種別"
            ' HAVING is applied after grouping. Because 製品分類NO is a grouping column, it keeps only
            ' this product's groups.
            wSQL = wSQL & " Having A.製品分類NO = " & Gai_No
            wSQL = wSQL & " ORDER BY "
            wSQL = wSQL & " B.組立形態キー"

            wRecordset = New ADODB.Recordset
            wRecordset.Open(wSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
            Do Until wRecordset.EOF
                wSQL = "INSERT INTO TW525_LCI_原単位項目5 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
                wSQL = wSQL & " VALUES(" & Gai_No & ", "
                wSQL = wSQL & "0,"
                wSQL = wSQL & "'" & wRecordset.Fields(2).Value & "', "
                wSQL = wSQL & "1,"
                wSQL = wSQL & "0,"
                wSQL = wSQL & "0,"
                wSQL = wSQL & "0,"
                wSQL = wSQL & "0,"
                wSQL = wSQL & "0)"
                EcoMDB.Conect.Execute(wSQL)

                wSQL = "INSERT INTO TW535_LCI_値5 (製品分類NO,区分,キー,値,影響種別)"
                wSQL = wSQL & " VALUES(" & Gai_No & ", "
                wSQL = wSQL & "0,"
                wSQL = wSQL & "'" & wRecordset.Fields(2).Value & "', "
                If Null_Check(wRecordset.Fields(3)) = "" Then
                    wSQL = wSQL & "0"
                Else
                    wSQL = wSQL & wRecordset.Fields(3).Value
                End If
                ' The null-to-0 rule matches the processing block, so both blocks write a value
                ' row for every grouped row.
                wSQL = wSQL & ",'" & wRecordset.Fields("影響種別").Value & "')"
                EcoMDB.Conect.Execute(wSQL)
                wRecordset.MoveNext()
            Loop
            wRecordset.Close()
        End If


        '//---------------------------------------------------------------------------
        '//　DS項目
        '//---------------------------------------------------------------------------

        wSQL = "SELECT "
        wSQL = wSQL & " A.製品分類NO, "
        wSQL = wSQL & " A.区分, "
        wSQL = wSQL & " A.製品DS項目キー, "
        wSQL = wSQL & " A.製品用シート名称NO,"
        wSQL = wSQL & " B.影響種別"
        wSQL = wSQL & " From "
        wSQL = wSQL & " TT_製品用シート_製品DS項目 A,TT_製品用シート B"
        wSQL = wSQL & " Where "
        wSQL = wSQL & " B.製品用シート名称NO = A.製品用シート名称NO And "
        ' The stage condition applies to the sheet B, while A supplies the item, its 区分 and the
        ' sheet number.
        wSQL = wSQL & " B.計上ステージNO = " & w廃棄
        wSQL = wSQL & " GROUP BY "
        wSQL = wSQL & " A.製品分類NO, "
        wSQL = wSQL & " A.区分, "
        wSQL = wSQL & " A.製品DS項目キー, "
        wSQL = wSQL & " A.製品用シート名称NO,"
        wSQL = wSQL & " B.影響種別"
        wSQL = wSQL & " Having "
        ' Only this product's items remain, grouped per sheet, so one item used on two sheets
        ' yields two rows and two value rows.
        wSQL = wSQL & " A.製品分類NO = " & Gai_No

        wSQL = wSQL & " ORDER BY "
        wSQL = wSQL & " A.区分, "
        wSQL = wSQL & " A.製品DS項目キー"


        wRecordset = New ADODB.Recordset
        wRecordset.Open(wSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        Do Until wRecordset.EOF
            ' 区分Change gets the raw 区分, with null passed on as an empty string, together with the
            ' key. Its result, not the raw 区分, is stored as 区分 in the work tables.
            wKaisou = C06_KMST.区分Change(Null_Check(wRecordset.Fields(1)), wRecordset.Fields(2).Value)
            ' When 区分Change returns -2 the item is skipped: neither the item flag row nor its
            ' value row is written.
            If wKaisou <> -2 Then

                wSQL = "INSERT INTO TW525_LCI_原単位項目5 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ )"
                wSQL = wSQL & " VALUES(" & Gai_No & ","
                ' wKaisou, not the raw 区分, goes into TW525, so the final loop groups and branches
                ' on the mapped 区分.
                wSQL = wSQL & wKaisou & ","
                wSQL = wSQL & "'" & wRecordset.Fields(2).Value & "',"
                wSQL = wSQL & "1,"
                wSQL = wSQL & "0,"
                wSQL = wSQL & "0,"
                wSQL = wSQL & "0,"
                wSQL = wSQL & "0,"
                wSQL = wSQL & "0)"
                EcoMDB.Conect.Execute(wSQL)

                ' The weight total for this one item on this one sheet is looked up separately,
                ' because the outer grouped query carries no weights.
                wSQL = "SELECT "
                wSQL = wSQL & " Sum(A.重量)"
                wSQL = wSQL & " From "
                wSQL = wSQL & " TT_製品用シート_重量 A, "
                wSQL = wSQL & " TT_製品用シート_製品DS項目 B"
                wSQL = wSQL & " WHERE "

                ' Both tables are narrowed to this product before the sequence-number link, so
                ' weights of other products cannot match.
                wSQL = wSQL & " A.製品分類NO = " & Gai_No & " AND "
                wSQL = wSQL & " B.製品分類NO = " & Gai_No & " AND "

                ' Weights are tied to the DS item through its sequence number. The 区分, key and
                ' sheet conditions select exactly the group of the outer row.
                wSQL = wSQL & " A.製品DS項目NO = B.シーケンスNO AND "
                ' Here the raw 区分 from the sheet row is compared, not wKaisou, because the stored
                ' item rows hold the raw value.
                wSQL = wSQL & " B.区分 = " & wRecordset.Fields(1).Value & " AND "
                wSQL = wSQL & " B.製品DS項目キー = '" & wRecordset.Fields(2).Value & "' AND "
                wSQL = wSQL & " A.製品用シート名称NO = " & wRecordset.Fields(3).Value & " AND "
                wSQL = wSQL & " A.製品用シート名称NO = B.製品用シート名称NO"

                wRecordsetTmp = New ADODB.Recordset
                ' A Sum without GROUP BY always returns one row, so Fields(0) can be read without
                ' an EOF check; when nothing matches it is null.
                wRecordsetTmp.Open(wSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

                wSQL = "INSERT INTO TW535_LCI_値5 (製品分類NO,区分,キー,値,影響種別)"
                wSQL = wSQL & " VALUES(" & Gai_No & ", "
                ' The value row uses the same mapped 区分 as the flag row, so the final loop finds
                ' both under one 区分 and key.
                wSQL = wSQL & wKaisou & ", "
                wSQL = wSQL & "'" & wRecordset.Fields(2).Value & "', "
                If Null_Check(wRecordsetTmp.Fields(0)) = "" Then
                    wSQL = wSQL & "0"
                Else
                    wSQL = wSQL & wRecordsetTmp.Fields(0).Value
                End If
                wSQL = wSQL & ",'" & wRecordset.Fields("影響種別").Value & "')"
                EcoMDB.Conect.Execute(wSQL)
                ' Closing the inner recordset on each pass lets the variable be reused for the
                ' next item.
                wRecordsetTmp.Close()
            End If
            wRecordset.MoveNext()
        Loop
        wRecordset.Close()

        '//---------------------------------------------------------------------------
        '//　サイト消耗品
        '//---------------------------------------------------------------------------
        wSQL = "SELECT "
        wSQL = wSQL & " A.製品分類NO, "
        wSQL = wSQL & " B.区分, "
        wSQL = wSQL & " B.名称項目キー, "
        wSQL = wSQL & " A.サイト用シート名称NO,"
        wSQL = wSQL & " A.影響種別"
        wSQL = wSQL & " From "
        wSQL = wSQL & " TT_サイト用シート A, "
        wSQL = wSQL & " TT_サイト用シート_サイト消耗品 B"
        wSQL = wSQL & " Where "
        wSQL = wSQL & " A.計上ステージNO = " & w廃棄 & " And "
        wSQL = wSQL & " A.サイト用シート名称NO = B.サイト用シート名称NO"
        wSQL = wSQL & " GROUP BY "
        wSQL = wSQL & " A.製品分類NO, "
        wSQL = wSQL & " B.区分, "
        wSQL = wSQL & " B.名称項目キー, "
        wSQL = wSQL & " A.サイト用シート名称NO,"
        wSQL = wSQL & " A.影響種別"
        wSQL = wSQL & " Having "
        ' HAVING keeps only this product's groups, one per sheet, 区分 and key.
        wSQL = wSQL & " A.製品分類NO = " & Gai_No

        wSQL = wSQL & " ORDER BY "
        wSQL = wSQL & " B.区分, "
        wSQL = wSQL & " B.名称項目キー"
        wRecordset = New ADODB.Recordset
        wRecordset.Open(wSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        Do Until wRecordset.EOF
            wKaisou = C06_KMST.区分Change(Null_Check(wRecordset.Fields(1)), wRecordset.Fields(2).Value)
            If wKaisou <> -2 Then

                wSQL = "INSERT INTO TW525_LCI_原単位項目5 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
                wSQL = wSQL & " VALUES(" & Gai_No & ", "
                wSQL = wSQL & wKaisou & ", "
                wSQL = wSQL & "'" & wRecordset.Fields(2).Value & "', "
                ' Site rows set only the second of the six flags, サイトデータフラグ.
                wSQL = wSQL & "0,"
                wSQL = wSQL & "1,"
                wSQL = wSQL & "0,"
                wSQL = wSQL & "0,"
                wSQL = wSQL & "0,"
                wSQL = wSQL & "0)"
                EcoMDB.Conect.Execute(wSQL)

                ' Site consumables and site emissions are summed from the 台 column, not from a
                ' weight or amount column.
                wSQL = "SELECT Sum(台) From TT_サイト用シート_サイト消耗品"
                wSQL = wSQL & " WHERE "
                ' The sum reads the consumables table by its own product number, raw 区分, key and
                ' sheet, so it covers exactly the rows behind the outer group.
                wSQL = wSQL & " 製品分類NO = " & Gai_No & " AND "
                wSQL = wSQL & " 区分 = " & wRecordset.Fields(1).Value & " AND "
                wSQL = wSQL & " 名称項目キー = '" & wRecordset.Fields(2).Value & "' AND "
                wSQL = wSQL & " サイト用シート名称NO = " & wRecordset.Fields(3).Value

                wRecordsetTmp = New ADODB.Recordset
                wRecordsetTmp.Open(wSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

                wSQL = "INSERT INTO TW535_LCI_値5 (製品分類NO,区分,キー,値,影響種別)"
                wSQL = wSQL & " VALUES(" & Gai_No & ", "
                wSQL = wSQL & wKaisou & ", "
                wSQL = wSQL & "'" & wRecordset.Fields(2).Value & "', "
                If Null_Check(wRecordsetTmp.Fields(0)) = "" Then
                    wSQL = wSQL & "0"
                Else
                    wSQL = wSQL & wRecordsetTmp.Fields(0).Value
                End If
                wSQL = wSQL & ",'" & wRecordset.Fields("影響種別").Value & "')"
                EcoMDB.Conect.Execute(wSQL)
                ' Without this close the next iteration would reopen a still-open recordset.
                wRecordsetTmp.Close()
            End If
            wRecordset.MoveNext()
        Loop
        wRecordset.Close()

        '//---------------------------------------------------------------------------
        '//　サイト排出物
        '//---------------------------------------------------------------------------
        wSQL = "SELECT "
        wSQL = wSQL & " A.製品分類NO, "
        wSQL = wSQL & " B.区分, "
        wSQL = wSQL & " B.名称項目キー, "
        wSQL = wSQL & " A.サイト用シート名称NO,"
        wSQL = wSQL & " A.影響種別"

        wSQL = wSQL & " From "
        wSQL = wSQL & " TT_サイト用シート A, "
        wSQL = wSQL & " TT_サイト用シート_サイト排出物 B"
        wSQL = wSQL & " Where "
        wSQL = wSQL & " A.計上ステージNO = " & w廃棄 & " And "
        wSQL = wSQL & " A.サイト用シート名称NO = B.サイト用シート名称NO"

        wSQL = wSQL & " GROUP BY "
        wSQL = wSQL & " A.製品分類NO, "
        wSQL = wSQL & " B.区分, "
        wSQL = wSQL & " B.名称項目キー, "
        wSQL = wSQL & " A.サイト用シート名称NO,"
        wSQL = wSQL & " A.影響種別"
        wSQL = wSQL & " Having "
        wSQL = wSQL & " A.製品分類NO = " & Gai_No

        wSQL = wSQL & " ORDER BY "
        wSQL = wSQL & " B.区分, "
        wSQL = wSQL & " B.名称項目キー"
        wRecordset = New ADODB.Recordset

        wRecordset.Open(wSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        Do Until wRecordset.EOF
            wKaisou = C06_KMST.区分Change(Null_Check(wRecordset.Fields(1)), wRecordset.Fields(2).Value)
            If wKaisou <> -2 Then

                wSQL = "INSERT INTO TW525_LCI_原単位項目5 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
                wSQL = wSQL & " VALUES(" & Gai_No & ", "
                wSQL = wSQL & wKaisou & ", "
                wSQL = wSQL & "'" & wRecordset.Fields(2).Value & "', "

                wSQL = wSQL & "0,"
                ' Emissions also set only サイトデータフラグ, so the final loop cannot tell consumables
                ' from emissions by their flags.
                wSQL = wSQL & "1,"
                wSQL = wSQL & "0,"
                wSQL = wSQL & "0,"
                wSQL = wSQL & "0,"
                wSQL = wSQL & "0)"

                EcoMDB.Conect.Execute(wSQL)

                ' The sum runs on the emissions table with the same four conditions as the outer
                ' group, into wRecordset2 instead of wRecordsetTmp.
                wSQL = "SELECT Sum(台) From TT_サイト用シート_サイト排出物 WHERE 製品分類NO = " & Gai_No
                wSQL = wSQL & " AND 区分 = " & wRecordset.Fields(1).Value & " AND "
                wSQL = wSQL & " 名称項目キー = '" & wRecordset.Fields(2).Value & "' AND "
                wSQL = wSQL & " サイト用シート名称NO = " & wRecordset.Fields(3).Value
                wRecordset2 = New ADODB.Recordset
                wRecordset2.Open(wSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)


                wSQL = " INSERT INTO TW535_LCI_値5 (製品分類NO,区分,キー,値,影響種別)"
                wSQL = wSQL & " VALUES(" & Gai_No & ","
                wSQL = wSQL & wKaisou & ", "
                wSQL = wSQL & "'" & wRecordset.Fields(2).Value & "',"
                If Null_Check(wRecordset2.Fields(0)) = "" Then
                    wSQL = wSQL & "0"
                Else
                    wSQL = wSQL & wRecordset2.Fields(0).Value
                End If
                wSQL = wSQL & ",'" & wRecordset.Fields("影響種別").Value & "')"
                EcoMDB.Conect.Execute(wSQL)
                wRecordset2.Close()
            End If
            wRecordset.MoveNext()
        Loop
        wRecordset.Close()


        '//---------------------------------------------------------------------------
        '//　物流データ
        '//---------------------------------------------------------------------------
        '－－控除のデータ区分NO取得－－

        wSQL = "SELECT データ区分NO From TM_データ区分 WHERE データ区分 = '控除'"
        wRecordset = New ADODB.Recordset
        ' A 控除 row has to exist in TM_データ区分, because the value is read without checking for EOF.
        wRecordset.Open(wSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        ' The number of the 控除 data category is taken from the first matching row.
        w控除 = wRecordset.Fields(0).Value
        wRecordset.Close()


        ' Logistics rows are grouped with データ区分NO as well. A key with amounts in two data
        ' categories on one sheet therefore yields two grouped rows and two value rows.
        wSQL = "SELECT "
        wSQL = wSQL & " A.製品分類NO, "
        wSQL = wSQL & " B.区分, "
        wSQL = wSQL & " B.名称項目キー, "
        wSQL = wSQL & " A.物流シート名称NO, "
        wSQL = wSQL & " B.データ区分NO,"
        wSQL = wSQL & " A.影響種別"
        wSQL = wSQL & " From "
        wSQL = wSQL & " TT_物流シート A, "
        wSQL = wSQL & " TT_物流シート_物流データ B"
        wSQL = wSQL & " Where "
        ' The stage filter applies to the logistics sheet A; the 区分, key and category come from
        ' the data rows B.
        wSQL = wSQL & " A.計上ステージNO = " & w廃棄 & " And "
        wSQL = wSQL & " A.物流シート名称NO = B.物流シート名称NO And "
        ' Only logistics rows in グループコード 1 are collected. The sum query further down repeats the
        ' filter so its totals match the grouped rows.
        wSQL = wSQL & " B.グループコード = 1"
        wSQL = wSQL & " GROUP BY "
        wSQL = wSQL & " A.製品分類NO, "
        wSQL = wSQL & " B.区分, "
        wSQL = wSQL & " B.名称項目キー, "
        wSQL = wSQL & " A.物流シート名称NO, "
        wSQL = wSQL & " B.データ区分NO,"
        wSQL = wSQL & " A.影響種別"
        wSQL = wSQL & " HAVING A.製品分類NO = " & Gai_No
        wSQL = wSQL & " ORDER BY "
        wSQL = wSQL & " B.区分, "
        wSQL = wSQL & " B.名称項目キー"
        wRecordset = New ADODB.Recordset
        wRecordset.Open(wSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        Do Until wRecordset.EOF
            wKaisou = C06_KMST.区分Change(Null_Check(wRecordset.Fields(1)), wRecordset.Fields(2).Value)
            If wKaisou <> -2 Then

                wSQL = "INSERT INTO TW525_LCI_原単位項目5 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
                wSQL = wSQL & " VALUES(" & Gai_No & ", "
                wSQL = wSQL & wKaisou & ", "
                wSQL = wSQL & "'" & wRecordset.Fields(2).Value & "', "
                wSQL = wSQL & "0,"
                wSQL = wSQL & "0,"
                ' Logistics rows set only the third flag, 物流データフラグ.
                wSQL = wSQL & "1,"
                wSQL = wSQL & "0,"
                wSQL = wSQL & "0,"
                wSQL = wSQL & "0)"
                EcoMDB.Conect.Execute(wSQL)

                ' Logistics amounts are summed from 量, unlike the site blocks, which sum 台.
                wSQL = "SELECT Sum(量) From TT_物流シート_物流データ"
                wSQL = wSQL & " WHERE "
                wSQL = wSQL & " 製品分類NO = " & Gai_No & " AND "
                wSQL = wSQL & " 区分 = " & wRecordset.Fields(1).Value & " AND "
                wSQL = wSQL & " 名称項目キー = '" & wRecordset.Fields(2).Value & "' AND "
                wSQL = wSQL & " グループコード = 1 AND "
                wSQL = wSQL & " 物流シート名称NO = " & wRecordset.Fields(3).Value
                ' Grouping and summing by data category keeps 控除 amounts apart from the rest, so
                ' the sign change hits only the 控除 sum.
                wSQL = wSQL & " AND データ区分NO = " & wRecordset.Fields(4).Value & " "
                wRecordset2 = New ADODB.Recordset
                wRecordset2.Open(wSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)


                wSQL = "INSERT INTO TW535_LCI_値5 (製品分類NO,区分,キー,値,影響種別)"
                wSQL = wSQL & " VALUES(" & Gai_No & ", "
                wSQL = wSQL & wKaisou & ", "
                wSQL = wSQL & "'" & wRecordset.Fields(2).Value & "', "
                If Null_Check(wRecordset2.Fields(0)) = "" Then
                    wSQL = wSQL & "0"
                Else
                    ' Rows whose data category is 控除 are stored negated, so a sum of 12 becomes
                    ' -12. Later sums then subtract them from the other categories.
                    If wRecordset.Fields(4).Value = w控除 Then
                        ' The negation happens in VB before concatenation. A sum of 3.5 is
                        ' therefore written as the literal -3.5 in the VALUES list.
                        wSQL = wSQL & wRecordset2.Fields(0).Value * -1
                    Else
                        wSQL = wSQL & wRecordset2.Fields(0).Value
                    End If
                End If
                wSQL = wSQL & ",'" & wRecordset.Fields("影響種別").Value & "')"
                EcoMDB.Conect.Execute(wSQL)
                wRecordset2.Close()
            End If
            wRecordset.MoveNext()
        Loop
        wRecordset.Close()

        '//---------------------------------------------------------------------------
        '//　使用データ
        '//---------------------------------------------------------------------------
        wSQL = "SELECT "
        wSQL = wSQL & " A.製品分類NO, "
        wSQL = wSQL & " B.区分, "
        wSQL = wSQL & " B.名称項目キー, "
        wSQL = wSQL & " A.使用シート名称NO, "
        wSQL = wSQL & " B.データ区分NO,"
        wSQL = wSQL & " A.影響種別"

        wSQL = wSQL & " From "
        wSQL = wSQL & " TT_使用シート A,TT_使用シート_使用データ B"
        wSQL = wSQL & " Where "
        wSQL = wSQL & " A.計上ステージNO = " & w廃棄 & " And "
        wSQL = wSQL & " A.使用シート名称NO = B.使用シート名称NO "
        wSQL = wSQL & " GROUP BY "
        wSQL = wSQL & " A.製品分類NO, "
        wSQL = wSQL & " B.区分, "
        wSQL = wSQL & " B.名称項目キー, "
        wSQL = wSQL & " A.使用シート名称NO, "
        wSQL = wSQL & " B.データ区分NO,"
        wSQL = wSQL & " A.影響種別"
        wSQL = wSQL & " HAVING A.製品分類NO = " & Gai_No
        wSQL = wSQL & " ORDER BY "
        wSQL = wSQL & " B.区分, "
        wSQL = wSQL & " B.名称項目キー"
        wRecordset = New ADODB.Recordset
        wRecordset.Open(wSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        Do Until wRecordset.EOF
            wKaisou = C06_KMST.区分Change(Null_Check(wRecordset.Fields(1)), wRecordset.Fields(2).Value)
            If wKaisou <> -2 Then

                wSQL = "INSERT INTO TW525_LCI_原単位項目5(製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
                wSQL = wSQL & " VALUES(" & Gai_No & ", "
                wSQL = wSQL & wKaisou & ", "
                wSQL = wSQL & "'" & wRecordset.Fields(2).Value & "', "
                wSQL = wSQL & "0,"
                wSQL = wSQL & "0,"
                wSQL = wSQL & "0,"
                ' Use rows set only the fourth flag, 使用データフラグ.
                wSQL = wSQL & "1,"
                wSQL = wSQL & "0,"
                wSQL = wSQL & "0)"
                EcoMDB.Conect.Execute(wSQL)

                wSQL = "SELECT Sum(量) From TT_使用シート_使用データ"
                wSQL = wSQL & " WHERE "
                wSQL = wSQL & " 製品分類NO = " & Gai_No & " AND "
                wSQL = wSQL & " 区分 = " & wRecordset.Fields(1).Value & " AND "
                wSQL = wSQL & " 名称項目キー = '" & wRecordset.Fields(2).Value & "' AND "

                wSQL = wSQL & " 使用シート名称NO = " & wRecordset.Fields(3).Value
                ' Like logistics, the sum is taken per data category, so 控除 amounts can be negated
                ' on their own.
                wSQL = wSQL & " AND データ区分NO = " & wRecordset.Fields(4).Value & " "
                wRecordset2 = New ADODB.Recordset
                wRecordset2.Open(wSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

                wSQL = "INSERT INTO TW535_LCI_値5 (製品分類NO,区分,キー,値,影響種別)"
                wSQL = wSQL & " VALUES(" & Gai_No & ", "
                wSQL = wSQL & wKaisou & ", "
                wSQL = wSQL & "'" & wRecordset.Fields(2).Value & "', "
                If Null_Check(wRecordset2.Fields(0)) = "" Then
                    wSQL = wSQL & "0"
                Else
                    If wRecordset.Fields(4).Value = w控除 Then
                        ' For a 控除 category the sum is stored negated, so in the final Sum(値) it
                        ' offsets the other categories of the same key and 影響種別.
                        wSQL = wSQL & wRecordset2.Fields(0).Value * -1
                    Else
                        wSQL = wSQL & wRecordset2.Fields(0).Value
                    End If
                End If
                wSQL = wSQL & ",'" & wRecordset.Fields("影響種別").Value & "')"
                EcoMDB.Conect.Execute(wSQL)
                wRecordset2.Close()
            End If
            wRecordset.MoveNext()
        Loop
        wRecordset.Close()

        '//---------------------------------------------------------------------------
        '//　廃棄データ
        '//---------------------------------------------------------------------------
        wSQL = "SELECT "
        wSQL = wSQL & " A.製品分類NO, "
        wSQL = wSQL & " B.区分, "
        wSQL = wSQL & " B.名称項目キー, "
        wSQL = wSQL & " A.廃棄シート名称NO, "
        wSQL = wSQL & " B.データ区分NO,"
        wSQL = wSQL & " A.影響種別"
        wSQL = wSQL & " From "
        wSQL = wSQL & " TT_廃棄シート A, "
        wSQL = wSQL & " TT_廃棄シート_廃棄データ B"
        wSQL = wSQL & " Where "
        wSQL = wSQL & " A.計上ステージNO = " & w廃棄 & " And "
        wSQL = wSQL & " A.廃棄シート名称NO = B.廃棄シート名称NO "
        wSQL = wSQL & " GROUP BY "
        wSQL = wSQL & " A.製品分類NO, "
        wSQL = wSQL & " B.区分, "
        wSQL = wSQL & " B.名称項目キー, "
        wSQL = wSQL & " A.廃棄シート名称NO, "
        wSQL = wSQL & " B.データ区分NO,"
        wSQL = wSQL & " A.影響種別"
        wSQL = wSQL & " HAVING A.製品分類NO = " & Gai_No
        wSQL = wSQL & " ORDER BY "
        wSQL = wSQL & " B.区分, "
        wSQL = wSQL & " B.名称項目キー"

        wRecordset = New ADODB.Recordset
        wRecordset.Open(wSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        Do Until wRecordset.EOF
            wKaisou = C06_KMST.区分Change(Null_Check(wRecordset.Fields(1)), wRecordset.Fields(2).Value)
            If wKaisou <> -2 Then

                wSQL = "INSERT INTO TW525_LCI_原単位項目5 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
                wSQL = wSQL & " VALUES(" & Gai_No & ", "
                wSQL = wSQL & wKaisou & ", "
                wSQL = wSQL & "'" & wRecordset.Fields(2).Value & "', "
                wSQL = wSQL & "0,"
                wSQL = wSQL & "0,"
                wSQL = wSQL & "0,"
                wSQL = wSQL & "0,"
                ' Waste rows set only the fifth flag, 廃棄データフラグ.
                wSQL = wSQL & "1,"
                wSQL = wSQL & "0)"
                EcoMDB.Conect.Execute(wSQL)

                wSQL = "SELECT Sum(量) From TT_廃棄シート_廃棄データ"
                wSQL = wSQL & " WHERE "
                wSQL = wSQL & " 製品分類NO = " & Gai_No & " AND "
                wSQL = wSQL & " 区分 = " & wRecordset.Fields(1).Value & " AND "
                wSQL = wSQL & " 名称項目キー = '" & wRecordset.Fields(2).Value & "' AND "

                wSQL = wSQL & " 廃棄シート名称NO = " & wRecordset.Fields(3).Value
                wSQL = wSQL & " AND データ区分NO = " & wRecordset.Fields(4).Value & " "
                wRecordset2 = New ADODB.Recordset
                wRecordset2.Open(wSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

                wSQL = "INSERT INTO TW535_LCI_値5 (製品分類NO,区分,キー,値,影響種別)"
                wSQL = wSQL & " VALUES(" & Gai_No & ", "
                wSQL = wSQL & wKaisou & ", "
                wSQL = wSQL & "'" & wRecordset.Fields(2).Value & "', "
                If Null_Check(wRecordset2.Fields(0)) = "" Then
                    wSQL = wSQL & "0"
                Else
                    If wRecordset.Fields(4).Value = w控除 Then
                        ' The 控除 negation applies to waste amounts the same way as to logistics
                        ' and use amounts.
                        wSQL = wSQL & wRecordset2.Fields(0).Value * -1
                    Else
                        wSQL = wSQL & wRecordset2.Fields(0).Value
                    End If
                End If
                wSQL = wSQL & ",'" & wRecordset.Fields("影響種別").Value & "')"
                EcoMDB.Conect.Execute(wSQL)
                wRecordset2.Close()
            End If
            wRecordset.MoveNext()
        Loop
        wRecordset.Close()

        '//---------------------------------------------------------------------------
        '//　リサイクルデータ
        '//---------------------------------------------------------------------------
        wSQL = "SELECT "
        wSQL = wSQL & " A.製品分類NO, "
        wSQL = wSQL & " B.区分, "
        wSQL = wSQL & " B.名称項目キー, "
        wSQL = wSQL & " A.リサイクルシート名称NO, "
        wSQL = wSQL & " B.データ区分NO,"
        wSQL = wSQL & " A.影響種別"
        wSQL = wSQL & " From "
        wSQL = wSQL & " TT_リサイクルシート A, "
        wSQL = wSQL & " TT_リサイクルシート_リサイクルデータ B"
        wSQL = wSQL & " Where "
        wSQL = wSQL & " A.計上ステージNO = " & w廃棄 & " And "
        wSQL = wSQL & " A.リサイクルシート名称NO = B.リサイクルシート名称NO "
        wSQL = wSQL & " GROUP BY "
        wSQL = wSQL & " A.製品分類NO, "
        wSQL = wSQL & " B.区分, "
        wSQL = wSQL & " B.名称項目キー, "
        wSQL = wSQL & " A.リサイクルシート名称NO, "
        wSQL = wSQL & " B.データ区分NO,"
        wSQL = wSQL & " A.影響種別"
        wSQL = wSQL & " HAVING A.製品分類NO = " & Gai_No
        wSQL = wSQL & " ORDER BY "
        wSQL = wSQL & " B.区分, "
        wSQL = wSQL & " B.名称項目キー"
        wRecordset = New ADODB.Recordset
        wRecordset.Open(wSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        Do Until wRecordset.EOF

            wKaisou = C06_KMST.区分Change(Null_Check(wRecordset.Fields(1)), wRecordset.Fields(2).Value)
            If wKaisou <> -2 Then

                wSQL = " INSERT INTO TW525_LCI_原単位項目5 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
                wSQL = wSQL & " VALUES(" & Gai_No & ","
                wSQL = wSQL & wKaisou & ","
                wSQL = wSQL & "'" & wRecordset.Fields(2).Value & "',"
                wSQL = wSQL & "0,"
                wSQL = wSQL & "0,"
                wSQL = wSQL & "0,"
                wSQL = wSQL & "0,"
                wSQL = wSQL & "0,"
                ' Recycling rows set only the sixth flag, リサイクルデータフラグ, which closes the VALUES
                ' list.
                wSQL = wSQL & "1)"
                EcoMDB.Conect.Execute(wSQL)

                wSQL = "SELECT Sum(量) From TT_リサイクルシート_リサイクルデータ"
                wSQL = wSQL & " WHERE "
                wSQL = wSQL & " 製品分類NO = " & Gai_No & " AND "
                wSQL = wSQL & " 区分 = " & wRecordset.Fields(1).Value & " AND "
                wSQL = wSQL & " 名称項目キー = '" & wRecordset.Fields(2).Value & "' AND "

                wSQL = wSQL & " リサイクルシート名称NO = " & wRecordset.Fields(3).Value
                wSQL = wSQL & " AND データ区分NO = " & wRecordset.Fields(4).Value & " "
                wRecordset2 = New ADODB.Recordset
                wRecordset2.Open(wSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

                wSQL = "INSERT INTO TW535_LCI_値5 (製品分類NO,区分,キー,値,影響種別)"
                wSQL = wSQL & " VALUES(" & Gai_No & ", "
                wSQL = wSQL & wKaisou & ", "
                wSQL = wSQL & "'" & wRecordset.Fields(2).Value & "', "
                If Null_Check(wRecordset2.Fields(0)) = "" Then
                    wSQL = wSQL & "0"
                Else
                    If wRecordset.Fields(4).Value = w控除 Then
                        ' 控除 recycling amounts are negated as in the blocks above, before they are
                        ' stored in TW535.
                        wSQL = wSQL & wRecordset2.Fields(0).Value * -1
                    Else
                        wSQL = wSQL & wRecordset2.Fields(0).Value
                    End If
                End If
                wSQL = wSQL & ",'" & wRecordset.Fields("影響種別").Value & "')"
                EcoMDB.Conect.Execute(wSQL)
                wRecordset2.Close()
            End If
            wRecordset.MoveNext()
        Loop
        wRecordset.Close()

        '//---------------------------------------------------------------------------
        '//　計算Table5作成
        '//---------------------------------------------------------------------------
        wSQL = "SELECT 製品分類NO,区分,原単位キー From TW525_LCI_原単位項目5 GROUP BY  製品分類NO,区分,原単位キー ORDER BY 区分,原単位キー"
        wRecordset = New ADODB.Recordset
        wRecordset.Open(wSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

        ' These are the eleven 原単位 attribute names, in order. Their results fill wHensuu(4) to
        ' wHensuu(14).
        ReDim wReturn(10)
        ' wGyo is only a fill index here. The names are passed to 原単位GetItems in this order, and
        ' its results are read back by the same positions.
        wGyo = 0
        wReturn(wGyo) = "小分類1"
        wGyo = wGyo + 1
        wReturn(wGyo) = "小分類2"
        wGyo = wGyo + 1
        wReturn(wGyo) = "原単位名称日本語"
        wGyo = wGyo + 1
        wReturn(wGyo) = "原単位名称英語"
        wGyo = wGyo + 1
        wReturn(wGyo) = "単位"
        wGyo = wGyo + 1
        wReturn(wGyo) = "出典"
        wGyo = wGyo + 1
        wReturn(wGyo) = "データ基準年"
        wGyo = wGyo + 1
        wReturn(wGyo) = "データ種類"
        wGyo = wGyo + 1
        wReturn(wGyo) = "データ品質"
        wGyo = wGyo + 1
        wReturn(wGyo) = "データ有効範囲"
        wGyo = wGyo + 1
        wReturn(wGyo) = "備考"
        wGyo = wGyo + 1

        ' The two 特性化 name fields fill wHensuu(6) and wHensuu(7), the Japanese and English name
        ' columns of T525.
        Dim w特性化(1) As String
        wGyo = 0
        w特性化(wGyo) = "特性化係数名称日本語"
        wGyo = wGyo + 1
        w特性化(wGyo) = "特性化係数名称英語"
        wGyo = wGyo + 1

        ' Three インベントリ fields are requested; only results 0 and 1 are read, into the same two name
        ' columns.
        Dim wインベ(2) As String
        wGyo = 0
        wインベ(wGyo) = "インベントリ名称日本語"
        wGyo = wGyo + 1
        wインベ(wGyo) = "インベントリ名称英語"
        wGyo = wGyo + 1
        wインベ(wGyo) = "リサイクルリユースフラグ"
        wGyo = wGyo + 1

        Dim wHyoudaiName As String

        ' Column 1 goes to the first 区分 0 key. wGyo2 is written as the horizontal sequence into
        ' T525, T535, T545 and T555.
        wGyo2 = 1
        ' Because wKaisou2 starts at 0, the flags are cleared before the first key, and the first
        ' key is written to T525 even when its 区分 is above 0.
        wKaisou2 = 0
        Do Until wRecordset.EOF

            ' The key is read once per row and reused in the name lookups, flag counts, sums and
            ' work-table rebuild.
            wGenKey = wRecordset.Fields(2).Value
            If wRecordset.Fields(1).Value = 0 Then
                wInvHensuu = C06_KMST.原単位GetItems(wGenKey, wReturn)
                wHensuu(1) = Gai_No
                wHensuu(2) = wGenKey
                ' wHensuu(3) carries the column number as text, so the T525 row for this key
                ' records which horizontal column its values use.
                wHensuu(3) = CStr(wGyo2)
                wHensuu(4) = wInvHensuu(0)
                wHensuu(5) = wInvHensuu(1)
                wHensuu(6) = wInvHensuu(2)
                wHensuu(7) = wInvHensuu(3)
                wHensuu(8) = wInvHensuu(4)
                wHensuu(9) = wInvHensuu(5)
                wHensuu(10) = wInvHensuu(6)
                wHensuu(11) = wInvHensuu(7)
                wHensuu(12) = wInvHensuu(8)
                wHensuu(13) = wInvHensuu(9)
                wHensuu(14) = wInvHensuu(10)
            ElseIf wRecordset.Fields(1).Value = 1 Then
                ' For a characterisation key the names come from 特性化GetItems. The remaining
                ' descriptive fields are blanked or fixed just below.
                wInvHensuu = C06_KMST.特性化GetItems(wGenKey, w特性化)
                wHensuu(6) = wInvHensuu(0)
                wHensuu(7) = wInvHensuu(1)

                ' The left 14 characters are taken as the 特性化係数キー, leaving off the -0000 suffix
                ' compared further down.
                wSQL = "SELECT 出典日本語 From TM_特性化係数名称 WHERE 特性化係数キー = '" & Left(wGenKey, 14) & "'"
                wRecordset3 = New ADODB.Recordset
                wRecordset3.Open(wSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

                ' The 出典 column of T525 is index 9, so the characterisation source is put in the
                ' same column that 原単位 rows use for theirs.
                wHensuu(9) = Null_Check(wRecordset3.Fields(0))

                wRecordset3.Close()

                wHensuu(1) = Gai_No
                wHensuu(2) = wGenKey
                wHensuu(3) = CStr(wGyo2)
                wHensuu(4) = ""
                wHensuu(5) = ""
                ' 特性化 and インベントリ rows always carry the unit kg.
                wHensuu(8) = "kg"
                wHensuu(10) = ""
                wHensuu(11) = ""
                wHensuu(12) = ""
                wHensuu(13) = ""
                wHensuu(14) = ""
            ElseIf wRecordset.Fields(1).Value = 2 Then
                ' Inventory keys get their names from インベGetItems and leave 出典 empty, unlike
                ' characterisation keys.
                wInvHensuu = C06_KMST.インベGetItems(wGenKey, wインベ)
                wHensuu(6) = wInvHensuu(0)
                wHensuu(7) = wInvHensuu(1)
                wHensuu(1) = Gai_No
                wHensuu(2) = wGenKey
                wHensuu(3) = CStr(wGyo2)
                wHensuu(4) = ""
                wHensuu(5) = ""
                wHensuu(8) = "kg"
                wHensuu(9) = ""
                wHensuu(10) = ""
                wHensuu(11) = ""
                wHensuu(12) = ""
                wHensuu(13) = ""
                wHensuu(14) = ""
            End If

            ' The six data-source flags are cleared only when the previous row was a 区分 0 key.
            ' After the first 区分 above 0 they keep accumulating, but they are never written again.
            If wKaisou2 = 0 Then
                ' These assignments put the number 0 into a String array, so the flags are held as
                ' the text 0 until set to 1 below.
                wHensuu(15) = 0
                wHensuu(16) = 0
                wHensuu(17) = 0
                wHensuu(18) = 0
                wHensuu(19) = 0
                wHensuu(20) = 0
            End If

            '各々で取得したデータを整え！

            '製品データの確認
            wSQL = "SELECT Count(*) From TW525_LCI_原単位項目5 WHERE 区分 = " & wRecordset.Fields(1).Value & " AND 原単位キー = '" & wGenKey & "' AND 製品データフラグ = 1"
            ' Each count sets a flag when any sheet type produced this 区分 and key.
            wRecordset3 = New ADODB.Recordset
            wRecordset3.Open(wSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
            ' A flag is only ever set to 1 here, never back to 0, so once any count is non-zero
            ' the flag stays set until the reset above runs again.
            If wRecordset3.Fields(0).Value <> 0 Then
                wHensuu(15) = 1
            End If
            wRecordset3.Close()

            'サイトデータの確認
            wSQL = "SELECT Count(*) From TW525_LCI_原単位項目5 WHERE 区分 = " & wRecordset.Fields(1).Value & " AND 原単位キー = '" & wGenKey & "' AND サイトデータフラグ = 1"
            wRecordset3 = New ADODB.Recordset
            wRecordset3.Open(wSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
            If wRecordset3.Fields(0).Value <> 0 Then
                wHensuu(16) = 1
            End If
            wRecordset3.Close()

            '物流データの確認
            wSQL = " SELECT Count(*) From TW525_LCI_原単位項目5 WHERE 区分 = " & wRecordset.Fields(1).Value & " AND 原単位キー = '" & wGenKey & "' AND 物流データフラグ = 1"
            wRecordset3 = New ADODB.Recordset
            wRecordset3.Open(wSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
            If wRecordset3.Fields(0).Value <> 0 Then
                wHensuu(17) = 1
            End If
            wRecordset3.Close()

            '使用データの確認
            wSQL = " SELECT  Count(*) From TW525_LCI_原単位項目5 WHERE 区分 = " & wRecordset.Fields(1).Value & " AND 原単位キー = '" & wGenKey & "' AND 使用データフラグ = 1"
            wRecordset3 = New ADODB.Recordset
            wRecordset3.Open(wSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
            If wRecordset3.Fields(0).Value <> 0 Then
                wHensuu(18) = 1
            End If
            wRecordset3.Close()

            '廃棄データの確認
            wSQL = " SELECT Count(*) From TW525_LCI_原単位項目5 WHERE 区分 = " & wRecordset.Fields(1).Value & " AND 原単位キー = '" & wGenKey & "' AND 廃棄データフラグ = 1"
            wRecordset3 = New ADODB.Recordset
            wRecordset3.Open(wSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
            If wRecordset3.Fields(0).Value <> 0 Then
                wHensuu(19) = 1
            End If
            wRecordset3.Close()

            'リサイクルデータの確認
            wSQL = " SELECT Count(*) From TW525_LCI_原単位項目5 WHERE 区分 = " & wRecordset.Fields(1).Value & " AND 原単位キー = '" & wGenKey & "' AND リサイクルデータフラグ = 1"
            wRecordset3 = New ADODB.Recordset
            wRecordset3.Open(wSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
            If wRecordset3.Fields(0).Value <> 0 Then
                wHensuu(20) = 1
            End If
            wRecordset3.Close()

            ' At the first key whose 区分 is above 0, the descriptive fields are overwritten with a
            ' single 実測値 row that has no key. That row is the header for the shared column that
            ' all measured items use.
            If wKaisou2 = 0 And wRecordset.Fields(1).Value <> 0 Then
                wHensuu(1) = Gai_No
                wHensuu(2) = ""
                wHensuu(3) = CStr(wGyo2)
                wHensuu(4) = ""
                wHensuu(5) = ""
                ' 実測値 fills the Japanese name column of this shared row, and its unit is kg like
                ' the 特性化 and インベントリ rows.
                wHensuu(6) = "実測値"
                wHensuu(7) = ""
                wHensuu(8) = "kg"
                wHensuu(9) = ""
                wHensuu(10) = ""
                wHensuu(11) = ""
                wHensuu(12) = ""
                wHensuu(13) = ""
                wHensuu(14) = ""
            End If

            ' T525 is written only when the previous row's 区分 was 0. That gives one row per 区分 0
            ' key, plus one row at the first 区分 above 0. Later 特性化 and インベントリ rows add nothing to
            ' T525.
            If wKaisou2 = 0 Then
                Call 計算Table_LCI.T5XX_Table_Insert(1, "T525_LCI_原単位項目5", wHensuu)
            End If

            ' A 区分 0 key gets its own column. Its unit values are spread down the rows of the
            ' inventory list and multiplied by the key's direct and indirect totals.
            If wRecordset.Fields(1).Value = 0 Then
                '全ての列を調べる
                Table計算.Table_Data_Delete("TW525_535_LCI_縦軸シーケンスNO5")
                ' The work table is rebuilt for each 原単位 key, so it holds only the values of the
                ' current key.
                wSQL = "INSERT INTO TW525_535_LCI_縦軸シーケンスNO5 (値,インベントリキー,原単位キー)"
                ' The inventory key is rebuilt as 縦軸キー-NNNN with a four-digit sequence. For
                ' example, sequence 12 becomes -0012, so it can be joined with TM_インベントリ.インベントリキー.
                wSQL = wSQL & " SELECT 値, [TM_原単位].[縦軸キー] & '-' & Format([TM_原単位].[縦軸シーケンスNO],'0000') AS 式1, 原単位キー"
                wSQL = wSQL & " From TM_原単位"
                wSQL = wSQL & " WHERE 原単位キー = '" & wGenKey & "'"
                ' The key's unit values are copied with a rebuilt inventory key, so the next query
                ' can join them to TM_インベントリ on インベントリキー.
                EcoMDB.Conect.Execute(wSQL)

                wSQL = " SELECT TW525_535_LCI_縦軸シーケンスNO5.値"
                ' The LEFT JOIN keeps every listed inventory even when this key has no value for
                ' it. This lets wGyo count the position in the full inventory list rather than
                ' among matches only.
                wSQL = wSQL & " FROM TM_インベントリ LEFT JOIN TW525_535_LCI_縦軸シーケンスNO5 ON TM_インベントリ.インベントリキー = TW525_535_LCI_縦軸シーケンスNO5.インベントリキー"
                ' Recycle and reuse inventories are left out of the rows. 区分 0 inventories are
                ' always listed. 区分 above 0 ones are listed only when some sheet of this product
                ' uses them.
                wSQL = wSQL & " WHERE TM_インベントリ.リサイクルリユースフラグ <> 1"
                wSQL = wSQL & "AND (TM_インベントリ.区分=0 OR (TM_インベントリ.区分>0 " & vbCrLf
                wSQL = wSQL & "AND (EXISTS(SELECT * FROM TT_製品用シート_製品DS項目 WHERE 製品分類NO = " & Gai_No & " AND 区分>0 AND 製品DS項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                wSQL = wSQL & "OR EXISTS(SELECT * FROM TT_サイト用シート_サイト消耗品 WHERE 製品分類NO = " & Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                wSQL = wSQL & "OR EXISTS(SELECT * FROM TT_サイト用シート_サイト排出物 WHERE 製品分類NO = " & Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                wSQL = wSQL & "OR EXISTS(SELECT * FROM TT_物流シート_物流データ WHERE 製品分類NO = " & Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                wSQL = wSQL & "OR EXISTS(SELECT * FROM TT_使用シート_使用データ WHERE 製品分類NO = " & Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                wSQL = wSQL & "OR EXISTS(SELECT * FROM TT_廃棄シート_廃棄データ WHERE 製品分類NO = " & Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                wSQL = wSQL & "OR EXISTS(SELECT * FROM TT_リサイクルシート_リサイクルデータ WHERE 製品分類NO = " & Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                wSQL = wSQL & ")))" & vbCrLf
                ' This ordering fixes the vertical row numbers: the first inventory in the
                ' ordering is row 1, the second row 2, and so on.
                wSQL = wSQL & " ORDER BY TM_インベントリ.コード1, TM_インベントリ.コード2, TM_インベントリ.コード3, TM_インベントリ.シーケンスNO"

                wRecordset2 = New ADODB.Recordset
                wRecordset2.Open(wSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

                '該当原単位の中で値があるインベントリだけが残る

                wGyo = 1
                ' Fields 1 and 2 of the T535 row stay the same for the whole key; fields 3 to 6
                ' are refilled for each inventory and each 影響種別.
                wHensuu2(1) = Gai_No
                wHensuu2(2) = wRecordset.Fields(1).Value


                ' The T545 row needs only the product number up front. The row, column and unit
                ' value are set per inventory.
                wHensuu4(1) = Gai_No

                wHensuu3(1) = Gai_No
                wHensuu3(2) = wRecordset.Fields(1).Value


                ' Values are summed separately for 直接 and 間接 rows of this key, across every sheet
                ' type that stored it in TW535.
                wSQL = "SELECT Sum(値) From TW535_LCI_値5 WHERE 区分 = " & wRecordset.Fields(1).Value & " AND キー = '" & wGenKey & "' AND 影響種別='直接'"

                wRecordset3 = New ADODB.Recordset


                wRecordset3.Open(wSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
                ' The sum is null when TW535 has no direct rows for this key. The value is then 0,
                ' so the products below become 0 and are not written to T535.
                If IsDBNull(wRecordset3.Fields(0).Value) = False Then
                    wYoudo = Null_Check(wRecordset3.Fields(0))
                Else
                    wYoudo = 0
                End If
                wRecordset3.Close()

                ' This is the same sum for 間接 rows. It is kept apart so each inventory can get a
                ' direct and an indirect cell.
                wSQL = "SELECT Sum(値) From TW535_LCI_値5 WHERE 区分 = " & wRecordset.Fields(1).Value & " AND キー = '" & wGenKey & "' AND 影響種別='間接'"

                wRecordset3 = New ADODB.Recordset


                wRecordset3.Open(wSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
                If IsDBNull(wRecordset3.Fields(0).Value) = False Then
                    wShouhi = Null_Check(wRecordset3.Fields(0))
                Else
                    wShouhi = 0
                End If
                wRecordset3.Close()

                Do Until wRecordset2.EOF
                    ' Null and zero unit values produce no rows, but they still take up a row
                    ' number.
                    If Null_Check(wRecordset2.Fields(0)) <> "" Then
                        ' A unit value of 0 is skipped like a null one. The row number still
                        ' advances below, so the row stays empty for this key.
                        If wRecordset2.Fields(0).Value <> 0 Then
                            ' T545 records the raw unit value at this row and column, before any
                            ' multiplication by the key's totals.
                            wHensuu4(2) = CStr(wGyo)
                            wHensuu4(3) = CStr(wGyo2)
                            wHensuu4(4) = wRecordset2.Fields(0).Value


                            wHensuu2(3) = CStr(wGyo)
                            wHensuu2(4) = CStr(wGyo2)
                            ' The direct value is the key's total direct amount times the unit
                            ' value for this inventory. For example, 2.5 × 0.4 gives 1. Str always
                            ' writes a period as the decimal mark and puts a leading space before
                            ' positive numbers, which Trim removes.
                            wHensuu2(5) = Trim(Str(wYoudo * wRecordset2.Fields(0).Value))
                            wHensuu2(6) = "直接"

                            ' Products that come out as zero are not written, so T535 holds only
                            ' non-zero cells for 区分 0.
                            If CDbl(wHensuu2(5)) <> 0 Then
                                Call 計算Table_LCI.T5XX_Table_Insert(2, "T535_LCI_値5", wHensuu2)
                            End If

                            ' The indirect cell reuses the same row, column and unit value and
                            ' only changes the multiplier and 影響種別. For example, a 間接 total of 3
                            ' and a unit value of 0.4 give 1.2.
                            wHensuu2(5) = Trim(Str(wShouhi * wRecordset2.Fields(0).Value))
                            wHensuu2(6) = "間接"

                            ' As with the direct cell, a zero product writes no T535 row.
                            If CDbl(wHensuu2(5)) <> 0 Then
                                Call 計算Table_LCI.T5XX_Table_Insert(2, "T535_LCI_値5", wHensuu2)
                            End If

                            ' The unit value goes to T545 only when the key has a direct or an
                            ' indirect amount. When both totals are zero, the column has no unit
                            ' values at all.
                            If wYoudo <> 0 Or wShouhi <> 0 Then
                                Call 計算Table_LCI.T5XX_Table_Insert(3, "T545_LCI_原単位値5", wHensuu4)
                            End If

                        End If
                    End If
                    ' wGyo advances on skipped rows as well. The vertical sequence number is
                    ' therefore the row's position in the inventory list, and the same inventory
                    ' gets the same row number under every key.
                    wGyo = wGyo + 1
                    wRecordset2.MoveNext()
                Loop
                wRecordset2.Close()


                ' T555 records the key's two input totals at its column, whatever the unit values
                ' were.
                wHensuu3(1) = Gai_No
                wHensuu3(2) = wRecordset.Fields(1).Value
                wHensuu3(3) = CStr(wGyo2)
                ' The 直接 total goes first and the 間接 total second, each as its own T555 row with
                ' the matching 影響種別.
                wHensuu3(4) = wYoudo
                wHensuu3(5) = "直接"

                ' T555 gets both totals for every 区分 0 key, even when they are zero.
                Call 計算Table_LCI.T5XX_Table_Insert(4, "T555_入力値5", wHensuu3)

                wHensuu3(4) = wShouhi
                wHensuu3(5) = "間接"

                Call 計算Table_LCI.T5XX_Table_Insert(4, "T555_入力値5", wHensuu3)

            Else
                ' Only 区分 1 searches the characterisation master. Any other 区分 above 0 takes its
                ' row number from InventorySeqGet.
                If wRecordset.Fields(1).Value = 1 Then

                    ' The whole characterisation master is read in order and the rows are counted
                    ' until the key matches.
                    wSQL = "SELECT 特性化係数キー, シーケンスNO From TM_特性化係数 ORDER BY コード1, コード2, コード3, シーケンスNO"
                    wRecordset2 = New ADODB.Recordset
                    wRecordset2.Open(wSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
                    ' Counting starts at 1, so a key matching the first master row gets vertical
                    ' sequence 1.
                    wGyo = 1


                    Do Until wRecordset2.EOF
                        ' The vertical position of a characterisation key is its 1-based position
                        ' in TM_特性化係数, sorted by コード1, コード2, コード3 and シーケンスNO. The key is compared
                        ' in the form 特性化係数キー-0000. If no row matches, the loop runs to the end
                        ' and wGyo is left one past the last row.
                        If wGenKey = wRecordset2.Fields(0).Value & "-" & Format(wRecordset2.Fields(1).Value, "0000") Then
                            Exit Do
                        End If

                        wGyo = wGyo + 1
                        wRecordset2.MoveNext()
                    Loop
                    wRecordset2.Close()
                Else
                    ' For インベントリ keys the vertical position comes from InventorySeqGet, so it must
                    ' follow the same numbering as the wGyo count of the 区分 0 inventory rows.
                    wGyo = 計算Table_LCI.InventorySeqGet(wGenKey, Gai_No)
                End If

                ' The sum and count come from one query. COUNT(*) is 0 exactly when TW535 has no
                ' direct rows for this 区分 and key.
                wSQL = "SELECT Sum(値),COUNT(*) From TW535_LCI_値5 WHERE 区分 = " & wRecordset.Fields(1).Value & " AND キー = '" & wGenKey & "' AND 影響種別='直接'"
                wRecordset2 = New ADODB.Recordset
                wRecordset2.Open(wSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

                ' COUNT tells whether any value rows exist for this key. When it does, a null sum
                ' is still written as 0. When it does not, no T535 row is added.
                If wRecordset2.Fields(1).Value > 0 Then
                    If IsDBNull(wRecordset2.Fields(0).Value) = False Then
                        wRyou = Null_Check(wRecordset2.Fields(0))
                    Else
                        wRyou = 0
                    End If

                    wHensuu2(1) = Gai_No
                    wHensuu2(2) = wRecordset.Fields(1).Value
                    ' The vertical position found above and the column of the current wGyo2 place
                    ' this value in the shared measured-value column.
                    wHensuu2(3) = CStr(wGyo)
                    wHensuu2(4) = CStr(wGyo2)
                    ' Unlike the 区分 0 cells, this value goes through CStr rather than
                    ' Trim(Str(...)), and it is written even when it is 0.
                    wHensuu2(5) = CStr(wRyou)
                    wHensuu2(6) = "直接"

                    Call 計算Table_LCI.T5XX_Table_Insert(2, "T535_LCI_値5", wHensuu2)
                End If
                wRecordset2.Close()


                ' The indirect side follows the same rules: a row is written only when some 間接
                ' value rows exist, and a null sum counts as 0.
                wSQL = "SELECT Sum(値),COUNT(*) From TW535_LCI_値5 WHERE 区分 = " & wRecordset.Fields(1).Value & " AND キー = '" & wGenKey & "' AND 影響種別='間接'"
                wRecordset2 = New ADODB.Recordset
                wRecordset2.Open(wSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

                If wRecordset2.Fields(1).Value > 0 Then
                    If IsDBNull(wRecordset2.Fields(0).Value) = False Then
                        wSeikei = Null_Check(wRecordset2.Fields(0))
                    Else
                        wSeikei = 0
                    End If

                    wHensuu2(1) = Gai_No
                    wHensuu2(2) = wRecordset.Fields(1).Value
                    wHensuu2(3) = CStr(wGyo)
                    wHensuu2(4) = CStr(wGyo2)
                    ' wSeikei is written as it is, with no unit value to multiply, because 区分 1
                    ' and 2 values are already amounts.
                    wHensuu2(5) = CStr(wSeikei)
                    wHensuu2(6) = "間接"

                    Call 計算Table_LCI.T5XX_Table_Insert(2, "T535_LCI_値5", wHensuu2)
                End If
                wRecordset2.Close()

            End If
            ' wGyo2 advances only after a 区分 0 row, so every 区分 1 and 2 key shares the column
            ' after the last 原単位 column. With three 原単位 keys, those use columns 1 to 3, and all
            ' 特性化 and インベントリ values go in column 4.
            If wRecordset.Fields(1).Value = 0 Then
                wGyo2 = wGyo2 + 1
            End If
            ' wKaisou2 carries this row's 区分 into the next pass.
            wKaisou2 = wRecordset.Fields(1).Value

            wRecordset.MoveNext()


        Loop
        ' By this point T525 to T555 hold all rows for this product, and only the file output
        ' remains.
        wRecordset.Close()

        '//---------------------------------------------------------------------------
        '//　ファイル出力
        '//---------------------------------------------------------------------------

        wHyoudaiName = "製品分類NO,原単位キー,シーケンスNO,小分類1,小分類2,原単位名称日本語,原単位名称英語,単位,出典,データ基準年,データ種類,データ品質,データ有効範囲,備考,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ"
        ' Each table is written tab-separated under the listed header, sorted by the given
        ' sequence columns.
        Table計算.File_Output("T525_LCI_原単位項目5", wHyoudaiName, vbTab, "T525", "シーケンスNO")

        ' T535 is sorted by column first and then row, so each column's cells come out together,
        ' top to bottom.
        wHyoudaiName = "製品分類NO,区分,縦シーケンスNO,横シーケンスNO,値,影響種別"
        Table計算.File_Output("T535_LCI_値5", wHyoudaiName, vbTab, "T535", "横シーケンスNO,縦シーケンスNO")

        ' T545 uses the same column-then-row order as T535, so unit values and computed values
        ' line up cell by cell.
        wHyoudaiName = "製品分類NO,縦シーケンスNO,横シーケンスNO,原単位値"
        Table計算.File_Output("T545_LCI_原単位値5", wHyoudaiName, vbTab, "T545", "横シーケンスNO,縦シーケンスNO")

        ' T555 has one direct and one indirect row per 区分 0 column, sorted by column number.
        wHyoudaiName = "製品分類NO,区分,横シーケンスNO,値,影響種別"
        Table計算.File_Output("T555_入力値5", wHyoudaiName, vbTab, "T555", "横シーケンスNO")

    End Sub

End Class
