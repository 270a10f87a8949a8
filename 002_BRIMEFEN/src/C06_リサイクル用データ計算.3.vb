' Rebuilds the T720 product data sheet site consumption table for the current product category,
' Product_Data.Gai_No. It first empties the TW720 work table and T720. It then gathers rows stage
' by stage: product sheet weights, the processing/assembly rows, site consumables, logistics, use,
' disposal and recycle sheets. Each row goes into the work table with its own INSERT and a running
' sequence number that every stage shares, and C06_KMST.GetName supplies its breakdown names from
' the row's 区分 and key. Finally the work rows are merged into T720, which Table計算.File_Output
' writes out tab-delimited.
Imports ADODB

Partial Public Class C06_リサイクル用データ計算
    '-------------------------------------------------------------------------------
    '	機能：製品ﾃﾞｰﾀｼｰﾄ／サイト／消費Tableの作成 
    '	引数：なし
    '	戻値：なし
    ' 2007/02/27
    '-------------------------------------------------------------------------------
    Private Function 製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費テーブル作成() As Integer

        Dim SQL As String
        ' Result of C06_KMST.GetName. Element 0 fills the Japanese breakdown item column and
        ' element 1 the English one. When it is Nothing, both columns are written as empty
        ' strings.
        Dim ITEM_Key() As String
        Dim rs1 As ADODB.Recordset
        Dim rs2 As ADODB.Recordset

        Dim 区分 As String
        Dim 区分英語 As String
        ' Running order number shared by all stages. Each stage continues from where the previous
        ' one stopped, so a row's number reflects the stage and position in which it was gathered.
        Dim Sequence As Short

        ' Column list reused by every work-table INSERT. Each SELECT must give its values in
        ' exactly this order: category, category Japanese/English, breakdown item
        ' Japanese/English, quantity, description, 区分, key, sequence.
        Dim DS_FIELD As String '=DS項目キー

        ' In the logistics stage these names do not match their content. 物流_英語区分 receives the
        ' Japanese data category (field 0) and fills 区分日本語, and 物流_英語項目 receives the English one.
        ' 物流_日本語項目 and 物流_日本語区分 take GetName elements 0 and 1.
        Dim 物流_日本語区分 As String
        Dim 物流_日本語項目 As String
        Dim 物流_英語区分 As String
        Dim 物流_英語項目 As String

        ' Despite the name, all stages except the logistics row loop reuse these two to hold the
        ' GetName pair: 日本語区分 carries element 0 and 日本語項目 element 1.
        Dim 施設消耗品_日本語項目 As String '項目
        Dim 施設消耗品_日本語区分 As String

        'メッセージ表示
        Call 処理経過表示更新("TW720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費テーブル削除")

        'Table 削除
        Call Table計算.Table_Data_Delete("TW720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費")

        'メッセージ表示
        Call 処理経過表示更新("T720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費テーブル削除")

        'Table 削除
        Call Table計算.Table_Data_Delete("T720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費")

        ' Both tables are emptied above because the final step only inserts into T720; without the
        ' deletes, a rerun would add to the previous rows. Numbering starts at 1 with the first
        ' product-sheet row.
        Sequence = 1

        ' Product sheet stage: for the current category at the Keijou_NO_Seihin stage, sums
        ' weights per 区分 and DS item key. Weight rows are matched to DS items where the weight's
        ' 製品DS項目NO equals the item's シーケンスNO. Groups are ordered by First(シーケンスNO), since a
        ' grouped query cannot order by the raw column.
        SQL = " SELECT TT_製品用シート_製品DS項目.区分,TT_製品用シート_製品DS項目.製品DS項目キー,Sum(TT_製品用シート_重量.重量)"
        SQL = SQL & " From TT_製品用シート,TT_製品用シート_製品DS項目,TT_製品用シート_重量"
        SQL = SQL & " Where "
        SQL = SQL & " TT_製品用シート.製品分類NO = " & Product_Data.Gai_No & " And "
        SQL = SQL & " TT_製品用シート.計上ステージNO = " & Keijou_NO_Seihin & " And "
        SQL = SQL & " TT_製品用シート.製品用シート名称NO = TT_製品用シート_製品DS項目.製品用シート名称NO And "
        SQL = SQL & " TT_製品用シート_製品DS項目.製品用シート名称NO = TT_製品用シート_重量.製品用シート名称NO And "
        SQL = SQL & " TT_製品用シート_製品DS項目.シーケンスNO = TT_製品用シート_重量.製品DS項目NO"
        SQL = SQL & " GROUP BY "
        SQL = SQL & " TT_製品用シート_製品DS項目.区分,TT_製品用シート_製品DS項目.製品DS項目キー"
        SQL = SQL & " ORDER BY First(TT_製品用シート_製品DS項目.シーケンスNO)"

        rs1 = New ADODB.Recordset
        ' Keyset cursor, so RecordCount on such recordsets reports a real count. rs1 is replaced
        ' by a new Recordset for each stage.
        rs1.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)

        DS_FIELD = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"

        'Table への書込み
        Do Until rs1.EOF

            ' Field 0 is 区分, converted with CInt for the lookup, and field 1 is the DS item key.
            ITEM_Key = C06_KMST.GetName(CInt(Null_Check(rs1.Fields(0))), Null_Check(rs1.Fields(1)))
            If Not IsNothing(ITEM_Key) Then
                施設消耗品_日本語区分 = ITEM_Key(0)
                施設消耗品_日本語項目 = ITEM_Key(1)
            Else
                施設消耗品_日本語区分 = ""
                施設消耗品_日本語項目 = ""
            End If

            区分 = "消費"
            ' Reads the English label of the fixed category '消費'. It is re-read for every product
            ' row, and the result is the same each time.
            SQL = " SELECT データ区分英語 From TM_データ区分 WHERE データ区分 = '消費'"
            rs2 = New ADODB.Recordset
            rs2.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
            ' Zero records means the master has no '消費' entry, and the literal "Consumption" is
            ' used instead.
            If rs2.RecordCount <> 0 Then
                区分英語 = Null_Check(rs2.Fields(0))
            Else
                区分英語 = "Consumption"
            End If
            ' Closed on every pass because the next row opens a new Recordset into rs2.
            rs2.Close()

            SQL = " INSERT INTO TW720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費 ( " & DS_FIELD & " )"

            ' When Null_Check returns an empty string for the summed weight, 0 is written so the
            ' numeric slot in the SELECT is not blank; otherwise the sum is inserted as it is.
            ' Single quotes inside text values are doubled so they stay inside the literal, e.g.
            ' Men's becomes Men''s.
            If Null_Check(rs1.Fields(2)) = "" Then
                SQL = SQL & " SELECT " & Product_Data.Gai_No & ",'" & 区分 & "','" & Replace(区分英語, "'", "''") & "','" & Replace(施設消耗品_日本語区分, "'", "''") & "','" & Replace(施設消耗品_日本語項目, "'", "''") & "',0,''," & Null_Check(rs1.Fields(0)) & ",'" & Replace(Null_Check(rs1.Fields(1)), "'", "''") & "'," & Sequence
            Else
                SQL = SQL & " SELECT " & Product_Data.Gai_No & ",'" & 区分 & "','" & Replace(区分英語, "'", "''") & "','" & Replace(施設消耗品_日本語区分, "'", "''") & "','" & Replace(施設消耗品_日本語項目, "'", "''") & "'," & Null_Check(rs1.Fields(2)) & ",''," & Null_Check(rs1.Fields(0)) & ",'" & Replace(Null_Check(rs1.Fields(1)), "'", "''") & "'," & Sequence
            End If

            ' Each row is written at once as an INSERT ... SELECT of literal values with no FROM
            ' clause.
            EcoMDB.Conect.Execute(SQL)

            rs1.MoveNext()
            ' Advances after every row. For example, three product rows take 1, 2 and 3, and the
            ' next stage receives 4.
            Sequence = Sequence + 1

        Loop

        rs1.Close()
        '------------------------------------------------------------------



        'メッセージ表示
        Call 処理経過表示更新("加工、組立データをセット")

        ' 計算Table_7 adds the processing/assembly rows to the same work table using the same column
        ' list. It receives the current Sequence, and its return value replaces it, so the site
        ' consumable rows continue numbering after those rows.
        Sequence = 計算Table_7.T7XX_Kakou_Kumi_Table_Create("TW720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費", DS_FIELD, Keijou_NO_Seihin, Sequence)

        ' Site consumable stage: for the current category at either the Keijou_NO_Zairyo or
        ' Keijou_NO_Seihin stage, sums 台 per consumable class (Japanese and English), 区分 and name
        ' key. Groups are ordered by the first line number in each group.
        SQL = " SELECT "
        SQL = SQL & " TM_サイト消耗品分類.サイト消耗品分類, "
        SQL = SQL & " TM_サイト消耗品分類.サイト消耗品分類英語, "
        SQL = SQL & " TT_サイト用シート_サイト消耗品.区分, "
        SQL = SQL & " TT_サイト用シート_サイト消耗品.名称項目キー, "
        SQL = SQL & " Sum(TT_サイト用シート_サイト消耗品.台) "

        SQL = SQL & " From "
        SQL = SQL & " TT_サイト用シート_サイト消耗品,TM_サイト消耗品分類,TT_サイト用シート"

        SQL = SQL & " Where "
        SQL = SQL & " TT_サイト用シート_サイト消耗品.サイト消耗品分類NO = TM_サイト消耗品分類.サイト消耗品分類NO And "
        SQL = SQL & " TT_サイト用シート.製品分類NO = " & Product_Data.Gai_No & " And "
        SQL = SQL & " TT_サイト用シート.サイト用シート名称NO = TT_サイト用シート_サイト消耗品.サイト用シート名称NO And "
        SQL = SQL & " (TT_サイト用シート.計上ステージNO = " & Keijou_NO_Zairyo & " OR "
        SQL = SQL & " TT_サイト用シート.計上ステージNO = " & Keijou_NO_Seihin & ")"

        SQL = SQL & " GROUP BY "
        SQL = SQL & " TM_サイト消耗品分類.サイト消耗品分類, "
        SQL = SQL & " TM_サイト消耗品分類.サイト消耗品分類英語, "
        SQL = SQL & " TT_サイト用シート_サイト消耗品.区分, "
        SQL = SQL & " TT_サイト用シート_サイト消耗品.名称項目キー"

        SQL = SQL & " ORDER BY "
        SQL = SQL & " First(TT_サイト用シート_サイト消耗品.行番号)"

        rs1 = New ADODB.Recordset
        rs1.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)

        DS_FIELD = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"

        Do Until rs1.EOF

            ' Fields here are 0 and 1 for the class names, 2 for 区分, 3 for the name key and 4 for
            ' the sum.
            ITEM_Key = C06_KMST.GetName(CInt(Null_Check(rs1.Fields(2))), Null_Check(rs1.Fields(3)))
            If Not IsNothing(ITEM_Key) Then
                施設消耗品_日本語区分 = ITEM_Key(0)
                施設消耗品_日本語項目 = ITEM_Key(1)
            Else
                施設消耗品_日本語区分 = ""
                施設消耗品_日本語項目 = ""

            End If

            SQL = " INSERT INTO TW720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費 ( " & DS_FIELD & " )"

            ' The consumable class names become 区分日本語 and 区分英語. An empty sum is written as 0, as
            ' in the product stage.
            If Null_Check(rs1.Fields(4)) = "" Then
                SQL = SQL & " SELECT " & Product_Data.Gai_No & ",'" & Replace(Null_Check(rs1.Fields(0)), "'", "''") & "','" & Replace(Null_Check(rs1.Fields(1)), "'", "''") & "','" & Replace(施設消耗品_日本語区分, "'", "''") & "','" & Replace(施設消耗品_日本語項目, "'", "''") & "',0,''," & Null_Check(rs1.Fields(2)) & ",'" & Replace(Null_Check(rs1.Fields(3)), "'", "''") & "'," & Sequence
            Else
                SQL = SQL & " SELECT " & Product_Data.Gai_No & ",'" & Replace(Null_Check(rs1.Fields(0)), "'", "''") & "','" & Replace(Null_Check(rs1.Fields(1)), "'", "''") & "','" & Replace(施設消耗品_日本語区分, "'", "''") & "','" & Replace(施設消耗品_日本語項目, "'", "''") & "'," & Null_Check(rs1.Fields(4)) & ",''," & Null_Check(rs1.Fields(2)) & ",'" & Replace(Null_Check(rs1.Fields(3)), "'", "''") & "'," & Sequence
            End If

            EcoMDB.Conect.Execute(SQL)

            rs1.MoveNext()
            Sequence = Sequence + 1

        Loop

        rs1.Close()


        '------------------------------------------------------------------
        'メッセージ表示
        Call 処理経過表示更新("物流データよりT720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費データ作成")

        ' Logistics rows for data category Jouken_NO only, not summed, one per line. They are
        ' ordered by sheet and then line number, so the five-row counter below always sees them in
        ' the same order.
        SQL = " SELECT "
        SQL = SQL & " TM_データ区分.データ区分, "
        SQL = SQL & " TM_データ区分.データ区分英語, "
        SQL = SQL & " TT_物流シート_物流データ.区分, "
        SQL = SQL & " TT_物流シート_物流データ.名称項目キー, "
        SQL = SQL & " TT_物流シート_物流データ.量, "
        SQL = SQL & " TT_物流シート_物流データ.データ区分NO"

        SQL = SQL & " From "
        SQL = SQL & " TT_物流シート,TT_物流シート_物流データ,TM_データ区分"
        SQL = SQL & " Where "

        SQL = SQL & " TT_物流シート.物流シート名称NO = TT_物流シート_物流データ.物流シート名称NO And "
        SQL = SQL & " TT_物流シート.製品分類NO = " & Product_Data.Gai_No & " And "
        SQL = SQL & " (TT_物流シート.計上ステージNO = " & Keijou_NO_Zairyo & " OR "
        SQL = SQL & " TT_物流シート.計上ステージNO = " & Keijou_NO_Seihin & ") AND "
        SQL = SQL & " TT_物流シート_物流データ.データ区分NO = TM_データ区分.データ区分NO And "
        SQL = SQL & " TT_物流シート_物流データ.データ区分NO = " & Jouken_NO
        SQL = SQL & " ORDER BY TT_物流シート.物流シート名称NO, TT_物流シート_物流データ.行番号"

        rs1 = New ADODB.Recordset
        rs1.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)

        DS_FIELD = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"

        ' Counter cycling from 1 to 5 across all sheets, never reset per sheet; only rows where it
        ' equals 5 are written. For example, with twelve rows and Sequence at 20 on entry, the 5th
        ' and 10th rows are inserted with 24 and 29, and the next stage starts at 32.
        Dim 電力除外_5行ループ As Short = 1

        Do Until rs1.EOF

            ' For a written row, GetName gives the breakdown names and fields 0 and 1 give the
            ' data category names.
            If 電力除外_5行ループ = 5 Then

                'DataからDS項目データ区分項目の日本語、英語データの取得
                ITEM_Key = C06_KMST.GetName(CInt(Null_Check(rs1.Fields(2))), Null_Check(rs1.Fields(3)))
                If Not IsNothing(ITEM_Key) Then
                    物流_日本語項目 = ITEM_Key(0)
                    物流_日本語区分 = ITEM_Key(1)
                Else
                    物流_日本語項目 = ""
                    物流_日本語区分 = ""
                End If
                物流_英語区分 = Null_Check(rs1.Fields(0))
                物流_英語項目 = Null_Check(rs1.Fields(1))

                SQL = " INSERT INTO TW720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費 ( " & DS_FIELD & " )"

                ' Quantity comes from field 4 unsummed, and 区分 and key from fields 2 and 3.
                SQL = SQL & " SELECT " & Product_Data.Gai_No & ",'" & Replace(物流_英語区分, "'", "''") & "','" & Replace(物流_英語項目, "'", "''") & "','" & Replace(物流_日本語項目, "'", "''") & "','" & Replace(物流_日本語区分, "'", "''") & "'," & Null_Check(rs1.Fields(4)) & ",''," & Null_Check(rs1.Fields(2)) & ",'" & Replace(Null_Check(rs1.Fields(3)), "'", "''") & "'," & Sequence

                EcoMDB.Conect.Execute(SQL)

            End If

            ' Goes back to 1 after the 5th row, so counting restarts for the next block of five.
            If 電力除外_5行ループ = 5 Then
                電力除外_5行ループ = 1
            Else
                電力除外_5行ループ = 電力除外_5行ループ + 1
            End If

            rs1.MoveNext()
            ' Advances for skipped rows too, so the written rows have gaps in their numbers.
            Sequence = Sequence + 1

        Loop

        rs1.Close()

        'データ区分内訳項目ごとに合計する
        SQL = " SELECT "
        ' Logistics totals: rows with group code 1 at either stage, excluding data categories
        ' Haisyutsu_NO and Jouken_NO, summed per data category, 区分 and name key. Jouken_NO rows
        ' therefore enter only through the five-row loop above.
        SQL = SQL & " TM_データ区分.データ区分, "
        SQL = SQL & " TM_データ区分.データ区分英語, "
        SQL = SQL & " TT_物流シート_物流データ.区分, "
        SQL = SQL & " TT_物流シート_物流データ.名称項目キー, "
        SQL = SQL & " Sum(TT_物流シート_物流データ.量)"

        SQL = SQL & " From "
        SQL = SQL & " TT_物流シート,TT_物流シート_物流データ,TM_データ区分"
        SQL = SQL & " Where "

        SQL = SQL & " TT_物流シート_物流データ.データ区分NO = TM_データ区分.データ区分NO And "
        SQL = SQL & " TT_物流シート.物流シート名称NO = TT_物流シート_物流データ.物流シート名称NO And "
        SQL = SQL & " TT_物流シート.製品分類NO = " & Product_Data.Gai_No & " And "
        SQL = SQL & " (TT_物流シート.計上ステージNO = " & Keijou_NO_Zairyo & " OR "
        SQL = SQL & " TT_物流シート.計上ステージNO = " & Keijou_NO_Seihin & ") AND "
        SQL = SQL & " TT_物流シート_物流データ.グループコード = 1 And "
        SQL = SQL & " TT_物流シート_物流データ.データ区分NO <> " & Haisyutsu_NO & " And "
        SQL = SQL & " TT_物流シート_物流データ.データ区分NO <> " & Jouken_NO

        SQL = SQL & " GROUP BY "
        SQL = SQL & " TM_データ区分.データ区分, "
        SQL = SQL & " TM_データ区分.データ区分英語, "
        SQL = SQL & " TT_物流シート_物流データ.区分, "
        SQL = SQL & " TT_物流シート_物流データ.名称項目キー"

        SQL = SQL & " ORDER BY "
        SQL = SQL & " First(TT_物流シート_物流データ.行番号)"

        rs1 = New ADODB.Recordset
        rs1.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)

        DS_FIELD = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"

        'Table への書込み
        Do Until rs1.EOF

            'DataからDS項目データ区分項目の日本語、英語データの取得
            ITEM_Key = C06_KMST.GetName(CInt(Null_Check(rs1.Fields(2))), Null_Check(rs1.Fields(3)))
            If Not IsNothing(ITEM_Key) Then
                施設消耗品_日本語区分 = ITEM_Key(0)
                施設消耗品_日本語項目 = ITEM_Key(1)
            Else
                施設消耗品_日本語区分 = ""
                施設消耗品_日本語項目 = ""
            End If

            SQL = " INSERT INTO TW720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費 ( " & DS_FIELD & " )"

            ' The data category names fill 区分日本語 and 区分英語, and the sum in field 4 is inserted
            ' directly.
            SQL = SQL & " SELECT " & Product_Data.Gai_No & ",'" & Replace(Null_Check(rs1.Fields(0)), "'", "''") & "','" & Replace(Null_Check(rs1.Fields(1)), "'", "''") & "','" & Replace(施設消耗品_日本語区分, "'", "''") & "','" & Replace(施設消耗品_日本語項目, "'", "''") & "'," & Null_Check(rs1.Fields(4)) & ",''," & Null_Check(rs1.Fields(2)) & ",'" & Replace(Null_Check(rs1.Fields(3)), "'", "''") & "'," & Sequence

            EcoMDB.Conect.Execute(SQL)

            rs1.MoveNext()
            Sequence = Sequence + 1

        Loop

        rs1.Close()
        '------------------------------------------------------------------

        'メッセージ表示
        Call 処理経過表示更新("使用データよりT720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費データ作成")

        ' Use sheet stage: rows at either stage excluding Haisyutsu_NO, summed per data category,
        ' 区分 and name key.
        SQL = " SELECT "
        SQL = SQL & " TM_データ区分.データ区分, "
        SQL = SQL & " TM_データ区分.データ区分英語, "
        SQL = SQL & " TT_使用シート_使用データ.区分, "
        SQL = SQL & " TT_使用シート_使用データ.名称項目キー, "
        SQL = SQL & " Sum(TT_使用シート_使用データ.量)"

        SQL = SQL & " From "
        SQL = SQL & " TT_使用シート,TT_使用シート_使用データ,TM_データ区分"
        SQL = SQL & " Where "

        SQL = SQL & " TT_使用シート.製品分類NO = " & Product_Data.Gai_No & " And "
        SQL = SQL & " (TT_使用シート.計上ステージNO = " & Keijou_NO_Zairyo & " OR "
        SQL = SQL & " TT_使用シート.計上ステージNO = " & Keijou_NO_Seihin & ") AND "
        SQL = SQL & " TT_使用シート.使用シート名称NO = TT_使用シート_使用データ.使用シート名称NO And "
        SQL = SQL & " TT_使用シート_使用データ.データ区分NO = TM_データ区分.データ区分NO And "
        SQL = SQL & " TT_使用シート_使用データ.データ区分NO <> " & Haisyutsu_NO

        SQL = SQL & " GROUP BY "
        ' 製品分類NO is fixed by the WHERE clause, so grouping on it does not split any group.
        SQL = SQL & " TT_使用シート.製品分類NO, "
        SQL = SQL & " TM_データ区分.データ区分, "
        SQL = SQL & " TM_データ区分.データ区分英語, "
        SQL = SQL & " TT_使用シート_使用データ.区分, "
        SQL = SQL & " TT_使用シート_使用データ.名称項目キー"

        SQL = SQL & " ORDER BY "
        SQL = SQL & " First(TT_使用シート_使用データ.行番号)"

        rs1 = New ADODB.Recordset
        rs1.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)

        DS_FIELD = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"

        'Table への書込み
        Do Until rs1.EOF

            'DataからDS項目データ区分項目の日本語、英語データの取得
            ITEM_Key = C06_KMST.GetName(CInt(Null_Check(rs1.Fields(2))), Null_Check(rs1.Fields(3)))
            If Not IsNothing(ITEM_Key) Then
                施設消耗品_日本語区分 = ITEM_Key(0)
                施設消耗品_日本語項目 = ITEM_Key(1)
            Else
                施設消耗品_日本語区分 = ""
                施設消耗品_日本語項目 = ""
            End If

            SQL = " INSERT INTO TW720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費 ( " & DS_FIELD & " )"

            SQL = SQL & " SELECT " & Product_Data.Gai_No & ",'" & Replace(Null_Check(rs1.Fields(0)), "'", "''") & "','" & Replace(Null_Check(rs1.Fields(1)), "'", "''") & "','" & Replace(施設消耗品_日本語区分, "'", "''") & "','" & Replace(施設消耗品_日本語項目, "'", "''") & "'," & Null_Check(rs1.Fields(4)) & ",''," & Null_Check(rs1.Fields(2)) & ",'" & Replace(Null_Check(rs1.Fields(3)), "'", "''") & "'," & Sequence

            EcoMDB.Conect.Execute(SQL)

            rs1.MoveNext()
            Sequence = Sequence + 1

        Loop

        rs1.Close()

        '------------------------------------------------------------------

        'メッセージ表示
        Call 処理経過表示更新("廃棄データよりT720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費データ作成")

        ' Disposal sheet stage, with the same filters, grouping and column mapping as the use
        ' stage.
        SQL = " SELECT "
        SQL = SQL & " TM_データ区分.データ区分, "
        SQL = SQL & " TM_データ区分.データ区分英語, "
        SQL = SQL & " TT_廃棄シート_廃棄データ.区分, "
        SQL = SQL & " TT_廃棄シート_廃棄データ.名称項目キー, "
        SQL = SQL & " Sum(TT_廃棄シート_廃棄データ.量)"

        SQL = SQL & " From "
        SQL = SQL & " TT_廃棄シート,TT_廃棄シート_廃棄データ,TM_データ区分"
        SQL = SQL & " Where "

        SQL = SQL & " TT_廃棄シート.製品分類NO = " & Product_Data.Gai_No & " And "
        SQL = SQL & " (TT_廃棄シート.計上ステージNO = " & Keijou_NO_Zairyo & " OR "
        SQL = SQL & " TT_廃棄シート.計上ステージNO = " & Keijou_NO_Seihin & ") AND "
        SQL = SQL & " TT_廃棄シート.廃棄シート名称NO = TT_廃棄シート_廃棄データ.廃棄シート名称NO And "
        SQL = SQL & " TT_廃棄シート_廃棄データ.データ区分NO = TM_データ区分.データ区分NO And "
        SQL = SQL & " TT_廃棄シート_廃棄データ.データ区分NO <> " & Haisyutsu_NO

        SQL = SQL & " GROUP BY "
        SQL = SQL & " TT_廃棄シート.製品分類NO, "
        SQL = SQL & " TM_データ区分.データ区分, "
        SQL = SQL & " TM_データ区分.データ区分英語, "
        SQL = SQL & " TT_廃棄シート_廃棄データ.区分, "
        SQL = SQL & " TT_廃棄シート_廃棄データ.名称項目キー"

        SQL = SQL & " ORDER BY "
        SQL = SQL & " First(TT_廃棄シート_廃棄データ.行番号)"

        rs1 = New ADODB.Recordset
        rs1.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)

        DS_FIELD = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"

        'Table への書込み
        Do Until rs1.EOF

            'DataからDS項目データ区分項目の日本語、英語データの取得
            ITEM_Key = C06_KMST.GetName(CInt(Null_Check(rs1.Fields(2))), Null_Check(rs1.Fields(3)))
            If Not IsNothing(ITEM_Key) Then
                施設消耗品_日本語区分 = ITEM_Key(0)
                施設消耗品_日本語項目 = ITEM_Key(1)
            Else
                施設消耗品_日本語区分 = ""
                施設消耗品_日本語項目 = ""
            End If

            SQL = " INSERT INTO TW720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費 ( " & DS_FIELD & " )"

            SQL = SQL & " SELECT " & Product_Data.Gai_No & ",'" & Replace(Null_Check(rs1.Fields(0)), "'", "''") & "','" & Replace(Null_Check(rs1.Fields(1)), "'", "''") & "','" & Replace(施設消耗品_日本語区分, "'", "''") & "','" & Replace(施設消耗品_日本語項目, "'", "''") & "'," & Null_Check(rs1.Fields(4)) & ",''," & Null_Check(rs1.Fields(2)) & ",'" & Replace(Null_Check(rs1.Fields(3)), "'", "''") & "'," & Sequence

            EcoMDB.Conect.Execute(SQL)

            rs1.MoveNext()
            Sequence = Sequence + 1

        Loop

        rs1.Close()

        '------------------------------------------------------------------

        'メッセージ表示
        Call 処理経過表示更新("リサイクルデータよりT720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費データ作成")

        ' Recycle sheet stage, with the same shape as the use and disposal stages; it is the last
        ' stage written to the work table.
        SQL = " SELECT "
        SQL = SQL & " TM_データ区分.データ区分, "
        SQL = SQL & " TM_データ区分.データ区分英語, "
        SQL = SQL & " TT_リサイクルシート_リサイクルデータ.区分, "
        SQL = SQL & " TT_リサイクルシート_リサイクルデータ.名称項目キー, "
        SQL = SQL & " SUM(TT_リサイクルシート_リサイクルデータ.量)"

        SQL = SQL & " FROM "
        SQL = SQL & " TT_リサイクルシート,TT_リサイクルシート_リサイクルデータ,TM_データ区分"
        SQL = SQL & " WHERE "
        SQL = SQL & " TT_リサイクルシート.製品分類NO = " & Product_Data.Gai_No & " And "
        SQL = SQL & " (TT_リサイクルシート.計上ステージNO = " & Keijou_NO_Zairyo & " OR "
        SQL = SQL & " TT_リサイクルシート.計上ステージNO = " & Keijou_NO_Seihin & ") AND "
        SQL = SQL & " TT_リサイクルシート.リサイクルシート名称NO = TT_リサイクルシート_リサイクルデータ.リサイクルシート名称NO And "
        SQL = SQL & " TT_リサイクルシート_リサイクルデータ.データ区分NO = TM_データ区分.データ区分NO And "
        SQL = SQL & " TT_リサイクルシート_リサイクルデータ.データ区分NO <> " & Haisyutsu_NO

        SQL = SQL & " GROUP BY "
        SQL = SQL & " TT_リサイクルシート.製品分類NO, "
        SQL = SQL & " TM_データ区分.データ区分, "
        SQL = SQL & " TM_データ区分.データ区分英語, "
        SQL = SQL & " TT_リサイクルシート_リサイクルデータ.区分, "
        SQL = SQL & " TT_リサイクルシート_リサイクルデータ.名称項目キー"

        SQL = SQL & " ORDER BY "
        SQL = SQL & " FIRST(TT_リサイクルシート_リサイクルデータ.行番号)"

        rs1 = New ADODB.Recordset
        rs1.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)

        DS_FIELD = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"

        'Table への書込み
        Do Until rs1.EOF

            'DataからDS項目データ区分項目の日本語、英語データの取得
            ITEM_Key = C06_KMST.GetName(CInt(Null_Check(rs1.Fields(2))), Null_Check(rs1.Fields(3)))
            If Not IsNothing(ITEM_Key) Then
                施設消耗品_日本語区分 = ITEM_Key(0)
                施設消耗品_日本語項目 = ITEM_Key(1)
            Else
                施設消耗品_日本語区分 = ""
                施設消耗品_日本語項目 = ""
            End If

            SQL = " INSERT INTO TW720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費 ( " & DS_FIELD & " )"

            SQL = SQL & " SELECT " & Product_Data.Gai_No & ",'" & Replace(Null_Check(rs1.Fields(0)), "'", "''") & "','" & Replace(Null_Check(rs1.Fields(1)), "'", "''") & "','" & Replace(施設消耗品_日本語区分, "'", "''") & "','" & Replace(施設消耗品_日本語項目, "'", "''") & "'," & Null_Check(rs1.Fields(4)) & ",''," & Null_Check(rs1.Fields(2)) & ",'" & Replace(Null_Check(rs1.Fields(3)), "'", "''") & "'," & Sequence

            EcoMDB.Conect.Execute(SQL)

            rs1.MoveNext()
            Sequence = Sequence + 1

        Loop

        rs1.Close()

        ' Merge step: rows with the same category, names, description, 区分 and key become one T720
        ' row, with 量 summed and シーケンスNO taken by First(). For example, two work rows for one item
        ' with quantities 3 and 4 become a single row of 7. Rows whose 区分日本語 is '条件' are excluded
        ' here.
        SQL = " INSERT INTO "
        SQL = SQL & " T720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費 ( 製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,シーケンスNO )"
        SQL = SQL & " SELECT "
        SQL = SQL & " 製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,Sum(量),説明,First(シーケンスNO)"
        SQL = SQL & " From "
        SQL = SQL & " TW720_製品データシート_サイト_消費"
        SQL = SQL & " GROUP BY "
        ' 区分 and キー are grouped on but not copied. Two items with equal names but different keys
        ' therefore stay as separate T720 rows.
        SQL = SQL & " 製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,説明,区分,キー"
        SQL = SQL & " HAVING 区分日本語 <> '条件' "
        SQL = SQL & " ORDER BY First(シーケンスNO)"

        EcoMDB.Conect.Execute(SQL)

        ' '条件' rows are copied one by one with their own quantity and sequence number, so
        ' identical condition lines are not merged.
        SQL = " INSERT INTO "
        SQL = SQL & " T720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費 ( 製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,シーケンスNO )"
        SQL = SQL & " SELECT "
        SQL = SQL & " 製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,シーケンスNO"
        SQL = SQL & " From "
        SQL = SQL & " TW720_製品データシート_サイト_消費"
        SQL = SQL & " WHERE 区分日本語 = '条件' "
        SQL = SQL & " ORDER BY シーケンスNO"

        EcoMDB.Conect.Execute(SQL)

        ' The output column list leaves out 区分, キー and シーケンスNO. シーケンスNO is passed separately as
        ' the last argument, along with the tab delimiter and "T720".
        DS_FIELD = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明"
        Call Table計算.File_Output("T720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費", DS_FIELD, vbTab, "T720", "シーケンスNO")

    End Function
    '---------------------------------------------------------------------------------------


End Class
