''' <summary>
''' Fills the T710, T711, T712 and TW750 result tables for the product class in Product_Data.Prod_No
''' by running grouped SQL over the product-sheet and site-sheet tables and inserting one row per
''' group. Each T71x method reads its stage number through Table計算.Keijou_Stage_Get, calls
''' Table計算.Table_Data_Delete on its target table before inserting, and ends with
''' Table計算.File_Output on that table. The TW750 methods form a chain: T750_Table_Create1 deletes
''' T750 and TW750, writes grouped 製品DS項目 rows and then the 加工 and 組立 rows through
''' T7XX_Kakou_Kumi_Table_Create, and T750_Table_Create2 appends site-consumable rows. Each of these
''' three returns the next unused シーケンスNO, so a later call can continue the numbering. Product_Data
''' must be set before any method runs, and Table計算 before all but T750_Table_Create2; names come
''' from per-row lookups into the TM_ master tables, with blanks when a key has no match.
''' </summary>
Friend Class C07_解析用データ計算_Table7
    ''' <summary>
    ''' Supplies Keijou_Stage_Get, Table_Data_Delete and File_Output to the T71x methods and the
    ''' deletes at the start of T750_Table_Create1, so it must be assigned before those run.
    ''' </summary>
    Public Table計算 As C07_Table計算
    ''' <summary>
    ''' Only Prod_No is read; it is concatenated into every statement without quotes, so its string
    ''' form must be a valid numeric literal in SQL.
    ''' </summary>
    Public Product_Data As C07_解析項目

    ''' <summary>
    ''' Rebuilds T710 by grouping the 製品DS項目 rows of the 素材製造 stage by their Japanese and English
    ''' names, summing 重量 per group and inserting one row per group in sequence order, then
    ''' exporting the table.
    ''' </summary>
    Public Sub T710_Table_Create()

        ''********************************************************
        ''　仕様  : 製品ﾃﾞｰﾀｼｰﾄ_製品_材料 TABLE内容の作成  T710
        ''
        ''********************************************************
        If True Then
            With Table計算
                Dim Key_Stage As Short  '素材製造キーの変数
                With Table計算
                    ' Key_Stage is the only stage value that reaches the query below, through the
                    ' 計上ステージNO condition.
                    Key_Stage = .Keijou_Stage_Get("素材製造")
                End With

                Dim SQL_Stage As Short     '製品製造キーの変数
                With Table計算
                    SQL_Stage = .Keijou_Stage_Get("製品製造")
                End With

                With Table計算
                    ' Called on the target table before the select and the inserts; the inserts
                    ' below only append rows.
                    .Table_Data_Delete("T710_製品ﾃﾞｰﾀｼｰﾄ_製品_材料")
                End With

                Dim SQL_Str As String = ""
                ' Items on different sheets that share both names collapse into one group: two
                ' sheets listing the same item with 重量 2.5 and 1.5 give one row with 4. First
                ' picks one シーケンスNO from the group, used for ordering and for the inserted row.
                SQL_Str = SQL_Str & " SELECT "
                SQL_Str = SQL_Str & " TT_製品用シート_製品DS項目.製品DS項目日本語, "
                SQL_Str = SQL_Str & " TT_製品用シート_製品DS項目.製品DS項目英語, "
                SQL_Str = SQL_Str & " Sum(TT_製品用シート_重量.重量), "
                SQL_Str = SQL_Str & " First(TT_製品用シート_製品DS項目.シーケンスNO) "

                SQL_Str = SQL_Str & " From "
                SQL_Str = SQL_Str & " TT_製品用シート_製品DS項目, "
                SQL_Str = SQL_Str & " TT_製品用シート_重量, "
                SQL_Str = SQL_Str & " TT_製品用シート"

                SQL_Str = SQL_Str & " Where "
                '製品分類NO
                SQL_Str = SQL_Str & " TT_製品用シート.製品分類NO = " & Product_Data.Prod_No & " And "
                SQL_Str = SQL_Str & " TT_製品用シート.製品用シート名称NO = TT_製品用シート_製品DS項目.製品用シート名称NO And "
                SQL_Str = SQL_Str & " TT_製品用シート_製品DS項目.製品用シート名称NO = TT_製品用シート_重量.製品用シート名称NO And "
                ' Weights are matched to items by the item's シーケンスNO equalling 製品DS項目NO within the
                ' same sheet; an item with no 重量 row drops out of this inner join.
                SQL_Str = SQL_Str & " TT_製品用シート_製品DS項目.シーケンスNO = TT_製品用シート_重量.製品DS項目NO And "
                SQL_Str = SQL_Str & " TT_製品用シート.計上ステージNO = " & CStr(Key_Stage)
                SQL_Str = SQL_Str & " GROUP BY "
                SQL_Str = SQL_Str & " TT_製品用シート_製品DS項目.製品DS項目日本語, "
                SQL_Str = SQL_Str & " TT_製品用シート_製品DS項目.製品DS項目英語"
                SQL_Str = SQL_Str & " ORDER BY "
                ' The aggregate is repeated rather than the bare column because, under GROUP BY,
                ' シーケンスNO is only available through an aggregate.
                SQL_Str = SQL_Str & " First(TT_製品用シート_製品DS項目.シーケンスNO)"


                '***** 相似形状のレコードセットを作成
                Dim rs As New ADODB.Recordset
                ' Keyset cursor with optimistic locking; the recordset is only read forward with
                ' MoveNext.
                rs.Open(SQL_Str, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

                ' Column list shared by each INSERT and by File_Output; its five names match the
                ' five values built per row, in the same order.
                Dim Koumoku As String = "製品分類NO,材料名日本語,材料名英語,重量,シーケンスNO"
                Dim Name_J As String
                Dim Name_E As String
                Dim Data_Jyuryou As Double
                Dim INSERT_Str As String
                Do While rs.EOF <> True
                    '********  製品用シート名称名の編集

                    Name_J = Null_Check(rs.Fields(0))
                    Name_E = Null_Check(rs.Fields(1))

                    ' A blank sum is stored as 0 instead of being passed to the Double assignment.
                    If Null_Check(rs.Fields(2)) = "" Then
                        Data_Jyuryou = 0
                    Else
                        Data_Jyuryou = Null_Check(rs.Fields(2))
                    End If

                    '***** 製品DS項目の挿入
                    INSERT_Str = ""
                    INSERT_Str = INSERT_Str & " INSERT INTO T710_製品ﾃﾞｰﾀｼｰﾄ_製品_材料 ( " & Koumoku & " )"
                    ' Single quotes inside the names are doubled so each name stays one SQL string
                    ' literal; the product number, weight and sequence value are inserted
                    ' unquoted, so they are written as numbers.
                    INSERT_Str = INSERT_Str & " SELECT " & Product_Data.Prod_No & ",'" & Replace(Name_J, "'", "''") & "','" & _
                                                                   Replace(Name_E, "'", "''") & "'," & _
                                                                   CStr(Data_Jyuryou) & "," & Null_Check(rs.Fields(3))

                    ' One INSERT per recordset row runs at once on the connection with no
                    ' transaction, so a failure mid-loop leaves the earlier rows inserted.
                    EcoMDB.Conect.Execute(INSERT_Str)

                    rs.MoveNext()
                Loop
                rs.Close()

                ' Runs only after the loop and Close, so the export sees every row inserted above.
                .File_Output("T710_製品ﾃﾞｰﾀｼｰﾄ_製品_材料", Koumoku, vbTab, "T710", "シーケンスNO")

            End With
        End If
    End Sub


    ''' <summary>
    ''' Rebuilds T711 with one INSERT ... SELECT: each 構成部品 row of the 素材製造 stage is linked through
    ''' its 代表加工形態キー to TM_原単位選択 and through 行番号 to its 重量 rows, and 重量 is summed per 原単位 key and
    ''' names.
    ''' </summary>
    Public Sub T711_Table_Create()

        ''********************************************************
        ''　仕様  : 製品ﾃﾞｰﾀｼｰﾄ_製品_加工 TABLE内容の作成  T711 
        ''
        ''********************************************************
        If True Then
            With Table計算
                Dim Key_Stage As Short  '素材製造キーの変数

                '一度削除
                .Table_Data_Delete("T711_製品ﾃﾞｰﾀｼｰﾄ_製品_加工")

                Dim Koumoku As String = "製品分類NO,加工名日本語,加工名英語,重量,加工キー"
                With Table計算
                    ' Must be set before the string below is built, since CStr(Key_Stage) is read
                    ' while building it.
                    Key_Stage = .Keijou_Stage_Get("素材製造")
                End With

                Dim INSERT_Str As String = ""

                INSERT_Str = INSERT_Str & " INSERT INTO T711_製品ﾃﾞｰﾀｼｰﾄ_製品_加工 ( " & Koumoku & " )"
                INSERT_Str = INSERT_Str & " SELECT "
                ' The product number becomes a constant first column of every selected row.
                INSERT_Str = INSERT_Str & Product_Data.Prod_No & ", "
                INSERT_Str = INSERT_Str & " TM_原単位選択.原単位名称日本語, "
                INSERT_Str = INSERT_Str & " TM_原単位選択.原単位名称英語, "
                INSERT_Str = INSERT_Str & " Sum(TT_製品用シート_重量.重量), "
                INSERT_Str = INSERT_Str & " TM_原単位選択.原単位キー"
                INSERT_Str = INSERT_Str & " From TT_製品用シート_構成部品, TT_製品用シート_重量, TM_原単位選択, TT_製品用シート"
                INSERT_Str = INSERT_Str & " Where "
                '製品分類NO
                INSERT_Str = INSERT_Str & " TT_製品用シート_構成部品.製品分類NO = " & Product_Data.Prod_No & " And "
                ' Components whose 代表加工形態キー has no match in TM_原単位選択 are excluded by this inner
                ' join, so their 重量 is not counted.
                INSERT_Str = INSERT_Str & " TT_製品用シート_構成部品.代表加工形態キー = TM_原単位選択.原単位キー And "
                INSERT_Str = INSERT_Str & " TT_製品用シート_構成部品.製品用シート名称NO = TT_製品用シート_重量.製品用シート名称NO And "
                ' A component contributes every 重量 row whose 構成部品NO equals its 行番号, and all of
                ' them are added into the sum.
                INSERT_Str = INSERT_Str & " TT_製品用シート_構成部品.行番号 = TT_製品用シート_重量.構成部品NO And "
                INSERT_Str = INSERT_Str & " TT_製品用シート_構成部品.製品用シート名称NO = TT_製品用シート.製品用シート名称NO And "
                INSERT_Str = INSERT_Str & " TT_製品用シート.計上ステージNO = " & CStr(Key_Stage)
                ' Grouping by the key as well as both names keeps two keys that share names as
                ' separate rows.
                INSERT_Str = INSERT_Str & " GROUP BY TM_原単位選択.原単位名称日本語, TM_原単位選択.原単位名称英語, TM_原単位選択.原単位キー;"

                '***** レコードセットにデータを新規作成
                EcoMDB.Conect.Execute(INSERT_Str)
                ' 加工キー is passed in the place where T710 passes シーケンスNO.
                .File_Output("T711_製品ﾃﾞｰﾀｼｰﾄ_製品_加工", Koumoku, vbTab, "T711", "加工キー")

            End With
        End If
    End Sub


    ''' <summary>
    ''' Same statement shape as T711_Table_Create, but components join TM_原単位選択 through 組立形態キー, so
    ''' the sums are per 組立 key; a component with both keys set is counted in T711 under one key and
    ''' here under the other.
    ''' </summary>
    Public Sub T712_Table_Create()

        ''********************************************************
        ''　仕様  : 製品ﾃﾞｰﾀｼｰﾄ_製品_組立 TABLE内容の作成  T712 
        ''
        ''********************************************************
        If True Then
            With Table計算

                '一度削除                
                .Table_Data_Delete("T712_製品ﾃﾞｰﾀｼｰﾄ_製品_組立")

                Dim Key_Stage As Short  '素材製造キーの変数

                Dim Koumoku As String = "製品分類NO,組立名日本語,組立名英語,重量,組立キー"
                With Table計算
                    Key_Stage = .Keijou_Stage_Get("素材製造")
                End With

                Dim INSERT_Str As String = ""

                INSERT_Str = INSERT_Str & " INSERT INTO T712_製品ﾃﾞｰﾀｼｰﾄ_製品_組立 ( " & Koumoku & " )"
                INSERT_Str = INSERT_Str & " SELECT "
                INSERT_Str = INSERT_Str & Product_Data.Prod_No & ", "
                INSERT_Str = INSERT_Str & " TM_原単位選択.原単位名称日本語, "
                INSERT_Str = INSERT_Str & " TM_原単位選択.原単位名称英語, "
                INSERT_Str = INSERT_Str & " Sum(TT_製品用シート_重量.重量), "
                INSERT_Str = INSERT_Str & " TM_原単位選択.原単位キー"
                INSERT_Str = INSERT_Str & " From TT_製品用シート_構成部品, TT_製品用シート_重量, TM_原単位選択, TT_製品用シート"
                INSERT_Str = INSERT_Str & " Where "
                '製品分類NO
                INSERT_Str = INSERT_Str & " TT_製品用シート_構成部品.製品分類NO = " & Product_Data.Prod_No & " And "
                ' Only this join condition differs from T711; a component whose 組立形態キー has no
                ' master row is left out of the sums.
                INSERT_Str = INSERT_Str & " TT_製品用シート_構成部品.組立形態キー = TM_原単位選択.原単位キー And "
                INSERT_Str = INSERT_Str & " TT_製品用シート_構成部品.製品用シート名称NO = TT_製品用シート_重量.製品用シート名称NO And "
                INSERT_Str = INSERT_Str & " TT_製品用シート_構成部品.行番号 = TT_製品用シート_重量.構成部品NO And "
                INSERT_Str = INSERT_Str & " TT_製品用シート_構成部品.製品用シート名称NO = TT_製品用シート.製品用シート名称NO And "
                INSERT_Str = INSERT_Str & " TT_製品用シート.計上ステージNO = " & CStr(Key_Stage)
                INSERT_Str = INSERT_Str & " GROUP BY TM_原単位選択.原単位名称日本語, TM_原単位選択.原単位名称英語, TM_原単位選択.原単位キー;"

                '***** レコードセットにデータを新規作成
                EcoMDB.Conect.Execute(INSERT_Str)
                .File_Output("T712_製品ﾃﾞｰﾀｼｰﾄ_製品_組立", Koumoku, vbTab, "T712", "組立キー")

            End With
        End If
    End Sub


    ''' <summary>
    ''' Clears T750 and TW750, then writes to TW750 one row per (区分, 製品DS項目キー) pair of the stage in
    ''' Keijou_NO_Haiki, numbering rows upward from Seq_NO, and appends the 加工 and 組立 rows through
    ''' T7XX_Kakou_Kumi_Table_Create. Returns the next unused number: with Seq_NO = 1, three pairs,
    ''' two 加工 keys and one 組立 key, rows get 1 to 6 and 7 is returned.
    ''' </summary>
    Public Function T750_Table_Create1(ByRef Keijou_NO_Haiki As Short, ByRef Seq_NO As Short) As Short
        ''**************************************************************************
        ''　仕様  : 製品ﾃﾞｰﾀｼｰﾄ_廃棄 TABLE内容の作成(製品廃棄_T750 及び TW750)
        ''　　　　　区分 = 1 : 消費  (1-1:构成部品) 
        ''                          (1-2:加工) 
        ''                          (1-3:组立)
        ''**************************************************************************

        With Table計算
            '既存のテーブルは削除
            .Table_Data_Delete("T750_製品ﾃﾞｰﾀｼｰﾄ_廃棄")
            ' Both tables are cleared here; the rest of this method and T750_Table_Create2 only
            ' insert into TW750.
            .Table_Data_Delete("TW750_製品ﾃﾞｰﾀｼｰﾄ_廃棄")
        End With

        '区分 : 1.消費   (1-1:原単位 & 内訳区分 = 1 : 消費)　
        '                          (1-2:サイト消耗品 & 内訳区分 = 1 : 消費)　
        '                          (1-3:化学物質(特性化係数) & 内訳区分 = 1 : 消費)
        '　　　　　2.排出  (2-1:原単位 & 内訳区分 = 2 : 排出)　
        '                          (2-2:サイト消耗品 & 内訳区分 = 2 : 排出)　
        '                          (2-3:化学物質(特性化係数) & 内訳区分 = 2 : 排出)　
        '　　　　　3.リサイクル (3-1:原単位 & 内訳区分 = 3 : リサイクル　)
        '                                         (3-2:サイト消耗品 & 内訳区分 = 3 : リサイクル　)  
        '　　　　　4.製品         (4-1:製品DS項目 & 内訳区分 = 4 : 製品　)

        Dim Seq_Count1 As Short
        ' A local copy is incremented, so the caller's Seq_NO is left unchanged even though it is
        ' passed ByRef.
        Seq_Count1 = Seq_NO


        Dim SQL_Str As String = ""
        SQL_Str = SQL_Str & " SELECT "
        SQL_Str = SQL_Str & " TT_製品用シート_製品DS項目.区分, "
        SQL_Str = SQL_Str & " TT_製品用シート_製品DS項目.製品DS項目キー, "
        SQL_Str = SQL_Str & " Sum(TT_製品用シート_重量.重量)"
        SQL_Str = SQL_Str & " From "
        SQL_Str = SQL_Str & " TT_製品用シート, "
        SQL_Str = SQL_Str & " TT_製品用シート_製品DS項目, "
        SQL_Str = SQL_Str & " TT_製品用シート_重量"
        SQL_Str = SQL_Str & " Where "
        '製品分類NO
        SQL_Str = SQL_Str & " TT_製品用シート.製品分類NO = " & Product_Data.Prod_No & " And "
        ' The stage comes from the parameter rather than from Keijou_Stage_Get, unlike the T71x
        ' methods.
        SQL_Str = SQL_Str & " TT_製品用シート.計上ステージNO = " & CStr(Keijou_NO_Haiki) & " And "
        SQL_Str = SQL_Str & " TT_製品用シート.製品用シート名称NO = TT_製品用シート_製品DS項目.製品用シート名称NO And "
        SQL_Str = SQL_Str & " TT_製品用シート_製品DS項目.製品用シート名称NO = TT_製品用シート_重量.製品用シート名称NO And "
        SQL_Str = SQL_Str & " TT_製品用シート_製品DS項目.シーケンスNO = TT_製品用シート_重量.製品DS項目NO"
        SQL_Str = SQL_Str & " GROUP BY "
        SQL_Str = SQL_Str & " TT_製品用シート_製品DS項目.区分, "
        ' Grouping by 区分 and key without any name columns means the names are looked up per row
        ' afterwards.
        SQL_Str = SQL_Str & " TT_製品用シート_製品DS項目.製品DS項目キー"

        '***** 相似形状のレコードセットを作成
        Dim rs As New ADODB.Recordset
        rs.Open(SQL_Str, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

        Dim Koumoku As String = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"
        Dim Name_J_str As String  'Name_Sql型で利用
        Dim Name_E_str As String  'Name_Sql型で利用
        Dim rs_Name As ADODB.Recordset
        Dim SQL_Name As String    'Name_Sql型で利用
        Dim Nayo_Data_J As String
        Dim Nayo_Data_E As String
        Dim INSERT_Str As String
        Do While rs.EOF <> True
            SQL_Name = ""
            ' 区分 selects the master table for the name lookup: 0 reads TM_原単位選択, 1 reads
            ' TM_特性化係数選択 and 2 reads TM_インベントリ; any other value leaves SQL_Name empty and both
            ' names blank.
            If Null_Check(rs.Fields(0)) = 0 Then
                '内訳データ区分が 0の場合　原単位を出力()
                SQL_Name = SQL_Name & " SELECT 原単位名称日本語, 原単位名称英語"
                SQL_Name = SQL_Name & " From TM_原単位選択"
                SQL_Name = SQL_Name & " WHERE 原単位キー = '" & Replace(Null_Check(rs.Fields(1)), "'", "''") & "'"
            ElseIf Null_Check(rs.Fields(0)) = 1 Then
                '内訳データ区分が 1の場合　特性化係数を出力()
                SQL_Name = SQL_Name & " SELECT 特性化係数名称日本語, 特性化係数名称英語, 縦軸キー"
                SQL_Name = SQL_Name & " From TM_特性化係数選択"
                SQL_Name = SQL_Name & " WHERE 特性化係数キー = '" & Replace(Null_Check(rs.Fields(1)), "'", "''") & "'"
            ElseIf Null_Check(rs.Fields(0)) = 2 Then
                '内訳データ区分が 2 の場合　インベントリを出力()
                SQL_Name = SQL_Name & " SELECT インベントリ名称日本語, インベントリ名称英語"
                SQL_Name = SQL_Name & " From TM_インベントリ"
                SQL_Name = SQL_Name & " WHERE インベントリキー = '" & Replace(Null_Check(rs.Fields(1)), "'", "''") & "'"
            End If

            If SQL_Name <> "" Then
                rs_Name = New ADODB.Recordset
                rs_Name.Open(SQL_Name, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

                ' Only the first matching master row supplies the names; no match gives empty
                ' names instead of an error.
                If rs_Name.RecordCount <> 0 Then
                    Name_J_str = Null_Check(rs_Name.Fields(0))
                    Name_E_str = Null_Check(rs_Name.Fields(1))
                Else
                    Name_J_str = ""
                    Name_E_str = ""
                End If
                rs_Name.Close()
            Else
                Name_J_str = ""
                Name_E_str = ""
            End If

            ' Every row from this method is labelled 消費 in Japanese, whatever its 区分 value.
            Nayo_Data_J = "消費"

            SQL_Name = ""
            SQL_Name = SQL_Name & " SELECT データ区分英語 "
            SQL_Name = SQL_Name & " From TM_データ区分 "
            ' The lookup has no row-dependent part, so each iteration reads the same English
            ' label, falling back to Consumption when TM_データ区分 has no 消費 row.
            SQL_Name = SQL_Name & " WHERE データ区分 = '消費'"

            rs_Name = New ADODB.Recordset
            rs_Name.Open(SQL_Name, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

            If rs_Name.RecordCount <> 0 Then
                Nayo_Data_E = Null_Check(rs_Name.Fields(0))
            Else
                Nayo_Data_E = "Consumption"
            End If
            rs_Name.Close()

            '***** 製品DS項目の挿入
            INSERT_Str = ""
            INSERT_Str = INSERT_Str & " INSERT INTO TW750_製品ﾃﾞｰﾀｼｰﾄ_廃棄 ( " & Koumoku & " )"
            ' A blank sum writes 0 for 量; otherwise the sum goes in unquoted, as Null_Check
            ' returns it. 説明 is always an empty string, and 区分 is written unquoted, so it must be
            ' numeric.
            If Null_Check(rs.Fields(2)) = "" Then
                INSERT_Str = INSERT_Str & " SELECT " & Product_Data.Prod_No & ",'" & Nayo_Data_J & "','" & Replace(Nayo_Data_E, "'", "''") _
                                                    & "','" & Replace(Name_J_str, "'", "''") & "','" & Replace(Name_E_str, "'", "''") & "',0,''," & Null_Check(rs.Fields(0)) _
                                                    & ",'" & Replace(Null_Check(rs.Fields(1)), "'", "''") & "'," & CStr(Seq_Count1)
            Else
                INSERT_Str = INSERT_Str & " SELECT " & Product_Data.Prod_No & ",'" & Nayo_Data_J & "','" & Replace(Nayo_Data_E, "'", "''") _
                                                    & "','" & Replace(Name_J_str, "'", "''") & "','" & Replace(Name_E_str, "'", "''") & "'," & Null_Check(rs.Fields(2)) _
                                                    & ",''," & Null_Check(rs.Fields(0)) & ",'" & Replace(Null_Check(rs.Fields(1)), "'", "''") & "'," & CStr(Seq_Count1)
            End If
            EcoMDB.Conect.Execute(INSERT_Str)
            rs.MoveNext()
            ' Advances after each insert, so rows are numbered consecutively in recordset order.
            Seq_Count1 += 1
        Loop
        rs.Close()

        ' The 加工 and 組立 rows continue from the number after the last 製品DS row, and the next free
        ' number returned here becomes this method's result.
        Seq_Count1 = T7XX_Kakou_Kumi_Table_Create("TW750_製品ﾃﾞｰﾀｼｰﾄ_廃棄", Koumoku, Keijou_NO_Haiki, Seq_Count1)
        T750_Table_Create1 = Seq_Count1
    End Function


    ''' <summary>
    ''' Appends to TW750 one row per site-consumable category, 区分 and 名称項目キー of the given stage,
    ''' with the summed 台 as 量; it deletes nothing, so its rows are kept only if T750_Table_Create1
    ''' runs first. Numbering starts at Seq_NO and the next unused number is returned; with no
    ''' matching rows Seq_NO itself comes back.
    ''' </summary>
    Public Function T750_Table_Create2(ByRef Keijou_NO_Haiki As Short, ByRef Seq_NO As Short) As Short
        ''**************************************************************************
        ''　仕様  : 製品ﾃﾞｰﾀｼｰﾄ_廃棄 TABLE内容の作成(製品廃棄_T750 及び TW750)
        ''　　　　　区分 = 2 : 排出  (2-1-1 原单位)
        ''                          (2-1-2 特性化係数)
        ''                          (2-2     インベントリ)

        ''**************************************************************************

        Dim Seq_Count2 As Short
        ' Local copy again, so the ByRef Seq_NO is not changed here.
        Seq_Count2 = Seq_NO

        Dim SQL_Str As String = ""
        SQL_Str = SQL_Str & " SELECT "
        SQL_Str = SQL_Str & " TM_サイト消耗品分類.サイト消耗品分類, "
        SQL_Str = SQL_Str & " TM_サイト消耗品分類.サイト消耗品分類英語, "
        SQL_Str = SQL_Str & " TT_サイト用シート_サイト消耗品.区分, "
        SQL_Str = SQL_Str & " TT_サイト用シート_サイト消耗品.名称項目キー, "
        ' The sum here is of 台, where the product-sheet queries sum 重量.
        SQL_Str = SQL_Str & " Sum(TT_サイト用シート_サイト消耗品.台)"
        SQL_Str = SQL_Str & " From "
        SQL_Str = SQL_Str & " TT_サイト用シート, "
        SQL_Str = SQL_Str & " TT_サイト用シート_サイト消耗品, "
        SQL_Str = SQL_Str & " TM_サイト消耗品分類"
        SQL_Str = SQL_Str & " Where "
        SQL_Str = SQL_Str & " TT_サイト用シート.製品分類NO = " & Product_Data.Prod_No & " And "
        SQL_Str = SQL_Str & " TT_サイト用シート.計上ステージNO = " & CStr(Keijou_NO_Haiki) & " And "
        SQL_Str = SQL_Str & " TT_サイト用シート.サイト用シート名称NO = TT_サイト用シート_サイト消耗品.サイト用シート名称NO And "
        ' Site consumables without a matching TM_サイト消耗品分類 row are dropped by this join.
        SQL_Str = SQL_Str & " TT_サイト用シート_サイト消耗品.サイト消耗品分類NO = TM_サイト消耗品分類.サイト消耗品分類NO"
        SQL_Str = SQL_Str & " GROUP BY "
        SQL_Str = SQL_Str & " TM_サイト消耗品分類.サイト消耗品分類, "
        SQL_Str = SQL_Str & " TM_サイト消耗品分類.サイト消耗品分類英語, "
        SQL_Str = SQL_Str & " TT_サイト用シート_サイト消耗品.区分, "
        SQL_Str = SQL_Str & " TT_サイト用シート_サイト消耗品.名称項目キー"

        '***** 相似形状のレコードセットを作成
        Dim rs As New ADODB.Recordset
        rs.Open(SQL_Str, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

        Dim Koumoku As String = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"
        Dim Name_J_str As String  'Name_Sql型で利用
        Dim Name_E_str As String  'Name_Sql型で利用
        Dim rs_Name As ADODB.Recordset
        Dim SQL_Name As String    'Name_Sql型で利用
        Dim INSERT_Str As String
        Dim Nayo_Data_J As String
        Dim Nayo_Data_E As String
        Do While rs.EOF <> True
            SQL_Name = ""
            ' Same 区分 dispatch as in T750_Table_Create1, but 区分 and the key sit in fields 2 and 3
            ' because the two category name columns come first.
            If Null_Check(rs.Fields(2)) = 0 Then
                '内訳データ区分が 0の場合　原単位を出力()
                SQL_Name = SQL_Name & " SELECT 原単位名称日本語, 原単位名称英語"
                SQL_Name = SQL_Name & " From TM_原単位選択"
                SQL_Name = SQL_Name & " WHERE 原単位キー = '" & Replace(Null_Check(rs.Fields(3)), "'", "''") & "'"
            ElseIf Null_Check(rs.Fields(2)) = 1 Then
                '内訳データ区分が 1の場合　特性化係数を出力()
                SQL_Name = SQL_Name & " SELECT 特性化係数名称日本語, 特性化係数名称英語, 縦軸キー"
                SQL_Name = SQL_Name & " From TM_特性化係数選択"
                SQL_Name = SQL_Name & " WHERE 特性化係数キー = '" & Replace(Null_Check(rs.Fields(3)), "'", "''") & "'"
            ElseIf Null_Check(rs.Fields(2)) = 2 Then
                '内訳データ区分が 2 の場合　インベントリを出力()
                SQL_Name = SQL_Name & " SELECT インベントリ名称日本語, インベントリ名称英語"
                SQL_Name = SQL_Name & " From TM_インベントリ"
                SQL_Name = SQL_Name & " WHERE インベントリキー = '" & Replace(Null_Check(rs.Fields(3)), "'", "''") & "'"
            End If

            If SQL_Name <> "" Then
                rs_Name = New ADODB.Recordset
                rs_Name.Open(SQL_Name, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

                '名称項目キーから出力名称を取得()

                If rs_Name.RecordCount <> 0 Then
                    Name_J_str = Null_Check(rs_Name.Fields(0))
                    Name_E_str = Null_Check(rs_Name.Fields(1))
                Else
                    Name_J_str = ""
                    Name_E_str = ""
                End If
                rs_Name.Close()
            Else
                Name_J_str = ""
                Name_E_str = ""
            End If

            ' Unlike T750_Table_Create1, the 区分日本語 and 区分英語 pair comes from the row's category
            ' names, not from a fixed 消費 label.
            Nayo_Data_J = Null_Check(rs.Fields(0))
            Nayo_Data_E = Null_Check(rs.Fields(1))

            '***** 製品DS項目の挿入
            INSERT_Str = ""
            INSERT_Str = INSERT_Str & " INSERT INTO TW750_製品ﾃﾞｰﾀｼｰﾄ_廃棄 ( " & Koumoku & " )"
            ' IIf turns a blank sum into 0; IIf evaluates both branches, so Null_Check runs on
            ' field 4 either way.
            INSERT_Str = INSERT_Str & " SELECT " & Product_Data.Prod_No & ",'" & Replace(Nayo_Data_J, "'", "''") & "','" & Replace(Nayo_Data_E, "'", "''") _
                                             & "','" & Replace(Name_J_str, "'", "''") & "','" & Replace(Name_E_str, "'", "''") & "'," & CStr(IIf(Null_Check(rs.Fields(4)) = "", "0", Null_Check(rs.Fields(4)))) _
                                             & ",''," & Null_Check(rs.Fields(2)) & ",'" & Replace(Null_Check(rs.Fields(3)), "'", "''") & "'," & CStr(Seq_Count2)

            EcoMDB.Conect.Execute(INSERT_Str)
            rs.MoveNext()
            Seq_Count2 += 1
        Loop
        rs.Close()

        T750_Table_Create2 = Seq_Count2
    End Function


    ''' <summary>
    ''' Appends to the table named by Tabel_nm two groups of rows for the product class and stage
    ''' Keijou_NO: first one per non-empty 代表加工形態キー, then one per non-empty 組立形態キー, each carrying
    ''' the summed 質量 of the components with that key. Koumoku must list ten columns in the order
    ''' the values are built below. Seq_NO is ByRef and incremented per row, so the caller's
    ''' variable also ends at the returned value.
    ''' </summary>
    Public Function T7XX_Kakou_Kumi_Table_Create(ByRef Tabel_nm As String, ByRef Koumoku As String, ByRef Keijou_NO As Short, ByRef Seq_NO As Short) As Short
        ''********************************************************************
        ''　仕様  : 製品ﾃﾞｰﾀｼｰﾄ_廃棄 TABLE 加工・組立用内容の作成
        ''*********************************************************************
        Dim rs_Name As ADODB.Recordset
        Dim SQL_Name As String
        Dim Name_J As String
        Dim Name_E As String
        Dim Nayo_Data_J As String
        Dim Nayo_Data_E As String
        Dim INSERT_Str As String

        '加工形態キー毎の重量を取得する
        Dim SQL_Str As String = ""
        SQL_Str = SQL_Str & " SELECT "
        SQL_Str = SQL_Str & " TT_製品用シート_構成部品.代表加工形態キー, "
        ' Mass comes from 質量 on the component rows themselves, not from TT_製品用シート_重量 as in T711
        ' and T712.
        SQL_Str = SQL_Str & " Sum(TT_製品用シート_構成部品.質量)"
        SQL_Str = SQL_Str & " From "
        SQL_Str = SQL_Str & " TT_製品用シート_構成部品, "
        SQL_Str = SQL_Str & " TT_製品用シート"
        SQL_Str = SQL_Str & " Where "
        '製品分類No
        SQL_Str = SQL_Str & " TT_製品用シート_構成部品.製品分類NO = " & Product_Data.Prod_No & " And "
        SQL_Str = SQL_Str & " TT_製品用シート.計上ステージNO = " & CStr(Keijou_NO) & " And "
        SQL_Str = SQL_Str & " TT_製品用シート_構成部品.製品用シート名称NO = TT_製品用シート.製品用シート名称NO"
        SQL_Str = SQL_Str & " GROUP BY "
        SQL_Str = SQL_Str & " TT_製品用シート_構成部品.代表加工形態キー "
        ' Empty-string keys are dropped, and a Null key also fails the <> comparison, so
        ' components without a 加工 key produce no row.
        SQL_Str = SQL_Str & " HAVING TT_製品用シート_構成部品.代表加工形態キー <>''"

        '***** 相似形状のレコードセットを作成
        Dim rs As New ADODB.Recordset
        rs.Open(SQL_Str, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

        Do While rs.EOF <> True
            SQL_Name = ""
            SQL_Name = SQL_Name & " SELECT 原単位名称日本語, 原単位名称英語"
            SQL_Name = SQL_Name & " From TM_原単位選択"
            ' A key with no row in TM_原単位選択 still gets a row inserted, with empty names.
            SQL_Name = SQL_Name & " WHERE 原単位キー = '" & Replace(Null_Check(rs.Fields(0)), "'", "''") & "'"

            rs_Name = New ADODB.Recordset
            rs_Name.Open(SQL_Name, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

            If rs_Name.RecordCount <> 0 Then
                Name_J = Null_Check(rs_Name.Fields(0))
                Name_E = Null_Check(rs_Name.Fields(1))
            Else
                Name_J = ""
                Name_E = ""
            End If
            rs_Name.Close()


            ' Fixed 消費 label, as in T750_Table_Create1.
            Nayo_Data_J = "消費"

            SQL_Name = ""
            SQL_Name = SQL_Name & " SELECT データ区分英語 "
            SQL_Name = SQL_Name & " From TM_データ区分 "
            SQL_Name = SQL_Name & " WHERE データ区分 = '消費'"

            rs_Name = New ADODB.Recordset
            rs_Name.Open(SQL_Name, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

            If rs_Name.RecordCount <> 0 Then
                Nayo_Data_E = Null_Check(rs_Name.Fields(0))
            Else
                Nayo_Data_E = "Consumption"
            End If
            rs_Name.Close()
            '***** 製品DS項目の挿入

            INSERT_Str = ""
            INSERT_Str = INSERT_Str & " INSERT INTO " & Tabel_nm & " ( " & Koumoku & " )"
            ' 区分 is written as the constant 0, the value that selects TM_原単位選択 in the T750
            ' methods, and キー holds the 加工 key itself.
            If Null_Check(rs.Fields(1)) = "" Then
                INSERT_Str = INSERT_Str & " SELECT " & Product_Data.Prod_No & ",'" & Nayo_Data_J & "','" & Replace(Nayo_Data_E, "'", "''") _
                                                    & "','" & Replace(Name_J, "'", "''") & "','" & Replace(Name_E, "'", "''") & "',0,'',0,'" & Replace(Null_Check(rs.Fields(0)), "'", "''") & "'," & _
                                                    CStr(Seq_NO)
            Else
                INSERT_Str = INSERT_Str & " SELECT " & Product_Data.Prod_No & ",'" & Nayo_Data_J & "','" & Replace(Nayo_Data_E, "'", "''") _
                                                    & "','" & Replace(Name_J, "'", "''") & "','" & Replace(Name_E, "'", "''") & "'," & Null_Check(rs.Fields(1)) _
                                                    & ",'',0,'" & Replace(Null_Check(rs.Fields(0)), "'", "''") & "'," & CStr(Seq_NO)
            End If

            EcoMDB.Conect.Execute(INSERT_Str)
            rs.MoveNext()
            ' The 組立 pass continues from this value, so 加工 rows always precede 組立 rows in the
            ' numbering.
            Seq_NO += 1
        Loop
        rs.Close()


        '組立形態キー毎の重量を取得する
        SQL_Str = ""
        SQL_Str = SQL_Str & " SELECT "
        SQL_Str = SQL_Str & " TT_製品用シート_構成部品.組立形態キー, "
        SQL_Str = SQL_Str & " Sum(TT_製品用シート_構成部品.質量)"
        SQL_Str = SQL_Str & " From "
        SQL_Str = SQL_Str & " TT_製品用シート_構成部品, "
        SQL_Str = SQL_Str & " TT_製品用シート"
        SQL_Str = SQL_Str & " Where "
        '製品分類No
        SQL_Str = SQL_Str & " TT_製品用シート_構成部品.製品分類NO = " & Product_Data.Prod_No & " And "
        SQL_Str = SQL_Str & " TT_製品用シート.計上ステージNO = " & CStr(Keijou_NO) & " And "
        SQL_Str = SQL_Str & " TT_製品用シート_構成部品.製品用シート名称NO = TT_製品用シート.製品用シート名称NO"
        SQL_Str = SQL_Str & " GROUP BY "
        SQL_Str = SQL_Str & " TT_製品用シート_構成部品.組立形態キー "
        SQL_Str = SQL_Str & " HAVING TT_製品用シート_構成部品.組立形態キー <>''"

        '***** 相似形状のレコードセットを作成
        rs = New ADODB.Recordset
        ' A new recordset is opened for the 組立 pass after the first one was closed.
        rs.Open(SQL_Str, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

        Do While rs.EOF <> True
            SQL_Name = ""
            SQL_Name = SQL_Name & " SELECT 原単位名称日本語, 原単位名称英語"
            SQL_Name = SQL_Name & " From TM_原単位選択"
            SQL_Name = SQL_Name & " WHERE 原単位キー = '" & Replace(Null_Check(rs.Fields(0)), "'", "''") & "'"

            rs_Name = New ADODB.Recordset
            rs_Name.Open(SQL_Name, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

            If rs_Name.RecordCount <> 0 Then
                Name_J = Null_Check(rs_Name.Fields(0))
                Name_E = Null_Check(rs_Name.Fields(1))
            Else
                Name_J = ""
                Name_E = ""
            End If
            rs_Name.Close()


            Nayo_Data_J = "消費"

            SQL_Name = ""
            SQL_Name = SQL_Name & " SELECT データ区分英語 "
            SQL_Name = SQL_Name & " From TM_データ区分 "
            SQL_Name = SQL_Name & " WHERE データ区分 = '消費'"

            rs_Name = New ADODB.Recordset
            rs_Name.Open(SQL_Name, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

            If rs_Name.RecordCount <> 0 Then
                Nayo_Data_E = Null_Check(rs_Name.Fields(0))
            Else
                Nayo_Data_E = "Consumption"
            End If
            rs_Name.Close()

            '***** 製品DS項目の挿入
            INSERT_Str = ""
            INSERT_Str = INSERT_Str & " INSERT INTO " & Tabel_nm & " ( " & Koumoku & " )"
            ' Same row layout as the 加工 pass; a component with both keys adds its 質量 to one row in
            ' each pass.
            If Null_Check(rs.Fields(1)) = "" Then
                INSERT_Str = INSERT_Str & " SELECT " & Product_Data.Prod_No & ",'" & Nayo_Data_J & "','" & Replace(Nayo_Data_E, "'", "''") _
                                                    & "','" & Replace(Name_J, "'", "''") & "','" & Replace(Name_E, "'", "''") & "',0,'',0,'" & Replace(Null_Check(rs.Fields(0)), "'", "''") & "'," & _
                                                    CStr(Seq_NO)
            Else
                INSERT_Str = INSERT_Str & " SELECT " & Product_Data.Prod_No & ",'" & Nayo_Data_J & "','" & Replace(Nayo_Data_E, "'", "''") _
                                                    & "','" & Replace(Name_J, "'", "''") & "','" & Replace(Name_E, "'", "''") & "'," & Null_Check(rs.Fields(1)) _
                                                    & ",'',0,'" & Replace(Null_Check(rs.Fields(0)), "'", "''") & "'," & CStr(Seq_NO)
            End If

            EcoMDB.Conect.Execute(INSERT_Str)
            rs.MoveNext()
            Seq_NO += 1
        Loop
        rs.Close()

        ' With no key in either pass, the input Seq_NO is returned unchanged.
        T7XX_Kakou_Kumi_Table_Create = Seq_NO
    End Function


End Class
