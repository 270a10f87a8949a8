' Builds the four LCI output tables T522, T532, T542 and T552 for the product in
' Product_Data.Prod_No, then exports each one through Table計算.File_Output. A first pass gathers
' items from the product sheets (processing and assembly keys, product DS items) and from the
' site, logistics, use, disposal and recycle sheets. Each item goes into TW522_LCI_原単位項目2 with one
' source flag set, and its summed amount goes into TW532_LCI_値2. A second pass walks the distinct
' items of TW522 per 部組NO, merges their source flags and assigns sequence numbers. It writes
' output rows through 計算Table_LCI.T5XX_Table_Insert. The second pass reads what the first wrote,
' so both work tables must be cleared and refilled in that order on every run.
Imports ADODB
Partial Friend Class C07_解析用データ計算_Table5

    ''' <summary>
    ''' Runs entirely against EcoMDB.Conect and builds every statement by string concatenation. Text
    ''' values go through SqlText, and numeric values such as Prod_No and 部組NO are inserted
    ''' unquoted.
    ''' </summary>
    Public Sub T5X2_Table_Create()
        Dim i As Integer
        Dim SQL As String
        Dim temp1(), temp3() As String
        Dim k As Short
        Dim Buf1, Buf3() As String
        Dim R1, R2, R3, R4 As Recordset
        ' Row buffer for T522_LCI_原単位項目2. Slots 1 to 21 line up with the 21 header names written
        ' at the end, slot 0 is never used, and slots 15 to 20 hold the six source flags.
        Dim dataArry(21) As String
        ' Row buffers for T532 (v6), T542 (v7) and T552 (v8). Each is filled from index 1 upward
        ' to match the header lists used at export, and index 0 is left unused.
        Dim v6(7) As String
        Dim v7(5) As String
        Dim v8(6) As String
        ' Field-name lists handed to the C07_KMST getters. The results come back in Buf3, whose
        ' positions are copied straight into dataArry.
        Dim inv_dataArry() As String
        Dim uniqueArry() As String
        Dim allisionArry() As String
        Dim FS, FH As String
        ' Horizontal sequence number within one 部組NO. It starts at 1 and advances only after a 区分
        ' 0 row.
        Dim pVal As Short
        ' Vertical sequence number, either the position of an inventory row in the ordered list or
        ' the position of the key found for 区分 1 and other values.
        Dim pSi As Short
        ' 区分 of the previous row in the same 部組NO. It is 0 at the start of each group and controls
        ' flag resets and when a T522 row is written.
        Dim pn0 As Short
        ' Latch that makes the first row of the second pass load pN_old before any group
        ' comparison is made.
        Dim pn2 As Integer
        Dim pN_old As Integer
        ' Totals of TW532 values for one key, split by 影響種別: Su5 holds '直接' and Sd5 holds '間接'.
        Dim Su5, Sd5 As Double
        Dim Sd52 As Double
        'Table_5X2
        Dim Keijou_Stage_No_set As Short
        Dim Keijou_Stage_No_use As Short

        ' Stage numbers used as 計上ステージNO filters. Processing and assembly rows accept either
        ' stage, while all other sources use only Keijou_Stage_No_use.
        Keijou_Stage_No_set = Table計算.Keijou_Stage_Get("素材製造")
        Keijou_Stage_No_use = Table計算.Keijou_Stage_Get("製品製造")
        ' Both work tables and all four output tables are emptied first. The second pass counts
        ' and sums whatever is in TW522/TW532, so leftover rows from an earlier run would inflate
        ' flags and totals.
        Table計算.Table_Data_Delete("TW522_LCI_原単位項目2")
        Table計算.Table_Data_Delete("TW532_LCI_値2")
        Table計算.Table_Data_Delete("T522_LCI_原単位項目2")
        Table計算.Table_Data_Delete("T532_LCI_値2")
        Table計算.Table_Data_Delete("T542_LCI_原単位値2")
        Table計算.Table_Data_Delete("T552_入力値2")
        ' Source flags start at 0. They are reset again at each group start in the second pass.
        dataArry(15) = 0
        dataArry(16) = 0
        dataArry(17) = 0
        dataArry(18) = 0
        dataArry(19) = 0
        dataArry(20) = 0

        ' Collects the 原単位キー values for 加工 into temp1 using 1-based slots. With no matching rows,
        ' temp1 has only slot 0, and UBound 0 is later read as "no keys".
        SQL = "SELECT 原単位キー From TM_原単位選択 WHERE 小分類1 = '加工'"
        R1 = New Recordset
        R1.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)
        If R1.RecordCount = 0 Then
            ReDim temp1(0)
        Else
            ' The cursor goes to the last row and back to the first before RecordCount sizes the
            ' array. With three keys, temp1 gets slots 0 to 3 and fills 1 to 3.
            R1.MoveLast()
            R1.MoveFirst()
            i = 1
            ReDim temp1(R1.RecordCount)
            Do While R1.EOF <> True

                temp1(i) = R1.Fields(0).Value
                R1.MoveNext()
                i = i + 1
            Loop
        End If
        R1.Close()

        ' Same collection for 組立 keys into temp3, with the same 1-based layout and the same empty
        ' case.
        SQL = "SELECT 原単位キー From TM_原単位選択 WHERE 小分類1 = '組立'"
        R1 = New Recordset
        R1.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)
        If R1.RecordCount = 0 Then
            ReDim temp3(0)
        Else
            R1.MoveLast()
            R1.MoveFirst()
            i = 1
            ReDim temp3(R1.RecordCount)
            Do While R1.EOF <> True
                temp3(i) = R1.Fields(0).Value
                R1.MoveNext()
                i = i + 1
            Loop
        End If
        R1.Close()

        ' Skipped when there are no processing keys. Otherwise the OR group built below would be
        ' empty and the WHERE clause would be malformed.
        If UBound(temp1) <> 0 Then

            ' Sums 重量 per sheet, representative processing key, 影響種別 and 部組NO. Component rows are
            ' matched to weight rows through B.行番号 = C.構成部品NO, and the product number is applied
            ' to both B and C.
            SQL = "SELECT A.製品分類NO,A.製品用シート名称NO,B.代表加工形態キー,Sum(C.重量),A.影響種別,A.部組NO"
            SQL = SQL + " FROM TT_製品用シート A,TT_製品用シート_構成部品 B,TT_製品用シート_重量 C"
            SQL = SQL + " WHERE "
            SQL = SQL + " A.製品用シート名称NO = B.製品用シート名称NO AND "
            SQL = SQL + " A.製品用シート名称NO = C.製品用シート名称NO AND "
            SQL = SQL + " B.製品分類NO = " & Product_Data.Prod_No & " AND "
            SQL = SQL + " C.製品分類NO = " & Product_Data.Prod_No & " AND "
            i = 1
            ' Builds one parenthesised OR group from all keys. With keys a and b the text becomes
            ' "( B.代表加工形態キー = 'a' OR B.代表加工形態キー = 'b' ) AND", so the stage condition can follow.
            Do While i <= UBound(temp1)
                If i = 1 Then
                    SQL = SQL + " ( "
                End If
                SQL = SQL + " B.代表加工形態キー = '" & SqlText(temp1(i)) & "' "
                If i = UBound(temp1) Then
                    SQL = SQL + " ) AND "
                Else
                    SQL = SQL + " OR "
                End If
                i = i + 1
            Loop
            SQL = SQL + " (A.計上ステージNO = " & Keijou_Stage_No_set & " OR "
            SQL = SQL + " A.計上ステージNO = " & Keijou_Stage_No_use & ") AND "
            SQL = SQL + " B.行番号 = C.構成部品NO AND "
            ' The 部組NO condition produced by Product_Data.Bukumi_Sheet_Get for column A.部組NO
            ' closes the WHERE clause, directly before GROUP BY.
            SQL = SQL + Product_Data.Bukumi_Sheet_Get("A.部組NO")

            SQL = SQL + " GROUP BY "
            SQL = SQL + " A.製品分類NO, "
            SQL = SQL + " A.製品用シート名称NO, "
            SQL = SQL + " B.代表加工形態キー,"
            SQL = SQL + " A.影響種別,"
            SQL = SQL + " A.部組NO"
            ' HAVING keeps only groups of the current product. Ordering by key keeps rows with the
            ' same key together.
            SQL = SQL + " Having A.製品分類NO = " & Product_Data.Prod_No
            SQL = SQL + " ORDER BY B.代表加工形態キー"
            R1 = New Recordset
            R1.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)

            ' Each group becomes one TW522 row with 区分 0 and only 製品データフラグ set. A TW532 row with
            ' the same key carries the weight sum.
            Do While R1.EOF <> True
                SQL = "INSERT INTO TW522_LCI_原単位項目2 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ,部組NO)"
                SQL += " VALUES("
                SQL += Product_Data.Prod_No & ", "
                SQL += "0,"
                SQL = SQL & ("'" & SqlText(R1.Fields(2).Value) & "', ")
                SQL += "1,"
                SQL += "0,"
                SQL += "0,"
                SQL += "0,"
                SQL += "0,"
                SQL += "0,"
                SQL = SQL & (R1.Fields("部組NO").Value & ")")
                EcoMDB.Conect.Execute(SQL)

                SQL = "INSERT INTO TW532_LCI_値2(製品分類NO,区分,キー,値,影響種別,部組NO)"
                SQL += " VALUES("
                SQL += Product_Data.Prod_No & ", "
                SQL += "0, "
                SQL = SQL & ("'" & SqlText(R1.Fields(2).Value) & "', ")
                ' A NULL weight sum is written as 0 so that the VALUES list always has a number in
                ' the 値 position.
                If Null_Check(R1.Fields(3)) = "" Then
                    SQL += ("0")
                Else
                    SQL = SQL & (R1.Fields(3).Value)
                End If
                ' 影響種別 is quoted as text, and 部組NO follows unquoted as a number.
                SQL = SQL & (",'" & SqlText(R1.Fields("影響種別").Value))
                SQL = SQL & ("'," & R1.Fields("部組NO").Value)
                SQL += ")"
                EcoMDB.Conect.Execute(SQL)
                R1.MoveNext()
            Loop
            R1.Close()
        End If
        ' Same handling for assembly keys: the OR group uses B.組立形態キー, and the resulting rows are
        ' again 区分 0 with the product-data flag set.
        If UBound(temp3) <> 0 Then

            SQL = " SELECT A.製品分類NO,A.製品用シート名称NO,B.組立形態キー,Sum(C.重量),A.影響種別,A.部組NO"
            SQL = SQL + " FROM TT_製品用シート A,TT_製品用シート_構成部品 B,TT_製品用シート_重量 C"
            SQL = SQL + " WHERE "
            SQL = SQL + " A.製品用シート名称NO = B.製品用シート名称NO And "
            SQL = SQL + " A.製品用シート名称NO = C.製品用シート名称NO And "
            SQL = SQL + " B.製品分類NO = " & Product_Data.Prod_No & " AND "
            SQL = SQL + " C.製品分類NO = " & Product_Data.Prod_No & " AND "
            i = 1
            Do While i <= UBound(temp3)
                If i = 1 Then
                    SQL = SQL + " ( "
                End If
                SQL = SQL + " B.組立形態キー = '" & SqlText(temp3(i)) & "' "
                If i = UBound(temp3) Then
                    SQL = SQL + " ) AND "
                Else
                    SQL = SQL + " OR "
                End If
                i = i + 1
            Loop
            SQL = SQL + " (A.計上ステージNO = " & Keijou_Stage_No_set & " OR "
            SQL = SQL + " A.計上ステージNO = " & Keijou_Stage_No_use & ") And "
            SQL += " B.行番号 = C.構成部品NO AND "
            SQL = SQL + Product_Data.Bukumi_Sheet_Get("A.部組NO")
            SQL += " GROUP BY "
            SQL += " A.製品分類NO, "
            SQL += " A.製品用シート名称NO, "
            SQL += " B.組立形態キー,"
            SQL += " A.影響種別,"
            SQL += " A.部組NO"
            SQL = SQL + " Having A.製品分類NO = " & Product_Data.Prod_No
            SQL += " ORDER BY B.組立形態キー"
            R1 = New Recordset
            R1.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)

            ' Rows from this query are written exactly like processing rows. Both kinds therefore
            ' meet later under the same 区分 0 and key if the keys coincide.
            Do While R1.EOF <> True
                SQL = "INSERT INTO TW522_LCI_原単位項目2 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ,部組NO)"
                SQL += " VALUES("
                SQL += Product_Data.Prod_No & ", "
                SQL += "0, "
                SQL = SQL & ("'" & SqlText(R1.Fields(2).Value) & "', ")
                SQL += "1, "
                SQL += "0, "
                SQL += "0, "
                SQL += "0, "
                SQL += "0, "
                SQL += "0,"
                SQL = SQL & (R1.Fields("部組NO").Value & ")")
                EcoMDB.Conect.Execute(SQL)

                SQL = "INSERT INTO TW532_LCI_値2(製品分類NO,区分,キー,値,影響種別,部組NO)"
                SQL += " VALUES("
                SQL += Product_Data.Prod_No & ", "
                SQL += "0, "
                SQL = SQL & ("'" & SqlText(R1.Fields(2).Value) & "', ")
                If Null_Check(R1.Fields(3)) = "" Then
                    SQL += ("0")
                Else
                    SQL = SQL & (R1.Fields(3).Value)
                End If
                SQL = SQL & (",'" & SqlText(R1.Fields("影響種別").Value))
                SQL = SQL & ("'," & R1.Fields("部組NO").Value)
                SQL += ")"
                EcoMDB.Conect.Execute(SQL)
                R1.MoveNext()
            Loop
            R1.Close()
        End If

        ' Product DS items, limited to sheets at the product manufacturing stage, grouped per item
        ' key, 区分, sheet and 部組NO.
        SQL = "SELECT A.製品分類NO,A.区分,A.製品DS項目キー,A.製品用シート名称NO,B.影響種別,B.部組NO"
        SQL = SQL + " FROM TT_製品用シート_製品DS項目 A,TT_製品用シート B"
        SQL = SQL + " WHERE "
        SQL = SQL + " B.製品用シート名称NO = A.製品用シート名称NO AND "
        SQL = SQL + " B.計上ステージNO = " & Keijou_Stage_No_use & " AND "
        SQL = SQL + Product_Data.Bukumi_Sheet_Get("B.部組NO")
        SQL = SQL + " GROUP BY "
        SQL = SQL + " A.製品分類NO,"
        SQL = SQL + " A.区分,"
        SQL = SQL + " A.製品DS項目キー,"
        SQL = SQL + " A.製品用シート名称NO,"
        SQL = SQL + " B.影響種別,"
        SQL = SQL + " B.部組NO"

        SQL = SQL + " Having "
        SQL = SQL + " A.製品分類NO = " & Product_Data.Prod_No
        SQL = SQL + " ORDER BY A.区分,A.製品DS項目キー"
        R1 = New Recordset
        R1.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)
        Do While R1.EOF <> True
            ' C07_KMST.区分Change turns the row's 区分 and key into the 区分 value that is written. A
            ' result of "-2" skips the row entirely, so neither work table gets an entry for it.
            FS = C07_KMST.区分Change(CInt(Null_Check(R1.Fields(1))), R1.Fields(2).Value)
            If FS <> "-2" Then
                SQL = "INSERT INTO TW522_LCI_原単位項目2 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ,部組NO)"
                SQL += " VALUES("
                SQL += Product_Data.Prod_No & ", "
                SQL += FS & ", "
                SQL = SQL & ("'" & SqlText(R1.Fields(2).Value) & "', ")
                SQL += "1, "
                SQL += "0, "
                SQL += "0, "
                SQL += "0, "
                SQL += "0, "
                SQL += "0,"
                SQL = SQL & (R1.Fields("部組NO").Value & ")")
                EcoMDB.Conect.Execute(SQL)

                ' Weight total for this item on this sheet. Weight rows are tied to DS items
                ' through A.製品DS項目NO = B.シーケンスNO.
                SQL = "SELECT Sum(A.重量)"
                SQL += " From TT_製品用シート_重量 A,TT_製品用シート_製品DS項目 B"
                SQL += " WHERE "
                SQL += " A.製品分類NO = " & Product_Data.Prod_No & " AND "
                SQL += " B.製品分類NO = " & Product_Data.Prod_No & " AND "
                SQL += " A.製品DS項目NO = B.シーケンスNO AND "
                ' The source filter uses the original 区分 from the row, while the inserted rows
                ' carry the converted value FS.
                SQL = SQL & (" B.区分 = " & R1.Fields(1).Value & " AND ")
                SQL = SQL & (" B.製品DS項目キー = '" & SqlText(R1.Fields(2).Value) & "' AND ")
                SQL = SQL & (" A.製品用シート名称NO = " & R1.Fields(3).Value & " AND ")
                SQL += " A.製品用シート名称NO = B.製品用シート名称NO"
                R2 = New Recordset
                R2.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)

                SQL = "INSERT INTO TW532_LCI_値2 (製品分類NO,区分,キー,値,影響種別,部組NO)"
                SQL += " VALUES("
                SQL += Product_Data.Prod_No & ", "
                SQL += FS & ", "
                SQL = SQL & ("'" & SqlText(R1.Fields(2).Value) & "', ")
                ' If no weight rows match, Sum returns NULL and 0 is written instead.
                If Null_Check(R2.Fields(0)) = "" Then
                    SQL += ("0")
                Else
                    SQL = SQL & (R2.Fields(0).Value)
                End If
                SQL = SQL & (",'" & SqlText(R1.Fields("影響種別").Value))
                SQL = SQL & ("'," & R1.Fields("部組NO").Value)
                SQL += ")"
                EcoMDB.Conect.Execute(SQL)
                R2.Close()
            End If
            R1.MoveNext()
        Loop
        R1.Close()

        ' Site consumables at the product manufacturing stage. They are flagged with サイトデータフラグ,
        ' and their amount is the sum of 台 for the same 区分, key and sheet.
        SQL = "SELECT A.製品分類NO,B.区分,B.名称項目キー,A.サイト用シート名称NO,A.影響種別,A.部組NO"
        SQL = SQL + " FROM TT_サイト用シート A,TT_サイト用シート_サイト消耗品 B"
        SQL = SQL + " WHERE "
        SQL = SQL + " A.計上ステージNO = " & Keijou_Stage_No_use & " AND "
        SQL = SQL + " A.サイト用シート名称NO = B.サイト用シート名称NO AND "
        SQL = SQL + Product_Data.Bukumi_Sheet_Get("A.部組NO")
        SQL = SQL + " GROUP BY "
        SQL = SQL + " A.製品分類NO, "
        SQL = SQL + " B.区分, "
        SQL = SQL + " B.名称項目キー, "
        SQL = SQL + " A.サイト用シート名称NO,"
        SQL = SQL + " A.影響種別,"
        SQL = SQL + " A.部組NO"
        SQL = SQL + " HAVING A.製品分類NO = " & Product_Data.Prod_No
        SQL = SQL + " ORDER BY B.区分,B.名称項目キー"
        R1 = New Recordset
        R1.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)

        Do While R1.EOF <> True

            ' Same 区分Change mapping and "-2" skip as for product DS items.
            FS = C07_KMST.区分Change(CInt(Null_Check(R1.Fields(1))), R1.Fields(2).Value)
            If FS <> "-2" Then
                SQL = "INSERT INTO TW522_LCI_原単位項目2 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ,部組NO)"
                SQL += " VALUES("
                SQL += Product_Data.Prod_No & ","
                SQL += FS & ", "
                SQL = SQL & ("'" & SqlText(R1.Fields(2).Value) & "',")
                SQL += "0,"
                SQL += "1,"
                SQL += "0,"
                SQL += "0,"
                SQL += "0,"
                SQL += "0,"
                SQL = SQL & (R1.Fields("部組NO").Value & ")")
                EcoMDB.Conect.Execute(SQL)
                ' Amount query for the consumable. It filters on the source table's own 製品分類NO
                ' rather than going through the sheet table.
                SQL = "SELECT Sum(台) From TT_サイト用シート_サイト消耗品"
                SQL += " WHERE "
                SQL += " 製品分類NO = " & Product_Data.Prod_No & " AND "
                SQL = SQL & (" 区分 = " & R1.Fields(1).Value & " AND ")
                SQL = SQL & (" 名称項目キー = '" & SqlText(R1.Fields(2).Value) & "' AND ")
                SQL = SQL & (" サイト用シート名称NO = " & R1.Fields(3).Value)
                R2 = New Recordset
                R2.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)


                SQL = "INSERT INTO TW532_LCI_値2(製品分類NO,区分,キー,値,影響種別,部組NO)"

                SQL += " VALUES("
                SQL += Product_Data.Prod_No & ","
                SQL += FS & ","
                SQL = SQL & ("'" & SqlText(R1.Fields(2).Value) & "',")
                If Null_Check(R2.Fields(0)) = "" Then
                    SQL += ("0")
                Else
                    SQL = SQL & (R2.Fields(0).Value)
                End If
                SQL = SQL & (",'" & SqlText(R1.Fields("影響種別").Value))
                SQL = SQL & ("'," & R1.Fields("部組NO").Value)
                SQL += ")"
                EcoMDB.Conect.Execute(SQL)
                R2.Close()
            End If
            R1.MoveNext()
        Loop
        R1.Close()

        ' Site emissions follow the consumables pattern exactly and also set サイトデータフラグ.
        ' Consumables and emissions therefore cannot be told apart by flag later.
        SQL = "SELECT A.製品分類NO,B.区分,B.名称項目キー,A.サイト用シート名称NO,A.影響種別,A.部組NO"
        SQL = SQL + " FROM TT_サイト用シート A,TT_サイト用シート_サイト排出物 B"
        SQL = SQL + " WHERE "
        SQL = SQL + " A.計上ステージNO = " & Keijou_Stage_No_use & " And "
        SQL = SQL + " A.サイト用シート名称NO = B.サイト用シート名称NO AND "
        SQL = SQL + Product_Data.Bukumi_Sheet_Get("A.部組NO")
        SQL = SQL + " GROUP BY "
        SQL = SQL + " A.製品分類NO,"
        SQL = SQL + " B.区分,"
        SQL = SQL + " B.名称項目キー,"
        SQL = SQL + " A.サイト用シート名称NO,"
        SQL = SQL + " A.影響種別,"
        SQL = SQL + " A.部組NO"
        SQL = SQL + " HAVING A.製品分類NO = " & Product_Data.Prod_No
        SQL = SQL + " ORDER BY B.区分,B.名称項目キー"
        R1 = New Recordset
        R1.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)

        Do While R1.EOF <> True
            FS = C07_KMST.区分Change(CInt(Null_Check(R1.Fields(1))), R1.Fields(2).Value)
            If FS <> "-2" Then
                SQL = "INSERT INTO TW522_LCI_原単位項目2 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ,部組NO)"
                SQL += " VALUES("
                SQL += Product_Data.Prod_No & ", "
                SQL += FS & ", "
                SQL = SQL & ("'" & SqlText(R1.Fields(2).Value) & "', ")
                SQL += "0, "
                SQL += "1, "
                SQL += "0, "
                SQL += "0, "
                SQL += "0, "
                SQL += "0,"
                SQL = SQL & (R1.Fields("部組NO").Value & ")")
                EcoMDB.Conect.Execute(SQL)
                ' Sum of 台 for this emission item on this sheet, with NULL written as 0 below.
                SQL = "SELECT Sum(台) From TT_サイト用シート_サイト排出物"
                SQL += " WHERE "
                SQL += " 製品分類NO = " & Product_Data.Prod_No & " AND "
                SQL = SQL & (" 区分 = " & R1.Fields(1).Value & " AND ")
                SQL = SQL & (" 名称項目キー = '" & SqlText(R1.Fields(2).Value) & "' AND ")
                SQL = SQL & (" サイト用シート名称NO = " & R1.Fields(3).Value)
                R2 = New Recordset
                R2.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)

                SQL = "INSERT INTO TW532_LCI_値2(製品分類NO,区分,キー,値,影響種別,部組NO)"
                SQL += " VALUES("
                SQL += Product_Data.Prod_No & ", "
                SQL += FS & ", "
                SQL = SQL & ("'" & SqlText(R1.Fields(2).Value) & "', ")
                If Null_Check(R2.Fields(0)) = "" Then
                    SQL += ("0")
                Else
                    SQL = SQL & (R2.Fields(0).Value)
                End If
                SQL = SQL & (",'" & SqlText(R1.Fields("影響種別").Value))
                SQL = SQL & ("'," & R1.Fields("部組NO").Value)
                SQL += ")"
                EcoMDB.Conect.Execute(SQL)
                R2.Close()
            End If
            R1.MoveNext()
        Loop
        R1.Close()
        ' Looks up the データ区分NO of 控除. The first field is read without an EOF check, so TM_データ区分
        ' must contain that row or this line fails.
        SQL = "SELECT データ区分NO From TM_データ区分 WHERE データ区分 = '控除'"
        R1 = New Recordset
        R1.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)

        k = R1.Fields(0).Value
        R1.Close()

        ' Logistics data at the product manufacturing stage, restricted to グループコード 1. データ区分NO is
        ' part of the grouping, so deducted and normal amounts of one item stay in separate rows.
        SQL = "SELECT A.製品分類NO,B.区分,B.名称項目キー,A.物流シート名称NO,B.データ区分NO,A.影響種別,A.部組NO"
        SQL = SQL + " FROM TT_物流シート A,TT_物流シート_物流データ B"
        SQL = SQL + " WHERE "
        SQL = SQL + " A.計上ステージNO = " & Keijou_Stage_No_use & " And "
        SQL = SQL + " A.物流シート名称NO = B.物流シート名称NO And "
        SQL = SQL + " B.グループコード = 1 AND "
        SQL = SQL + Product_Data.Bukumi_Sheet_Get("A.部組NO")
        SQL = SQL + " GROUP BY "
        SQL = SQL + " A.製品分類NO, "
        SQL = SQL + " B.区分, "
        SQL = SQL + " B.名称項目キー, "
        SQL = SQL + " A.物流シート名称NO, "
        SQL = SQL + " B.データ区分NO,"
        SQL = SQL + " A.影響種別,"
        SQL = SQL + " A.部組NO"
        SQL = SQL + " HAVING A.製品分類NO = " & Product_Data.Prod_No
        SQL = SQL + " ORDER BY B.区分,B.名称項目キー"
        R1 = New Recordset
        R1.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)

        Do While R1.EOF <> True
            FS = C07_KMST.区分Change(CInt(Null_Check(R1.Fields(1))), R1.Fields(2).Value)
            If FS <> "-2" Then
                SQL = "INSERT INTO TW522_LCI_原単位項目2 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ,部組NO)"
                ' This INSERT takes a one-row SELECT of constants instead of VALUES. The column
                ' order matches the VALUES form, and only 物流データフラグ is set.
                SQL += " SELECT "
                SQL += Product_Data.Prod_No & ", "
                SQL += FS & ", "
                SQL = SQL & ("'" & SqlText(R1.Fields(2).Value) & "', ")
                SQL += "0, "
                SQL += "0, "
                SQL += "1, "
                SQL += "0, "
                SQL += "0, "
                SQL += "0,"
                SQL = SQL & (R1.Fields("部組NO").Value)
                EcoMDB.Conect.Execute(SQL)
                ' Amount query repeats the グループコード 1 and データ区分NO filters, so it sums exactly the
                ' rows behind the current group.
                SQL = "SELECT Sum(量) From TT_物流シート_物流データ"
                SQL += " WHERE "
                SQL += " 製品分類NO = " & Product_Data.Prod_No & " AND "
                SQL = SQL & (" 区分 = " & R1.Fields(1).Value & " AND ")
                SQL = SQL & (" 名称項目キー = '" & SqlText(R1.Fields(2).Value) & "' AND ")
                SQL += " グループコード = 1 AND "
                SQL = SQL & (" 物流シート名称NO = " & R1.Fields(3).Value)
                SQL = SQL & (" AND データ区分NO = " & R1.Fields(4).Value & " ")
                R2 = New Recordset
                R2.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)

                SQL = "INSERT INTO TW532_LCI_値2(製品分類NO,区分,キー,値,影響種別,部組NO)"
                SQL += " VALUES("
                SQL += Product_Data.Prod_No & ", "
                SQL += FS & ", "
                SQL = SQL & ("'" & SqlText(R1.Fields(2).Value) & "', ")
                ' Amounts whose データ区分NO equals k are stored negated. For example, a sum of 12.5 in
                ' the 控除 class is written as -12.5, so later sums per key subtract it.
                If Null_Check(R2.Fields(0)) = "" Then
                    SQL += ("0")
                ElseIf R1.Fields(4).Value = k Then
                    SQL = SQL & (R2.Fields(0).Value * -1)
                Else
                    SQL = SQL & (R2.Fields(0).Value)
                End If
                SQL = SQL & (",'" & SqlText(R1.Fields("影響種別").Value))
                SQL = SQL & ("'," & R1.Fields("部組NO").Value)
                SQL += ")"
                EcoMDB.Conect.Execute(SQL)
                R2.Close()
            End If
            R1.MoveNext()
        Loop
        R1.Close()

        ' Use-stage data with its own deduction sign rule. It is flagged with 使用データフラグ.
        SQL = "SELECT A.製品分類NO,B.区分,B.名称項目キー,A.使用シート名称NO,B.データ区分NO,A.影響種別,部組NO"
        SQL = SQL + " FROM TT_使用シート A,TT_使用シート_使用データ B"
        SQL = SQL + " WHERE "
        SQL = SQL + " A.計上ステージNO = " & Keijou_Stage_No_use & " AND "
        SQL = SQL + " A.使用シート名称NO = B.使用シート名称NO AND "
        SQL = SQL + Product_Data.Bukumi_Sheet_Get("A.部組NO")
        SQL = SQL + " GROUP BY "
        SQL = SQL + " A.製品分類NO, "
        SQL = SQL + " B.区分, "
        SQL = SQL + " B.名称項目キー, "
        SQL = SQL + " A.使用シート名称NO, "
        SQL = SQL + " B.データ区分NO,"
        SQL = SQL + " A.影響種別,"
        SQL = SQL + " A.部組NO"
        SQL = SQL + " HAVING A.製品分類NO = " & Product_Data.Prod_No
        SQL = SQL + " ORDER BY B.区分,B.名称項目キー"
        R1 = New Recordset
        R1.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)

        Do While R1.EOF <> True

            FS = C07_KMST.区分Change(CInt(Null_Check(R1.Fields(1))), R1.Fields(2).Value)
            If FS <> "-2" Then
                SQL = "INSERT INTO TW522_LCI_原単位項目2 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ,部組NO)"
                SQL += " VALUES("
                SQL += Product_Data.Prod_No & ", "
                SQL += FS & ", "
                SQL = SQL & ("'" & SqlText(R1.Fields(2).Value) & "', ")
                SQL += "0,"
                SQL += "0,"
                SQL += "0,"
                SQL += "1,"
                SQL += "0,"
                SQL += "0,"
                SQL = SQL & (R1.Fields("部組NO").Value & ")")
                EcoMDB.Conect.Execute(SQL)
                SQL = "SELECT Sum(量) From TT_使用シート_使用データ"
                SQL += " WHERE "
                SQL += " 製品分類NO = " & Product_Data.Prod_No & " AND "
                SQL = SQL & (" 区分 = " & R1.Fields(1).Value & " AND ")
                SQL = SQL & (" 名称項目キー = '" & SqlText(R1.Fields(2).Value) & "' AND ")
                SQL = SQL & (" 使用シート名称NO = " & R1.Fields(3).Value)
                SQL = SQL & (" AND データ区分NO = " & R1.Fields(4).Value & " ")
                R2 = New Recordset
                R2.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)

                SQL = "INSERT INTO TW532_LCI_値2 (製品分類NO,区分,キー,値,影響種別,部組NO)"
                SQL += " VALUES("
                SQL += Product_Data.Prod_No & ", "
                SQL += FS & ", "
                SQL = SQL & ("'" & SqlText(R1.Fields(2).Value) & "', ")
                ' Same three cases as logistics: NULL gives 0, the 控除 class is negated, and
                ' anything else is copied as summed.
                If Null_Check(R2.Fields(0)) = "" Then
                    SQL += ("0")
                ElseIf R1.Fields(4).Value = k Then
                    SQL = SQL & (R2.Fields(0).Value * -1)
                Else
                    SQL = SQL & (R2.Fields(0).Value)
                End If
                SQL = SQL & (",'" & SqlText(R1.Fields("影響種別").Value))
                SQL = SQL & ("'," & R1.Fields("部組NO").Value)
                SQL += ")"
                EcoMDB.Conect.Execute(SQL)
                R2.Close()
            End If
            R1.MoveNext()
        Loop
        R1.Close()

        ' Disposal data, handled like use data but flagged with 廃棄データフラグ.
        SQL = "SELECT A.製品分類NO,B.区分,B.名称項目キー,A.廃棄シート名称NO,B.データ区分NO,A.影響種別,部組NO"
        SQL = SQL + " FROM TT_廃棄シート A,TT_廃棄シート_廃棄データ B"
        SQL = SQL + " WHERE "
        SQL = SQL + " A.計上ステージNO = " & Keijou_Stage_No_use & " AND "
        SQL = SQL + " A.廃棄シート名称NO = B.廃棄シート名称NO AND "
        SQL = SQL + Product_Data.Bukumi_Sheet_Get("A.部組NO")
        SQL = SQL + " GROUP BY "
        SQL = SQL + " A.製品分類NO, "
        SQL = SQL + " B.区分, "
        SQL = SQL + " B.名称項目キー, "
        SQL = SQL + " A.廃棄シート名称NO, "
        SQL = SQL + " B.データ区分NO,"
        SQL = SQL + " A.影響種別,"
        SQL = SQL + " A.部組NO"
        SQL = SQL + " HAVING A.製品分類NO = " & Product_Data.Prod_No
        SQL = SQL + " ORDER BY B.区分,B.名称項目キー"
        R1 = New Recordset
        R1.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)

        Do While R1.EOF <> True
            FS = C07_KMST.区分Change(CInt(Null_Check(R1.Fields(1))), R1.Fields(2).Value)
            If FS <> "-2" Then
                SQL = "INSERT INTO TW522_LCI_原単位項目2(製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ,部組NO)"
                SQL += " VALUES("
                SQL += Product_Data.Prod_No & ", "
                SQL += FS & ", "
                SQL = SQL & ("'" & SqlText(R1.Fields(2).Value) & "', ")
                SQL += "0,"
                SQL += "0,"
                SQL += "0,"
                SQL += "0,"
                SQL += "1,"
                SQL += "0,"
                SQL = SQL & (R1.Fields("部組NO").Value & ")")
                EcoMDB.Conect.Execute(SQL)
                SQL = "SELECT Sum(量) From TT_廃棄シート_廃棄データ"
                SQL += " WHERE "
                SQL += " 製品分類NO = " & Product_Data.Prod_No & " AND "
                SQL = SQL & (" 区分 = " & R1.Fields(1).Value & " AND ")
                SQL = SQL & (" 名称項目キー = '" & SqlText(R1.Fields(2).Value) & "' AND ")
                SQL = SQL & (" 廃棄シート名称NO = " & R1.Fields(3).Value)
                SQL = SQL & (" AND データ区分NO = " & R1.Fields(4).Value & " ")
                R2 = New Recordset
                R2.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)

                SQL = "INSERT INTO TW532_LCI_値2(製品分類NO,区分,キー,値,影響種別,部組NO)"
                SQL += " VALUES("
                SQL += Product_Data.Prod_No & ", "
                SQL += FS & ", "
                SQL = SQL & ("'" & SqlText(R1.Fields(2).Value) & "', ")
                If Null_Check(R2.Fields(0)) = "" Then
                    SQL += ("0")
                ElseIf R1.Fields(4).Value = k Then
                    SQL = SQL & (R2.Fields(0).Value * -1)
                Else
                    SQL = SQL & (R2.Fields(0).Value)
                End If
                SQL = SQL & (",'" & SqlText(R1.Fields("影響種別").Value))
                SQL = SQL & ("'," & R1.Fields("部組NO").Value)
                SQL += ")"
                EcoMDB.Conect.Execute(SQL)
                R2.Close()
            End If
            R1.MoveNext()
        Loop
        R1.Close()

        ' Recycle data, handled like use data but flagged with リサイクルデータフラグ.
        SQL = "SELECT A.製品分類NO,B.区分,B.名称項目キー,A.リサイクルシート名称NO,B.データ区分NO,A.影響種別,A.部組NO"
        SQL = SQL + " FROM TT_リサイクルシート A,TT_リサイクルシート_リサイクルデータ B"
        SQL = SQL + " WHERE "
        SQL = SQL + " A.計上ステージNO = " & Keijou_Stage_No_use & " And "
        SQL = SQL + " A.リサイクルシート名称NO = B.リサイクルシート名称NO AND "
        SQL = SQL + Product_Data.Bukumi_Sheet_Get("A.部組NO")
        SQL = SQL + " GROUP BY "
        SQL = SQL + " A.製品分類NO, "
        SQL = SQL + " B.区分, "
        SQL = SQL + " B.名称項目キー, "
        SQL = SQL + " A.リサイクルシート名称NO, "
        SQL = SQL + " B.データ区分NO,"
        SQL = SQL + " A.影響種別,"
        SQL = SQL + " A.部組NO"
        SQL = SQL + " HAVING A.製品分類NO = " & Product_Data.Prod_No
        SQL = SQL + " ORDER BY B.区分,B.名称項目キー"
        R1 = New Recordset
        R1.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)

        Do While R1.EOF <> True
            FS = C07_KMST.区分Change(CInt(Null_Check(R1.Fields(1))), R1.Fields(2).Value)
            If FS <> "-2" Then
                SQL = "INSERT INTO TW522_LCI_原単位項目2 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ,部組NO)"
                SQL += " VALUES("
                SQL += Product_Data.Prod_No & ", "
                SQL += FS & ", "
                SQL = SQL & ("'" & SqlText(R1.Fields(2).Value) & "', ")
                SQL += "0,"
                SQL += "0,"
                SQL += "0,"
                SQL += "0,"
                SQL += "0,"
                SQL += "1,"
                SQL = SQL & (R1.Fields("部組NO").Value & ")")
                EcoMDB.Conect.Execute(SQL)
                SQL = " SELECT Sum(量) From TT_リサイクルシート_リサイクルデータ"
                SQL += " WHERE "
                SQL += " 製品分類NO = " & Product_Data.Prod_No & " AND "
                SQL = SQL & (" 区分 = " & R1.Fields(1).Value & " AND ")
                SQL = SQL & (" 名称項目キー = '" & SqlText(R1.Fields(2).Value) & "' AND ")
                SQL = SQL & (" リサイクルシート名称NO = " & R1.Fields(3).Value)
                SQL = SQL & (" AND データ区分NO = " & R1.Fields(4).Value & " ")
                R2 = New Recordset
                R2.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)

                SQL = "INSERT INTO TW532_LCI_値2(製品分類NO,区分,キー,値,影響種別,部組NO)"
                SQL += " VALUES("
                SQL += Product_Data.Prod_No & ", "
                SQL += FS & ", "
                SQL = SQL & ("'" & SqlText(R1.Fields(2).Value) & "', ")
                If Null_Check(R2.Fields(0)) = "" Then
                    SQL += ("0")
                ElseIf R1.Fields(4).Value = k Then
                    SQL = SQL & (R2.Fields(0).Value * -1)
                Else
                    SQL = SQL & (R2.Fields(0).Value)
                End If
                SQL = SQL & (",'" & SqlText(R1.Fields("影響種別").Value))
                SQL = SQL & ("'," & R1.Fields("部組NO").Value)
                SQL += ")"
                EcoMDB.Conect.Execute(SQL)
                R2.Close()
            End If
            R1.MoveNext()
        Loop
        R1.Close()

        ' Second pass: one row per distinct product, 区分, key and 部組NO from the work table. Sorting
        ' by 部組NO and then 区分 places every 区分 0 row of a group before its other rows, which the
        ' pVal and pn0 logic relies on.
        SQL = "SELECT 製品分類NO,区分,原単位キー,部組NO From TW522_LCI_原単位項目2 GROUP BY 製品分類NO,区分,原単位キー,部組NO ORDER BY 部組NO,区分,原単位キー"
        R1 = New Recordset
        R1.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)

        ' Eleven master field names. C07_KMST.原単位GetItems returns values whose positions 0 to 10
        ' are copied into dataArry(4) to dataArry(14).
        ReDim uniqueArry(10)
        i = 0
        uniqueArry(i) = "小分類1"
        i += 1
        uniqueArry(i) = "小分類2"
        i += 1
        uniqueArry(i) = "原単位名称日本語"
        i += 1
        uniqueArry(i) = "原単位名称英語"
        i += 1
        uniqueArry(i) = "単位"
        i += 1
        uniqueArry(i) = "出典"
        i += 1
        uniqueArry(i) = "データ基準年"
        i += 1
        uniqueArry(i) = "データ種類"
        i += 1
        uniqueArry(i) = "データ品質"
        i += 1
        uniqueArry(i) = "データ有効範囲"
        i += 1
        uniqueArry(i) = "備考"
        i += 1

        ' Two names requested for 区分 1 rows. Positions 0 and 1 of the result land in dataArry(6)
        ' and dataArry(7).
        ReDim allisionArry(1)
        i = 0
        allisionArry(i) = "特性化係数名称日本語"
        i += 1
        allisionArry(i) = "特性化係数名称英語"
        i += 1

        ' Three names requested for 区分 2 rows. Only positions 0 and 1 of the result are copied.
        ReDim inv_dataArry(2)
        i = 0
        inv_dataArry(i) = "インベントリ名称日本語"
        i += 1
        inv_dataArry(i) = "インベントリ名称英語"
        i += 1
        inv_dataArry(i) = "リサイクルリユースフラグ"
        i += 1

        ' pVal restarts at 1, and pn0 at 0, so the first row of the first group is treated as a
        ' group start.
        pVal = 1
        pn0 = 0
        pN_old = 0
        pn2 = 0
        Do While R1.EOF <> True
            ' On the very first row only, the current 部組NO is taken as the group in progress.
            If pn2 = 0 Then
                pN_old = R1.Fields("部組NO").Value
                pn2 = 1
            End If
            ' A new 部組NO restarts the horizontal numbering and marks a group start. Flags are then
            ' reset and a T522 row is written again.
            If pN_old <> R1.Fields("部組NO").Value Then
                pVal = 1
                pn0 = 0
                pN_old = R1.Fields("部組NO").Value
            End If
            Buf1 = R1.Fields(2).Value

            'データフラグ
            If R1.Fields(1).Value = 0 Then

                ' 区分 0: descriptive columns come from the master through C07_KMST.原単位GetItems,
                ' keyed by the 原単位キー in Buf1.
                Buf3 = C07_KMST.原単位GetItems(Buf1, uniqueArry)
                dataArry(1) = Product_Data.Prod_No
                dataArry(2) = Buf1
                dataArry(3) = pVal
                dataArry(4) = Buf3(0)
                dataArry(5) = Buf3(1)
                dataArry(6) = Buf3(2)
                dataArry(7) = Buf3(3)
                dataArry(8) = Buf3(4)
                dataArry(9) = Buf3(5)
                dataArry(10) = Buf3(6)
                dataArry(11) = Buf3(7)
                dataArry(12) = Buf3(8)
                dataArry(13) = Buf3(9)
                dataArry(14) = Buf3(10)

            ElseIf R1.Fields(1).Value = 1 Then

                ' 区分 1: names come from C07_KMST.特性化GetItems. The source text is looked up with
                ' the first 14 characters of the key, and the first row is read without an EOF
                ' check.
                Buf3 = C07_KMST.特性化GetItems(Buf1, allisionArry)
                dataArry(6) = Buf3(0)
                dataArry(7) = Buf3(1)
                SQL = "SELECT 出典日本語 From TM_特性化係数名称 WHERE 特性化係数キー = '" & SqlText(Left(Buf1, 14)) & "'"
                R2 = New Recordset
                R2.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)
                dataArry(9) = Null_Check(R2.Fields(0))
                R2.Close()
                dataArry(1) = Product_Data.Prod_No
                dataArry(2) = Buf1
                dataArry(3) = pVal
                dataArry(4) = ""
                dataArry(5) = ""
                ' The unit is fixed to "kg" for 区分 1. The other descriptive slots are blanked so
                ' that values from a previous row do not carry over.
                dataArry(8) = "kg"
                dataArry(10) = ""
                dataArry(11) = ""
                dataArry(12) = ""
                dataArry(13) = ""
                dataArry(14) = ""

            ElseIf R1.Fields(1).Value = 2 Then

                ' 区分 2: names come from C07_KMST.インベGetItems, with the unit fixed to "kg" and all
                ' other descriptive slots blanked. Rows with any other 区分 leave dataArry as the
                ' previous row left it.
                Buf3 = C07_KMST.インベGetItems(Buf1, inv_dataArry)
                dataArry(6) = Buf3(0)
                dataArry(7) = Buf3(1)
                dataArry(1) = Product_Data.Prod_No
                dataArry(2) = Buf1
                dataArry(3) = pVal
                dataArry(4) = ""
                dataArry(5) = ""
                dataArry(8) = "kg"
                dataArry(9) = ""
                dataArry(10) = ""
                dataArry(11) = ""
                dataArry(12) = ""
                dataArry(13) = ""
                dataArry(14) = ""

            End If

            ' Flags are cleared only when the previous row in the group had 区分 0 or the group just
            ' started. Across a run of consecutive non-zero 区分 rows, the flags keep accumulating.
            If pn0 = 0 Then
                dataArry(15) = 0
                dataArry(16) = 0
                dataArry(17) = 0
                dataArry(18) = 0
                dataArry(19) = 0
                dataArry(20) = 0
            End If
            ' Each of the six counts checks whether any TW522 row with this 区分, key and 部組NO
            ' carries one particular source flag. An item that came from several sources thus ends
            ' up with several flags set to 1.
            SQL = "SELECT Count(*) From  TW522_LCI_原単位項目2 WHERE  区分 = " & R1.Fields(1).Value & " AND  原単位キー = '" & SqlText(Buf1) & "' AND  製品データフラグ = 1 AND 部組NO=" & Null_Check(R1.Fields("部組NO"))
            R2 = New Recordset
            R2.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)
            If R2.Fields(0).Value <> 0 Then
                dataArry(15) = 1
            End If
            R2.Close()

            SQL = " SELECT Count(*) From TW522_LCI_原単位項目2 WHERE 区分 = " & R1.Fields(1).Value & " AND 原単位キー = '" & SqlText(Buf1) & "' AND サイトデータフラグ = 1 AND 部組NO=" & Null_Check(R1.Fields("部組NO"))
            R2 = New Recordset
            R2.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)
            If R2.Fields(0).Value <> 0 Then
                dataArry(16) = 1
            End If
            R2.Close()

            SQL = "SELECT  Count(*) From  TW522_LCI_原単位項目2 WHERE 区分 = " & R1.Fields(1).Value & " AND 原単位キー = '" & SqlText(Buf1) & "' AND 物流データフラグ = 1 AND 部組NO=" & Null_Check(R1.Fields("部組NO"))
            R2 = New Recordset
            R2.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)
            If R2.Fields(0).Value <> 0 Then
                dataArry(17) = 1
            End If
            R2.Close()

            SQL = "SELECT Count(*) From TW522_LCI_原単位項目2 WHERE 区分 = " & R1.Fields(1).Value & " AND 原単位キー = '" & SqlText(Buf1) & "' AND 使用データフラグ = 1 AND 部組NO=" & Null_Check(R1.Fields("部組NO"))
            R2 = New Recordset
            R2.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)
            If R2.Fields(0).Value <> 0 Then
                dataArry(18) = 1
            End If
            R2.Close()

            SQL = "SELECT Count(*) From TW522_LCI_原単位項目2 WHERE 区分 = " & R1.Fields(1).Value & " AND 原単位キー = '" & SqlText(Buf1) & "' AND 廃棄データフラグ = 1 AND 部組NO=" & Null_Check(R1.Fields("部組NO"))
            R2 = New Recordset
            R2.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)
            If R2.Fields(0).Value <> 0 Then
                dataArry(19) = 1
            End If
            R2.Close()

            SQL = " SELECT Count(*) From  TW522_LCI_原単位項目2 WHERE 区分 = " & R1.Fields(1).Value & " AND 原単位キー = '" & SqlText(Buf1) & "' AND リサイクルデータフラグ = 1 AND 部組NO=" & Null_Check(R1.Fields("部組NO"))
            R2 = New Recordset
            R2.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)
            If R2.Fields(0).Value <> 0 Then
                dataArry(20) = 1
            End If
            R2.Close()


            ' The first non-zero 区分 row after the 区分 0 rows, or at a group start, replaces the
            ' descriptive fields with a placeholder row. That row has a blank key, 実測値 and "kg",
            ' and takes the current pVal.
            If pn0 = 0 And R1.Fields(1).Value <> 0 Then

                dataArry(1) = Product_Data.Prod_No
                dataArry(2) = ""
                dataArry(3) = pVal
                dataArry(4) = ""
                dataArry(5) = ""
                dataArry(6) = "実測値"
                dataArry(7) = ""
                dataArry(8) = "kg"
                dataArry(9) = ""
                dataArry(10) = ""
                dataArry(11) = ""
                dataArry(12) = ""
                dataArry(13) = ""
                dataArry(14) = ""
            End If

            ' A T522 row is inserted only when pn0 is 0. Every 区分 0 row gets its own row, while a
            ' run of non-zero 区分 rows produces a single placeholder row using the flags known at
            ' its first row.
            If pn0 = 0 Then
                dataArry(21) = Null_Check(R1.Fields("部組NO"))
                計算Table_LCI.T5XX_Table_Insert(1, "T522_LCI_原単位項目2", dataArry)
            End If
            ' For 区分 0 keys, the unit item is spread across the ordered inventory list to produce
            ' T532 and T542 cells.
            If R1.Fields(1).Value = 0 Then
                ' The temporary table holds the values of one key only, so it is emptied before
                ' each 区分 0 row.
                Table計算.Table_Data_Delete("TW522_532_LCI_縦軸シーケンスNO2")
                ' Copies this key's TM_原単位 values, each tagged with an inventory key built from
                ' 縦軸キー and a four-digit sequence. For example, 縦軸キー X with 縦軸シーケンスNO 7 gives
                ' "X-0007".
                SQL = "INSERT INTO TW522_532_LCI_縦軸シーケンスNO2 ( 値, インベントリキー, 原単位キー )"
                SQL = SQL & " SELECT 値, [TM_原単位].[縦軸キー] & '-' & Format([TM_原単位].[縦軸シーケンスNO],'0000') AS 式1, 原単位キー"
                SQL = SQL & " From TM_原単位"
                SQL = SQL & " WHERE 原単位キー = '" & SqlText(Buf1) & "'"
                EcoMDB.Conect.Execute(SQL)

                ' The left join from TM_インベントリ returns every qualifying inventory row in fixed
                ' code order, with a NULL value where this key has none. Qualifying rows have a
                ' recycle/reuse flag other than 1 and are either 区分 0 or used with 区分 > 0 by one
                ' of the product's seven source tables.
                SQL = "SELECT TW522_532_LCI_縦軸シーケンスNO2.値"
                SQL += " FROM TM_インベントリ LEFT JOIN TW522_532_LCI_縦軸シーケンスNO2 ON TM_インベントリ.インベントリキー = TW522_532_LCI_縦軸シーケンスNO2.インベントリキー"
                SQL += " WHERE TM_インベントリ.リサイクルリユースフラグ <> 1"
                SQL += "AND (TM_インベントリ.区分=0 OR (TM_インベントリ.区分>0 " & vbCrLf
                SQL += "AND (EXISTS(SELECT * FROM TT_製品用シート_製品DS項目 WHERE 製品分類NO = " & Product_Data.Prod_No & " AND 区分>0 AND 製品DS項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                SQL += "OR EXISTS(SELECT * FROM TT_サイト用シート_サイト消耗品 WHERE 製品分類NO = " & Product_Data.Prod_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                SQL += "OR EXISTS(SELECT * FROM TT_サイト用シート_サイト排出物 WHERE 製品分類NO = " & Product_Data.Prod_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                SQL += "OR EXISTS(SELECT * FROM TT_物流シート_物流データ WHERE 製品分類NO = " & Product_Data.Prod_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                SQL += "OR EXISTS(SELECT * FROM TT_使用シート_使用データ WHERE 製品分類NO = " & Product_Data.Prod_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                SQL += "OR EXISTS(SELECT * FROM TT_廃棄シート_廃棄データ WHERE 製品分類NO = " & Product_Data.Prod_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                SQL += "OR EXISTS(SELECT * FROM TT_リサイクルシート_リサイクルデータ WHERE 製品分類NO = " & Product_Data.Prod_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                SQL += ")))" & vbCrLf
                SQL += " ORDER BY TM_インベントリ.コード1, TM_インベントリ.コード2, TM_インベントリ.コード3, TM_インベントリ.シーケンスNO"
                R2 = New Recordset
                R2.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)

                ' pSi counts every row of that list, including NULL and zero ones, so it is the
                ' row's position in the ordered inventory list starting at 1.
                pSi = 1
                v6(1) = Product_Data.Prod_No
                v6(2) = R1.Fields(1).Value
                v7(1) = Product_Data.Prod_No
                v8(1) = Product_Data.Prod_No
                v8(2) = R1.Fields(1).Value
                v6(7) = Null_Check(R1.Fields("部組NO"))
                v7(5) = Null_Check(R1.Fields("部組NO"))
                v8(6) = Null_Check(R1.Fields("部組NO"))
                ' Su5 is the total of this key's '直接' values in TW532 for the same 区分 and 部組NO,
                ' and Sd5 below is the '間接' total. A NULL sum becomes 0.
                SQL = "SELECT Sum(値) From  TW532_LCI_値2 WHERE 区分 = " & R1.Fields(1).Value & " AND キー = '" & SqlText(Buf1) & "' AND 影響種別='直接' AND 部組NO=" & Null_Check(R1.Fields("部組NO"))
                R3 = New Recordset
                R3.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)
                If Not IsDBNull(R3.Fields(0).Value) Then
                    Su5 = Null_Check(R3.Fields(0))
                Else
                    Su5 = 0
                End If
                R3.Close()

                SQL = "SELECT Sum(値) From  TW532_LCI_値2 WHERE 区分 = " & R1.Fields(1).Value & " AND キー = '" & SqlText(Buf1) & "' AND 影響種別='間接' AND 部組NO=" & Null_Check(R1.Fields("部組NO"))
                R4 = New Recordset
                R4.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)
                If Not IsDBNull(R4.Fields(0).Value) Then
                    Sd5 = Null_Check(R4.Fields(0))
                Else
                    Sd5 = 0
                End If
                R4.Close()

                Do While R2.EOF <> True
                    ' Inventory rows without a value, or with a value of 0, add no cells but still
                    ' advance pSi.
                    If Null_Check(R2.Fields(0)) <> "" Then
                        If R2.Fields(0).Value <> 0 Then
                            v7(2) = pSi
                            v7(3) = pVal
                            v7(4) = R2.Fields(0).Value

                            v6(3) = pSi
                            v6(4) = pVal
                            ' The T532 cell is the direct total times the unit value, formatted
                            ' with Str and trimmed. For example, Su5 2 and value 0.5 give "1". A
                            ' zero product is not written.
                            v6(5) = Trim(Str(Su5 * R2.Fields(0).Value))
                            v6(6) = "直接"
                            If CDbl(v6(5)) <> 0 Then
                                計算Table_LCI.T5XX_Table_Insert(2, "T532_LCI_値2", v6)
                            End If
                            ' The same calculation with the indirect total, stored as a '間接' cell.
                            v6(5) = Trim(Str(Sd5 * R2.Fields(0).Value))
                            v6(6) = "間接"
                            If CDbl(v6(5)) <> 0 Then
                                計算Table_LCI.T5XX_Table_Insert(2, "T532_LCI_値2", v6)
                            End If
                            ' The raw unit value goes to T542 once per inventory row, and only
                            ' when at least one of the two totals is non-zero.
                            If (Su5 <> 0) Or (Sd5 <> 0) Then
                                計算Table_LCI.T5XX_Table_Insert(3, "T542_LCI_原単位値2", v7)
                            End If
                        End If
                    End If

                    pSi = pSi + 1
                    R2.MoveNext()
                Loop
                R2.Close()

                ' T552 always gets two rows per 区分 0 key, direct and indirect, even when a total
                ' is 0.
                v8(1) = Product_Data.Prod_No
                v8(2) = R1.Fields(1).Value
                v8(3) = pVal
                v8(4) = Su5
                v8(5) = "直接"
                計算Table_LCI.T5XX_Table_Insert(4, "T552_入力値2", v8)
                v8(4) = Sd5
                v8(5) = "間接"
                計算Table_LCI.T5XX_Table_Insert(4, "T552_入力値2", v8)

            Else
                If R1.Fields(1).Value = 1 Then

                    ' For 区分 1, pSi becomes the 1-based position of the key in TM_特性化係数, ordered
                    ' by code and sequence and matched as key plus "-" plus four-digit sequence.
                    ' Without a match, pSi ends at the row count plus 1.
                    SQL = "SELECT 特性化係数キー,シーケンスNO From TM_特性化係数 ORDER BY コード1,コード2,コード3,シーケンスNO"
                    R3 = New Recordset
                    R3.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)

                    pSi = 1
                    Do While R3.EOF <> True
                        If Buf1 = R3.Fields(0).Value & "-" & Format(R3.Fields(1).Value, "0000") Then
                            Exit Do
                        End If
                        pSi = pSi + 1
                        R3.MoveNext()
                    Loop
                    R3.Close()
                Else
                    ' Any other non-zero 区分 takes its vertical position from
                    ' 計算Table_LCI.InventorySeqGet.
                    pSi = 計算Table_LCI.InventorySeqGet(Buf1, Product_Data.Prod_No)
                End If

                ' The sum and count of '直接' values for this key are read together. A T532 cell is
                ' written only if at least one such row exists, even when the sum is 0.
                SQL = "SELECT  Sum(値),COUNT(*) From TW532_LCI_値2 WHERE  区分 = " & R1.Fields(1).Value & " AND キー = '" & SqlText(Buf1) & "' AND 影響種別='直接' AND 部組NO=" & Null_Check(R1.Fields("部組NO"))
                R3 = New Recordset
                R3.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)
                If R3.Fields(1).Value > 0 Then
                    If IsDBNull(R3.Fields(0).Value) <= 0 Then
                        Sd52 = Null_Check(R3.Fields(0))
                    Else
                        Sd52 = 0
                    End If

                    v6(1) = Product_Data.Prod_No
                    v6(2) = R1.Fields(1).Value
                    v6(3) = pSi
                    v6(4) = pVal
                    v6(5) = Sd52
                    v6(6) = "直接"
                    計算Table_LCI.T5XX_Table_Insert(2, "T532_LCI_値2", v6)
                End If
                R3.Close()
                ' The same for '間接' values. This branch reuses Sd5, which carries no meaning from
                ' the 区分 0 branch here.
                SQL = "SELECT  Sum(値),COUNT(*) From TW532_LCI_値2 WHERE  区分 = " & R1.Fields(1).Value & " AND キー = '" & SqlText(Buf1) & "' AND 影響種別='間接' AND 部組NO=" & Null_Check(R1.Fields("部組NO"))
                R3 = New Recordset
                R3.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)
                If R3.Fields(1).Value > 0 Then
                    If Not IsDBNull(R3.Fields(0).Value) Then
                        Sd5 = Null_Check(R3.Fields(0))
                    Else
                        Sd5 = 0
                    End If

                    v6(1) = Product_Data.Prod_No
                    v6(2) = R1.Fields(1).Value
                    v6(3) = pSi
                    v6(4) = pVal
                    v6(5) = Sd5
                    v6(6) = "間接"
                    計算Table_LCI.T5XX_Table_Insert(2, "T532_LCI_値2", v6)
                End If
                R3.Close()
            End If
            ' Only 区分 0 rows advance pVal, so all non-zero rows in a group share the next number.
            ' For example, three 区分 0 keys get 1, 2 and 3, and every later 区分 1 or 2 row in that
            ' 部組NO uses 4.
            If R1.Fields(1).Value = 0 Then
                pVal = pVal + 1
            End If
            ' Remembers this row's 区分 for the flag-reset and T522-insert decisions of the next
            ' row.
            pn0 = R1.Fields(1).Value

            R1.MoveNext()
        Loop

        R1.Close()
        ' The 21 header names follow dataArry(1) to dataArry(21) in order. The call passes the
        ' table, this header list, a tab delimiter, a short table code and a column list.
        FH = "製品分類NO,原単位キー,シーケンスNO,小分類1,小分類2,原単位名称日本語,原単位名称英語,単位,出典,データ基準年,データ種類,データ品質,データ有効範囲,備考,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ,部組NO"
        Table計算.File_Output("T522_LCI_原単位項目2", FH, vbTab, "T522", "シーケンスNO")

        ' Seven headers matching v6(1) to v6(7).
        FH = "製品分類NO,区分,縦シーケンスNO,横シーケンスNO,値,影響種別,部組NO"
        Table計算.File_Output("T532_LCI_値2", FH, vbTab, "T532", "横シーケンスNO,縦シーケンスNO")

        ' Five headers matching v7(1) to v7(5).
        FH = "製品分類NO,縦シーケンスNO,横シーケンスNO,原単位値,部組NO"
        Table計算.File_Output("T542_LCI_原単位値2", FH, vbTab, "T542", "横シーケンスNO,縦シーケンスNO")

        ' Six headers matching v8(1) to v8(6).
        FH = "製品分類NO,区分,横シーケンスNO,値,影響種別,部組NO"
        Table計算.File_Output("T552_入力値2", FH, vbTab, "T552", "横シーケンスNO")

    End Sub

    ''' <summary>
    ''' Doubles every single quote so a value can be placed inside a quoted SQL literal, turning a'b
    ''' into a''b. Convert.ToString turns Nothing and DBNull into an empty string.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return Replace(Convert.ToString(value), "'", "''")
    End Function

End Class
