' Rebuilds four LCI result tables (T521_LCI_原単位項目1, T531_LCI_値1, T541_LCI_原単位値1, T551_入力値1) for
' the product class in Product_Data.Gai_No at the stage returned for 素材製造, then passes each to
' Table計算.File_Output. T5X1_Table_Create first clears its work and result tables. It then scans
' seven sheet sources: product, site consumables, site emissions, logistics, usage, disposal and
' recycling. For every distinct item it records which source it came from in TW521_LCI_原単位項目1 and
' its summed amount in TW531_LCI_値1. A second pass walks the distinct 区分 and key pairs in TW521:
' each 区分 0 key becomes one column, whose direct and indirect totals are multiplied by
' per-inventory unit values from TM_原単位, while other 区分 keys are written as single values at one
' inventory position. The order matters, because the second pass reads only what the first pass
' put into the work tables.
Partial Friend Class C06_リサイクル用データ計算_Table5
    Public Sub T5X1_Table_Create()
        Dim RSWTM As ADODB.Recordset
        Dim RSWTM1 As ADODB.Recordset
        Dim RSWTM2 As ADODB.Recordset
        Dim RSWTM3 As ADODB.Recordset
        Dim SQL_Sentence, Genn_Key As String
        Dim Record(20), Record2(6), Record3(4), Record4(5) As String
        Dim Pre_Kubun, T5_Seq_No As Short
        Dim area_sgStr(), LCI_FLAGGet(), Immed_IndirectGetSTR(), Items_Get() As String
        Dim Immed, Indirect, Value, Value1 As Double
        Dim Kikan_ED As Short
        Dim Record_All_Count As Integer
        Dim PreKEY As String
        Dim EventTable_Flag As Boolean
        Dim Check区分 As String

        '計上ステージ番号
        Dim Keijyou_Stageno As Short
        ' The stage number filters every sheet query below through its 計上ステージNO column, so only
        ' sheets booked to this stage contribute any item or amount.
        Keijyou_Stageno = Table計算.Keijou_Stage_Get("素材製造")
        ' Both work tables and all four result tables are emptied first. The later SELECTs on
        ' TW521 and TW531 do not filter by product class, so rows left from an earlier run would
        ' otherwise be counted again.
        Table計算.Table_Data_Delete("TW521_LCI_原単位項目1")
        Table計算.Table_Data_Delete("TW531_LCI_値1")
        Table計算.Table_Data_Delete("T521_LCI_原単位項目1")
        Table計算.Table_Data_Delete("T531_LCI_値1")
        Table計算.Table_Data_Delete("T541_LCI_原単位値1")
        Table計算.Table_Data_Delete("T551_入力値1")

        ' Record is a String array, so these flag slots hold "0". Index 0 is never used. Slots
        ' 1–14 carry the descriptive fields of a T521 row, and slots 15–20 hold the six source
        ' flags in the order product, site, logistics, usage, disposal, recycling.
        Record(15) = 0
        Record(16) = 0
        Record(17) = 0
        Record(18) = 0
        Record(19) = 0
        Record(20) = 0

        ' Lists the distinct product-sheet items for this stage and product class. GROUP BY acts
        ' as DISTINCT over class, 区分, key, sheet and 影響種別, and HAVING keeps only
        ' Product_Data.Gai_No. The same key on two sheets, or with two 影響種別 values, comes back as
        ' separate rows.
        SQL_Sentence = "SELECT "
        SQL_Sentence = SQL_Sentence & " A.製品分類NO,"
        SQL_Sentence = SQL_Sentence & " A.区分,"
        SQL_Sentence = SQL_Sentence & " A.製品DS項目キー,"
        SQL_Sentence = SQL_Sentence & " A.製品用シート名称NO,"
        SQL_Sentence = SQL_Sentence & " B.影響種別"
        SQL_Sentence = SQL_Sentence & " From "
        SQL_Sentence = SQL_Sentence & " TT_製品用シート_製品DS項目 A,TT_製品用シート B"
        SQL_Sentence = SQL_Sentence & " Where "
        SQL_Sentence = SQL_Sentence & " B.製品用シート名称NO = A.製品用シート名称NO And "
        SQL_Sentence = SQL_Sentence & " B.計上ステージNO = " & Keijyou_Stageno
        SQL_Sentence = SQL_Sentence & " GROUP BY "
        SQL_Sentence = SQL_Sentence & " A.製品分類NO,"
        SQL_Sentence = SQL_Sentence & " A.区分,"
        SQL_Sentence = SQL_Sentence & " A.製品DS項目キー,"
        SQL_Sentence = SQL_Sentence & " A.製品用シート名称NO,"
        SQL_Sentence = SQL_Sentence & " B.影響種別"
        SQL_Sentence = SQL_Sentence & " Having "
        SQL_Sentence = SQL_Sentence & " A.製品分類NO = " & Product_Data.Gai_No
        SQL_Sentence = SQL_Sentence & " ORDER BY "
        SQL_Sentence = SQL_Sentence & " A.区分, "
        SQL_Sentence = SQL_Sentence & " A.製品DS項目キー"
        RSWTM = New ADODB.Recordset
        RSWTM.Open(SQL_Sentence, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

        ' Each grouped item is handled once. RSWTM stays open while the amount query and both
        ' inserts run on the same connection.
        While RSWTM.EOF = False
            ' The raw 区分 and key go to C06_KMST.区分Change. Both work tables store its result rather
            ' than the raw 区分, while the amount lookup below still filters the sheet table on the
            ' raw 区分.
            Check区分 = C06_KMST.区分Change(Null_Check(RSWTM.Fields(1)), RSWTM.Fields(2).Value)
            ' A mapped value of "-2" drops the item entirely: it gets no TW521 row and no TW531
            ' row, so it never reaches the result tables.
            If Check区分 <> "-2" Then
                ' Writes one TW521 row per item with only the product flag set. The site sections
                ' below set the second flag, logistics the third, usage the fourth, disposal the
                ' fifth and recycling the sixth. A key arriving from several sections therefore
                ' leaves several rows, which the second pass folds together.
                SQL_Sentence = "INSERT INTO TW521_LCI_原単位項目1 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
                SQL_Sentence = SQL_Sentence & " VALUES("
                SQL_Sentence = SQL_Sentence & Product_Data.Gai_No & ","
                SQL_Sentence = SQL_Sentence & Check区分 & ","
                SQL_Sentence = SQL_Sentence & "'" & Replace(RSWTM.Fields(2).Value & "", "'", "''") & "',"
                SQL_Sentence = SQL_Sentence & "1,"
                SQL_Sentence = SQL_Sentence & "0,"
                SQL_Sentence = SQL_Sentence & "0,"
                SQL_Sentence = SQL_Sentence & "0,"
                SQL_Sentence = SQL_Sentence & "0,"
                SQL_Sentence = SQL_Sentence & "0)"
                EcoMDB.Conect.Execute(SQL_Sentence)

                ' Totals the weight for this item on this sheet. Weight rows are joined to product
                ' DS items through 製品DS項目NO = シーケンスNO, and both sides are matched on class and
                ' sheet number, along with the raw 区分 and the key.
                SQL_Sentence = "SELECT "
                SQL_Sentence = SQL_Sentence & " Sum(TT_製品用シート_重量.重量)"
                SQL_Sentence = SQL_Sentence & " From "
                SQL_Sentence = SQL_Sentence & " TT_製品用シート_重量, "
                SQL_Sentence = SQL_Sentence & " TT_製品用シート_製品DS項目 "
                SQL_Sentence = SQL_Sentence & " WHERE "
                SQL_Sentence = SQL_Sentence & " TT_製品用シート_重量.製品分類NO = " & Product_Data.Gai_No & " AND "
                SQL_Sentence = SQL_Sentence & " TT_製品用シート_製品DS項目.製品分類NO = " & Product_Data.Gai_No & " AND "
                SQL_Sentence = SQL_Sentence & " TT_製品用シート_重量.製品DS項目NO = TT_製品用シート_製品DS項目.シーケンスNO AND "
                SQL_Sentence = SQL_Sentence & " TT_製品用シート_製品DS項目.区分 = " & RSWTM.Fields(1).Value & " AND "
                SQL_Sentence = SQL_Sentence & " TT_製品用シート_製品DS項目.製品DS項目キー = '" & Replace(RSWTM.Fields(2).Value & "", "'", "''") & "' AND "
                SQL_Sentence = SQL_Sentence & " TT_製品用シート_重量.製品用シート名称NO = " & RSWTM.Fields(3).Value & " AND "
                SQL_Sentence = SQL_Sentence & " TT_製品用シート_重量.製品用シート名称NO = TT_製品用シート_製品DS項目.製品用シート名称NO"
                RSWTM1 = New ADODB.Recordset
                RSWTM1.Open(SQL_Sentence, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

                ' The amount is stored under the mapped 区分 together with the sheet's 影響種別. For
                ' example, a key on two 直接 sheets with weights 3 and 5 leaves two rows, which the
                ' second pass sums to 8.
                SQL_Sentence = "INSERT INTO TW531_LCI_値1 (製品分類NO,区分,キー,値,影響種別)"
                SQL_Sentence = SQL_Sentence & " VALUES("
                SQL_Sentence = SQL_Sentence & Product_Data.Gai_No & ","
                SQL_Sentence = SQL_Sentence & Check区分 & ","
                SQL_Sentence = SQL_Sentence & "'" & Replace(RSWTM.Fields(2).Value & "", "'", "''") & "',"
                ' An empty Null_Check result, as for a NULL sum when no weight row matches, writes
                ' 0 so the VALUES list stays complete.
                If Null_Check(RSWTM1.Fields(0)) = "" Then
                    SQL_Sentence = SQL_Sentence & "0"
                Else
                    SQL_Sentence = SQL_Sentence & RSWTM1.Fields(0).Value
                End If
                ' 影響種別 comes from the sheet header. The second pass sums TW531 separately for 直接
                ' and 間接, so other values are stored but never summed there.
                SQL_Sentence = SQL_Sentence & ",'" & Replace(RSWTM.Fields("影響種別").Value & "", "'", "''") & "')"

                EcoMDB.Conect.Execute(SQL_Sentence)
                ' RSWTM1 is opened anew for every item, so it is closed here before the next
                ' iteration replaces it.
                RSWTM1.Close()
            End If
            RSWTM.MoveNext()
        End While
        RSWTM.Close()

        ' Site consumables follow the same pattern. The header table supplies class, stage and
        ' 影響種別, and the child table supplies 区分 and 名称項目キー; HAVING again limits the rows to
        ' Product_Data.Gai_No.
        SQL_Sentence = "SELECT "
        SQL_Sentence = SQL_Sentence & " A.製品分類NO,"
        SQL_Sentence = SQL_Sentence & " B.区分,"
        SQL_Sentence = SQL_Sentence & " B.名称項目キー,"
        SQL_Sentence = SQL_Sentence & " A.サイト用シート名称NO,"
        SQL_Sentence = SQL_Sentence & " A.影響種別"
        SQL_Sentence = SQL_Sentence & " From "
        SQL_Sentence = SQL_Sentence & " TT_サイト用シート A,TT_サイト用シート_サイト消耗品 B"
        SQL_Sentence = SQL_Sentence & " Where "
        SQL_Sentence = SQL_Sentence & " A.計上ステージNO = " & Keijyou_Stageno & " And "
        SQL_Sentence = SQL_Sentence & " A.サイト用シート名称NO = B.サイト用シート名称NO"
        SQL_Sentence = SQL_Sentence & " GROUP BY "
        SQL_Sentence = SQL_Sentence & " A.製品分類NO,"
        SQL_Sentence = SQL_Sentence & " B.区分,"
        SQL_Sentence = SQL_Sentence & " B.名称項目キー,"
        SQL_Sentence = SQL_Sentence & " A.サイト用シート名称NO,"
        SQL_Sentence = SQL_Sentence & " A.影響種別"
        SQL_Sentence = SQL_Sentence & " Having "
        SQL_Sentence = SQL_Sentence & " A.製品分類NO = " & Product_Data.Gai_No
        SQL_Sentence = SQL_Sentence & " ORDER BY "
        SQL_Sentence = SQL_Sentence & " B.区分, "
        SQL_Sentence = SQL_Sentence & " B.名称項目キー"
        RSWTM = New ADODB.Recordset
        RSWTM.Open(SQL_Sentence, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

        While RSWTM.EOF = False
            Check区分 = C06_KMST.区分Change(Null_Check(RSWTM.Fields(1)), RSWTM.Fields(2).Value)
            If Check区分 <> "-2" Then
                ' Site items set the second flag, サイトデータフラグ, and consumables and emissions share
                ' that flag.
                SQL_Sentence = "INSERT INTO TW521_LCI_原単位項目1 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ )"
                SQL_Sentence = SQL_Sentence & " VALUES("
                SQL_Sentence = SQL_Sentence & Product_Data.Gai_No & ", "
                SQL_Sentence = SQL_Sentence & Check区分 & ", "
                SQL_Sentence = SQL_Sentence & "'" & Replace(RSWTM.Fields(2).Value & "", "'", "''") & "', "
                SQL_Sentence = SQL_Sentence & "0,"
                SQL_Sentence = SQL_Sentence & "1,"
                SQL_Sentence = SQL_Sentence & "0,"
                SQL_Sentence = SQL_Sentence & "0,"
                SQL_Sentence = SQL_Sentence & "0,"
                SQL_Sentence = SQL_Sentence & "0)"
                EcoMDB.Conect.Execute(SQL_Sentence)


                ' The amount for site consumables is Sum(台) over the child rows with this class,
                ' raw 区分, key and sheet number from the grouped row.
                SQL_Sentence = "SELECT Sum(台) From TT_サイト用シート_サイト消耗品"
                SQL_Sentence = SQL_Sentence & " WHERE "
                SQL_Sentence = SQL_Sentence & " 製品分類NO = " & Product_Data.Gai_No & " AND "
                SQL_Sentence = SQL_Sentence & " 区分 = " & RSWTM.Fields(1).Value & " AND "
                SQL_Sentence = SQL_Sentence & " 名称項目キー = '" & Replace(RSWTM.Fields(2).Value & "", "'", "''") & "' AND "
                SQL_Sentence = SQL_Sentence & " サイト用シート名称NO = " & RSWTM.Fields(3).Value

                RSWTM1 = New ADODB.Recordset
                RSWTM1.Open(SQL_Sentence, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

                SQL_Sentence = "INSERT INTO TW531_LCI_値1 (製品分類NO,区分,キー,値,影響種別)"
                SQL_Sentence = SQL_Sentence & " VALUES("
                SQL_Sentence = SQL_Sentence & Product_Data.Gai_No & ","
                SQL_Sentence = SQL_Sentence & Check区分 & ","
                SQL_Sentence = SQL_Sentence & "'" & Replace(RSWTM.Fields(2).Value & "", "'", "''") & "',"

                ' Uses the same zero fallback as the product section when the sum is empty.
                If Null_Check(RSWTM1.Fields(0)) = "" Then
                    SQL_Sentence = SQL_Sentence & "0"
                Else
                    SQL_Sentence = SQL_Sentence & RSWTM1.Fields(0).Value
                End If
                SQL_Sentence = SQL_Sentence & ",'" & Replace(RSWTM.Fields("影響種別").Value & "", "'", "''") & "')"

                EcoMDB.Conect.Execute(SQL_Sentence)
                RSWTM1.Close()
            End If
            RSWTM.MoveNext()
        End While

        RSWTM.Close()

        ' Site emissions use the query shape of the consumables section, joined to
        ' TT_サイト用シート_サイト排出物 instead.
        SQL_Sentence = "SELECT "
        SQL_Sentence = SQL_Sentence & " A.製品分類NO,"
        SQL_Sentence = SQL_Sentence & " B.区分,"
        SQL_Sentence = SQL_Sentence & " B.名称項目キー,"
        SQL_Sentence = SQL_Sentence & " A.サイト用シート名称NO,"
        SQL_Sentence = SQL_Sentence & " A.影響種別"
        SQL_Sentence = SQL_Sentence & " From "
        SQL_Sentence = SQL_Sentence & " TT_サイト用シート A,TT_サイト用シート_サイト排出物 B"
        SQL_Sentence = SQL_Sentence & " Where "
        SQL_Sentence = SQL_Sentence & " A.計上ステージNO = " & Keijyou_Stageno & " And "
        SQL_Sentence = SQL_Sentence & " A.サイト用シート名称NO = B.サイト用シート名称NO"
        SQL_Sentence = SQL_Sentence & " GROUP BY "
        SQL_Sentence = SQL_Sentence & " A.製品分類NO,"
        SQL_Sentence = SQL_Sentence & " B.区分,"
        SQL_Sentence = SQL_Sentence & " B.名称項目キー,"
        SQL_Sentence = SQL_Sentence & " A.サイト用シート名称NO,"
        SQL_Sentence = SQL_Sentence & " A.影響種別"
        SQL_Sentence = SQL_Sentence & " Having "
        SQL_Sentence = SQL_Sentence & " A.製品分類NO = " & Product_Data.Gai_No
        SQL_Sentence = SQL_Sentence & " ORDER BY B.区分,B.名称項目キー"
        RSWTM = New ADODB.Recordset
        RSWTM.Open(SQL_Sentence, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

        While RSWTM.EOF = False
            Check区分 = C06_KMST.区分Change(Null_Check(RSWTM.Fields(1)), RSWTM.Fields(2).Value)

            If Check区分 <> "-2" Then
                SQL_Sentence = " INSERT INTO TW521_LCI_原単位項目1 ( 製品分類NO, 区分, 原単位キー, 製品データフラグ, サイトデータフラグ, 物流データフラグ, 使用データフラグ, 廃棄データフラグ, リサイクルデータフラグ )"
                SQL_Sentence = SQL_Sentence & " VALUES("
                SQL_Sentence = SQL_Sentence & Product_Data.Gai_No & ","
                SQL_Sentence = SQL_Sentence & Check区分 & ","
                SQL_Sentence = SQL_Sentence & "'" & Replace(RSWTM.Fields(2).Value & "", "'", "''") & "',"
                SQL_Sentence = SQL_Sentence & "0,"
                SQL_Sentence = SQL_Sentence & "1,"
                SQL_Sentence = SQL_Sentence & "0,"
                SQL_Sentence = SQL_Sentence & "0,"
                SQL_Sentence = SQL_Sentence & "0,"
                SQL_Sentence = SQL_Sentence & "0)"
                EcoMDB.Conect.Execute(SQL_Sentence)

                ' Emission amounts are Sum(台) as well, filtered the same way as consumables.
                SQL_Sentence = "SELECT Sum(台) From TT_サイト用シート_サイト排出物"
                SQL_Sentence = SQL_Sentence & " WHERE "
                SQL_Sentence = SQL_Sentence & " 製品分類NO = " & Product_Data.Gai_No & " AND "
                SQL_Sentence = SQL_Sentence & " 区分 = " & RSWTM.Fields(1).Value & " AND "
                SQL_Sentence = SQL_Sentence & " 名称項目キー = '" & Replace(RSWTM.Fields(2).Value & "", "'", "''") & "' AND "
                SQL_Sentence = SQL_Sentence & " サイト用シート名称NO = " & RSWTM.Fields(3).Value
                RSWTM1 = New ADODB.Recordset
                RSWTM1.Open(SQL_Sentence, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

                SQL_Sentence = "INSERT INTO TW531_LCI_値1(製品分類NO,区分,キー,値,影響種別)"
                SQL_Sentence = SQL_Sentence & " VALUES("
                SQL_Sentence = SQL_Sentence & Product_Data.Gai_No & ","
                SQL_Sentence = SQL_Sentence & Check区分 & ","
                SQL_Sentence = SQL_Sentence & "'" & Replace(RSWTM.Fields(2).Value & "", "'", "''") & "',"
                If Null_Check(RSWTM1.Fields(0)) = "" Then
                    SQL_Sentence = SQL_Sentence & "0"
                Else
                    SQL_Sentence = SQL_Sentence & RSWTM1.Fields(0).Value
                End If
                SQL_Sentence = SQL_Sentence & ",'" & Replace(RSWTM.Fields("影響種別").Value & "", "'", "''") & "')"

                EcoMDB.Conect.Execute(SQL_Sentence)
                RSWTM1.Close()
            End If
            RSWTM.MoveNext()
        End While
        RSWTM.Close()

        '物流

        SQL_Sentence = "SELECT  データ区分NO From  TM_データ区分 WHERE  データ区分 = '控除'"
        RSWTM = New ADODB.Recordset
        RSWTM.Open(SQL_Sentence, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        ' Only the first row's データ区分NO is kept in Kikan_ED, and the lookup must return a row.
        ' Logistics, usage, disposal and recycling amounts whose データ区分NO equals this number are
        ' stored negated.
        Kikan_ED = RSWTM.Fields(0).Value
        RSWTM.Close()

        ' Logistics items add データ区分NO to the grouping. One key with two データ区分NO values therefore
        ' yields two items, each signed separately below.
        SQL_Sentence = "SELECT "
        SQL_Sentence = SQL_Sentence & " A.製品分類NO,"
        SQL_Sentence = SQL_Sentence & " B.区分,"
        SQL_Sentence = SQL_Sentence & " B.名称項目キー,"
        SQL_Sentence = SQL_Sentence & " A.物流シート名称NO,"
        SQL_Sentence = SQL_Sentence & " B.データ区分NO,"
        SQL_Sentence = SQL_Sentence & " A.影響種別"
        SQL_Sentence = SQL_Sentence & " From "
        SQL_Sentence = SQL_Sentence & " TT_物流シート A,TT_物流シート_物流データ B"
        SQL_Sentence = SQL_Sentence & " Where "
        SQL_Sentence = SQL_Sentence & " A.計上ステージNO = " & Keijyou_Stageno & " And "
        SQL_Sentence = SQL_Sentence & " A.物流シート名称NO = B.物流シート名称NO And "
        ' Only logistics rows with グループコード = 1 are read here, and the amount query repeats that
        ' filter so the two stay consistent.
        SQL_Sentence = SQL_Sentence & " B.グループコード = 1"
        SQL_Sentence = SQL_Sentence & " GROUP BY "
        SQL_Sentence = SQL_Sentence & " A.製品分類NO,"
        SQL_Sentence = SQL_Sentence & " B.区分,"
        SQL_Sentence = SQL_Sentence & " B.名称項目キー,"
        SQL_Sentence = SQL_Sentence & " A.物流シート名称NO,"
        SQL_Sentence = SQL_Sentence & " B.データ区分NO,"
        SQL_Sentence = SQL_Sentence & " A.影響種別"
        SQL_Sentence = SQL_Sentence & " HAVING A.製品分類NO = " & Product_Data.Gai_No
        SQL_Sentence = SQL_Sentence & " ORDER BY "
        SQL_Sentence = SQL_Sentence & " B.区分, "
        SQL_Sentence = SQL_Sentence & " B.名称項目キー"
        RSWTM = New ADODB.Recordset
        RSWTM.Open(SQL_Sentence, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

        While RSWTM.EOF = False
            Check区分 = C06_KMST.区分Change(Null_Check(RSWTM.Fields(1)), RSWTM.Fields(2).Value)
            If Check区分 <> "-2" Then
                SQL_Sentence = "INSERT INTO TW521_LCI_原単位項目1 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ )"
                SQL_Sentence = SQL_Sentence & " VALUES("
                SQL_Sentence = SQL_Sentence & Product_Data.Gai_No & ","
                SQL_Sentence = SQL_Sentence & Check区分 & ","
                SQL_Sentence = SQL_Sentence & "'" & Replace(RSWTM.Fields(2).Value & "", "'", "''") & "',"
                SQL_Sentence = SQL_Sentence & "0,"
                SQL_Sentence = SQL_Sentence & "0,"
                ' The third flag marks logistics.
                SQL_Sentence = SQL_Sentence & "1,"
                SQL_Sentence = SQL_Sentence & "0,"
                SQL_Sentence = SQL_Sentence & "0,"
                SQL_Sentence = SQL_Sentence & "0)"
                EcoMDB.Conect.Execute(SQL_Sentence)

                ' Sums 量 over the logistics rows for this class, raw 区分, key, group 1, sheet and
                ' データ区分NO. Because データ区分NO is part of the filter, deduction rows and ordinary rows
                ' of the same key are summed apart.
                SQL_Sentence = "SELECT Sum(量) From TT_物流シート_物流データ"
                SQL_Sentence = SQL_Sentence & " WHERE "
                SQL_Sentence = SQL_Sentence & " 製品分類NO = " & Product_Data.Gai_No & " AND "
                SQL_Sentence = SQL_Sentence & " 区分 = " & RSWTM.Fields(1).Value & " AND "
                SQL_Sentence = SQL_Sentence & " 名称項目キー = '" & Replace(RSWTM.Fields(2).Value & "", "'", "''") & "' AND "
                SQL_Sentence = SQL_Sentence & " グループコード = 1 AND "
                SQL_Sentence = SQL_Sentence & " 物流シート名称NO = " & RSWTM.Fields(3).Value
                SQL_Sentence = SQL_Sentence & " AND データ区分NO = " & RSWTM.Fields(4).Value & " "
                RSWTM1 = New ADODB.Recordset
                RSWTM1.Open(SQL_Sentence, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

                SQL_Sentence = "INSERT INTO TW531_LCI_値1(製品分類NO,区分,キー,値,影響種別)"
                SQL_Sentence = SQL_Sentence & " VALUES("
                SQL_Sentence = SQL_Sentence & Product_Data.Gai_No & ","
                SQL_Sentence = SQL_Sentence & Check区分 & ","
                SQL_Sentence = SQL_Sentence & "'" & Replace(RSWTM.Fields(2).Value & "", "'", "''") & "',"
                If Null_Check(RSWTM1.Fields(0)) = "" Then
                    SQL_Sentence = SQL_Sentence & "0"
                ElseIf RSWTM.Fields(4).Value = Kikan_ED Then
                    SQL_Sentence = SQL_Sentence & RSWTM1.Fields(0).Value * -1
                Else
                    SQL_Sentence = SQL_Sentence & RSWTM1.Fields(0).Value
                End If
                SQL_Sentence = SQL_Sentence & ",'" & Replace(RSWTM.Fields("影響種別").Value & "", "'", "''") & "')"
                EcoMDB.Conect.Execute(SQL_Sentence)
                RSWTM1.Close()
            End If
            RSWTM.MoveNext()
        End While
        RSWTM.Close()


        '使用
        SQL_Sentence = " SELECT "
        ' Usage items are grouped the same way as logistics, but without a group-code filter.
        SQL_Sentence = SQL_Sentence & " A.製品分類NO,"
        SQL_Sentence = SQL_Sentence & " B.区分,"
        SQL_Sentence = SQL_Sentence & " B.名称項目キー,"
        SQL_Sentence = SQL_Sentence & " A.使用シート名称NO,"
        SQL_Sentence = SQL_Sentence & " B.データ区分NO,"
        SQL_Sentence = SQL_Sentence & " A.影響種別"
        SQL_Sentence = SQL_Sentence & " From "
        SQL_Sentence = SQL_Sentence & " TT_使用シート A,TT_使用シート_使用データ B"
        SQL_Sentence = SQL_Sentence & " Where "
        SQL_Sentence = SQL_Sentence & " A.計上ステージNO = " & Keijyou_Stageno & " And "
        SQL_Sentence = SQL_Sentence & " A.使用シート名称NO = B.使用シート名称NO "
        SQL_Sentence = SQL_Sentence & " GROUP BY "
        SQL_Sentence = SQL_Sentence & " A.製品分類NO,"
        SQL_Sentence = SQL_Sentence & " B.区分,"
        SQL_Sentence = SQL_Sentence & " B.名称項目キー,"
        SQL_Sentence = SQL_Sentence & " A.使用シート名称NO,"
        SQL_Sentence = SQL_Sentence & " B.データ区分NO,"
        SQL_Sentence = SQL_Sentence & " A.影響種別"
        SQL_Sentence = SQL_Sentence & " HAVING A.製品分類NO = " & Product_Data.Gai_No
        SQL_Sentence = SQL_Sentence & " ORDER BY "
        SQL_Sentence = SQL_Sentence & " B.区分, "
        SQL_Sentence = SQL_Sentence & " B.名称項目キー"
        RSWTM = New ADODB.Recordset
        RSWTM.Open(SQL_Sentence, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

        While RSWTM.EOF = False
            Check区分 = C06_KMST.区分Change(Null_Check(RSWTM.Fields(1)), RSWTM.Fields(2).Value)
            If Check区分 <> "-2" Then
                SQL_Sentence = "INSERT INTO TW521_LCI_原単位項目1(製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ )"
                ' This insert is written as INSERT … SELECT of literal values instead of VALUES.
                ' It adds a TW521 row with the fourth flag, usage, set.
                SQL_Sentence = SQL_Sentence & " SELECT "
                SQL_Sentence = SQL_Sentence & Product_Data.Gai_No & ","
                SQL_Sentence = SQL_Sentence & Check区分 & ","
                SQL_Sentence = SQL_Sentence & "'" & Replace(RSWTM.Fields(2).Value & "", "'", "''") & "',"
                SQL_Sentence = SQL_Sentence & "0,"
                SQL_Sentence = SQL_Sentence & "0,"
                SQL_Sentence = SQL_Sentence & "0,"
                SQL_Sentence = SQL_Sentence & "1,"
                SQL_Sentence = SQL_Sentence & "0,"
                SQL_Sentence = SQL_Sentence & "0"
                EcoMDB.Conect.Execute(SQL_Sentence)

                ' The usage amount is Sum(量) for the same class, raw 区分, key, sheet and データ区分NO.
                SQL_Sentence = "SELECT Sum(量) From "
                SQL_Sentence = SQL_Sentence & " TT_使用シート_使用データ"
                SQL_Sentence = SQL_Sentence & " WHERE "
                SQL_Sentence = SQL_Sentence & " 製品分類NO = " & Product_Data.Gai_No & " AND "
                SQL_Sentence = SQL_Sentence & " 区分 = " & RSWTM.Fields(1).Value & " AND "
                SQL_Sentence = SQL_Sentence & " 名称項目キー = '" & Replace(RSWTM.Fields(2).Value & "", "'", "''") & "' AND "
                SQL_Sentence = SQL_Sentence & " 使用シート名称NO = " & RSWTM.Fields(3).Value
                SQL_Sentence = SQL_Sentence & " AND データ区分NO = " & RSWTM.Fields(4).Value & " "

                RSWTM1 = New ADODB.Recordset
                RSWTM1.Open(SQL_Sentence, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

                SQL_Sentence = "INSERT INTO TW531_LCI_値1 (製品分類NO,区分,キー,値,影響種別)"
                SQL_Sentence = SQL_Sentence & " VALUES("
                SQL_Sentence = SQL_Sentence & Product_Data.Gai_No & ","
                SQL_Sentence = SQL_Sentence & Check区分 & ","
                SQL_Sentence = SQL_Sentence & "'" & Replace(RSWTM.Fields(2).Value & "", "'", "''") & "',"
                If Null_Check(RSWTM1.Fields(0)) = "" Then
                    SQL_Sentence = SQL_Sentence & "0"
                ElseIf RSWTM.Fields(4).Value = Kikan_ED Then
                    SQL_Sentence = SQL_Sentence & RSWTM1.Fields(0).Value * -1
                Else
                    SQL_Sentence = SQL_Sentence & RSWTM1.Fields(0).Value
                End If
                SQL_Sentence = SQL_Sentence & ",'" & Replace(RSWTM.Fields("影響種別").Value & "", "'", "''") & "')"

                EcoMDB.Conect.Execute(SQL_Sentence)
                RSWTM1.Close()
            End If
            RSWTM.MoveNext()
        End While
        RSWTM.Close()

        '廃棄
        SQL_Sentence = "SELECT "
        ' Disposal items use the same grouping as usage, taken from the disposal sheet tables.
        SQL_Sentence = SQL_Sentence & " A.製品分類NO,"
        SQL_Sentence = SQL_Sentence & " B.区分,"
        SQL_Sentence = SQL_Sentence & " B.名称項目キー,"
        SQL_Sentence = SQL_Sentence & " A.廃棄シート名称NO,"
        SQL_Sentence = SQL_Sentence & " B.データ区分NO,"
        SQL_Sentence = SQL_Sentence & " A.影響種別"
        SQL_Sentence = SQL_Sentence & " From "
        SQL_Sentence = SQL_Sentence & " TT_廃棄シート A,TT_廃棄シート_廃棄データ B"
        SQL_Sentence = SQL_Sentence & " Where "
        SQL_Sentence = SQL_Sentence & " A.計上ステージNO = " & Keijyou_Stageno & " And "
        SQL_Sentence = SQL_Sentence & " A.廃棄シート名称NO = B.廃棄シート名称NO "
        SQL_Sentence = SQL_Sentence & " GROUP BY "
        SQL_Sentence = SQL_Sentence & " A.製品分類NO,"
        SQL_Sentence = SQL_Sentence & " B.区分,"
        SQL_Sentence = SQL_Sentence & " B.名称項目キー,"
        SQL_Sentence = SQL_Sentence & " A.廃棄シート名称NO,"
        SQL_Sentence = SQL_Sentence & " B.データ区分NO,"
        SQL_Sentence = SQL_Sentence & " A.影響種別"
        SQL_Sentence = SQL_Sentence & " HAVING A.製品分類NO = " & Product_Data.Gai_No
        SQL_Sentence = SQL_Sentence & " ORDER BY "
        SQL_Sentence = SQL_Sentence & " B.区分, "
        SQL_Sentence = SQL_Sentence & " B.名称項目キー"
        RSWTM = New ADODB.Recordset
        RSWTM.Open(SQL_Sentence, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

        While RSWTM.EOF = False
            Check区分 = C06_KMST.区分Change(Null_Check(RSWTM.Fields(1)), RSWTM.Fields(2).Value)
            If Check区分 <> "-2" Then
                SQL_Sentence = "INSERT INTO TW521_LCI_原単位項目1 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
                SQL_Sentence = SQL_Sentence & " VALUES("
                SQL_Sentence = SQL_Sentence & Product_Data.Gai_No & ","
                SQL_Sentence = SQL_Sentence & Check区分 & ","
                SQL_Sentence = SQL_Sentence & "'" & Replace(RSWTM.Fields(2).Value & "", "'", "''") & "',"
                SQL_Sentence = SQL_Sentence & "0,"
                SQL_Sentence = SQL_Sentence & "0,"
                SQL_Sentence = SQL_Sentence & "0,"
                SQL_Sentence = SQL_Sentence & "0,"
                ' The fifth flag marks disposal.
                SQL_Sentence = SQL_Sentence & "1,"
                SQL_Sentence = SQL_Sentence & "0)"
                EcoMDB.Conect.Execute(SQL_Sentence)

                ' Sums 量 for the disposal rows with this class, raw 区分, key, sheet and データ区分NO.
                SQL_Sentence = "SELECT Sum(量) From TT_廃棄シート_廃棄データ"
                SQL_Sentence = SQL_Sentence & " WHERE "
                SQL_Sentence = SQL_Sentence & " 製品分類NO = " & Product_Data.Gai_No & " AND "
                SQL_Sentence = SQL_Sentence & " 区分 = " & RSWTM.Fields(1).Value & " AND "
                SQL_Sentence = SQL_Sentence & " 名称項目キー = '" & Replace(RSWTM.Fields(2).Value & "", "'", "''") & "' AND "
                SQL_Sentence = SQL_Sentence & " 廃棄シート名称NO = " & RSWTM.Fields(3).Value
                SQL_Sentence = SQL_Sentence & " AND データ区分NO = " & RSWTM.Fields(4).Value & " "
                RSWTM1 = New ADODB.Recordset
                RSWTM1.Open(SQL_Sentence, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

                SQL_Sentence = "INSERT INTO TW531_LCI_値1(製品分類NO,区分,キー,値,影響種別)"
                SQL_Sentence = SQL_Sentence & " VALUES("
                SQL_Sentence = SQL_Sentence & Product_Data.Gai_No & ","
                SQL_Sentence = SQL_Sentence & Check区分 & ","
                SQL_Sentence = SQL_Sentence & "'" & Replace(RSWTM.Fields(2).Value & "", "'", "''") & "',"
                If Null_Check(RSWTM1.Fields(0)) = "" Then
                    SQL_Sentence = SQL_Sentence & "0"
                ElseIf RSWTM.Fields(4).Value = Kikan_ED Then
                    SQL_Sentence = SQL_Sentence & RSWTM1.Fields(0).Value * -1
                Else
                    SQL_Sentence = SQL_Sentence & RSWTM1.Fields(0).Value
                End If
                SQL_Sentence = SQL_Sentence & ",'" & Replace(RSWTM.Fields("影響種別").Value & "", "'", "''") & "')"

                EcoMDB.Conect.Execute(SQL_Sentence)
                RSWTM1.Close()
            End If
            RSWTM.MoveNext()
        End While
        RSWTM.Close()

        'リサイクル
        SQL_Sentence = "SELECT "
        ' Recycling items are grouped like disposal.
        SQL_Sentence = SQL_Sentence & " A.製品分類NO,"
        SQL_Sentence = SQL_Sentence & " B.区分,"
        SQL_Sentence = SQL_Sentence & " B.名称項目キー,"
        SQL_Sentence = SQL_Sentence & " A.リサイクルシート名称NO,"
        SQL_Sentence = SQL_Sentence & " B.データ区分NO,"
        SQL_Sentence = SQL_Sentence & " A.影響種別"
        SQL_Sentence = SQL_Sentence & " From "
        SQL_Sentence = SQL_Sentence & " TT_リサイクルシート A,TT_リサイクルシート_リサイクルデータ B"
        SQL_Sentence = SQL_Sentence & " Where "
        SQL_Sentence = SQL_Sentence & " A.計上ステージNO = " & Keijyou_Stageno & " And "
        SQL_Sentence = SQL_Sentence & " A.リサイクルシート名称NO = B.リサイクルシート名称NO "
        SQL_Sentence = SQL_Sentence & " GROUP BY "
        SQL_Sentence = SQL_Sentence & " A.製品分類NO,"
        SQL_Sentence = SQL_Sentence & " B.区分, "
        SQL_Sentence = SQL_Sentence & " B.名称項目キー,"
        SQL_Sentence = SQL_Sentence & " A.リサイクルシート名称NO,"
        SQL_Sentence = SQL_Sentence & " B.データ区分NO,"
        SQL_Sentence = SQL_Sentence & " A.影響種別"
        SQL_Sentence = SQL_Sentence & " HAVING A.製品分類NO = " & Product_Data.Gai_No
        SQL_Sentence = SQL_Sentence & " ORDER BY "
        SQL_Sentence = SQL_Sentence & " B.区分, "
        SQL_Sentence = SQL_Sentence & " B.名称項目キー"
        RSWTM = New ADODB.Recordset
        RSWTM.Open(SQL_Sentence, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

        While RSWTM.EOF = False
            Check区分 = C06_KMST.区分Change(Null_Check(RSWTM.Fields(1)), RSWTM.Fields(2).Value)
            If Check区分 <> "-2" Then
                SQL_Sentence = "INSERT INTO TW521_LCI_原単位項目1 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
                SQL_Sentence = SQL_Sentence & " VALUES("
                SQL_Sentence = SQL_Sentence & Product_Data.Gai_No & ","
                SQL_Sentence = SQL_Sentence & Check区分 & ","
                SQL_Sentence = SQL_Sentence & "'" & Replace(RSWTM.Fields(2).Value & "", "'", "''") & "',"
                SQL_Sentence = SQL_Sentence & "0,"
                SQL_Sentence = SQL_Sentence & "0,"
                SQL_Sentence = SQL_Sentence & "0,"
                SQL_Sentence = SQL_Sentence & "0,"
                SQL_Sentence = SQL_Sentence & "0,"
                ' The sixth flag marks recycling.
                SQL_Sentence = SQL_Sentence & "1)"
                EcoMDB.Conect.Execute(SQL_Sentence)


                ' Sums 量 for the recycling rows with the same filters as the other sections.
                SQL_Sentence = "SELECT Sum(量) From TT_リサイクルシート_リサイクルデータ"
                SQL_Sentence = SQL_Sentence & " WHERE "
                SQL_Sentence = SQL_Sentence & " 製品分類NO = " & Product_Data.Gai_No & " AND "
                SQL_Sentence = SQL_Sentence & " 区分 = " & RSWTM.Fields(1).Value & " AND "
                SQL_Sentence = SQL_Sentence & " 名称項目キー = '" & Replace(RSWTM.Fields(2).Value & "", "'", "''") & "' AND "
                SQL_Sentence = SQL_Sentence & " リサイクルシート名称NO = " & RSWTM.Fields(3).Value
                SQL_Sentence = SQL_Sentence & " AND データ区分NO = " & RSWTM.Fields(4).Value & " "
                RSWTM1 = New ADODB.Recordset
                RSWTM1.Open(SQL_Sentence, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

                SQL_Sentence = "INSERT INTO TW531_LCI_値1(製品分類NO,区分,キー,値,影響種別)"
                SQL_Sentence = SQL_Sentence & " VALUES("
                SQL_Sentence = SQL_Sentence & Product_Data.Gai_No & ","
                SQL_Sentence = SQL_Sentence & Check区分 & ","
                SQL_Sentence = SQL_Sentence & "'" & Replace(RSWTM.Fields(2).Value & "", "'", "''") & "',"
                If Null_Check(RSWTM1.Fields(0)) = "" Then
                    SQL_Sentence = SQL_Sentence & "0"

                ElseIf RSWTM.Fields(4).Value = Kikan_ED Then
                    SQL_Sentence = SQL_Sentence & RSWTM1.Fields(0).Value * -1

                Else
                    SQL_Sentence = SQL_Sentence & RSWTM1.Fields(0).Value
                End If
                SQL_Sentence = SQL_Sentence & ",'" & Replace(RSWTM.Fields("影響種別").Value & "", "'", "''") & "')"

                EcoMDB.Conect.Execute(SQL_Sentence)
                RSWTM1.Close()

            End If
            RSWTM.MoveNext()
        End While
        RSWTM.Close()

        ' The second pass reads one row per distinct 区分 and key across all sections, ordered by 区分
        ' and then by key. No class filter is needed, because TW521 was emptied at the start and
        ' every insert above used Product_Data.Gai_No.
        SQL_Sentence = "SELECT 製品分類NO,区分,原単位キー From TW521_LCI_原単位項目1 GROUP BY 製品分類NO,区分,原単位キー ORDER BY 区分,原単位キー"
        RSWTM = New ADODB.Recordset
        RSWTM.Open(SQL_Sentence, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

        Dim iPage As Short
        ' iPage numbers the columns. It starts at 1 and grows only after a 区分 0 key, so three 区分 0
        ' keys get 1, 2 and 3, and every later non-zero key shares 4.
        iPage = 1
        ' Pre_Kubun holds the previous row's 区分. Starting it at 0 makes the first row clear the
        ' flag slots.
        Pre_Kubun = 0
        ' Holds eleven column names, indexes 0–10, for 原単位GetItems. The loop copies results 0–10
        ' into Record(4)–Record(14), so the two lists must keep the same length.
        ReDim area_sgStr(10)
        Record_All_Count = 0
        area_sgStr(Record_All_Count) = "小分類1"
        Record_All_Count = Record_All_Count + 1
        area_sgStr(Record_All_Count) = "小分類2"
        Record_All_Count = Record_All_Count + 1
        area_sgStr(Record_All_Count) = "原単位名称日本語"
        Record_All_Count = Record_All_Count + 1
        area_sgStr(Record_All_Count) = "原単位名称英語"
        Record_All_Count = Record_All_Count + 1
        area_sgStr(Record_All_Count) = "単位"
        Record_All_Count = Record_All_Count + 1
        area_sgStr(Record_All_Count) = "出典"
        Record_All_Count = Record_All_Count + 1
        area_sgStr(Record_All_Count) = "データ基準年"
        Record_All_Count = Record_All_Count + 1
        area_sgStr(Record_All_Count) = "データ種類"
        Record_All_Count = Record_All_Count + 1
        area_sgStr(Record_All_Count) = "データ品質"
        Record_All_Count = Record_All_Count + 1
        area_sgStr(Record_All_Count) = "データ有効範囲"
        Record_All_Count = Record_All_Count + 1
        area_sgStr(Record_All_Count) = "備考"
        Record_All_Count = Record_All_Count + 1

        ' Holds two names for 特性化GetItems; results 0 and 1 go to Record(6) and Record(7).
        ReDim Immed_IndirectGetSTR(1)
        Record_All_Count = 0
        Immed_IndirectGetSTR(Record_All_Count) = "特性化係数名称日本語"
        Record_All_Count = Record_All_Count + 1
        Immed_IndirectGetSTR(Record_All_Count) = "特性化係数名称英語"
        Record_All_Count = Record_All_Count + 1


        ' Holds three names for インベGetItems, but only the first two results are copied into
        ' Record.
        ReDim LCI_FLAGGet(2)
        Record_All_Count = 0
        LCI_FLAGGet(Record_All_Count) = "インベントリ名称日本語"
        Record_All_Count = Record_All_Count + 1
        LCI_FLAGGet(Record_All_Count) = "インベントリ名称英語"
        Record_All_Count = Record_All_Count + 1
        LCI_FLAGGet(Record_All_Count) = "リサイクルリユースフラグ"
        Record_All_Count = Record_All_Count + 1

        ' Becomes True once any non-zero 区分 key is seen, and decides whether the extra T521 row is
        ' written after the loop.
        EventTable_Flag = False
        While RSWTM.EOF = False
            '縦の値取得
            Genn_Key = RSWTM.Fields(2).Value
            If RSWTM.Fields(1).Value <> 0 Then EventTable_Flag = True
            ' A 区分 0 key takes its descriptive fields from 原単位GetItems. Record(1)–Record(3) are
            ' the class, the key and its column number iPage.
            If RSWTM.Fields(1).Value = 0 Then
                Items_Get = C06_KMST.原単位GetItems(Genn_Key, area_sgStr)
                Record(1) = Product_Data.Gai_No
                Record(2) = Genn_Key
                Record(3) = iPage

                Record(4) = Items_Get(0)
                Record(5) = Items_Get(1)
                Record(6) = Items_Get(2)
                Record(7) = Items_Get(3)
                Record(8) = Items_Get(4)
                Record(9) = Items_Get(5)
                Record(10) = Items_Get(6)
                Record(11) = Items_Get(7)
                Record(12) = Items_Get(8)
                Record(13) = Items_Get(9)
                Record(14) = Items_Get(10)

            ElseIf RSWTM.Fields(1).Value = 1 Then
                ' A 区分 1 key takes its names from 特性化GetItems and its Japanese source from the
                ' lookup below.
                Items_Get = C06_KMST.特性化GetItems(Genn_Key, Immed_IndirectGetSTR)

                Record(6) = Items_Get(0)
                Record(7) = Items_Get(1)

                ' The 特性化係数 key is the first 14 characters of the key, with single quotes doubled
                ' so it stays one SQL literal.
                SQL_Sentence = "SELECT 出典日本語 From TM_特性化係数名称 WHERE 特性化係数キー = '" & Replace(Left(Genn_Key, 14), "'", "''") & "'"

                RSWTM1 = New ADODB.Recordset
                RSWTM1.Open(SQL_Sentence, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
                ' Reads only the first returned row, so a matching TM_特性化係数名称 row has to exist.
                Record(9) = Null_Check(RSWTM1.Fields(0))
                RSWTM1.Close()

                Record(1) = Product_Data.Gai_No
                Record(2) = Genn_Key
                Record(3) = iPage
                Record(4) = ""
                Record(5) = ""
                ' The unit is fixed to kg here, and the unused descriptive slots are blanked.
                Record(8) = "kg"
                Record(10) = ""
                Record(11) = ""
                Record(12) = ""
                Record(13) = ""
                Record(14) = ""
            ElseIf RSWTM.Fields(1).Value = 2 Then
                ' A 区分 2 key takes its two name fields from インベGetItems, with the unit fixed to kg
                ' and the other slots blank.
                Items_Get = C06_KMST.インベGetItems(Genn_Key, LCI_FLAGGet)

                Record(6) = Items_Get(0)
                Record(7) = Items_Get(1)

                Record(1) = Product_Data.Gai_No
                Record(2) = Genn_Key
                Record(3) = iPage
                Record(4) = ""
                Record(5) = ""
                Record(8) = "kg"
                Record(9) = ""
                Record(10) = ""
                Record(11) = ""
                Record(12) = ""
                Record(13) = ""
                Record(14) = ""
            End If

            ' Flag slots are cleared only when the previous row's 区分 was 0, or on the first row. A
            ' run of non-zero keys therefore builds up flags: if one has the site flag and the
            ' next has the recycling flag, the second ends with both set.
            If Pre_Kubun = 0 Then
                Record(15) = 0
                Record(16) = 0
                Record(17) = 0
                Record(18) = 0
                Record(19) = 0
                Record(20) = 0
            End If
            ' Each of the six counts checks whether any TW521 row for this 区分 and key carries that
            ' source's flag, and sets the matching slot to 1. For example, a key found in both the
            ' product and recycling sections gets Record(15) = 1 and Record(20) = 1. No count ever
            ' sets a slot back to 0.
            SQL_Sentence = "SELECT Count(*) From TW521_LCI_原単位項目1 WHERE 区分 = " & RSWTM.Fields(1).Value & " AND 原単位キー = '" & Replace(Genn_Key, "'", "''") & "' AND 製品データフラグ = 1"
            RSWTM1 = New ADODB.Recordset
            RSWTM1.Open(SQL_Sentence, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
            If RSWTM1.Fields(0).Value <> 0 Then Record(15) = 1
            RSWTM1.Close()

            SQL_Sentence = "SELECT Count(*) From TW521_LCI_原単位項目1 WHERE 区分 = " & RSWTM.Fields(1).Value & " AND 原単位キー = '" & Replace(Genn_Key, "'", "''") & "' AND サイトデータフラグ = 1"
            RSWTM1 = New ADODB.Recordset
            RSWTM1.Open(SQL_Sentence, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
            If RSWTM1.Fields(0).Value <> 0 Then Record(16) = 1
            RSWTM1.Close()

            SQL_Sentence = "SELECT Count(*) From TW521_LCI_原単位項目1 WHERE  区分 = " & RSWTM.Fields(1).Value & " AND 原単位キー = '" & Replace(Genn_Key, "'", "''") & "' AND 物流データフラグ = 1"
            RSWTM1 = New ADODB.Recordset
            RSWTM1.Open(SQL_Sentence, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
            If RSWTM1.Fields(0).Value <> 0 Then Record(17) = 1
            RSWTM1.Close()

            SQL_Sentence = "SELECT Count(*) From TW521_LCI_原単位項目1 WHERE 区分 = " & RSWTM.Fields(1).Value & " AND 原単位キー = '" & Replace(Genn_Key, "'", "''") & "' AND 使用データフラグ = 1"
            RSWTM1 = New ADODB.Recordset
            RSWTM1.Open(SQL_Sentence, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
            If RSWTM1.Fields(0).Value <> 0 Then Record(18) = 1
            RSWTM1.Close()

            SQL_Sentence = "SELECT Count(*) From TW521_LCI_原単位項目1 WHERE 区分 = " & RSWTM.Fields(1).Value & " AND 原単位キー = '" & Replace(Genn_Key, "'", "''") & "' AND 廃棄データフラグ = 1"
            RSWTM1 = New ADODB.Recordset
            RSWTM1.Open(SQL_Sentence, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
            If RSWTM1.Fields(0).Value <> 0 Then Record(19) = 1
            RSWTM1.Close()

            SQL_Sentence = "SELECT Count(*) From TW521_LCI_原単位項目1 WHERE 区分 = " & RSWTM.Fields(1).Value & " AND 原単位キー = '" & Replace(Genn_Key, "'", "''") & "' AND リサイクルデータフラグ = 1"
            RSWTM1 = New ADODB.Recordset
            RSWTM1.Open(SQL_Sentence, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
            If RSWTM1.Fields(0).Value <> 0 Then Record(20) = 1
            RSWTM1.Close()
            ' For every non-zero 区分, slots 1–14 are finally set to these fixed values: a blank
            ' key, 実測値, kg, and the current iPage. The last such Record is what the insert after
            ' the loop writes.
            If RSWTM.Fields(1).Value <> 0 Then
                Record(1) = Product_Data.Gai_No
                Record(2) = ""
                Record(3) = iPage
                Record(4) = ""
                Record(5) = ""
                Record(6) = "実測値"
                Record(7) = ""
                Record(8) = "kg"
                Record(9) = ""
                Record(10) = ""
                Record(11) = ""
                Record(12) = ""
                Record(13) = ""
                Record(14) = ""
            End If

            ' Each 区分 0 key adds its own T521 row, with the fields and flags gathered above.
            If RSWTM.Fields(1).Value = 0 Then
                Call 計算Table_LCI.T5XX_Table_Insert(1, "T521_LCI_原単位項目1", Record)
            End If

            If RSWTM.Fields(1).Value = 0 Then
                ' The vertical work table is cleared for each key, so it holds only this key's
                ' values from TM_原単位.
                Call Table計算.Table_Data_Delete("TW521_531_LCI_縦軸シーケンスNO1")
                SQL_Sentence = "INSERT INTO TW521_531_LCI_縦軸シーケンスNO1 (値,インベントリキー,原単位キー)"
                ' Builds the inventory key from 縦軸キー, a hyphen and 縦軸シーケンスNO padded to four
                ' digits, so a 縦軸キー of K with 縦軸シーケンスNO 7 gives K-0007. That form is what the next
                ' query joins to TM_インベントリ.インベントリキー.
                SQL_Sentence = SQL_Sentence & " SELECT 値, [TM_原単位].[縦軸キー] & '-' & Format([TM_原単位].[縦軸シーケンスNO],'0000') AS 式1, 原単位キー"
                SQL_Sentence = SQL_Sentence & " From TM_原単位"
                SQL_Sentence = SQL_Sentence & " WHERE 原単位キー = '" & Replace(Genn_Key, "'", "''") & "'"
                EcoMDB.Conect.Execute(SQL_Sentence)

                ' Lists the inventories with this key's unit value, if any, through a LEFT JOIN,
                ' so inventories without a value still appear with a NULL 値. Inventories with
                ' リサイクルリユースフラグ = 1 are left out, and 区分 0 inventories are always kept. Those with
                ' 区分 > 0 are kept only when a source table for this product class uses them with
                ' 区分 > 0.
                SQL_Sentence = "SELECT TW521_531_LCI_縦軸シーケンスNO1.値"
                SQL_Sentence = SQL_Sentence & " FROM TM_インベントリ LEFT JOIN TW521_531_LCI_縦軸シーケンスNO1 ON TM_インベントリ.インベントリキー = TW521_531_LCI_縦軸シーケンスNO1.インベントリキー"
                SQL_Sentence = SQL_Sentence & " WHERE TM_インベントリ.リサイクルリユースフラグ <> 1"
                SQL_Sentence = SQL_Sentence & "AND (TM_インベントリ.区分=0 OR (TM_インベントリ.区分>0 " & vbCrLf
                SQL_Sentence = SQL_Sentence & "AND (EXISTS(SELECT * FROM TT_製品用シート_製品DS項目 WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 製品DS項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                SQL_Sentence = SQL_Sentence & "OR EXISTS(SELECT * FROM TT_サイト用シート_サイト消耗品 WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                SQL_Sentence = SQL_Sentence & "OR EXISTS(SELECT * FROM TT_サイト用シート_サイト排出物 WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                SQL_Sentence = SQL_Sentence & "OR EXISTS(SELECT * FROM TT_物流シート_物流データ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                SQL_Sentence = SQL_Sentence & "OR EXISTS(SELECT * FROM TT_使用シート_使用データ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                SQL_Sentence = SQL_Sentence & "OR EXISTS(SELECT * FROM TT_廃棄シート_廃棄データ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                SQL_Sentence = SQL_Sentence & "OR EXISTS(SELECT * FROM TT_リサイクルシート_リサイクルデータ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                SQL_Sentence = SQL_Sentence & ")))" & vbCrLf
                ' Sorting by コード1, コード2, コード3 and シーケンスNO fixes the order in which T5_Seq_No
                ' counts.
                SQL_Sentence = SQL_Sentence & " ORDER BY TM_インベントリ.コード1, TM_インベントリ.コード2, TM_インベントリ.コード3, TM_インベントリ.シーケンスNO"

                RSWTM1 = New ADODB.Recordset
                RSWTM1.Open(SQL_Sentence, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

                ' T5_Seq_No is the 1-based position in that inventory list. It advances for every
                ' row, including NULL and zero values, so positions stay aligned with the full
                ' list.
                T5_Seq_No = 1
                ' Record2, Record3 and Record4 each start with the product class, and Record2 and
                ' Record4 also carry this key's 区分.
                Record2(1) = Product_Data.Gai_No
                Record2(2) = RSWTM.Fields(1).Value
                Record3(1) = Product_Data.Gai_No
                Record4(1) = Product_Data.Gai_No
                Record4(2) = RSWTM.Fields(1).Value

                ' Immed is the total 直接 amount for this key across all sections and sheets, with
                ' deductions already negative. A NULL sum, meaning no rows, becomes 0.
                SQL_Sentence = "SELECT Sum(値) From TW531_LCI_値1 WHERE 区分 = " & RSWTM.Fields(1).Value & " AND キー = '" & Replace(Genn_Key, "'", "''") & "' AND 影響種別='直接'"
                RSWTM2 = New ADODB.Recordset
                RSWTM2.Open(SQL_Sentence, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
                If IsDBNull(RSWTM2.Fields(0).Value) = False Then
                    Immed = Null_Check(RSWTM2.Fields(0))
                Else
                    Immed = 0
                End If
                RSWTM2.Close()

                ' Indirect is the same total taken over the 間接 rows.
                SQL_Sentence = "SELECT Sum(値) From TW531_LCI_値1 WHERE 区分 = " & RSWTM.Fields(1).Value & " AND キー = '" & Replace(Genn_Key, "'", "''") & "' AND 影響種別='間接'"
                RSWTM3 = New ADODB.Recordset
                RSWTM3.Open(SQL_Sentence, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
                If IsDBNull(RSWTM3.Fields(0).Value) = False Then
                    Indirect = Null_Check(RSWTM3.Fields(0))
                Else
                    Indirect = 0
                End If
                RSWTM3.Close()

                While RSWTM1.EOF = False
                    ' Only inventories with a non-NULL, non-zero unit value produce output, but
                    ' every row still advances the position counter.
                    If Null_Check(RSWTM1.Fields(0)) <> "" Then
                        If RSWTM1.Fields(0).Value <> 0 Then
                            ' Record3 stores the raw unit value at this inventory position and
                            ' column.
                            Record3(2) = T5_Seq_No
                            Record3(3) = iPage
                            Record3(4) = RSWTM1.Fields(0).Value

                            Record2(3) = T5_Seq_No
                            Record2(4) = iPage
                            ' The direct result is Immed × unit value, turned into text by Str and
                            ' Trim. Str always uses a period as the decimal separator, and Trim
                            ' drops the leading space Str gives non-negative numbers. For example,
                            ' Immed 2.5 and unit value 0.4 give "1".
                            Record2(5) = Trim(Str(Immed * RSWTM1.Fields(0).Value))
                            Record2(6) = "直接"
                            ' Zero products are not written; the text is compared numerically with
                            ' 0.
                            If Record2(5) <> 0 Then
                                Call 計算Table_LCI.T5XX_Table_Insert(2, "T531_LCI_値1", Record2)
                            End If

                            ' The indirect result is Indirect × unit value; with Indirect 0 it
                            ' becomes "0" and is skipped.
                            Record2(5) = Trim(Str(Indirect * RSWTM1.Fields(0).Value))
                            Record2(6) = "間接"
                            If Record2(5) <> 0 Then
                                Call 計算Table_LCI.T5XX_Table_Insert(2, "T531_LCI_値1", Record2)
                            End If

                            ' The unit value itself goes to T541 only when either total is
                            ' non-zero, so a key with no amount leaves no T541 rows.
                            If Immed <> 0 Or Indirect <> 0 Then
                                Call 計算Table_LCI.T5XX_Table_Insert(3, "T541_LCI_原単位値1", Record3)
                            End If
                        End If
                    End If
                    T5_Seq_No = T5_Seq_No + 1
                    RSWTM1.MoveNext()
                End While
                RSWTM1.Close()

                '---------------- Record入力 ------------
                Record4(1) = Product_Data.Gai_No
                Record4(2) = RSWTM.Fields(1).Value
                ' Record4 records the column's two totals in T551; both rows are written even when
                ' a total is 0.
                Record4(3) = iPage
                Record4(4) = Immed
                Record4(5) = "直接"
                ' Writes one T551 row for 直接 here and one for 間接 just below for each 区分 0 key.
                Call 計算Table_LCI.T5XX_Table_Insert(4, "T551_入力値1", Record4)
                Record4(4) = Indirect
                Record4(5) = "間接"
                Call 計算Table_LCI.T5XX_Table_Insert(4, "T551_入力値1", Record4)
            Else
                'イベントの値を取得
                T5_Seq_No = 計算Table_LCI.InventorySeqGet(Genn_Key, Product_Data.Gai_No)

                ' For a non-zero 区分 key, the vertical position comes from
                ' 計算Table_LCI.InventorySeqGet instead of the inventory list. The total is written
                ' as it stands, without any unit value; COUNT(*) tells whether any 直接 row exists
                ' at all.
                SQL_Sentence = "SELECT Sum(値),COUNT(*) From TW531_LCI_値1 WHERE 区分 = " & RSWTM.Fields(1).Value & " AND キー = '" & Replace(Genn_Key, "'", "''") & "' AND 影響種別='直接'"
                RSWTM2 = New ADODB.Recordset
                RSWTM2.Open(SQL_Sentence, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
                ' A T531 row is written only when at least one 直接 row exists. A NULL sum with rows
                ' present, as when all values are NULL, is written as 0.
                If RSWTM2.Fields(1).Value > 0 Then
                    If IsDBNull(RSWTM2.Fields(0).Value) = False Then
                        Value = Null_Check(RSWTM2.Fields(0))
                    Else
                        Value = 0
                    End If
                    RSWTM2.Close()

                    Record2(1) = Product_Data.Gai_No
                    Record2(2) = RSWTM.Fields(1).Value
                    Record2(3) = T5_Seq_No
                    Record2(4) = iPage
                    ' The value goes in unchanged, and Record2(4) is the current iPage, which all
                    ' non-zero keys after the last 区分 0 key share.
                    Record2(5) = Value
                    Record2(6) = "直接"
                    Call 計算Table_LCI.T5XX_Table_Insert(2, "T531_LCI_値1", Record2)
                Else
                    RSWTM2.Close()
                End If

                SQL_Sentence = "SELECT Sum(値),COUNT(*) From TW531_LCI_値1 WHERE 区分 = " & RSWTM.Fields(1).Value & " AND キー = '" & Replace(Genn_Key, "'", "''") & "' AND 影響種別='間接'"
                RSWTM3 = New ADODB.Recordset
                RSWTM3.Open(SQL_Sentence, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
                ' Applies the same rule to the 間接 total: it is written only when a row exists,
                ' with NULL becoming 0.
                If RSWTM3.Fields(1).Value > 0 Then
                    If IsDBNull(RSWTM3.Fields(0).Value) = False Then
                        Value1 = Null_Check(RSWTM3.Fields(0))
                    Else
                        Value1 = 0
                    End If
                    RSWTM3.Close()

                    Record2(1) = Product_Data.Gai_No
                    Record2(2) = RSWTM.Fields(1).Value
                    Record2(3) = T5_Seq_No
                    Record2(4) = iPage
                    Record2(5) = Value1
                    Record2(6) = "間接"
                    Call 計算Table_LCI.T5XX_Table_Insert(2, "T531_LCI_値1", Record2)
                Else
                    RSWTM3.Close()
                End If
            End If

            ' Only 区分 0 keys move the column number on.
            If RSWTM.Fields(1).Value = 0 Then
                iPage += 1
            End If

            ' Kept for the flag reset at the top of the next iteration.
            Pre_Kubun = RSWTM.Fields(1).Value
            RSWTM.MoveNext()
        End While
        RSWTM.Close()

        ' Adds a single extra T521 row, built from the last non-zero key's Record, when any
        ' non-zero key was seen. Its flags reflect the build-up across consecutive non-zero keys,
        ' and its シーケンスNO is the iPage after the last 区分 0 column.
        If EventTable_Flag = True Then
            Call 計算Table_LCI.T5XX_Table_Insert(1, "T521_LCI_原単位項目1", Record)
        End If

        ' Lists the T521 columns in the same order as Record slots 1–20.
        PreKEY = "製品分類NO,原単位キー,シーケンスNO,小分類1,小分類2,原単位名称日本語,原単位名称英語,単位,出典,データ基準年,データ種類,データ品質,データ有効範囲,備考,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ"
        ' Each result table goes to File_Output with its column list, a tab separator, a short
        ' code and a final column list, here シーケンスNO.
        Call Table計算.File_Output("T521_LCI_原単位項目1", PreKEY, vbTab, "T521", "シーケンスNO")
        PreKEY = "製品分類NO,区分,縦シーケンスNO,横シーケンスNO,値,影響種別"
        ' The T531 columns are listed in the same order as Record2 slots 1–6: class, 区分,
        ' T5_Seq_No, iPage, value and 影響種別.
        Call Table計算.File_Output("T531_LCI_値1", PreKEY, vbTab, "T531", "横シーケンスNO,縦シーケンスNO")
        PreKEY = "製品分類NO,縦シーケンスNO,横シーケンスNO,原単位値"
        ' The T541 columns follow the order of Record3 slots 1–4: class, T5_Seq_No, iPage and the
        ' unit value.
        Call Table計算.File_Output("T541_LCI_原単位値1", PreKEY, vbTab, "T541", "横シーケンスNO,縦シーケンスNO")
        PreKEY = "製品分類NO,区分,横シーケンスNO,値,影響種別"
        ' The T551 columns follow the order of Record4 slots 1–5: class, 区分, iPage, total and
        ' 影響種別.
        Call Table計算.File_Output("T551_入力値1", PreKEY, vbTab, "T551", "横シーケンスNO")

    End Sub

End Class
