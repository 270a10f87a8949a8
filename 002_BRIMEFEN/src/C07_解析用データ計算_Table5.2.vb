' Builds the analysis tables for the material-production stage of the current product in two
' phases that must run in this order. First, seven passes read the product, site consumable, site
' emission, logistics, use, disposal and recycling sheets. For each item they write a work row
' into TW521_LCI_原単位項目1 that marks its source, and a summed amount into TW531_LCI_値1. The second
' phase reads the work tables back, grouped by assembly, 区分 and key. Through
' 計算Table_LCI.T5XX_Table_Insert it fills T521 (columns), T531 (values), T541 (unit values) and
' T551 (input totals), then renumbers T521 and exports all four tables as tab-separated files.
Partial Friend Class C07_解析用データ計算_Table5

    ''' <summary>
    ''' Uses Product_Data.Prod_No as the product filter throughout. The work tables are both written
    ''' and re-read inside this method, so the second phase only sees rows produced by the first
    ''' phase of the same call.
    ''' </summary>
    Sub T5X1_Table_Create()

        Dim LCI_Table As String
        Dim Develop_No As Short
        Dim Old_Inventory As Short
        Dim Inventory_Count As Short
        Dim Bukumi_No As Integer
        Dim Bukumi_No_Old As Integer
        Dim DataS As ADODB.Recordset
        Dim DataS2 As ADODB.Recordset
        Dim DataS3 As ADODB.Recordset
        Dim DataS4 As ADODB.Recordset
        Dim Kubun As String
        Dim Inventory_Code As String
        Dim Taisyou_Items() As String
        Dim Taisyou_Items2() As String
        Dim Taisyou_Items3() As String
        Dim Key_Word As String
        Dim LCI_Tata() As String
        ' Slots 1 to 21 follow the T521 column order used in the final export; slot 0 is never
        ' filled. Slots 15 to 20 hold the six source flags and slot 21 holds the assembly number.
        Dim T521_Record(21) As String
        Dim T531_Record(7) As String
        Dim T541_Record(5) As String
        Dim T551_Record(6) As String
        ' Stage number of "素材製造"; every sheet query below is limited to sheets booked to this
        ' stage.
        Dim Steje_No As Short
        ' データ区分NO of the '控除' data division; amounts in that division are written with their sign
        ' flipped.
        Dim Kubun_C As Short
        ' Set once any work row with a non-zero 区分 is seen; it decides whether the trailing T521
        ' record is written after the loop.
        Dim T521_Flug As Boolean
        Dim Inventory_Fldcount As Integer
        ' Reserve_Single and Reserve_Single2 hold the direct and indirect totals of a 区分 0 column;
        ' Reserve_Single3 and Reserve_Single4 hold the same totals for non-zero 区分 rows.
        Dim Reserve_Single As Double
        Dim Reserve_Single2 As Double
        Dim Reserve_Single3 As Double
        Dim Reserve_Single4 As Double

        ' The stage number is concatenated unquoted into each sheet query, so it must be numeric.
        Steje_No = Table計算.Keijou_Stage_Get("素材製造")

        ' Both work tables and all four output tables are emptied first. The flag counts and value
        ' sums below read the work tables, so leftover rows from an earlier run would set extra
        ' flags and inflate the totals.
        Table計算.Table_Data_Delete("TW521_LCI_原単位項目1")
        Table計算.Table_Data_Delete("TW531_LCI_値1")
        Table計算.Table_Data_Delete("T521_LCI_原単位項目1")
        Table計算.Table_Data_Delete("T531_LCI_値1")
        Table計算.Table_Data_Delete("T541_LCI_原単位値1")
        Table計算.Table_Data_Delete("T551_入力値1")

        ' Flag slots start at "0" because the array is String and the first record may be inserted
        ' before any flag query sets them.
        T521_Record(15) = 0
        T521_Record(16) = 0
        T521_Record(17) = 0
        T521_Record(18) = 0
        T521_Record(19) = 0
        T521_Record(20) = 0

        '製品直接
        Key_Word = "SELECT A.製品分類NO,A.区分,A.製品DS項目キー,A.製品用シート名称NO,B.影響種別,B.部組NO"
        ' Product sheet pass: joins product DS items to product sheets of this stage and the
        ' selected assemblies. Grouping makes each combination of 区分, item key, sheet, 影響種別 and
        ' assembly appear once, and HAVING keeps only the current product.
        Key_Word = Key_Word & " FROM TT_製品用シート_製品DS項目 A,TT_製品用シート B"
        Key_Word = Key_Word & " WHERE "
        Key_Word = Key_Word & " B.製品用シート名称NO = A.製品用シート名称NO AND "
        Key_Word = Key_Word & " B.計上ステージNO = " & Steje_No & " AND "
        ' Bukumi_Sheet_Get supplies the assembly condition text that sits between the trailing AND
        ' and GROUP BY, so whatever it returns must be a complete condition on the named column.
        Key_Word = Key_Word & Product_Data.Bukumi_Sheet_Get("B.部組NO")
        Key_Word = Key_Word & " GROUP BY "
        Key_Word = Key_Word & " A.製品分類NO,"
        Key_Word = Key_Word & " A.区分,"
        Key_Word = Key_Word & " A.製品DS項目キー,"
        Key_Word = Key_Word & " A.製品用シート名称NO,"
        Key_Word = Key_Word & " B.影響種別,"
        Key_Word = Key_Word & " B.部組NO"
        Key_Word = Key_Word & " Having "
        Key_Word = Key_Word & " A.製品分類NO = " & Product_Data.Prod_No
        Key_Word = Key_Word & " ORDER BY A.区分,A.製品DS項目キー"

        DataS = New ADODB.Recordset
        ' A keyset, read-only cursor is enough here because the loop only reads forward and writes
        ' through separate Execute calls.
        DataS.Open(Key_Word, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
        Do While Not DataS.EOF
            ' 区分Change receives the raw 区分 and the item key and returns the 区分 to store. "-2"
            ' means skip the item, and any other returned text is written unquoted into the
            ' INSERT, so it must be numeric.
            Kubun = C07_KMST.区分Change(Null_Check(DataS.Fields(1)), DataS.Fields(2).Value)
            If Kubun <> "-2" Then
                ' Each pass writes one work row per item with exactly one source flag set to 1. In
                ' this pass it is 製品データフラグ, the fourth value below.
                Key_Word = "INSERT INTO TW521_LCI_原単位項目1 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ,部組NO)"
                Key_Word = Key_Word & " VALUES("
                Key_Word = Key_Word & Product_Data.Prod_No & ","
                Key_Word = Key_Word & Kubun & ","
                Key_Word = Key_Word & "'" & DataS.Fields(2).Value & "',"
                Key_Word = Key_Word & "1,"
                Key_Word = Key_Word & "0,"
                Key_Word = Key_Word & "0,"
                Key_Word = Key_Word & "0,"
                Key_Word = Key_Word & "0,"
                Key_Word = Key_Word & "0,"
                Key_Word = Key_Word & DataS.Fields("部組NO").Value & ")"
                EcoMDB.Conect.Execute(Key_Word)

                ' Totals the weights of this item on this sheet. Weight rows link to DS items
                ' through 製品DS項目NO = シーケンスNO, and the filter uses the raw 区分 from the grouped row,
                ' not the converted Kubun.
                Key_Word = "SELECT Sum(A.重量) FROM TT_製品用シート_重量 A,TT_製品用シート_製品DS項目 B"
                Key_Word = Key_Word & " WHERE "
                Key_Word = Key_Word & " A.製品分類NO = " & Product_Data.Prod_No & " AND "
                Key_Word = Key_Word & " B.製品分類NO = " & Product_Data.Prod_No & " AND "
                Key_Word = Key_Word & " A.製品DS項目NO = B.シーケンスNO AND "
                Key_Word = Key_Word & " B.区分 = " & DataS.Fields(1).Value & " AND "
                Key_Word = Key_Word & " B.製品DS項目キー = '" & DataS.Fields(2).Value & "' AND "
                Key_Word = Key_Word & " A.製品用シート名称NO = " & DataS.Fields(3).Value & " AND "
                Key_Word = Key_Word & " A.製品用シート名称NO = B.製品用シート名称NO"
                DataS2 = New ADODB.Recordset
                DataS2.Open(Key_Word, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

                ' The value row pairs the converted Kubun and key with the summed amount, so the
                ' second phase can sum it by 区分, key, 影響種別 and assembly.
                Key_Word = "INSERT INTO TW531_LCI_値1 (製品分類NO,区分,キー,値,影響種別,部組NO)"
                Key_Word = Key_Word & " VALUES("
                Key_Word = Key_Word & Product_Data.Prod_No & ","
                Key_Word = Key_Word & Kubun & ","
                Key_Word = Key_Word & "'" & DataS.Fields(2).Value & "',"
                ' Sum over no matching rows yields Null, and Null_Check gives an empty string for
                ' it, so such items still get a value row with 0 rather than being left out.
                If Null_Check(DataS2.Fields(0)) = "" Then
                    Key_Word = Key_Word & "0"
                Else
                    Key_Word = Key_Word & DataS2.Fields(0).Value
                End If
                Key_Word = Key_Word & ",'" & DataS.Fields("影響種別").Value & "',"
                Key_Word = Key_Word & DataS.Fields("部組NO").Value & ")"
                EcoMDB.Conect.Execute(Key_Word)
                ' The inner recordset is closed on each iteration before the next one is opened
                ' into the same variable.
                DataS2.Close()
            End If
            DataS.MoveNext()

        Loop
        DataS.Close()


        'サイト消耗品
        Key_Word = "SELECT A.製品分類NO,B.区分,B.名称項目キー,A.サイト用シート名称NO,A.影響種別,A.部組NO"
        ' Site consumables pass: same shape as the product pass, but the grouped columns come from
        ' the consumables table and the site flag is set.
        Key_Word = Key_Word & " FROM TT_サイト用シート A,TT_サイト用シート_サイト消耗品 B"
        Key_Word = Key_Word & " WHERE "
        Key_Word = Key_Word & " A.計上ステージNO = " & Steje_No & " AND "
        Key_Word = Key_Word & " A.サイト用シート名称NO = B.サイト用シート名称NO AND "
        Key_Word = Key_Word & Product_Data.Bukumi_Sheet_Get("A.部組NO")
        Key_Word = Key_Word & " GROUP BY "
        Key_Word = Key_Word & " A.製品分類NO,"
        Key_Word = Key_Word & " B.区分,"
        Key_Word = Key_Word & " B.名称項目キー,"
        Key_Word = Key_Word & " A.サイト用シート名称NO,"
        Key_Word = Key_Word & " A.影響種別,"
        Key_Word = Key_Word & " A.部組NO"
        Key_Word = Key_Word & " Having "
        Key_Word = Key_Word & " A.製品分類NO = " & Product_Data.Prod_No
        Key_Word = Key_Word & " ORDER BY B.区分,B.名称項目キー"

        DataS = New ADODB.Recordset
        DataS.Open(Key_Word, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
        Do While Not DataS.EOF
            ' Skipped items (-2) get neither a work row nor a value row, so they never reach the
            ' flag counts or sums below.
            Kubun = C07_KMST.区分Change(Null_Check(DataS.Fields(1)), DataS.Fields(2).Value)
            If Kubun <> "-2" Then
                Key_Word = "INSERT INTO TW521_LCI_原単位項目1 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ,部組NO)"
                Key_Word = Key_Word & " VALUES("
                Key_Word = Key_Word & Product_Data.Prod_No & ", "
                Key_Word = Key_Word & Kubun & ", "
                Key_Word = Key_Word & "'" & DataS.Fields(2).Value & "', "
                ' 0,1,0,0,0,0 sets サイトデータフラグ; the site emissions pass below sets the same column,
                ' so the two site sources share one flag.
                Key_Word = Key_Word & "0,"
                Key_Word = Key_Word & "1,"
                Key_Word = Key_Word & "0,"
                Key_Word = Key_Word & "0,"
                Key_Word = Key_Word & "0,"
                Key_Word = Key_Word & "0,"
                Key_Word = Key_Word & DataS.Fields("部組NO").Value & ")"
                EcoMDB.Conect.Execute(Key_Word)

                ' Sums the 台 column for this item and sheet, again filtering on the raw 区分.
                Key_Word = "SELECT Sum(台) From TT_サイト用シート_サイト消耗品"
                Key_Word = Key_Word & " WHERE "
                Key_Word = Key_Word & " 製品分類NO=" & Product_Data.Prod_No & " AND "
                Key_Word = Key_Word & " 区分 = " & DataS.Fields(1).Value & " AND "
                Key_Word = Key_Word & " 名称項目キー='" & DataS.Fields(2).Value & "' AND "
                Key_Word = Key_Word & " サイト用シート名称NO=" & DataS.Fields(3).Value

                DataS2 = New ADODB.Recordset
                DataS2.Open(Key_Word, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

                Key_Word = "INSERT INTO TW531_LCI_値1 (製品分類NO,区分,キー,値,影響種別,部組NO)"
                Key_Word = Key_Word & " VALUES("
                Key_Word = Key_Word & Product_Data.Prod_No & ","
                Key_Word = Key_Word & Kubun & ","
                Key_Word = Key_Word & "'" & DataS.Fields(2).Value & "',"
                If Null_Check(DataS2.Fields(0)) = "" Then
                    Key_Word = Key_Word & "0"
                Else
                    Key_Word = Key_Word & DataS2.Fields(0).Value
                End If
                Key_Word = Key_Word & ",'" & DataS.Fields("影響種別").Value & "',"
                Key_Word = Key_Word & DataS.Fields("部組NO").Value & ")"
                EcoMDB.Conect.Execute(Key_Word)
                DataS2.Close()
            End If
            DataS.MoveNext()
        Loop
        DataS.Close()

        'サイト副産物
        Key_Word = "SELECT A.製品分類NO,B.区分,B.名称項目キー,A.サイト用シート名称NO,A.影響種別,A.部組NO"
        ' Site emissions pass, reading TT_サイト用シート_サイト排出物 and otherwise identical to the
        ' consumables pass.
        Key_Word = Key_Word & " FROM TT_サイト用シート A,TT_サイト用シート_サイト排出物 B"
        Key_Word = Key_Word & " WHERE "
        Key_Word = Key_Word & " A.サイト用シート名称NO=B.サイト用シート名称NO AND "
        Key_Word = Key_Word & " A.計上ステージNO=" & Steje_No & " AND "
        Key_Word = Key_Word & Product_Data.Bukumi_Sheet_Get("A.部組NO")
        Key_Word = Key_Word & " GROUP BY "
        Key_Word = Key_Word & " A.製品分類NO,"
        Key_Word = Key_Word & " B.区分,"
        Key_Word = Key_Word & " B.名称項目キー,"
        Key_Word = Key_Word & " A.サイト用シート名称NO,"
        Key_Word = Key_Word & " A.影響種別,"
        Key_Word = Key_Word & " A.部組NO"
        Key_Word = Key_Word & " Having "
        Key_Word = Key_Word & " A.製品分類NO = " & Product_Data.Prod_No
        Key_Word = Key_Word & " ORDER BY B.区分,B.名称項目キー"

        DataS = New ADODB.Recordset
        DataS.Open(Key_Word, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
        Do While Not DataS.EOF
            Kubun = C07_KMST.区分Change(Null_Check(DataS.Fields(1)), DataS.Fields(2).Value)
            If Kubun <> "-2" Then
                Key_Word = "INSERT INTO TW521_LCI_原単位項目1 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ,部組NO)"
                Key_Word = Key_Word & " VALUES("
                Key_Word = Key_Word & Product_Data.Prod_No & ","
                Key_Word = Key_Word & Kubun & ","
                Key_Word = Key_Word & "'" & DataS.Fields(2).Value & "',"
                Key_Word = Key_Word & "0,"
                Key_Word = Key_Word & "1,"
                Key_Word = Key_Word & "0,"
                Key_Word = Key_Word & "0,"
                Key_Word = Key_Word & "0,"
                Key_Word = Key_Word & "0,"
                Key_Word = Key_Word & DataS.Fields("部組NO").Value & ")"
                EcoMDB.Conect.Execute(Key_Word)

                ' Amount for emissions is also the 台 total, with an empty sum written as 0 below.
                Key_Word = "SELECT Sum(台) From TT_サイト用シート_サイト排出物"
                Key_Word = Key_Word & " WHERE "
                Key_Word = Key_Word & " 製品分類NO=" & Product_Data.Prod_No & " AND "
                Key_Word = Key_Word & " 区分 = " & DataS.Fields(1).Value & " AND "
                Key_Word = Key_Word & " 名称項目キー='" & DataS.Fields(2).Value & "' AND "
                Key_Word = Key_Word & " サイト用シート名称NO=" & DataS.Fields(3).Value
                DataS2 = New ADODB.Recordset
                DataS2.Open(Key_Word, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

                Key_Word = "INSERT INTO TW531_LCI_値1(製品分類NO,区分,キー,値,影響種別,部組NO)"
                Key_Word = Key_Word & " VALUES("
                Key_Word = Key_Word & Product_Data.Prod_No & ","
                Key_Word = Key_Word & Kubun & ","
                Key_Word = Key_Word & "'" & DataS.Fields(2).Value & "',"
                If Null_Check(DataS2.Fields(0)) = "" Then
                    Key_Word = Key_Word & "0"
                Else
                    Key_Word = Key_Word & DataS2.Fields(0).Value
                End If
                Key_Word = Key_Word & ",'" & DataS.Fields("影響種別").Value & "',"
                Key_Word = Key_Word & DataS.Fields("部組NO").Value & ")"
                EcoMDB.Conect.Execute(Key_Word)
                DataS2.Close()
            End If
            DataS.MoveNext()
        Loop
        DataS.Close()

        '物流データ 
        Key_Word = "SELECT  データ区分NO From TM_データ区分 WHERE  データ区分 = '控除'"
        ' Read once before the logistics, use, disposal and recycling passes. The query must
        ' return a row, because Fields(0) is read without an EOF check.
        DataS = New ADODB.Recordset
        DataS.Open(Key_Word, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
        Kubun_C = DataS.Fields(0).Value
        DataS.Close()

        ' Logistics pass: データ区分NO is selected and grouped, so the same item appears once per data
        ' division and each division's amount is summed and signed separately.
        Key_Word = "SELECT A.製品分類NO,B.区分,B.名称項目キー,A.物流シート名称NO,B.データ区分NO,A.影響種別,A.部組NO"
        Key_Word = Key_Word & " FROM TT_物流シート A,TT_物流シート_物流データ B"
        Key_Word = Key_Word & " WHERE "
        Key_Word = Key_Word & " A.計上ステージNO = " & Steje_No & " AND "
        Key_Word = Key_Word & " A.物流シート名称NO = B.物流シート名称NO AND "
        ' Only logistics data with グループコード 1 is taken, both here and in the amount query below.
        Key_Word = Key_Word & " B.グループコード = 1 AND "
        Key_Word = Key_Word & Product_Data.Bukumi_Sheet_Get("A.部組NO")
        Key_Word = Key_Word & " GROUP BY "
        Key_Word = Key_Word & " A.製品分類NO,"
        Key_Word = Key_Word & " B.区分,"
        Key_Word = Key_Word & " B.名称項目キー,"
        Key_Word = Key_Word & " A.物流シート名称NO,"
        Key_Word = Key_Word & " B.データ区分NO,"
        Key_Word = Key_Word & " A.影響種別,"
        Key_Word = Key_Word & " A.部組NO"
        Key_Word = Key_Word & " HAVING A.製品分類NO = " & Product_Data.Prod_No
        Key_Word = Key_Word & " ORDER BY B.区分,B.名称項目キー"

        DataS = New ADODB.Recordset
        DataS.Open(Key_Word, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
        Do While Not DataS.EOF
            Kubun = C07_KMST.区分Change(Null_Check(DataS.Fields(1)), DataS.Fields(2).Value)
            If Kubun <> "-2" Then
                Key_Word = "INSERT INTO TW521_LCI_原単位項目1 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ,部組NO)"
                Key_Word = Key_Word & " VALUES("
                Key_Word = Key_Word & Product_Data.Prod_No & ","
                Key_Word = Key_Word & Kubun & ","
                Key_Word = Key_Word & "'" & DataS.Fields(2).Value & "',"
                Key_Word = Key_Word & "0,"
                Key_Word = Key_Word & "0,"
                ' The third flag, 物流データフラグ, marks logistics as the source.
                Key_Word = Key_Word & "1,"
                Key_Word = Key_Word & "0,"
                Key_Word = Key_Word & "0,"
                Key_Word = Key_Word & "0,"
                Key_Word = Key_Word & DataS.Fields("部組NO").Value & ")"
                EcoMDB.Conect.Execute(Key_Word)

                Key_Word = "SELECT Sum(量) From TT_物流シート_物流データ"
                Key_Word = Key_Word & " WHERE "
                Key_Word = Key_Word & " 製品分類NO = " & Product_Data.Prod_No & " AND "
                Key_Word = Key_Word & " 区分 = " & DataS.Fields(1).Value & " AND "
                Key_Word = Key_Word & " 名称項目キー = '" & DataS.Fields(2).Value & "' AND "
                Key_Word = Key_Word & " グループコード = 1 AND "
                Key_Word = Key_Word & " 物流シート名称NO = " & DataS.Fields(3).Value
                ' Adding データ区分NO keeps the '控除' amounts apart from the ordinary amounts of the
                ' same item and sheet.
                Key_Word = Key_Word & " AND データ区分NO = " & DataS.Fields(4).Value & " "
                DataS2 = New ADODB.Recordset
                DataS2.Open(Key_Word, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
                Key_Word = "INSERT INTO TW531_LCI_値1(製品分類NO,区分,キー,値,影響種別,部組NO)"
                Key_Word = Key_Word & " VALUES("
                Key_Word = Key_Word & Product_Data.Prod_No & ","
                Key_Word = Key_Word & Kubun & ","
                Key_Word = Key_Word & "'" & DataS.Fields(2).Value & "',"
                If Null_Check(DataS2.Fields(0)) = "" Then
                    Key_Word = Key_Word & "0"
                Else
                    ' Amounts in the '控除' division are stored negated. For example, a total of
                    ' 12.5 in that division is written as -12.5, so later sums by key subtract it
                    ' from the ordinary amounts.
                    If DataS.Fields(4).Value = Kubun_C Then
                        Key_Word = Key_Word & DataS2.Fields(0).Value * -1
                    Else
                        Key_Word = Key_Word & DataS2.Fields(0).Value
                    End If
                End If
                Key_Word = Key_Word & ",'" & DataS.Fields("影響種別").Value & "',"
                Key_Word = Key_Word & DataS.Fields("部組NO").Value & ")"
                EcoMDB.Conect.Execute(Key_Word)
                DataS2.Close()
            End If
            DataS.MoveNext()
        Loop
        DataS.Close()

        '使用データ 
        Key_Word = " SELECT A.製品分類NO,B.区分,B.名称項目キー,A.使用シート名称NO,B.データ区分NO,A.影響種別,A.部組NO"
        ' Use pass, with the same per-division grouping and '控除' negation as the logistics pass,
        ' setting 使用データフラグ.
        Key_Word = Key_Word & " From TT_使用シート A,TT_使用シート_使用データ B"
        Key_Word = Key_Word & " Where "
        Key_Word = Key_Word & " A.計上ステージNO = " & Steje_No & " AND "
        Key_Word = Key_Word & " A.使用シート名称NO = B.使用シート名称NO AND "
        Key_Word = Key_Word & Product_Data.Bukumi_Sheet_Get("A.部組NO")
        Key_Word = Key_Word & " GROUP BY "
        Key_Word = Key_Word & " A.製品分類NO,"
        Key_Word = Key_Word & " B.区分,"
        Key_Word = Key_Word & " B.名称項目キー,"
        Key_Word = Key_Word & " A.使用シート名称NO,"
        Key_Word = Key_Word & " B.データ区分NO,"
        Key_Word = Key_Word & " A.影響種別,"
        Key_Word = Key_Word & " A.部組NO"
        Key_Word = Key_Word & " HAVING A.製品分類NO = " & Product_Data.Prod_No
        Key_Word = Key_Word & " ORDER BY B.区分,B.名称項目キー"

        DataS = New ADODB.Recordset
        DataS.Open(Key_Word, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

        Do While Not DataS.EOF
            Kubun = C07_KMST.区分Change(Null_Check(DataS.Fields(1)), DataS.Fields(2).Value)
            If Kubun <> "-2" Then
                ' This insert uses the INSERT … SELECT form with constant values instead of
                ' VALUES, still producing one work row with the fourth flag (use) set; no closing
                ' parenthesis is appended because there is no VALUES list.
                Key_Word = "INSERT INTO TW521_LCI_原単位項目1(製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ,部組NO)"
                Key_Word = Key_Word & " SELECT "
                Key_Word = Key_Word & Product_Data.Prod_No & ","
                Key_Word = Key_Word & Kubun & ","
                Key_Word = Key_Word & "'" & DataS.Fields(2).Value & "',"
                Key_Word = Key_Word & "0,"
                Key_Word = Key_Word & "0,"
                Key_Word = Key_Word & "0,"
                Key_Word = Key_Word & "1,"
                Key_Word = Key_Word & "0,"
                Key_Word = Key_Word & "0,"
                Key_Word = Key_Word & DataS.Fields("部組NO").Value

                EcoMDB.Conect.Execute(Key_Word)

                ' Sums 量 for this item, sheet and data division of the use data.
                Key_Word = "SELECT Sum(量) From TT_使用シート_使用データ"
                Key_Word = Key_Word & " WHERE "
                Key_Word = Key_Word & " 製品分類NO = " & Product_Data.Prod_No & " AND "
                Key_Word = Key_Word & " 区分 = " & DataS.Fields(1).Value & " AND "
                Key_Word = Key_Word & " 名称項目キー = '" & DataS.Fields(2).Value & "' AND "
                Key_Word = Key_Word & " 使用シート名称NO = " & DataS.Fields(3).Value
                Key_Word = Key_Word & " AND データ区分NO = " & DataS.Fields(4).Value & " "
                DataS2 = New ADODB.Recordset
                DataS2.Open(Key_Word, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

                Key_Word = "INSERT INTO TW531_LCI_値1 (製品分類NO,区分,キー,値,影響種別,部組NO)"
                Key_Word = Key_Word & " VALUES("
                Key_Word = Key_Word & Product_Data.Prod_No & ","
                Key_Word = Key_Word & Kubun & ","
                Key_Word = Key_Word & "'" & DataS.Fields(2).Value & "',"
                If Null_Check(DataS2.Fields(0)) = "" Then
                    Key_Word = Key_Word & "0"
                Else
                    ' Same sign rule as logistics: a '控除' division amount enters the value table
                    ' as a negative number.
                    If DataS.Fields(4).Value = Kubun_C Then
                        Key_Word = Key_Word & DataS2.Fields(0).Value * -1
                    Else
                        Key_Word = Key_Word & DataS2.Fields(0).Value
                    End If
                End If
                Key_Word = Key_Word & ",'" & DataS.Fields("影響種別").Value & "',"
                Key_Word = Key_Word & DataS.Fields("部組NO").Value & ")"
                EcoMDB.Conect.Execute(Key_Word)
                DataS2.Close()
            End If
            DataS.MoveNext()
        Loop
        DataS.Close()

        '廃棄データ 
        Key_Word = "SELECT A.製品分類NO,B.区分,B.名称項目キー,A.廃棄シート名称NO,B.データ区分NO,A.影響種別,部組NO"
        ' Disposal pass; the select list names 部組NO unqualified, while grouping and the inserts
        ' use it as the assembly number read through Fields("部組NO").
        Key_Word = Key_Word & " FROM TT_廃棄シート A,TT_廃棄シート_廃棄データ B"
        Key_Word = Key_Word & " WHERE "
        Key_Word = Key_Word & " A.計上ステージNO=" & Steje_No & " AND "
        Key_Word = Key_Word & " A.廃棄シート名称NO=B.廃棄シート名称NO AND "
        Key_Word = Key_Word & Product_Data.Bukumi_Sheet_Get("A.部組NO")
        Key_Word = Key_Word & " GROUP BY "
        Key_Word = Key_Word & " A.製品分類NO,"
        Key_Word = Key_Word & " B.区分,"
        Key_Word = Key_Word & " B.名称項目キー,"
        Key_Word = Key_Word & " A.廃棄シート名称NO,"
        Key_Word = Key_Word & " B.データ区分NO,"
        Key_Word = Key_Word & " A.影響種別,"
        Key_Word = Key_Word & " A.部組NO"
        Key_Word = Key_Word & " HAVING A.製品分類NO = " & Product_Data.Prod_No
        Key_Word = Key_Word & " ORDER BY B.区分,B.名称項目キー"

        DataS = New ADODB.Recordset
        DataS.Open(Key_Word, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
        Do While Not DataS.EOF
            Kubun = C07_KMST.区分Change(Null_Check(DataS.Fields(1)), DataS.Fields(2).Value)
            If Kubun <> "-2" Then
                Key_Word = "INSERT INTO TW521_LCI_原単位項目1 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ,部組NO)"
                Key_Word = Key_Word & " VALUES("
                Key_Word = Key_Word & Product_Data.Prod_No & ","
                Key_Word = Key_Word & Kubun & ","
                Key_Word = Key_Word & "'" & DataS.Fields(2).Value & "',"
                Key_Word = Key_Word & "0,"
                Key_Word = Key_Word & "0,"
                Key_Word = Key_Word & "0,"
                Key_Word = Key_Word & "0,"
                ' The fifth flag, 廃棄データフラグ, marks disposal as the source.
                Key_Word = Key_Word & "1,"
                Key_Word = Key_Word & "0,"
                Key_Word = Key_Word & DataS.Fields("部組NO").Value & ")"
                EcoMDB.Conect.Execute(Key_Word)

                Key_Word = "SELECT Sum(量) From TT_廃棄シート_廃棄データ"
                Key_Word = Key_Word & " WHERE "
                Key_Word = Key_Word & " 製品分類NO = " & Product_Data.Prod_No & " AND "
                Key_Word = Key_Word & " 区分 = " & DataS.Fields(1).Value & " AND "
                Key_Word = Key_Word & " 名称項目キー = '" & DataS.Fields(2).Value & "' AND "
                Key_Word = Key_Word & " 廃棄シート名称NO = " & DataS.Fields(3).Value
                Key_Word = Key_Word & " AND データ区分NO = " & DataS.Fields(4).Value & " "
                DataS2 = New ADODB.Recordset
                DataS2.Open(Key_Word, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

                Key_Word = "INSERT INTO TW531_LCI_値1(製品分類NO,区分,キー,値,影響種別,部組NO)"
                Key_Word = Key_Word & " VALUES("
                Key_Word = Key_Word & Product_Data.Prod_No & ","
                Key_Word = Key_Word & Kubun & ","
                Key_Word = Key_Word & "'" & DataS.Fields(2).Value & "',"
                If Null_Check(DataS2.Fields(0)) = "" Then
                    Key_Word = Key_Word & "0"
                Else
                    ' Disposal amounts in the '控除' division are negated as well.
                    If DataS.Fields(4).Value = Kubun_C Then
                        Key_Word = Key_Word & DataS2.Fields(0).Value * -1
                    Else
                        Key_Word = Key_Word & DataS2.Fields(0).Value
                    End If
                End If
                Key_Word = Key_Word & ",'" & DataS.Fields("影響種別").Value & "',"
                Key_Word = Key_Word & DataS.Fields("部組NO").Value & ")"
                EcoMDB.Conect.Execute(Key_Word)
                DataS2.Close()
            End If
            DataS.MoveNext()
        Loop
        DataS.Close()

        'リサイクルデータ
        Key_Word = "SELECT A.製品分類NO,B.区分,B.名称項目キー,A.リサイクルシート名称NO,B.データ区分NO,A.影響種別,部組NO"
        ' Recycling pass, the last source, following the same pattern and setting リサイクルデータフラグ.
        Key_Word = Key_Word & " FROM TT_リサイクルシート A,TT_リサイクルシート_リサイクルデータ B"
        Key_Word = Key_Word & " WHERE "
        Key_Word = Key_Word & " A.計上ステージNO = " & Steje_No & " AND "
        Key_Word = Key_Word & " A.リサイクルシート名称NO = B.リサイクルシート名称NO AND "
        Key_Word = Key_Word & Product_Data.Bukumi_Sheet_Get("A.部組NO")
        Key_Word = Key_Word & " GROUP BY "
        Key_Word = Key_Word & " A.製品分類NO,"
        Key_Word = Key_Word & " B.区分, "
        Key_Word = Key_Word & " B.名称項目キー,"
        Key_Word = Key_Word & " A.リサイクルシート名称NO,"
        Key_Word = Key_Word & " B.データ区分NO,"
        Key_Word = Key_Word & " A.影響種別,"
        Key_Word = Key_Word & " A.部組NO"
        Key_Word = Key_Word & " HAVING A.製品分類NO = " & Product_Data.Prod_No
        Key_Word = Key_Word & " ORDER BY B.区分,B.名称項目キー"

        DataS = New ADODB.Recordset
        DataS.Open(Key_Word, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
        Do While Not DataS.EOF
            Kubun = C07_KMST.区分Change(Null_Check(DataS.Fields(1)), DataS.Fields(2).Value)
            If Kubun <> "-2" Then
                Key_Word = "INSERT INTO TW521_LCI_原単位項目1 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ,部組NO)"
                Key_Word = Key_Word & " VALUES("
                Key_Word = Key_Word & Product_Data.Prod_No & ","
                Key_Word = Key_Word & Kubun & ","
                Key_Word = Key_Word & "'" & DataS.Fields(2).Value & "',"
                Key_Word = Key_Word & "0,"
                Key_Word = Key_Word & "0,"
                Key_Word = Key_Word & "0,"
                Key_Word = Key_Word & "0,"
                Key_Word = Key_Word & "0,"
                ' The sixth flag marks recycling as the source.
                Key_Word = Key_Word & "1,"
                Key_Word = Key_Word & DataS.Fields("部組NO").Value & ")"
                EcoMDB.Conect.Execute(Key_Word)

                Key_Word = "SELECT Sum(量) From TT_リサイクルシート_リサイクルデータ"
                Key_Word = Key_Word & " WHERE "
                Key_Word = Key_Word & " 製品分類NO = " & Product_Data.Prod_No & " AND "
                Key_Word = Key_Word & " 区分 = " & DataS.Fields(1).Value & " AND "
                Key_Word = Key_Word & " 名称項目キー = '" & DataS.Fields(2).Value & "' AND "
                Key_Word = Key_Word & " リサイクルシート名称NO = " & DataS.Fields(3).Value
                Key_Word = Key_Word & " AND データ区分NO = " & DataS.Fields(4).Value & " "
                DataS2 = New ADODB.Recordset
                DataS2.Open(Key_Word, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

                Key_Word = "INSERT INTO TW531_LCI_値1(製品分類NO,区分,キー,値,影響種別,部組NO)"
                Key_Word = Key_Word & " VALUES("
                Key_Word = Key_Word & Product_Data.Prod_No & ","
                Key_Word = Key_Word & Kubun & ","
                Key_Word = Key_Word & "'" & DataS.Fields(2).Value & "',"
                If Null_Check(DataS2.Fields(0)) = "" Then
                    Key_Word = Key_Word & "0"
                Else
                    ' Recycling amounts in the '控除' division are negated too.
                    If DataS.Fields(4).Value = Kubun_C Then
                        Key_Word = Key_Word & DataS2.Fields(0).Value * -1
                    Else
                        Key_Word = Key_Word & DataS2.Fields(0).Value
                    End If
                End If
                Key_Word = Key_Word & ",'" & DataS.Fields("影響種別").Value & "',"
                Key_Word = Key_Word & DataS.Fields("部組NO").Value & ")"
                EcoMDB.Conect.Execute(Key_Word)
                DataS2.Close()
            End If
            DataS.MoveNext()
        Loop
        DataS.Close()

        '原単位項目３の作成
        Key_Word = "SELECT 製品分類NO,区分,原単位キー,部組NO From TW521_LCI_原単位項目1 GROUP BY 製品分類NO,区分,原単位キー,部組NO ORDER BY 部組NO,区分,原単位キー"
        ' Second phase: one row per distinct assembly, 区分 and key from the work table. Ordering by
        ' 部組NO first keeps each assembly's rows together, which the Develop_No reset relies on.
        ' Within an assembly, 区分 0 rows come first.
        DataS = New ADODB.Recordset
        DataS.Open(Key_Word, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

        ' Eleven field names (indexes 0 to 10) passed to 原単位GetItems. Its result is copied
        ' position by position into T521 slots 4 to 14, so this order must match the export column
        ' order from 小分類1 to 備考.
        ReDim Taisyou_Items(10)
        ' The counter only builds the array indexes; it ends at 11 and is not read afterwards.
        Inventory_Fldcount = 0
        Taisyou_Items(Inventory_Fldcount) = "小分類1"
        Inventory_Fldcount = Inventory_Fldcount + 1
        Taisyou_Items(Inventory_Fldcount) = "小分類2"
        Inventory_Fldcount = Inventory_Fldcount + 1
        Taisyou_Items(Inventory_Fldcount) = "原単位名称日本語"
        Inventory_Fldcount = Inventory_Fldcount + 1
        Taisyou_Items(Inventory_Fldcount) = "原単位名称英語"
        Inventory_Fldcount = Inventory_Fldcount + 1
        Taisyou_Items(Inventory_Fldcount) = "単位"
        Inventory_Fldcount = Inventory_Fldcount + 1
        Taisyou_Items(Inventory_Fldcount) = "出典"
        Inventory_Fldcount = Inventory_Fldcount + 1
        Taisyou_Items(Inventory_Fldcount) = "データ基準年"
        Inventory_Fldcount = Inventory_Fldcount + 1
        Taisyou_Items(Inventory_Fldcount) = "データ種類"
        Inventory_Fldcount = Inventory_Fldcount + 1
        Taisyou_Items(Inventory_Fldcount) = "データ品質"
        Inventory_Fldcount = Inventory_Fldcount + 1
        Taisyou_Items(Inventory_Fldcount) = "データ有効範囲"
        Inventory_Fldcount = Inventory_Fldcount + 1
        Taisyou_Items(Inventory_Fldcount) = "備考"
        Inventory_Fldcount = Inventory_Fldcount + 1

        ' Two name fields for characterisation keys; their results go into T521 slots 6 and 7.
        ReDim Taisyou_Items2(1)
        Inventory_Fldcount = 0
        Taisyou_Items2(Inventory_Fldcount) = "特性化係数名称日本語"
        Inventory_Fldcount = Inventory_Fldcount + 1
        Taisyou_Items2(Inventory_Fldcount) = "特性化係数名称英語"
        Inventory_Fldcount = Inventory_Fldcount + 1

        ' Three inventory fields are requested, but only the first two results (the names) are
        ' copied into the record.
        ReDim Taisyou_Items3(2)
        Inventory_Fldcount = 0
        Taisyou_Items3(Inventory_Fldcount) = "インベントリ名称日本語"
        Inventory_Fldcount = Inventory_Fldcount + 1
        Taisyou_Items3(Inventory_Fldcount) = "インベントリ名称英語"
        Inventory_Fldcount = Inventory_Fldcount + 1
        Taisyou_Items3(Inventory_Fldcount) = "リサイクルリユースフラグ"
        Inventory_Fldcount = Inventory_Fldcount + 1

        '計算
        Develop_No = 1
        ' Develop_No is the horizontal column number within an assembly and restarts at 1 for each
        ' assembly. Old_Inventory holds the 区分 of the previous row and controls whether the flag
        ' slots are cleared.
        Old_Inventory = 0
        ' Used only as a first-row marker so that Bukumi_No_Old is seeded from the first record
        ' before the change test.
        Bukumi_No = 0
        Bukumi_No_Old = 0

        T521_Flug = False

        Do While Not DataS.EOF
            ' On the first row the previous assembly is set equal to the current one, so the reset
            ' below does not fire.
            If Bukumi_No = 0 Then
                Bukumi_No_Old = DataS.Fields("部組NO").Value
                Bukumi_No = 1
            End If
            ' When the assembly changes, numbering restarts. For example, rows (assembly 1, key
            ' A), (assembly 1, key B), (assembly 2, key C), all 区分 0, get Develop_No 1, 2 and then
            ' 1.
            If Bukumi_No_Old <> DataS.Fields("部組NO").Value Then
                Develop_No = 1
                Old_Inventory = 0
                Bukumi_No_Old = DataS.Fields("部組NO").Value
            End If
            ' For non-zero 区分 rows this key is an inventory or characterisation key rather than a
            ' unit key; the same variable feeds both branches below.
            Inventory_Code = DataS.Fields(2).Value
            If DataS.Fields(1).Value <> 0 Then
                T521_Flug = True
            End If

            ' 区分 0 is a unit item: its descriptive columns come from the unit master via
            ' 原単位GetItems.
            If DataS.Fields(1).Value = 0 Then
                LCI_Tata = C07_KMST.原単位GetItems(Inventory_Code, Taisyou_Items)
                T521_Record(1) = Product_Data.Prod_No
                T521_Record(2) = Inventory_Code
                T521_Record(3) = Develop_No
                T521_Record(4) = LCI_Tata(0)
                T521_Record(5) = LCI_Tata(1)
                T521_Record(6) = LCI_Tata(2)
                T521_Record(7) = LCI_Tata(3)
                T521_Record(8) = LCI_Tata(4)
                T521_Record(9) = LCI_Tata(5)
                T521_Record(10) = LCI_Tata(6)
                T521_Record(11) = LCI_Tata(7)
                T521_Record(12) = LCI_Tata(8)
                T521_Record(13) = LCI_Tata(9)
                T521_Record(14) = LCI_Tata(10)

            ElseIf DataS.Fields(1).Value = 1 Then
                ' 区分 1 is a characterisation item. Its two names fill slots 6 and 7, and its
                ' source text is read from TM_特性化係数名称 using the first 14 characters of the key.
                LCI_Tata = C07_KMST.特性化GetItems(Inventory_Code, Taisyou_Items2)
                T521_Record(6) = LCI_Tata(0)
                T521_Record(7) = LCI_Tata(1)

                ' Fields(0) is read without an EOF check, so a characterisation key without a
                ' matching name row raises an error here.
                Key_Word = "SELECT 出典日本語 From TM_特性化係数名称 WHERE 特性化係数キー = '" & Left(Inventory_Code, 14) & "'"
                DataS2 = New ADODB.Recordset
                DataS2.Open(Key_Word, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
                T521_Record(9) = Null_Check(DataS2.Fields(0))
                DataS2.Close()

                T521_Record(1) = Product_Data.Prod_No
                T521_Record(2) = Inventory_Code
                T521_Record(3) = Develop_No
                T521_Record(4) = ""
                T521_Record(5) = ""
                ' Characterisation and inventory rows get a fixed unit of "kg" and blank
                ' classification columns.
                T521_Record(8) = "kg"
                T521_Record(10) = ""
                T521_Record(11) = ""
                T521_Record(12) = ""
                T521_Record(13) = ""
                T521_Record(14) = ""
            ElseIf DataS.Fields(1).Value = 2 Then
                ' 区分 2 is an inventory item: only its Japanese and English names are kept.
                LCI_Tata = C07_KMST.インベGetItems(Inventory_Code, Taisyou_Items3)
                T521_Record(6) = LCI_Tata(0)
                T521_Record(7) = LCI_Tata(1)
                T521_Record(1) = Product_Data.Prod_No
                T521_Record(2) = Inventory_Code
                T521_Record(3) = Develop_No
                T521_Record(4) = ""
                T521_Record(5) = ""
                T521_Record(8) = "kg"
                T521_Record(9) = ""
                T521_Record(10) = ""
                T521_Record(11) = ""
                T521_Record(12) = ""
                T521_Record(13) = ""
                T521_Record(14) = ""
            End If

            ' Flags are cleared only when the previous row was 区分 0 or an assembly has just
            ' started. After a non-zero row they are kept and only ever raised to 1, so
            ' consecutive non-zero rows combine their sources into the one trailing record.
            If Old_Inventory = 0 Then
                T521_Record(15) = 0
                T521_Record(16) = 0
                T521_Record(17) = 0
                T521_Record(18) = 0
                T521_Record(19) = 0
                T521_Record(20) = 0
            End If


            ' Each of the six count queries checks whether any work row for this 区分, key and
            ' assembly came from one source. A count above zero sets the matching flag slot, from
            ' 15 (product) to 20 (recycling).
            Key_Word = "SELECT Count(*) From TW521_LCI_原単位項目1 WHERE 区分=" & DataS.Fields(1).Value & " AND 原単位キー='" & Inventory_Code & "' AND 製品データフラグ=1 AND 部組NO="
            Key_Word = Key_Word & Null_Check(DataS.Fields("部組NO"))
            DataS2 = New ADODB.Recordset
            DataS2.Open(Key_Word, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
            If Not (DataS2.Fields(0).Value = 0) Then
                T521_Record(15) = 1
            End If
            DataS2.Close()

            ' Site flag: set when a consumables or emissions row exists for the item.
            Key_Word = "SELECT Count(*) From TW521_LCI_原単位項目1 WHERE 区分=" & DataS.Fields(1).Value & " AND 原単位キー='" & Inventory_Code & "' AND サイトデータフラグ=1 AND 部組NO="
            Key_Word = Key_Word & Null_Check(DataS.Fields("部組NO"))
            DataS2 = New ADODB.Recordset
            DataS2.Open(Key_Word, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
            If Not (DataS2.Fields(0).Value = 0) Then
                T521_Record(16) = 1
            End If
            DataS2.Close()

            ' Logistics flag.
            Key_Word = "SELECT Count(*) From TW521_LCI_原単位項目1 WHERE  区分=" & DataS.Fields(1).Value & " AND 原単位キー='" & Inventory_Code & "' AND 物流データフラグ=1 AND 部組NO="
            Key_Word = Key_Word & Null_Check(DataS.Fields("部組NO"))
            DataS2 = New ADODB.Recordset
            DataS2.Open(Key_Word, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
            If Not (DataS2.Fields(0).Value = 0) Then
                T521_Record(17) = 1
            End If
            DataS2.Close()

            ' Use flag.
            Key_Word = "SELECT Count(*) From TW521_LCI_原単位項目1 WHERE 区分=" & DataS.Fields(1).Value & " AND 原単位キー='" & Inventory_Code & "' AND 使用データフラグ=1 AND 部組NO="
            Key_Word = Key_Word & Null_Check(DataS.Fields("部組NO"))
            DataS2 = New ADODB.Recordset
            DataS2.Open(Key_Word, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
            If Not (DataS2.Fields(0).Value = 0) Then
                T521_Record(18) = 1
            End If
            DataS2.Close()

            ' Disposal flag.
            Key_Word = "SELECT Count(*) From TW521_LCI_原単位項目1 WHERE 区分=" & DataS.Fields(1).Value & " AND 原単位キー='" & Inventory_Code & "' AND 廃棄データフラグ=1 AND 部組NO="
            Key_Word = Key_Word & Null_Check(DataS.Fields("部組NO"))
            DataS2 = New ADODB.Recordset
            DataS2.Open(Key_Word, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
            If Not (DataS2.Fields(0).Value = 0) Then
                T521_Record(19) = 1
            End If
            DataS2.Close()

            ' Recycling flag.
            Key_Word = "SELECT Count(*) From TW521_LCI_原単位項目1 WHERE 区分=" & DataS.Fields(1).Value & " AND 原単位キー='" & Inventory_Code & "' AND リサイクルデータフラグ=1 AND 部組NO="
            Key_Word = Key_Word & Null_Check(DataS.Fields("部組NO"))
            DataS2 = New ADODB.Recordset
            DataS2.Open(Key_Word, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
            If Not (DataS2.Fields(0).Value = 0) Then
                T521_Record(20) = 1
            End If
            DataS2.Close()

            ' Non-zero rows overwrite the descriptive columns with a blank key, "実測値" and "kg".
            ' The trailing record written after the loop carries these values rather than the
            ' individual item names.
            If DataS.Fields(1).Value <> 0 Then
                T521_Record(1) = Product_Data.Prod_No
                T521_Record(2) = ""
                T521_Record(3) = Develop_No
                T521_Record(4) = ""
                T521_Record(5) = ""
                T521_Record(6) = "実測値"
                T521_Record(7) = ""
                T521_Record(8) = "kg"
                T521_Record(9) = ""
                T521_Record(10) = ""
                T521_Record(11) = ""
                T521_Record(12) = ""
                T521_Record(13) = ""
                T521_Record(14) = ""
            End If

            ' Only 区分 0 rows become T521 records straight away, with slot 21 set to the assembly.
            ' All non-zero rows are folded into the single record written after the loop.
            If DataS.Fields(1).Value = 0 Then
                T521_Record(21) = Null_Check(DataS.Fields("部組NO"))
                計算Table_LCI.T5XX_Table_Insert(1, "T521_LCI_原単位項目1", T521_Record)
            End If

            ' The assembly number goes into the last slot of the value, unit-value and input
            ' records for every row, whichever branch follows.
            T531_Record(7) = Null_Check(DataS.Fields("部組NO"))
            T541_Record(5) = Null_Check(DataS.Fields("部組NO"))
            T551_Record(6) = Null_Check(DataS.Fields("部組NO"))

            ' For a unit item, the vertical-axis work table is rebuilt from the unit master for
            ' this key alone, so it must be cleared before each insert.
            If DataS.Fields(1).Value = 0 Then
                Table計算.Table_Data_Delete("TW521_531_LCI_縦軸シーケンスNO1")
                Key_Word = "INSERT INTO TW521_531_LCI_縦軸シーケンスNO1 (値,インベントリキー,原単位キー)"
                ' Builds each vertical key as 縦軸キー, a hyphen, and the sequence number padded to
                ' four digits; for example, sequence 7 becomes "0007" after the hyphen. This must
                ' match the format of インベントリキー in TM_インベントリ for the join below to find values.
                Key_Word = Key_Word & " SELECT 値, [TM_原単位].[縦軸キー] & '-' & Format([TM_原単位].[縦軸シーケンスNO],'0000') AS 式1, 原単位キー"
                Key_Word = Key_Word & " FROM TM_原単位"
                Key_Word = Key_Word & " WHERE 原単位キー = '" & Inventory_Code & "'"
                EcoMDB.Conect.Execute(Key_Word)
                ' Lists every inventory row except those with リサイクルリユースフラグ 1. Inventories with 区分
                ' above 0 are included only if some sheet of this product uses them. The left join
                ' gives Null for inventories this unit has no value for, and the row order by code
                ' and sequence defines the vertical sequence numbers.
                Key_Word = "SELECT TW521_531_LCI_縦軸シーケンスNO1.値"
                Key_Word = Key_Word & " FROM TM_インベントリ LEFT JOIN TW521_531_LCI_縦軸シーケンスNO1 ON TM_インベントリ.インベントリキー = TW521_531_LCI_縦軸シーケンスNO1.インベントリキー"
                Key_Word = Key_Word & " WHERE TM_インベントリ.リサイクルリユースフラグ <> 1"
                Key_Word = Key_Word & "AND (TM_インベントリ.区分=0 OR (TM_インベントリ.区分>0 " & ControlChars.NewLine
                Key_Word = Key_Word & "AND (EXISTS(SELECT * FROM TT_製品用シート_製品DS項目 WHERE 製品分類NO = " & Product_Data.Prod_No & " AND 区分>0 AND 製品DS項目キー = TM_インベントリ.インベントリキー)" & ControlChars.NewLine
                Key_Word = Key_Word & "OR EXISTS(SELECT * FROM TT_サイト用シート_サイト消耗品 WHERE 製品分類NO = " & Product_Data.Prod_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & ControlChars.NewLine
                Key_Word = Key_Word & "OR EXISTS(SELECT * FROM TT_サイト用シート_サイト排出物 WHERE 製品分類NO = " & Product_Data.Prod_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & ControlChars.NewLine
                Key_Word = Key_Word & "OR EXISTS(SELECT * FROM TT_物流シート_物流データ WHERE 製品分類NO = " & Product_Data.Prod_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & ControlChars.NewLine
                Key_Word = Key_Word & "OR EXISTS(SELECT * FROM TT_使用シート_使用データ WHERE 製品分類NO = " & Product_Data.Prod_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & ControlChars.NewLine
                Key_Word = Key_Word & "OR EXISTS(SELECT * FROM TT_廃棄シート_廃棄データ WHERE 製品分類NO = " & Product_Data.Prod_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & ControlChars.NewLine
                Key_Word = Key_Word & "OR EXISTS(SELECT * FROM TT_リサイクルシート_リサイクルデータ WHERE 製品分類NO = " & Product_Data.Prod_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & ControlChars.NewLine
                Key_Word = Key_Word & ")))" & ControlChars.NewLine
                Key_Word = Key_Word & " ORDER BY TM_インベントリ.コード1, TM_インベントリ.コード2, TM_インベントリ.コード3, TM_インベントリ.シーケンスNO"

                DataS2 = New ADODB.Recordset
                DataS2.Open(Key_Word, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
                ' Inventory_Count is the vertical position. It advances for every listed
                ' inventory, including those skipped for a Null or zero value, so positions stay
                ' aligned with the inventory order.
                Inventory_Count = 1
                T531_Record(1) = Product_Data.Prod_No
                T531_Record(2) = DataS.Fields(1).Value
                T541_Record(1) = Product_Data.Prod_No
                T551_Record(1) = Product_Data.Prod_No
                T551_Record(2) = DataS.Fields(1).Value

                '値の単位生成のための生成量
                Key_Word = "SELECT Sum(値) From TW531_LCI_値1 WHERE 区分 = " & DataS.Fields(1).Value & " AND キー = '" & Inventory_Code & "' AND 影響種別='直接' AND 部組NO="
                ' Total direct amount of this unit item within the assembly, summed over all
                ' sources; '控除' amounts were stored negative, so they reduce it.
                Key_Word = Key_Word & Null_Check(DataS.Fields("部組NO"))
                DataS3 = New ADODB.Recordset
                DataS3.Open(Key_Word, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
                ' Null_Check is reached only when the sum is not Null; an empty sum gives 0.
                If Not IsDBNull(DataS3.Fields(0).Value) Then
                    Reserve_Single = Null_Check(DataS3.Fields(0))
                Else
                    Reserve_Single = 0
                End If
                DataS3.Close()

                '値の単位生成のための生成量
                Key_Word = "SELECT Sum(値) From TW531_LCI_値1 WHERE 区分 = " & DataS.Fields(1).Value & " AND キー = '" & Inventory_Code & "' AND 影響種別='間接' AND 部組NO="
                ' The same total for indirect (間接) amounts, kept separately so that two value rows
                ' can be written per inventory.
                Key_Word = Key_Word & Null_Check(DataS.Fields("部組NO"))
                DataS4 = New ADODB.Recordset
                DataS4.Open(Key_Word, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
                If Not IsDBNull(DataS4.Fields(0).Value) Then
                    Reserve_Single2 = Null_Check(DataS4.Fields(0))
                Else
                    Reserve_Single2 = 0
                End If
                DataS4.Close()
                ' Each inventory with a non-zero unit value produces a unit-value row and up to
                ' two value rows.
                Do While Not DataS2.EOF
                    ' The Null check must come first: the left join returns Null for inventories
                    ' the unit does not cover, and comparing Null with 0 would fail.
                    If Null_Check(DataS2.Fields(0)) <> "" Then
                        If DataS2.Fields(0).Value <> 0 Then
                            T541_Record(2) = Inventory_Count
                            T541_Record(3) = Develop_No
                            T541_Record(4) = DataS2.Fields(0).Value
                            T531_Record(3) = Inventory_Count
                            T531_Record(4) = Develop_No
                            ' Value = amount × unit value. Str gives a leading space for
                            ' non-negative numbers and Trim removes it; for example, an amount of
                            ' 2 and a unit value of 0.5 give " 1" and then "1".
                            T531_Record(5) = Trim(Str(Reserve_Single * DataS2.Fields(0).Value))
                            T531_Record(6) = "直接"
                            ' The string value is compared with 0 numerically, so a zero product,
                            ' such as from a zero direct total, is not inserted.
                            If (T531_Record(5)) <> 0 Then
                                計算Table_LCI.T5XX_Table_Insert(2, "T531_LCI_値1", T531_Record)
                            End If
                            ' The same product for the indirect total; the record is reused with
                            ' only slots 5 and 6 changed.
                            T531_Record(5) = Trim(Str(Reserve_Single2 * DataS2.Fields(0).Value))
                            T531_Record(6) = "間接"
                            If (T531_Record(5)) <> 0 Then
                                計算Table_LCI.T5XX_Table_Insert(2, "T531_LCI_値1", T531_Record)
                            End If

                            ' The unit value is recorded only when the unit has some direct or
                            ' indirect amount, so unused units add no T541 rows.
                            If Reserve_Single <> 0 Or Reserve_Single2 <> 0 Then
                                計算Table_LCI.T5XX_Table_Insert(3, "T541_LCI_原単位値1", T541_Record)
                            End If

                        End If
                    End If
                    ' Advances even when the row was skipped, for the position rule above.
                    Inventory_Count = Inventory_Count + 1
                    DataS2.MoveNext()
                Loop
                DataS2.Close()
                ' T551 gets two rows per unit column, direct and indirect. They are written even
                ' when the totals are 0, unlike the value rows above.
                T551_Record(1) = Product_Data.Prod_No
                T551_Record(2) = DataS.Fields(1).Value
                T551_Record(3) = Develop_No
                T551_Record(4) = Reserve_Single
                T551_Record(5) = "直接"
                計算Table_LCI.T5XX_Table_Insert(4, "T551_入力値1", T551_Record)
                T551_Record(4) = Reserve_Single2
                T551_Record(5) = "間接"
                計算Table_LCI.T5XX_Table_Insert(4, "T551_入力値1", T551_Record)
            Else
                ' Non-zero 区分 items have no unit-value matrix. Their vertical position comes from
                ' InventorySeqGet, and the summed amount itself is the value.
                Inventory_Count = 計算Table_LCI.InventorySeqGet(Inventory_Code, Product_Data.Prod_No)
                ' COUNT(*) is read alongside the sum because Sum over no rows is Null. A value row
                ' is written only when at least one direct work row exists, even if its amounts
                ' sum to 0.
                Key_Word = "SELECT Sum(値),COUNT(*) From TW531_LCI_値1 WHERE 区分 = " & DataS.Fields(1).Value & " AND キー = '" & Inventory_Code & "' AND 影響種別='直接' AND 部組NO="
                Key_Word = Key_Word & Null_Check(DataS.Fields("部組NO"))

                DataS3 = New ADODB.Recordset
                DataS3.Open(Key_Word, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
                If DataS3.Fields(1).Value > 0 Then
                    If Not IsDBNull(DataS3.Fields(0).Value) Then
                        Reserve_Single3 = Null_Check(DataS3.Fields(0))
                    Else
                        Reserve_Single3 = 0
                    End If
                    T531_Record(1) = Product_Data.Prod_No
                    T531_Record(2) = DataS.Fields(1).Value
                    T531_Record(3) = Inventory_Count
                    T531_Record(4) = Develop_No
                    ' Unlike the unit-item path, the value is stored as the raw double, not
                    ' formatted with Str and Trim.
                    T531_Record(5) = Reserve_Single3
                    T531_Record(6) = "直接"
                    計算Table_LCI.T5XX_Table_Insert(2, "T531_LCI_値1", T531_Record)
                End If
                DataS3.Close()

                Key_Word = "SELECT Sum(値),COUNT(*) From TW531_LCI_値1 WHERE 区分 = " & DataS.Fields(1).Value & " AND キー = '" & Inventory_Code & "' AND 影響種別='間接' AND 部組NO="
                Key_Word = Key_Word & Null_Check(DataS.Fields("部組NO"))

                DataS4 = New ADODB.Recordset
                DataS4.Open(Key_Word, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
                ' Same rule for indirect amounts: write only when at least one indirect work row
                ' exists.
                If DataS4.Fields(1).Value > 0 Then
                    If Not IsDBNull(DataS4.Fields(0).Value) Then
                        Reserve_Single4 = Null_Check(DataS4.Fields(0))
                    Else
                        Reserve_Single4 = 0
                    End If
                    T531_Record(1) = Product_Data.Prod_No
                    T531_Record(2) = DataS.Fields(1).Value
                    T531_Record(3) = Inventory_Count
                    T531_Record(4) = Develop_No
                    T531_Record(5) = Reserve_Single4
                    T531_Record(6) = "間接"
                    計算Table_LCI.T5XX_Table_Insert(2, "T531_LCI_値1", T531_Record)
                End If
                DataS4.Close()
            End If
            '行末設定

            If DataS.Fields(1).Value = 0 Then
                ' Develop_No advances only after 区分 0 rows. For example, if an assembly has three
                ' unit rows (columns 1 to 3), all its non-zero rows then share column 4.
                Develop_No = Develop_No + 1
            End If

            ' Remembered so that the next row knows whether to clear the flag slots.
            Old_Inventory = DataS.Fields(1).Value

            DataS.MoveNext()

        Loop
        DataS.Close()

        ' The trailing record holds the state left by the last rows: combined flags, "実測値", the
        ' current Develop_No, and in slot 21 the assembly from the last 区分 0 row. It is written
        ' once, only if a non-zero 区分 row occurred.
        If T521_Flug = True Then
            計算Table_LCI.T5XX_Table_Insert(1, "T521_LCI_原単位項目1", T521_Record)
        End If
        計算Table_LCI.T521_Table_renumber()
        '原単位項目３ファイナル
        LCI_Table = "製品分類NO,原単位キー,シーケンスNO,小分類1,小分類2,原単位名称日本語,原単位名称英語,単位,出典,データ基準年,データ種類,データ品質,データ有効範囲,備考,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ,部組NO"
        ' After renumbering, exports T521 with these 21 columns tab-separated, passing "T521" and
        ' "シーケンスNO" as the short name and sort columns. The column names must match the table.
        Table計算.File_Output("T521_LCI_原単位項目1", LCI_Table, vbTab, "T521", "シーケンスNO")

        '値１ファイナル
        LCI_Table = "製品分類NO,区分,縦シーケンスNO,横シーケンスNO,値,影響種別,部組NO"
        ' Exports the value table with 縦シーケンスNO and 横シーケンスNO columns, passing the horizontal then
        ' vertical sequence as the sort columns.
        Table計算.File_Output("T531_LCI_値1", LCI_Table, vbTab, "T531", "横シーケンスNO,縦シーケンスNO")
        'ファイナル
        LCI_Table = "製品分類NO,縦シーケンスNO,横シーケンスNO,原単位値,部組NO"
        ' Exports the unit-value matrix with the same sort columns as the value table.
        Table計算.File_Output("T541_LCI_原単位値1", LCI_Table, vbTab, "T541", "横シーケンスNO,縦シーケンスNO")
        'ファイナル
        LCI_Table = "製品分類NO,区分,横シーケンスNO,値,影響種別,部組NO"
        ' Exports the direct and indirect input totals per column, sorted by the horizontal
        ' sequence only.
        Table計算.File_Output("T551_入力値1", LCI_Table, vbTab, "T551", "横シーケンスNO")

    End Sub

End Class
