' Builds, for the current product class, the site-emission table of a product data sheet from five
' sources: site-emission sheets, logistics sheets, use sheets, disposal sheets and recycling
' sheets. Each source is summed per category, item class and name key, and its names are resolved
' through C06_KMST.GetName. Each row goes into the work table TW721 with one running sequence
' number. The rows are then merged into T721 and written out as tab-separated text. The three
' stage and category fields are only read here, so they must hold their values before the builder
' runs.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports ADODB
Partial Public Class C06_リサイクル用データ計算

    ''' <summary>
    ''' Material-side accounting stage number; every source query accepts sheets whose 計上ステージNO
    ''' equals this or Keijou_NO_Seihin.
    ''' </summary>
    Private Keijou_NO_Zairyo As Short
    ''' <summary>
    ''' Product-side accounting stage number, paired with Keijou_NO_Zairyo in an OR test in all five
    ''' source queries.
    ''' </summary>
    Private Keijou_NO_Seihin As Short
    ''' <summary>
    ''' Data category number that the logistics, use, disposal and recycling queries filter on; the
    ''' site-emission query does not use it.
    ''' </summary>
    Private Haisyutsu_NO As Short

    '******************************************************************************
    '　機能：BODY7 製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出テーブル作成
    '　引数：(IN)
    '  　　　(OUT)なし
    '　戻値：0            - 正常
    '******************************************************************************
    Private Function 製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出テーブル作成() As Integer

        ' com_txt is reused for every SELECT and INSERT statement; work_com_txt holds the target
        ' column list of the insert being built.
        Dim com_txt, work_com_txt, 項目名 As String
        Dim RS1 As ADODB.Recordset
        ' Receives the GetName result: element 0 fills 内訳項目日本語 and element 1 (held in Kubun) fills
        ' 内訳項目英語.
        Dim Wk_khmk() As String
        Dim Kubun As String

        ' Updates the on-screen progress text before the tables are cleared.
        Me.処理経過表示更新("T721_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出テーブル作成")


        'T721_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出のデータをクリアする
        Table計算.Table_Data_Delete("T721_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出")
        ' Clearing the work table matters most, since the final merge reads every row in it.
        Table計算.Table_Data_Delete("TW721_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出")

        ' One counter spans all five sources and is never reset, so site-emission rows get the
        ' lowest numbers, then logistics, use, disposal and recycling; as a Short it overflows
        ' after 32767 inserted rows in total.
        Dim Sequence As Short = 1

        '------------------------------------------------
        ' サイト排出物データよりT721_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出データ作成
        '------------------------------------------------
        Call Me.処理経過表示更新("サイト排出物データよりT721_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出データ作成")
        ' Sums 台 (not 量, which the other four sources sum) per category name, English name, 区分 and
        ' name key, and applies no data-category filter.
        com_txt = " SELECT "
        com_txt = com_txt & " TM_サイト排出物分類.サイト排出物分類, "
        com_txt = com_txt & " TM_サイト排出物分類.サイト排出物分類英語, "
        com_txt = com_txt & " TT_サイト用シート_サイト排出物.区分, "
        com_txt = com_txt & " TT_サイト用シート_サイト排出物.名称項目キー, "
        com_txt = com_txt & " Sum(TT_サイト用シート_サイト排出物.台) "
        com_txt = com_txt & " From "
        com_txt = com_txt & " TT_サイト用シート_サイト排出物,TM_サイト排出物分類,TT_サイト用シート"
        com_txt = com_txt & " Where "
        com_txt = com_txt & " TT_サイト用シート_サイト排出物.サイト排出物分類NO = TM_サイト排出物分類.サイト排出物分類NO And "
        ' Gai_No is concatenated unquoted, so it is compared as a number literal.
        com_txt = com_txt & " TT_サイト用シート.製品分類NO = " & Product_Data.Gai_No & " And "
        com_txt = com_txt & " TT_サイト用シート.サイト用シート名称NO = TT_サイト用シート_サイト排出物.サイト用シート名称NO And "
        ' The parentheses keep the OR of the two stages from binding with the surrounding AND
        ' conditions.
        com_txt = com_txt & " (TT_サイト用シート.計上ステージNO = " & Keijou_NO_Zairyo & " OR "
        com_txt = com_txt & " TT_サイト用シート.計上ステージNO = " & Keijou_NO_Seihin & ")"
        com_txt = com_txt & " GROUP BY "
        com_txt = com_txt & " TM_サイト排出物分類.サイト排出物分類, "
        com_txt = com_txt & " TM_サイト排出物分類.サイト排出物分類英語, "
        com_txt = com_txt & " TT_サイト用シート_サイト排出物.区分, "
        com_txt = com_txt & " TT_サイト用シート_サイト排出物.名称項目キー"
        com_txt = com_txt & " ORDER BY "
        ' First(行番号) orders the groups by the line number of the first sheet row that fell into
        ' each group, so the output follows sheet order rather than name order.
        com_txt = com_txt & " First(TT_サイト用シート_サイト排出物.行番号)"

        RS1 = New ADODB.Recordset

        ' The recordset is only read forward once per loop, then closed.
        RS1.Open(com_txt, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

        ' 説明 is filled with an empty string; 区分 and キー are carried so the final merge can keep
        ' apart items that share display names.
        work_com_txt = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"

        Do Until RS1.EOF = True
            'MASTER名称取得
            Wk_khmk = C06_KMST.GetName(CInt(Null_Check(RS1.Fields(2))), Null_Check(RS1.Fields(3)))
            ' When GetName returns Nothing, the row is still inserted with empty item names rather
            ' than skipped.
            If Not IsNothing(Wk_khmk) Then
                項目名 = Wk_khmk(0)
                Kubun = Wk_khmk(1)
            Else
                項目名 = ""
                Kubun = ""
            End If

            com_txt = " INSERT INTO TW721_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出 ( " & work_com_txt & " )"

            ' Each text value has single quotes doubled before being wrapped in quotes, e.g.
            ' O'Neil becomes 'O''Neil'; the summed amount in field 4 is appended unquoted as a
            ' number.
            com_txt = com_txt & " SELECT " & Product_Data.Gai_No & ",'" & Replace(Null_Check(RS1.Fields(0)), "'", "''") & "','" & Replace(Null_Check(RS1.Fields(1)), "'", "''") & "','" & Replace(項目名, "'", "''") & "','" & Replace(Kubun, "'", "''") & "'," & Null_Check(RS1.Fields(4))
            com_txt = com_txt & ",'',"
            ' 区分 is written unquoted as a number while the name key is quoted as text; Sequence
            ' closes the value list.
            com_txt = com_txt & Null_Check(RS1.Fields(2)) & ",'" & Replace(Null_Check(RS1.Fields(3)), "'", "''") & "'," & Sequence

            EcoMDB.Conect.Execute(com_txt)

            RS1.MoveNext()
            ' The counter advances once per inserted row, so each TW721 row gets a distinct
            ' sequence number.
            Sequence = Sequence + 1
        Loop

        ' Closed before RS1 is replaced by the next source's recordset.
        RS1.Close()

        '------------------------------------------------
        ' 物流データよりT721_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出データ作成
        '------------------------------------------------
        Call Me.処理経過表示更新("物流データよりT721_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出データ作成")
        ' Logistics rows are restricted to グループコード = 1 in addition to the stage and Haisyutsu_NO
        ' filters.
        com_txt = " SELECT "
        com_txt = com_txt & " TM_データ区分.データ区分, "
        com_txt = com_txt & " TM_データ区分.データ区分英語, "
        com_txt = com_txt & " TT_物流シート_物流データ.区分, "
        com_txt = com_txt & " TT_物流シート_物流データ.名称項目キー, "
        com_txt = com_txt & " Sum(TT_物流シート_物流データ.量)"
        com_txt = com_txt & " From "
        com_txt = com_txt & " TT_物流シート,TT_物流シート_物流データ,TM_データ区分"
        com_txt = com_txt & " Where "
        com_txt = com_txt & " TT_物流シート_物流データ.データ区分NO = TM_データ区分.データ区分NO And "
        com_txt = com_txt & " TT_物流シート.物流シート名称NO = TT_物流シート_物流データ.物流シート名称NO And "
        com_txt = com_txt & " TT_物流シート.製品分類NO = " & Product_Data.Gai_No & " And "
        com_txt = com_txt & " (TT_物流シート.計上ステージNO = " & Keijou_NO_Zairyo & " OR "
        com_txt = com_txt & " TT_物流シート.計上ステージNO = " & Keijou_NO_Seihin & ") AND "
        com_txt = com_txt & " TT_物流シート_物流データ.グループコード = 1 And "
        com_txt = com_txt & " TT_物流シート_物流データ.データ区分NO = " & Haisyutsu_NO
        com_txt = com_txt & " GROUP BY "
        com_txt = com_txt & " TM_データ区分.データ区分, "
        com_txt = com_txt & " TM_データ区分.データ区分英語, "
        com_txt = com_txt & " TT_物流シート_物流データ.区分, "
        com_txt = com_txt & " TT_物流シート_物流データ.名称項目キー"
        com_txt = com_txt & " ORDER BY  First(TT_物流シート_物流データ.行番号)"

        RS1 = New ADODB.Recordset
        RS1.Open(com_txt, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

        ' Same column list as the site-emission insert, so all five sources land in identical
        ' columns.
        work_com_txt = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"

        Do Until RS1.EOF = True
            'MASTER名称取得
            Wk_khmk = C06_KMST.GetName(CInt(Null_Check(RS1.Fields(2))), Null_Check(RS1.Fields(3)))
            If Not IsNothing(Wk_khmk) Then
                項目名 = Wk_khmk(0)
                Kubun = Wk_khmk(1)
            Else
                項目名 = ""
                Kubun = ""
            End If

            ' The row layout matches the site-emission insert field for field, since all five
            ' queries return the same five columns in the same order.
            com_txt = " INSERT INTO TW721_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出 ( " & work_com_txt & " )"

            com_txt = com_txt & " SELECT " & Product_Data.Gai_No & ",'" & Replace(Null_Check(RS1.Fields(0)), "'", "''") & "','" & Replace(Null_Check(RS1.Fields(1)), "'", "''") & "','" & Replace(項目名, "'", "''") & "','" & Replace(Kubun, "'", "''") & "'," & Null_Check(RS1.Fields(4))
            com_txt = com_txt & ",'',"
            com_txt = com_txt & Null_Check(RS1.Fields(2)) & ",'" & Replace(Null_Check(RS1.Fields(3)), "'", "''") & "'," & Sequence
            EcoMDB.Conect.Execute(com_txt)

            RS1.MoveNext()
            Sequence = Sequence + 1
        Loop

        RS1.Close()

        '------------------------------------------------
        ' 使用データよりT721_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出データ作成
        '------------------------------------------------
        Me.処理経過表示更新("使用データよりT721_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出データ作成")
        ' Use-sheet totals; grouping also by 製品分類NO adds no extra split because the WHERE clause
        ' fixes it to Gai_No.
        com_txt = " SELECT "
        com_txt = com_txt & " TM_データ区分.データ区分, "
        com_txt = com_txt & " TM_データ区分.データ区分英語, "
        com_txt = com_txt & " TT_使用シート_使用データ.区分, "
        com_txt = com_txt & " TT_使用シート_使用データ.名称項目キー, "
        com_txt = com_txt & " Sum(TT_使用シート_使用データ.量)"
        com_txt = com_txt & " From "
        com_txt = com_txt & " TT_使用シート,TT_使用シート_使用データ,TM_データ区分"
        com_txt = com_txt & " Where "
        com_txt = com_txt & " TT_使用シート.製品分類NO = " & Product_Data.Gai_No & " And "
        com_txt = com_txt & " (TT_使用シート.計上ステージNO = " & Keijou_NO_Zairyo & " OR "
        com_txt = com_txt & " TT_使用シート.計上ステージNO = " & Keijou_NO_Seihin & ") AND "
        com_txt = com_txt & " TT_使用シート.使用シート名称NO = TT_使用シート_使用データ.使用シート名称NO And "
        com_txt = com_txt & " TT_使用シート_使用データ.データ区分NO = TM_データ区分.データ区分NO And "
        com_txt = com_txt & " TT_使用シート_使用データ.データ区分NO = " & Haisyutsu_NO
        com_txt = com_txt & " GROUP BY "
        com_txt = com_txt & " TT_使用シート.製品分類NO, "
        com_txt = com_txt & " TM_データ区分.データ区分, "
        com_txt = com_txt & " TM_データ区分.データ区分英語, "
        com_txt = com_txt & " TT_使用シート_使用データ.区分, "
        com_txt = com_txt & " TT_使用シート_使用データ.名称項目キー"
        com_txt = com_txt & " ORDER BY First(TT_使用シート_使用データ.行番号)"

        RS1 = New ADODB.Recordset
        RS1.Open(com_txt, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

        ' The column list is rebuilt identically for this source.
        work_com_txt = ("製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO")

        Do Until RS1.EOF = True
            'MASTER名称取得
            Wk_khmk = C06_KMST.GetName(CInt(Null_Check(RS1.Fields(2))), Null_Check(RS1.Fields(3)))
            If Not IsNothing(Wk_khmk) Then
                項目名 = Wk_khmk(0)
                Kubun = Wk_khmk(1)
            Else
                項目名 = ""
                Kubun = ""
            End If

            com_txt = " INSERT INTO TW721_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出 ( " & work_com_txt & " )"

            com_txt = com_txt & " SELECT " & Product_Data.Gai_No & ",'" & Replace(Null_Check(RS1.Fields(0)), "'", "''") & "','" & Replace(Null_Check(RS1.Fields(1)), "'", "''") & "','" & Replace(項目名, "'", "''") & "','" & Replace(Kubun, "'", "''") & "'," & Null_Check(RS1.Fields(4))
            com_txt = com_txt & ",'',"
            com_txt = com_txt & Null_Check(RS1.Fields(2)) & ",'" & Replace(Null_Check(RS1.Fields(3)), "'", "''") & "'," & Sequence
            EcoMDB.Conect.Execute(com_txt)

            RS1.MoveNext()
            Sequence = Sequence + 1
        Loop

        ' Released before the disposal query reuses RS1.
        RS1.Close()

        '------------------------------------------------
        ' 廃棄データよりT721_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出データ作成
        '------------------------------------------------
        Call Me.処理経過表示更新("廃棄データよりT721_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出データ作成")
        ' Disposal-sheet totals, filtered and grouped exactly like the use-sheet query but on the
        ' disposal tables.
        com_txt = " SELECT "
        com_txt = com_txt & " TM_データ区分.データ区分, "
        com_txt = com_txt & " TM_データ区分.データ区分英語, "
        com_txt = com_txt & " TT_廃棄シート_廃棄データ.区分, "
        com_txt = com_txt & " TT_廃棄シート_廃棄データ.名称項目キー, "
        com_txt = com_txt & " Sum(TT_廃棄シート_廃棄データ.量)"
        com_txt = com_txt & " From "
        com_txt = com_txt & " TT_廃棄シート,TT_廃棄シート_廃棄データ,TM_データ区分"
        com_txt = com_txt & " Where "
        com_txt = com_txt & " TT_廃棄シート.製品分類NO = " & Product_Data.Gai_No & " And "
        com_txt = com_txt & " (TT_廃棄シート.計上ステージNO = " & Keijou_NO_Zairyo & " OR "
        com_txt = com_txt & " TT_廃棄シート.計上ステージNO = " & Keijou_NO_Seihin & ") AND "
        com_txt = com_txt & " TT_廃棄シート.廃棄シート名称NO = TT_廃棄シート_廃棄データ.廃棄シート名称NO And "
        com_txt = com_txt & " TT_廃棄シート_廃棄データ.データ区分NO = TM_データ区分.データ区分NO And "
        com_txt = com_txt & " TT_廃棄シート_廃棄データ.データ区分NO = " & Haisyutsu_NO
        com_txt = com_txt & " GROUP BY "
        com_txt = com_txt & " TT_廃棄シート.製品分類NO, "
        com_txt = com_txt & " TM_データ区分.データ区分, "
        com_txt = com_txt & " TM_データ区分.データ区分英語, "
        com_txt = com_txt & " TT_廃棄シート_廃棄データ.区分, "
        com_txt = com_txt & " TT_廃棄シート_廃棄データ.名称項目キー"
        com_txt = com_txt & " ORDER BY First(TT_廃棄シート_廃棄データ.行番号)"

        RS1 = New ADODB.Recordset
        RS1.Open(com_txt, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

        work_com_txt = ("製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO")

        Do Until RS1.EOF = True
            'MASTER名称取得
            Wk_khmk = C06_KMST.GetName(CInt(Null_Check(RS1.Fields(2))), Null_Check(RS1.Fields(3)))
            If Not IsNothing(Wk_khmk) Then
                項目名 = Wk_khmk(0)
                Kubun = Wk_khmk(1)
            Else
                項目名 = ""
                Kubun = ""
            End If

            com_txt = " INSERT INTO TW721_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出 ( " & work_com_txt & " )"

            com_txt = com_txt & " SELECT " & Product_Data.Gai_No & ",'" & Replace(Null_Check(RS1.Fields(0)), "'", "''") & "','" & Replace(Null_Check(RS1.Fields(1)), "'", "''") & "','" & Replace(項目名, "'", "''") & "','" & Replace(Kubun, "'", "''") & "'," & Null_Check(RS1.Fields(4))
            com_txt = com_txt & ",'',"
            com_txt = com_txt & Null_Check(RS1.Fields(2)) & ",'" & Replace(Null_Check(RS1.Fields(3)), "'", "''") & "'," & Sequence
            EcoMDB.Conect.Execute(com_txt)

            RS1.MoveNext()
            Sequence = Sequence + 1
        Loop

        ' Closed before the recycling query reuses the variable.
        RS1.Close()

        '------------------------------------------------
        ' リサイクルデータよりT721_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出データ作成
        '------------------------------------------------
        Call Me.処理経過表示更新("リサイクルデータよりT721_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出データ作成")
        ' Recycling-sheet totals; the keywords are written in upper case here, but the joins,
        ' filters and grouping follow the same pattern as the use and disposal queries.
        com_txt = " SELECT "
        com_txt = com_txt & " TM_データ区分.データ区分, "
        com_txt = com_txt & " TM_データ区分.データ区分英語, "
        com_txt = com_txt & " TT_リサイクルシート_リサイクルデータ.区分, "
        com_txt = com_txt & " TT_リサイクルシート_リサイクルデータ.名称項目キー, "
        com_txt = com_txt & " SUM(TT_リサイクルシート_リサイクルデータ.量)"
        com_txt = com_txt & " FROM "
        com_txt = com_txt & " TT_リサイクルシート,TT_リサイクルシート_リサイクルデータ,TM_データ区分"
        com_txt = com_txt & " WHERE "
        com_txt = com_txt & " TT_リサイクルシート.製品分類NO = " & Product_Data.Gai_No & " And "
        com_txt = com_txt & " (TT_リサイクルシート.計上ステージNO = " & Keijou_NO_Zairyo & " OR "
        com_txt = com_txt & " TT_リサイクルシート.計上ステージNO = " & Keijou_NO_Seihin & ") AND "
        com_txt = com_txt & " TT_リサイクルシート.リサイクルシート名称NO = TT_リサイクルシート_リサイクルデータ.リサイクルシート名称NO And "
        com_txt = com_txt & " TT_リサイクルシート_リサイクルデータ.データ区分NO = TM_データ区分.データ区分NO And "
        com_txt = com_txt & " TT_リサイクルシート_リサイクルデータ.データ区分NO = " & Haisyutsu_NO
        com_txt = com_txt & " GROUP BY "
        com_txt = com_txt & " TT_リサイクルシート.製品分類NO, "
        com_txt = com_txt & " TM_データ区分.データ区分, "
        com_txt = com_txt & " TM_データ区分.データ区分英語, "
        com_txt = com_txt & " TT_リサイクルシート_リサイクルデータ.区分, "
        com_txt = com_txt & " TT_リサイクルシート_リサイクルデータ.名称項目キー"
        com_txt = com_txt & " ORDER BY FIRST(TT_リサイクルシート_リサイクルデータ.行番号)"

        RS1 = New ADODB.Recordset
        RS1.Open(com_txt, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

        work_com_txt = ("製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO")

        Do Until RS1.EOF = True
            'MASTER名称取得
            Wk_khmk = C06_KMST.GetName(CInt(Null_Check(RS1.Fields(2))), Null_Check(RS1.Fields(3)))
            If Not IsNothing(Wk_khmk) Then
                項目名 = Wk_khmk(0)
                Kubun = Wk_khmk(1)
            Else
                項目名 = ""
                Kubun = ""
            End If

            com_txt = " INSERT INTO TW721_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出 ( " & work_com_txt & " )"

            com_txt = com_txt & " SELECT " & Product_Data.Gai_No & ",'" & Replace(Null_Check(RS1.Fields(0)), "'", "''") & "','" & Replace(Null_Check(RS1.Fields(1)), "'", "''") & "','" & Replace(項目名, "'", "''") & "','" & Replace(Kubun, "'", "''") & "'," & Null_Check(RS1.Fields(4))
            com_txt = com_txt & ",'',"
            com_txt = com_txt & Null_Check(RS1.Fields(2)) & ",'" & Replace(Null_Check(RS1.Fields(3)), "'", "''") & "'," & Sequence
            EcoMDB.Conect.Execute(com_txt)

            RS1.MoveNext()
            Sequence = Sequence + 1
        Loop

        ' After this, TW721 holds every source's rows in sequence order.
        RS1.Close()

        'TW721_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出テーブルにあるデータをT721_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出にコピーする
        com_txt = " INSERT INTO "
        ' T721 receives seven data columns plus シーケンスNO; 区分 and キー stay only in the work table.
        com_txt = com_txt & " T721_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出 ( 製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,シーケンスNO )"
        com_txt = com_txt & " SELECT "
        com_txt = com_txt & " 製品分類NO,区分日本語, "
        ' Rows that agree on all grouping columns are merged: amounts are summed and the earliest
        ' sequence is kept. For example, sequence 3 with amount 2 and sequence 7 with amount 5
        ' become one row with amount 7 and sequence 3.
        com_txt = com_txt & " 区分英語,内訳項目日本語,内訳項目英語,Sum(量),説明,First(シーケンスNO)"
        com_txt = com_txt & " From "
        com_txt = com_txt & " TW721_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出"
        ' Grouping includes 区分 and キー even though they are not output, so two items with the same
        ' names but different keys stay as separate rows.
        com_txt = com_txt & " GROUP BY 製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,説明,区分,キー"
        ' The sequence number is stored alongside each row so later readers can restore the
        ' first-appearance order.
        com_txt = com_txt & " ORDER BY First(シーケンスNO)"
        EcoMDB.Conect.Execute(com_txt)

        ' This output column list leaves out シーケンスNO, so the exported file carries only the seven
        ' data columns.
        work_com_txt = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明"
        ' Chr(9) is the tab character used as the field separator; シーケンスNO is passed separately
        ' from the column list.
        Call Table計算.File_Output("T721_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出", work_com_txt, Chr(9), "T721", "シーケンスNO")

        ' The function has no error handler, so a failing query or conversion raises an exception
        ' instead of producing a non-zero return.
        Return 0
    End Function
End Class
