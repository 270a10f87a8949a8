Partial Class C07_解析用データ計算_Table5
    ''' <summary>
    ''' Builds the fourth LCI table set for the current product, Product_Data.Prod_No, from sheets
    ''' booked to the stage returned for 使用. It works in two passes. First it fills two work tables
    ''' from the product, site, logistics, use, disposal and recycling sheets: TW524 gets one row
    ''' per key and source, with that source's flag set, and TW534 gets summed amounts per key and
    ''' 影響種別. Then it walks the distinct TW524 keys and writes T524, T534, T544 and T554 through
    ''' T5XX_Table_Insert, and exports them with File_Output. The second pass reads only the work
    ''' tables, so the source blocks must run first.
    ''' </summary>
    Public Sub T5X4_Table_Create()
        'LCI

        Dim Chikan_Kubn_No As Short
        ' KM is reused three times: as the array index while loading keys, as the counter that
        ' builds the OR clauses, and in the output loop as the 横 sequence number written with each
        ' row.
        Dim KM As Short
        ' In the output loop LNo holds the 部組NO seen on the previous row, so a change of 部组NO can
        ' be detected and KM restarted.
        Dim LNo As Integer
        ' Running index used only while filling the name arrays T辞書_Name, Base_Item and Inve_Item.
        Dim No As Integer
        ' 加工 unit keys read from TM_原単位選択. Filled from index 1, so UBound equals the number of
        ' keys.
        Dim strProcess_key() As String
        ' 原単位キー of the current row in the output loop. It is also compared with characterization
        ' keys and passed to the GetItems lookups.
        Dim Key As String
        ' FileData is reused. In the source loops it holds the 区分 returned by 区分Change, and at the
        ' end it holds the column header text passed to File_Output.
        Dim FileData As String
        ' Item names passed to 原単位GetItems for 区分 0 keys. The returned array is read in the same
        ' order.
        Dim T辞書_Name() As String
        ' Outer recordset. It is reopened for each query in turn and closed before the next New.
        Dim Rs As ADODB.Recordset
        ' Inner recordset for per-row sums, counts and lookups. Each use opens and closes it
        ' inside one iteration of the outer loop.
        Dim Rs_dansuu As ADODB.Recordset
        '追加========(S)
        Dim Rs_dansuu2 As ADODB.Recordset
        ' The 区分 0 branch needs these two because Rs_dansuu is still open on the inventory list
        ' while the direct and indirect sums are read.
        Dim Rs_dansuu3 As ADODB.Recordset
        '追加========(E)
        Dim Order As Short
        Dim SQLstr As String
        ' Only indexes 1 to 7 of Table1 are filled, as the T534 columns. Table2 fills 1 to 5 for
        ' T544, and Table3 fills 1 to 6 for T554; index 0 of each stays empty.
        Dim Table1(7) As String
        Dim Table2(5) As String
        Dim Table3(6) As String

        '変数追加
        Dim Table5(21) As String
        ' Receives the array returned by whichever GetItems lookup matches the row's 区分.
        Dim Key_Item() As String
        ' Names for 特性化GetItems on 区分 1 rows. The two returned values go to Table5 6 and 7.
        Dim Base_Item() As String
        Dim Inve_Item() As String
        ' Stays 0 until the first output row has stored its 部組NO in LNo.
        Dim hantei_flag As Integer
        ' Sum_直接 and Sum_間接 are the TW534 値 totals for the current key, 区分 and 部組NO, split by
        ' 影響種别. Both start at 0 when the sum query returns Null.
        Dim Sum_直接 As Double
        Dim Sum_間接 As Double

        '使用 にてステージＮＯを求める 2004/06/08
        Dim LCI_Stage_No As Short = Table計算.Keijou_Stage_Get("使用")

        ' The work and output tables are emptied first. Leftover TW524 rows would be counted by
        ' the flag queries below, and leftover TW534 rows would be added into the sums.
        Table計算.Table_Data_Delete("TW524_LCI_原単位項目4")
        Table計算.Table_Data_Delete("TW534_LCI_値4")
        ' The four output tables are emptied too, so after this run they hold only the rows this
        ' method writes.
        Table計算.Table_Data_Delete("T524_LCI_原単位項目4")
        Table計算.Table_Data_Delete("T534_LCI_値4")
        Table計算.Table_Data_Delete("T544_LCI_原単位値4")
        Table計算.Table_Data_Delete("T554_入力値4")
        '加工
        SQLstr = "SELECT 原単位キー From TM_原単位選択 WHERE 小分類1 = " & "'加工'"
        ' Every recordset here is opened with a keyset, read-only cursor. The keyset cursor gives
        ' the usable RecordCount that the array sizing below relies on.
        Rs = New ADODB.Recordset
        Rs.Open(SQLstr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        ' An empty selection leaves the array with only index 0. The UBound check before the
        ' process query treats that as no keys.
        If Rs.RecordCount = 0 Then '2002/04/12
            ReDim strProcess_key(0)
        Else
            ' MoveLast then MoveFirst walks the cursor to the end, so RecordCount is the full
            ' count used to size the array.
            Rs.MoveLast()
            Rs.MoveFirst()
            KM = 1
            ' Keys go into indexes 1 to RecordCount, and index 0 stays unused.
            ReDim strProcess_key(Rs.RecordCount)
            ' With three selected keys the loop fills indexes 1, 2 and 3, and UBound becomes 3.
            Do Until Rs.EOF = True
                strProcess_key(KM) = Rs.Fields(0).Value
                Rs.MoveNext()
                KM = KM + 1
            Loop

        End If
        ' Closing before the next assignment frees the cursor, because Rs is reused for the 組立
        ' query.
        Rs.Close()

        '組立  '2002/04/12追加

        Dim Kumitate_key() As String

        ' 組立 keys are loaded the same way into Kumitate_key. An empty selection again leaves
        ' UBound 0, and the assembly query is then skipped.
        SQLstr = "SELECT 原単位キー From TM_原単位選択 WHERE 小分類1 = " & "'組立'"
        Rs = New ADODB.Recordset
        Rs.Open(SQLstr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        If Rs.RecordCount = 0 Then
            ReDim Kumitate_key(0)
        Else
            Rs.MoveLast()
            Rs.MoveFirst()
            KM = 1
            ' Sized to RecordCount after MoveLast and MoveFirst, with index 0 left unused as for
            ' the process keys.
            ReDim Kumitate_key(Rs.RecordCount)

            Do Until Rs.EOF = True
                Kumitate_key(KM) = Rs.Fields(0).Value
                Rs.MoveNext()
                KM = KM + 1
            Loop
        End If
        Rs.Close()

        '加工データ
        If UBound(strProcess_key) <> 0 Then

            ' Sums component weights per product sheet and 代表加工形態キー. Below, the key is read as
            ' Fields(2) and the summed weight as Fields(3), so the column order of this SELECT
            ' must not change.
            SQLstr = "SELECT A.製品分類NO,A.製品用シート名称NO,B.代表加工形態キー,Sum(C.重量),A.影響種別,A.部組NO"
            SQLstr = SQLstr & " FROM TT_製品用シート A,TT_製品用シート_構成部品 B,TT_製品用シート_重量 C"
            SQLstr = SQLstr & " WHERE "
            SQLstr = SQLstr & " A.製品用シート名称NO=B.製品用シート名称NO AND "
            SQLstr = SQLstr & " A.製品用シート名称NO=C.製品用シート名称NO AND "
            '追加========(S)
            For KM = 1 To UBound(strProcess_key)
                If KM = 1 Then
                    SQLstr = SQLstr & " ( "
                End If
                SQLstr = SQLstr & " B.代表加工形態キー = " & "'" & strProcess_key(KM) & "' "
                If KM = UBound(strProcess_key) Then
                    SQLstr = SQLstr & " ) AND "
                Else
                    SQLstr = SQLstr & " OR "
                End If
            Next KM

            ' Only sheets booked to the 使用 stage number found at the start take part.
            SQLstr = SQLstr & " A.計上ステージNO=" & CStr(LCI_Stage_No) & " AND "
            ' Ties each component line of the sheet to its own weight rows, so the sum covers only
            ' the components whose key matched.
            SQLstr = SQLstr & " B.行番号=C.構成部品NO AND "
            ' The fragment follows a trailing AND, so it must be a complete condition. It limits
            ' the rows by 部組NO.
            SQLstr = SQLstr & Product_Data.Bukumi_Sheet_Get("A.部組NO")
            ' Each result row is one product, sheet, key, 影響種別 and 部組NO combination. The same key
            ' can therefore give several work rows, one per sheet.
            SQLstr = SQLstr & " GROUP BY "
            SQLstr = SQLstr & " A.製品分類NO,"
            SQLstr = SQLstr & " A.製品用シート名称NO,"
            SQLstr = SQLstr & " B.代表加工形態キー,"
            SQLstr = SQLstr & " A.影響種別,"
            SQLstr = SQLstr & " A.部組NO"
            ' HAVING on a grouped column keeps only the current product.
            SQLstr = SQLstr & " Having A.製品分類NO = " & Product_Data.Prod_No
            ' Ordered by key. Each row is still written separately, so the order only affects the
            ' order of inserts.
            SQLstr = SQLstr & " ORDER BY B.代表加工形態キー"
            Rs = New ADODB.Recordset() '2004/06/08
            Rs.Open(SQLstr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
            ' Each grouped row writes one TW524 item row and one TW534 value row with the same key
            ' and 部組NO. The flag queries and sums later match on that key and 部組NO.
            Do Until Rs.EOF = True
                SQLstr = "INSERT INTO TW524_LCI_原単位項目4(製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ,部組NO)"
                SQLstr = SQLstr & " VALUES("
                ' Prod_No and 部組NO are concatenated without quotes and so go in as numbers; keys
                ' and 影響种别 are quoted as text.
                SQLstr = SQLstr & Product_Data.Prod_No & ", "
                ' 区分 0 marks process and assembly items as unit (原単位) keys. 区分 0 rows are later
                ' looked up with 原単位GetItems.
                SQLstr = SQLstr & "0,"
                SQLstr = SQLstr & "'" & Rs.Fields(2).Value & "', "
                ' The six flags follow column order 製品, サイト, 物流, 使用, 廃棄, リサイクル. Process, assembly
                ' and DS rows set the product flag.
                SQLstr = SQLstr & "1,"
                SQLstr = SQLstr & "0,"
                SQLstr = SQLstr & "0,"
                SQLstr = SQLstr & "0,"
                SQLstr = SQLstr & "0,"
                SQLstr = SQLstr & "0,"
                SQLstr = SQLstr & Rs.Fields("部組NO").Value & ")"
                EcoMDB.Conect.Execute(SQLstr)

                ' The value row carries 影響種別 so that later sums can be taken separately for 直接 and
                ' 間接.
                SQLstr = "INSERT INTO TW534_LCI_値4 (製品分類NO,区分,キー,値,影響種別,部組NO)"
                SQLstr = SQLstr & " VALUES("
                SQLstr = SQLstr & Product_Data.Prod_No & ", "
                SQLstr = SQLstr & "0, "
                SQLstr = SQLstr & "'" & Rs.Fields(2).Value & "', "

                ' A null weight sum is written as 0 so the VALUES list stays complete.
                If Null_Check(Rs.Fields(3)) = "" Then
                    SQLstr = SQLstr & "0"
                Else
                    SQLstr = SQLstr & Rs.Fields(3).Value
                End If

                ' 影響種別 closes the quoted text and 部組NO follows unquoted, as in the item row.
                SQLstr = SQLstr & ",'" & Rs.Fields("影響種別").Value
                SQLstr = SQLstr & "'," & Rs.Fields("部組NO").Value
                SQLstr = SQLstr & ")"
                EcoMDB.Conect.Execute(SQLstr)

                Rs.MoveNext()
            Loop
            Rs.Close()
            '追加========(E)
        End If

        ' 組立

        If UBound(Kumitate_key) <> 0 Then
            ' Same as the process block, but keyed by 組立形態キー and filtered by the assembly keys.
            SQLstr = "SELECT A.製品分類NO,A.製品用シート名称NO,B.組立形態キー,Sum(C.重量),A.影響種別,A.部組NO"
            SQLstr = SQLstr & " FROM TT_製品用シート A,TT_製品用シート_構成部品 B,TT_製品用シート_重量 C"
            SQLstr = SQLstr & " Where "
            SQLstr = SQLstr & " A.製品用シート名称NO = B.製品用シート名称NO AND "
            SQLstr = SQLstr & " A.製品用シート名称NO = C.製品用シート名称NO AND "
            '追加========(S)
            For KM = 1 To UBound(Kumitate_key)
                If KM = 1 Then
                    SQLstr = SQLstr & " ( "
                End If
                SQLstr = SQLstr & " B.組立形態キー = " & "'" & Kumitate_key(KM) & "' "
                If KM = UBound(Kumitate_key) Then
                    SQLstr = SQLstr & " ) AND "
                Else
                    SQLstr = SQLstr & " OR "
                End If
            Next KM

            SQLstr = SQLstr & " A.計上ステージNO=" & CStr(LCI_Stage_No) & " AND "
            SQLstr = SQLstr & " B.行番号=C.構成部品NO AND "
            SQLstr = SQLstr & Product_Data.Bukumi_Sheet_Get("A.部組NO")
            SQLstr = SQLstr & " GROUP BY "
            SQLstr = SQLstr & " A.製品分類NO, "
            SQLstr = SQLstr & " A.製品用シート名称NO, "
            SQLstr = SQLstr & " B.組立形態キー,"
            SQLstr = SQLstr & " A.影響種別,"
            SQLstr = SQLstr & " A.部組NO"
            SQLstr = SQLstr & " Having A.製品分類NO = " & Product_Data.Prod_No
            SQLstr = SQLstr & " ORDER BY B.組立形態キー"
            Rs = New ADODB.Recordset()
            Rs.Open(SQLstr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
            ' Writes the same pair of work rows as for process keys, with 区分 0 and the product
            ' flag.
            Do Until Rs.EOF = True
                SQLstr = "INSERT INTO TW524_LCI_原単位項目4 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ,部組NO)"
                SQLstr = SQLstr & " VALUES("
                SQLstr = SQLstr & Product_Data.Prod_No & ", "
                SQLstr = SQLstr & "0,"
                SQLstr = SQLstr & "'" & Rs.Fields(2).Value & "', "
                SQLstr = SQLstr & "1,"
                SQLstr = SQLstr & "0,"
                SQLstr = SQLstr & "0,"
                SQLstr = SQLstr & "0,"
                SQLstr = SQLstr & "0,"
                SQLstr = SQLstr & "0,"
                SQLstr = SQLstr & Rs.Fields("部組NO").Value & ")"
                EcoMDB.Conect.Execute(SQLstr)

                SQLstr = "INSERT INTO TW534_LCI_値4 (製品分類NO,区分,キー,値,影響種別,部組NO)"
                SQLstr = SQLstr & " VALUES("
                SQLstr = SQLstr & Product_Data.Prod_No & ", "
                SQLstr = SQLstr & "0,"
                SQLstr = SQLstr & "'" & Rs.Fields(2).Value & "', "

                If Null_Check(Rs.Fields(3)) = "" Then
                    SQLstr = SQLstr & "0"
                Else
                    SQLstr = SQLstr & Rs.Fields(3).Value
                End If

                SQLstr = SQLstr & ",'" & Rs.Fields("影響種別").Value
                SQLstr = SQLstr & "',"
                SQLstr = SQLstr & Rs.Fields("部組NO").Value
                SQLstr = SQLstr & ")"

                EcoMDB.Conect.Execute(SQLstr)

                Rs.MoveNext()
            Loop
            Rs.Close()
        End If

        ' ＤＳ
        '変更========(S)
        SQLstr = "SELECT A.製品分類NO,A.区分,A.製品DS項目キー,A.製品用シート名称NO,B.影響種別,B.部組NO"
        SQLstr = SQLstr & " FROM "
        SQLstr = SQLstr & " TT_製品用シート_製品DS項目 A,TT_製品用シート B"
        SQLstr = SQLstr & " WHERE "
        SQLstr = SQLstr & " B.製品用シート名称NO = A.製品用シート名称NO And "
        SQLstr = SQLstr & " B.計上ステージNO = " & CStr(LCI_Stage_No)
        SQLstr = SQLstr & " GROUP BY "
        SQLstr = SQLstr & " A.製品分類NO, "
        SQLstr = SQLstr & " A.区分, "
        SQLstr = SQLstr & " A.製品DS項目キー,"
        SQLstr = SQLstr & " A.製品用シート名称NO,"
        SQLstr = SQLstr & " B.影響種別,"
        SQLstr = SQLstr & " B.部組NO"
        ' HAVING on the grouped 製品分類NO limits the rows to the current product.
        SQLstr = SQLstr & " Having A.製品分類NO = " & Product_Data.Prod_No

        ' Rows are ordered by 区分 and then key, which only sets the order of the inserts.
        SQLstr = SQLstr & " ORDER BY A.区分,A.製品DS項目キー"
        '========================
        Rs = New ADODB.Recordset() '2004/06/07
        Rs.Open(SQLstr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        Do Until Rs.EOF = True
            ' Rows for which 区分Change returns "-2" are skipped entirely: neither an item row nor a
            ' value row is written. The returned value is stored as 区分, while the sum query below
            ' filters by the sheet's original 区分.
            FileData = C07_KMST.区分Change(Null_Check(Rs.Fields.Item(1)), Rs.Fields.Item(2).Value)

            If FileData <> "-2" Then

                ' The item row uses the 区分 from 区分Change, not the sheet's own value. The flag
                ' queries and sums in the output loop match on this stored 区分.
                SQLstr = "INSERT INTO TW524_LCI_原単位項目4 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ,部組NO)"
                SQLstr = SQLstr & " VALUES("
                SQLstr = SQLstr & CStr(Product_Data.Prod_No) & ", "
                SQLstr = SQLstr & CStr(FileData) & ", "
                SQLstr = SQLstr & "'" & Rs.Fields(2).Value & "', "
                SQLstr = SQLstr & "1,"
                SQLstr = SQLstr & "0,"
                SQLstr = SQLstr & "0,"
                SQLstr = SQLstr & "0,"
                SQLstr = SQLstr & "0,"
                SQLstr = SQLstr & "0,"
                SQLstr = SQLstr & Rs.Fields("部組NO").Value & ")"
                EcoMDB.Conect.Execute(SQLstr)

                ' Weights are joined through 製品DS項目NO = シーケンスNO and limited to this sheet, so each
                ' sheet's total for the key is written as a separate row.
                SQLstr = "SELECT Sum(A.重量) From  TT_製品用シート_重量 A,TT_製品用シート_製品DS項目 B"
                SQLstr = SQLstr & " WHERE "
                SQLstr = SQLstr & " A.製品分類NO = " & CStr(Product_Data.Prod_No) & " AND "
                SQLstr = SQLstr & " B.製品分類NO = " & CStr(Product_Data.Prod_No) & " AND "
                SQLstr = SQLstr & " A.製品DS項目NO = B.シーケンスNO AND "
                SQLstr = SQLstr & " B.区分 = " & Rs.Fields(1).Value & " AND "
                SQLstr = SQLstr & " B.製品DS項目キー = " & "'" & Rs.Fields(2).Value & "' AND "
                ' Limits the weight sum to the sheet of the current row, so two sheets using one
                ' key give two value rows.
                SQLstr = SQLstr & " A.製品用シート名称NO = " & Rs.Fields(3).Value & " AND "
                SQLstr = SQLstr & " A.製品用シート名称NO = B.製品用シート名称NO"
                Rs_dansuu = New ADODB.Recordset
                Rs_dansuu.Open(SQLstr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

                ' This INSERT ... SELECT has only literal values and adds one row, like the VALUES
                ' form used in the other blocks.
                SQLstr = "INSERT INTO TW534_LCI_値4 (製品分類NO,区分,キー,値,影響種別,部組NO)"
                SQLstr = SQLstr & " SELECT "
                SQLstr = SQLstr & Product_Data.Prod_No & ", "
                SQLstr = SQLstr & FileData & ", "
                SQLstr = SQLstr & "'" & Rs.Fields(2).Value & "', "

                ' A Null sum, such as when no weight row matches, is written as 0.
                If Null_Check(Rs_dansuu.Fields(0)) = "" Then
                    SQLstr = SQLstr & "0"
                Else
                    SQLstr = SQLstr & Rs_dansuu.Fields(0).Value
                End If

                SQLstr = SQLstr & ",'" & Rs.Fields("影響種別").Value
                SQLstr = SQLstr & "'," & Rs.Fields("部組NO").Value
                EcoMDB.Conect.Execute(SQLstr)
                ' Closed inside the loop, because the next row opens a new recordset for its own
                ' sum.
                Rs_dansuu.Close()
            End If
            '変更========(E)

            Rs.MoveNext()
        Loop
        Rs.Close()

        ' Site consumables are grouped per sheet, 区分 and 名称项目キー. The fields are read by position
        ' as in the DS block: 1 is 区分, 2 is the key and 3 is the sheet number.
        SQLstr = "SELECT A.製品分類NO,B.区分,B.名称項目キー,A.サイト用シート名称NO,A.影響種別,A.部組NO"
        SQLstr = SQLstr & " FROM "
        SQLstr = SQLstr & " TT_サイト用シート A,TT_サイト用シート_サイト消耗品 B"
        SQLstr = SQLstr & " WHERE "
        SQLstr = SQLstr & " A.計上ステージNO = " & CStr(LCI_Stage_No) & " And "
        SQLstr = SQLstr & " A.サイト用シート名称NO = B.サイト用シート名称NO AND "
        ' The 部组NO fragment follows a trailing AND, as in the product blocks.
        SQLstr = SQLstr & Product_Data.Bukumi_Sheet_Get("A.部組NO")
        SQLstr = SQLstr & " GROUP BY "
        SQLstr = SQLstr & " A.製品分類NO, "
        SQLstr = SQLstr & " B.区分, "
        SQLstr = SQLstr & " B.名称項目キー, "
        SQLstr = SQLstr & " A.サイト用シート名称NO,"
        SQLstr = SQLstr & " A.影響種別,"
        SQLstr = SQLstr & " A.部組NO"
        SQLstr = SQLstr & " Having A.製品分類NO = " & Product_Data.Prod_No
        SQLstr = SQLstr & " ORDER BY B.区分,B.名称項目キー"
        Rs = New ADODB.Recordset()
        Rs.Open(SQLstr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        Do Until Rs.EOF = True
            ' 区分Change works on the consumable's 区分 and key, and a result of "-2" skips the row as
            ' in the DS block.
            FileData = C07_KMST.区分Change(Null_Check(Rs.Fields.Item(1)), Rs.Fields.Item(2).Value)
            If FileData <> "-2" Then
                SQLstr = "INSERT INTO TW524_LCI_原単位項目4(製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ,部組NO)"
                SQLstr = SQLstr & " VALUES("
                SQLstr = SQLstr & CStr(Product_Data.Prod_No) & ", "
                SQLstr = SQLstr & CStr(FileData) & ", "
                SQLstr = SQLstr & "'" & Rs.Fields(2).Value & "', "
                ' Site consumables and site emissions set the site flag.
                SQLstr = SQLstr & "0,"
                SQLstr = SQLstr & "1,"
                SQLstr = SQLstr & "0,"
                SQLstr = SQLstr & "0,"
                SQLstr = SQLstr & "0,"
                SQLstr = SQLstr & "0,"
                SQLstr = SQLstr & Rs.Fields("部組NO").Value & ")"
                EcoMDB.Conect.Execute(SQLstr)

                ' Sums 台 for this product, sheet, key and original 区分, so the value matches the
                ' grouped row above.
                SQLstr = "SELECT Sum(台) From TT_サイト用シート_サイト消耗品"
                SQLstr = SQLstr & " WHERE "
                SQLstr = SQLstr & " 製品分類NO = " & CStr(Product_Data.Prod_No) & " AND "
                SQLstr = SQLstr & " 区分 = " & Rs.Fields(1).Value & " AND "
                SQLstr = SQLstr & " 名称項目キー = " & "'" & Rs.Fields(2).Value & "' AND "
                SQLstr = SQLstr & " サイト用シート名称NO = " & Rs.Fields(3).Value

                Rs_dansuu = New ADODB.Recordset()
                Rs_dansuu.Open(SQLstr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)


                ' Single-row literal INSERT ... SELECT, as in the DS block.
                SQLstr = "INSERT INTO TW534_LCI_値4 (製品分類NO,区分,キー,値,影響種別,部組NO)"
                SQLstr = SQLstr & " SELECT "
                SQLstr = SQLstr & CStr(Product_Data.Prod_No) & ", "
                SQLstr = SQLstr & CStr(FileData) & ", "
                SQLstr = SQLstr & "'" & Rs.Fields(2).Value & "', "

                If Null_Check(Rs_dansuu.Fields(0)) = "" Then
                    SQLstr = SQLstr & "0"
                Else
                    SQLstr = SQLstr & Rs_dansuu.Fields(0).Value
                End If

                SQLstr = SQLstr & ",'" & Rs.Fields("影響種別").Value
                SQLstr = SQLstr & "'," & Rs.Fields("部組NO").Value
                EcoMDB.Conect.Execute(SQLstr)
                Rs_dansuu.Close()
            End If
            Rs.MoveNext()
        Loop
        Rs.Close()

        ' Site emissions follow the same steps as consumables, reading from TT_サイト用シート_サイト排出物 and
        ' setting the site flag.
        SQLstr = "SELECT A.製品分類NO,B.区分,B.名称項目キー,A.サイト用シート名称NO,A.影響種別,A.部組NO"
        SQLstr = SQLstr & " FROM TT_サイト用シート A,TT_サイト用シート_サイト排出物 B"
        SQLstr = SQLstr & " WHERE "
        SQLstr = SQLstr & " A.計上ステージNO = " & CStr(LCI_Stage_No) & " AND "
        SQLstr = SQLstr & " A.サイト用シート名称NO = B.サイト用シート名称NO AND "
        SQLstr = SQLstr & Product_Data.Bukumi_Sheet_Get("A.部組NO")
        SQLstr = SQLstr & " GROUP BY "
        SQLstr = SQLstr & " A.製品分類NO,"
        SQLstr = SQLstr & " B.区分,"
        SQLstr = SQLstr & " B.名称項目キー,"
        SQLstr = SQLstr & " A.サイト用シート名称NO,"
        SQLstr = SQLstr & " A.影響種別,"
        SQLstr = SQLstr & " A.部組NO"
        SQLstr = SQLstr & " Having A.製品分類NO = " & Product_Data.Prod_No
        SQLstr = SQLstr & " ORDER BY B.区分,B.名称項目キー"
        Rs = New ADODB.Recordset()
        Rs.Open(SQLstr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        Do Until Rs.EOF = True
            FileData = C07_KMST.区分Change(Null_Check(Rs.Fields.Item(1)), Rs.Fields.Item(2).Value)
            If FileData <> "-2" Then
                SQLstr = "INSERT INTO TW524_LCI_原単位項目4 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ,部組NO)"
                SQLstr = SQLstr & " VALUES("
                SQLstr = SQLstr & CStr(Product_Data.Prod_No) & ", "
                SQLstr = SQLstr & CStr(FileData) & ", "
                SQLstr = SQLstr & "'" & Rs.Fields(2).Value & "', "
                SQLstr = SQLstr & "0,"
                SQLstr = SQLstr & "1,"
                SQLstr = SQLstr & "0,"
                SQLstr = SQLstr & "0,"
                SQLstr = SQLstr & "0,"
                SQLstr = SQLstr & "0,"
                SQLstr = SQLstr & Rs.Fields("部組NO").Value & ")"
                EcoMDB.Conect.Execute(SQLstr)
                ' Sums 台 of the emission rows for this sheet, key and original 区分.
                SQLstr = "SELECT Sum(台) From TT_サイト用シート_サイト排出物"
                SQLstr = SQLstr & " WHERE "
                SQLstr = SQLstr & " 製品分類NO = " & CStr(Product_Data.Prod_No) & " AND "
                SQLstr = SQLstr & " 区分 = " & Rs.Fields(1).Value & " AND "
                SQLstr = SQLstr & " 名称項目キー = " & "'" & Rs.Fields(2).Value & "' AND "
                SQLstr = SQLstr & " サイト用シート名称NO = " & Rs.Fields(3).Value
                Rs_dansuu = New ADODB.Recordset()
                Rs_dansuu.Open(SQLstr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
                ' Writes the summed amount, or 0 when the sum is Null, with the sheet's 影響種別 and
                ' 部组NO.
                SQLstr = "INSERT INTO TW534_LCI_値4(製品分類NO,区分,キー,値,影響種別,部組NO)"
                SQLstr = SQLstr & " VALUES("
                SQLstr = SQLstr & CStr(Product_Data.Prod_No) & ","
                SQLstr = SQLstr & CStr(FileData) & ", "
                SQLstr = SQLstr & "'" & Rs.Fields(2).Value & "',"
                If Null_Check(Rs_dansuu.Fields(0)) = "" Then
                    SQLstr = SQLstr & "0"
                Else
                    SQLstr = SQLstr & Rs_dansuu.Fields(0).Value
                End If

                SQLstr = SQLstr & ",'" & Rs.Fields("影響種別").Value
                SQLstr = SQLstr & "'," & Rs.Fields("部組NO").Value
                SQLstr = SQLstr & ")"
                EcoMDB.Conect.Execute(SQLstr)
                Rs_dansuu.Close()
            End If
            Rs.MoveNext()
        Loop
        Rs.Close()

        ' 物流

        SQLstr = "SELECT データ区分NO From TM_データ区分 WHERE データ区分 = '控除'"
        Rs = New ADODB.Recordset
        ' Looks up the number of the 控除 data category. The rest of this method uses the first row
        ' it returns.
        Rs.Open(SQLstr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

        ' A 控除 row must exist, because reading Fields(0) with no row fails. This number is
        ' compared with データ区分NO in the logistics, use, disposal and recycling loops.
        Chikan_Kubn_No = Rs.Fields(0).Value
        Rs.Close()

        ' Logistics rows are also grouped by データ区分NO, so 控除 amounts and other amounts of one key
        ' and sheet become separate rows. Fields(4) is that category.
        SQLstr = " SELECT A.製品分類NO,B.区分,B.名称項目キー,A.物流シート名称NO,B.データ区分NO,A.影響種別,A.部組NO"
        SQLstr = SQLstr & " FROM TT_物流シート A,TT_物流シート_物流データ B"
        SQLstr = SQLstr & " WHERE "
        SQLstr = SQLstr & " A.計上ステージNO = " & CStr(LCI_Stage_No) & " AND "
        SQLstr = SQLstr & " A.物流シート名称NO = B.物流シート名称NO AND "
        ' Only group code 1 logistics rows are read here and in the matching sum query.
        SQLstr = SQLstr & " B.グループコード = 1 AND "
        SQLstr = SQLstr & Product_Data.Bukumi_Sheet_Get("A.部組NO")
        SQLstr = SQLstr & " GROUP BY "
        SQLstr = SQLstr & " A.製品分類NO, "
        SQLstr = SQLstr & " B.区分, "
        SQLstr = SQLstr & " B.名称項目キー, "
        SQLstr = SQLstr & " A.物流シート名称NO, "
        SQLstr = SQLstr & " B.データ区分NO,"
        SQLstr = SQLstr & " A.影響種別,"
        SQLstr = SQLstr & " A.部組NO"
        SQLstr = SQLstr & " HAVING A.製品分類NO = " & Product_Data.Prod_No
        SQLstr = SQLstr & " ORDER BY B.区分,B.名称項目キー"
        Rs = New ADODB.Recordset()
        Rs.Open(SQLstr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        Do Until Rs.EOF = True
            FileData = C07_KMST.区分Change(Null_Check(Rs.Fields.Item(1)), Rs.Fields.Item(2).Value)
            If FileData <> "-2" Then
                SQLstr = "INSERT INTO TW524_LCI_原単位項目4 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ,部組NO)"
                SQLstr = SQLstr & " VALUES("
                SQLstr = SQLstr & CStr(Product_Data.Prod_No) & ","
                SQLstr = SQLstr & CStr(FileData) & ","
                SQLstr = SQLstr & "'" & Rs.Fields(2).Value & "',"
                SQLstr = SQLstr & "0,"
                SQLstr = SQLstr & "0,"
                ' The third flag, 物流, marks logistics rows.
                SQLstr = SQLstr & "1,"
                SQLstr = SQLstr & "0,"
                SQLstr = SQLstr & "0,"
                SQLstr = SQLstr & "0,"
                SQLstr = SQLstr & Rs.Fields("部組NO").Value & ")"
                EcoMDB.Conect.Execute(SQLstr)
                ' The sum is limited to the row's data category and group code 1, so the sign rule
                ' below applies to the whole sum at once.
                SQLstr = "SELECT Sum(量) From TT_物流シート_物流データ"
                SQLstr = SQLstr & " WHERE "
                SQLstr = SQLstr & " 製品分類NO = " & CStr(Product_Data.Prod_No) & " AND "
                SQLstr = SQLstr & " 区分 = " & Rs.Fields(1).Value & " AND "
                SQLstr = SQLstr & " 名称項目キー = " & "'" & Rs.Fields(2).Value & "' AND "
                SQLstr = SQLstr & " グループコード = 1 AND "
                SQLstr = SQLstr & " 物流シート名称NO = " & Rs.Fields(3).Value
                SQLstr = SQLstr & " AND データ区分NO = " & Rs.Fields(4).Value & " "

                Rs_dansuu = New ADODB.Recordset()
                Rs_dansuu.Open(SQLstr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
                SQLstr = "INSERT INTO TW534_LCI_値4 (製品分類NO,区分,キー,値,影響種別,部組NO)"
                SQLstr = SQLstr & " VALUES("
                SQLstr = SQLstr & CStr(Product_Data.Prod_No) & ","
                SQLstr = SQLstr & CStr(FileData) & ","
                SQLstr = SQLstr & "'" & Rs.Fields(2).Value & "',"
                If Null_Check(Rs_dansuu.Fields(0)) = "" Then
                    SQLstr = SQLstr & "0"
                Else
                    ' Compares the row's データ区分NO with the 控除 number read before this loop.
                    If Rs.Fields(4).Value = Chikan_Kubn_No Then
                        ' Amounts of the 控除 data category are stored negated, so a 量 sum of 12.5
                        ' becomes -12.5. Later sums over 値 therefore subtract them.
                        SQLstr = SQLstr & Rs_dansuu.Fields(0).Value * (-1)
                    Else
                        SQLstr = SQLstr & Rs_dansuu.Fields(0).Value
                    End If
                End If
                SQLstr = SQLstr & ",'" & Rs.Fields("影響種別").Value
                SQLstr = SQLstr & "',"
                SQLstr = SQLstr & Rs.Fields("部組NO").Value
                SQLstr = SQLstr & ")"
                EcoMDB.Conect.Execute(SQLstr)
                Rs_dansuu.Close()
            End If
            Rs.MoveNext()
        Loop
        Rs.Close()

        ' 使用

        SQLstr = "SELECT A.製品分類NO,B.区分,B.名称項目キー,A.使用シート名称NO,B.データ区分NO,A.影響種別,A.部組NO"
        SQLstr = SQLstr & " FROM TT_使用シート A,TT_使用シート_使用データ B"
        SQLstr = SQLstr & " WHERE "
        SQLstr = SQLstr & " A.計上ステージNO=" & CStr(LCI_Stage_No) & " AND "
        SQLstr = SQLstr & " A.使用シート名称NO=B.使用シート名称NO AND "
        SQLstr = SQLstr & Product_Data.Bukumi_Sheet_Get("A.部組NO")
        SQLstr = SQLstr & " GROUP BY "
        SQLstr = SQLstr & " A.製品分類NO, "
        SQLstr = SQLstr & " B.区分, "
        SQLstr = SQLstr & " B.名称項目キー, "
        SQLstr = SQLstr & " A.使用シート名称NO, "
        SQLstr = SQLstr & " B.データ区分NO,"
        SQLstr = SQLstr & " A.影響種別,"
        SQLstr = SQLstr & " A.部組NO"
        SQLstr = SQLstr & " HAVING A.製品分類NO = " & Product_Data.Prod_No
        SQLstr = SQLstr & " ORDER BY B.区分,B.名称項目キー"
        Rs = New ADODB.Recordset()
        Rs.Open(SQLstr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        Do Until Rs.EOF = True
            FileData = C07_KMST.区分Change(Null_Check(Rs.Fields.Item(1)), Rs.Fields.Item(2).Value)
            If FileData <> "-2" Then
                SQLstr = "INSERT INTO TW524_LCI_原単位項目4 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ,部組NO)"
                SQLstr = SQLstr & " VALUES("
                SQLstr = SQLstr & CStr(Product_Data.Prod_No) & ","
                SQLstr = SQLstr & CStr(FileData) & ","
                SQLstr = SQLstr & "'" & Rs.Fields(2).Value & "',"
                SQLstr = SQLstr & "0,"
                SQLstr = SQLstr & "0,"
                SQLstr = SQLstr & "0,"
                SQLstr = SQLstr & "1,"
                SQLstr = SQLstr & "0,"
                SQLstr = SQLstr & "0,"
                SQLstr = SQLstr & Rs.Fields("部組NO").Value & ")"
                EcoMDB.Conect.Execute(SQLstr)
                ' Sums 量 of the use rows for this sheet, key, original 区分 and data category.
                SQLstr = "SELECT Sum(量) From TT_使用シート_使用データ"
                SQLstr = SQLstr & " WHERE "
                SQLstr = SQLstr & " 製品分類NO = " & CStr(Product_Data.Prod_No) & " AND "
                SQLstr = SQLstr & " 区分 = " & Rs.Fields(1).Value & " AND "
                SQLstr = SQLstr & " 名称項目キー = " & "'" & Rs.Fields(2).Value & "' AND "
                SQLstr = SQLstr & " 使用シート名称NO = " & Rs.Fields(3).Value
                SQLstr = SQLstr & " AND データ区分NO = " & Rs.Fields(4).Value & " "
                Rs_dansuu = New ADODB.Recordset()
                Rs_dansuu.Open(SQLstr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
                SQLstr = "INSERT INTO TW534_LCI_値4 (製品分類NO,区分,キー,値,影響種別,部組NO)"
                SQLstr = SQLstr & " VALUES("
                SQLstr = SQLstr & CStr(Product_Data.Prod_No) & ", "
                SQLstr = SQLstr & CStr(FileData) & ","
                SQLstr = SQLstr & "'" & Rs.Fields(2).Value & "', "
                If Null_Check(Rs_dansuu.Fields(0)) = "" Then
                    SQLstr = SQLstr & "0"
                Else
                    ' Same 控除 sign rule as in the logistics block.
                    If Rs.Fields(4).Value = Chikan_Kubn_No Then
                        SQLstr = SQLstr & Rs_dansuu.Fields(0).Value * (-1)
                    Else
                        SQLstr = SQLstr & Rs_dansuu.Fields(0).Value
                    End If
                End If
                SQLstr = SQLstr & ",'" & Rs.Fields("影響種別").Value
                SQLstr = SQLstr & "',"
                SQLstr = SQLstr & Rs.Fields("部組NO").Value
                SQLstr = SQLstr & ")"
                EcoMDB.Conect.Execute(SQLstr)
                Rs_dansuu.Close()

            End If
            Rs.MoveNext()
        Loop
        Rs.Close()

        ' 廃棄

        SQLstr = "SELECT A.製品分類NO,B.区分,B.名称項目キー,A.廃棄シート名称NO,B.データ区分NO,A.影響種別,A.部組NO"
        SQLstr = SQLstr & " FROM TT_廃棄シート A,TT_廃棄シート_廃棄データ B"
        SQLstr = SQLstr & " WHERE "
        SQLstr = SQLstr & " A.計上ステージNO=" & CStr(LCI_Stage_No) & " AND "
        SQLstr = SQLstr & " A.廃棄シート名称NO=B.廃棄シート名称NO AND "
        SQLstr = SQLstr & Product_Data.Bukumi_Sheet_Get("A.部組NO")
        SQLstr = SQLstr & " GROUP BY "
        SQLstr = SQLstr & " A.製品分類NO, "
        SQLstr = SQLstr & " B.区分, "
        SQLstr = SQLstr & " B.名称項目キー, "
        SQLstr = SQLstr & " A.廃棄シート名称NO, "
        SQLstr = SQLstr & " B.データ区分NO,"
        SQLstr = SQLstr & " A.影響種別,"
        SQLstr = SQLstr & " A.部組NO"
        SQLstr = SQLstr & " HAVING A.製品分類NO = " & Product_Data.Prod_No
        SQLstr = SQLstr & " ORDER BY B.区分,B.名称項目キー"
        Rs = New ADODB.Recordset()
        Rs.Open(SQLstr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        Do Until Rs.EOF = True
            FileData = C07_KMST.区分Change(Null_Check(Rs.Fields.Item(1)), Rs.Fields.Item(2).Value)
            If FileData <> "-2" Then
                SQLstr = "INSERT INTO TW524_LCI_原単位項目4 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ,部組NO)"
                SQLstr = SQLstr & " VALUES("
                SQLstr = SQLstr & CStr(Product_Data.Prod_No) & ", "
                SQLstr = SQLstr & CStr(FileData) & ", "
                SQLstr = SQLstr & "'" & Rs.Fields(2).Value & "', "
                SQLstr = SQLstr & "0,"
                SQLstr = SQLstr & "0,"
                SQLstr = SQLstr & "0,"
                SQLstr = SQLstr & "0,"
                SQLstr = SQLstr & "1,"
                SQLstr = SQLstr & "0,"
                SQLstr = SQLstr & Rs.Fields("部組NO").Value & ")"
                EcoMDB.Conect.Execute(SQLstr)
                ' Sums 量 of the disposal rows for this sheet, key, original 区分 and data category.
                SQLstr = "SELECT Sum(量) From TT_廃棄シート_廃棄データ"
                SQLstr = SQLstr & " WHERE "
                SQLstr = SQLstr & " 製品分類NO = " & CStr(Product_Data.Prod_No) & " AND "
                SQLstr = SQLstr & " 区分 = " & Rs.Fields(1).Value & " AND "
                SQLstr = SQLstr & " 名称項目キー = " & "'" & Rs.Fields(2).Value & "' AND "
                SQLstr = SQLstr & " 廃棄シート名称NO = " & Rs.Fields(3).Value
                SQLstr = SQLstr & " AND データ区分NO = " & Rs.Fields(4).Value & " "
                Rs_dansuu = New ADODB.Recordset()
                Rs_dansuu.Open(SQLstr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
                SQLstr = "INSERT INTO TW534_LCI_値4(製品分類NO,区分,キー,値,影響種別,部組NO)"
                SQLstr = SQLstr & " VALUES("
                SQLstr = SQLstr & CStr(Product_Data.Prod_No) & ","
                SQLstr = SQLstr & CStr(FileData) & ", "
                SQLstr = SQLstr & "'" & Rs.Fields(2).Value & "', "
                If Null_Check(Rs_dansuu.Fields(0)) = "" Then
                    SQLstr = SQLstr & "0"
                Else
                    ' Same 控除 sign rule as in the logistics block.
                    If Rs.Fields(4).Value = Chikan_Kubn_No Then
                        SQLstr = SQLstr & Rs_dansuu.Fields(0).Value * (-1)
                    Else
                        SQLstr = SQLstr & Rs_dansuu.Fields(0).Value
                    End If
                End If
                SQLstr = SQLstr & ",'" & Rs.Fields("影響種別").Value
                SQLstr = SQLstr & "'," & Rs.Fields("部組NO").Value
                SQLstr = SQLstr & ")"
                EcoMDB.Conect.Execute(SQLstr)
                Rs_dansuu.Close()

            End If
            Rs.MoveNext()
        Loop
        Rs.Close()

        'リサイクル

        SQLstr = " SELECT A.製品分類NO,B.区分,B.名称項目キー,A.リサイクルシート名称NO,B.データ区分NO,A.影響種別,A.部組NO"
        SQLstr = SQLstr & " FROM TT_リサイクルシート A,TT_リサイクルシート_リサイクルデータ B"
        SQLstr = SQLstr & " WHERE "
        SQLstr = SQLstr & " A.計上ステージNO = " & CStr(LCI_Stage_No) & " AND "
        SQLstr = SQLstr & " A.リサイクルシート名称NO = B.リサイクルシート名称NO AND "
        SQLstr = SQLstr & Product_Data.Bukumi_Sheet_Get("A.部組NO")
        SQLstr = SQLstr & " GROUP BY "
        SQLstr = SQLstr & " A.製品分類NO,"
        SQLstr = SQLstr & " B.区分,"
        SQLstr = SQLstr & " B.名称項目キー,"
        SQLstr = SQLstr & " A.リサイクルシート名称NO,"
        SQLstr = SQLstr & " B.データ区分NO,"
        SQLstr = SQLstr & " A.影響種別,"
        SQLstr = SQLstr & " A.部組NO"
        SQLstr = SQLstr & " HAVING A.製品分類NO = " & Product_Data.Prod_No
        SQLstr = SQLstr & " ORDER BY B.区分,B.名称項目キー"
        Rs = New ADODB.Recordset()
        Rs.Open(SQLstr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

        Do Until Rs.EOF = True
            FileData = C07_KMST.区分Change(Null_Check(Rs.Fields.Item(1)), Rs.Fields.Item(2).Value)
            If FileData <> "-2" Then
                SQLstr = "INSERT INTO TW524_LCI_原単位項目4 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ,部組NO)"
                SQLstr = SQLstr & " VALUES("
                SQLstr = SQLstr & CStr(Product_Data.Prod_No) & ","
                SQLstr = SQLstr & CStr(FileData) & ", "
                SQLstr = SQLstr & "'" & Rs.Fields(2).Value & "',"
                SQLstr = SQLstr & "0,"
                SQLstr = SQLstr & "0,"
                SQLstr = SQLstr & "0,"
                SQLstr = SQLstr & "0,"
                SQLstr = SQLstr & "0,"
                SQLstr = SQLstr & "1,"
                SQLstr = SQLstr & Rs.Fields("部組NO").Value & ")"
                EcoMDB.Conect.Execute(SQLstr)
                ' Sums 量 of the recycling rows for this sheet, key, original 区分 and data category.
                SQLstr = "SELECT Sum(量) From TT_リサイクルシート_リサイクルデータ"
                SQLstr = SQLstr & " WHERE "
                SQLstr = SQLstr & " 製品分類NO = " & CStr(Product_Data.Prod_No) & " AND "
                SQLstr = SQLstr & " 区分 = " & Rs.Fields(1).Value & " AND "
                SQLstr = SQLstr & " 名称項目キー = " & "'" & Rs.Fields(2).Value & "' AND "
                SQLstr = SQLstr & " リサイクルシート名称NO = " & Rs.Fields(3).Value
                SQLstr = SQLstr & " AND データ区分NO = " & Rs.Fields(4).Value & " "
                Rs_dansuu = New ADODB.Recordset()
                Rs_dansuu.Open(SQLstr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
                SQLstr = "INSERT INTO TW534_LCI_値4 (製品分類NO,区分,キー,値,影響種別,部組NO)"
                SQLstr = SQLstr & " VALUES("
                SQLstr = SQLstr & CStr(Product_Data.Prod_No) & ", "
                SQLstr = SQLstr & CStr(FileData) & ", "
                SQLstr = SQLstr & "'" & Rs.Fields(2).Value & "', "
                If Null_Check(Rs_dansuu.Fields(0)) = "" Then
                    SQLstr = SQLstr & "0"
                Else
                    ' Same 控除 sign rule as in the logistics block.
                    If Rs.Fields(4).Value = Chikan_Kubn_No Then
                        SQLstr = SQLstr & Rs_dansuu.Fields(0).Value * (-1)
                    Else
                        SQLstr = SQLstr & Rs_dansuu.Fields(0).Value
                    End If
                End If
                SQLstr = SQLstr & ",'" & Rs.Fields("影響種別").Value
                SQLstr = SQLstr & "',"
                SQLstr = SQLstr & Rs.Fields("部組NO").Value
                SQLstr = SQLstr & ")"
                EcoMDB.Conect.Execute(SQLstr)
                Rs_dansuu.Close()
            End If
            Rs.MoveNext()
        Loop

        Rs.Close()

        'T524_LCI_原単位項目4

        SQLstr = "SELECT 製品分類NO,区分,原単位キー,部組NO From TW524_LCI_原単位項目4 GROUP BY 製品分類NO,区分,原単位キー,部組NO ORDER BY  部組NO,区分,原単位キー"
        Rs = New ADODB.Recordset()
        Rs.Open(SQLstr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        ' The names are listed in the order their values land in Table5 4 to 14, which is also the
        ' order of the T524 output header.
        ReDim T辞書_Name(10)
        No = 0
        T辞書_Name(No) = "小分類1"
        No = No + 1
        T辞書_Name(No) = "小分類2"
        No = No + 1
        T辞書_Name(No) = "原単位名称日本語"
        No = No + 1
        T辞書_Name(No) = "原単位名称英語"
        No = No + 1
        T辞書_Name(No) = "単位"
        No = No + 1
        T辞書_Name(No) = "出典"
        No = No + 1
        T辞書_Name(No) = "データ基準年"
        No = No + 1
        T辞書_Name(No) = "データ種類"
        No = No + 1
        T辞書_Name(No) = "データ品質"
        No = No + 1
        T辞書_Name(No) = "データ有効範囲"
        No = No + 1
        T辞書_Name(No) = "備考"
        No = No + 1

        ' The two characterization names. Their values go to Table5 6 and 7.
        ReDim Base_Item(1)
        No = 0
        Base_Item(No) = "特性化係数名称日本語"
        No = No + 1
        Base_Item(No) = "特性化係数名称英語"
        No = No + 1

        ' Three inventory names are passed, but only returned indexes 0 and 1 are written to
        ' Table5.
        ReDim Inve_Item(2)
        No = 0
        Inve_Item(No) = "インベントリ名称日本語"
        No = No + 1
        Inve_Item(No) = "インベントリ名称英語"
        No = No + 1
        Inve_Item(No) = "リサイクルリユースフラグ"
        No = No + 1

        ' Column numbering starts at 1 for the first 部组NO.
        KM = 1
        ' From here Chikan_Kubn_No no longer holds the 控除 number. It holds the 区分 of the previous
        ' row. 0 marks the start of a 部組NO, or the row right after a 区分 0 row.
        Chikan_Kubn_No = 0
        LNo = 0
        ' Lets the first row set LNo without being taken as a change of 部组NO.
        hantei_flag = 0
        Do Until Rs.EOF = True
            ' Fields(2) is 原単位キー from the grouped work table. Fields(1) is the stored 区分 that
            ' chooses the branch below.
            Key = Rs.Fields(2).Value
            '========================='
            'セリウスファイル出力用ループ'
            If hantei_flag = 0 Then
                ' The first row only sets LNo, so its 部組NO is not treated as a change.
                LNo = Rs.Fields("部組NO").Value
                hantei_flag = 1
            End If
            '部組番号が変わるごとにセリウス出力用行番号と
            '実データのループを回すための番号、区分番号をリセット'
            If LNo <> Rs.Fields("部組NO").Value Then
                KM = 1
                Chikan_Kubn_No = 0
                LNo = Rs.Fields("部組NO").Value
            End If
            '========================='

            If Rs.Fields(1).Value = 0 Then
                ' Key_Item indexes 0 to 10 are read as the items of T辞書_Name and fill Table5 4 to
                ' 14.
                Key_Item = C07_KMST.原単位GetItems(Key, T辞書_Name)
                ' 区分 0 rows fill all name columns from the unit master and use KM as their
                ' sequence number.
                Table5(1) = Product_Data.Prod_No
                Table5(2) = Key
                Table5(3) = CStr(KM)
                Table5(4) = Key_Item(0)
                Table5(5) = Key_Item(1)
                Table5(6) = Key_Item(2)
                Table5(7) = Key_Item(3)
                Table5(8) = Key_Item(4)
                Table5(9) = Key_Item(5)
                Table5(10) = Key_Item(6)
                Table5(11) = Key_Item(7)
                Table5(12) = Key_Item(8)
                Table5(13) = Key_Item(9)
                Table5(14) = Key_Item(10)

            ElseIf Rs.Fields(1).Value = 1 Then
                ' 区分 1 rows take their two names from the characterization master. The other name
                ' columns are blanked below.
                Key_Item = C07_KMST.特性化GetItems(Key, Base_Item)
                Table5(6) = Key_Item(0)
                Table5(7) = Key_Item(1)

                ' 現状、単位を取得する項目がないので、出典より単位を取得

                SQLstr = "SELECT 出典日本語 From TM_特性化係数名称 WHERE 特性化係数キー = '" & Left(Key, 14) & "'"
                Rs_dansuu = New ADODB.Recordset()
                Rs_dansuu.Open(SQLstr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
                Table5(9) = Null_Check(Rs_dansuu.Fields(0))
                Rs_dansuu.Close()

                Table5(1) = Product_Data.Prod_No
                Table5(2) = Key
                Table5(3) = CStr(KM)
                Table5(4) = ""
                Table5(5) = ""
                ' Unit is fixed to kg for 区分 1 and 2 rows.
                Table5(8) = "kg"
                Table5(10) = ""
                Table5(11) = ""
                Table5(12) = ""
                Table5(13) = ""
                Table5(14) = ""

            ElseIf Rs.Fields(1).Value = 2 Then
                ' 区分 2 rows take the two inventory names and leave 出典 blank.
                Key_Item = C07_KMST.インベGetItems(Key, Inve_Item)

                Table5(6) = Key_Item(0)
                Table5(7) = Key_Item(1)

                Table5(1) = Product_Data.Prod_No
                Table5(2) = Key
                Table5(3) = CStr(KM)
                Table5(4) = ""
                Table5(5) = ""
                Table5(8) = "kg"
                ' For 区分 2 the 出典 column is blank instead of coming from a lookup.
                Table5(9) = ""
                Table5(10) = ""
                Table5(11) = ""
                Table5(12) = ""
                Table5(13) = ""
                Table5(14) = ""

            End If

            ' Flags are cleared only when this row will write a T524 row. For later non-zero rows
            ' they keep what earlier rows set.
            If Chikan_Kubn_No = 0 Then
                ' Indexes 15 to 20 hold the six source flags, in the column order used when the
                ' work rows were written.
                Table5(15) = CStr(0)
                Table5(16) = CStr(0)
                Table5(17) = CStr(0)
                Table5(18) = CStr(0)
                Table5(19) = CStr(0)
                Table5(20) = CStr(0)
            End If

            '製品データフラグ
            SQLstr = "SELECT Count(*) From TW524_LCI_原単位項目4 WHERE 区分 = " & Rs.Fields(1).Value & _
                     " AND 原単位キー = '" & Key & "' AND 製品データフラグ = 1 AND 部組NO=" & Null_Check(Rs.Fields("部組NO"))

            ' The six count queries that follow differ only in the flag column. Each one sets its
            ' own Table5 index, 15 to 20, and leaves the rest as they are.
            Rs_dansuu = New ADODB.Recordset()
            Rs_dansuu.Open(SQLstr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

            ' Count always returns one row. Any matching work row for this 区分, key and 部組NO turns
            ' the flag on, so a key used by several sources gets several flags.
            If Rs_dansuu.Fields(0).Value <> 0 Then
                Table5(15) = CStr(1)
            End If
            Rs_dansuu.Close()

            'サイトデータフラグ
            SQLstr = "SELECT Count(*) From TW524_LCI_原単位項目4 WHERE 区分 = " & Rs.Fields(1).Value & _
                     " AND 原単位キー = '" & Key & "' AND サイトデータフラグ = 1 AND 部組NO=" & Null_Check(Rs.Fields("部組NO"))

            Rs_dansuu = New ADODB.Recordset()
            Rs_dansuu.Open(SQLstr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

            ' Site flag, Table5(16).
            If Rs_dansuu.Fields(0).Value <> 0 Then
                Table5(16) = CStr(1)

            End If
            Rs_dansuu.Close()

            '物流データフラグ
            SQLstr = "SELECT Count(*) From TW524_LCI_原単位項目4 WHERE 区分 = " & Rs.Fields(1).Value & _
                     " AND 原単位キー = '" & Key & "' AND 物流データフラグ = 1 AND 部組NO=" & Null_Check(Rs.Fields("部組NO"))
            Rs_dansuu = New ADODB.Recordset()
            Rs_dansuu.Open(SQLstr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

            ' Logistics flag, Table5(17).
            If Rs_dansuu.Fields(0).Value <> 0 Then
                Table5(17) = CStr(1)
            End If
            Rs_dansuu.Close()

            '使用データフラグ
            SQLstr = "SELECT Count(*) From TW524_LCI_原単位項目4 WHERE 区分 = " & Rs.Fields(1).Value & _
                     " AND 原単位キー = '" & Key & "' AND 使用データフラグ = 1 AND 部組NO=" & Null_Check(Rs.Fields("部組NO"))
            Rs_dansuu = New ADODB.Recordset()
            Rs_dansuu.Open(SQLstr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
            ' Use flag, Table5(18).
            If Rs_dansuu.Fields(0).Value <> 0 Then
                Table5(18) = CStr(1)
            End If
            Rs_dansuu.Close()

            '廃棄データフラグ
            SQLstr = "SELECT Count(*) From TW524_LCI_原単位項目4 WHERE  区分 = " & Rs.Fields(1).Value & _
                     " AND 原単位キー = '" & Key & "' AND 廃棄データフラグ = 1 AND 部組NO=" & Null_Check(Rs.Fields("部組NO"))
            Rs_dansuu = New ADODB.Recordset()
            Rs_dansuu.Open(SQLstr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

            ' Disposal flag, Table5(19).
            If Rs_dansuu.Fields(0).Value <> 0 Then
                Table5(19) = CStr(1)
            End If

            Rs_dansuu.Close()

            'リサイクルデータフラグ
            SQLstr = "SELECT Count(*) From TW524_LCI_原単位項目4 WHERE 区分 = " & Rs.Fields(1).Value & _
                     " AND  原単位キー = '" & Key & "' AND リサイクルデータフラグ = 1 AND 部組NO=" & Null_Check(Rs.Fields("部組NO"))

            Rs_dansuu = New ADODB.Recordset()
            Rs_dansuu.Open(SQLstr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
            ' Recycling flag, Table5(20).
            If Rs_dansuu.Fields(0).Value <> 0 Then
                Table5(20) = CStr(1)
            End If

            Rs_dansuu.Close()

            ' The first non-zero 区分 row after a 区分 0 row, or at the start of a 部組NO, becomes a
            ' single 実測値 row with a blank key. It replaces the name fields filled above. Later
            ' non-zero rows of the same 部組NO write no T524 row, because Chikan_Kubn_No is then
            ' non-zero.
            If Chikan_Kubn_No = 0 And Rs.Fields(1).Value <> 0 Then

                '区分が0でないときは追加データ
                Table5(1) = Product_Data.Prod_No
                ' The 実测値 row has a blank key, so it stands for all non-zero 区分 rows of the 部组NO
                ' and not for one key.
                Table5(2) = ""
                Table5(3) = CStr(KM)
                Table5(4) = ""
                Table5(5) = ""
                Table5(6) = "実測値"
                Table5(7) = ""
                Table5(8) = "kg"
                Table5(9) = ""
                Table5(10) = ""
                Table5(11) = ""
                Table5(12) = ""
                Table5(13) = ""
                Table5(14) = ""
            End If

            ' Table5(21) carries 部組NO, the last column of the T524 header.
            If Chikan_Kubn_No = 0 Then
                Table5(21) = Null_Check(Rs.Fields("部組NO"))
                ' Example for one 部组NO with sorted rows A(0), B(0), X(1), Y(2). A and B write T524
                ' rows with sequence numbers 1 and 2. X writes one 実测値 row with 3. Y writes no
                ' T524 row, because the previous 区分 was 1.
                Call 計算Table_LCI.T5XX_Table_Insert(1, "T524_LCI_原単位項目4", Table5)

            End If

            ' 区分 0 keys are expanded over the whole inventory list into T534, T544 and T554.
            ' Non-zero keys write only their two totals to T534.
            If Rs.Fields(1).Value = 0 Then

                '連続データ(全インベントリ)の横軸シーケンスNOの追加、更新
                Table計算.Table_Data_Delete("TW524_534_LCI_縦軸シーケンスNO4")

                ' Each inventory key is built as 縦軸キー, a hyphen and 縦軸シーケンスNO padded to four
                ' digits (sequence 7 gives "-0007"), so it can be joined to TM_インベントリ.インベントリキー.
                ' The table is emptied before each key, so only the current key's values take part
                ' in the join.
                SQLstr = "INSERT INTO TW524_534_LCI_縦軸シーケンスNO4 ( 値, インベントリキー, 原単位キー )"
                SQLstr = SQLstr & " SELECT 値, [TM_原単位].[縦軸キー] & '-' & Format([TM_原単位].[縦軸シーケンスNO],'0000') AS 式1, 原単位キー"
                SQLstr = SQLstr & " From TM_原単位"
                SQLstr = SQLstr & " WHERE 原単位キー = '" & Key & "'"
                ' Only the current key's unit values end up in the work table, each tagged with
                ' its built inventory key.
                EcoMDB.Conect.Execute(SQLstr)

                '連続データ(全インベントリ)の更新
                SQLstr = "SELECT TW524_534_LCI_縦軸シーケンスNO4.値"
                ' The LEFT JOIN keeps every inventory row even when the unit has no value for it.
                ' This keeps each row's position equal to the inventory's place in the list.
                SQLstr = SQLstr & " FROM TM_インベントリ LEFT JOIN TW524_534_LCI_縦軸シーケンスNO4 ON TM_インベントリ.インベントリキー = TW524_534_LCI_縦軸シーケンスNO4.インベントリキー"
                ' Recycle/reuse inventories are left out. 区分 0 inventories are always listed;
                ' others are listed only when some sheet of this product uses them with a 区分 above
                ' 0.
                SQLstr = SQLstr & " WHERE TM_インベントリ.リサイクルリユースフラグ <> 1"

                ' The EXISTS checks look at every sheet of the product, whatever its stage or
                ' 部组NO. The listed inventories do not depend on Key, so Order means the same
                ' position for every 区分 0 key in one run.
                SQLstr = SQLstr & "AND (TM_インベントリ.区分=0 OR (TM_インベントリ.区分>0 " & vbCrLf
                SQLstr = SQLstr & "AND (EXISTS(SELECT * FROM TT_製品用シート_製品DS項目 WHERE 製品分類NO = " & Product_Data.Prod_No & " AND 区分>0 AND 製品DS項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                'サイト消耗品の部組化対応 *****************************************************************************************************
                SQLstr = SQLstr & "OR EXISTS(SELECT * FROM TT_サイト用シート_サイト消耗品 WHERE 製品分類NO = " & Product_Data.Prod_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                'サイト排出物の部組化対応 *****************************************************************************************************
                SQLstr = SQLstr & "OR EXISTS(SELECT * FROM TT_サイト用シート_サイト排出物 WHERE 製品分類NO = " & Product_Data.Prod_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                '物流の部組化対応 *****************************************************************************************************
                SQLstr = SQLstr & "OR EXISTS(SELECT * FROM TT_物流シート_物流データ WHERE 製品分類NO = " & Product_Data.Prod_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                '使用の部組化対応 *************************************************************************************************************
                SQLstr = SQLstr & "OR EXISTS(SELECT * FROM TT_使用シート_使用データ WHERE 製品分類NO = " & Product_Data.Prod_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                '廃棄の部組化対応 *************************************************************************************************************
                SQLstr = SQLstr & "OR EXISTS(SELECT * FROM TT_廃棄シート_廃棄データ WHERE 製品分類NO = " & Product_Data.Prod_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                SQLstr = SQLstr & "OR EXISTS(SELECT * FROM TT_リサイクルシート_リサイクルデータ WHERE 製品分類NO = " & Product_Data.Prod_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                SQLstr = SQLstr & ")))" & vbCrLf
                ' This sort sets the 縦 sequence. An inventory's position in this order is the
                ' Order value written with its values.
                SQLstr = SQLstr & " ORDER BY TM_インベントリ.コード1, TM_インベントリ.コード2, TM_インベントリ.コード3, TM_インベントリ.シーケンスNO"
                Rs_dansuu = New ADODB.Recordset()
                Rs_dansuu.Open(SQLstr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

                ' Order starts at 1 for the first inventory in the sorted list.
                Order = 1
                Table1(1) = Product_Data.Prod_No
                ' Table1(2) and Table3(2) carry 区分, which is 0 in this branch.
                Table1(2) = Rs.Fields(1).Value
                Table2(1) = Product_Data.Prod_No
                Table3(1) = Product_Data.Prod_No
                Table3(2) = Rs.Fields(1).Value
                '追加========(S)
                Table1(7) = Null_Check(Rs.Fields("部組NO"))
                Table2(5) = Null_Check(Rs.Fields("部組NO"))
                Table3(6) = Null_Check(Rs.Fields("部組NO"))
                '追加========(E)

                '直接 間接の合計Get
                SQLstr = "SELECT Sum(値) From TW534_LCI_値4 WHERE 区分 = " & Rs.Fields(1).Value & " AND キー = " & "'" & Key & "' AND 影響種別='直接' AND 部組NO=" & Null_Check(Rs.Fields("部組NO"))
                Rs_dansuu2 = New ADODB.Recordset()
                Rs_dansuu2.Open(SQLstr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

                ' A sum over no rows returns Null, which is treated as 0.
                If IsDBNull(Rs_dansuu2.Fields(0).Value) = False Then
                    ' Null_Check returns the value as text, and CDbl turns it back into a number.
                    Sum_直接 = CDbl(Null_Check(Rs_dansuu2.Fields(0)))
                Else
                    Sum_直接 = 0
                End If
                Rs_dansuu2.Close()

                ' Same sum, for the 間接 rows.
                SQLstr = "SELECT Sum(値) From TW534_LCI_値4 WHERE 区分 = " & Rs.Fields(1).Value & " AND キー = " & "'" & Key & "' AND 影響種別='間接' AND 部組NO=" & Null_Check(Rs.Fields("部組NO"))
                Rs_dansuu3 = New ADODB.Recordset()
                Rs_dansuu3.Open(SQLstr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

                If IsDBNull(Rs_dansuu3.Fields(0).Value) = False Then
                    Sum_間接 = CDbl(Null_Check(Rs_dansuu3.Fields(0)))
                Else
                    Sum_間接 = 0
                End If
                Rs_dansuu3.Close()

                ' Walks every listed inventory. The unit value in Fields(0) is Null where the
                ' current key has none.
                While Rs_dansuu.EOF = False
                    ' Null and zero unit values write nothing, but the position still advances
                    ' below.
                    If Null_Check(Rs_dansuu.Fields(0)) <> "" Then
                        If Rs_dansuu.Fields(0).Value <> 0 Then
                            '追加========(S)
                            Table2(2) = CStr(Order)
                            Table2(3) = CStr(KM)
                            ' T544 stores the unit value as read, without multiplying by any
                            ' total.
                            Table2(4) = Rs_dansuu.Fields(0).Value
                            '追加========(E)
                            Table1(3) = CStr(Order)
                            Table1(4) = CStr(KM)
                            ' Str puts a leading space before positive numbers, and Trim removes
                            ' it. Example: Sum_直接 2.5 and a unit value 0.4 give "1", which is
                            ' written with 縦 Order and 横 KM.
                            Table1(5) = Trim(Str(Sum_直接 * Rs_dansuu.Fields(0).Value))
                            Table1(6) = "直接"

                            ' Zero products are not written to T534.
                            If CDbl(Table1(5)) <> 0 Then
                                ' The 直接 product is written with 区分 0, Order as the 縦 sequence and
                                ' KM as the 横 sequence.
                                Call 計算Table_LCI.T5XX_Table_Insert(2, "T534_LCI_値4", Table1)
                            End If

                            ' The same unit value times the 間接 total. For example, a 間接 total of 0
                            ' gives "0", and nothing is written.
                            Table1(5) = Trim(Str(Sum_間接 * Rs_dansuu.Fields(0).Value))
                            Table1(6) = "間接"

                            If CDbl(Table1(5)) <> 0 Then
                                Call 計算Table_LCI.T5XX_Table_Insert(2, "T534_LCI_値4", Table1)
                            End If
                            '追加=======(S)
                            If Sum_直接 <> 0 Or Sum_間接 <> 0 Then
                                ' T544 keeps the raw unit value. It is written only when the key
                                ' has some direct or indirect amount in this 部組NO.
                                Call 計算Table_LCI.T5XX_Table_Insert(3, "T544_LCI_原単位値4", Table2)
                            End If
                            '追加=======(E)

                        End If
                    End If
                    ' Order counts every listed row, including null and zero values, so it stays
                    ' equal to the inventory's position.
                    Order = Order + 1
                    ' Moves to the next inventory after Order has advanced.
                    Rs_dansuu.MoveNext()
                End While
                Rs_dansuu.Close()

                ' T554 records the key's two input totals under its 横 number KM, with no 縦
                ' position.
                Table3(1) = Product_Data.Prod_No
                Table3(2) = Rs.Fields(1).Value
                Table3(3) = CStr(KM)
                '変更
                Table3(4) = CStr(Sum_直接)
                Table3(5) = "直接"
                ' T554 gets both totals for every 区分 0 key, zero totals included.
                Call 計算Table_LCI.T5XX_Table_Insert(4, "T554_入力値4", Table3)

                '変更
                Table3(4) = CStr(Sum_間接)
                Table3(5) = "間接"
                ' The 間接 total is written as a second T554 row with the same KM.
                Call 計算Table_LCI.T5XX_Table_Insert(4, "T554_入力値4", Table3)

                'ここまで

            Else   'ＤＳ，物流，製品データ，使用，廃棄,リサイクル

                '横軸シーケンスNO
                If Rs.Fields(1).Value = 1 Then

                    '制御戦略の横軸シーケンスNOの取得
                    SQLstr = "SELECT 特性化係数キー, シーケンスNO From TM_特性化係数 ORDER BY コード1,コード2,コード3,シーケンスNO"
                    Rs_dansuu = New ADODB.Recordset()
                    Rs_dansuu.Open(SQLstr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

                    Order = 1
                    While Rs_dansuu.EOF = False

                        ' Key is compared with the form 特性化係数キー-0000. Order ends as the 1-based
                        ' position of the match in this sort order, or as the row count plus one
                        ' when no row matches.
                        If Key = Rs_dansuu.Fields(0).Value & "-" & Format(Rs_dansuu.Fields(1).Value, "0000") Then
                            Exit While
                        End If

                        Order = Order + 1
                        Rs_dansuu.MoveNext()

                    End While
                    Rs_dansuu.Close()
                Else    ' インベントリの時
                    ' Any non-zero 区分 other than 1 takes its vertical position from
                    ' InventorySeqGet.
                    Order = 計算Table_LCI.InventorySeqGet(Key, Product_Data.Prod_No)
                End If

                ' 直接の合計Get
                SQLstr = "SELECT Sum(値) From TW534_LCI_値4 WHERE 区分 = " & Rs.Fields(1).Value & " AND キー = " & "'" & Key & "' AND 影響種別='直接' AND 部組NO=" & Null_Check(Rs.Fields("部組NO"))
                ' For non-zero keys the sum also covers only the key, its stored 区分 and the 部组NO.
                Rs_dansuu = New ADODB.Recordset()
                Rs_dansuu.Open(SQLstr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
                ' A sum over no rows returns Null, which is treated as 0.
                If IsDBNull(Rs_dansuu.Fields(0).Value) = False Then
                    Sum_直接 = CDbl(Null_Check(Rs_dansuu.Fields(0)))
                Else
                    Sum_直接 = 0
                End If
                Rs_dansuu.Close()
                Table1(1) = Product_Data.Prod_No
                ' Table1(2) carries the row's non-zero 区分, so T534 can tell these rows from the 区分
                ' 0 expansion.
                Table1(2) = Rs.Fields(1).Value
                Table1(3) = CStr(Order)
                Table1(4) = CStr(KM)
                ' Unlike the 区分 0 branch, these totals go to T534 even when they are zero. Nothing
                ' is written to T544 or T554 for these keys.
                Table1(5) = CStr(Sum_直接)
                Table1(6) = "直接"
                Call 計算Table_LCI.T5XX_Table_Insert(2, "T534_LCI_値4", Table1)

                ' 間接の合計Get
                SQLstr = "SELECT Sum(値) From TW534_LCI_値4 WHERE 区分 = " & Rs.Fields(1).Value & " AND キー = " & "'" & Key & "' AND 影響種別='間接' AND 部組NO=" & Null_Check(Rs.Fields("部組NO"))
                ' Same sum, for the 間接 rows.
                Rs_dansuu = New ADODB.Recordset()
                Rs_dansuu.Open(SQLstr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
                If IsDBNull(Rs_dansuu.Fields(0).Value) = False Then
                    Sum_間接 = CDbl(Null_Check(Rs_dansuu.Fields(0)))
                Else
                    Sum_間接 = 0
                End If
                Rs_dansuu.Close()
                Table1(5) = CStr(Sum_間接)
                Table1(6) = "間接"
                ' The 間接 total is written with the same Order and KM as the 直接 row.
                Call 計算Table_LCI.T5XX_Table_Insert(2, "T534_LCI_値4", Table1)
            End If

            ' KM advances only on 区分 0 rows, so all 区分 1 and 2 rows of one 部組NO share the next
            ' column number. Example: 区分 0 keys A and B get 1 and 2, and every later non-zero row
            ' of that 部組NO uses 3. The next 部組NO starts again at 1.
            If Rs.Fields(1).Value = 0 Then
                KM = KM + 1
            End If

            ' Saved for the next row's checks on flag reset, the 実測値 row and the T524 insert.
            Chikan_Kubn_No = Rs.Fields(1).Value
            Rs.MoveNext()

        Loop

        ' After the loop the output tables are complete, and the export calls below read them.
        Rs.Close()

        'ここからセリウスへの吐き出し処理
        'T524_LCI_原単位項目4(1)
        FileData = "製品分類NO,原単位キー,シーケンスNO,小分類1,小分類2,原単位名称日本語,原単位名称英語,単位,出典,データ基準年,データ種類,データ品質,データ有効範囲,備考,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ,部組NO"
        ' Column order here matches Table5 indexes 1 to 21.
        Call Table計算.File_Output("T524_LCI_原単位項目4", FileData, vbTab, "T524", "シーケンスNO")

        'T534_LCI_値4(1)
        FileData = "製品分類NO,区分,縦シーケンスNO,横シーケンスNO,値,影響種別,部組NO"
        ' Table1 1 to 7 fill these columns in order: Order is the 縦 sequence and KM the 横
        ' sequence.
        Call Table計算.File_Output("T534_LCI_値4", FileData, vbTab, "T534", "横シーケンスNO,縦シーケンスNO")

        'T544_LCI_原単位値4(1)
        FileData = "製品分類NO,縦シーケンスNO,横シーケンスNO,原単位値,部組NO"
        ' Table2 1 to 5 fill these columns in order.
        Call Table計算.File_Output("T544_LCI_原単位値4", FileData, vbTab, "T544", "横シーケンスNO,縦シーケンスNO")

        'T554_入力値4(1)
        FileData = "製品分類NO,区分,横シーケンスNO,値,影響種別,部組NO"
        ' Table3 1 to 6 fill these columns in order, with KM as the 横 sequence.
        Call Table計算.File_Output("T554_入力値4", FileData, vbTab, "T554", "横シーケンスNO")
    End Sub
End Class
