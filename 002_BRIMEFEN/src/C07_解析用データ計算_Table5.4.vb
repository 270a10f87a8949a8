' For the current product, this gathers every unit-value key used by its product, site, logistics,
' use, disposal and recycling sheets at the stage that Keijou_Stage_Get returns for 物流, then
' builds four LCI result tables and hands each to File_Output with a tab separator. It works in
' two passes. First, each sheet source is queried, and every matching key goes into
' TW523_LCI_原単位項目3 with exactly one source flag set to 1, while its summed quantity goes into
' TW533_LCI_値3. Second, the distinct keys in TW523 are walked in 部組NO, 区分 and key order to fill
' T523, T533, T543 and T553 through T5XX_Table_Insert. Both work tables must be complete before
' the second pass starts, because its counts and sums read them back. Sql_Quote escapes every text
' value placed inside quotes in the SQL.
Partial Friend Class C07_解析用データ計算_Table5


    Public Sub T5X3_Table_Create()

        Dim SQL As String
        ' Used 1-based, with slot 0 never read. Slot 1 is the product, 2 the key, 3 the running
        ' stage position, 4 to 14 the descriptive texts, 15 to 20 the six source flags as "0"/"1",
        ' and 21 the 部組NO of one T523 row.
        Dim Details_Data(21) As String
        ' Used 1-based. Slot 1 is the product, 2 the 区分, 3 Inventory_Name_SeqNo, 4 the stage
        ' position, 5 the value text, 6 直接 or 間接, and 7 the 部組NO of one T533 row.
        Dim Details_Data_Direct(7) As String
        ' Used 1-based. Slot 1 is the product, 2 Inventory_Name_SeqNo, 3 the stage position, 4 the
        ' raw unit value from TW523_533_LCI_縦軸シーケンスNO3, and 5 the 部組NO of one T543 row.
        Dim Result_Data(5) As String
        ' Used 1-based. Slot 1 is the product, 2 the 区分, 3 the stage position, 4 the summed input
        ' total, 5 直接 or 間接, and 6 the 部組NO of one T553 row.
        Dim Result_Type_Direct(6) As String

        Dim Table_Name As String
        Dim Field_Name As String
        Dim From_Name As String
        ' Keijou_Stage has two roles. Up to the end of the sheet queries it holds the stage number
        ' used to filter 計上ステージNO. From the main loop onward it is reset to 1 and becomes a
        ' running position that advances once per 区分 0 key.
        Dim Keijou_Stage As Short

        Dim C07_Table計算 As C07_Table計算

        Dim Index As Integer
        ' Holds the 区分 of the previous row in the main loop. It is reset to 0 at the start of each
        ' 部組NO group, and a T523 row is written only while it is 0.
        Dim Creair_Flag As Short
        Dim Item_Data() As String

        Dim Inventory_Code As String

        Dim Inventory_Check_Rec1 As ADODB.Recordset
        Dim Inventory_Check_Rec2 As ADODB.Recordset
        Dim Inventory_Check_Rec3 As ADODB.Recordset

        ' Filled from index 1 upward, with index 0 left empty. A UBound of 0 therefore means that
        ' TM_原単位選択 has no keys of that kind.
        Dim Inventory_Key1() As String
        Dim Inventory_Key2() As String
        Dim Kataban_Item_Name_Inv() As String
        Dim Kataban_Item_Name_TENKA() As String
        Dim Kataban_Item_Name_Input() As String

        ' Holds the データ区分NO whose データ区分 is 控除. Logistics, use, disposal and recycling sums with
        ' this data category are written negated.
        Dim Code_1 As Short
        ' Iti is the 部組NO of the group being processed. Yama is 0 only until the first row has set
        ' Iti.
        Dim Iti As Integer
        Dim Yama As Integer
        ' This is the position of a value row within the list the loop walks: the filtered
        ' inventory list for 区分 0, TM_特性化係数 order for 区分 1, and InventorySeqGet for other 区分
        ' values.
        Dim Inventory_Name_SeqNo As Short

        Dim Direct_Input_Value As Double
        Dim Indirect_Input_Value As Double
        Dim Direct_Input_Value_String As String
        Dim Indirect_Input_Value_String As String
        Dim Inventory_Result As Double

        ' This stage number filters every sheet query below through 計上ステージNO. It stays unchanged
        ' until the main loop reuses the variable.
        Keijou_Stage = Table計算.Keijou_Stage_Get("物流")

        C07_Table計算 = Table計算

        ' The two work tables and four result tables are all cleared before anything is written.
        ' The grouping query at 705, and the Count(*) and Sum reads in the main loop, have no
        ' product filter, so any leftover rows would be counted along with this run's rows.
        Call C07_Table計算.Table_Data_Delete("TW523_LCI_原単位項目3")
        Call C07_Table計算.Table_Data_Delete("TW533_LCI_値3")
        Call C07_Table計算.Table_Data_Delete("T523_LCI_原単位項目3")
        Call C07_Table計算.Table_Data_Delete("T533_LCI_値3")
        Call C07_Table計算.Table_Data_Delete("T543_LCI_原単位値3")
        Call C07_Table計算.Table_Data_Delete("T553_入力値3")

        ' Loads the keys classed as 加工 into Inventory_Key1. They become the OR list that limits
        ' the processing query to 代表加工形態キー values in this class.
        SQL = "SELECT 原単位キー From TM_原単位選択 WHERE 小分類1 = '加工'"
        Inventory_Check_Rec1 = New ADODB.Recordset
        Call Inventory_Check_Rec1.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        ' On an empty result the array is sized to (0). The UBound check at 96 then skips the
        ' processing block entirely.
        If Inventory_Check_Rec1.RecordCount = 0 Then
            ReDim Inventory_Key1(0)
        Else
            ' The cursor is moved to the end and back before RecordCount sizes the array, so that
            ' the count covers every row. For example, 3 keys give ReDim (3), and the loop fills
            ' indices 1 to 3.
            Call Inventory_Check_Rec1.MoveLast()
            Call Inventory_Check_Rec1.MoveFirst()
            Index = 1
            ReDim Inventory_Key1(Inventory_Check_Rec1.RecordCount)
            Do Until Inventory_Check_Rec1.EOF
                Inventory_Key1(Index) = Inventory_Check_Rec1.Fields(0).Value
                Inventory_Check_Rec1.MoveNext()
                Index = Index + 1
            Loop
        End If
        Inventory_Check_Rec1.Close()


        ' Same load as above, but for keys classed as 組立. They go into Inventory_Key2 and limit
        ' the assembly query at 162.
        SQL = "SELECT  原単位キー From TM_原単位選択 WHERE 小分類1 = '組立'"
        Inventory_Check_Rec1 = New ADODB.Recordset
        Call Inventory_Check_Rec1.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        If Inventory_Check_Rec1.RecordCount = 0 Then
            ReDim Inventory_Key2(0)
        Else
            Call Inventory_Check_Rec1.MoveLast()
            Call Inventory_Check_Rec1.MoveFirst()
            Index = 1
            ReDim Inventory_Key2(Inventory_Check_Rec1.RecordCount)
            Do Until Inventory_Check_Rec1.EOF
                Inventory_Key2(Index) = Inventory_Check_Rec1.Fields(0).Value
                Inventory_Check_Rec1.MoveNext()
                Index = Index + 1
            Loop
        End If
        Inventory_Check_Rec1.Close()


        ' Skipping the block when there are no keys also avoids building an empty "( )" group,
        ' which the loop below would otherwise leave half-written.
        If UBound(Inventory_Key1) <> 0 Then
            SQL = "SELECT A.製品分類NO,A.製品用シート名称NO,B.代表加工形態キー,Sum(C.重量),A.影響種別,A.部組NO"
            SQL = SQL & " FROM TT_製品用シート A,TT_製品用シート_構成部品 B,TT_製品用シート_重量 C"
            SQL = SQL & " WHERE "
            SQL = SQL & " A.製品用シート名称NO = B.製品用シート名称NO AND "
            SQL = SQL & " A.製品用シート名称NO = C.製品用シート名称NO AND "
            Index = 1
            ' Builds a parenthesised OR group that ends with " ) AND ". For keys K1 and K2 the
            ' result is ( B.代表加工形態キー = 'K1' OR B.代表加工形態キー = 'K2' ) AND, followed by the stage
            ' condition.
            Do While Index <= UBound(Inventory_Key1)
                If Index = 1 Then
                    SQL = SQL & " ( "
                End If
                SQL = SQL & " B.代表加工形態キー = '" & Sql_Quote(Inventory_Key1(Index)) & "' "
                If Index = UBound(Inventory_Key1) Then
                    SQL = SQL & " ) AND "
                Else
                    SQL = SQL & " OR "
                End If
                Index = Index + 1
            Loop
            SQL = SQL & " A.計上ステージNO = " & CStr(Keijou_Stage) & " AND "
            SQL = SQL & " B.行番号 = C.構成部品NO AND "
            ' The text returned by Bukumi_Sheet_Get is placed right after an AND and right before
            ' GROUP BY, so it must be a complete condition that closes the WHERE clause.
            SQL = SQL & Product_Data.Bukumi_Sheet_Get("A.部組NO")
            SQL = SQL & " GROUP BY "
            SQL = SQL & " A.製品分類NO, "
            SQL = SQL & " A.製品用シート名称NO, "
            SQL = SQL & " B.代表加工形態キー,"
            SQL = SQL & " A.影響種別,"
            SQL = SQL & " A.部組NO"
            ' The product filter is applied in HAVING, after grouping. Every grouped row still
            ' belongs to this product only, because 製品分類NO is one of the grouping columns.
            SQL = SQL & " Having A.製品分類NO = " & Product_Data.Prod_No
            SQL = SQL & " ORDER BY B.代表加工形態キー"
            Inventory_Check_Rec1 = New ADODB.Recordset
            Call Inventory_Check_Rec1.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
            ' Each grouped row produces one key row in TW523 and one value row in TW533. Both
            ' carry the row's 影響種別 and 部組NO, so the main loop can later split the totals by 直接/間接
            ' and by 部組NO.
            Do Until Inventory_Check_Rec1.EOF
                SQL = "INSERT INTO TW523_LCI_原単位項目3 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ,部組NO)"
                SQL = SQL & " VALUES("
                SQL = SQL & Product_Data.Prod_No & ", "
                ' Processing and assembly keys are always written with 区分 0. In the main loop this
                ' makes them unit-value rows, which get their own stage positions.
                SQL = SQL & "0,"
                SQL = SQL & "'" & Sql_Quote(Inventory_Check_Rec1.Fields(2).Value) & "', "
                SQL = SQL & "1,"        '製品データフラグ
                SQL = SQL & "0,"        'サイトデータフラグ
                SQL = SQL & "0,"        '物流データフラグ
                SQL = SQL & "0,"        '使用データフラグ
                SQL = SQL & "0,"        '廃棄データフラグ
                SQL = SQL & "0,"        'リサイクルデータフラグ
                SQL = SQL & Inventory_Check_Rec1.Fields("部組NO").Value & ")"
                Call EcoMDB.Conect.Execute(SQL)

                SQL = "INSERT INTO TW533_LCI_値3 (製品分類NO,区分,キー,値,影響種別,部組NO)"
                SQL = SQL & " VALUES("
                SQL = SQL & Product_Data.Prod_No & ", "
                SQL = SQL & "0, "
                SQL = SQL & "'" & Sql_Quote(Inventory_Check_Rec1.Fields(2).Value) & "', "
                ' A grouped weight sum that is null, as Null_Check reports it, is written as 0.
                ' This keeps the VALUES list valid SQL.
                If Null_Check(Inventory_Check_Rec1.Fields(3)) = "" Then
                    SQL = SQL & "0"
                Else
                    SQL = SQL & Inventory_Check_Rec1.Fields(3).Value
                End If
                SQL = SQL & ",'" & Sql_Quote(Inventory_Check_Rec1.Fields("影響種別").Value)
                SQL = SQL & "'," & Inventory_Check_Rec1.Fields("部組NO").Value
                SQL = SQL & ")"
                Call EcoMDB.Conect.Execute(SQL)
                Inventory_Check_Rec1.MoveNext()
            Loop
            Inventory_Check_Rec1.Close()
        End If

        ' Same as the processing block, but it matches and groups on B.組立形態キー against
        ' Inventory_Key2.
        If UBound(Inventory_Key2) <> 0 Then

            SQL = "SELECT A.製品分類NO,A.製品用シート名称NO,B.組立形態キー,Sum(C.重量),A.影響種別,A.部組NO"
            SQL = SQL & " FROM TT_製品用シート A,TT_製品用シート_構成部品 B,TT_製品用シート_重量 C"
            SQL = SQL & " WHERE "
            SQL = SQL & " A.製品用シート名称NO = B.製品用シート名称NO AND "
            SQL = SQL & " A.製品用シート名称NO = C.製品用シート名称NO AND "
            Index = 1
            Do While Index <= UBound(Inventory_Key2)
                If Index = 1 Then
                    SQL = SQL & " ( "
                End If
                SQL = SQL & " B.組立形態キー = '" & Sql_Quote(Inventory_Key2(Index)) & "' "
                If Index = UBound(Inventory_Key2) Then
                    SQL = SQL & " ) AND "
                Else
                    SQL = SQL & " OR "
                End If
                Index = Index + 1
            Loop
            SQL = SQL & " A.計上ステージNO = " & CStr(Keijou_Stage) & " And "
            SQL = SQL & " B.行番号 = C.構成部品NO AND "
            SQL = SQL & Product_Data.Bukumi_Sheet_Get("A.部組NO")
            SQL = SQL & " GROUP BY "
            SQL = SQL & " A.製品分類NO,"
            SQL = SQL & " A.製品用シート名称NO, "
            SQL = SQL & " B.組立形態キー,"
            SQL = SQL & " A.影響種別,"
            SQL = SQL & " A.部組NO"
            SQL = SQL & " Having A.製品分類NO = " & Product_Data.Prod_No
            SQL = SQL & " ORDER BY B.組立形態キー"
            Inventory_Check_Rec1 = New ADODB.Recordset
            Call Inventory_Check_Rec1.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
            Do Until Inventory_Check_Rec1.EOF
                SQL = "INSERT INTO TW523_LCI_原単位項目3(製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ,部組NO)"
                SQL = SQL & " VALUES("
                SQL = SQL & Product_Data.Prod_No & ", "
                SQL = SQL & "0,"
                SQL = SQL & "'" & Sql_Quote(Inventory_Check_Rec1.Fields(2).Value) & "', "
                SQL = SQL & "1,"        '製品データフラグ
                SQL = SQL & "0,"        'サイトデータフラグ
                SQL = SQL & "0,"        '物流データフラグ
                SQL = SQL & "0,"        '使用データフラグ
                SQL = SQL & "0,"        '廃棄データフラグ
                SQL = SQL & "0,"        'リサイクルデータフラグ
                SQL = SQL & Inventory_Check_Rec1.Fields("部組NO").Value & ")"
                Call EcoMDB.Conect.Execute(SQL)
                SQL = "INSERT INTO TW533_LCI_値3(製品分類NO,区分,キー,値,影響種別,部組NO)"
                SQL = SQL & " VALUES("
                SQL = SQL & Product_Data.Prod_No & ", "
                SQL = SQL & "0, "
                SQL = SQL & "'" & Sql_Quote(Inventory_Check_Rec1.Fields(2).Value) & "', "
                If Null_Check(Inventory_Check_Rec1.Fields(3)) = "" Then
                    SQL = SQL & "0"
                Else
                    SQL = SQL & Inventory_Check_Rec1.Fields(3).Value
                End If
                SQL = SQL & ",'" & Sql_Quote(Inventory_Check_Rec1.Fields("影響種別").Value)
                SQL = SQL & "',"
                SQL = SQL & Inventory_Check_Rec1.Fields("部組NO").Value
                SQL = SQL & ")"
                Call EcoMDB.Conect.Execute(SQL)
                Inventory_Check_Rec1.MoveNext()
            Loop
            Inventory_Check_Rec1.Close()
        End If

        ' Reads the distinct product DS items per sheet. The weights are summed separately at 262
        ' because this query carries no weight table.
        SQL = "SELECT A.製品分類NO,A.区分,A.製品DS項目キー,A.製品用シート名称NO,B.影響種別,B.部組NO"
        SQL = SQL & " FROM TT_製品用シート_製品DS項目 A,TT_製品用シート B"
        SQL = SQL & " Where "
        SQL = SQL & " B.製品用シート名称NO = A.製品用シート名称NO AND "
        SQL = SQL & " B.計上ステージNO = " & CStr(Keijou_Stage) & " AND "
        SQL = SQL & Product_Data.Bukumi_Sheet_Get("B.部組NO")
        SQL = SQL & " GROUP BY "
        SQL = SQL & " A.製品分類NO, "
        SQL = SQL & " A.区分, "
        SQL = SQL & " A.製品DS項目キー, "
        SQL = SQL & " A.製品用シート名称NO,"
        SQL = SQL & " B.影響種別,"
        SQL = SQL & " B.部組NO"
        SQL = SQL & " Having A.製品分類NO = " & Product_Data.Prod_No
        SQL = SQL & " ORDER BY A.区分,A.製品DS項目キー"
        Inventory_Check_Rec1 = New ADODB.Recordset
        Call Inventory_Check_Rec1.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        Do Until Inventory_Check_Rec1.EOF
            ' 区分Change maps the row's 区分 and key to the code that is stored in the 区分 column. A
            ' null 区分 passes through CInt(Null_Check(...)) before the call.
            Inventory_Code = CStr(C07_KMST.区分Change(CInt(Null_Check(Inventory_Check_Rec1.Fields(1))), Inventory_Check_Rec1.Fields(2).Value))
            ' A code of "-2" skips both inserts for this row, so the item never reaches TW523 and
            ' never appears in the main loop.
            If Inventory_Code <> "-2" Then
                SQL = "INSERT INTO TW523_LCI_原単位項目3 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ,部組NO)"
                SQL = SQL & " VALUES("
                SQL = SQL & Product_Data.Prod_No & ","
                ' The code from 区分Change goes into the numeric 区分 column without quotes. It must
                ' therefore be a numeric string.
                SQL = SQL & Inventory_Code & ", "
                SQL = SQL & "'" & Sql_Quote(Inventory_Check_Rec1.Fields(2).Value) & "',"
                SQL = SQL & "1,"        '製品データフラグ
                SQL = SQL & "0,"        'サイトデータフラグ
                SQL = SQL & "0,"        '物流データフラグ
                SQL = SQL & "0,"        '使用データフラグ
                SQL = SQL & "0,"        '廃棄データフラグ
                SQL = SQL & "0,"        'リサイクルデータフラグ
                SQL = SQL & Inventory_Check_Rec1.Fields("部組NO").Value & ")"
                Call EcoMDB.Conect.Execute(SQL)
                ' Sums the weights of this one sheet, 区分 and DS key. It joins the weight rows to
                ' the DS rows through 製品DS項目NO = シーケンスNO, and filters both tables to this product.
                SQL = "SELECT Sum(A.重量) From TT_製品用シート_重量 A,TT_製品用シート_製品DS項目 B"
                SQL = SQL & " WHERE "
                SQL = SQL & " A.製品分類NO = " & Product_Data.Prod_No & " AND "
                SQL = SQL & " B.製品分類NO = " & Product_Data.Prod_No & " AND "
                SQL = SQL & " A.製品DS項目NO = B.シーケンスNO AND "
                SQL = SQL & " B.区分 = " & Inventory_Check_Rec1.Fields(1).Value & " AND "
                SQL = SQL & " B.製品DS項目キー = '" & Sql_Quote(Inventory_Check_Rec1.Fields(2).Value) & "' AND "
                SQL = SQL & " A.製品用シート名称NO = " & Inventory_Check_Rec1.Fields(3).Value & " AND "
                SQL = SQL & " A.製品用シート名称NO = B.製品用シート名称NO"
                Inventory_Check_Rec2 = New ADODB.Recordset
                Call Inventory_Check_Rec2.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

                SQL = "INSERT INTO TW533_LCI_値3(製品分類NO,区分,キー,値,影響種別,部組NO)"
                SQL = SQL & " VALUES("
                SQL = SQL & Product_Data.Prod_No & ", "
                SQL = SQL & Inventory_Code & ", "
                SQL = SQL & "'" & Sql_Quote(Inventory_Check_Rec1.Fields(2).Value) & "', "
                ' If the weight sum is null, 0 is written instead.
                If Null_Check(Inventory_Check_Rec2.Fields(0)) = "" Then
                    SQL = SQL & "0"
                Else
                    SQL = SQL & Inventory_Check_Rec2.Fields(0).Value
                End If
                SQL = SQL & ",'" & Sql_Quote(Inventory_Check_Rec1.Fields("影響種別").Value)
                SQL = SQL & "',"
                SQL = SQL & Inventory_Check_Rec1.Fields("部組NO").Value
                SQL = SQL & ")"
                Call EcoMDB.Conect.Execute(SQL)
                Call Inventory_Check_Rec2.Close()
            End If
            Inventory_Check_Rec1.MoveNext()
        Loop
        Inventory_Check_Rec1.Close()

        ' Site consumables. Each distinct sheet, 区分 and key is flagged as site data, and its value
        ' is the sum of 台 for that sheet.
        SQL = "SELECT A.製品分類NO,B.区分,B.名称項目キー,A.サイト用シート名称NO,A.影響種別,A.部組NO"
        SQL = SQL & " FROM TT_サイト用シート A,TT_サイト用シート_サイト消耗品 B"
        SQL = SQL & " WHERE "
        SQL = SQL & " A.計上ステージNO = " & CStr(Keijou_Stage) & " AND "
        SQL = SQL & " A.サイト用シート名称NO = B.サイト用シート名称NO AND "
        SQL = SQL & Product_Data.Bukumi_Sheet_Get("A.部組NO")
        SQL = SQL & " GROUP BY "
        SQL = SQL & " A.製品分類NO,"
        SQL = SQL & " B.区分,"
        SQL = SQL & " B.名称項目キー,"
        SQL = SQL & " A.サイト用シート名称NO,"
        SQL = SQL & " A.影響種別,"
        SQL = SQL & " A.部組NO"
        SQL = SQL & " Having A.製品分類NO = " & Product_Data.Prod_No
        SQL = SQL & " ORDER BY B.区分,B.名称項目キー"
        Inventory_Check_Rec1 = New ADODB.Recordset
        Call Inventory_Check_Rec1.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        Do Until Inventory_Check_Rec1.EOF
            Inventory_Code = CStr(C07_KMST.区分Change(CInt(Null_Check(Inventory_Check_Rec1.Fields(1))), Inventory_Check_Rec1.Fields(2).Value))
            If Inventory_Code <> "-2" Then
                SQL = "INSERT INTO TW523_LCI_原単位項目3 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ,部組NO)"
                SQL = SQL & " VALUES("
                SQL = SQL & Product_Data.Prod_No & ", "
                SQL = SQL & Inventory_Code & ", "
                SQL = SQL & "'" & Sql_Quote(Inventory_Check_Rec1.Fields(2).Value) & "',"
                SQL = SQL & "0,"        '製品データフラグ
                SQL = SQL & "1,"        'サイトデータフラグ
                SQL = SQL & "0,"        '物流データフラグ
                SQL = SQL & "0,"        '使用データフラグ
                SQL = SQL & "0,"        '廃棄データフラグ
                SQL = SQL & "0,"        'リサイクルデータフラグ
                SQL = SQL & Inventory_Check_Rec1.Fields("部組NO").Value & ")"
                Call EcoMDB.Conect.Execute(SQL)
                ' The 台 sum is filtered by product, 区分, key and sheet. It does not filter by stage
                ' or 部組NO, because the sheet number already ties the sum to the grouped row.
                SQL = "SELECT Sum(台) From TT_サイト用シート_サイト消耗品"
                SQL = SQL & " WHERE "
                SQL = SQL & " 製品分類NO = " & Product_Data.Prod_No & " AND "
                SQL = SQL & " 区分 = " & Inventory_Check_Rec1.Fields(1).Value & " AND "
                SQL = SQL & " 名称項目キー = '" & Sql_Quote(Inventory_Check_Rec1.Fields(2).Value) & "' AND "
                SQL = SQL & " サイト用シート名称NO = " & Inventory_Check_Rec1.Fields(3).Value
                Inventory_Check_Rec2 = New ADODB.Recordset
                Call Inventory_Check_Rec2.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

                SQL = "INSERT INTO TW533_LCI_値3 (製品分類NO,区分,キー,値,影響種別,部組NO)"
                SQL = SQL & " VALUES("
                SQL = SQL & Product_Data.Prod_No & ", "
                SQL = SQL & Inventory_Code & ", "
                SQL = SQL & "'" & Sql_Quote(Inventory_Check_Rec1.Fields(2).Value) & "', "
                If Null_Check(Inventory_Check_Rec2.Fields(0)) = "" Then
                    SQL = SQL & "0"
                Else
                    SQL = SQL & Inventory_Check_Rec2.Fields(0).Value
                End If
                SQL = SQL & ",'" & Sql_Quote(Inventory_Check_Rec1.Fields("影響種別").Value)
                SQL = SQL & "',"
                SQL = SQL & Inventory_Check_Rec1.Fields("部組NO").Value
                SQL = SQL & ")"
                Call EcoMDB.Conect.Execute(SQL)
                Call Inventory_Check_Rec2.Close()
            End If
            Inventory_Check_Rec1.MoveNext()
        Loop
        Inventory_Check_Rec1.Close()


        ' Site emissions follow the same pattern as consumables, reading from TT_サイト用シート_サイト排出物.
        SQL = "SELECT A.製品分類NO,B.区分,B.名称項目キー,A.サイト用シート名称NO,A.影響種別,A.部組NO"
        SQL = SQL & " FROM TT_サイト用シート A,TT_サイト用シート_サイト排出物 B"
        SQL = SQL & " WHERE "
        SQL = SQL & " A.計上ステージNO = " & CStr(Keijou_Stage) & " AND "
        SQL = SQL & " A.サイト用シート名称NO = B.サイト用シート名称NO AND "
        SQL = SQL & Product_Data.Bukumi_Sheet_Get("A.部組NO")
        SQL = SQL & " GROUP BY "
        SQL = SQL & " A.製品分類NO,"
        SQL = SQL & " B.区分,"
        SQL = SQL & " B.名称項目キー,"
        SQL = SQL & " A.サイト用シート名称NO,"
        SQL = SQL & " A.影響種別,"
        SQL = SQL & " A.部組NO"
        SQL = SQL & " Having A.製品分類NO = " & Product_Data.Prod_No
        SQL = SQL & " ORDER BY B.区分,B.名称項目キー"
        Inventory_Check_Rec1 = New ADODB.Recordset
        Call Inventory_Check_Rec1.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        Do Until Inventory_Check_Rec1.EOF
            Inventory_Code = CStr(C07_KMST.区分Change(CInt(Null_Check(Inventory_Check_Rec1.Fields(1))), Inventory_Check_Rec1.Fields(2).Value))
            If Inventory_Code <> "-2" Then
                SQL = "INSERT INTO TW523_LCI_原単位項目3(製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ,部組NO)"
                SQL = SQL & " VALUES("
                SQL = SQL & Product_Data.Prod_No & ","
                SQL = SQL & Inventory_Code & ", "
                SQL = SQL & "'" & Sql_Quote(Inventory_Check_Rec1.Fields(2).Value) & "',"
                SQL = SQL & "0,"        '製品データフラグ
                SQL = SQL & "1,"        'サイトデータフラグ
                SQL = SQL & "0,"        '物流データフラグ
                SQL = SQL & "0,"        '使用データフラグ
                SQL = SQL & "0,"        '廃棄データフラグ
                SQL = SQL & "0,"        'リサイクルデータフラグ
                SQL = SQL & Inventory_Check_Rec1.Fields("部組NO").Value & ")"
                Call EcoMDB.Conect.Execute(SQL)
                SQL = "SELECT Sum(台) From TT_サイト用シート_サイト排出物"
                SQL = SQL & " WHERE "
                SQL = SQL & " 製品分類NO = " & Product_Data.Prod_No & " AND "
                SQL = SQL & " 区分 = " & Inventory_Check_Rec1.Fields(1).Value & " AND "
                SQL = SQL & " 名称項目キー = '" & Sql_Quote(Inventory_Check_Rec1.Fields(2).Value) & "' AND "
                SQL = SQL & " サイト用シート名称NO = " & Inventory_Check_Rec1.Fields(3).Value
                Inventory_Check_Rec2 = New ADODB.Recordset
                Call Inventory_Check_Rec2.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

                SQL = "INSERT INTO TW533_LCI_値3 (製品分類NO,区分,キー,値,影響種別,部組NO)"
                SQL = SQL & " VALUES("
                SQL = SQL & Product_Data.Prod_No & ","
                SQL = SQL & Inventory_Code & ", "
                SQL = SQL & "'" & Sql_Quote(Inventory_Check_Rec1.Fields(2).Value) & "',"
                If Null_Check(Inventory_Check_Rec2.Fields(0)) = "" Then
                    SQL = SQL & "0"
                Else
                    SQL = SQL & Inventory_Check_Rec2.Fields(0).Value
                End If
                SQL = SQL & ",'" & Sql_Quote(Inventory_Check_Rec1.Fields("影響種別").Value)
                SQL = SQL & "',"
                SQL = SQL & Inventory_Check_Rec1.Fields("部組NO").Value
                SQL = SQL & ")"
                Call EcoMDB.Conect.Execute(SQL)
                Call Inventory_Check_Rec2.Close()
            End If
            Inventory_Check_Rec1.MoveNext()
        Loop
        Inventory_Check_Rec1.Close()

        ' This reads the first row of TM_データ区分 for 控除. The sources below compare each row's
        ' データ区分NO with this value.
        SQL = "SELECT データ区分NO From TM_データ区分 WHERE  データ区分 = '控除'"
        Inventory_Check_Rec1 = New ADODB.Recordset
        Call Inventory_Check_Rec1.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        Code_1 = CShort(Inventory_Check_Rec1.Fields(0).Value)
        Call Inventory_Check_Rec1.Close()

        ' Logistics rows are limited to グループコード 1. データ区分NO is part of the grouping so that
        ' deducted and normal quantities of the same key stay in separate rows.
        SQL = "SELECT A.製品分類NO,B.区分,B.名称項目キー,A.物流シート名称NO,B.データ区分NO,A.影響種別,A.部組NO"
        SQL = SQL & " FROM TT_物流シート A,TT_物流シート_物流データ B"
        SQL = SQL & " WHERE "
        SQL = SQL & " A.計上ステージNO = " & CStr(Keijou_Stage) & " AND "
        SQL = SQL & " A.物流シート名称NO = B.物流シート名称NO AND "
        SQL = SQL & " B.グループコード = 1 AND "
        SQL = SQL & Product_Data.Bukumi_Sheet_Get("A.部組NO")
        SQL = SQL & " GROUP BY "
        SQL = SQL & " A.製品分類NO, "
        SQL = SQL & " B.区分, "
        SQL = SQL & " B.名称項目キー, "
        SQL = SQL & " A.物流シート名称NO, "
        SQL = SQL & " B.データ区分NO,"
        SQL = SQL & " A.影響種別,"
        SQL = SQL & " A.部組NO"
        SQL = SQL & " HAVING A.製品分類NO = " & Product_Data.Prod_No
        SQL = SQL & " ORDER BY B.区分,B.名称項目キー"
        Inventory_Check_Rec1 = New ADODB.Recordset
        Call Inventory_Check_Rec1.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        Do Until Inventory_Check_Rec1.EOF
            Inventory_Code = CStr(C07_KMST.区分Change(CInt(Null_Check(Inventory_Check_Rec1.Fields(1))), Inventory_Check_Rec1.Fields(2).Value))
            If Inventory_Code <> "-2" Then
                SQL = "INSERT INTO TW523_LCI_原単位項目3 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ,部組NO)"
                SQL = SQL & " VALUES("
                SQL = SQL & Product_Data.Prod_No & ", "
                SQL = SQL & Inventory_Code & ", "
                SQL = SQL & "'" & Sql_Quote(Inventory_Check_Rec1.Fields(2).Value) & "', "
                SQL = SQL & "0,"        '製品データフラグ
                SQL = SQL & "0,"        'サイトデータフラグ
                SQL = SQL & "1,"        '物流データフラグ
                SQL = SQL & "0,"        '使用データフラグ
                SQL = SQL & "0,"        '廃棄データフラグ
                SQL = SQL & "0,"        'リサイクルデータフラグ
                SQL = SQL & Inventory_Check_Rec1.Fields("部組NO").Value & ")"
                Call EcoMDB.Conect.Execute(SQL)
                ' The 量 sum repeats the グループコード = 1 and データ区分NO filters. This keeps the sum
                ' matched to the grouped row it belongs to.
                SQL = "SELECT Sum(量) From TT_物流シート_物流データ"
                SQL = SQL & " WHERE "
                SQL = SQL & " 製品分類NO = " & Product_Data.Prod_No & " AND "
                SQL = SQL & " 区分 = " & Inventory_Check_Rec1.Fields(1).Value & " AND "
                SQL = SQL & " 名称項目キー = '" & Sql_Quote(Inventory_Check_Rec1.Fields(2).Value) & "' AND "
                SQL = SQL & " グループコード = 1 AND "
                SQL = SQL & " 物流シート名称NO = " & Inventory_Check_Rec1.Fields(3).Value
                SQL = SQL & " AND データ区分NO = " & Inventory_Check_Rec1.Fields(4).Value & " "
                Inventory_Check_Rec2 = New ADODB.Recordset
                Call Inventory_Check_Rec2.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

                SQL = "INSERT INTO TW533_LCI_値3 (製品分類NO,区分,キー,値,影響種別,部組NO)"
                SQL = SQL & " VALUES("
                SQL = SQL & Product_Data.Prod_No & ", "
                SQL = SQL & Inventory_Code & ", "
                SQL = SQL & "'" & Sql_Quote(Inventory_Check_Rec1.Fields(2).Value) & "', "
                If Null_Check(Inventory_Check_Rec2.Fields(0)) = "" Then
                    SQL = SQL & "0"
                Else
                    ' Deducted quantities are negated. For example, a 量 sum of 12.5 in the 控除
                    ' category is written as -12.5, so the later Sum(値) in the main loop subtracts
                    ' it from the key's total.
                    If Inventory_Check_Rec1.Fields(4).Value = Code_1 Then
                        SQL = SQL & Inventory_Check_Rec2.Fields(0).Value * -1
                    Else
                        SQL = SQL & Inventory_Check_Rec2.Fields(0).Value
                    End If
                End If
                SQL = SQL & ",'" & Sql_Quote(Inventory_Check_Rec1.Fields("影響種別").Value)
                SQL = SQL & "',"
                SQL = SQL & Inventory_Check_Rec1.Fields("部組NO").Value
                SQL = SQL & ")"
                Call EcoMDB.Conect.Execute(SQL)
                Call Inventory_Check_Rec2.Close()
            End If
            Inventory_Check_Rec1.MoveNext()
        Loop
        Call Inventory_Check_Rec1.Close()

        ' Use data follows the same pattern as logistics, but without a group code filter. It sets
        ' the use flag and negates 控除 sums.
        SQL = "SELECT A.製品分類NO,B.区分,B.名称項目キー,A.使用シート名称NO,B.データ区分NO,A.影響種別,A.部組NO"
        SQL = SQL & " FROM TT_使用シート A,TT_使用シート_使用データ B"
        SQL = SQL & " WHERE "
        SQL = SQL & " A.計上ステージNO = " & CStr(Keijou_Stage) & " AND "
        SQL = SQL & " A.使用シート名称NO = B.使用シート名称NO AND "
        SQL = SQL & Product_Data.Bukumi_Sheet_Get("A.部組NO")
        SQL = SQL & " GROUP BY "
        SQL = SQL & " A.製品分類NO, "
        SQL = SQL & " B.区分, "
        SQL = SQL & " B.名称項目キー, "
        SQL = SQL & " A.使用シート名称NO, "
        SQL = SQL & " B.データ区分NO,"
        SQL = SQL & " A.影響種別,"
        SQL = SQL & " A.部組NO"
        SQL = SQL & " HAVING A.製品分類NO = " & Product_Data.Prod_No
        SQL = SQL & " ORDER BY B.区分,B.名称項目キー"
        Inventory_Check_Rec1 = New ADODB.Recordset
        Call Inventory_Check_Rec1.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        Do Until Inventory_Check_Rec1.EOF
            Inventory_Code = CStr(C07_KMST.区分Change(CInt(Null_Check(Inventory_Check_Rec1.Fields(1))), Inventory_Check_Rec1.Fields(2).Value))
            If Inventory_Code <> "-2" Then
                SQL = "INSERT INTO TW523_LCI_原単位項目3(製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ,部組NO)"
                SQL = SQL & " VALUES("
                SQL = SQL & Product_Data.Prod_No & ","
                SQL = SQL & Inventory_Code & ","
                SQL = SQL & "'" & Sql_Quote(Inventory_Check_Rec1.Fields(2).Value) & "',"
                SQL = SQL & "0,"        '製品データフラグ
                SQL = SQL & "0,"        'サイトデータフラグ
                SQL = SQL & "0,"        '物流データフラグ
                SQL = SQL & "1,"        '使用データフラグ
                SQL = SQL & "0,"        '廃棄データフラグ
                SQL = SQL & "0,"        'リサイクルデータフラグ
                SQL = SQL & Inventory_Check_Rec1.Fields("部組NO").Value & ")"
                Call EcoMDB.Conect.Execute(SQL)
                SQL = "SELECT Sum(量) From TT_使用シート_使用データ"
                SQL = SQL & " WHERE "
                SQL = SQL & " 製品分類NO = " & Product_Data.Prod_No & " AND "
                SQL = SQL & " 区分 = " & Inventory_Check_Rec1.Fields(1).Value & " AND "
                SQL = SQL & " 名称項目キー = '" & Sql_Quote(Inventory_Check_Rec1.Fields(2).Value) & "' AND "
                SQL = SQL & " 使用シート名称NO = " & Inventory_Check_Rec1.Fields(3).Value
                SQL = SQL & " AND データ区分NO = " & Inventory_Check_Rec1.Fields(4).Value & " "
                Inventory_Check_Rec2 = New ADODB.Recordset
                Call Inventory_Check_Rec2.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
                SQL = "INSERT INTO TW533_LCI_値3 (製品分類NO,区分,キー,値,影響種別,部組NO)"
                SQL = SQL & " VALUES("
                SQL = SQL & Product_Data.Prod_No & ", "
                SQL = SQL & Inventory_Code & ", "
                SQL = SQL & "'" & Sql_Quote(Inventory_Check_Rec1.Fields(2).Value) & "', "
                If Null_Check(Inventory_Check_Rec2.Fields(0)) = "" Then
                    SQL = SQL & "0"
                Else
                    If Inventory_Check_Rec1.Fields(4).Value = Code_1 Then
                        SQL = SQL & Inventory_Check_Rec2.Fields(0).Value * -1
                    Else
                        SQL = SQL & Inventory_Check_Rec2.Fields(0).Value
                    End If
                End If
                SQL = SQL & ",'" & Sql_Quote(Inventory_Check_Rec1.Fields("影響種別").Value)
                SQL = SQL & "',"
                SQL = SQL & Inventory_Check_Rec1.Fields("部組NO").Value
                SQL = SQL & ")"
                Call EcoMDB.Conect.Execute(SQL)
                Call Inventory_Check_Rec2.Close()
            End If
            Inventory_Check_Rec1.MoveNext()
        Loop
        Inventory_Check_Rec1.Close()

        ' Disposal data has the same shape as use data. It sets the disposal flag and negates 控除
        ' sums.
        SQL = "SELECT A.製品分類NO,B.区分,B.名称項目キー,A.廃棄シート名称NO,B.データ区分NO,A.影響種別,A.部組NO"
        SQL = SQL & " FROM TT_廃棄シート A,TT_廃棄シート_廃棄データ B"
        SQL = SQL & " WHERE "
        SQL = SQL & " A.計上ステージNO = " & CStr(Keijou_Stage) & " And "
        SQL = SQL & " A.廃棄シート名称NO = B.廃棄シート名称NO AND "
        SQL = SQL & Product_Data.Bukumi_Sheet_Get("A.部組NO")
        SQL = SQL & " GROUP BY "
        SQL = SQL & " A.製品分類NO, "
        SQL = SQL & " B.区分, "
        SQL = SQL & " B.名称項目キー, "
        SQL = SQL & " A.廃棄シート名称NO, "
        SQL = SQL & " B.データ区分NO,"
        SQL = SQL & " A.影響種別,"
        SQL = SQL & " A.部組NO"
        SQL = SQL & " HAVING A.製品分類NO = " & Product_Data.Prod_No
        SQL = SQL & " ORDER BY B.区分,B.名称項目キー"
        Inventory_Check_Rec1 = New ADODB.Recordset
        Call Inventory_Check_Rec1.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        Do Until Inventory_Check_Rec1.EOF
            Inventory_Code = CStr(C07_KMST.区分Change(CInt(Null_Check(Inventory_Check_Rec1.Fields(1))), Inventory_Check_Rec1.Fields(2).Value))
            If Inventory_Code <> "-2" Then
                SQL = "INSERT INTO TW523_LCI_原単位項目3(製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ,部組NO)"
                SQL = SQL & " VALUES("
                SQL = SQL & Product_Data.Prod_No & ", "
                SQL = SQL & Inventory_Code & ", "
                SQL = SQL & "'" & Sql_Quote(Inventory_Check_Rec1.Fields(2).Value) & "', "
                SQL = SQL & "0,"        '製品データフラグ
                SQL = SQL & "0,"        'サイトデータフラグ
                SQL = SQL & "0,"        '物流データフラグ
                SQL = SQL & "0,"        '使用データフラグ
                SQL = SQL & "1,"        '廃棄データフラグ
                SQL = SQL & "0,"        'リサイクルデータフラグ
                SQL = SQL & Inventory_Check_Rec1.Fields("部組NO").Value & ")"
                Call EcoMDB.Conect.Execute(SQL)
                SQL = "SELECT Sum(量) From TT_廃棄シート_廃棄データ"
                SQL = SQL & " WHERE "
                SQL = SQL & " 製品分類NO = " & Product_Data.Prod_No & " AND "
                SQL = SQL & " 区分 = " & Inventory_Check_Rec1.Fields(1).Value & " AND "
                SQL = SQL & " 名称項目キー = '" & Sql_Quote(Inventory_Check_Rec1.Fields(2).Value) & "' AND "
                SQL = SQL & " 廃棄シート名称NO = " & Inventory_Check_Rec1.Fields(3).Value
                SQL = SQL & " AND データ区分NO = " & Inventory_Check_Rec1.Fields(4).Value & " "
                Inventory_Check_Rec2 = New ADODB.Recordset
                Call Inventory_Check_Rec2.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
                SQL = "INSERT INTO TW533_LCI_値3 (製品分類NO,区分,キー,値,影響種別,部組NO)"
                SQL = SQL & " VALUES("
                SQL = SQL & Product_Data.Prod_No & ", "
                SQL = SQL & Inventory_Code & ", "
                SQL = SQL & "'" & Sql_Quote(Inventory_Check_Rec1.Fields(2).Value) & "', "
                If Null_Check(Inventory_Check_Rec2.Fields(0)) = "" Then
                    SQL = SQL & "0"
                Else
                    If Inventory_Check_Rec1.Fields(4).Value = Code_1 Then
                        SQL = SQL & Inventory_Check_Rec2.Fields(0).Value * -1
                    Else
                        SQL = SQL & Inventory_Check_Rec2.Fields(0).Value
                    End If
                End If
                SQL = SQL & ",'" & Sql_Quote(Inventory_Check_Rec1.Fields("影響種別").Value)
                SQL = SQL & "',"
                SQL = SQL & Inventory_Check_Rec1.Fields("部組NO").Value
                SQL = SQL & ")"
                Call EcoMDB.Conect.Execute(SQL)
                Call Inventory_Check_Rec2.Close()
            End If
            Inventory_Check_Rec1.MoveNext()
        Loop
        Inventory_Check_Rec1.Close()

        ' Recycling data has the same shape as use data. It sets the recycling flag and negates 控除
        ' sums.
        SQL = "SELECT A.製品分類NO,B.区分,B.名称項目キー,A.リサイクルシート名称NO,B.データ区分NO,A.影響種別,A.部組NO"
        SQL = SQL & " FROM TT_リサイクルシート A,TT_リサイクルシート_リサイクルデータ B"
        SQL = SQL & " WHERE "
        SQL = SQL & " A.計上ステージNO = " & CStr(Keijou_Stage) & " AND "
        SQL = SQL & " A.リサイクルシート名称NO = B.リサイクルシート名称NO AND "
        SQL = SQL & Product_Data.Bukumi_Sheet_Get("A.部組NO")
        SQL = SQL & " GROUP BY "
        SQL = SQL & " A.製品分類NO, "
        SQL = SQL & " B.区分, "
        SQL = SQL & " B.名称項目キー, "
        SQL = SQL & " A.リサイクルシート名称NO, "
        SQL = SQL & " B.データ区分NO,"
        SQL = SQL & " A.影響種別,"
        SQL = SQL & " A.部組NO"
        SQL = SQL & " HAVING A.製品分類NO = " & Product_Data.Prod_No
        SQL = SQL & " ORDER BY B.区分,B.名称項目キー"
        Inventory_Check_Rec1 = New ADODB.Recordset
        Call Inventory_Check_Rec1.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        Do Until Inventory_Check_Rec1.EOF
            Inventory_Code = CStr(C07_KMST.区分Change(CInt(Null_Check(Inventory_Check_Rec1.Fields(1))), Inventory_Check_Rec1.Fields(2).Value))
            If Inventory_Code <> "-2" Then
                SQL = "INSERT INTO TW523_LCI_原単位項目3 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ,部組NO)"
                SQL = SQL & " VALUES("
                SQL = SQL & Product_Data.Prod_No & ", "
                SQL = SQL & Inventory_Code & ", "
                SQL = SQL & "'" & Sql_Quote(Inventory_Check_Rec1.Fields(2).Value) & "', "

                SQL = SQL & "0,"        '製品データフラグ
                SQL = SQL & "0,"        'サイトデータフラグ
                SQL = SQL & "0,"        '物流データフラグ
                SQL = SQL & "0,"        '使用データフラグ
                SQL = SQL & "0,"        '廃棄データフラグ
                SQL = SQL & "1,"        'リサイクルデータフラグ

                SQL = SQL & Inventory_Check_Rec1.Fields("部組NO").Value & ")"
                Call EcoMDB.Conect.Execute(SQL)
                SQL = " SELECT Sum(量) From TT_リサイクルシート_リサイクルデータ"
                SQL = SQL & " WHERE "
                SQL = SQL & " 製品分類NO = " & Product_Data.Prod_No & " AND "
                SQL = SQL & " 区分 = " & Inventory_Check_Rec1.Fields(1).Value & " AND "
                SQL = SQL & " 名称項目キー = '" & Sql_Quote(Inventory_Check_Rec1.Fields(2).Value) & "' AND "
                SQL = SQL & " リサイクルシート名称NO = " & Inventory_Check_Rec1.Fields(3).Value
                SQL = SQL & " AND データ区分NO = " & Inventory_Check_Rec1.Fields(4).Value & " "
                Inventory_Check_Rec2 = New ADODB.Recordset
                Call Inventory_Check_Rec2.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
                SQL = "INSERT INTO TW533_LCI_値3(製品分類NO,区分,キー,値,影響種別,部組NO)"
                SQL = SQL & " VALUES("
                SQL = SQL & Product_Data.Prod_No & ", "
                SQL = SQL & Inventory_Code & ", "
                SQL = SQL & "'" & Sql_Quote(Inventory_Check_Rec1.Fields(2).Value) & "', "
                If Null_Check(Inventory_Check_Rec2.Fields(0)) = "" Then
                    SQL = SQL & "0"
                Else
                    If Inventory_Check_Rec1.Fields(4).Value = Code_1 Then
                        SQL = SQL & Inventory_Check_Rec2.Fields(0).Value * -1
                    Else
                        SQL = SQL & Inventory_Check_Rec2.Fields(0).Value
                    End If
                End If
                SQL = SQL & ",'" & Sql_Quote(Inventory_Check_Rec1.Fields("影響種別").Value)
                SQL = SQL & "',"
                SQL = SQL & Inventory_Check_Rec1.Fields("部組NO").Value
                SQL = SQL & ")"
                Call EcoMDB.Conect.Execute(SQL)
                Call Inventory_Check_Rec2.Close()
            End If
            Inventory_Check_Rec1.MoveNext()
        Loop
        Call Inventory_Check_Rec1.Close()

        ' Turns the per-source rows into one row per product, 区分, key and 部組NO. The ORDER BY is
        ' what the main loop depends on: rows of one 部組NO are contiguous, and within a group the
        ' rows are sorted by 区分.
        SQL = "SELECT 製品分類NO, 区分,原単位キー,部組NO From TW523_LCI_原単位項目3 GROUP BY 製品分類NO,区分,原単位キー,部組NO ORDER BY " & " 部組NO,区分,原単位キー"
        Inventory_Check_Rec1 = New ADODB.Recordset

        Call Inventory_Check_Rec1.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

        ' Field names passed to 原単位GetItems. Their order decides the mapping from Item_Data(0..10)
        ' to Details_Data(4..14), so adding or moving a name shifts every descriptive column of
        ' T523.
        ReDim Kataban_Item_Name_Inv(10)
        Index = 0
        Kataban_Item_Name_Inv(Index) = "小分類1"
        Index = Index + 1
        Kataban_Item_Name_Inv(Index) = "小分類2"
        Index = Index + 1
        Kataban_Item_Name_Inv(Index) = "原単位名称日本語"
        Index = Index + 1
        Kataban_Item_Name_Inv(Index) = "原単位名称英語"
        Index = Index + 1
        Kataban_Item_Name_Inv(Index) = "単位"
        Index = Index + 1
        Kataban_Item_Name_Inv(Index) = "出典"
        Index = Index + 1
        Kataban_Item_Name_Inv(Index) = "データ基準年"
        Index = Index + 1
        Kataban_Item_Name_Inv(Index) = "データ種類"
        Index = Index + 1
        Kataban_Item_Name_Inv(Index) = "データ品質"
        Index = Index + 1
        Kataban_Item_Name_Inv(Index) = "データ有効範囲"
        Index = Index + 1
        Kataban_Item_Name_Inv(Index) = "備考"
        Index = Index + 1

        ' Two name fields are requested for 特性 keys. They become Details_Data(6) and (7).
        ReDim Kataban_Item_Name_TENKA(1)
        Index = 0
        Kataban_Item_Name_TENKA(Index) = "特性化係数名称日本語"
        Index = Index + 1
        Kataban_Item_Name_TENKA(Index) = "特性化係数名称英語"
        Index = Index + 1

        ' Three fields are requested for インプット keys. Only Item_Data(0) and (1) are copied below.
        ReDim Kataban_Item_Name_Input(2)
        Index = 0
        Kataban_Item_Name_Input(Index) = "インベントリ名称日本語"
        Index = Index + 1
        Kataban_Item_Name_Input(Index) = "インベントリ名称英語"
        Index = Index + 1
        Kataban_Item_Name_Input(Index) = "リサイクルリユースフラグ"
        Index = Index + 1


        ' From here on, Keijou_Stage is a running position starting at 1, not the stage number
        ' used in the queries above.
        Keijou_Stage = 1
        Creair_Flag = 0
        Iti = 0
        Yama = 0
        ' One pass over the distinct keys. Each row may write one T523 row, several T533 and T543
        ' rows, and, for 区分 0, two T553 rows.
        Do Until Inventory_Check_Rec1.EOF

            ' The first row sets Iti, so that it is not seen as a change of 部組NO.
            If Yama = 0 Then
                Iti = Inventory_Check_Rec1.Fields("部組NO").Value
                Yama = 1
            End If

            ' A new 部組NO restarts the position at 1 and sets Creair_Flag back to 0. Each group
            ' therefore numbers its columns independently.
            If Iti <> Inventory_Check_Rec1.Fields("部組NO").Value Then
                Keijou_Stage = 1
                Creair_Flag = 0
                Iti = Inventory_Check_Rec1.Fields("部組NO").Value
            End If

            Inventory_Code = Inventory_Check_Rec1.Fields(2).Value
            ' For 区分 0, the descriptive fields are copied from the unit-value master, one name per
            ' slot from 4 to 14.
            If Inventory_Check_Rec1.Fields(1).Value = 0 Then        '0:原単位
                Item_Data = C07_KMST.原単位GetItems(Inventory_Code, Kataban_Item_Name_Inv)
                Details_Data(1) = Product_Data.Prod_No
                Details_Data(2) = Inventory_Code
                Details_Data(3) = Keijou_Stage
                Details_Data(4) = Item_Data(0)
                Details_Data(5) = Item_Data(1)
                Details_Data(6) = Item_Data(2)
                Details_Data(7) = Item_Data(3)
                Details_Data(8) = Item_Data(4)
                Details_Data(9) = Item_Data(5)
                Details_Data(10) = Item_Data(6)
                Details_Data(11) = Item_Data(7)
                Details_Data(12) = Item_Data(8)
                Details_Data(13) = Item_Data(9)
                Details_Data(14) = Item_Data(10)
            ElseIf Inventory_Check_Rec1.Fields(1).Value = 1 Then    '1:特性
                Item_Data = C07_KMST.特性化GetItems(Inventory_Code, Kataban_Item_Name_TENKA)
                Details_Data(6) = Item_Data(0)
                Details_Data(7) = Item_Data(1)

                ' The lookup matches TM_特性化係数名称 on the first 14 characters of the key.
                SQL = "SELECT 出典日本語 From TM_特性化係数名称 WHERE 特性化係数キー = '" & Sql_Quote(Left(Inventory_Code, 14)) & "'"
                Inventory_Check_Rec2 = New ADODB.Recordset
                Call Inventory_Check_Rec2.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
                Details_Data(9) = Null_Check(Inventory_Check_Rec2.Fields(0))
                Call Inventory_Check_Rec2.Close()

                Details_Data(1) = Product_Data.Prod_No
                Details_Data(2) = Inventory_Code
                Details_Data(3) = Keijou_Stage
                Details_Data(4) = ""
                Details_Data(5) = ""
                Details_Data(8) = "kg"
                Details_Data(10) = ""
                Details_Data(11) = ""
                Details_Data(12) = ""
                Details_Data(13) = ""
                Details_Data(14) = ""
            ElseIf Inventory_Check_Rec1.Fields(1).Value = 2 Then      '2:インプット
                Item_Data = C07_KMST.インベGetItems(Inventory_Code, Kataban_Item_Name_Input)
                Details_Data(6) = Item_Data(0)
                Details_Data(7) = Item_Data(1)
                Details_Data(1) = Product_Data.Prod_No
                Details_Data(2) = Inventory_Code
                Details_Data(3) = Keijou_Stage
                Details_Data(4) = ""
                Details_Data(5) = ""
                Details_Data(8) = "kg"
                Details_Data(9) = ""
                Details_Data(10) = ""
                Details_Data(11) = ""
                Details_Data(12) = ""
                Details_Data(13) = ""
                Details_Data(14) = ""
            End If

            ' The flags are reset only while Creair_Flag is 0. The insert at 902 also requires
            ' Creair_Flag = 0, so every written row has flags computed fresh from this row alone.
            If Creair_Flag = 0 Then
                Details_Data(15) = CStr(0)
                Details_Data(16) = CStr(0)
                Details_Data(17) = CStr(0)
                Details_Data(18) = CStr(0)
                Details_Data(19) = CStr(0)
                Details_Data(20) = CStr(0)
            End If

            ' Each of the six counts checks whether TW523 holds this 区分, key and 部組NO with that
            ' source's flag set. For example, a key found on a product sheet and a logistics sheet
            ' ends with fields 15 and 17 set to "1".
            SQL = "SELECT  Count(*) From TW523_LCI_原単位項目3 WHERE 区分 = " & Inventory_Check_Rec1.Fields(1).Value & " AND 原単位キー = '" & Sql_Quote(Inventory_Code) & "' AND " & " 製品データフラグ = 1 AND 部組NO=" & Null_Check(Inventory_Check_Rec1.Fields("部組NO"))
            Inventory_Check_Rec2 = New ADODB.Recordset
            Call Inventory_Check_Rec2.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
            If Inventory_Check_Rec2.Fields(0).Value <> 0 Then
                Details_Data(15) = CStr(1)
            End If
            Call Inventory_Check_Rec2.Close()

            SQL = " SELECT Count(*) From TW523_LCI_原単位項目3 WHERE 区分 = " & Inventory_Check_Rec1.Fields(1).Value & " AND 原単位キー = '" & Sql_Quote(Inventory_Code) & "' AND " & "サイトデータフラグ = 1 AND 部組NO=" & Null_Check(Inventory_Check_Rec1.Fields("部組NO"))
            Inventory_Check_Rec2 = New ADODB.Recordset
            Call Inventory_Check_Rec2.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
            If Inventory_Check_Rec2.Fields(0).Value <> 0 Then
                Details_Data(16) = CStr(1)
            End If
            Call Inventory_Check_Rec2.Close()

            SQL = "SELECT Count(*) From TW523_LCI_原単位項目3 WHERE " & " 区分 = " & Inventory_Check_Rec1.Fields(1).Value & " AND 原単位キー = '" & Sql_Quote(Inventory_Code) & "' AND " & "物流データフラグ = 1 AND 部組NO=" & Null_Check(Inventory_Check_Rec1.Fields("部組NO"))
            Inventory_Check_Rec2 = New ADODB.Recordset
            Call Inventory_Check_Rec2.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
            If Inventory_Check_Rec2.Fields(0).Value <> 0 Then
                Details_Data(17) = CStr(1)
            End If
            Call Inventory_Check_Rec2.Close()

            SQL = "SELECT Count(*) From TW523_LCI_原単位項目3 WHERE 区分 = " & Inventory_Check_Rec1.Fields(1).Value & " AND 原単位キー = '" & Sql_Quote(Inventory_Code) & "' AND " & "使用データフラグ = 1 AND 部組NO=" & Null_Check(Inventory_Check_Rec1.Fields("部組NO"))
            Inventory_Check_Rec2 = New ADODB.Recordset
            Call Inventory_Check_Rec2.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
            If Inventory_Check_Rec2.Fields(0).Value <> 0 Then
                Details_Data(18) = CStr(1)
            End If
            Call Inventory_Check_Rec2.Close()

            SQL = "SELECT Count(*) From TW523_LCI_原単位項目3 WHERE " & " 区分 = " & Inventory_Check_Rec1.Fields(1).Value & " AND 原単位キー = '" & Sql_Quote(Inventory_Code) & "' AND " & "廃棄データフラグ = 1 AND 部組NO=" & Null_Check(Inventory_Check_Rec1.Fields("部組NO"))
            Inventory_Check_Rec2 = New ADODB.Recordset
            Call Inventory_Check_Rec2.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
            If Inventory_Check_Rec2.Fields(0).Value <> 0 Then
                Details_Data(19) = CStr(1)
            End If
            Call Inventory_Check_Rec2.Close()

            SQL = "SELECT Count(*) From TW523_LCI_原単位項目3 WHERE 区分 = " & Inventory_Check_Rec1.Fields(1).Value & " AND " & " 原単位キー = '" & Sql_Quote(Inventory_Code) & "' AND " & "リサイクルデータフラグ = 1 AND 部組NO=" & Null_Check(Inventory_Check_Rec1.Fields("部組NO"))
            Inventory_Check_Rec2 = New ADODB.Recordset
            Call Inventory_Check_Rec2.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
            If Inventory_Check_Rec2.Fields(0).Value <> 0 Then
                Details_Data(20) = CStr(1)
            End If
            Call Inventory_Check_Rec2.Close()

            ' The first non-zero 区分 row after the 区分 0 rows, or the first row of a group that has
            ' no 区分 0 rows, replaces the descriptive fields with a blank-key 実測値 column in kg.
            ' With three 区分 0 keys before it, that column gets position 4.
            If Creair_Flag = 0 And Inventory_Check_Rec1.Fields(1).Value <> 0 Then
                Details_Data(1) = Product_Data.Prod_No
                Details_Data(2) = ""
                Details_Data(3) = Keijou_Stage
                Details_Data(4) = ""
                Details_Data(5) = ""
                Details_Data(6) = "実測値"
                Details_Data(7) = ""
                Details_Data(8) = "kg"
                Details_Data(9) = ""
                Details_Data(10) = ""
                Details_Data(11) = ""
                Details_Data(12) = ""
                Details_Data(13) = ""
                Details_Data(14) = ""
            End If

            ' T523 receives one row per 区分 0 key plus one 実測値 row per group. Later non-zero rows
            ' in the same group leave Creair_Flag non-zero and are not written.
            If Creair_Flag = 0 Then
                Details_Data(21) = Null_Check(Inventory_Check_Rec1.Fields("部組NO"))
                Call 計算Table_LCI.T5XX_Table_Insert(1, "T523_LCI_原単位項目3", Details_Data)
            End If

            If Inventory_Check_Rec1.Fields(1).Value = 0 Then
                ' The sequence work table is cleared for each 区分 0 key, so the left join below
                ' sees only this key's unit values.
                Call C07_Table計算.Table_Data_Delete("TW523_533_LCI_縦軸シーケンスNO3")
                SQL = "INSERT INTO TW523_533_LCI_縦軸シーケンスNO3 ( 値, インベントリキー, 原単位キー )"
                ' Builds the inventory key from 縦軸キー and a four-digit padded sequence. For
                ' example, 縦軸キー A with 縦軸シーケンスNO 3 gives A-0003, which must match
                ' TM_インベントリ.インベントリキー.
                SQL = SQL & " SELECT 値, [TM_原単位].[縦軸キー] & '-' & Format([TM_原単位].[縦軸シーケンスNO],'0000') AS 式1, 原単位キー"
                SQL = SQL & " From TM_原単位"
                SQL = SQL & " WHERE 原単位キー = '" & Sql_Quote(Inventory_Code) & "'"
                Call EcoMDB.Conect.Execute(SQL)

                ' Lists the inventory items in master order. It excludes items whose recycle-reuse
                ' flag is 1, and keeps items with 区分 0 plus items with 区分 above 0 that this
                ' product uses in any sheet. The left join gives a null 値 where the key has no
                ' unit value for that item.
                SQL = "SELECT TW523_533_LCI_縦軸シーケンスNO3.値"
                SQL = SQL & " FROM TM_インベントリ LEFT JOIN TW523_533_LCI_縦軸シーケンスNO3 ON TM_インベントリ.インベントリキー = TW523_533_LCI_縦軸シーケンスNO3.インベントリキー"
                SQL = SQL & " WHERE TM_インベントリ.リサイクルリユースフラグ <> 1"
                SQL = SQL & "AND (TM_インベントリ.区分=0 OR (TM_インベントリ.区分>0 " & vbCrLf
                SQL = SQL & "AND (EXISTS(SELECT * FROM TT_製品用シート_製品DS項目 WHERE 製品分類NO = " & Product_Data.Prod_No & " AND 区分>0 AND 製品DS項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                SQL = SQL & "OR EXISTS(SELECT * FROM TT_サイト用シート_サイト消耗品 WHERE 製品分類NO = " & Product_Data.Prod_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                SQL = SQL & "OR EXISTS(SELECT * FROM TT_サイト用シート_サイト排出物 WHERE 製品分類NO = " & Product_Data.Prod_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                SQL = SQL & "OR EXISTS(SELECT * FROM TT_物流シート_物流データ WHERE 製品分類NO = " & Product_Data.Prod_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                SQL = SQL & "OR EXISTS(SELECT * FROM TT_使用シート_使用データ WHERE 製品分類NO = " & Product_Data.Prod_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                SQL = SQL & "OR EXISTS(SELECT * FROM TT_廃棄シート_廃棄データ WHERE 製品分類NO = " & Product_Data.Prod_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                SQL = SQL & "OR EXISTS(SELECT * FROM TT_リサイクルシート_リサイクルデータ WHERE 製品分類NO = " & Product_Data.Prod_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                SQL = SQL & ")))" & vbCrLf
                SQL = SQL & " ORDER BY TM_インベントリ.コード1, TM_インベントリ.コード2, TM_インベントリ.コード3, TM_インベントリ.シーケンスNO"

                Inventory_Check_Rec2 = New ADODB.Recordset
                Call Inventory_Check_Rec2.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

                ' The position starts at 1 for each 区分 0 key, and counts every listed inventory
                ' item.
                Inventory_Name_SeqNo = 1
                Details_Data_Direct(1) = Product_Data.Prod_No
                Details_Data_Direct(2) = Inventory_Check_Rec1.Fields(1).Value
                Result_Data(1) = Product_Data.Prod_No
                Result_Type_Direct(1) = Product_Data.Prod_No
                Result_Type_Direct(2) = Inventory_Check_Rec1.Fields(1).Value
                Details_Data_Direct(7) = Null_Check(Inventory_Check_Rec1.Fields("部組NO"))
                Result_Data(5) = Null_Check(Inventory_Check_Rec1.Fields("部組NO"))
                Result_Type_Direct(6) = Null_Check(Inventory_Check_Rec1.Fields("部組NO"))
                ' Sums this key's 直接 quantities across all sources for this 部組NO. With 控除 rows
                ' already negated, this is a net total. A null sum becomes 0.
                SQL = "SELECT Sum(値) From TW533_LCI_値3 WHERE 区分 = " & Inventory_Check_Rec1.Fields(1).Value & " AND キー = '" & Sql_Quote(Inventory_Code) & "'" & " AND 影響種別='直接'" & " AND" & " 部組NO=" & Null_Check(Inventory_Check_Rec1.Fields("部組NO"))
                Inventory_Check_Rec3 = New ADODB.Recordset
                Call Inventory_Check_Rec3.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
                If Inventory_Check_Rec3.Fields(0).Value Is DBNull.Value = False Then
                    Direct_Input_Value = CDbl(Null_Check(Inventory_Check_Rec3.Fields(0)))
                Else
                    Direct_Input_Value = 0
                End If
                Call Inventory_Check_Rec3.Close()

                ' Same sum for 間接 quantities.
                SQL = "SELECT Sum(値) From TW533_LCI_値3 WHERE 区分 = " & Inventory_Check_Rec1.Fields(1).Value & " AND キー = '" & Sql_Quote(Inventory_Code) & "'" & " AND 影響種別='間接' AND 部組NO=" & Null_Check(Inventory_Check_Rec1.Fields("部組NO"))
                Inventory_Check_Rec3 = New ADODB.Recordset
                Call Inventory_Check_Rec3.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
                If Inventory_Check_Rec3.Fields(0).Value Is DBNull.Value = False Then
                    Indirect_Input_Value = CDbl(Null_Check(Inventory_Check_Rec3.Fields(0)))
                Else
                    Indirect_Input_Value = 0
                End If
                Call Inventory_Check_Rec3.Close()

                ' Each listed item with a non-null, non-zero unit value may write a 直接 row and a
                ' 間接 row to T533, and a unit-value row to T543.
                Do Until Inventory_Check_Rec2.EOF
                    If Null_Check(Inventory_Check_Rec2.Fields(0)) <> "" Then
                        If Inventory_Check_Rec2.Fields(0).Value <> 0 Then
                            Result_Data(2) = CStr(Inventory_Name_SeqNo)
                            Result_Data(3) = CStr(Keijou_Stage)
                            Result_Data(4) = Inventory_Check_Rec2.Fields(0).Value
                            Details_Data_Direct(3) = CStr(Inventory_Name_SeqNo)
                            Details_Data_Direct(4) = CStr(Keijou_Stage)
                            ' Str adds a leading space to positive numbers, and Trim removes it.
                            ' For example, a direct total of 2 times a unit value of 0.5 gives "
                            ' 1", then "1", and a row is written. An indirect total of 0 gives
                            ' "0", and no row is written.
                            Details_Data_Direct(5) = Trim(Str(Direct_Input_Value * Inventory_Check_Rec2.Fields(0).Value))
                            Details_Data_Direct(6) = "直接"
                            If CDbl(Details_Data_Direct(5)) <> 0 Then
                                Call 計算Table_LCI.T5XX_Table_Insert(2, "T533_LCI_値3", Details_Data_Direct)
                            End If
                            Details_Data_Direct(5) = Trim(Str(Indirect_Input_Value * Inventory_Check_Rec2.Fields(0).Value))
                            Details_Data_Direct(6) = "間接"
                            If CDbl(Details_Data_Direct(5)) <> 0 Then
                                Call 計算Table_LCI.T5XX_Table_Insert(2, "T533_LCI_値3", Details_Data_Direct)
                            End If
                            ' The raw unit value goes to T543 only when the key has some direct or
                            ' indirect quantity. A key whose net totals are both zero therefore
                            ' leaves no T543 rows.
                            If Direct_Input_Value <> 0 Or Indirect_Input_Value <> 0 Then
                                Call 計算Table_LCI.T5XX_Table_Insert(3, "T543_LCI_原単位値3", Result_Data)
                            End If
                        End If
                    End If
                    ' The position advances for every listed item, including null or zero ones.
                    ' This keeps each item's position equal to its place in the full filtered
                    ' inventory list.
                    Inventory_Name_SeqNo = Inventory_Name_SeqNo + 1
                    Inventory_Check_Rec2.MoveNext()
                Loop
                Call Inventory_Check_Rec2.Close()

                ' Both input totals go to T553 with the key's column position, even when they are
                ' 0.
                Result_Type_Direct(1) = Product_Data.Prod_No
                Result_Type_Direct(2) = Inventory_Check_Rec1.Fields(1).Value
                Result_Type_Direct(3) = Keijou_Stage
                Result_Type_Direct(4) = CStr(Direct_Input_Value)
                Result_Type_Direct(5) = "直接"
                Call 計算Table_LCI.T5XX_Table_Insert(4, "T553_入力値3", Result_Type_Direct)
                Result_Type_Direct(4) = CStr(Indirect_Input_Value)
                Result_Type_Direct(5) = "間接"
                Call 計算Table_LCI.T5XX_Table_Insert(4, "T553_入力値3", Result_Type_Direct)
            Else
                ' For 区分 1, the position is the 1-based row number of the key in TM_特性化係数 order.
                ' If no row matches, the loop runs to the end, and the position becomes the row
                ' count plus 1.
                If Inventory_Check_Rec1.Fields(1).Value = 1 Then
                    SQL = "SELECT 特性化係数キー, シーケンスNO From TM_特性化係数 " & " ORDER BY コード1,コード2,コード3,シーケンスNO"
                    Inventory_Check_Rec2 = New ADODB.Recordset
                    Call Inventory_Check_Rec2.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
                    Inventory_Name_SeqNo = 1
                    Do Until Inventory_Check_Rec2.EOF
                        ' A key matches when it equals 特性化係数キー plus a dash plus the four-digit
                        ' padded シーケンスNO. For example, key K with sequence 12 is compared against
                        ' K-0012. A match on the third row gives position 3.
                        If Inventory_Code = Inventory_Check_Rec2.Fields(0).Value & "-" & Format(Inventory_Check_Rec2.Fields(1).Value, "0000") Then
                            Exit Do
                        End If
                        Inventory_Name_SeqNo = Inventory_Name_SeqNo + 1
                        Inventory_Check_Rec2.MoveNext()
                    Loop
                    Call Inventory_Check_Rec2.Close()
                Else
                    ' For other non-zero 区分 values, the position comes from InventorySeqGet for
                    ' this key and product.
                    Inventory_Name_SeqNo = CShort(計算Table_LCI.InventorySeqGet(Inventory_Code, Product_Data.Prod_No))
                End If

                ' COUNT(*) tells a key with no 直接 rows apart from one whose rows sum to null. The
                ' first writes nothing, and the second writes 0.
                SQL = "SELECT Sum(値),COUNT(*) From TW533_LCI_値3 WHERE 区分 = " & Inventory_Check_Rec1.Fields(1).Value & " AND キー = '" & Sql_Quote(Inventory_Code) & "'" & " AND 影響種別='直接'" & " AND" & " 部組NO=" & Null_Check(Inventory_Check_Rec1.Fields("部組NO"))
                Inventory_Check_Rec2 = New ADODB.Recordset
                Call Inventory_Check_Rec2.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
                If Inventory_Check_Rec2.Fields(1).Value > 0 Then
                    If Inventory_Check_Rec2.Fields(0).Value Is DBNull.Value = False Then
                        Direct_Input_Value_String = Null_Check(Inventory_Check_Rec2.Fields(0))
                        Inventory_Result = CDbl(Direct_Input_Value_String)
                    Else
                        Inventory_Result = 0
                    End If

                    ' Non-zero 区分 values go into T533 in the current 実測値 column position, not
                    ' multiplied by any unit value. Field 7, the 部組NO, is not set here and keeps
                    ' its last assigned value.
                    Details_Data_Direct(1) = Product_Data.Prod_No
                    Details_Data_Direct(2) = Inventory_Check_Rec1.Fields(1).Value
                    Details_Data_Direct(3) = Inventory_Name_SeqNo
                    Details_Data_Direct(4) = Keijou_Stage
                    Details_Data_Direct(5) = CStr(Inventory_Result)
                    Details_Data_Direct(6) = "直接"
                    Call 計算Table_LCI.T5XX_Table_Insert(2, "T533_LCI_値3", Details_Data_Direct)
                End If
                Call Inventory_Check_Rec2.Close()

                SQL = "SELECT Sum(値),COUNT(*) From TW533_LCI_値3 WHERE 区分 = " & Inventory_Check_Rec1.Fields(1).Value & " AND キー = '" & Sql_Quote(Inventory_Code) & "'" & " AND 影響種別='間接'" & " AND" & " 部組NO=" & Null_Check(Inventory_Check_Rec1.Fields("部組NO"))
                Inventory_Check_Rec2 = New ADODB.Recordset
                Call Inventory_Check_Rec2.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
                If Inventory_Check_Rec2.Fields(1).Value > 0 Then
                    If Inventory_Check_Rec2.Fields(0).Value Is DBNull.Value = False Then
                        Indirect_Input_Value_String = Null_Check(Inventory_Check_Rec2.Fields(0))
                        Inventory_Result = CDbl(Indirect_Input_Value_String)
                    Else
                        Inventory_Result = 0
                    End If

                    Details_Data_Direct(1) = Product_Data.Prod_No
                    Details_Data_Direct(2) = Inventory_Check_Rec1.Fields(1).Value
                    Details_Data_Direct(3) = Inventory_Name_SeqNo
                    Details_Data_Direct(4) = Keijou_Stage
                    Details_Data_Direct(5) = CStr(Inventory_Result)
                    Details_Data_Direct(6) = "間接"
                    Call 計算Table_LCI.T5XX_Table_Insert(2, "T533_LCI_値3", Details_Data_Direct)
                End If
                Call Inventory_Check_Rec2.Close()
            End If

            ' Only 区分 0 rows advance the position. Three unit-value keys take positions 1, 2 and
            ' 3, and every non-zero row after them shares position 4.
            If Inventory_Check_Rec1.Fields(1).Value = 0 Then
                Keijou_Stage = Keijou_Stage + 1
            End If

            ' Recording this row's 区分 is what stops further T523 rows once the group has passed
            ' its first non-zero row.
            Creair_Flag = CShort(Inventory_Check_Rec1.Fields(1).Value)
            Call Inventory_Check_Rec1.MoveNext()
        Loop
        Call Inventory_Check_Rec1.Close()
        ' Each result table goes to File_Output with its column list, a tab separator, a short
        ' prefix and the ordering columns, which for T523 is シーケンスNO.
        Table_Name = "T523_LCI_原単位項目3"
        Field_Name = "製品分類NO,原単位キー,シーケンスNO,小分類1,小分類2,原単位名称日本語,原単位名称英語,単位,出典,データ基準年,データ種類,データ品質,データ有効範囲,備考,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ,部組NO"
        From_Name = "シーケンスNO"
        Call C07_Table計算.File_Output(Table_Name, Field_Name, vbTab, "T523", From_Name)

        Table_Name = "T533_LCI_値3"
        Field_Name = "製品分類NO,区分,縦シーケンスNO,横シーケンスNO,値,影響種別,部組NO"
        ' T533 and T543 are ordered by 横シーケンスNO first, then 縦シーケンスNO. T553 is ordered by 横シーケンスNO
        ' alone.
        Call C07_Table計算.File_Output(Table_Name, Field_Name, vbTab, "T533", "横シーケンスNO,縦シーケンスNO")

        Table_Name = "T543_LCI_原単位値3"
        Field_Name = "製品分類NO,縦シーケンスNO,横シーケンスNO,原単位値,部組NO"
        Call C07_Table計算.File_Output(Table_Name, Field_Name, vbTab, "T543", "横シーケンスNO,縦シーケンスNO")

        Table_Name = "T553_入力値3"
        Field_Name = "製品分類NO,区分,横シーケンスNO,値,影響種別,部組NO"
        Call C07_Table計算.File_Output(Table_Name, Field_Name, vbTab, "T553", "横シーケンスNO")
    End Sub

    ''' <summary>
    ''' Prepares a value for embedding between single quotes in SQL text by doubling each quote. For
    ''' example, a'b becomes a''b.
    ''' </summary>
    Private Function Sql_Quote(ByVal Value As Object) As String
        ' Nothing and DBNull both produce an empty string, so a missing key still yields a valid
        ' quoted literal.
        If Value Is Nothing OrElse IsDBNull(Value) Then
            Return ""
        End If
        Return Replace(CStr(Value), "'", "''")
    End Function

End Class
