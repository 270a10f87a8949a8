Partial Friend Class C06_リサイクル用データ計算_Table5
    'T522 & T532 & T542 データ格納
    Public Sub T5X2_Table_Create()
        ' This fills TW522 with one row per unit key and source sheet, carrying a flag for its
        ' source, and TW532 with the matching values and impact types. From these it builds T522,
        ' T532, T542 and T552 and exports each as a tab-separated file.
        Dim SQL_Text As String
        ' DiskA holds each top-level query and is walked row by row. DiskB holds lookups opened
        ' while a DiskA row is current. DiskC and DiskD hold the short sum and search queries of
        ' the second phase. Each variable gets a new Recordset before every Open and is closed
        ' before it is reused.
        Dim DiskA As ADODB.Recordset
        Dim DiskB As ADODB.Recordset
        Dim DiskC As ADODB.Recordset
        Dim DiskD As ADODB.Recordset
        ' Key1 collects the 原単位キー values whose 小分類1 is '加工', and Key2 collects those whose 小分類1 is
        ' '組立'. An upper bound of 0 means there are no keys, and the matching product-sheet step
        ' is then skipped.
        Dim Key1() As String
        Dim Key2() As String
        Dim i As Integer
        Dim j As Integer
        ' Data1 to Data4 are row buffers for T522, T532, T542 and T552, in that order. Slot 0 of
        ' each is never filled. Slots from 1 upward follow the column order of the field list used
        ' for that table at export.
        Dim Data1() As String
        Dim Data2() As String
        Dim Data3() As String
        Dim Data4() As String
        ' These three arrays name the master columns requested for 区分 0, 1 and 2 keys. The values
        ' come back in Keisanki and are read by position.
        Dim Gen_Items() As String
        Dim Toku_Items() As String
        Dim Inve_Items() As String
        ' While the sheets are collected, Second_Key holds the 区分 returned by 区分Change and is
        ' concatenated into SQL unquoted, as a number. In the second phase it holds the current
        ' 原単位キー and is quoted as text.
        Dim Second_Key As String
        Dim Field_List As String
        Dim Keisanki() As String
        ' Data_Kbn is the データ区分NO whose データ区分 is '控除'. Logistics, use, disposal and recycling sums
        ' carrying this number are stored negated.
        Dim Data_Kbn As Short
        ' Sum_Kei1 and Sum_Kei3 are the direct and indirect totals for a 区分 0 key and scale its
        ' coefficients. Sum_Kei2 and Sum_Kei4 are the same totals for a non-zero 区分 key and are
        ' written without a coefficient.
        Dim Sum_Kei1 As Double
        Dim Sum_Kei2 As Double
        Dim Sum_Kei3 As Double
        Dim Sum_Kei4 As Double
        ' Cnt remembers the previous key's 区分. Seq_No is the horizontal column number, written as
        ' シーケンスNO and 横シーケンスNO. Tate_No is the vertical position within a column.
        Dim Cnt As Short
        Dim Seq_No As Short
        Dim Tate_No As Short
        ' Both stage numbers filter the sheet queries. Only the two component-weight queries
        ' accept either stage. Every other source accepts only the product-manufacturing stage.
        Dim Keikaku_stage_1 As Short
        Dim Keikaku_stage_2 As Short
        '計上ステージNOを求める
        Keikaku_stage_1 = Table計算.Keijou_Stage_Get("素材製造")
        Keikaku_stage_2 = Table計算.Keijou_Stage_Get("製品製造")
        'TW522 等の過去データを削除
        Table計算.Table_Data_Delete("TW522_LCI_原単位項目2")
        Table計算.Table_Data_Delete("TW532_LCI_値2")
        Table計算.Table_Data_Delete("T522_LCI_原単位項目2")
        Table計算.Table_Data_Delete("T532_LCI_値2")
        Table計算.Table_Data_Delete("T542_LCI_原単位値2")
        Table計算.Table_Data_Delete("T552_入力値2")
        'データ格納
        Data1 = New String(20) {}
        Data2 = New String(6) {}
        Data3 = New String(4) {}
        Data4 = New String(5) {}
        ' Data1(15) to Data1(20) hold the six source flags as "0" or "1".
        Data1(15) = 0
        Data1(16) = 0
        Data1(17) = 0
        Data1(18) = 0
        Data1(19) = 0
        Data1(20) = 0

        '代表加工形態キーを取得する。
        SQL_Text = "SELECT 原単位キー From TM_原単位選択 WHERE 小分類1 = '加工'"
        DiskA = New ADODB.Recordset
        ' A keyset cursor is used here because RecordCount is needed to size the array. The
        ' queries that are only walked once use forward-only cursors.
        DiskA.Open(SQL_Text, EcoMDB.Conect,
                   ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        If DiskA.RecordCount = 0 Then
            ReDim Key1(0)
        Else
            ' The cursor is moved to the end and back so that RecordCount covers all rows before
            ' it sizes the array.
            DiskA.MoveLast()
            DiskA.MoveFirst()
            j = 1
            ' Key1 is 1-based, and element 0 stays unused. With three keys, Key1(0..3) is
            ' allocated and 1 to 3 are filled, so UBound 3 equals the key count. An empty result
            ' leaves UBound 0, which the step below reads as having no keys.
            ReDim Key1(DiskA.RecordCount)
            ' Rows are copied in the order the query returns them, with no ORDER BY. Only whether
            ' a key is present matters for the OR list built from them.
            While DiskA.EOF = False
                Key1(j) = CStr(DiskA.Fields(0).Value)
                DiskA.MoveNext()
                j = j + 1
            End While
        End If
        DiskA.Close()

        '組立形態キーを取得する。
        SQL_Text = "SELECT 原単位キー From TM_原単位選択 WHERE 小分類1 = '組立'"
        DiskA = New ADODB.Recordset
        DiskA.Open(SQL_Text, EcoMDB.Conect,
                   ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        ' As with Key1, zero rows leave UBound(Key2) = 0, and the assembly step is skipped.
        If DiskA.RecordCount = 0 Then
            ReDim Key2(0)
        Else
            DiskA.MoveLast()
            DiskA.MoveFirst()
            j = 1
            ReDim Key2(DiskA.RecordCount)
            While DiskA.EOF = False
                Key2(j) = CStr(DiskA.Fields(0).Value)
                DiskA.MoveNext()
                j = j + 1
            End While
        End If
        DiskA.Close()

        'ＴＴ製品用シート，ＴＴ製品用シート_構成部品，ＴＴ製品用シート_重量より代表加工形態キー単位の値を合計し，
        'ＴＷ５２２(ＬＣＩ_原単位項目２)へ格納する。
        If UBound(Key1) <> 0 Then   'データがある場合
            '素材製造と製品製造のステージに該当する影響種別と重量を加算する。
            SQL_Text = "SELECT "
            ' The query joins sheet A, its components B and their weights C. It sums the weight
            ' per sheet, 代表加工形態キー and 影響種別, and returns the key as Fields(2) and the summed weight
            ' as Fields(3).
            SQL_Text = SQL_Text & " A.製品分類NO, "
            SQL_Text = SQL_Text & " A.製品用シート名称NO, "
            SQL_Text = SQL_Text & " B.代表加工形態キー, "
            SQL_Text = SQL_Text & " Sum(C.重量),"
            SQL_Text = SQL_Text & " A.影響種別"
            SQL_Text = SQL_Text & " From "
            SQL_Text = SQL_Text & " TT_製品用シート A, "
            SQL_Text = SQL_Text & " TT_製品用シート_構成部品 B, "
            SQL_Text = SQL_Text & " TT_製品用シート_重量 C"
            SQL_Text = SQL_Text & " Where "
            SQL_Text = SQL_Text & " A.製品用シート名称NO = B.製品用シート名称NO AND "
            SQL_Text = SQL_Text & " A.製品用シート名称NO = C.製品用シート名称NO AND "
            ' The product number is concatenated without quotes, so 製品分類NO is compared as a number
            ' on both B and C.
            SQL_Text = SQL_Text & " B.製品分類NO = " & Product_Data.Gai_No & " AND "
            SQL_Text = SQL_Text & " C.製品分類NO = " & Product_Data.Gai_No & " AND "
            ' This builds one parenthesised OR list over the keys. Two keys give "( B.代表加工形態キー =
            ' 'k1' OR B.代表加工形態キー = 'k2' ) AND". The clause after it must follow the AND.
            j = 1
            While j <= UBound(Key1)
                If j = 1 Then
                    SQL_Text = SQL_Text & " ( "
                End If
                ' Each key is wrapped in single quotes and compared as text.
                SQL_Text = SQL_Text & " B.代表加工形態キー = '" & Key1(j) & "' "
                If j = UBound(Key1) Then
                    SQL_Text = SQL_Text & " ) AND "
                Else
                    SQL_Text = SQL_Text & " OR "
                End If
                j = j + 1
            End While
            ' Product sheets count weights from both the material-manufacturing stage and the
            ' product-manufacturing stage. The other sheets below use only the
            ' product-manufacturing stage.
            SQL_Text = SQL_Text & " (A.計上ステージNO = " & Keikaku_stage_1 & " OR "    '素材製造
            SQL_Text = SQL_Text & " A.計上ステージNO = " & Keikaku_stage_2 & ") And "      '製品製造
            ' This pairs each component row with its own weight row. Without it, every weight of
            ' the sheet would be summed once for each component of that sheet.
            SQL_Text = SQL_Text & " B.行番号 = C.構成部品NO"
            SQL_Text = SQL_Text & " GROUP BY "
            SQL_Text = SQL_Text & " A.製品分類NO, "
            SQL_Text = SQL_Text & " A.製品用シート名称NO, "
            SQL_Text = SQL_Text & " B.代表加工形態キー,"
            SQL_Text = SQL_Text & " A.影響種別"
            ' The product classification is applied only in HAVING. The A table is not filtered by
            ' it in WHERE.
            SQL_Text = SQL_Text & " Having A.製品分類NO = " & Product_Data.Gai_No
            ' Ordering by key only groups equal keys next to each other in TW522. The later GROUP
            ' BY does not rely on this order.
            SQL_Text = SQL_Text & " ORDER BY "
            SQL_Text = SQL_Text & " B.代表加工形態キー"

            DiskA = New ADODB.Recordset
            DiskA.Open(SQL_Text, EcoMDB.Conect,
                       ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

            ' One TW522 row is written per result row. The same key can therefore appear several
            ' times across sheets or impact types, and these rows are merged later by GROUP BY.
            ' Values from this step are stored under 区分 0.
            While DiskA.EOF = False
                'ＴＷ５２２(ＬＣＩ_原単位項目２)へは，製品分類NOと区分，代表加工形態キー，製品データフラグの1を格納する。
                SQL_Text = "INSERT INTO TW522_LCI_原単位項目2 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
                SQL_Text = SQL_Text & " VALUES("
                SQL_Text = SQL_Text & Product_Data.Gai_No & ", "
                SQL_Text = SQL_Text & "0,"
                ' Fields(2) is the key text from the GROUP BY and goes into 原単位キー as a quoted
                ' literal.
                SQL_Text = SQL_Text & "'" & DiskA.Fields(2).Value & "', "
                SQL_Text = SQL_Text & "1,"
                SQL_Text = SQL_Text & "0,"
                SQL_Text = SQL_Text & "0,"
                SQL_Text = SQL_Text & "0,"
                SQL_Text = SQL_Text & "0,"
                SQL_Text = SQL_Text & "0)"
                EcoMDB.Conect.Execute(SQL_Text)
                'ＴＷ５３２(ＬＣＩ_値２)へは，製品分類NO,区分,原単位キー,重量，影響種別を格納する。  '(添付資料参照)
                SQL_Text = "INSERT INTO TW532_LCI_値2(製品分類NO,区分,キー,値,影響種別)"
                SQL_Text = SQL_Text & " VALUES("
                SQL_Text = SQL_Text & Product_Data.Gai_No & ", "
                SQL_Text = SQL_Text & "0, "
                SQL_Text = SQL_Text & "'" & DiskA.Fields(2).Value & "', "
                ' A sum over NULL weights is stored as 0, so every key keeps a value row.
                If Null_Check(DiskA.Fields(3)) = "" Then
                    SQL_Text = SQL_Text & "0"
                Else
                    SQL_Text = SQL_Text & DiskA.Fields(3).Value
                End If
                ' The impact type is carried through because the totals below are taken separately
                ' for '直接' and '間接'.
                SQL_Text = SQL_Text & ",'" & DiskA.Fields("影響種別").Value & "')"
                EcoMDB.Conect.Execute(SQL_Text)
                DiskA.MoveNext()
            End While
            DiskA.Close()
        End If

        'ＴＴ製品用シート，ＴＴ製品用シート_構成部品，ＴＴ製品用シート_重量より組立形態キー単位の値を求める
        If UBound(Key2) <> 0 Then   'データがある場合
            SQL_Text = " SELECT "
            SQL_Text = SQL_Text & " A.製品分類NO, "
            SQL_Text = SQL_Text & " A.製品用シート名称NO, "
            SQL_Text = SQL_Text & " B.組立形態キー, "
            SQL_Text = SQL_Text & " Sum(C.重量),"
            SQL_Text = SQL_Text & " A.影響種別"
            SQL_Text = SQL_Text & " From "
            SQL_Text = SQL_Text & " TT_製品用シート A, "
            SQL_Text = SQL_Text & " TT_製品用シート_構成部品 B, "
            SQL_Text = SQL_Text & " TT_製品用シート_重量 C"
            SQL_Text = SQL_Text & " Where "
            SQL_Text = SQL_Text & " A.製品用シート名称NO = B.製品用シート名称NO And "
            SQL_Text = SQL_Text & " A.製品用シート名称NO = C.製品用シート名称NO And "
            SQL_Text = SQL_Text & " B.製品分類NO = " & Product_Data.Gai_No & " AND "
            SQL_Text = SQL_Text & " C.製品分類NO = " & Product_Data.Gai_No & " AND "

            j = 1
            While j <= UBound(Key2)
                If j = 1 Then
                    SQL_Text = SQL_Text & " ( "
                End If
                SQL_Text = SQL_Text & " B.組立形態キー = '" & Key2(j) & "' "
                If j = UBound(Key2) Then
                    SQL_Text = SQL_Text & " ) AND "
                Else
                    SQL_Text = SQL_Text & " OR "
                End If
                j = j + 1
            End While
            SQL_Text = SQL_Text & " (A.計上ステージNO = " & Keikaku_stage_1 & " OR "    '素材製造
            SQL_Text = SQL_Text & " A.計上ステージNO = " & Keikaku_stage_2 & ") And "      '製品製造
            SQL_Text = SQL_Text & " B.行番号 = C.構成部品NO"
            SQL_Text = SQL_Text & " GROUP BY "
            SQL_Text = SQL_Text & " A.製品分類NO, "
            SQL_Text = SQL_Text & " A.製品用シート名称NO, "
            SQL_Text = SQL_Text & " B.組立形態キー,"
            SQL_Text = SQL_Text & " A.影響種別"
            SQL_Text = SQL_Text & " Having A.製品分類NO = " & Product_Data.Gai_No
            SQL_Text = SQL_Text & " ORDER BY "
            SQL_Text = SQL_Text & " B.組立形態キー"

            DiskA = New ADODB.Recordset
            DiskA.Open(SQL_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

            While DiskA.EOF = False
                'ＴＷ５２２(ＬＣＩ_原単位項目２)へは，製品分類NOと区分，組立形態キー，製品データフラグの1を格納する。
                SQL_Text = "INSERT INTO TW522_LCI_原単位項目2 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
                SQL_Text = SQL_Text & " SELECT "
                SQL_Text = SQL_Text & Product_Data.Gai_No & ", "
                SQL_Text = SQL_Text & "0, "
                SQL_Text = SQL_Text & "'" & DiskA.Fields(2).Value & "', "
                SQL_Text = SQL_Text & "1, "
                SQL_Text = SQL_Text & "0, "
                SQL_Text = SQL_Text & "0, "
                SQL_Text = SQL_Text & "0, "
                SQL_Text = SQL_Text & "0, "
                SQL_Text = SQL_Text & "0"
                EcoMDB.Conect.Execute(SQL_Text)

                'ＴＷ５３２(ＬＣＩ_値２)へは，製品分類NO,区分,原単位キー,重量，影響種別を格納する。  '(添付資料参照)
                SQL_Text = "INSERT INTO TW532_LCI_値2(製品分類NO,区分,キー,値,影響種別)"
                SQL_Text = SQL_Text & " VALUES("
                SQL_Text = SQL_Text & Product_Data.Gai_No & ", "
                SQL_Text = SQL_Text & "0, "
                SQL_Text = SQL_Text & "'" & DiskA.Fields(2).Value & "', "
                If Null_Check(DiskA.Fields(3)) = "" Then
                    SQL_Text = SQL_Text & "0"
                Else
                    SQL_Text = SQL_Text & DiskA.Fields(3).Value
                End If
                SQL_Text = SQL_Text & ",'" & DiskA.Fields("影響種別").Value & "')"
                EcoMDB.Conect.Execute(SQL_Text)
                DiskA.MoveNext()
            End While
            DiskA.Close()
        End If

        'ＴＴ製品用シート_製品ＤＳ項目より区分と製品DS項目キー単位のデータを求める。
        SQL_Text = "SELECT "
        SQL_Text = SQL_Text & " A.製品分類NO, "
        SQL_Text = SQL_Text & " A.区分, "
        SQL_Text = SQL_Text & " A.製品DS項目キー, "
        SQL_Text = SQL_Text & " A.製品用シート名称NO,"
        SQL_Text = SQL_Text & " B.影響種別"
        SQL_Text = SQL_Text & " From "
        SQL_Text = SQL_Text & " TT_製品用シート_製品DS項目 A, "
        SQL_Text = SQL_Text & " TT_製品用シート B"
        SQL_Text = SQL_Text & " Where "
        SQL_Text = SQL_Text & " B.製品用シート名称NO = A.製品用シート名称NO And "
        ' Product DS items are taken only from the product-manufacturing stage.
        SQL_Text = SQL_Text & " B.計上ステージNO = " & Keikaku_stage_2
        SQL_Text = SQL_Text & " GROUP BY "
        SQL_Text = SQL_Text & " A.製品分類NO, "
        SQL_Text = SQL_Text & " A.区分, "
        SQL_Text = SQL_Text & " A.製品DS項目キー, "
        SQL_Text = SQL_Text & " A.製品用シート名称NO,"
        SQL_Text = SQL_Text & " B.影響種別"
        SQL_Text = SQL_Text & " Having "
        SQL_Text = SQL_Text & " A.製品分類NO = " & Product_Data.Gai_No
        SQL_Text = SQL_Text & " ORDER BY "
        SQL_Text = SQL_Text & " A.区分, "
        SQL_Text = SQL_Text & " A.製品DS項目キー"

        DiskA = New ADODB.Recordset
        DiskA.Open(SQL_Text, EcoMDB.Conect,
                   ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

        ' In this loop, Fields(1) is the sheet's original 区分, Fields(2) is the DS item key,
        ' Fields(3) is the sheet number, and 影響種別 is read by name.
        While DiskA.EOF = False
            ' 区分Change maps the sheet's 区分 through the calculator master. A result of "-2" drops
            ' the row entirely, so it reaches neither TW522 nor TW532. The converted value is what
            ' gets stored as 区分.
            Second_Key = C06_KMST.区分Change(Null_Check(DiskA.Fields(1)), DiskA.Fields(2).Value)  '計算機データマスタの区分と原単位キーを見て区分を変換する
            If (Second_Key <> "-2") Then
                'ＴＷ５２２(ＬＣＩ_原単位項目２)へは，製品分類NOと区分，原単位キー，製品データフラグの1を格納する。
                SQL_Text = "INSERT INTO TW522_LCI_原単位項目2 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
                SQL_Text = SQL_Text & " SELECT "
                SQL_Text = SQL_Text & Product_Data.Gai_No & ", "
                ' The converted 区分 is concatenated unquoted and stored as a number. Only the
                ' result "-2" is filtered out above.
                SQL_Text = SQL_Text & Second_Key & ", "
                SQL_Text = SQL_Text & "'" & DiskA.Fields(2).Value & "', "
                SQL_Text = SQL_Text & "1, "
                SQL_Text = SQL_Text & "0, "
                SQL_Text = SQL_Text & "0, "
                SQL_Text = SQL_Text & "0, "
                SQL_Text = SQL_Text & "0, "
                SQL_Text = SQL_Text & "0"
                EcoMDB.Conect.Execute(SQL_Text)

                'ＴＴ製品用シート_製品DS項目より区分と製品DS項目キーと製品用シート名称NO毎に該当する重量を取得する。
                SQL_Text = "SELECT "
                SQL_Text = SQL_Text & " Sum(A.重量)"
                SQL_Text = SQL_Text & " From "
                SQL_Text = SQL_Text & " TT_製品用シート_重量 A, "
                SQL_Text = SQL_Text & " TT_製品用シート_製品DS項目 B"
                SQL_Text = SQL_Text & " WHERE "
                SQL_Text = SQL_Text & " A.製品分類NO = " & Product_Data.Gai_No & " AND "
                SQL_Text = SQL_Text & " B.製品分類NO = " & Product_Data.Gai_No & " AND "
                SQL_Text = SQL_Text & " A.製品DS項目NO = B.シーケンスNO AND "
                ' Source rows are matched by the original 区分 read from the sheet, not by the
                ' converted value.
                SQL_Text = SQL_Text & " B.区分 = " & DiskA.Fields(1).Value & " AND "
                SQL_Text = SQL_Text & " B.製品DS項目キー = '" & DiskA.Fields(2).Value & "' AND "
                ' Weights are summed per sheet, so each sheet gives its own TW532 row.
                SQL_Text = SQL_Text & " A.製品用シート名称NO = " & DiskA.Fields(3).Value & " AND "
                SQL_Text = SQL_Text & " A.製品用シート名称NO = B.製品用シート名称NO"
                DiskB = New ADODB.Recordset
                DiskB.Open(SQL_Text, EcoMDB.Conect,
                           ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText) '<< 実測値
                SQL_Text = "INSERT INTO TW532_LCI_値2 (製品分類NO,区分,キー,値,影響種別)"
                SQL_Text = SQL_Text & " VALUES("
                SQL_Text = SQL_Text & Product_Data.Gai_No & ", "
                SQL_Text = SQL_Text & Second_Key & ", "
                SQL_Text = SQL_Text & "'" & DiskA.Fields(2).Value & "', "
                ' Each TW522 row written above gets exactly one TW532 row here. A NULL sum is
                ' written as 0 so that this pairing holds.
                If Null_Check(DiskB.Fields(0)) = "" Then
                    SQL_Text = SQL_Text & "0"
                Else
                    SQL_Text = SQL_Text & DiskB.Fields(0).Value
                End If
                SQL_Text = SQL_Text & ",'" & DiskA.Fields("影響種別").Value & "')"
                EcoMDB.Conect.Execute(SQL_Text)
                DiskB.Close()   '実測値終了
            End If
            DiskA.MoveNext()
        End While
        DiskA.Close()

        'ＴＴ サイト用シートと、ＴＴ サイト用シート_サイト消耗品のサイト用シート名称NOを
        '元に区分と名称項目キー毎に該当データを取得する。
        SQL_Text = "SELECT "
        SQL_Text = SQL_Text & " A.製品分類NO,"
        SQL_Text = SQL_Text & " B.区分,"
        SQL_Text = SQL_Text & " B.名称項目キー,"
        SQL_Text = SQL_Text & " A.サイト用シート名称NO,"
        SQL_Text = SQL_Text & " A.影響種別"
        SQL_Text = SQL_Text & " From "
        SQL_Text = SQL_Text & " TT_サイト用シート A,TT_サイト用シート_サイト消耗品 B"
        SQL_Text = SQL_Text & " Where "
        SQL_Text = SQL_Text & " A.計上ステージNO = " & Keikaku_stage_2 & " And "
        SQL_Text = SQL_Text & " A.サイト用シート名称NO = B.サイト用シート名称NO"
        SQL_Text = SQL_Text & " GROUP BY "
        SQL_Text = SQL_Text & " A.製品分類NO, "
        SQL_Text = SQL_Text & " B.区分, "
        SQL_Text = SQL_Text & " B.名称項目キー, "
        SQL_Text = SQL_Text & " A.サイト用シート名称NO,"
        SQL_Text = SQL_Text & " A.影響種別"
        SQL_Text = SQL_Text & " Having "
        SQL_Text = SQL_Text & " A.製品分類NO = " & Product_Data.Gai_No
        SQL_Text = SQL_Text & " ORDER BY "
        SQL_Text = SQL_Text & " B.区分, "
        SQL_Text = SQL_Text & " B.名称項目キー"
        DiskA = New ADODB.Recordset
        DiskA.Open(SQL_Text, EcoMDB.Conect,
                   ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

        While DiskA.EOF = False
            Second_Key = C06_KMST.区分Change(Null_Check(DiskA.Fields(1)), DiskA.Fields(2).Value)  '区分チェンジ

            If Second_Key <> "-2" Then
                'ＴＷ５２２(ＬＣＩ_原単位項目２)へは，製品分類NOと区分，原単位キー，サイトデータフラグの1を格納する。
                SQL_Text = "INSERT INTO TW522_LCI_原単位項目2 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
                SQL_Text = SQL_Text & " SELECT "
                SQL_Text = SQL_Text & Product_Data.Gai_No & ", "
                SQL_Text = SQL_Text & Second_Key & ", "
                SQL_Text = SQL_Text & "'" & DiskA.Fields(2).Value & "', "
                SQL_Text = SQL_Text & "0,"
                SQL_Text = SQL_Text & "1,"
                SQL_Text = SQL_Text & "0,"
                SQL_Text = SQL_Text & "0,"
                SQL_Text = SQL_Text & "0,"
                SQL_Text = SQL_Text & "0"
                EcoMDB.Conect.Execute(SQL_Text)
                'ＴＴ サイト用シート_サイト消耗品より、区分と名称項目キー，サイト用シート名称NOに該当するデータを取得する。
                SQL_Text = "SELECT Sum(台) From TT_サイト用シート_サイト消耗品"
                SQL_Text = SQL_Text & " WHERE "
                SQL_Text = SQL_Text & " 製品分類NO = " & Product_Data.Gai_No & " AND "
                SQL_Text = SQL_Text & " 区分 = " & DiskA.Fields(1).Value & " AND "
                SQL_Text = SQL_Text & " 名称項目キー = '" & DiskA.Fields(2).Value & "' AND "
                SQL_Text = SQL_Text & " サイト用シート名称NO = " & DiskA.Fields(3).Value        '<< 実測値
                DiskB = New ADODB.Recordset
                DiskB.Open(SQL_Text, EcoMDB.Conect,
                           ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
                SQL_Text = "INSERT INTO TW532_LCI_値2(製品分類NO,区分,キー,値,影響種別)"
                SQL_Text = SQL_Text & " VALUES("
                SQL_Text = SQL_Text & Product_Data.Gai_No & ","
                SQL_Text = SQL_Text & Second_Key & ","
                SQL_Text = SQL_Text & "'" & DiskA.Fields(2).Value & "',"
                If Null_Check(DiskB.Fields(0)) = "" Then
                    SQL_Text = SQL_Text & "0"
                Else
                    SQL_Text = SQL_Text & DiskB.Fields(0).Value
                End If
                SQL_Text = SQL_Text & ",'" & DiskA.Fields("影響種別").Value & "')"
                EcoMDB.Conect.Execute(SQL_Text)
                DiskB.Close() '<< 実測値終了
            End If
            DiskA.MoveNext()
        End While
        DiskA.Close()

        'ＴＴ サイト用シートとＴＴ サイト用シート_サイト排出物を元に区分と名称項目キー毎に該当データを取得する。
        SQL_Text = "SELECT "
        SQL_Text = SQL_Text & " A.製品分類NO, "
        SQL_Text = SQL_Text & " B.区分, "
        SQL_Text = SQL_Text & " B.名称項目キー, "
        SQL_Text = SQL_Text & " A.サイト用シート名称NO,"
        SQL_Text = SQL_Text & " A.影響種別"
        SQL_Text = SQL_Text & " From "
        SQL_Text = SQL_Text & " TT_サイト用シート A,TT_サイト用シート_サイト排出物 B"
        SQL_Text = SQL_Text & " Where "
        SQL_Text = SQL_Text & " A.計上ステージNO = " & Keikaku_stage_2 & " And "
        SQL_Text = SQL_Text & " A.サイト用シート名称NO = B.サイト用シート名称NO"
        SQL_Text = SQL_Text & " GROUP BY "
        SQL_Text = SQL_Text & " A.製品分類NO, "
        SQL_Text = SQL_Text & " B.区分, "
        SQL_Text = SQL_Text & " B.名称項目キー, "
        SQL_Text = SQL_Text & " A.サイト用シート名称NO,"
        SQL_Text = SQL_Text & " A.影響種別"
        SQL_Text = SQL_Text & " Having "
        SQL_Text = SQL_Text & " A.製品分類NO = " & Product_Data.Gai_No
        SQL_Text = SQL_Text & " ORDER BY "
        SQL_Text = SQL_Text & " B.区分, "
        SQL_Text = SQL_Text & " B.名称項目キー"
        DiskA = New ADODB.Recordset
        DiskA.Open(SQL_Text, EcoMDB.Conect,
                   ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        While DiskA.EOF = False
            Second_Key = C06_KMST.区分Change(Null_Check(DiskA.Fields(1)), DiskA.Fields(2).Value)  '区分チェンジ
            If Second_Key <> "-2" Then
                'ＴＷ５２２(ＬＣＩ_原単位項目２)へは，製品分類NOと区分，原単位キー，サイトデータフラグの1を格納する。
                SQL_Text = " INSERT INTO TW522_LCI_原単位項目2 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
                SQL_Text = SQL_Text & " SELECT "
                SQL_Text = SQL_Text & Product_Data.Gai_No & ", "    '製品分類NO
                SQL_Text = SQL_Text & Second_Key & ", "
                SQL_Text = SQL_Text & "'" & DiskA.Fields(2).Value & "', "
                SQL_Text = SQL_Text & "0, "
                SQL_Text = SQL_Text & "1, "
                SQL_Text = SQL_Text & "0, "
                SQL_Text = SQL_Text & "0, "
                SQL_Text = SQL_Text & "0, "
                SQL_Text = SQL_Text & "0"
                EcoMDB.Conect.Execute(SQL_Text)

                'ＴＴ サイト用シート_サイト排出物から，対象の名称項目キーと区分に該当する値を求める。
                SQL_Text = "SELECT Sum(台) From TT_サイト用シート_サイト排出物"
                SQL_Text = SQL_Text & " WHERE "
                SQL_Text = SQL_Text & " 製品分類NO = " & Product_Data.Gai_No & " AND "
                SQL_Text = SQL_Text & " 区分 = " & DiskA.Fields(1).Value & " AND "
                SQL_Text = SQL_Text & " 名称項目キー = '" & DiskA.Fields(2).Value & "' AND "
                SQL_Text = SQL_Text & " サイト用シート名称NO = " & DiskA.Fields(3).Value
                DiskB = New ADODB.Recordset
                DiskB.Open(SQL_Text, EcoMDB.Conect,
                           ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText) '<< 実測
                SQL_Text = " INSERT INTO TW532_LCI_値2(製品分類NO,区分,キー,値,影響種別)"
                SQL_Text = SQL_Text & " VALUES("
                SQL_Text = SQL_Text & Product_Data.Gai_No & ", "
                SQL_Text = SQL_Text & Second_Key & ", "
                SQL_Text = SQL_Text & "'" & DiskA.Fields(2).Value & "', "
                If Null_Check(DiskB.Fields(0)) = "" Then
                    SQL_Text = SQL_Text & "0"
                Else
                    SQL_Text = SQL_Text & DiskB.Fields(0).Value
                End If
                SQL_Text = SQL_Text & ",'" & DiskA.Fields("影響種別").Value & "')"
                EcoMDB.Conect.Execute(SQL_Text)
                DiskB.Close() '<< 実測
            End If
            DiskA.MoveNext()
        End While
        DiskA.Close()

        'TM_データ区分より、データ区分の控除を検索する。
        SQL_Text = "SELECT データ区分NO From TM_データ区分 WHERE データ区分 = '控除'"
        DiskA = New ADODB.Recordset
        DiskA.Open(SQL_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        Data_Kbn = CShort(DiskA.Fields(0).Value)
        DiskA.Close()
        'ＴＴ物流シートよりグループコード=1,物流シートNOで物流シート_物流データより区分と名称項目キー単位の量に対し，
        'データ区分NOが「控除」の場合は-1を掛ける。
        SQL_Text = "SELECT "
        SQL_Text = SQL_Text & " A.製品分類NO, "
        SQL_Text = SQL_Text & " B.区分, "
        SQL_Text = SQL_Text & " B.名称項目キー, "
        SQL_Text = SQL_Text & " A.物流シート名称NO, "
        SQL_Text = SQL_Text & " B.データ区分NO,"
        SQL_Text = SQL_Text & " A.影響種別"
        SQL_Text = SQL_Text & " From "
        SQL_Text = SQL_Text & " TT_物流シート A,TT_物流シート_物流データ B"
        SQL_Text = SQL_Text & " Where "
        SQL_Text = SQL_Text & " A.計上ステージNO = " & Keikaku_stage_2 & " And "
        SQL_Text = SQL_Text & " A.物流シート名称NO = B.物流シート名称NO And "
        ' Only logistics rows with group code 1 are counted.
        SQL_Text = SQL_Text & " B.グループコード = 1"
        SQL_Text = SQL_Text & " GROUP BY "
        SQL_Text = SQL_Text & " A.製品分類NO, "
        SQL_Text = SQL_Text & " B.区分, "
        SQL_Text = SQL_Text & " B.名称項目キー, "
        SQL_Text = SQL_Text & " A.物流シート名称NO, "
        SQL_Text = SQL_Text & " B.データ区分NO,"
        SQL_Text = SQL_Text & " A.影響種別"
        SQL_Text = SQL_Text & " HAVING A.製品分類NO = " & Product_Data.Gai_No
        SQL_Text = SQL_Text & " ORDER BY "
        SQL_Text = SQL_Text & " B.区分, "
        SQL_Text = SQL_Text & " B.名称項目キー"
        DiskA = New ADODB.Recordset
        DiskA.Open(SQL_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        While DiskA.EOF = False
            Second_Key = C06_KMST.区分Change(Null_Check(DiskA.Fields(1)), DiskA.Fields(2).Value)  '区分チェンジ
            If Second_Key <> "-2" Then
                'ＴＷ５２２(ＬＣＩ_原単位項目２)へは，製品分類NOと区分，原単位キー，物流データフラグの1を格納する。
                SQL_Text = "INSERT INTO TW522_LCI_原単位項目2 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
                SQL_Text = SQL_Text & " SELECT "
                SQL_Text = SQL_Text & Product_Data.Gai_No & ", "
                SQL_Text = SQL_Text & Second_Key & ", "
                SQL_Text = SQL_Text & "'" & DiskA.Fields(2).Value & "', "
                SQL_Text = SQL_Text & "0, "
                SQL_Text = SQL_Text & "0, "
                SQL_Text = SQL_Text & "1, "
                SQL_Text = SQL_Text & "0, "
                SQL_Text = SQL_Text & "0, "
                SQL_Text = SQL_Text & "0"
                EcoMDB.Conect.Execute(SQL_Text)
                'ＴＷ５３２(ＬＣＩ_値２)へは，製品分類NO,区分,原単位キー,量，影響種別を格納する。  '(添付資料参照)
                SQL_Text = "SELECT "
                SQL_Text = SQL_Text & " Sum(量) From TT_物流シート_物流データ"
                SQL_Text = SQL_Text & " WHERE "
                SQL_Text = SQL_Text & " 製品分類NO = " & Product_Data.Gai_No & " AND "
                SQL_Text = SQL_Text & " 区分 = " & DiskA.Fields(1).Value & " AND "
                SQL_Text = SQL_Text & " 名称項目キー = '" & DiskA.Fields(2).Value & "' AND "
                SQL_Text = SQL_Text & " グループコード = 1 AND "
                SQL_Text = SQL_Text & " 物流シート名称NO = " & DiskA.Fields(3).Value
                ' Restricting the sum to one データ区分NO keeps deduction amounts apart from other
                ' amounts for the same key and sheet. This way the sign can be applied to the
                ' deduction part alone.
                SQL_Text = SQL_Text & " AND データ区分NO = " & DiskA.Fields(4).Value & " "
                DiskB = New ADODB.Recordset
                DiskB.Open(SQL_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
                SQL_Text = "INSERT INTO TW532_LCI_値2(製品分類NO,区分,キー,値,影響種別)"
                SQL_Text = SQL_Text & " VALUES("
                SQL_Text = SQL_Text & Product_Data.Gai_No & ", "  '製品分類NO
                SQL_Text = SQL_Text & Second_Key & ", "    '区分
                SQL_Text = SQL_Text & "'" & DiskA.Fields(2).Value & "', "   '原単位キー
                If Null_Check(DiskB.Fields(0)) = "" Then            'データ値
                    SQL_Text = SQL_Text & "0"
                ElseIf DiskA.Fields(4).Value = Data_Kbn Then
                    SQL_Text = SQL_Text & DiskB.Fields(0).Value * -1 '物流シートSUMデータに -1をかける
                Else
                    SQL_Text = SQL_Text & DiskB.Fields(0).Value
                End If
                SQL_Text = SQL_Text & ",'" & DiskA.Fields("影響種別").Value & "')"     '影響種別
                EcoMDB.Conect.Execute(SQL_Text)
                DiskB.Close()
            End If
            DiskA.MoveNext()
        End While
        DiskA.Close()

        'ＴＴ使用シートより、使用シート_使用データのデータをＴＷ532へ出力
        SQL_Text = "SELECT "
        SQL_Text = SQL_Text & " A.製品分類NO, "
        SQL_Text = SQL_Text & " B.区分, "
        SQL_Text = SQL_Text & " B.名称項目キー, "
        SQL_Text = SQL_Text & " A.使用シート名称NO, "
        SQL_Text = SQL_Text & " B.データ区分NO,"
        SQL_Text = SQL_Text & " A.影響種別"
        SQL_Text = SQL_Text & " From "
        SQL_Text = SQL_Text & " TT_使用シート A,TT_使用シート_使用データ B"
        SQL_Text = SQL_Text & " Where "
        SQL_Text = SQL_Text & " A.計上ステージNO = " & Keikaku_stage_2 & " And "   '製品製造
        SQL_Text = SQL_Text & " A.使用シート名称NO = B.使用シート名称NO "
        SQL_Text = SQL_Text & " GROUP BY "
        SQL_Text = SQL_Text & " A.製品分類NO, "
        SQL_Text = SQL_Text & " B.区分, "
        SQL_Text = SQL_Text & " B.名称項目キー, "
        SQL_Text = SQL_Text & " A.使用シート名称NO, "
        SQL_Text = SQL_Text & " B.データ区分NO,"
        SQL_Text = SQL_Text & " A.影響種別"
        SQL_Text = SQL_Text & " HAVING A.製品分類NO = " & Product_Data.Gai_No
        SQL_Text = SQL_Text & " ORDER BY "
        SQL_Text = SQL_Text & " B.区分, "
        SQL_Text = SQL_Text & " B.名称項目キー"
        DiskA = New ADODB.Recordset
        DiskA.Open(SQL_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        While DiskA.EOF = False
            Second_Key = C06_KMST.区分Change(Null_Check(DiskA.Fields(1)), DiskA.Fields(2).Value)  '区分チェンジ
            If Second_Key <> "-2" Then
                SQL_Text = "INSERT INTO TW522_LCI_原単位項目2 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
                SQL_Text = SQL_Text & " SELECT "
                SQL_Text = SQL_Text & Product_Data.Gai_No & ", "
                SQL_Text = SQL_Text & Second_Key & ", "
                SQL_Text = SQL_Text & "'" & DiskA.Fields(2).Value & "', "
                SQL_Text = SQL_Text & "0, "
                SQL_Text = SQL_Text & "0, "
                SQL_Text = SQL_Text & "0, "
                SQL_Text = SQL_Text & "1, "
                SQL_Text = SQL_Text & "0, "
                SQL_Text = SQL_Text & "0"
                EcoMDB.Conect.Execute(SQL_Text)
                SQL_Text = "SELECT Sum(量) From TT_使用シート_使用データ"
                SQL_Text = SQL_Text & " WHERE "
                SQL_Text = SQL_Text & " 製品分類NO = " & Product_Data.Gai_No & " AND "
                SQL_Text = SQL_Text & " 区分 = " & DiskA.Fields(1).Value & " AND "
                SQL_Text = SQL_Text & " 名称項目キー = '" & DiskA.Fields(2).Value & "' AND "
                SQL_Text = SQL_Text & " 使用シート名称NO = " & DiskA.Fields(3).Value
                SQL_Text = SQL_Text & " AND データ区分NO = " & DiskA.Fields(4).Value & " "
                DiskB = New ADODB.Recordset
                DiskB.Open(SQL_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
                SQL_Text = "INSERT INTO TW532_LCI_値2 (製品分類NO,区分,キー,値,影響種別)"
                SQL_Text = SQL_Text & " VALUES("
                SQL_Text = SQL_Text & Product_Data.Gai_No & ", "
                SQL_Text = SQL_Text & Second_Key & ", "
                SQL_Text = SQL_Text & "'" & DiskA.Fields(2).Value & "', "
                If Null_Check(DiskB.Fields(0)) = "" Then            'データ値
                    SQL_Text = SQL_Text & "0"
                ElseIf DiskA.Fields(4).Value = Data_Kbn Then
                    SQL_Text = SQL_Text & DiskB.Fields(0).Value * -1 '使用シートSUMデータに -1をかける
                Else
                    SQL_Text = SQL_Text & DiskB.Fields(0).Value
                End If
                SQL_Text = SQL_Text & ",'" & DiskA.Fields("影響種別").Value & "')"
                EcoMDB.Conect.Execute(SQL_Text)
                DiskB.Close()
            End If
            DiskA.MoveNext()
        End While
        DiskA.Close()

        'ＴＴ廃棄シートより、廃棄シート_廃棄データのデータをＴＷ532へ出力
        'グループコードは存在しないため条件から外す
        SQL_Text = "SELECT "
        SQL_Text = SQL_Text & " A.製品分類NO, "
        SQL_Text = SQL_Text & " B.区分, "
        SQL_Text = SQL_Text & " B.名称項目キー, "
        SQL_Text = SQL_Text & " A.廃棄シート名称NO, "
        SQL_Text = SQL_Text & " B.データ区分NO,"
        SQL_Text = SQL_Text & " A.影響種別"
        SQL_Text = SQL_Text & " From "
        SQL_Text = SQL_Text & " TT_廃棄シート A,TT_廃棄シート_廃棄データ B"
        SQL_Text = SQL_Text & " Where "
        SQL_Text = SQL_Text & " A.計上ステージNO = " & Keikaku_stage_2 & " And "   '製品製造
        SQL_Text = SQL_Text & " A.廃棄シート名称NO = B.廃棄シート名称NO "
        SQL_Text = SQL_Text & " GROUP BY "
        SQL_Text = SQL_Text & " A.製品分類NO, "
        SQL_Text = SQL_Text & " B.区分, "
        SQL_Text = SQL_Text & " B.名称項目キー, "
        SQL_Text = SQL_Text & " A.廃棄シート名称NO, "
        SQL_Text = SQL_Text & " B.データ区分NO,"
        SQL_Text = SQL_Text & " A.影響種別"
        SQL_Text = SQL_Text & " HAVING A.製品分類NO = " & Product_Data.Gai_No
        SQL_Text = SQL_Text & " ORDER BY "
        SQL_Text = SQL_Text & " B.区分, "
        SQL_Text = SQL_Text & " B.名称項目キー"
        DiskA = New ADODB.Recordset
        DiskA.Open(SQL_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        While DiskA.EOF = False
            Second_Key = C06_KMST.区分Change(Null_Check(DiskA.Fields(1)), DiskA.Fields(2).Value)  '区分チェンジ
            If Second_Key <> "-2" Then
                'ＴＷ５２２(ＬＣＩ_原単位項目２)へは，製品分類NOと区分，原単位キー，廃棄データフラグの1を格納する。
                SQL_Text = "INSERT INTO TW522_LCI_原単位項目2(製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
                SQL_Text = SQL_Text & " SELECT "
                SQL_Text = SQL_Text & Product_Data.Gai_No & ", "
                SQL_Text = SQL_Text & Second_Key & ", "
                SQL_Text = SQL_Text & "'" & DiskA.Fields(2).Value & "', "
                SQL_Text = SQL_Text & "0, "   '製品データ
                SQL_Text = SQL_Text & "0, "
                SQL_Text = SQL_Text & "0, "
                SQL_Text = SQL_Text & "0, "
                SQL_Text = SQL_Text & "1, "   '廃棄データ
                SQL_Text = SQL_Text & "0"
                EcoMDB.Conect.Execute(SQL_Text)
                SQL_Text = "SELECT Sum(量) From TT_廃棄シート_廃棄データ"
                SQL_Text = SQL_Text & " WHERE "
                SQL_Text = SQL_Text & " 製品分類NO = " & Product_Data.Gai_No & " AND "
                SQL_Text = SQL_Text & " 区分 = " & DiskA.Fields(1).Value & " AND "
                SQL_Text = SQL_Text & " 名称項目キー = '" & DiskA.Fields(2).Value & "' AND "
                SQL_Text = SQL_Text & " 廃棄シート名称NO = " & DiskA.Fields(3).Value
                SQL_Text = SQL_Text & " AND データ区分NO = " & DiskA.Fields(4).Value & " "
                DiskB = New ADODB.Recordset
                DiskB.Open(SQL_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
                SQL_Text = "INSERT INTO TW532_LCI_値2(製品分類NO,区分,キー,値,影響種別)"
                SQL_Text = SQL_Text & " VALUES("
                SQL_Text = SQL_Text & Product_Data.Gai_No & ", "  '製品分類NO
                SQL_Text = SQL_Text & Second_Key & ", "    '区分
                SQL_Text = SQL_Text & "'" & DiskA.Fields(2).Value & "', "
                If Null_Check(DiskB.Fields(0)) = "" Then
                    SQL_Text = SQL_Text & "0"
                ElseIf DiskA.Fields(4).Value = Data_Kbn Then
                    SQL_Text = SQL_Text & DiskB.Fields(0).Value * -1 '廃棄シートSUMデータに -1をかける
                Else
                    SQL_Text = SQL_Text & DiskB.Fields(0).Value
                End If
                SQL_Text = SQL_Text & ",'" & DiskA.Fields("影響種別").Value & "')"
                EcoMDB.Conect.Execute(SQL_Text)
                DiskB.Close()
            End If
            DiskA.MoveNext()
        End While
        DiskA.Close()
        'ＴＴリサイクルシートより、リサイクルシート_リサイクルデータのデータをＴＷ532へ出力
        'グループコードは存在しないため条件から外す
        SQL_Text = "SELECT "
        SQL_Text = SQL_Text & " A.製品分類NO, "
        SQL_Text = SQL_Text & " B.区分, "
        SQL_Text = SQL_Text & " B.名称項目キー, "
        SQL_Text = SQL_Text & " A.リサイクルシート名称NO, "
        SQL_Text = SQL_Text & " B.データ区分NO,"
        SQL_Text = SQL_Text & " A.影響種別"
        SQL_Text = SQL_Text & " From "
        SQL_Text = SQL_Text & " TT_リサイクルシート A,TT_リサイクルシート_リサイクルデータ B"
        SQL_Text = SQL_Text & " Where "
        SQL_Text = SQL_Text & " A.計上ステージNO = " & Keikaku_stage_2 & " And "   '製品製造
        SQL_Text = SQL_Text & " A.リサイクルシート名称NO = B.リサイクルシート名称NO "
        SQL_Text = SQL_Text & " GROUP BY "
        SQL_Text = SQL_Text & " A.製品分類NO, "
        SQL_Text = SQL_Text & " B.区分, "
        SQL_Text = SQL_Text & " B.名称項目キー, "
        SQL_Text = SQL_Text & " A.リサイクルシート名称NO, "
        SQL_Text = SQL_Text & " B.データ区分NO,"
        SQL_Text = SQL_Text & " A.影響種別"
        SQL_Text = SQL_Text & " HAVING A.製品分類NO = " & Product_Data.Gai_No
        SQL_Text = SQL_Text & " ORDER BY "
        SQL_Text = SQL_Text & " B.区分, "
        SQL_Text = SQL_Text & " B.名称項目キー"
        DiskA = New ADODB.Recordset
        DiskA.Open(SQL_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        While DiskA.EOF = False
            Second_Key = C06_KMST.区分Change(Null_Check(DiskA.Fields(1)), DiskA.Fields(2).Value)  '区分チェンジ
            If Second_Key <> "-2" Then
                'ＴＷ５２２(ＬＣＩ_原単位項目２)へは，製品分類NOと区分，原単位キー，リサイクルデータフラグの1を格納する。
                SQL_Text = "INSERT INTO TW522_LCI_原単位項目2 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
                SQL_Text = SQL_Text & " SELECT "
                SQL_Text = SQL_Text & Product_Data.Gai_No & ", "
                SQL_Text = SQL_Text & Second_Key & ", "
                SQL_Text = SQL_Text & "'" & DiskA.Fields(2).Value & "', "
                SQL_Text = SQL_Text & "0, "   '製品データ
                SQL_Text = SQL_Text & "0, "
                SQL_Text = SQL_Text & "0, "
                SQL_Text = SQL_Text & "0, "
                SQL_Text = SQL_Text & "0, "
                SQL_Text = SQL_Text & "1"     'リサイクルデータ
                EcoMDB.Conect.Execute(SQL_Text)
                SQL_Text = " SELECT Sum(量) From TT_リサイクルシート_リサイクルデータ"
                SQL_Text = SQL_Text & " WHERE "
                SQL_Text = SQL_Text & " 製品分類NO = " & Product_Data.Gai_No & " AND "
                SQL_Text = SQL_Text & " 区分 = " & DiskA.Fields(1).Value & " AND "
                SQL_Text = SQL_Text & " 名称項目キー = '" & DiskA.Fields(2).Value & "' AND "
                SQL_Text = SQL_Text & " リサイクルシート名称NO = " & DiskA.Fields(3).Value
                SQL_Text = SQL_Text & " AND データ区分NO = " & DiskA.Fields(4).Value & " "
                DiskB = New ADODB.Recordset
                DiskB.Open(SQL_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
                SQL_Text = "INSERT INTO TW532_LCI_値2(製品分類NO,区分,キー,値,影響種別)"
                SQL_Text = SQL_Text & " VALUES("
                SQL_Text = SQL_Text & Product_Data.Gai_No & ", "
                SQL_Text = SQL_Text & Second_Key & ", "
                SQL_Text = SQL_Text & "'" & DiskA.Fields(2).Value & "', "
                If Null_Check(DiskB.Fields(0)) = "" Then
                    SQL_Text = SQL_Text & "0"
                ElseIf DiskA.Fields(4).Value = Data_Kbn Then
                    SQL_Text = SQL_Text & DiskB.Fields(0).Value * -1
                Else
                    SQL_Text = SQL_Text & DiskB.Fields(0).Value
                End If
                SQL_Text = SQL_Text & ",'" & DiskA.Fields("影響種別").Value & "')"
                EcoMDB.Conect.Execute(SQL_Text)
                DiskB.Close()
            End If
            DiskA.MoveNext()
        End While
        DiskA.Close()

        '共通項目(Vertical axis)
        SQL_Text = "SELECT 製品分類NO,区分,原単位キー From TW522_LCI_原単位項目2 GROUP BY 製品分類NO,区分,原単位キー ORDER BY 区分,原単位キー"
        DiskA = New ADODB.Recordset
        DiskA.Open(SQL_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        ' The order of these eleven names must match the order read back from Keisanki(0) to
        ' Keisanki(10), which are copied into Data1(4) to Data1(14).
        Gen_Items = New String(10) {}
        i = 0
        Gen_Items(i) = "小分類1"
        i = i + 1
        Gen_Items(i) = "小分類2"
        i = i + 1
        Gen_Items(i) = "原単位名称日本語"
        i = i + 1
        Gen_Items(i) = "原単位名称英語"
        i = i + 1
        Gen_Items(i) = "単位"
        i = i + 1
        Gen_Items(i) = "出典"
        i = i + 1
        Gen_Items(i) = "データ基準年"
        i = i + 1
        Gen_Items(i) = "データ種類"
        i = i + 1
        Gen_Items(i) = "データ品質"
        i = i + 1
        Gen_Items(i) = "データ有効範囲"
        i = i + 1
        Gen_Items(i) = "備考"
        i = i + 1
        ' The two names requested for 特性化 keys supply the Japanese and English name columns,
        ' Data1(6) and Data1(7).
        Toku_Items = New String(1) {}    '特性化
        i = 0
        Toku_Items(0) = "特性化係数名称日本語"
        i = i + 1
        Toku_Items(1) = "特性化係数名称英語"
        i = i + 1
        Inve_Items = New String(2) {}    'インベントリ
        i = 0
        Inve_Items(0) = "インベントリ名称日本語"
        i = i + 1
        Inve_Items(1) = "インベントリ名称英語"
        i = i + 1
        Inve_Items(2) = "リサイクルリユースフラグ"
        i = i + 1

        ' Seq_No is the horizontal sequence number and advances only after a 区分 0 row. Every 区分 1
        ' and 2 key therefore shares the number that follows the last 区分 0 key. For example, three
        ' 区分 0 keys get 1, 2 and 3, and every 特性化 or インベントリ key gets 4. Cnt holds the previous
        ' row's 区分 and starts at 0, so the first row is treated as following a 区分 0 row.
        Seq_No = 1
        Cnt = 0
        ' Each pass handles one distinct 区分 and key. It fills Data1 from the master, raises the
        ' source flags, writes a T522 row when the previous 区分 was 0, and then writes that key's
        ' matrix values.
        While DiskA.EOF = False

            '原単位キーごとに値を取得し（QV522, QV532, QV542)、出力
            Second_Key = CStr(DiskA.Fields(2).Value)
            If DiskA.Fields(1).Value = 0 Then
                Keisanki = C06_KMST.原単位GetItems(Second_Key, Gen_Items)  '原単位情報取得

                Data1(1) = Product_Data.Gai_No    '製品分類NO
                Data1(2) = Second_Key       '原単位キー
                Data1(3) = Seq_No          'シーケンスNO
                Data1(4) = Keisanki(0)    '小分類1の値
                Data1(5) = Keisanki(1)    '小分類2の値
                Data1(6) = Keisanki(2)    '原単位名称日本語の値
                Data1(7) = Keisanki(3)    '原単位名称英語の値
                Data1(8) = Keisanki(4)    '単位の値
                Data1(9) = Keisanki(5)    '出典の値
                Data1(10) = Keisanki(6)   'データ基準年の値
                Data1(11) = Keisanki(7)   'データ種類の値
                Data1(12) = Keisanki(8)   'データ品質の値
                Data1(13) = Keisanki(9)    'データ有効範囲の値
                Data1(14) = Keisanki(10)    '備考の値
            ElseIf DiskA.Fields(1).Value = 1 Then '特性化
                ' For 特性化 keys only the two name columns come from the master. 出典 comes from
                ' TM_特性化係数名称, and the other columns are fixed, with the unit set to 'kg'.
                Keisanki = C06_KMST.特性化GetItems(Second_Key, Toku_Items)   '特性化情報取得

                Data1(6) = Keisanki(0)    '特性化項目日本語名称の値
                Data1(7) = Keisanki(1)    '特性化項目英語名称の値
                '文献/出典文献
                SQL_Text = "SELECT 出典日本語 From TM_特性化係数名称 WHERE 特性化係数キー = '" & Left(Second_Key, 14) & "'"
                DiskB = New ADODB.Recordset
                DiskB.Open(SQL_Text, EcoMDB.Conect,
                           ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
                Data1(9) = Null_Check(DiskB.Fields(0))    '出典の値
                DiskB.Close()
                Data1(1) = Product_Data.Gai_No    '製品分類NO
                Data1(2) = Second_Key       '原単位キー
                Data1(3) = Seq_No           'シーケンスNO
                Data1(4) = ""               '小分類1の値
                Data1(5) = ""               '小分類2の値
                Data1(8) = "kg"             '単位の値
                Data1(10) = ""              'データ基準年の値
                Data1(11) = ""              'データ種類の値
                Data1(12) = ""              'データ品質の値
                Data1(13) = ""              'データ有効範囲の値
                Data1(14) = ""              '備考の値
            ElseIf DiskA.Fields(1).Value = 2 Then      'インベントリ
                Keisanki = C06_KMST.インベGetItems(Second_Key, Inve_Items)
                Data1(6) = Keisanki(0)    'インベントリ日本語名称の値
                Data1(7) = Keisanki(1)    'インベントリ英語名称の値
                Data1(1) = Product_Data.Gai_No    '製品分類NO
                Data1(2) = Second_Key       '原単位キー
                Data1(3) = Seq_No           'シーケンスNO
                Data1(4) = ""               '小分類1の値
                Data1(5) = ""               '小分類2の値
                Data1(8) = "kg"             '単位の値
                Data1(9) = ""               '出典の値
                Data1(10) = ""              'データ基準年の値
                Data1(11) = ""              'データ種類の値
                Data1(12) = ""              'データ品質の値
                Data1(13) = ""              'データ有効範囲の値
                Data1(14) = ""              '備考の値
            End If
            '前データの区分が0の場合はフラグを初期化
            If Cnt = 0 Then
                Data1(15) = 0
                Data1(16) = 0
                Data1(17) = 0
                Data1(18) = 0
                Data1(19) = 0
                Data1(20) = 0
            End If
            'QV522の製品データフラグの数カウント
            SQL_Text = "SELECT Count(*) From  TW522_LCI_原単位項目2 WHERE  区分 = " & DiskA.Fields(1).Value & " AND  原単位キー = '" & Second_Key & "' AND  製品データフラグ = 1"
            DiskB = New ADODB.Recordset
            DiskB.Open(SQL_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
            ' A count above zero raises the flag, and nothing in these steps lowers it. When Cnt
            ' is not 0, the flags keep whatever earlier non-zero 区分 keys set.
            If DiskB.Fields(0).Value <> 0 Then
                Data1(15) = 1
            End If
            DiskB.Close()

            'QV522のサイトデータフラグの数カウント
            SQL_Text = " SELECT Count(*) From TW522_LCI_原単位項目2 WHERE 区分 = " & DiskA.Fields(1).Value & " AND 原単位キー = '" & Second_Key & "' AND サイトデータフラグ = 1"
            DiskB = New ADODB.Recordset
            DiskB.Open(SQL_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
            If DiskB.Fields(0).Value <> 0 Then
                Data1(16) = 1
            End If
            DiskB.Close()
            'QV522の物流データフラグの数カウント
            SQL_Text = "SELECT  Count(*) From  TW522_LCI_原単位項目2 WHERE 区分 = " & DiskA.Fields(1).Value & " AND 原単位キー = '" & Second_Key & "' AND 物流データフラグ = 1"
            DiskB = New ADODB.Recordset
            DiskB.Open(SQL_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
            If DiskB.Fields(0).Value <> 0 Then
                Data1(17) = 1
            End If
            DiskB.Close()
            'QV522の使用データフラグの数カウント
            SQL_Text = "SELECT Count(*) From TW522_LCI_原単位項目2 WHERE 区分 = " & DiskA.Fields(1).Value & " AND 原単位キー = '" & Second_Key & "' AND 使用データフラグ = 1"
            DiskB = New ADODB.Recordset
            DiskB.Open(SQL_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
            If DiskB.Fields(0).Value <> 0 Then
                Data1(18) = 1
            End If
            DiskB.Close()
            'QV522の廃棄データフラグの数カウント
            SQL_Text = "SELECT Count(*) From TW522_LCI_原単位項目2 WHERE 区分 = " & DiskA.Fields(1).Value & " AND 原単位キー = '" & Second_Key & "' AND 廃棄データフラグ = 1"
            DiskB = New ADODB.Recordset
            DiskB.Open(SQL_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
            If DiskB.Fields(0).Value <> 0 Then
                Data1(19) = 1
            End If
            DiskB.Close()
            'QV522のリサイクルデータフラグの数カウント
            SQL_Text = " SELECT Count(*) From  TW522_LCI_原単位項目2 WHERE 区分 = " & DiskA.Fields(1).Value & " AND 原単位キー = '" & Second_Key & "' AND リサイクルデータフラグ = 1"
            DiskB = New ADODB.Recordset
            DiskB.Open(SQL_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
            If DiskB.Fields(0).Value <> 0 Then
                Data1(20) = 1
            End If
            DiskB.Close()
            '実測値の行
            If Cnt = 0 And DiskA.Fields(1).Value <> 0 Then
                Data1(1) = Product_Data.Gai_No
                Data1(2) = ""
                Data1(3) = Seq_No
                Data1(4) = ""
                Data1(5) = ""
                Data1(6) = "実測値"
                Data1(7) = ""
                Data1(8) = "kg"
                Data1(9) = ""
                Data1(10) = ""
                Data1(11) = ""
                Data1(12) = ""
                Data1(13) = ""
                Data1(14) = ""
            End If
            ' Only a row that follows a 区分 0 row, or the first row, is written to T522. Each 区分 0
            ' key gets its own row. The first 区分 1 or 2 key yields a single 実測値 row that stands
            ' for all later measured keys, and its flags are the ones set while that key is
            ' processed.
            If Cnt = 0 Then
                Call 計算Table_LCI.T5XX_Table_Insert(1, "T522_LCI_原単位項目2", Data1)
            End If
            ' A 区分 0 key gets a full column of coefficient products in T532 and T542 plus two T552
            ' totals. Any other key gets at most one direct and one indirect T532 value, at a
            ' single position.
            If DiskA.Fields(1).Value = 0 Then
                'TW522_532_LCI_縦軸シーケンスNO2 の内容をすべて消す
                Table計算.Table_Data_Delete("TW522_532_LCI_縦軸シーケンスNO2")
                '縦軸シーケンスNO生成　原単位キー＆縦シーケンスNO
                SQL_Text = "INSERT INTO TW522_532_LCI_縦軸シーケンスNO2 ( 値, インベントリキー, 原単位キー )"
                ' The inventory key is the vertical key, a dash and the sequence padded to four
                ' digits. 縦軸キー K with 縦軸シーケンスNO 7 gives 'K-0007', which is matched against
                ' TM_インベントリ.インベントリキー.
                SQL_Text = SQL_Text & " SELECT 値, [TM_原単位].[縦軸キー] & '-' & Format([TM_原単位].[縦軸シーケンスNO],'0000') AS 式1, 原単位キー"
                SQL_Text = SQL_Text & " From TM_原単位"
                SQL_Text = SQL_Text & " WHERE 原単位キー = '" & Second_Key & "'"
                EcoMDB.Conect.Execute(SQL_Text)

                ' The LEFT JOIN from TM_インベントリ returns every eligible inventory item, including
                ' those with no value for this key, which come back as NULL. Tate_No counts every
                ' returned row, so the vertical position follows the order of TM_インベントリ and not
                ' the presence of a value. Items with リサイクルリユースフラグ 1 are left out. 区分 0 items are
                ' always included. 区分 > 0 items appear only when some sheet of this product
                ' references them by key.
                SQL_Text = "SELECT TW522_532_LCI_縦軸シーケンスNO2.値"
                SQL_Text = SQL_Text & " FROM TM_インベントリ LEFT JOIN TW522_532_LCI_縦軸シーケンスNO2 ON TM_インベントリ.インベントリキー = TW522_532_LCI_縦軸シーケンスNO2.インベントリキー"
                SQL_Text = SQL_Text & " WHERE TM_インベントリ.リサイクルリユースフラグ <> 1"
                SQL_Text = SQL_Text & "AND (TM_インベントリ.区分=0 OR (TM_インベントリ.区分>0 " & vbCrLf
                SQL_Text = SQL_Text & "AND (EXISTS(SELECT * FROM TT_製品用シート_製品DS項目 WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 製品DS項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                SQL_Text = SQL_Text & "OR EXISTS(SELECT * FROM TT_サイト用シート_サイト消耗品 WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                SQL_Text = SQL_Text & "OR EXISTS(SELECT * FROM TT_サイト用シート_サイト排出物 WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                SQL_Text = SQL_Text & "OR EXISTS(SELECT * FROM TT_物流シート_物流データ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                SQL_Text = SQL_Text & "OR EXISTS(SELECT * FROM TT_使用シート_使用データ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                SQL_Text = SQL_Text & "OR EXISTS(SELECT * FROM TT_廃棄シート_廃棄データ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                SQL_Text = SQL_Text & "OR EXISTS(SELECT * FROM TT_リサイクルシート_リサイクルデータ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
                SQL_Text = SQL_Text & ")))" & vbCrLf
                ' This ORDER BY fixes the vertical numbering. Because every 区分 0 key walks the
                ' same ordered list, equal Tate_No values refer to the same inventory item in
                ' every column.
                SQL_Text = SQL_Text & " ORDER BY TM_インベントリ.コード1, TM_インベントリ.コード2, TM_インベントリ.コード3, TM_インベントリ.シーケンスNO"
                DiskB = New ADODB.Recordset
                DiskB.Open(SQL_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
                ' Tate_No restarts at 1 for each 区分 0 key, so every column counts from the top of
                ' the same inventory list.
                Tate_No = 1
                Data2(1) = Product_Data.Gai_No    '製品分類NO
                Data2(2) = DiskA.Fields(1).Value      '区分
                Data3(1) = Product_Data.Gai_No     '製品分類NO
                Data4(1) = Product_Data.Gai_No         '製品分類NO
                Data4(2) = DiskA.Fields(1).Value            '区分
                '1.直接------------------------------------------'
                SQL_Text = "SELECT Sum(値) From  TW532_LCI_値2 WHERE 区分 = " & DiskA.Fields(1).Value & " AND キー = '" & Second_Key & "' AND 影響種別='直接'"
                DiskC = New ADODB.Recordset
                DiskC.Open(SQL_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
                ' Sum_Kei1 holds the direct total and Sum_Kei3 the indirect total of this key's 区分
                ' 0 values. Both are used to scale every coefficient in the loop below.
                If IsDBNull(DiskC.Fields(0).Value) <> True Then
                    Sum_Kei1 = Null_Check(DiskC.Fields(0))      '値
                Else
                    Sum_Kei1 = 0
                End If
                DiskC.Close()
                '2.間接------------------------------------------'
                SQL_Text = "SELECT Sum(値) From  TW532_LCI_値2 WHERE 区分 = " & DiskA.Fields(1).Value & " AND キー = '" & Second_Key & "' AND 影響種別='間接'"
                DiskD = New ADODB.Recordset
                DiskD.Open(SQL_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
                If IsDBNull(DiskD.Fields(0).Value) <> True Then
                    Sum_Kei3 = Null_Check(DiskD.Fields(0))      '値
                Else
                    Sum_Kei3 = 0
                End If
                DiskD.Close()

                ' DiskB walks the inventory list. Fields(0) is the 値 from TM_原単位 for this key at
                ' that inventory item, or NULL where the key has none.
                While DiskB.EOF = False
                    ' A missing or zero coefficient writes nothing to T532 or T542, but the
                    ' position is still consumed.
                    If Null_Check(DiskB.Fields(0)) <> "" Then
                        If DiskB.Fields(0).Value <> 0 Then
                            'QV532(ＬＣＩ_値２)へは，区分,縦軸シーケンスNO,横軸シーケンスNOと，
                            '値の総計に対応する特性化係数の乗算値を格納する。 (添付資料参照)
                            'ＱＶ５４２(ＬＣＩ_原単位値２)へは，縦軸シーケンスNO,横軸シーケンスNOの特性化係数を格納する。 (添付資料参照)
                            Data3(2) = Tate_No
                            Data3(3) = Seq_No
                            Data3(4) = CStr(DiskB.Fields(0).Value)

                            Data2(3) = Tate_No            '縦軸シーケンスNO
                            Data2(4) = Seq_No             '横軸シーケンスNO
                            ' The stored value is the direct total times the coefficient. For
                            ' example, a total of 2.5 and a coefficient of 0.4 gives "1". Trim
                            ' strips the leading space that Str puts before a positive number.
                            Data2(5) = Trim(Str(Sum_Kei1 * DiskB.Fields(0).Value))
                            Data2(6) = "直接"
                            ' Products that come out as zero are not written.
                            If CDbl(Data2(5)) <> 0 Then   '0以外を出力
                                Call 計算Table_LCI.T5XX_Table_Insert(2, "T532_LCI_値2", Data2)
                            End If
                            ' The same product is taken with the indirect total. An indirect total
                            ' of 0 gives "0", which the check below skips.
                            Data2(5) = Trim(Str(Sum_Kei3 * DiskB.Fields(0).Value))
                            Data2(6) = "間接"

                            If CDbl(Data2(5)) <> 0 Then   '0以外を出力
                                Call 計算Table_LCI.T5XX_Table_Insert(2, "T532_LCI_値2", Data2)
                            End If

                            ' A coefficient goes to T542 only when at least one of the two totals
                            ' is non-zero.
                            If ((Sum_Kei1 <> 0) Or (Sum_Kei3 <> 0)) Then
                                Call 計算Table_LCI.T5XX_Table_Insert(3, "T542_LCI_原単位値2", Data3)
                            End If
                        End If
                    End If
                    ' Tate_No advances for every inventory row, including the NULL and zero ones
                    ' that were skipped. This keeps the vertical numbers of this key aligned with
                    ' the TM_インベントリ order.
                    Tate_No += 1
                    DiskB.MoveNext()
                End While
                DiskB.Close()
                'T552_入力値2へは，区分,横軸シーケンスNO,値と,影響種別を格納する。 (添付資料参照)
                Data4(1) = Product_Data.Gai_No
                Data4(2) = DiskA.Fields(1).Value
                Data4(3) = Seq_No
                Data4(4) = Sum_Kei1     '値
                Data4(5) = "直接"
                Call 計算Table_LCI.T5XX_Table_Insert(4, "T552_入力値2", Data4)
                Data4(4) = Sum_Kei3     '値
                Data4(5) = "間接"
                Call 計算Table_LCI.T5XX_Table_Insert(4, "T552_入力値2", Data4)
            Else    '区分 1=特性化、2=インベントリ
                '縦軸シーケンスNOを求める
                If DiskA.Fields(1).Value = 1 Then
                    SQL_Text = "SELECT 特性化係数キー,シーケンスNO From TM_特性化係数 ORDER BY コード1,コード2,コード3,シーケンスNO"
                    DiskC = New ADODB.Recordset
                    DiskC.Open(SQL_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
                    Tate_No = 1
                    While DiskC.EOF = False
                        ' A coefficient row matches when its key, a dash and its シーケンスNO padded to
                        ' four digits equal the 原単位キー. For example, key X with sequence 12 gives
                        ' 'X-0012'.
                        If Second_Key = DiskC.Fields(0).Value & "-" & Format(DiskC.Fields(1).Value, "0000") Then
                            Exit While
                        End If
                        Tate_No += 1
                        DiskC.MoveNext()
                    End While
                    DiskC.Close()
                Else
                    Tate_No = 計算Table_LCI.InventorySeqGet(Second_Key, Product_Data.Gai_No)
                End If
                '1.直接------------------------------------------'
                SQL_Text = "SELECT  Sum(値),COUNT(*) From TW532_LCI_値2 WHERE  区分 = " & DiskA.Fields(1).Value & " AND キー = '" & Second_Key & "' AND 影響種別='直接'"
                DiskC = New ADODB.Recordset
                DiskC.Open(SQL_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
                ' A row is written only when TW532 holds at least one value for this key and
                ' impact type.
                If DiskC.Fields(1).Value > 0 Then   '0項目以外をＴＷ５３２に出力する。
                    If CInt(IsDBNull(DiskC.Fields(0).Value)) <= 0 Then
                        Sum_Kei2 = Null_Check(DiskC.Fields(0))      '値
                    Else
                        Sum_Kei2 = 0
                    End If
                    ' The recordset is closed in both branches, in each case after its fields have
                    ' been read.
                    DiskC.Close()

                    Data2(1) = Product_Data.Gai_No
                    Data2(2) = DiskA.Fields(1).Value      '区分
                    Data2(3) = Tate_No      '縦軸シーケンスNO
                    Data2(4) = Seq_No      '横軸シーケンスNO
                    ' For 特性化 and インベントリ keys, the summed value is stored as it is, with no
                    ' coefficient applied.
                    Data2(5) = Sum_Kei2       '値
                    Data2(6) = "直接"
                    Call 計算Table_LCI.T5XX_Table_Insert(2, "T532_LCI_値2", Data2)
                Else
                    DiskC.Close()
                End If
                '2.間接------------------------------------------'
                SQL_Text = "SELECT  Sum(値),COUNT(*) From TW532_LCI_値2 WHERE  区分 = " & DiskA.Fields(1).Value & " AND キー = '" & Second_Key & "' AND 影響種別='間接'"
                DiskC = New ADODB.Recordset
                DiskC.Open(SQL_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
                ' The indirect total is handled the same way, so a key with only direct values
                ' writes a single T532 row.
                If DiskC.Fields(1).Value > 0 Then   '0項目以外をＴＷ５３２に出力する。
                    If IsDBNull(DiskC.Fields(0).Value) <> True Then
                        Sum_Kei4 = Null_Check(DiskC.Fields(0))      '値
                    Else
                        Sum_Kei4 = 0
                    End If
                    DiskC.Close()

                    Data2(1) = Product_Data.Gai_No
                    Data2(2) = DiskA.Fields(1).Value      '区分
                    Data2(3) = Tate_No      '縦軸シーケンスNO
                    Data2(4) = Seq_No      '横軸シーケンスNO
                    Data2(5) = Sum_Kei4       '値
                    Data2(6) = "間接"
                    Call 計算Table_LCI.T5XX_Table_Insert(2, "T532_LCI_値2", Data2)
                Else
                    DiskC.Close()
                End If

            End If

            '区分が0の場合はシーケンスNOに1を加算する。
            If DiskA.Fields(1).Value = 0 Then
                Seq_No += 1
            End If

            ' The next row uses this 区分 to decide whether to reset the flags and whether to write
            ' a T522 row.
            Cnt = DiskA.Fields(1).Value
            DiskA.MoveNext()

        End While
        DiskA.Close()

        'T522 出力
        Field_List = "製品分類NO,原単位キー,シーケンスNO,小分類1,小分類2,原単位名称日本語,原単位名称英語,単位,出典,データ基準年,データ種類,データ品質,データ有効範囲,備考,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ"
        ' Rows are exported in シーケンスNO order.
        Call Table計算.File_Output("T522_LCI_原単位項目2", Field_List, vbTab, "T522", "シーケンスNO")
        'T532 出力
        Field_List = "製品分類NO,区分,縦シーケンスNO,横シーケンスNO,値,影響種別"
        ' Rows are exported by horizontal then vertical sequence, which groups each column's
        ' values together.
        Call Table計算.File_Output("T532_LCI_値2", Field_List, vbTab, "T532", "横シーケンスNO,縦シーケンスNO")
        'T542 出力
        Field_List = "製品分類NO,縦シーケンスNO,横シーケンスNO,原単位値"
        Call Table計算.File_Output("T542_LCI_原単位値2", Field_List, vbTab, "T542", "横シーケンスNO,縦シーケンスNO")
        'T552 出力
        Field_List = "製品分類NO,区分,横シーケンスNO,値,影響種別"
        Call Table計算.File_Output("T552_入力値2", Field_List, vbTab, "T552", "横シーケンスNO")

    End Sub
End Class
