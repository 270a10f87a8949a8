Option Strict Off
Option Explicit On
Partial Friend Class C06_ラベル作成用データ計算_Table5

    '''=========================================================================
    ''' <summary>LCI区分による項目をテーブルに作成する</summary>
    '''=========================================================================
    Public Sub T5X4_Table_Create()

        ' The insert arrays are filled from index 1 upward, and element 0 is never set.
        Dim Insert_Array(20) As String      'INSERT文作成用配列
        ' Insert_Array2 carries one value row in elements 1 to 6: product class, 区分, horizontal
        ' position, Seq, the value text and an empty sixth field.
        Dim Insert_Array2(6) As String      'INSERT文作成用配列
        ' Insert_Array3 carries one unit-value row in elements 1 to 4: product class, horizontal
        ' position, Seq and the unit value. It has no 区分 field.
        Dim Insert_Array3(4) As String      'INSERT文作成用配列
        ' Insert_Array4 carries one input-value row in elements 1 to 4: product class, 区分, Seq and
        ' the summed amount for the key.
        Dim Insert_Array4(4) As String      'INSERT文作成用配列

        ' Sql is rebuilt from scratch for each statement, and each INSERT is executed as soon as
        ' its text is complete.
        Dim Sql As String
        ' rs drives each section's outer loop and is closed before it is reopened for the next
        ' section. rs_sub is opened and closed inside each loop for per-row sums and lookups.
        ' rs_sub2 serves the sums and position searches of the final pass, sometimes while rs_sub
        ' is still open on the inventory list.
        Dim rs As ADODB.Recordset
        Dim rs_sub As ADODB.Recordset
        Dim rs_sub2 As ADODB.Recordset
        ' Seq starts at 1 in the final pass and is the vertical number written into the item,
        ' value, unit-value and input rows.
        Dim Seq As Short                  'シーケンスNO
        ' N is the 1-based write index for Kakou and Soritu, and the loop counter when those key
        ' lists are turned into SQL.
        Dim N As Integer
        ' Val_Data is loaded straight from a Sum(値) field, once per key in the final pass. For 区分
        ' 0 keys it is multiplied by each unit value.
        Dim Val_Data As Double               'TW534_LCI_値4から取得した値
        ' Kakou and Soritu hold the unit-value keys whose 小分類1 is 加工 or 組立, and they are read
        ' before any work rows are written.
        Dim Kakou() As String
        Dim Soritu() As String
        ' x counts from 1 along the ordered inventory list for 区分 0 and 2, or along the
        ' characterization list for 区分 1.
        Dim x As Short                    '横シーケンスNO
        ' Kaijo_Kbn holds the データ区分NO of the 控除 class. Logistics, use, disposal and recycle sums
        ' whose データ区分NO equals it are written negated.
        Dim Kaijo_Kbn As Short            '控除区分

        ' The four Select_ strings are set only for the File_Output calls after the final pass.
        Dim Select_Field As String
        Dim Select_Title As String
        Dim Select_Folder As String
        Dim Select_File As String

        Dim Keijou_StageNo As Short 'ステージシーケンス№
        ' Every sheet query below filters on this stage number, so only sheets booked to the 使用
        ' stage contribute.
        Keijou_StageNo = Table計算.Keijou_Stage_Get("使用")

        ' All six tables are only appended to below, and the work tables are read back by Count
        ' and Sum. They must be emptied first, or rows left from an earlier run would add to the
        ' sums and flags.
        Call Table計算.Table_Data_Delete("TW524_LCI_原単位項目4")                           'TW524_LCI_原単位項目4テーブル計算時に作成するテーブルデーターを削除
        ' TW524 and TW534 are the work tables filled by the source sections. The four T5xx tables
        ' are the results written in the final pass and then handed to File_Output.
        Call Table計算.Table_Data_Delete("TW534_LCI_値4")                                   'TW534_LCI_値4テーブル計算時に作成するテーブルデーターを削除
        Call Table計算.Table_Data_Delete("T524_LCI_原単位項目4")                           'T524_LCI_原単位項目テーブル計算時に作成するテーブルデーターを削除
        Call Table計算.Table_Data_Delete("T534_LCI_値4")                                   'T534_LCI_値テーブル計算時に作成するテーブルデーターを削除
        Call Table計算.Table_Data_Delete("T544_LCI_原単位値4")                             'T544_LCI_原単位値テーブル計算時に作成するテーブルデーターを削除
        Call Table計算.Table_Data_Delete("T554_入力値4")                                   'T554_入力値テーブル計算時に作成するテーブルデーターを削除

        ' A representative processing key is searched for on the sheets only if it is listed under
        ' 加工 in TM_原単位選択. A key used on a sheet but missing from this list contributes no rows.
        Sql = "SELECT 原単位キー From TM_原単位選択 WHERE 小分類1 = '加工'"
        rs = New ADODB.Recordset
        ' A keyset cursor is used so that RecordCount holds the real row count; a forward-only
        ' cursor reports -1, which the ReDim below cannot use.
        rs.Open(Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
        ' The key list is 1-based and element 0 stays unused. ReDim Kakou(0) marks an empty list,
        ' which the UBound test before the query relies on. Example: three keys give ReDim
        ' Kakou(3) with elements 1 to 3 filled.
        If rs.EOF = True Then
            ReDim Kakou(0)
        Else
            ' N starts at 1 because element 0 is kept free and serves as the empty marker.
            N = 1
            ' ReDim to RecordCount gives elements 0 to RecordCount, so the loop fills exactly 1 to
            ' RecordCount. Example: five keys give Kakou(5), with N ending at 6.
            ReDim Kakou(rs.RecordCount)
            Do Until rs.EOF
                Kakou(N) = rs.Fields(0).Value
                rs.MoveNext()
                N = N + 1
            Loop
        End If
        ' Closing here frees rs for the 組立 query, which reuses the same variable.
        rs.Close()

        ' 組立 keys are read the same way. The two lists are independent, so one can be empty while
        ' the other is not.
        Sql = "SELECT 原単位キー From TM_原単位選択 WHERE 小分類1 = '組立'"
        rs = New ADODB.Recordset
        rs.Open(Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
        ' Same 1-based layout as Kakou: Soritu(0) alone means there are no assembly keys.
        If rs.EOF = True Then
            ReDim Soritu(0)
        Else
            N = 1
            ReDim Soritu(rs.RecordCount)
            Do Until rs.EOF
                Soritu(N) = rs.Fields(0).Value
                rs.MoveNext()
                N = N + 1
            Loop
        End If
        rs.Close()

        '加工、組立てテーブル作成
        If UBound(Kakou) <> 0 Then
            ' The query sums part weights per product class, sheet and representative processing
            ' key. Parts are matched to their weight rows by sheet number and by 行番号 = 構成部品NO.
            Sql = "SELECT "
            Sql = Sql & " A.製品分類NO, "
            Sql = Sql & " A.製品用シート名称NO, "
            Sql = Sql & " B.代表加工形態キー, "
            Sql = Sql & " Sum(C.重量)"
            Sql = Sql & " From "
            Sql = Sql & " TT_製品用シート A, "
            Sql = Sql & " TT_製品用シート_構成部品 B, "
            Sql = Sql & " TT_製品用シート_重量 C"
            Sql = Sql & " Where "
            Sql = Sql & " A.製品用シート名称NO = B.製品用シート名称NO And "
            Sql = Sql & " A.製品用シート名称NO = C.製品用シート名称NO And "
            ' Builds a parenthesised OR list of the processing keys that ends in AND, so the next
            ' condition joins onto it. Example: keys K1 and K2 give "( B.代表加工形態キー = 'K1'  OR
            ' B.代表加工形態キー = 'K2' ) AND". The UBound test above keeps the list from being empty.
            For N = 1 To UBound(Kakou)
                If N = 1 Then
                    Sql = Sql & " ( "
                End If

                Sql = Sql & " B.代表加工形態キー = '" & Kakou(N) & "' "
                If N = UBound(Kakou) Then
                    Sql = Sql & " ) AND "
                Else
                    Sql = Sql & " OR "
                End If
            Next
            Sql = Sql & " A.計上ステージNO = " & Keijou_StageNo & " And "
            ' These are inner joins written in the WHERE clause, so a part with no matching weight
            ' row adds nothing to the sum.
            Sql = Sql & " B.行番号 = C.構成部品NO"
            Sql = Sql & " GROUP BY "
            Sql = Sql & " A.製品分類NO, "
            Sql = Sql & " A.製品用シート名称NO, "
            Sql = Sql & " B.代表加工形態キー"
            ' The product class is tested in HAVING after grouping. Because 製品分類NO is a grouping
            ' column, this keeps the same groups as a WHERE filter would.
            Sql = Sql & " Having A.製品分類NO = " & Product_Data.Gai_No
            Sql = Sql & " ORDER BY "
            ' Rows come out in key order, but each sheet still yields its own row. A key used on
            ' two sheets is therefore written twice to both work tables.
            Sql = Sql & " B.代表加工形態キー"
            rs = New ADODB.Recordset
            ' A forward-only, read-only cursor is enough here because the rows are walked once and
            ' never counted.
            rs.Open(Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
            Do While rs.EOF = False

                ' Processing and assembly keys are always written with 区分 0 and set only 製品データフラグ.
                ' Every source below writes one item row and one value row per grouped row, and
                ' exactly one of the six flags is set in each.
                Sql = "INSERT INTO TW524_LCI_原単位項目4 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
                Sql = Sql & " SELECT "
                Sql = Sql & Product_Data.Gai_No & ", "
                Sql = Sql & "0, "
                ' Fields(2) is the processing key. It goes into 原単位キー, which the final pass groups
                ' and counts by.
                Sql = Sql & "'" & rs.Fields(2).Value & "', "
                Sql = Sql & "1, "
                Sql = Sql & "0, "
                Sql = Sql & "0, "
                Sql = Sql & "0, "
                Sql = Sql & "0, "
                Sql = Sql & "0"
                EcoMDB.Conect.Execute(Sql)

                ' The value row repeats class, 区分 and key so that the final pass can sum 値 by 区分
                ' and キー.
                Sql = "INSERT INTO TW534_LCI_値4 (製品分類NO,区分,キー,値)"
                Sql = Sql & " SELECT "
                Sql = Sql & Product_Data.Gai_No & ", "
                Sql = Sql & "0, "
                Sql = Sql & "'" & rs.Fields(2).Value & "', "
                ' A null weight sum is stored as 0. Every item row therefore has a value row, and
                ' the later Sum(値) per key is never null.
                If Null_Check(rs.Fields(3)) = "" Then
                    Sql = Sql & "0"
                Else
                    ' The sum is joined into the SQL as text. Option Strict Off lets the field
                    ' value be concatenated without an explicit conversion.
                    Sql = Sql & rs.Fields(3).Value
                End If
                EcoMDB.Conect.Execute(Sql)
                rs.MoveNext()

            Loop
            rs.Close()
        End If

        ' Assembly keys use the same query shape, grouped on 組立形態キー instead of the processing key.
        ' Their rows go to the same work tables with 区分 0 and 製品データフラグ set.
        If UBound(Soritu) <> 0 Then
            Sql = " SELECT "
            Sql = Sql & " A.製品分類NO, "
            Sql = Sql & " A.製品用シート名称NO, "
            Sql = Sql & " B.組立形態キー, "
            Sql = Sql & " Sum(C.重量)"
            Sql = Sql & " From "
            Sql = Sql & " TT_製品用シート A, "
            Sql = Sql & " TT_製品用シート_構成部品 B, "
            Sql = Sql & " TT_製品用シート_重量 C"
            Sql = Sql & " Where "
            Sql = Sql & " A.製品用シート名称NO = B.製品用シート名称NO And "
            Sql = Sql & " A.製品用シート名称NO = C.製品用シート名称NO And "
            ' Same parenthesised OR list as for processing, built over the assembly keys.
            For N = 1 To UBound(Soritu)
                If N = 1 Then
                    Sql = Sql & " ( "
                End If

                Sql = Sql & " B.組立形態キー = '" & Soritu(N) & "' "
                If N = UBound(Soritu) Then
                    Sql = Sql & " ) AND "
                Else
                    Sql = Sql & " OR "
                End If
            Next
            Sql = Sql & " A.計上ステージNO = " & Keijou_StageNo & " And "
            Sql = Sql & " B.行番号 = C.構成部品NO"
            Sql = Sql & " GROUP BY "
            Sql = Sql & " A.製品分類NO, "
            Sql = Sql & " A.製品用シート名称NO, "
            Sql = Sql & " B.組立形態キー"
            Sql = Sql & " Having A.製品分類NO = " & Product_Data.Gai_No
            Sql = Sql & " ORDER BY "
            Sql = Sql & " B.組立形態キー"
            rs = New ADODB.Recordset
            rs.Open(Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
            ' Each grouped assembly row writes one item row and one value row, with the same flags
            ' and 区分 as in the processing case.
            Do While rs.EOF = False

                Sql = "INSERT INTO TW524_LCI_原単位項目4 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
                Sql = Sql & " SELECT "
                Sql = Sql & Product_Data.Gai_No & ", "
                Sql = Sql & "0, "
                Sql = Sql & "'" & rs.Fields(2).Value & "', "
                Sql = Sql & "1, "
                Sql = Sql & "0, "
                Sql = Sql & "0, "
                Sql = Sql & "0, "
                Sql = Sql & "0, "
                Sql = Sql & "0"
                EcoMDB.Conect.Execute(Sql)

                Sql = "INSERT INTO TW534_LCI_値4 (製品分類NO,区分,キー,値)"
                Sql = Sql & " SELECT "
                Sql = Sql & Product_Data.Gai_No & ", "
                Sql = Sql & "0, "
                Sql = Sql & "'" & rs.Fields(2).Value & "', "
                If Null_Check(rs.Fields(3)) = "" Then
                    Sql = Sql & "0"
                Else
                    Sql = Sql & rs.Fields(3).Value
                End If
                EcoMDB.Conect.Execute(Sql)
                rs.MoveNext()
            Loop
            rs.Close()
        End If

        '製品DS項目
        Sql = "SELECT "
        Sql = Sql & " A.製品分類NO, "
        Sql = Sql & " A.区分, "
        Sql = Sql & " A.製品DS項目キー, "
        Sql = Sql & " A.製品用シート名称NO"
        Sql = Sql & " From "
        Sql = Sql & " TT_製品用シート_製品DS項目 A, "
        Sql = Sql & " TT_製品用シート B"
        Sql = Sql & " Where "
        Sql = Sql & " B.製品用シート名称NO = A.製品用シート名称NO And "
        Sql = Sql & " B.計上ステージNO = " & Keijou_StageNo
        Sql = Sql & " GROUP BY "
        Sql = Sql & " A.製品分類NO, "
        Sql = Sql & " A.区分, "
        Sql = Sql & " A.製品DS項目キー, "
        Sql = Sql & " A.製品用シート名称NO"
        Sql = Sql & " Having "
        Sql = Sql & " A.製品分類NO = " & Product_Data.Gai_No
        Sql = Sql & " ORDER BY "
        Sql = Sql & " A.区分, "
        Sql = Sql & " A.製品DS項目キー"
        rs = New ADODB.Recordset
        rs.Open(Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        Do While rs.EOF = False
            ' Unlike processing and assembly, the 区分 here comes from the DS row, so a DS item can
            ' fall into any 区分 group.
            Sql = "INSERT INTO TW524_LCI_原単位項目4 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ )"
            Sql = Sql & " SELECT "
            Sql = Sql & Product_Data.Gai_No & ", "
            ' Fields(1) is the DS row's own 区分, written unquoted as a number.
            Sql = Sql & rs.Fields(1).Value & ", "
            Sql = Sql & "'" & rs.Fields(2).Value & "', "
            Sql = Sql & "1, "
            Sql = Sql & "0, "
            Sql = Sql & "0, "
            Sql = Sql & "0, "
            Sql = Sql & "0, "
            Sql = Sql & "0"
            EcoMDB.Conect.Execute(Sql)

            ' Weight is summed per sheet. A key used on two sheets yields two item rows and two
            ' value rows, which are merged only by the GROUP BY at 703 and the Sum(値) at 907 and
            ' 994.
            Sql = " SELECT "
            Sql = Sql & " Sum(A.重量)"
            Sql = Sql & " From "
            Sql = Sql & " TT_製品用シート_重量 A, "
            Sql = Sql & " TT_製品用シート_製品DS項目 B"
            Sql = Sql & " WHERE "
            Sql = Sql & " A.製品分類NO = " & Product_Data.Gai_No & " AND "
            Sql = Sql & " B.製品分類NO = " & Product_Data.Gai_No & " AND "
            ' Weight rows are tied to a DS item through 製品DS項目NO = シーケンスNO, and both tables are
            ' filtered on the same product class.
            Sql = Sql & " A.製品DS項目NO = B.シーケンスNO AND "
            Sql = Sql & " B.区分 = " & rs.Fields(1).Value & " AND "
            Sql = Sql & " B.製品DS項目キー = '" & rs.Fields(2).Value & "' AND "
            Sql = Sql & " A.製品用シート名称NO = " & rs.Fields(3).Value & " AND "
            Sql = Sql & " A.製品用シート名称NO = B.製品用シート名称NO"
            rs_sub = New ADODB.Recordset
            ' The sum is read from the first field without an EOF test. An aggregate query with no
            ' GROUP BY returns one row even when nothing matches, and its sum is then null.
            rs_sub.Open(Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

            Sql = " INSERT INTO TW534_LCI_値4 (製品分類NO,区分,キー,値)"
            Sql = Sql & " SELECT "
            Sql = Sql & Product_Data.Gai_No & ", "
            Sql = Sql & rs.Fields(1).Value & ", "
            Sql = Sql & "'" & rs.Fields(2).Value & "', "
            ' A null sum, which means no weight row matched, becomes 0.
            If Null_Check(rs_sub.Fields(0)) = "" Then
                Sql = Sql & "0"
            Else
                Sql = Sql & rs_sub.Fields(0).Value
            End If
            EcoMDB.Conect.Execute(Sql)
            ' rs_sub is closed before the outer cursor moves on, so each grouped row opens a fresh
            ' one.
            rs_sub.Close()
            rs.MoveNext()
        Loop
        rs.Close()

        'サイト消耗品
        Sql = "SELECT "
        Sql = Sql & " A.製品分類NO, "
        Sql = Sql & " B.区分, "
        Sql = Sql & " B.名称項目キー, "
        Sql = Sql & " A.サイト用シート名称NO"
        Sql = Sql & " From "
        Sql = Sql & " TT_サイト用シート A, "
        Sql = Sql & " TT_サイト用シート_サイト消耗品 B"
        Sql = Sql & " Where "
        Sql = Sql & " A.計上ステージNO = " & Keijou_StageNo & " And "
        Sql = Sql & " A.サイト用シート名称NO = B.サイト用シート名称NO"
        Sql = Sql & " GROUP BY "
        Sql = Sql & " A.製品分類NO, "
        Sql = Sql & " B.区分, "
        Sql = Sql & " B.名称項目キー, "
        Sql = Sql & " A.サイト用シート名称NO"
        Sql = Sql & " Having "
        Sql = Sql & " A.製品分類NO = " & Product_Data.Gai_No
        Sql = Sql & " ORDER BY "
        Sql = Sql & " B.区分, "
        Sql = Sql & " B.名称項目キー"
        rs = New ADODB.Recordset
        rs.Open(Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        Do While rs.EOF = False

            Sql = "INSERT INTO TW524_LCI_原単位項目4 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
            Sql = Sql & " SELECT "
            Sql = Sql & Product_Data.Gai_No & ", "
            Sql = Sql & rs.Fields(1).Value & ", "
            Sql = Sql & "'" & rs.Fields(2).Value & "', "
            Sql = Sql & "0, "
            ' The second flag, サイトデータフラグ, marks rows from either site table.
            Sql = Sql & "1, "
            Sql = Sql & "0, "
            Sql = Sql & "0, "
            Sql = Sql & "0, "
            Sql = Sql & "0"
            EcoMDB.Conect.Execute(Sql)

            ' Site consumables are summed from the 台 column, not from a weight column; site
            ' emissions below do the same.
            Sql = "SELECT Sum(台)"
            Sql = Sql & " From TT_サイト用シート_サイト消耗品"
            Sql = Sql & " WHERE "
            Sql = Sql & " 製品分類NO = " & Product_Data.Gai_No & " AND "
            Sql = Sql & " 区分 = " & rs.Fields(1).Value & " AND "
            Sql = Sql & " 名称項目キー = '" & rs.Fields(2).Value & "' AND "
            ' The sum is narrowed to the same class, 区分, key and sheet as the grouped row, so it
            ' adds up only that sheet's 台 values.
            Sql = Sql & " サイト用シート名称NO = " & rs.Fields(3).Value
            rs_sub = New ADODB.Recordset
            rs_sub.Open(Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

            Sql = "INSERT INTO TW534_LCI_値4 (製品分類NO,区分,キー,値)"
            Sql = Sql & " SELECT "
            Sql = Sql & Product_Data.Gai_No & ", "
            Sql = Sql & rs.Fields(1).Value & ", "
            Sql = Sql & "'" & rs.Fields(2).Value & "', "

            If Null_Check(rs_sub.Fields(0)) = "" Then
                Sql = Sql & "0"
            Else
                Sql = Sql & rs_sub.Fields(0).Value
            End If
            EcoMDB.Conect.Execute(Sql)
            rs_sub.Close()
            rs.MoveNext()
        Loop
        rs.Close()

        'サイト排出物
        Sql = "SELECT "
        Sql = Sql & " A.製品分類NO, "
        Sql = Sql & " B.区分, "
        Sql = Sql & " B.名称項目キー, "
        Sql = Sql & " A.サイト用シート名称NO"
        Sql = Sql & " From "
        Sql = Sql & " TT_サイト用シート A, "
        Sql = Sql & " TT_サイト用シート_サイト排出物 B"
        Sql = Sql & " Where "
        Sql = Sql & " A.計上ステージNO = " & Keijou_StageNo & " And "
        Sql = Sql & " A.サイト用シート名称NO = B.サイト用シート名称NO"
        Sql = Sql & " GROUP BY "
        Sql = Sql & " A.製品分類NO, "
        Sql = Sql & " B.区分, "
        Sql = Sql & " B.名称項目キー, "
        Sql = Sql & " A.サイト用シート名称NO"
        Sql = Sql & " Having "
        Sql = Sql & " A.製品分類NO = " & Product_Data.Gai_No
        Sql = Sql & " ORDER BY "
        Sql = Sql & " B.区分, "
        Sql = Sql & " B.名称項目キー"
        rs = New ADODB.Recordset
        rs.Open(Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        Do While rs.EOF = False

            Sql = "INSERT INTO TW524_LCI_原単位項目4 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
            Sql = Sql & " SELECT "
            Sql = Sql & Product_Data.Gai_No & ", "
            Sql = Sql & rs.Fields(1).Value & ", "
            Sql = Sql & "'" & rs.Fields(2).Value & "', "
            Sql = Sql & "0, "
            Sql = Sql & "1, "
            Sql = Sql & "0, "
            Sql = Sql & "0, "
            Sql = Sql & "0, "
            Sql = Sql & "0"
            EcoMDB.Conect.Execute(Sql)

            Sql = "SELECT Sum(台) From TT_サイト用シート_サイト排出物"
            Sql = Sql & " WHERE "
            Sql = Sql & " 製品分類NO = " & Product_Data.Gai_No & " AND "
            Sql = Sql & " 区分 = " & rs.Fields(1).Value & " AND "
            Sql = Sql & " 名称項目キー = '" & rs.Fields(2).Value & "' AND "
            Sql = Sql & " サイト用シート名称NO = " & rs.Fields(3).Value
            rs_sub = New ADODB.Recordset
            rs_sub.Open(Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

            Sql = "INSERT INTO TW534_LCI_値4 (製品分類NO,区分,キー,値)"
            Sql = Sql & " SELECT "
            Sql = Sql & Product_Data.Gai_No & ", "
            Sql = Sql & rs.Fields(1).Value & ", "
            Sql = Sql & "'" & rs.Fields(2).Value & "', "
            If Null_Check(rs_sub.Fields(0)) = "" Then
                Sql = Sql & "0"
            Else
                Sql = Sql & rs_sub.Fields(0).Value
            End If
            EcoMDB.Conect.Execute(Sql)
            rs_sub.Close()
            rs.MoveNext()
        Loop
        rs.Close()

        '物流データ
        Sql = "SELECT データ区分NO From TM_データ区分 WHERE データ区分 = '控除'"
        rs = New ADODB.Recordset
        rs.Open(Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        ' The first row is read without an EOF test, so TM_データ区分 must contain a 控除 row for this
        ' read to succeed.
        Kaijo_Kbn = rs.Fields(0).Value
        rs.Close()

        ' Logistics rows are also grouped by データ区分NO, so the ordinary and deducted amounts of one
        ' key on one sheet arrive as separate rows.
        Sql = " SELECT "
        Sql = Sql & " A.製品分類NO, "
        Sql = Sql & " B.区分, "
        Sql = Sql & " B.名称項目キー, "
        Sql = Sql & " A.物流シート名称NO, "
        Sql = Sql & " B.データ区分NO"
        Sql = Sql & " From "
        Sql = Sql & " TT_物流シート A, "
        Sql = Sql & " TT_物流シート_物流データ B"
        Sql = Sql & " Where "
        Sql = Sql & " A.計上ステージNO = " & Keijou_StageNo & " And "
        Sql = Sql & " A.物流シート名称NO = B.物流シート名称NO And "
        ' Only logistics rows with group code 1 are taken. The sum below repeats this filter, and
        ' the two must stay the same.
        Sql = Sql & " B.グループコード = 1"
        Sql = Sql & " GROUP BY "
        Sql = Sql & " A.製品分類NO, "
        Sql = Sql & " B.区分, "
        Sql = Sql & " B.名称項目キー, "
        Sql = Sql & " A.物流シート名称NO, "
        Sql = Sql & " B.データ区分NO"
        Sql = Sql & " HAVING A.製品分類NO = " & Product_Data.Gai_No
        Sql = Sql & " ORDER BY "
        Sql = Sql & " B.区分, "
        Sql = Sql & " B.名称項目キー"
        rs = New ADODB.Recordset
        rs.Open(Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        Do While rs.EOF = False

            Sql = "INSERT INTO TW524_LCI_原単位項目4 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
            Sql = Sql & " SELECT "
            Sql = Sql & Product_Data.Gai_No & ", "
            Sql = Sql & rs.Fields(1).Value & ", "
            Sql = Sql & "'" & rs.Fields(2).Value & "', "
            Sql = Sql & "0, "
            Sql = Sql & "0, "
            ' The third flag, 物流データフラグ, marks logistics rows.
            Sql = Sql & "1, "
            Sql = Sql & "0, "
            Sql = Sql & "0, "
            Sql = Sql & "0"
            EcoMDB.Conect.Execute(Sql)

            Sql = "SELECT Sum(量) From TT_物流シート_物流データ"
            Sql = Sql & " WHERE "
            Sql = Sql & " 製品分類NO = " & Product_Data.Gai_No & " AND "
            Sql = Sql & " 区分 = " & rs.Fields(1).Value & " AND "
            Sql = Sql & " 名称項目キー = '" & rs.Fields(2).Value & "' AND "
            Sql = Sql & " グループコード = 1 AND "
            Sql = Sql & " 物流シート名称NO = " & rs.Fields(3).Value
            ' データ区分NO is part of both the grouping and the sum, so deducted and ordinary amounts
            ' for one key are summed and signed separately. Example: an ordinary 10 and a deducted
            ' 4 give value rows of 10 and -4, which Sum(値) later totals to 6.
            Sql = Sql & " AND データ区分NO = " & rs.Fields(4).Value & " "
            rs_sub = New ADODB.Recordset
            rs_sub.Open(Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

            Sql = "INSERT INTO TW534_LCI_値4 (製品分類NO,区分,キー,値)"
            Sql = Sql & " SELECT "
            Sql = Sql & Product_Data.Gai_No & ", "
            Sql = Sql & rs.Fields(1).Value & ", "
            Sql = Sql & "'" & rs.Fields(2).Value & "', "

            ' The null test comes first, so an empty sum is stored as 0 whatever its データ区分NO is.
            If Null_Check(rs_sub.Fields(0)) = "" Then
                Sql = Sql & "0"
            ElseIf rs.Fields(4).Value = Kaijo_Kbn Then
                Sql = Sql & rs_sub.Fields(0).Value * -1
            Else
                Sql = Sql & rs_sub.Fields(0).Value
            End If
            EcoMDB.Conect.Execute(Sql)
            rs_sub.Close()
            rs.MoveNext()
        Loop
        rs.Close()

        '使用データ
        Sql = "SELECT "
        Sql = Sql & " A.製品分類NO, "
        Sql = Sql & " B.区分, "
        Sql = Sql & " B.名称項目キー, "
        Sql = Sql & " A.使用シート名称NO, "
        Sql = Sql & " B.データ区分NO"
        Sql = Sql & " From "
        Sql = Sql & " TT_使用シート A, "
        Sql = Sql & " TT_使用シート_使用データ B"
        Sql = Sql & " Where "
        Sql = Sql & " A.計上ステージNO = " & Keijou_StageNo & " And "
        Sql = Sql & " A.使用シート名称NO = B.使用シート名称NO "
        Sql = Sql & " GROUP BY "
        Sql = Sql & " A.製品分類NO, "
        Sql = Sql & " B.区分, "
        Sql = Sql & " B.名称項目キー, "
        Sql = Sql & " A.使用シート名称NO, "
        Sql = Sql & " B.データ区分NO"
        Sql = Sql & " HAVING A.製品分類NO = " & Product_Data.Gai_No
        Sql = Sql & " ORDER BY "
        Sql = Sql & " B.区分, "
        Sql = Sql & " B.名称項目キー"
        rs = New ADODB.Recordset
        rs.Open(Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        Do While rs.EOF = False

            Sql = "INSERT INTO TW524_LCI_原単位項目4 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
            Sql = Sql & " SELECT "
            Sql = Sql & Product_Data.Gai_No & ", "
            Sql = Sql & rs.Fields(1).Value & ", "
            Sql = Sql & "'" & rs.Fields(2).Value & "', "
            Sql = Sql & "0,"
            Sql = Sql & "0,"
            Sql = Sql & "0,"
            ' The fourth flag, 使用データフラグ, marks use rows.
            Sql = Sql & "1,"
            Sql = Sql & "0,"
            Sql = Sql & "0"
            EcoMDB.Conect.Execute(Sql)

            Sql = " SELECT Sum(量)"
            Sql = Sql & " From TT_使用シート_使用データ"
            Sql = Sql & " WHERE "
            Sql = Sql & " 製品分類NO = " & Product_Data.Gai_No & " AND "
            Sql = Sql & " 区分 = " & rs.Fields(1).Value & " AND "
            Sql = Sql & " 名称項目キー = '" & rs.Fields(2).Value & "' AND "
            Sql = Sql & " 使用シート名称NO = " & rs.Fields(3).Value
            Sql = Sql & " AND データ区分NO = " & rs.Fields(4).Value & " "
            rs_sub = New ADODB.Recordset
            rs_sub.Open(Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

            Sql = "INSERT INTO TW534_LCI_値4 (製品分類NO,区分,キー,値)"
            Sql = Sql & " SELECT "
            Sql = Sql & Product_Data.Gai_No & ", "
            Sql = Sql & rs.Fields(1).Value & ", "
            Sql = Sql & "'" & rs.Fields(2).Value & "', "

            If Null_Check(rs_sub.Fields(0)) = "" Then
                Sql = Sql & "0"
            ElseIf rs.Fields(4).Value = Kaijo_Kbn Then
                Sql = Sql & rs_sub.Fields(0).Value * -1
            Else
                Sql = Sql & rs_sub.Fields(0).Value
            End If
            EcoMDB.Conect.Execute(Sql)
            rs_sub.Close()
            rs.MoveNext()
        Loop
        rs.Close()

        '廃棄データ
        Sql = "SELECT "
        Sql = Sql & " A.製品分類NO, "
        Sql = Sql & " B.区分, "
        Sql = Sql & " B.名称項目キー, "
        Sql = Sql & " A.廃棄シート名称NO, "
        Sql = Sql & " B.データ区分NO"
        Sql = Sql & " From "
        Sql = Sql & " TT_廃棄シート A, "
        Sql = Sql & " TT_廃棄シート_廃棄データ B"
        Sql = Sql & " Where "
        Sql = Sql & " A.計上ステージNO = " & Keijou_StageNo & " And "
        Sql = Sql & " A.廃棄シート名称NO = B.廃棄シート名称NO "
        Sql = Sql & " GROUP BY "
        Sql = Sql & " A.製品分類NO, "
        Sql = Sql & " B.区分, "
        Sql = Sql & " B.名称項目キー, "
        Sql = Sql & " A.廃棄シート名称NO, "
        Sql = Sql & " B.データ区分NO"
        Sql = Sql & " HAVING A.製品分類NO = " & Product_Data.Gai_No
        Sql = Sql & " ORDER BY "
        Sql = Sql & " B.区分, "
        Sql = Sql & " B.名称項目キー"
        rs = New ADODB.Recordset
        rs.Open(Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        Do While rs.EOF = False

            Sql = "INSERT INTO TW524_LCI_原単位項目4 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ )"
            Sql = Sql & " SELECT "
            Sql = Sql & Product_Data.Gai_No & ", "
            Sql = Sql & rs.Fields(1).Value & ", "
            Sql = Sql & "'" & rs.Fields(2).Value & "', "
            Sql = Sql & "0, "
            Sql = Sql & "0, "
            Sql = Sql & "0, "
            Sql = Sql & "0, "
            Sql = Sql & "1,"
            Sql = Sql & "0 "
            EcoMDB.Conect.Execute(Sql)

            Sql = "SELECT Sum(量) From TT_廃棄シート_廃棄データ"
            Sql = Sql & " WHERE "
            Sql = Sql & " 製品分類NO = " & Product_Data.Gai_No & " AND "
            Sql = Sql & " 区分 = " & rs.Fields(1).Value & " AND "
            Sql = Sql & " 名称項目キー = '" & rs.Fields(2).Value & "' AND "
            Sql = Sql & " 廃棄シート名称NO = " & rs.Fields(3).Value
            Sql = Sql & " AND データ区分NO = " & rs.Fields(4).Value & " "
            rs_sub = New ADODB.Recordset
            rs_sub.Open(Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

            Sql = "INSERT INTO TW534_LCI_値4 (製品分類NO,区分,キー,値)"
            Sql = Sql & " SELECT "
            Sql = Sql & Product_Data.Gai_No & ", "
            Sql = Sql & rs.Fields(1).Value & ", "
            Sql = Sql & "'" & rs.Fields(2).Value & "', "

            If Null_Check(rs_sub.Fields(0)) = "" Then
                Sql = Sql & "0"
            ElseIf rs.Fields(4).Value = Kaijo_Kbn Then
                Sql = Sql & rs_sub.Fields(0).Value * -1
            Else
                Sql = Sql & rs_sub.Fields(0).Value
            End If
            EcoMDB.Conect.Execute(Sql)
            rs_sub.Close()
            rs.MoveNext()
        Loop

        rs.Close()

        'リサイクルデータ
        Sql = " SELECT "
        Sql = Sql & " A.製品分類NO, "
        Sql = Sql & " B.区分, "
        Sql = Sql & " B.名称項目キー, "
        Sql = Sql & " A.リサイクルシート名称NO, "
        Sql = Sql & " B.データ区分NO"
        Sql = Sql & " From "
        Sql = Sql & " TT_リサイクルシート A, "
        Sql = Sql & " TT_リサイクルシート_リサイクルデータ B"
        Sql = Sql & " Where "
        Sql = Sql & " A.計上ステージNO = " & Keijou_StageNo & " And "
        Sql = Sql & " A.リサイクルシート名称NO = B.リサイクルシート名称NO "
        Sql = Sql & " GROUP BY "
        Sql = Sql & " A.製品分類NO, "
        Sql = Sql & " B.区分, "
        Sql = Sql & " B.名称項目キー, "
        Sql = Sql & " A.リサイクルシート名称NO, "
        Sql = Sql & " B.データ区分NO"
        Sql = Sql & " HAVING A.製品分類NO = " & Product_Data.Gai_No
        Sql = Sql & " ORDER BY "
        Sql = Sql & " B.区分, "
        Sql = Sql & " B.名称項目キー"
        rs = New ADODB.Recordset
        rs.Open(Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        Do While rs.EOF = False

            Sql = "INSERT INTO TW524_LCI_原単位項目4 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
            Sql = Sql & " SELECT "
            Sql = Sql & Product_Data.Gai_No & ", "
            Sql = Sql & rs.Fields(1).Value & ", "
            Sql = Sql & "'" & rs.Fields(2).Value & "', "
            Sql = Sql & "0,"
            Sql = Sql & "0,"
            Sql = Sql & "0,"
            Sql = Sql & "0,"
            Sql = Sql & "0,"
            Sql = Sql & "1 "
            EcoMDB.Conect.Execute(Sql)

            Sql = "SELECT Sum(量) From TT_リサイクルシート_リサイクルデータ"
            Sql = Sql & " WHERE "
            Sql = Sql & " 製品分類NO = " & Product_Data.Gai_No & " AND "
            Sql = Sql & " 区分 = " & rs.Fields(1).Value & " AND "
            Sql = Sql & " 名称項目キー = '" & rs.Fields(2).Value & "' AND "
            Sql = Sql & " リサイクルシート名称NO = " & rs.Fields(3).Value
            Sql = Sql & " AND データ区分NO = " & rs.Fields(4).Value & " "
            rs_sub = New ADODB.Recordset
            rs_sub.Open(Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

            Sql = "INSERT INTO TW534_LCI_値4 (製品分類NO,区分,キー,値)"
            Sql = Sql & " SELECT "
            Sql = Sql & Product_Data.Gai_No & ", "
            Sql = Sql & rs.Fields(1).Value & ", "
            Sql = Sql & "'" & rs.Fields(2).Value & "', "

            If Null_Check(rs_sub.Fields(0)) = "" Then
                Sql = Sql & "0"
            ElseIf rs.Fields(4).Value = Kaijo_Kbn Then
                Sql = Sql & rs_sub.Fields(0).Value * -1
            Else
                Sql = Sql & rs_sub.Fields(0).Value
            End If
            EcoMDB.Conect.Execute(Sql)

            rs_sub.Close()
            rs.MoveNext()
        Loop
        rs.Close()

        '原単位項目テーブル作成
        Sql = "SELECT 製品分類NO,区分,原単位キー From TW524_LCI_原単位項目4 GROUP BY 製品分類NO,区分,原単位キー ORDER BY 区分,原単位キー"
        rs = New ADODB.Recordset
        rs.Open(Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

        ' Seq is the vertical sequence number. KbnCheck holds the 区分 of the previous row and
        ' starts at 0.
        Seq = 1
        Dim KbnCheck As Short
        Dim PCDATA As String
        KbnCheck = 0

        ' Each pass builds an item row in Insert_Array, sets its six flags, writes it while
        ' KbnCheck is 0, and then writes value rows according to 区分.
        Do While rs.EOF = False

            PCDATA = rs.Fields(2).Value '原単位キー

            If rs.Fields(1).Value = 0 Then
                ' 区分 0 items take their descriptive columns from TM_原単位選択. 区分 1 and 2 items fill
                ' only the names and use "kg" as the unit.
                Sql = "SELECT 小分類1,小分類2,原単位名称日本語,原単位名称英語,単位,出典,データ基準年,データ種類,データ品質,データ有効範囲,備考"
                Sql = Sql & " From TM_原単位選択 WHERE 原単位キー = '" & PCDATA & "'"

                rs_sub = New ADODB.Recordset
                rs_sub.Open(Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
                ' Elements 1 to 3 are class, key and Seq. Elements 4 to 14 take the eleven
                ' TM_原単位選択 columns in their SELECT order.
                Insert_Array(1) = Product_Data.Gai_No
                Insert_Array(2) = PCDATA
                Insert_Array(3) = CStr(Seq)
                ' The lookup fields are read without an EOF test, so each 区分 0 key is expected to
                ' exist in TM_原単位選択.
                Insert_Array(4) = Null_Check(rs_sub.Fields(0))
                Insert_Array(5) = Null_Check(rs_sub.Fields(1))
                Insert_Array(6) = Null_Check(rs_sub.Fields(2))
                Insert_Array(7) = Null_Check(rs_sub.Fields(3))
                Insert_Array(8) = Null_Check(rs_sub.Fields(4))
                Insert_Array(9) = Null_Check(rs_sub.Fields(5))
                Insert_Array(10) = Null_Check(rs_sub.Fields(6))
                Insert_Array(11) = Null_Check(rs_sub.Fields(7))
                Insert_Array(12) = Null_Check(rs_sub.Fields(8))
                Insert_Array(13) = Null_Check(rs_sub.Fields(9))
                Insert_Array(14) = Null_Check(rs_sub.Fields(10))
                rs_sub.Close()

            ElseIf rs.Fields(1).Value = 1 Then

                ' For 区分 1 the names come from TM_特性化係数選択 by the full key and fill the Japanese
                ' and English name elements.
                Sql = " SELECT 特性化係数名称日本語, 特性化係数名称英語, 縦軸キー From TM_特性化係数選択 WHERE 特性化係数キー = '" & PCDATA & "'"
                rs_sub = New ADODB.Recordset
                rs_sub.Open(Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
                Insert_Array(6) = Null_Check(rs_sub.Fields(0))
                Insert_Array(7) = Null_Check(rs_sub.Fields(1))
                rs_sub.Close()

                ' The source is looked up by only the first 14 characters of the key, not by the
                ' full key used above.
                Sql = "SELECT 出典日本語 From TM_特性化係数名称 WHERE 特性化係数キー = '" & Left(PCDATA, 14) & "'"
                rs_sub = New ADODB.Recordset
                rs_sub.Open(Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
                Insert_Array(9) = Null_Check(rs_sub.Fields(0))
                rs_sub.Close()

                Insert_Array(1) = Product_Data.Gai_No
                Insert_Array(2) = PCDATA
                Insert_Array(3) = CStr(Seq)
                ' The remaining descriptive elements are cleared here because Insert_Array is
                ' reused from key to key.
                Insert_Array(4) = "" '小分類1
                Insert_Array(5) = "" '小分類2
                Insert_Array(8) = "kg" '単位
                Insert_Array(10) = ""
                Insert_Array(11) = ""
                Insert_Array(12) = ""
                Insert_Array(13) = ""
                Insert_Array(14) = ""
            ElseIf rs.Fields(1).Value = 2 Then

                ' For 区分 2 the names come from TM_インベントリ by the same key. The source element is
                ' left empty.
                Sql = "SELECT インベントリ名称日本語,インベントリ名称英語,インベントリキー From TM_インベントリ WHERE インベントリキー = '" & PCDATA & "'"
                rs_sub = New ADODB.Recordset
                rs_sub.Open(Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
                Insert_Array(6) = Null_Check(rs_sub.Fields(0)) '原単位名称
                Insert_Array(7) = Null_Check(rs_sub.Fields(1)) '原単位名称
                rs_sub.Close()

                Insert_Array(1) = Product_Data.Gai_No
                Insert_Array(2) = PCDATA
                Insert_Array(3) = CStr(Seq)
                Insert_Array(4) = ""
                Insert_Array(5) = ""
                Insert_Array(8) = "kg"
                Insert_Array(9) = ""
                Insert_Array(10) = ""
                Insert_Array(11) = ""
                Insert_Array(12) = ""
                Insert_Array(13) = ""
                Insert_Array(14) = ""
            End If
            ' Flags are cleared only while KbnCheck is 0. Later rows keep the earlier flag values,
            ' but those rows are never written to the item table.
            If KbnCheck = 0 Then
                ' Flags 15 to 20 start at 0, so only the counts below can raise them.
                Insert_Array(15) = CStr(0)
                Insert_Array(16) = CStr(0)
                Insert_Array(17) = CStr(0)
                Insert_Array(18) = CStr(0)
                Insert_Array(19) = CStr(0)
                Insert_Array(20) = CStr(0)
            End If
            ' Each of the six counts sets its flag to 1 when any work row for this 区分 and key came
            ' from that source. Example: a key entered on both the use and the disposal sheets
            ' gets 使用データフラグ and 廃棄データフラグ set to 1.
            Sql = "SELECT Count(*) From TW524_LCI_原単位項目4 WHERE 区分 = " & rs.Fields(1).Value & " AND 原単位キー = '" & PCDATA & "' AND 製品データフラグ = 1"
            rs_sub = New ADODB.Recordset
            rs_sub.Open(Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

            ' Count(*) returns one row even when nothing matches, so the field can be read without
            ' an EOF test.
            If rs_sub.Fields(0).Value <> 0 Then
                Insert_Array(15) = CStr(1)
            End If
            rs_sub.Close()

            ' This count covers rows from both site tables, because consumables and emissions
            ' share this flag.
            Sql = "SELECT Count(*) From TW524_LCI_原単位項目4 WHERE 区分 = " & rs.Fields(1).Value & " AND 原単位キー = '" & PCDATA & "' AND サイトデータフラグ = 1"
            rs_sub = New ADODB.Recordset
            rs_sub.Open(Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

            If rs_sub.Fields(0).Value <> 0 Then
                Insert_Array(16) = CStr(1)
            End If
            rs_sub.Close()

            Sql = "SELECT Count(*) From TW524_LCI_原単位項目4 WHERE 区分 = " & rs.Fields(1).Value & " AND 原単位キー = '" & PCDATA & "' AND 物流データフラグ = 1"
            rs_sub = New ADODB.Recordset
            rs_sub.Open(Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

            If rs_sub.Fields(0).Value <> 0 Then
                Insert_Array(17) = CStr(1)
            End If
            rs_sub.Close()

            Sql = "SELECT Count(*) From TW524_LCI_原単位項目4 WHERE 区分 = " & rs.Fields(1).Value & " AND 原単位キー = '" & PCDATA & "' AND 使用データフラグ = 1"
            rs_sub = New ADODB.Recordset
            rs_sub.Open(Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

            If rs_sub.Fields(0).Value <> 0 Then
                Insert_Array(18) = CStr(1)
            End If
            rs_sub.Close()

            Sql = "SELECT Count(*) From TW524_LCI_原単位項目4 WHERE  区分 = " & rs.Fields(1).Value & " AND 原単位キー = '" & PCDATA & "' AND 廃棄データフラグ = 1"
            rs_sub = New ADODB.Recordset
            rs_sub.Open(Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

            If rs_sub.Fields(0).Value <> 0 Then
                Insert_Array(19) = CStr(1)
            End If
            rs_sub.Close()

            Sql = "SELECT Count(*) From TW524_LCI_原単位項目4 WHERE 区分 = " & rs.Fields(1).Value & " AND  原単位キー = '" & PCDATA & "' AND リサイクルデータフラグ = 1"
            rs_sub = New ADODB.Recordset
            rs_sub.Open(Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

            If rs_sub.Fields(0).Value <> 0 Then
                Insert_Array(20) = CStr(1)
            End If
            rs_sub.Close()

            '原単位項目テーブルへデーター作成（0の時）
            If KbnCheck = 0 And rs.Fields(1).Value <> 0 Then
                ' The item row is replaced by a 実測値 row with an empty key, the current Seq and
                ' unit kg. Flags 15 to 20 stay as counted for this first non-zero key.
                Insert_Array(1) = Product_Data.Gai_No
                Insert_Array(2) = ""
                Insert_Array(3) = CStr(Seq)
                Insert_Array(4) = ""
                Insert_Array(5) = ""
                Insert_Array(6) = "実測値" '原単位名称
                Insert_Array(7) = "" '原単位名称
                Insert_Array(8) = "kg"
                Insert_Array(9) = ""
                Insert_Array(10) = ""
                Insert_Array(11) = ""
                Insert_Array(12) = ""
                Insert_Array(13) = ""
                Insert_Array(14) = ""
            End If

            ' Only 区分 0 rows and the first row above 0 reach the item table. Once KbnCheck is
            ' non-zero, no further rows are inserted there.
            If KbnCheck = 0 Then
                計算Table_LCI.T5XX_Table_Insert(1, "T524_LCI_原単位項目4", Insert_Array)
            End If

            ' 区分 0 keys are spread over the inventory list and multiplied by unit values. 区分 1 and
            ' 2 keys get a single value row at the position found for them.
            If rs.Fields(1).Value = 0 Then
                '値、原単位値、入力値テーブルへデーター作成（0の時）
                Call Table計算.Table_Data_Delete("TW524_534_LCI_縦軸シーケンスNO4")

                Sql = "INSERT INTO TW524_534_LCI_縦軸シーケンスNO4 ( 値, インベントリキー, 原単位キー )"
                ' The inventory key is rebuilt as 縦軸キー, a hyphen and 縦軸シーケンスNO padded to four
                ' digits, so sequence 7 ends in "-0007". It has to match TM_インベントリ.インベントリキー for
                ' the join below.
                Sql = Sql & " SELECT 値, [TM_原単位].[縦軸キー] & '-' & Format([TM_原単位].[縦軸シーケンスNO],'0000') AS 式1, 原単位キー"
                Sql = Sql & " From TM_原単位"
                ' The key filter limits the inserted rows to the TM_原単位 entries of this unit-value
                ' key.
                Sql = Sql & " WHERE 原単位キー = '" & PCDATA & "'"
                EcoMDB.Conect.Execute(Sql)

                ' The LEFT JOIN returns one row for every listed inventory entry, with 値 null when
                ' this key has no unit value for it. Entries flagged for recycle/reuse are left
                ' out. Entries with 区分 above 0 appear only when this product uses them on one of
                ' the seven sheets.
                Sql = "SELECT TW524_534_LCI_縦軸シーケンスNO4.値"
                Sql = Sql & " FROM TM_インベントリ LEFT JOIN TW524_534_LCI_縦軸シーケンスNO4 ON TM_インベントリ.インベントリキー = TW524_534_LCI_縦軸シーケンスNO4.インベントリキー"
                Sql = Sql & " WHERE TM_インベントリ.リサイクルリユースフラグ <> 1 "
                ' The vbCrLf breaks only split the text, and the statement runs as one query.
                Sql = Sql & "AND (TM_インベントリ.区分=0 OR (TM_インベントリ.区分>0 " & vbCrLf
                Sql = Sql & "AND (EXISTS(SELECT * FROM TT_製品用シート_製品DS項目 WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 製品DS項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                Sql = Sql & "OR EXISTS(SELECT * FROM TT_サイト用シート_サイト消耗品 WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                Sql = Sql & "OR EXISTS(SELECT * FROM TT_サイト用シート_サイト排出物 WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                Sql = Sql & "OR EXISTS(SELECT * FROM TT_物流シート_物流データ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                Sql = Sql & "OR EXISTS(SELECT * FROM TT_使用シート_使用データ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                Sql = Sql & "OR EXISTS(SELECT * FROM TT_廃棄シート_廃棄データ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                Sql = Sql & "OR EXISTS(SELECT * FROM TT_リサイクルシート_リサイクルデータ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                Sql = Sql & ")))" & vbCrLf

                Sql = Sql & " ORDER BY TM_インベントリ.コード1, TM_インベントリ.コード2, TM_インベントリ.コード3, TM_インベントリ.シーケンスNO"
                rs_sub = New ADODB.Recordset
                ' Ordering by コード1, コード2, コード3 and シーケンスNO fixes the horizontal positions. The 区分
                ' 2 search later uses the same filter and order, so the two sets of positions
                ' agree.
                rs_sub.Open(Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
                ' x is the horizontal position in the inventory list. It advances on every row,
                ' including null and zero rows, so each inventory entry keeps its column.
                x = 1

                ' The fixed fields of the value, unit-value and input rows are set once per key;
                ' the loop below changes only the positions and values.
                Insert_Array2(1) = Product_Data.Gai_No
                ' Insert_Array2(2) is this row's 区分, which is always 0 in this branch.
                Insert_Array2(2) = CStr(rs.Fields(1).Value)
                Insert_Array2(6) = ""

                Insert_Array3(1) = Product_Data.Gai_No

                Insert_Array4(1) = Product_Data.Gai_No
                Insert_Array4(2) = CStr(rs.Fields(1).Value)

                ' The input amount is the total of all value rows for this key across every
                ' source, with deducted amounts already negative.
                Sql = "SELECT Sum(値) From TW534_LCI_値4 WHERE 区分 = " & rs.Fields(1).Value & " AND キー = '" & PCDATA & "'"
                rs_sub2 = New ADODB.Recordset
                rs_sub2.Open(Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
                ' Val_Data holds the key's net input amount for the whole inventory loop that
                ' follows.
                Val_Data = rs_sub2.Fields(0).Value
                rs_sub2.Close()

                Do While rs_sub.EOF = False
                    ' Null and zero unit values write nothing, but x still advances at the bottom
                    ' of the loop.
                    If Null_Check(rs_sub.Fields(0)) <> "" Then
                        If rs_sub.Fields(0).Value <> 0 Then

                            ' The unit-value row records position x, the key's Seq and the raw
                            ' unit value.
                            Insert_Array3(2) = CStr(x)
                            Insert_Array3(3) = CStr(Seq)
                            Insert_Array3(4) = CStr(rs_sub.Fields(0).Value)

                            Insert_Array2(3) = CStr(x)
                            Insert_Array2(4) = CStr(Seq)
                            ' The value is the input amount times the unit value. Example: 3 × 0.5
                            ' gives "1.5". Str adds a leading space to positive numbers, and Trim
                            ' removes it.
                            Insert_Array2(5) = Trim(Str(Val_Data * rs_sub.Fields(0).Value))
                            Insert_Array2(6) = ""
                            ' Rows whose product is 0 are written to neither the value table nor
                            ' the unit-value table.
                            If CDbl(Insert_Array2(5)) <> 0 Then
                                計算Table_LCI.T5XX_Table_Insert(2, "T534_LCI_値4", Insert_Array2)
                                計算Table_LCI.T5XX_Table_Insert(3, "T544_LCI_原単位値4", Insert_Array3)
                            End If

                        End If
                    End If

                    x = x + 1
                    rs_sub.MoveNext()
                Loop
                rs_sub.Close()

                ' Elements 1 and 2 are set again here with the same values they received before
                ' the loop.
                Insert_Array4(1) = Product_Data.Gai_No
                Insert_Array4(2) = CStr(rs.Fields(1).Value)
                ' The input row is keyed by Seq, the key's vertical number, so each 区分 0 key has
                ' one input row.
                Insert_Array4(3) = CStr(Seq)
                ' The input-value table gets one row per 区分 0 key, even when the amount is 0.
                Insert_Array4(4) = CStr(Val_Data)
                計算Table_LCI.T5XX_Table_Insert(4, "T554_入力値4", Insert_Array4)
            Else

                ' For 区分 1 the key is a characterization key followed by "-" and a four-digit
                ' number. x becomes the key's 1-based position in TM_特性化係数 ordered by codes. If
                ' nothing matches, x ends one past the last row.
                If rs.Fields(1).Value = 1 Then
                    '----------------------------
                    '横シーケンスナンバーセット
                    '----------------------------
                    Sql = "SELECT 特性化係数キー, シーケンスNO From TM_特性化係数 ORDER BY コード1,コード2,コード3,シーケンスNO"
                    rs_sub2 = New ADODB.Recordset
                    rs_sub2.Open(Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

                    x = 1
                    Do While rs_sub2.EOF = False
                        ' Each row's full key is rebuilt from 特性化係数キー and a four-digit シーケンスNO.
                        ' Example: base key K with sequence 12 compares as "K-0012".
                        If PCDATA = rs_sub2.Fields(0).Value & "-" & Format(rs_sub2.Fields(1).Value, "0000") Then
                            Exit Do
                        End If

                        x = x + 1
                        rs_sub2.MoveNext()
                    Loop
                    rs_sub2.Close()

                Else
                    ' For 区分 2, x is the key's position in the same filtered inventory list as at
                    ' 880, in the same code order.
                    Sql = "SELECT インベントリキー FROM TM_インベントリ " & vbCrLf
                    Sql = Sql & " WHERE TM_インベントリ.リサイクルリユースフラグ <> 1 " & vbCrLf
                    Sql = Sql & " AND (TM_インベントリ.区分=0 OR (TM_インベントリ.区分>0 " & vbCrLf
                    Sql = Sql & " AND (EXISTS(SELECT * FROM TT_製品用シート_製品DS項目 WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 製品DS項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                    Sql = Sql & " OR EXISTS(SELECT * FROM TT_サイト用シート_サイト消耗品 WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                    Sql = Sql & " OR EXISTS(SELECT * FROM TT_サイト用シート_サイト排出物 WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                    Sql = Sql & " OR EXISTS(SELECT * FROM TT_物流シート_物流データ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                    Sql = Sql & " OR EXISTS(SELECT * FROM TT_使用シート_使用データ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                    Sql = Sql & " OR EXISTS(SELECT * FROM TT_廃棄シート_廃棄データ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                    Sql = Sql & " OR EXISTS(SELECT * FROM TT_リサイクルシート_リサイクルデータ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                    Sql = Sql & " )))" & vbCrLf

                    ' This order repeats the one used for the 区分 0 inventory list. If one of them
                    ' changes, the 区分 0 and 区分 2 positions no longer match.
                    Sql = Sql & " ORDER BY コード1, コード2, コード3, シーケンスNO"
                    rs_sub2 = New ADODB.Recordset
                    rs_sub2.Open(Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

                    ' x counts rows up to the key's own inventory row. With no match it ends one
                    ' past the last row.
                    x = 1
                    Do While rs_sub2.EOF = False

                        If PCDATA = rs_sub2.Fields(0).Value Then
                            Exit Do
                        End If
                        x = x + 1

                        rs_sub2.MoveNext()
                    Loop
                    rs_sub2.Close()
                End If

                ' This is the same Sum(値) as in the 区分 0 branch, taken here for the 区分 1 or 2 key.
                Sql = "SELECT Sum(値) From TW534_LCI_値4 WHERE 区分 = " & rs.Fields(1).Value & " AND キー = '" & PCDATA & "'"
                rs_sub2 = New ADODB.Recordset
                rs_sub2.Open(Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
                Val_Data = rs_sub2.Fields(0).Value
                rs_sub2.Close()

                ' 区分 1 and 2 values are written as the summed amount itself, with no unit value
                ' applied, at the shared Seq.
                Insert_Array2(1) = Product_Data.Gai_No
                ' Option Strict Off lets the numeric 区分 be stored in the string array without
                ' CStr.
                Insert_Array2(2) = rs.Fields(1).Value
                Insert_Array2(3) = CStr(x)
                Insert_Array2(4) = CStr(Seq)
                ' CStr gives the plain numeric text with no leading space, so Trim is not needed
                ' here.
                Insert_Array2(5) = CStr(Val_Data)
                Insert_Array2(6) = ""

                計算Table_LCI.T5XX_Table_Insert(2, "T534_LCI_値4", Insert_Array2)

            End If

            ' Seq advances only after a 区分 0 row. Each unit-value key gets its own vertical
            ' number, and the 実測値 row and every 区分 1 and 2 value share the next one. Example:
            ' three 区分 0 keys take Seq 1 to 3, and everything after them is written at Seq 4.
            If rs.Fields(1).Value = 0 Then Seq = Seq + 1
            ' KbnCheck takes this row's 区分. Because rows come in ascending 区分, it stays 0 through
            ' the 区分 0 keys and becomes non-zero after the first higher key.
            KbnCheck = rs.Fields(1).Value
            rs.MoveNext()
        Loop
        rs.Close()

        ' These twenty column names line up in order with Insert_Array elements 1 to 20: key data,
        ' six descriptive pairs, then the six flags.
        Select_Field = "製品分類NO,原単位キー,シーケンスNO,小分類1,小分類2,原単位名称日本語,原単位名称英語,単位,出典,データ基準年,データ種類,データ品質,データ有効範囲,備考,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ"
        ' In these calls Select_Folder holds a tab character and Select_File holds a column list,
        ' not a folder or a file name. The same pattern repeats for the other three tables.
        Select_Folder = vbTab
        ' Select_Title is the table's short code, passed alongside the table name.
        Select_Title = "T524"
        Select_File = "シーケンスNO"
        ' The four File_Output calls run only after the final pass, so each one is given its
        ' finished table.
        Call Table計算.File_Output("T524_LCI_原単位項目4", Select_Field, Select_Folder, Select_Title, Select_File)

        Select_Field = "製品分類NO,区分,縦シーケンスNO,横シーケンスNO,値"
        Select_Folder = vbTab
        Select_Title = "T534"
        Select_File = "横シーケンスNO,縦シーケンスNO"
        ' For T534 the Select_File list names 横シーケンスNO before 縦シーケンスNO, unlike the single-column
        ' list used for T524.
        Call Table計算.File_Output("T534_LCI_値4", Select_Field, Select_Folder, Select_Title, Select_File)

        Select_Field = "製品分類NO,縦シーケンスNO,横シーケンスNO,原単位値"
        Select_Folder = vbTab
        Select_Title = "T544"
        Select_File = "横シーケンスNO,縦シーケンスNO"
        ' T544 gets the same two-column list as T534, but its field list has no 区分 column, in line
        ' with Insert_Array3.
        Call Table計算.File_Output("T544_LCI_原単位値4", Select_Field, Select_Folder, Select_Title, Select_File)

        ' T554's field list has 区分 and a single sequence column, and its Select_File names only
        ' 横シーケンスNO.
        Select_Field = "製品分類NO,区分,横シーケンスNO,値"
        Select_Folder = vbTab
        Select_Title = "T554"
        Select_File = "横シーケンスNO"
        Call Table計算.File_Output("T554_入力値4", Select_Field, Select_Folder, Select_Title, Select_File)

    End Sub

End Class
