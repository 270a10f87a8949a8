' Builds the product data sheet's disposal table for the stage held in Keijou_NO_Haiki and product
' class Product_Data.Gai_No, then refreshes the record-count summary. Two table-create calls run
' first, then six queries read site-emission, logistics, usage, disposal and recycle sheet data,
' and each result row is appended to the work table TW750_製品ﾃﾞｰﾀｼｰﾄ_廃棄. Seq_6 is threaded through
' every step as a running sequence number, so rows keep the order in which the sources are read.
' The work rows are merged into T750_製品ﾃﾞｰﾀｼｰﾄ_廃棄 and written to a tab-separated file, after which
' the per-table counts go to T700 and its file. No return value is assigned, so the Integer
' function always returns its default 0.
Option Strict Off
Option Explicit On
Imports ADODB
Partial Public Class C06_リサイクル用データ計算
    '------------------------------------------------------------------------------------------------
    '   機能：廃棄次元の全計算
    '   引数：なし
    '   戻値：0:正常終了
    '------------------------------------------------------------------------------------------------
    Private Function 製品ﾃﾞｰﾀｼｰﾄ_廃棄テーブル作成() As Integer

        ' Holds each SELECT in turn and is then reused for the INSERT built from every row, so a
        ' source query must be fully opened before the loop overwrites it.
        Dim Insert_Select_SQL As String                  'インサート＆セレクトSQL
        Dim Record_Set As Recordset                         '処理対象レコードセット
        Dim Field_Name As String                        'インサートフィールド定義
        ' Running sequence number written into シーケンスNO of each work row; it is never reset between
        ' the source blocks, so later blocks continue numbering where earlier ones stopped.
        Dim Seq_6 As Short
        Dim Process_Name As String
        ' Receives the name pair from C06_KMST.GetName: element 0 goes into the 内訳項目日本語 column and
        ' element 1 into 内訳項目英語.
        Dim MTNAME() As String
        ' Row counts of the data sheet tables, gathered after T750 is filled and written to T700
        ' at the end.
        Dim T710_Cnt As Short
        Dim T711_Cnt As Short
        Dim T712_Cnt As Short
        Dim T720_Cnt As Short
        Dim T721_Cnt As Short
        Dim T730_Cnt As Short
        Dim T740_Cnt As Short
        Dim T741_Cnt As Short
        Dim T750_Cnt As Short
        Dim Key_NO As String
        Dim Key_Eng As String
        ' Position counter from 1 to 5 that picks which logistics condition rows are kept.
        Dim Distinction_NO As Short
        Dim Keyword As String
        Dim KEYname As String

        '処理経過表示更新
        Process_Name = "T750_製品ﾃﾞｰﾀｼｰﾄ_廃棄テーブル１作成"
        ' Progress text is shown before each stage so the display names the step currently
        ' running.
        Call 処理経過表示更新(Process_Name)

        'T750_製品ﾃﾞｰﾀｼｰﾄ_廃棄テーブル１作成
        Seq_6 = 1
        ' The value returned by each create call replaces Seq_6, so the source rows below are
        ' numbered after whatever those calls produce.
        Seq_6 = 計算Table_7.T750_Table_Create1(Keijou_NO_Haiki, Seq_6)

        '処理経過表示更新
        Process_Name = "T750_製品ﾃﾞｰﾀｼｰﾄ_廃棄テーブル２作成"
        Call 処理経過表示更新(Process_Name)

        'T750_製品ﾃﾞｰﾀｼｰﾄ_廃棄テーブル２作成
        Seq_6 = 計算Table_7.T750_Table_Create2(Keijou_NO_Haiki, Seq_6)

        '処理経過表示更新
        Process_Name = "サイト排出物用入力データよりT750_製品ﾃﾞｰﾀｼｰﾄ_廃棄データ作成"
        Call 処理経過表示更新(Process_Name)

        'サイト排出物用入力データよりT750_製品ﾃﾞｰﾀｼｰﾄ_廃棄データ作成
        Insert_Select_SQL = " SELECT "
        ' Fields 0 and 1 carry the Japanese and English category names, field 2 the 区分 value,
        ' field 3 the name key, and field 4 the summed amount; every row loop below reads the
        ' fields by these positions.
        Insert_Select_SQL = Insert_Select_SQL & " TM_サイト排出物分類.サイト排出物分類, "
        Insert_Select_SQL = Insert_Select_SQL & " TM_サイト排出物分類.サイト排出物分類英語, "
        Insert_Select_SQL = Insert_Select_SQL & " TT_サイト用シート_サイト排出物.区分, "
        Insert_Select_SQL = Insert_Select_SQL & " TT_サイト用シート_サイト排出物.名称項目キー, "
        ' Units (台) are summed per category, 区分 and name key, so repeated entries across site
        ' sheets collapse into one work row.
        Insert_Select_SQL = Insert_Select_SQL & " Sum(TT_サイト用シート_サイト排出物.台)"
        Insert_Select_SQL = Insert_Select_SQL & " From "
        Insert_Select_SQL = Insert_Select_SQL & " TT_サイト用シート,TT_サイト用シート_サイト排出物,TM_サイト排出物分類"
        Insert_Select_SQL = Insert_Select_SQL & " Where "
        ' Only sheets for the current product class and the disposal stage number are read; the
        ' numbers are inserted unquoted, so they must be numeric.
        Insert_Select_SQL = Insert_Select_SQL & " TT_サイト用シート.製品分類NO = " & Product_Data.Gai_No & " And "
        Insert_Select_SQL = Insert_Select_SQL & " TT_サイト用シート.計上ステージNO = " & Keijou_NO_Haiki & " And "
        Insert_Select_SQL = Insert_Select_SQL & " TT_サイト用シート.サイト用シート名称NO = TT_サイト用シート_サイト排出物.サイト用シート名称NO And "
        ' Three-way join links the sheet header to its emission rows and each row to its emission
        ' category master.
        Insert_Select_SQL = Insert_Select_SQL & " TT_サイト用シート_サイト排出物.サイト排出物分類NO = TM_サイト排出物分類.サイト排出物分類NO"
        Insert_Select_SQL = Insert_Select_SQL & " GROUP BY "
        Insert_Select_SQL = Insert_Select_SQL & " TM_サイト排出物分類.サイト排出物分類, "
        Insert_Select_SQL = Insert_Select_SQL & " TM_サイト排出物分類.サイト排出物分類英語, "
        Insert_Select_SQL = Insert_Select_SQL & " TT_サイト用シート_サイト排出物.区分, "
        Insert_Select_SQL = Insert_Select_SQL & " TT_サイト用シート_サイト排出物.名称項目キー"
        Insert_Select_SQL = Insert_Select_SQL & " ORDER BY "
        ' Groups are ordered by the first line number Jet meets in each group, which keeps the
        ' sheet's entry order in the sequence numbers.
        Insert_Select_SQL = Insert_Select_SQL & " First(TT_サイト用シート_サイト排出物.行番号)"
        'サイト排出物データを取得する
        Record_Set = New Recordset
        ' A fresh Recordset is opened for each source and closed after its loop before the
        ' variable is reused.
        Record_Set.Open(Insert_Select_SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
        'インサート用フィールド
        Field_Name = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"

        ' An empty result skips the loop and leaves Seq_6 unchanged.
        Do Until Record_Set.EOF
            '内訳項目_NO 日本語英語 名称取得=====================================
            MTNAME = C06_KMST.GetName(CInt(Null_Check(Record_Set.Fields(2))), Null_Check(Record_Set.Fields(3)))
            ' When GetName returns Nothing, both breakdown name columns are written as empty
            ' strings instead of failing on the array index.
            If Not (IsNothing(MTNAME)) Then
                Key_NO = MTNAME(0)
                Key_Eng = MTNAME(1)
            Else
                Key_NO = ""
                Key_Eng = ""
            End If

            ' KEYname fills 区分日本語 and Keyword fills 区分英語 in the insert.
            KEYname = Null_Check(Record_Set.Fields(0))
            Keyword = Null_Check(Record_Set.Fields(1))

            'T750_製品ﾃﾞｰﾀｼｰﾄ_廃棄データ１レコード作成
            Insert_Select_SQL = " INSERT INTO TW750_製品ﾃﾞｰﾀｼｰﾄ_廃棄 ( " & Field_Name & " )"
            ' Each text value has its single quotes doubled so it stays one SQL literal; for
            ' example A'B is written as 'A''B'. 説明 is always inserted as an empty string.
            Insert_Select_SQL = Insert_Select_SQL & " SELECT " & Product_Data.Gai_No & ",'" & Replace(KEYname, "'", "''") & "','" & Replace(Keyword, "'", "''") _
            & "','" & Replace(Key_NO, "'", "''") & "','" & Replace(Key_Eng, "'", "''") & "'," & Null_Check(Record_Set.Fields(4)) _
            & ",''," & Null_Check(Record_Set.Fields(2)) & ",'" & Replace(Null_Check(Record_Set.Fields(3)), "'", "''") & "'," & Seq_6
            ' One INSERT is executed per source row; the rows are not batched.
            EcoMDB.Conect.Execute(Insert_Select_SQL)
            Record_Set.MoveNext()
            ' Seq_6 is advanced after each inserted row, so each work row in this block gets its
            ' own number.
            Seq_6 = Seq_6 + 1
        Loop

        'RecordSet終了
        Record_Set.Close()

        '処理経過表示更新
        Process_Name = "物流データよりT750_製品ﾃﾞｰﾀｼｰﾄ_廃棄データ作成"
        Call 処理経過表示更新(Process_Name)

        '物流データよりT750_製品ﾃﾞｰﾀｼｰﾄ_廃棄データ作成
        Insert_Select_SQL = " SELECT "
        Insert_Select_SQL = Insert_Select_SQL & " TM_データ区分.データ区分, "
        Insert_Select_SQL = Insert_Select_SQL & " TM_データ区分.データ区分英語, "
        Insert_Select_SQL = Insert_Select_SQL & " TT_物流シート_物流データ.区分, "
        Insert_Select_SQL = Insert_Select_SQL & " TT_物流シート_物流データ.名称項目キー, "
        ' This query takes 量 row by row without summing, and field 5 (データ区分NO) is selected but not
        ' used in the insert.
        Insert_Select_SQL = Insert_Select_SQL & " TT_物流シート_物流データ.量, "
        Insert_Select_SQL = Insert_Select_SQL & " TT_物流シート_物流データ.データ区分NO"
        Insert_Select_SQL = Insert_Select_SQL & " From "
        Insert_Select_SQL = Insert_Select_SQL & " TT_物流シート,TT_物流シート_物流データ,TM_データ区分"
        Insert_Select_SQL = Insert_Select_SQL & " Where "
        Insert_Select_SQL = Insert_Select_SQL & " TT_物流シート.物流シート名称NO = TT_物流シート_物流データ.物流シート名称NO And "
        Insert_Select_SQL = Insert_Select_SQL & " TT_物流シート.製品分類NO = " & Product_Data.Gai_No & " And "
        Insert_Select_SQL = Insert_Select_SQL & " TT_物流シート.計上ステージNO = " & Keijou_NO_Haiki & " And "
        Insert_Select_SQL = Insert_Select_SQL & " TT_物流シート_物流データ.データ区分NO = TM_データ区分.データ区分NO And "
        ' Only rows of the data class held in Jouken_NO are read here; the next logistics query
        ' reads the other classes.
        Insert_Select_SQL = Insert_Select_SQL & " TT_物流シート_物流データ.データ区分NO = " & Jouken_NO
        ' Ordering by sheet number and then line number fixes which rows fall on each fifth
        ' position.
        Insert_Select_SQL = Insert_Select_SQL & " ORDER BY TT_物流シート.物流シート名称NO, TT_物流シート_物流データ.行番号"

        '物流データを取得する
        Record_Set = New Recordset
        Record_Set.Open(Insert_Select_SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
        'インサート用フィールド
        Field_Name = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"

        ' Starts at 1, so the first kept row is the fifth one read: rows 5, 10, 15 and so on.
        Distinction_NO = 1

        Do Until Record_Set.EOF

            ' Only when the counter has reached 5 is the row written; the four rows before it are
            ' read and skipped.
            If Distinction_NO = 5 Then

                '条件
                '内訳項目_NO 日本語英語 名称取得=====================================
                MTNAME = C06_KMST.GetName(CInt(Null_Check(Record_Set.Fields(2))), Null_Check(Record_Set.Fields(3)))
                If Not (IsNothing(MTNAME)) Then
                    Key_NO = MTNAME(0)
                    Key_Eng = MTNAME(1)
                Else
                    Key_NO = ""
                    Key_Eng = ""
                End If

                KEYname = Null_Check(Record_Set.Fields(0))
                Keyword = Null_Check(Record_Set.Fields(1))

                'T750_製品ﾃﾞｰﾀｼｰﾄ_廃棄データ１レコード作成
                Insert_Select_SQL = " INSERT INTO TW750_製品ﾃﾞｰﾀｼｰﾄ_廃棄 ( " & Field_Name & " )"
                Insert_Select_SQL = Insert_Select_SQL & " SELECT " & Product_Data.Gai_No & ",'" & Replace(KEYname, "'", "''") & "','" & Replace(Keyword, "'", "''") _
                & "','" & Replace(Key_NO, "'", "''") & "','" & Replace(Key_Eng, "'", "''") & "'," & Null_Check(Record_Set.Fields(4)) _
                & ",''," & Null_Check(Record_Set.Fields(2)) & ",'" & Replace(Null_Check(Record_Set.Fields(3)), "'", "''") & "'," & Seq_6
                EcoMDB.Conect.Execute(Insert_Select_SQL)
            End If

            ' The counter wraps from 5 back to 1, e.g. reading 7 rows gives 2,3,4,5,1,2,3 after
            ' each row, and only row 5 is written.
            If Distinction_NO = 5 Then
                Distinction_NO = 1
            Else
                Distinction_NO = Distinction_NO + 1
            End If

            Record_Set.MoveNext()
            ' Seq_6 advances for every row read, inserted or not. Reading 12 rows moves it
            ' on by 12 even though only 2 rows are written.
            Seq_6 = Seq_6 + 1

        Loop

        'RecordSet終了
        Record_Set.Close()

        ' Logistics rows outside the Jouken_NO class are summed per category, 区分 and name key.
        Insert_Select_SQL = " SELECT "
        Insert_Select_SQL = Insert_Select_SQL & " TM_データ区分.データ区分, "
        Insert_Select_SQL = Insert_Select_SQL & " TM_データ区分.データ区分英語, "
        Insert_Select_SQL = Insert_Select_SQL & " TT_物流シート_物流データ.区分, "
        Insert_Select_SQL = Insert_Select_SQL & " TT_物流シート_物流データ.名称項目キー, "
        ' Field 4 is now the summed amount, matching the position the shared insert reads.
        Insert_Select_SQL = Insert_Select_SQL & " Sum(TT_物流シート_物流データ.量)"
        Insert_Select_SQL = Insert_Select_SQL & " From "
        Insert_Select_SQL = Insert_Select_SQL & " TT_物流シート,TT_物流シート_物流データ,TM_データ区分"
        Insert_Select_SQL = Insert_Select_SQL & " Where "
        Insert_Select_SQL = Insert_Select_SQL & " TT_物流シート_物流データ.データ区分NO = TM_データ区分.データ区分NO And "
        Insert_Select_SQL = Insert_Select_SQL & " TT_物流シート.物流シート名称NO = TT_物流シート_物流データ.物流シート名称NO And "
        Insert_Select_SQL = Insert_Select_SQL & " TT_物流シート.製品分類NO = " & Product_Data.Gai_No & " And "
        Insert_Select_SQL = Insert_Select_SQL & " TT_物流シート.計上ステージNO = " & Keijou_NO_Haiki & " And "
        ' Only logistics rows whose グループコード is 1 are included in this aggregate.
        Insert_Select_SQL = Insert_Select_SQL & " TT_物流シート_物流データ.グループコード = 1 And "
        ' Excludes the Jouken_NO class already handled row by row above, so no logistics row is
        ' counted by both queries.
        Insert_Select_SQL = Insert_Select_SQL & " TT_物流シート_物流データ.データ区分NO <> " & Jouken_NO
        Insert_Select_SQL = Insert_Select_SQL & " GROUP BY "
        Insert_Select_SQL = Insert_Select_SQL & " TM_データ区分.データ区分, "
        Insert_Select_SQL = Insert_Select_SQL & " TM_データ区分.データ区分英語, "
        Insert_Select_SQL = Insert_Select_SQL & " TT_物流シート_物流データ.区分, "
        Insert_Select_SQL = Insert_Select_SQL & " TT_物流シート_物流データ.名称項目キー"
        Insert_Select_SQL = Insert_Select_SQL & " ORDER BY "
        ' Groups are ordered by their first line number, as in the site query.
        Insert_Select_SQL = Insert_Select_SQL & " First(TT_物流シート_物流データ.行番号)"
        '物流データを取得する
        Record_Set = New Recordset
        Record_Set.Open(Insert_Select_SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
        'インサート用フィールド
        Field_Name = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"

        ' Same insert as the other sources; numbering continues from the logistics condition rows.
        Do Until Record_Set.EOF
            '内訳項目_NO 日本語英語 名称取得=====================================
            MTNAME = C06_KMST.GetName(CInt(Null_Check(Record_Set.Fields(2))), Null_Check(Record_Set.Fields(3)))
            If Not (IsNothing(MTNAME)) Then
                Key_NO = MTNAME(0)
                Key_Eng = MTNAME(1)
            Else
                Key_NO = ""
                Key_Eng = ""
            End If

            KEYname = Null_Check(Record_Set.Fields(0))
            Keyword = Null_Check(Record_Set.Fields(1))

            'T750_製品ﾃﾞｰﾀｼｰﾄ_廃棄データ１レコード作成
            Insert_Select_SQL = " INSERT INTO TW750_製品ﾃﾞｰﾀｼｰﾄ_廃棄 ( " & Field_Name & " )"
            Insert_Select_SQL = Insert_Select_SQL & " SELECT " & Product_Data.Gai_No & ",'" & Replace(KEYname, "'", "''") & "','" & Replace(Keyword, "'", "''") _
            & "','" & Replace(Key_NO, "'", "''") & "','" & Replace(Key_Eng, "'", "''") & "'," & Null_Check(Record_Set.Fields(4)) _
            & ",''," & Null_Check(Record_Set.Fields(2)) & ",'" & Replace(Null_Check(Record_Set.Fields(3)), "'", "''") & "'," & Seq_6
            EcoMDB.Conect.Execute(Insert_Select_SQL)
            Record_Set.MoveNext()
            Seq_6 = Seq_6 + 1
        Loop

        'RecordSet終了
        Record_Set.Close()

        '処理経過表示更新
        Process_Name = "使用データよりT750_製品ﾃﾞｰﾀｼｰﾄ_廃棄データ作成"
        Call 処理経過表示更新(Process_Name)

        '使用データよりT750_製品ﾃﾞｰﾀｼｰﾄ_廃棄データ作成
        Insert_Select_SQL = " SELECT "
        ' Usage sheet rows are summed per category, 区分 and name key for this product and stage.
        Insert_Select_SQL = Insert_Select_SQL & " TM_データ区分.データ区分, "
        Insert_Select_SQL = Insert_Select_SQL & " TM_データ区分.データ区分英語, "
        Insert_Select_SQL = Insert_Select_SQL & " TT_使用シート_使用データ.区分, "
        Insert_Select_SQL = Insert_Select_SQL & " TT_使用シート_使用データ.名称項目キー, "
        Insert_Select_SQL = Insert_Select_SQL & " Sum(TT_使用シート_使用データ.量)"
        Insert_Select_SQL = Insert_Select_SQL & " From "
        Insert_Select_SQL = Insert_Select_SQL & " TT_使用シート,TT_使用シート_使用データ,TM_データ区分"
        Insert_Select_SQL = Insert_Select_SQL & " Where "
        Insert_Select_SQL = Insert_Select_SQL & " TT_使用シート.製品分類NO = " & Product_Data.Gai_No & " And "
        Insert_Select_SQL = Insert_Select_SQL & " TT_使用シート.計上ステージNO = " & Keijou_NO_Haiki & " And "
        Insert_Select_SQL = Insert_Select_SQL & " TT_使用シート.使用シート名称NO = TT_使用シート_使用データ.使用シート名称NO And "
        Insert_Select_SQL = Insert_Select_SQL & " TT_使用シート_使用データ.データ区分NO = TM_データ区分.データ区分NO"
        Insert_Select_SQL = Insert_Select_SQL & " GROUP BY "
        ' 製品分類NO is fixed by the WHERE clause, so grouping on it does not split any group.
        Insert_Select_SQL = Insert_Select_SQL & " TT_使用シート.製品分類NO, "
        Insert_Select_SQL = Insert_Select_SQL & " TM_データ区分.データ区分, "
        Insert_Select_SQL = Insert_Select_SQL & " TM_データ区分.データ区分英語, "
        Insert_Select_SQL = Insert_Select_SQL & " TT_使用シート_使用データ.区分, "
        Insert_Select_SQL = Insert_Select_SQL & " TT_使用シート_使用データ.名称項目キー"
        Insert_Select_SQL = Insert_Select_SQL & " ORDER BY "
        ' Order follows the first line number of each group.
        Insert_Select_SQL = Insert_Select_SQL & " First(TT_使用シート_使用データ.行番号)"
        '使用データを取得する
        Record_Set = New Recordset
        Record_Set.Open(Insert_Select_SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
        'インサート用フィールド
        Field_Name = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"

        ' Each grouped usage row becomes one work row with the next sequence number.
        Do Until Record_Set.EOF
            '内訳項目_NO 日本語英語 名称取得=====================================
            MTNAME = C06_KMST.GetName(CInt(Null_Check(Record_Set.Fields(2))), Null_Check(Record_Set.Fields(3)))
            If Not (IsNothing(MTNAME)) Then
                Key_NO = MTNAME(0)
                Key_Eng = MTNAME(1)
            Else
                Key_NO = ""
                Key_Eng = ""
            End If

            KEYname = Null_Check(Record_Set.Fields(0))
            Keyword = Null_Check(Record_Set.Fields(1))

            'T750_製品ﾃﾞｰﾀｼｰﾄ_廃棄データ１レコード作成
            Insert_Select_SQL = " INSERT INTO TW750_製品ﾃﾞｰﾀｼｰﾄ_廃棄 ( " & Field_Name & " )"
            Insert_Select_SQL = Insert_Select_SQL & " SELECT " & Product_Data.Gai_No & ",'" & Replace(KEYname, "'", "''") & "','" & Replace(Keyword, "'", "''") _
            & "','" & Replace(Key_NO, "'", "''") & "','" & Replace(Key_Eng, "'", "''") & "'," & Null_Check(Record_Set.Fields(4)) _
            & ",''," & Null_Check(Record_Set.Fields(2)) & ",'" & Replace(Null_Check(Record_Set.Fields(3)), "'", "''") & "'," & Seq_6
            EcoMDB.Conect.Execute(Insert_Select_SQL)
            Record_Set.MoveNext()
            Seq_6 = Seq_6 + 1
        Loop

        'RecordSet終了
        Record_Set.Close()

        '処理経過表示更新
        Process_Name = "廃棄データよりT750_製品ﾃﾞｰﾀｼｰﾄ_廃棄データ作成"
        Call 処理経過表示更新(Process_Name)

        '廃棄データよりT750_製品ﾃﾞｰﾀｼｰﾄ_廃棄データ作成
        Insert_Select_SQL = " SELECT "
        ' Disposal sheet rows are summed in the same shape as the usage rows.
        Insert_Select_SQL = Insert_Select_SQL & " TM_データ区分.データ区分, "
        Insert_Select_SQL = Insert_Select_SQL & " TM_データ区分.データ区分英語, "
        Insert_Select_SQL = Insert_Select_SQL & " TT_廃棄シート_廃棄データ.区分, "
        Insert_Select_SQL = Insert_Select_SQL & " TT_廃棄シート_廃棄データ.名称項目キー, "
        Insert_Select_SQL = Insert_Select_SQL & " Sum(TT_廃棄シート_廃棄データ.量)"
        Insert_Select_SQL = Insert_Select_SQL & " From "
        Insert_Select_SQL = Insert_Select_SQL & " TT_廃棄シート,TT_廃棄シート_廃棄データ,TM_データ区分"
        Insert_Select_SQL = Insert_Select_SQL & " Where "
        Insert_Select_SQL = Insert_Select_SQL & " TT_廃棄シート.製品分類NO = " & Product_Data.Gai_No & " And "
        Insert_Select_SQL = Insert_Select_SQL & " TT_廃棄シート.計上ステージNO = " & Keijou_NO_Haiki & " And "
        Insert_Select_SQL = Insert_Select_SQL & " TT_廃棄シート.廃棄シート名称NO = TT_廃棄シート_廃棄データ.廃棄シート名称NO And "
        Insert_Select_SQL = Insert_Select_SQL & " TT_廃棄シート_廃棄データ.データ区分NO = TM_データ区分.データ区分NO"
        Insert_Select_SQL = Insert_Select_SQL & " GROUP BY "
        ' As with usage, grouping on 製品分類NO adds no split because the WHERE clause fixes it.
        Insert_Select_SQL = Insert_Select_SQL & " TT_廃棄シート.製品分類NO, "
        Insert_Select_SQL = Insert_Select_SQL & " TM_データ区分.データ区分, "
        Insert_Select_SQL = Insert_Select_SQL & " TM_データ区分.データ区分英語, "
        Insert_Select_SQL = Insert_Select_SQL & " TT_廃棄シート_廃棄データ.区分, "
        Insert_Select_SQL = Insert_Select_SQL & " TT_廃棄シート_廃棄データ.名称項目キー"
        Insert_Select_SQL = Insert_Select_SQL & " ORDER BY "
        Insert_Select_SQL = Insert_Select_SQL & " First(TT_廃棄シート_廃棄データ.行番号)"
        '廃棄データを取得する
        Record_Set = New Recordset
        Record_Set.Open(Insert_Select_SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
        'インサート用フィールド
        Field_Name = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"

        Do Until Record_Set.EOF
            '内訳項目_NO 日本語英語 名称取得=====================================
            MTNAME = C06_KMST.GetName(CInt(Null_Check(Record_Set.Fields(2))), Null_Check(Record_Set.Fields(3)))
            If Not (IsNothing(MTNAME)) Then
                Key_NO = MTNAME(0)
                Key_Eng = MTNAME(1)
            Else
                Key_NO = ""
                Key_Eng = ""
            End If

            KEYname = Null_Check(Record_Set.Fields(0))
            Keyword = Null_Check(Record_Set.Fields(1))

            'T750_製品ﾃﾞｰﾀｼｰﾄ_廃棄データ１レコード作成
            Insert_Select_SQL = " INSERT INTO TW750_製品ﾃﾞｰﾀｼｰﾄ_廃棄 ( " & Field_Name & " )"
            Insert_Select_SQL = Insert_Select_SQL & " SELECT " & Product_Data.Gai_No & ",'" & Replace(KEYname, "'", "''") & "','" & Replace(Keyword, "'", "''") _
            & "','" & Replace(Key_NO, "'", "''") & "','" & Replace(Key_Eng, "'", "''") & "'," & Null_Check(Record_Set.Fields(4)) _
            & ",''," & Null_Check(Record_Set.Fields(2)) & ",'" & Replace(Null_Check(Record_Set.Fields(3)), "'", "''") & "'," & Seq_6
            EcoMDB.Conect.Execute(Insert_Select_SQL)
            Record_Set.MoveNext()
            Seq_6 = Seq_6 + 1
        Loop

        'RecordSet終了
        Record_Set.Close()

        '処理経過表示更新
        Process_Name = "リサイクルデータよりT750_製品ﾃﾞｰﾀｼｰﾄ_廃棄データ作成"
        Call 処理経過表示更新(Process_Name)

        'リサイクルデータよりT750_製品ﾃﾞｰﾀｼｰﾄ_廃棄データ作成
        Insert_Select_SQL = " SELECT "
        ' The recycle query uses line breaks between clauses, which only changes the text layout
        ' of the SQL, not its result.
        Insert_Select_SQL = Insert_Select_SQL & "   TM_データ区分.データ区分 " & vbCrLf
        Insert_Select_SQL = Insert_Select_SQL & " , TM_データ区分.データ区分英語 " & vbCrLf
        Insert_Select_SQL = Insert_Select_SQL & " , TT_リサイクルシート_リサイクルデータ.区分 " & vbCrLf
        Insert_Select_SQL = Insert_Select_SQL & " , TT_リサイクルシート_リサイクルデータ.名称項目キー " & vbCrLf
        Insert_Select_SQL = Insert_Select_SQL & " , SUM(TT_リサイクルシート_リサイクルデータ.量) " & vbCrLf
        Insert_Select_SQL = Insert_Select_SQL & " FROM " & vbCrLf
        Insert_Select_SQL = Insert_Select_SQL & " TT_リサイクルシート,TT_リサイクルシート_リサイクルデータ,TM_データ区分" & vbCrLf
        Insert_Select_SQL = Insert_Select_SQL & " WHERE " & vbCrLf
        Insert_Select_SQL = Insert_Select_SQL & "   TT_リサイクルシート.製品分類NO = " & Product_Data.Gai_No & " And " & vbCrLf
        Insert_Select_SQL = Insert_Select_SQL & "   TT_リサイクルシート.計上ステージNO = " & Keijou_NO_Haiki & " And " & vbCrLf
        Insert_Select_SQL = Insert_Select_SQL & "   TT_リサイクルシート.リサイクルシート名称NO = TT_リサイクルシート_リサイクルデータ.リサイクルシート名称NO And " & vbCrLf
        Insert_Select_SQL = Insert_Select_SQL & "   TT_リサイクルシート_リサイクルデータ.データ区分NO = TM_データ区分.データ区分NO" & vbCrLf
        Insert_Select_SQL = Insert_Select_SQL & " GROUP BY " & vbCrLf
        ' Grouping matches the usage and disposal queries, so field positions 0 to 4 are the same.
        Insert_Select_SQL = Insert_Select_SQL & "   TT_リサイクルシート.製品分類NO, " & vbCrLf
        Insert_Select_SQL = Insert_Select_SQL & "   TM_データ区分.データ区分, " & vbCrLf
        Insert_Select_SQL = Insert_Select_SQL & "   TM_データ区分.データ区分英語, " & vbCrLf
        Insert_Select_SQL = Insert_Select_SQL & "   TT_リサイクルシート_リサイクルデータ.区分, " & vbCrLf
        Insert_Select_SQL = Insert_Select_SQL & "   TT_リサイクルシート_リサイクルデータ.名称項目キー" & vbCrLf
        Insert_Select_SQL = Insert_Select_SQL & " ORDER BY " & vbCrLf
        Insert_Select_SQL = Insert_Select_SQL & " FIRST(TT_リサイクルシート_リサイクルデータ.行番号)"
        'リサイクルデータを取得する
        Record_Set = New Recordset
        Record_Set.Open(Insert_Select_SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
        'インサート用フィールド
        Field_Name = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"

        ' Recycle rows are the last source, so they carry the highest sequence numbers.
        Do Until Record_Set.EOF
            '内訳項目_NO 日本語英語 名称取得=====================================
            MTNAME = C06_KMST.GetName(CInt(Null_Check(Record_Set.Fields(2))), Null_Check(Record_Set.Fields(3)))
            If Not (IsNothing(MTNAME)) Then
                Key_NO = MTNAME(0)
                Key_Eng = MTNAME(1)
            Else
                Key_NO = ""
                Key_Eng = ""
            End If

            KEYname = Null_Check(Record_Set.Fields(0))
            Keyword = Null_Check(Record_Set.Fields(1))

            'T750_製品ﾃﾞｰﾀｼｰﾄ_廃棄データ１レコード作成
            Insert_Select_SQL = " INSERT INTO TW750_製品ﾃﾞｰﾀｼｰﾄ_廃棄 ( " & Field_Name & " )"
            Insert_Select_SQL = Insert_Select_SQL & " SELECT " & Product_Data.Gai_No & ",'" & Replace(KEYname, "'", "''") & "','" & Replace(Keyword, "'", "''") _
            & "','" & Replace(Key_NO, "'", "''") & "','" & Replace(Key_Eng, "'", "''") & "'," & Null_Check(Record_Set.Fields(4)) _
            & ",''," & Null_Check(Record_Set.Fields(2)) & ",'" & Replace(Null_Check(Record_Set.Fields(3)), "'", "''") & "'," & Seq_6
            ' The work table now holds every source row; T750 is filled from it in two steps
            ' below.
            EcoMDB.Conect.Execute(Insert_Select_SQL)
            Record_Set.MoveNext()
            Seq_6 = Seq_6 + 1
        Loop

        'RecordSet終了
        Record_Set.Close()

        'T750_製品ﾃﾞｰﾀｼｰﾄ_廃棄データワークからT750_製品ﾃﾞｰﾀｼｰﾄ_廃棄データ作成
        Insert_Select_SQL = " INSERT INTO T750_製品ﾃﾞｰﾀｼｰﾄ_廃棄 ( 製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,シーケンスNO )"
        ' Work rows with the same names, 説明, 区分 and key are merged with their amounts summed, e.g.
        ' amounts 3 and 4 under one key become a single row of 7, and First keeps one member's
        ' sequence number.
        Insert_Select_SQL = Insert_Select_SQL & " SELECT 製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,Sum(量),説明,First(シーケンスNO)"
        Insert_Select_SQL = Insert_Select_SQL & " From TW750_製品ﾃﾞｰﾀｼｰﾄ_廃棄"
        ' 区分 and キー are grouping columns but are not copied, so T750 receives neither of them.
        Insert_Select_SQL = Insert_Select_SQL & " GROUP BY 製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,説明,区分,キー"
        ' Groups whose Japanese category is '条件' are left out here and copied unmerged by the next
        ' insert.
        Insert_Select_SQL = Insert_Select_SQL & " HAVING 区分日本語 <> '条件' "
        Insert_Select_SQL = Insert_Select_SQL & " ORDER BY "
        Insert_Select_SQL = Insert_Select_SQL & " First(シーケンスNO)"
        ' The merged rows are written before the '条件' rows, both into the same T750 table.
        EcoMDB.Conect.Execute(Insert_Select_SQL)

        Insert_Select_SQL = " INSERT INTO T750_製品ﾃﾞｰﾀｼｰﾄ_廃棄 ( 製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,シーケンスNO )"
        ' '条件' rows keep their own amounts and sequence numbers with no summing.
        Insert_Select_SQL = Insert_Select_SQL & " SELECT 製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,シーケンスNO"
        Insert_Select_SQL = Insert_Select_SQL & " From TW750_製品ﾃﾞｰﾀｼｰﾄ_廃棄"
        ' Only rows whose 区分日本語 is exactly '条件' are copied, so the two inserts together cover each
        ' work row once.
        Insert_Select_SQL = Insert_Select_SQL & " WHERE 区分日本語 = '条件' "
        Insert_Select_SQL = Insert_Select_SQL & " ORDER BY シーケンスNO"
        ' T750 now holds the merged rows and the condition rows, and its sequence numbers come
        ' from the work table.
        EcoMDB.Conect.Execute(Insert_Select_SQL)

        'フィールド定義
        Field_Name = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明"
        'T750_製品ﾃﾞｰﾀｼｰﾄ_廃棄ファイル出力
        Call Table計算.File_Output("T750_製品ﾃﾞｰﾀｼｰﾄ_廃棄", Field_Name, vbTab, "T750", "シーケンスNO")


        'T700_製品ﾃﾞｰﾀｼｰﾄ用レコード情報テーブル削除
        Process_Name = "T700_製品ﾃﾞｰﾀｼｰﾄ用レコード情報テーブル削除"
        Call 処理経過表示更新(Process_Name)

        ' T700 is passed to Table_Data_Delete before the new count row is inserted.
        Call Table計算.Table_Data_Delete("T700_製品ﾃﾞｰﾀｼｰﾄ用レコード情報")

        ' Counts are read after T750 is filled, so T750_Cnt includes the rows written in this run.
        T710_Cnt = Table計算.Table_Cnt("T710_製品ﾃﾞｰﾀｼｰﾄ_製品_材料")
        T711_Cnt = Table計算.Table_Cnt("T711_製品ﾃﾞｰﾀｼｰﾄ_製品_加工")
        T712_Cnt = Table計算.Table_Cnt("T712_製品ﾃﾞｰﾀｼｰﾄ_製品_組立")
        T720_Cnt = Table計算.Table_Cnt("T720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費")
        T721_Cnt = Table計算.Table_Cnt("T721_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出")
        T730_Cnt = Table計算.Table_Cnt("T730_製品ﾃﾞｰﾀｼｰﾄ_物流")
        T740_Cnt = Table計算.Table_Cnt("T740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体")
        T741_Cnt = Table計算.Table_Cnt("T741_製品ﾃﾞｰﾀｼｰﾄ_使用_消耗品")
        ' The counts are held in Short variables before being concatenated into the SQL.
        T750_Cnt = Table計算.Table_Cnt("T750_製品ﾃﾞｰﾀｼｰﾄ_廃棄")

        ' 製品用シート名称NO is inserted as the constant 0.
        Field_Name = "製品分類NO,製品用シート名称NO, T710レコード件数,T711レコード件数,T712レコード件数,T720レコード件数,T721レコード件数,T730レコード件数,T740レコード件数,T741レコード件数,T750レコード件数"
        Insert_Select_SQL = " INSERT INTO T700_製品ﾃﾞｰﾀｼｰﾄ用レコード情報 ( " & Field_Name & " )"
        ' The counts are concatenated as numbers in the same order as the column list, T710
        ' through T750.
        Insert_Select_SQL = Insert_Select_SQL & " SELECT " & Product_Data.Gai_No & ",0," & T710_Cnt & "," & T711_Cnt & "," & T712_Cnt _
        & "," & T720_Cnt & "," & T721_Cnt & "," & T730_Cnt & "," & T740_Cnt & "," & T741_Cnt & "," & T750_Cnt
        ' Exactly one summary row is inserted per call.
        EcoMDB.Conect.Execute(Insert_Select_SQL)
        ' An empty string is passed as the last argument here, where the T750 output passed
        ' シーケンスNO.
        Call Table計算.File_Output("T700_製品ﾃﾞｰﾀｼｰﾄ用レコード情報", Field_Name, vbTab, "T700", "")

    End Function
End Class
