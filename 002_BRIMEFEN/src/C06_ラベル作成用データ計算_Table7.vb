''' <summary>
''' Builds the product data sheet work tables for one product class by summing weights from the
''' product and site sheet tables and looking up display names in master tables. Each query filters
''' on Product_Data.Gai_No, and the stage numbers come from Table計算.Keijou_Stage_Get or from the
''' caller. T710 to T712 each clear their table, fill it and pass it to Table計算.File_Output. The
''' T750 functions write to TW750 and thread a running sequence number through one another, each
''' returning the next unused number. Rows written by T750_Table_Create2 are kept only if it runs
''' after T750_Table_Create1, because T750_Table_Create1 clears both T750 tables.
''' </summary>
Friend Class C06_ラベル作成用データ計算_Table7

    ''' <summary>
    ''' T710 to T712 and T750_Table_Create1 use this helper to clear tables and resolve stage names
    ''' to 計上ステージNO values; T710 to T712 also use it to write their finished table out.
    ''' </summary>
    Dim Table計算 As New C06_Table計算
    ''' <summary>
    ''' Gai_No is pasted into every SQL statement here as an unquoted number, so it must hold the
    ''' target product class before any method runs.
    ''' </summary>
    Public Product_Data As 製品概要画面情報


    ''' <summary>
    ''' Doubles each single quote so a value can sit inside a '...' literal in the hand-built SQL;
    ''' for example O'Neil becomes O''Neil. Values that are concatenated unquoted, such as numbers,
    ''' do not pass through here.
    ''' </summary>
    Private Function Sql_Escape(ByVal Value As String) As String
        Sql_Escape = Replace(Value, "'", "''")
    End Function

    ''' <summary>
    ''' Totals product-sheet weights per data-sheet item for the 素材製造 stage and stores one T710 row
    ''' per item name pair.
    ''' </summary>
    Public Sub T710_Table_Create()
        Dim Keijou_NO As Short
        Dim Keijou_NO2 As Short
        Dim Field_Name As String
        Dim All_RecordSet As ADODB.Recordset
        Dim SQL As String
        Dim Bui_Cd As String
        Dim Hinmoku_Cd As String
        Dim Kousei_Vol_Y As Double

        Keijou_NO = Table計算.Keijou_Stage_Get("素材製造")
        Keijou_NO2 = Table計算.Keijou_Stage_Get("製品製造")

        ' The table is emptied first, so repeated runs for the same or another product do not pile
        ' up rows.
        Table計算.Table_Data_Delete("T710_製品ﾃﾞｰﾀｼｰﾄ_製品_材料")
        '*****************************************
        '   製品データシート★製品材料
        '*****************************************
        SQL = "SELECT "
        SQL = SQL & " TT_製品用シート_製品DS項目.製品DS項目日本語, "
        SQL = SQL & " TT_製品用シート_製品DS項目.製品DS項目英語, "
        SQL = SQL & " Sum(TT_製品用シート_重量.重量), "
        SQL = SQL & " First(TT_製品用シート_製品DS項目.シーケンスNO) "
        SQL = SQL & " FROM "
        SQL = SQL & " TT_製品用シート_製品DS項目, "
        SQL = SQL & " TT_製品用シート_重量, "
        SQL = SQL & " TT_製品用シート"
        SQL = SQL & " WHERE "
        ' The sheet is joined to its items by sheet name NO, and items are joined to weights by
        ' sheet name NO plus シーケンスNO = 製品DS項目NO; the stage filter sits on the sheet.
        SQL = SQL & " TT_製品用シート.製品分類NO = " & Product_Data.Gai_No & " And "
        SQL = SQL & " TT_製品用シート.製品用シート名称NO = TT_製品用シート_製品DS項目.製品用シート名称NO And "
        SQL = SQL & " TT_製品用シート_製品DS項目.製品用シート名称NO = TT_製品用シート_重量.製品用シート名称NO And "
        SQL = SQL & " TT_製品用シート_製品DS項目.シーケンスNO = TT_製品用シート_重量.製品DS項目NO And "
        SQL = SQL & " TT_製品用シート.計上ステージNO = " & Keijou_NO & ""
        ' Grouping by the Japanese and English names merges an item that appears on several sheets
        ' into one row: two sheets giving 1.5 and 2.0 yield 3.5. First keeps one sequence number
        ' per group, and ordering by it fixes the insert order.
        SQL = SQL & " GROUP BY "
        SQL = SQL & " TT_製品用シート_製品DS項目.製品DS項目日本語, "
        SQL = SQL & " TT_製品用シート_製品DS項目.製品DS項目英語"
        SQL = SQL & " ORDER BY "
        SQL = SQL & " First(TT_製品用シート_製品DS項目.シーケンスNO)"

        All_RecordSet = New ADODB.Recordset
        All_RecordSet.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

        ' The column order matches the five values appended to each INSERT below, and the same
        ' list is passed to File_Output.
        Field_Name = "製品分類NO,材料名日本語,材料名英語,重量,シーケンスNO"
        Do Until All_RecordSet.EOF = True
            ' Despite their names, Bui_Cd and Hinmoku_Cd carry the Japanese and English item names
            ' from the grouped query.
            Bui_Cd = Null_Check(All_RecordSet.Fields(0))
            Hinmoku_Cd = Null_Check(All_RecordSet.Fields(1))
            ' An empty result from Null_Check is stored as weight 0, so the numeric column never
            ' receives an empty token in the SQL.
            If Null_Check(All_RecordSet.Fields(2)) = "" Then
                Kousei_Vol_Y = 0
            Else
                Kousei_Vol_Y = Null_Check(All_RecordSet.Fields(2))
            End If


            SQL = ""
            SQL = SQL & " INSERT INTO T710_製品ﾃﾞｰﾀｼｰﾄ_製品_材料 ( " & Field_Name & " )"
            SQL = SQL & " SELECT "
            SQL = SQL & Product_Data.Gai_No & ","
            SQL = SQL & "'" & Sql_Escape(Bui_Cd) & "',"
            SQL = SQL & "'" & Sql_Escape(Hinmoku_Cd) & "',"
            SQL = SQL & Kousei_Vol_Y & ","
            ' The group's first sequence number is copied unquoted as the last value, so the T710
            ' rows keep the item order of the query.
            SQL = SQL & Null_Check(All_RecordSet.Fields(3))

            EcoMDB.Conect.Execute(SQL)

            All_RecordSet.MoveNext()
        Loop

        All_RecordSet.Close()
        ' Runs only after the loop, so the output reflects the completed table; the tab separator,
        ' the code T710 and シーケンスNO are passed straight through.
        Table計算.File_Output("T710_製品ﾃﾞｰﾀｼｰﾄ_製品_材料", Field_Name, vbTab, "T710", "シーケンスNO")
    End Sub

    ''' <summary>
    ''' Sums weights per representative processing key (代表加工形態キー) for the 素材製造 stage in a single
    ''' INSERT ... SELECT, so no per-row loop is needed.
    ''' </summary>
    Public Sub T711_Table_Create()
        Dim Keijou_NO As Short
        Dim Field_Name As String
        Dim SQL As String

        Table計算.Table_Data_Delete("T711_製品ﾃﾞｰﾀｼｰﾄ_製品_加工")
        Field_Name = "製品分類NO,加工名日本語,加工名英語,重量,加工キー"
        Keijou_NO = Table計算.Keijou_Stage_Get("素材製造")

        SQL = ""
        SQL = SQL & " INSERT INTO T711_製品ﾃﾞｰﾀｼｰﾄ_製品_加工 ( " & Field_Name & " )"
        SQL = SQL & " SELECT "
        SQL = SQL & Product_Data.Gai_No & ", "
        SQL = SQL & " TM_原単位選択.原単位名称日本語, "
        SQL = SQL & " TM_原単位選択.原単位名称英語, "
        SQL = SQL & " Sum(TT_製品用シート_重量.重量), "
        SQL = SQL & " TM_原単位選択.原単位キー"
        SQL = SQL & " From TT_製品用シート_構成部品, TT_製品用シート_重量, TM_原単位選択, TT_製品用シート"
        SQL = SQL & " Where "
        ' Components are filtered by their own 製品分類NO and joined to weights by sheet name NO and
        ' 行番号 = 構成部品NO. Components whose key has no match in TM_原単位選択 drop out of the join.
        SQL = SQL & " TT_製品用シート_構成部品.製品分類NO = " & Product_Data.Gai_No & " And "
        SQL = SQL & " TT_製品用シート_構成部品.代表加工形態キー = TM_原単位選択.原単位キー And "
        SQL = SQL & " TT_製品用シート_構成部品.製品用シート名称NO = TT_製品用シート_重量.製品用シート名称NO And "
        SQL = SQL & " TT_製品用シート_構成部品.行番号 = TT_製品用シート_重量.構成部品NO And "
        SQL = SQL & " TT_製品用シート_構成部品.製品用シート名称NO = TT_製品用シート.製品用シート名称NO And "
        SQL = SQL & " TT_製品用シート.計上ステージNO = " & Keijou_NO & ""
        ' One row per key; for example, two components with key K whose weight rows hold 0.4 and
        ' 0.6 give a single row with 1.0.
        SQL = SQL & " GROUP BY TM_原単位選択.原単位名称日本語, TM_原単位選択.原単位名称英語, TM_原単位選択.原単位キー;"

        EcoMDB.Conect.Execute(SQL)

        Table計算.File_Output("T711_製品ﾃﾞｰﾀｼｰﾄ_製品_加工", Field_Name, vbTab, "T711", "加工キー")

    End Sub

    ''' <summary>
    ''' Works like T711_Table_Create, but it is keyed on the assembly key 組立形態キー and writes to T712.
    ''' </summary>
    Public Sub T712_Table_Create()
        Dim Keijou_NO As Short
        Dim Field_Name As String
        Dim SQL As String

        Table計算.Table_Data_Delete("T712_製品ﾃﾞｰﾀｼｰﾄ_製品_組立")
        Field_Name = "製品分類NO,組立名日本語,組立名英語,重量,組立キー"
        Keijou_NO = Table計算.Keijou_Stage_Get("素材製造")

        SQL = ""
        SQL = SQL & " INSERT INTO T712_製品ﾃﾞｰﾀｼｰﾄ_製品_組立 ( " & Field_Name & " )"
        SQL = SQL & " SELECT "
        SQL = SQL & Product_Data.Gai_No & ", "
        SQL = SQL & " TM_原単位選択.原単位名称日本語, "
        SQL = SQL & " TM_原単位選択.原単位名称英語, "
        SQL = SQL & " Sum(TT_製品用シート_重量.重量), "
        SQL = SQL & " TM_原単位選択.原単位キー"
        SQL = SQL & " From TT_製品用シート_構成部品, TT_製品用シート_重量, TM_原単位選択, TT_製品用シート"
        SQL = SQL & " Where "
        SQL = SQL & " TT_製品用シート_構成部品.製品分類NO = " & Product_Data.Gai_No & " And "
        ' This join on 組立形態キー is the only difference from the T711 query.
        SQL = SQL & " TT_製品用シート_構成部品.組立形態キー = TM_原単位選択.原単位キー And "
        SQL = SQL & " TT_製品用シート_構成部品.製品用シート名称NO = TT_製品用シート_重量.製品用シート名称NO And "
        SQL = SQL & " TT_製品用シート_構成部品.行番号 = TT_製品用シート_重量.構成部品NO And "
        SQL = SQL & " TT_製品用シート_構成部品.製品用シート名称NO = TT_製品用シート.製品用シート名称NO And "
        SQL = SQL & " TT_製品用シート.計上ステージNO = " & Keijou_NO & ""
        SQL = SQL & " GROUP BY TM_原単位選択.原単位名称日本語, TM_原単位選択.原単位名称英語, TM_原単位選択.原単位キー;"

        EcoMDB.Conect.Execute(SQL)

        Table計算.File_Output("T712_製品ﾃﾞｰﾀｼｰﾄ_製品_組立", Field_Name, vbTab, "T712", "組立キー")

    End Sub

    ''' <summary>
    ''' Fills TW750 with disposal rows for the given stage: first one row per data-sheet 区分 and key,
    ''' then processing and assembly rows via T7XX_Kakou_Kumi_Table_Create. For example, Seq_NO 1
    ''' with three groups here and three more from the helper numbers the rows 1 to 6 and returns 7.
    ''' </summary>
    Public Function T750_Table_Create1(ByRef Keijou_NO_Haiki As Short, ByRef Seq_NO As Short) As Short
        Dim Field_Name As String
        Dim All_RecordSet As ADODB.Recordset
        Dim SQL As String
        Dim KubunNM As String
        Dim KubunEnNM As String
        Dim Naiwake_NM As String
        Dim Naiwake_ENM As String
        Dim RecordSet As ADODB.Recordset

        Dim i As Short
        Dim j As Short

        '前出は、T7XX_Biko_Table_Create 内で
        '後出は、T7XX_Kakou_Kumi_Table_Create 内で
        Table計算.Table_Data_Delete("T750_製品ﾃﾞｰﾀｼｰﾄ_廃棄")
        ' Both tables are cleared here, so anything added to TW750 before this call is lost.
        Table計算.Table_Data_Delete("TW750_製品ﾃﾞｰﾀｼｰﾄ_廃棄")
        j = Seq_NO
        ' i is the running sequence number for the rows this function inserts.
        i = Seq_NO

        '*************************************************
        '   製品D/S★廃棄
        '*************************************************
        SQL = ""
        SQL = SQL & " SELECT "
        SQL = SQL & " TT_製品用シート_製品DS項目.区分, "
        SQL = SQL & " TT_製品用シート_製品DS項目.製品DS項目キー, "
        SQL = SQL & " Sum(TT_製品用シート_重量.重量)"
        SQL = SQL & " From "
        SQL = SQL & " TT_製品用シート, "
        SQL = SQL & " TT_製品用シート_製品DS項目, "
        SQL = SQL & " TT_製品用シート_重量"
        SQL = SQL & " Where "
        SQL = SQL & " TT_製品用シート.製品分類NO = " & Product_Data.Gai_No & " And "
        ' Unlike T710 to T712, the stage comes from the caller's Keijou_NO_Haiki instead of a name
        ' lookup.
        SQL = SQL & " TT_製品用シート.計上ステージNO = " & Keijou_NO_Haiki & " And "
        SQL = SQL & " TT_製品用シート.製品用シート名称NO = TT_製品用シート_製品DS項目.製品用シート名称NO And "
        SQL = SQL & " TT_製品用シート_製品DS項目.製品用シート名称NO = TT_製品用シート_重量.製品用シート名称NO And "
        SQL = SQL & " TT_製品用シート_製品DS項目.シーケンスNO = TT_製品用シート_重量.製品DS項目NO"
        ' Grouping by 区分 and key gives one row per distinct item, with its weights summed across
        ' all sheets of this product class.
        SQL = SQL & " GROUP BY "
        SQL = SQL & " TT_製品用シート_製品DS項目.区分, "
        SQL = SQL & " TT_製品用シート_製品DS項目.製品DS項目キー"

        All_RecordSet = New ADODB.Recordset
        All_RecordSet.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

        Field_Name = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"

        Do Until All_RecordSet.EOF = True
            SQL = ""

            ' 区分 selects which master names the key: 0 for TM_原単位選択, 1 for TM_特性化係数選択 and 2 for
            ' TM_インベントリ. Any other value leaves SQL empty, and the row gets blank names.
            If Null_Check(All_RecordSet.Fields(0)) = 0 Then
                '原単位の場合
                SQL = SQL & " SELECT 原単位名称日本語, 原単位名称英語"
                SQL = SQL & " From TM_原単位選択"
                SQL = SQL & " WHERE 原単位キー = '" & Sql_Escape(Null_Check(All_RecordSet.Fields(1))) & "'"

            ElseIf Null_Check(All_RecordSet.Fields(0)) = 1 Then
                '特性化係数の場合
                SQL = SQL & " SELECT 特性化係数名称日本語, 特性化係数名称英語, 縦軸キー"
                ' 縦軸キー is selected as well, but only the first two fields are read below.
                SQL = SQL & " From TM_特性化係数選択"
                SQL = SQL & " WHERE 特性化係数キー = '" & Sql_Escape(Null_Check(All_RecordSet.Fields(1))) & "'"

            ElseIf Null_Check(All_RecordSet.Fields(0)) = 2 Then
                '返品の場合
                SQL = SQL & " SELECT インベントリ名称日本語, インベントリ名称英語"
                SQL = SQL & " From TM_インベントリ"
                SQL = SQL & " WHERE インベントリキー = '" & Sql_Escape(Null_Check(All_RecordSet.Fields(1))) & "'"

            End If

            If SQL <> "" Then
                RecordSet = New ADODB.Recordset
                ' A key missing from the master table is turned into empty names, as it is in
                ' T7XX_Kakou_Kumi_Table_Create.
                RecordSet.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

                If RecordSet.RecordCount <> 0 Then
                    ' Field 0 is the Japanese name and is kept in Naiwake_ENM, which the INSERT
                    ' writes to 内訳項目日本語; field 1 goes to 内訳項目英語 the same way, so names and columns
                    ' line up despite the variable names.
                    Naiwake_ENM = Null_Check(RecordSet.Fields(0))
                    Naiwake_NM = Null_Check(RecordSet.Fields(1))
                Else
                    Naiwake_ENM = ""
                    Naiwake_NM = ""
                End If

                RecordSet.Close()
            Else
                Naiwake_ENM = ""
                Naiwake_NM = ""
            End If


            ' Each row from this loop is labelled 消費. Its English label is read from TM_データ区分 on
            ' every pass and falls back to Consumption when the master has no such row.
            KubunNM = "消費"

            SQL = ""
            SQL = SQL & " SELECT データ区分英語 "
            SQL = SQL & " From TM_データ区分 "
            SQL = SQL & " WHERE データ区分 = '消費'"

            RecordSet = New ADODB.Recordset
            RecordSet.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

            If RecordSet.RecordCount <> 0 Then
                KubunEnNM = Null_Check(RecordSet.Fields(0))
            Else
                KubunEnNM = "Consumption"
            End If

            RecordSet.Close()

            SQL = ""
            SQL = SQL & " INSERT INTO TW750_製品ﾃﾞｰﾀｼｰﾄ_廃棄 ( " & Field_Name & " )"

            ' The two branches differ only in the quantity: an empty weight sum is written as 0,
            ' otherwise the sum itself. 説明 is an empty string in both branches, and the source 区分
            ' and key are carried through.
            If Null_Check(All_RecordSet.Fields(2)) = "" Then
                SQL = SQL & " SELECT " & Product_Data.Gai_No & ",'" & Sql_Escape(KubunNM) & "','" & Sql_Escape(KubunEnNM) & "','" & Sql_Escape(Naiwake_ENM) & "','" & Sql_Escape(Naiwake_NM) & "',0,''," & Null_Check(All_RecordSet.Fields(0)) & ",'" & Sql_Escape(Null_Check(All_RecordSet.Fields(1))) & "'," & i
            Else
                SQL = SQL & " SELECT " & Product_Data.Gai_No & ",'" & Sql_Escape(KubunNM) & "','" & Sql_Escape(KubunEnNM) & "','" & Sql_Escape(Naiwake_ENM) & "','" & Sql_Escape(Naiwake_NM) & "'," & Null_Check(All_RecordSet.Fields(2)) & ",''," & Null_Check(All_RecordSet.Fields(0)) & ",'" & Sql_Escape(Null_Check(All_RecordSet.Fields(1))) & "'," & i
            End If

            EcoMDB.Conect.Execute(SQL)

            All_RecordSet.MoveNext()

            ' Advanced after each insert, so every row gets a distinct number.
            i = i + 1
        Loop

        All_RecordSet.Close()

        ' i is passed ByRef and comes back advanced by the number of processing and assembly rows;
        ' the returned value is the same number and becomes this function's result.
        i = T7XX_Kakou_Kumi_Table_Create("TW750_製品ﾃﾞｰﾀｼｰﾄ_廃棄", Field_Name, Keijou_NO_Haiki, i)

        T750_Table_Create1 = i
    End Function
    ''' <summary>
    ''' Appends site-consumable disposal rows to TW750 for the given stage, summing 台 per consumable
    ''' category, 区分 and key, and numbering them from Seq_NO. It returns the next unused number and
    ''' clears nothing, so its rows add to whatever TW750 already holds.
    ''' </summary>
    Public Function T750_Table_Create2(ByRef Keijou_NO_Haiki As Short, ByRef Seq_NO As Short) As Short
        Dim Field_Name As String
        Dim All_RecordSet As ADODB.Recordset
        Dim SQL As String
        Dim Hinmoku_Cd As String
        Dim KubunNM As String
        Dim Naiwake_NM As String
        Dim Naiwake_ENM As String
        Dim RecordSet As ADODB.Recordset

        Dim j As Short

        j = Seq_NO

        '*************************************************
        '   サイト消耗品★廃棄
        '*************************************************
        SQL = ""
        SQL = SQL & " SELECT "
        SQL = SQL & " TM_サイト消耗品分類.サイト消耗品分類, "
        SQL = SQL & " TM_サイト消耗品分類.サイト消耗品分類英語, "
        SQL = SQL & " TT_サイト用シート_サイト消耗品.区分, "
        SQL = SQL & " TT_サイト用シート_サイト消耗品.名称項目キー, "
        SQL = SQL & " Sum(TT_サイト用シート_サイト消耗品.台)"
        SQL = SQL & " From "
        SQL = SQL & " TT_サイト用シート, "
        SQL = SQL & " TT_サイト用シート_サイト消耗品, "
        SQL = SQL & " TM_サイト消耗品分類"
        SQL = SQL & " Where "
        SQL = SQL & " TT_サイト用シート.製品分類NO = " & Product_Data.Gai_No & " And "
        SQL = SQL & " TT_サイト用シート.計上ステージNO = " & Keijou_NO_Haiki & " And "
        SQL = SQL & " TT_サイト用シート.サイト用シート名称NO = TT_サイト用シート_サイト消耗品.サイト用シート名称NO And "
        ' Each consumable row is tied to its category master by サイト消耗品分類NO; rows whose category is
        ' missing from TM_サイト消耗品分類 drop out.
        SQL = SQL & " TT_サイト用シート_サイト消耗品.サイト消耗品分類NO = TM_サイト消耗品分類.サイト消耗品分類NO"
        SQL = SQL & " GROUP BY "
        SQL = SQL & " TM_サイト消耗品分類.サイト消耗品分類, "
        SQL = SQL & " TM_サイト消耗品分類.サイト消耗品分類英語, "
        SQL = SQL & " TT_サイト用シート_サイト消耗品.区分, "
        SQL = SQL & " TT_サイト用シート_サイト消耗品.名称項目キー"

        All_RecordSet = New ADODB.Recordset
        All_RecordSet.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

        Field_Name = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"

        Do Until All_RecordSet.EOF = True
            '区分の名称を確認する
            SQL = ""
            ' This is the same three-way name lookup as in T750_Table_Create1, but here 区分 and key
            ' sit at fields 2 and 3.
            If Null_Check(All_RecordSet.Fields(2)) = 0 Then
                '原単位の場合
                SQL = SQL & " SELECT 原単位名称日本語, 原単位名称英語"
                SQL = SQL & " From TM_原単位選択"
                SQL = SQL & " WHERE 原単位キー = '" & Sql_Escape(Null_Check(All_RecordSet.Fields(3))) & "'"
            ElseIf Null_Check(All_RecordSet.Fields(2)) = 1 Then
                '特性化係数の場合
                SQL = SQL & " SELECT 特性化係数名称日本語, 特性化係数名称英語, 縦軸キー"
                SQL = SQL & " From TM_特性化係数選択"
                SQL = SQL & " WHERE 特性化係数キー = '" & Sql_Escape(Null_Check(All_RecordSet.Fields(3))) & "'"
            ElseIf Null_Check(All_RecordSet.Fields(2)) = 2 Then
                '返品の場合
                SQL = SQL & " SELECT インベントリ名称日本語, インベントリ名称英語"
                SQL = SQL & " From TM_インベントリ"
                SQL = SQL & " WHERE インベントリキー = '" & Sql_Escape(Null_Check(All_RecordSet.Fields(3))) & "'"
            End If

            If SQL <> "" Then
                RecordSet = New ADODB.Recordset
                RecordSet.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

                If RecordSet.RecordCount <> 0 Then
                    Naiwake_ENM = Null_Check(RecordSet.Fields(0))
                    Naiwake_NM = Null_Check(RecordSet.Fields(1))
                Else
                    Naiwake_ENM = ""
                    Naiwake_NM = ""
                End If

                RecordSet.Close()
            Else
                Naiwake_ENM = ""
                Naiwake_NM = ""
            End If

            ' Here the 区分 columns hold the consumable category names from the master instead of
            ' 消費; Hinmoku_Cd carries the Japanese name and KubunNM the English one, matching the
            ' 区分日本語 and 区分英語 positions.
            Hinmoku_Cd = Null_Check(All_RecordSet.Fields(0))
            KubunNM = Null_Check(All_RecordSet.Fields(1))

            SQL = ""
            SQL = SQL & " INSERT INTO TW750_製品ﾃﾞｰﾀｼｰﾄ_廃棄 ( " & Field_Name & " )"

            ' An empty 台 sum is written as 0; for example, a category with entries of 2 and 3
            ' units produces quantity 5.
            SQL = SQL & " SELECT " & Product_Data.Gai_No & ",'" & Sql_Escape(Hinmoku_Cd) & "','" & Sql_Escape(KubunNM) & "','" & Sql_Escape(Naiwake_ENM) & "','" & Sql_Escape(Naiwake_NM) & "'," & If(Null_Check(All_RecordSet.Fields(4)) = "", "0", Null_Check(All_RecordSet.Fields(4))) & ",''," & Null_Check(All_RecordSet.Fields(2)) & ",'" & Sql_Escape(Null_Check(All_RecordSet.Fields(3))) & "'," & j
            EcoMDB.Conect.Execute(SQL)

            All_RecordSet.MoveNext()
            ' j advances once per inserted row, so the returned value is Seq_NO plus the number of
            ' groups.
            j = j + 1
        Loop

        All_RecordSet.Close()
        T750_Table_Create2 = j
    End Function
    ''' <summary>
    ''' Appends processing rows, then assembly rows, to the table named by Tabel_nm, one per
    ''' non-empty key of the given stage, with component masses summed. Koumoku must list ten
    ''' columns in the order of the values built here. Seq_NO is ByRef and rises per row, so the
    ''' caller's variable advances too. For example, 4 in with processing keys A and B and assembly
    ''' key C numbers them 4, 5 and 6 and returns 7.
    ''' </summary>
    Public Function T7XX_Kakou_Kumi_Table_Create(ByRef Tabel_nm As String, ByRef Koumoku As String, ByRef Keijou_NO As Short, ByRef Seq_NO As Short) As Short
        Dim SQL As String
        Dim Kubun_NM As String
        Dim Kubun_ENM As String
        Dim Naiwake_NM As String
        Dim Naiwake_ENM As String
        Dim RecordSet As ADODB.Recordset
        Dim All_RecordSet As ADODB.Recordset

        '*************************************************
        '   製品D/S★加工
        '*************************************************
        SQL = ""
        SQL = SQL & " SELECT "
        SQL = SQL & " TT_製品用シート_構成部品.代表加工形態キー, "
        ' Mass comes from 構成部品.質量 itself, not from TT_製品用シート_重量 as in T711_Table_Create.
        SQL = SQL & " Sum(TT_製品用シート_構成部品.質量)"
        SQL = SQL & " From "
        SQL = SQL & " TT_製品用シート_構成部品, "
        SQL = SQL & " TT_製品用シート"
        SQL = SQL & " Where "
        ' The product class filter is on the component row; the sheet is joined only to apply the
        ' stage.
        SQL = SQL & " TT_製品用シート_構成部品.製品分類NO = " & Product_Data.Gai_No & " And "
        SQL = SQL & " TT_製品用シート.計上ステージNO = " & Keijou_NO & " And "
        SQL = SQL & " TT_製品用シート_構成部品.製品用シート名称NO = TT_製品用シート.製品用シート名称NO"
        SQL = SQL & " GROUP BY "
        SQL = SQL & " TT_製品用シート_構成部品.代表加工形態キー "
        ' HAVING drops the group with an empty key, so components without a processing type add no
        ' row.
        SQL = SQL & " HAVING TT_製品用シート_構成部品.代表加工形態キー <>''"

        All_RecordSet = New ADODB.Recordset
        All_RecordSet.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

        Do Until All_RecordSet.EOF
            SQL = ""
            SQL = SQL & " SELECT 原単位名称日本語, 原単位名称英語"
            SQL = SQL & " From TM_原単位選択"
            SQL = SQL & " WHERE 原単位キー = '" & Sql_Escape(Null_Check(All_RecordSet.Fields(0))) & "'"

            RecordSet = New ADODB.Recordset
            RecordSet.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

            ' A key missing from TM_原単位選択 still produces a row, only with empty names.
            If RecordSet.RecordCount <> 0 Then
                Naiwake_ENM = Null_Check(RecordSet.Fields(0))
                Naiwake_NM = Null_Check(RecordSet.Fields(1))
            Else
                Naiwake_ENM = ""
                Naiwake_NM = ""
            End If

            RecordSet.Close()

            ' Processing and assembly rows are also labelled 消費, with the same lookup and
            ' Consumption fallback.
            Kubun_NM = "消費"

            SQL = ""
            SQL = SQL & " SELECT データ区分英語 "
            SQL = SQL & " From TM_データ区分 "
            SQL = SQL & " WHERE データ区分 = '消費'"

            RecordSet = New ADODB.Recordset
            RecordSet.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

            If RecordSet.RecordCount <> 0 Then
                Kubun_ENM = Null_Check(RecordSet.Fields(0))
            Else
                Kubun_ENM = "Consumption"
            End If

            RecordSet.Close()

            SQL = ""
            SQL = SQL & " INSERT INTO " & Tabel_nm & " ( " & Koumoku & " )"

            If Null_Check(All_RecordSet.Fields(1)) = "" Then
                ' 区分 is written as the literal 0, which matches the 原単位 master the names came
                ' from. An empty mass sum becomes 0.
                SQL = SQL & " SELECT " & Product_Data.Gai_No & ",'" & Sql_Escape(Kubun_NM) & "','" & Sql_Escape(Kubun_ENM) & "','" & Sql_Escape(Naiwake_ENM) & "','" & Sql_Escape(Naiwake_NM) & "',0,'',0,'" & Sql_Escape(Null_Check(All_RecordSet.Fields(0))) & "'," & Seq_NO
            Else
                SQL = SQL & " SELECT " & Product_Data.Gai_No & ",'" & Sql_Escape(Kubun_NM) & "','" & Sql_Escape(Kubun_ENM) & "','" & Sql_Escape(Naiwake_ENM) & "','" & Sql_Escape(Naiwake_NM) & "'," & Null_Check(All_RecordSet.Fields(1)) & ",'',0,'" & Sql_Escape(Null_Check(All_RecordSet.Fields(0))) & "'," & Seq_NO
            End If


            EcoMDB.Conect.Execute(SQL)

            All_RecordSet.MoveNext()

            ' The counter is not reset between the two passes, so assembly rows continue numbering
            ' right after the processing rows.
            Seq_NO = Seq_NO + 1
        Loop

        All_RecordSet.Close()

        '*************************************************
        '   製品D/S★組立
        '*************************************************
        SQL = ""
        SQL = SQL & " SELECT "
        SQL = SQL & " TT_製品用シート_構成部品.組立形態キー, "
        SQL = SQL & " Sum(TT_製品用シート_構成部品.質量)"
        SQL = SQL & " From "
        SQL = SQL & " TT_製品用シート_構成部品, "
        SQL = SQL & " TT_製品用シート"
        SQL = SQL & " Where "
        SQL = SQL & " TT_製品用シート_構成部品.製品分類NO = " & Product_Data.Gai_No & " And "
        SQL = SQL & " TT_製品用シート.計上ステージNO = " & Keijou_NO & " And "
        SQL = SQL & " TT_製品用シート_構成部品.製品用シート名称NO = TT_製品用シート.製品用シート名称NO"
        SQL = SQL & " GROUP BY "
        SQL = SQL & " TT_製品用シート_構成部品.組立形態キー "
        ' The same empty-key exclusion applies to the assembly key.
        SQL = SQL & " HAVING TT_製品用シート_構成部品.組立形態キー <>''"

        All_RecordSet = New ADODB.Recordset
        All_RecordSet.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

        Do Until All_RecordSet.EOF
            SQL = ""
            SQL = SQL & " SELECT 原単位名称日本語, 原単位名称英語"
            SQL = SQL & " From TM_原単位選択"
            SQL = SQL & " WHERE 原単位キー = '" & Sql_Escape(Null_Check(All_RecordSet.Fields(0))) & "'"

            RecordSet = New ADODB.Recordset
            RecordSet.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

            If RecordSet.RecordCount <> 0 Then
                Naiwake_ENM = Null_Check(RecordSet.Fields(0))
                Naiwake_NM = Null_Check(RecordSet.Fields(1))
            Else
                Naiwake_ENM = ""
                Naiwake_NM = ""
            End If

            RecordSet.Close()

            Kubun_NM = "消費"

            SQL = ""
            SQL = SQL & " SELECT データ区分英語 "
            SQL = SQL & " From TM_データ区分 "
            SQL = SQL & " WHERE データ区分 = '消費'"

            RecordSet = New ADODB.Recordset
            RecordSet.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

            If RecordSet.RecordCount <> 0 Then
                Kubun_ENM = Null_Check(RecordSet.Fields(0))
            Else
                Kubun_ENM = "Consumption"
            End If

            RecordSet.Close()

            SQL = ""
            SQL = SQL & " INSERT INTO " & Tabel_nm & " ( " & Koumoku & " )"

            If Null_Check(All_RecordSet.Fields(1)) = "" Then
                SQL = SQL & " SELECT " & Product_Data.Gai_No & ",'" & Sql_Escape(Kubun_NM) & "','" & Sql_Escape(Kubun_ENM) & "','" & Sql_Escape(Naiwake_ENM) & "','" & Sql_Escape(Naiwake_NM) & "',0,'',0,'" & Sql_Escape(Null_Check(All_RecordSet.Fields(0))) & "'," & Seq_NO
            Else
                SQL = SQL & " SELECT " & Product_Data.Gai_No & ",'" & Sql_Escape(Kubun_NM) & "','" & Sql_Escape(Kubun_ENM) & "','" & Sql_Escape(Naiwake_ENM) & "','" & Sql_Escape(Naiwake_NM) & "'," & Null_Check(All_RecordSet.Fields(1)) & ",'',0,'" & Sql_Escape(Null_Check(All_RecordSet.Fields(0))) & "'," & Seq_NO
            End If

            EcoMDB.Conect.Execute(SQL)

            All_RecordSet.MoveNext()

            Seq_NO = Seq_NO + 1
        Loop

        All_RecordSet.Close()

        ' Returns the next unused sequence number after both passes.
        T7XX_Kakou_Kumi_Table_Create = Seq_NO
    End Function

End Class
