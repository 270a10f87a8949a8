''' <summary>
''' Builds the recycling worksheet tables for one product category. It reads the product and site
''' sheets in the EcoMDB database and writes through EcoMDB.Conect. T710, T711 and T712 each empty
''' their table, fill it with weights summed at the material-manufacturing stage, and write it out
''' through the shared C06_Table計算 helper. The disposal rows go into TW750 in steps:
''' T750_Table_Create1 clears the tables, adds DS-item rows and calls T7XX_Kakou_Kumi_Table_Create
''' for processing and assembly rows; T750_Table_Create2 then appends site consumable rows without
''' clearing, so it has to come after Create1. A running sequence number is passed into each
''' disposal method and the next free one is returned, so a later step continues the numbering.
''' </summary>
Friend Class C06_リサイクル用データ計算_Table7
	''' <summary>
	''' DS項目区分 of TT_製品用シート_製品DS項目: 0 材料 (TM_原単位選択), 1 エネルギ (TM_特性化係数選択), 2 マテリアル (TM_インベントリ).
	''' </summary>
	Private Enum DS項目区分
		材料 = 0
		エネルギ = 1
		マテリアル = 2
	End Enum
    ''' <summary>
    ''' Shared helper for stage lookup, table clearing and file output; every Create method in this
    ''' class goes through this one instance.
    ''' </summary>
    Dim Table計算 As New C06_Table計算

    ''' <summary>
    ''' Must be assigned before any Create method runs. Gai_No is pasted unquoted into every WHERE
    ''' clause and written as the 製品分類NO of each inserted row, so it has to be numeric text.
    ''' </summary>
    Public Product_Data As 製品概要画面情報

    ''' <summary>
    ''' Doubles each single quote so a value can sit inside a quoted SQL literal; for example O'Neil
    ''' becomes O''Neil. Every text value placed between quotes in the lookup and INSERT statements
    ''' below goes through this.
    ''' </summary>
    Private Function Sql_Text(ByVal Value As String) As String
        Return Replace(Value, "'", "''")
    End Function
    '***********************************************************************************************************
    '　機能　：　Table710_製品ﾃﾞｰﾀｼｰﾄ_製品_材料	のTable Data　Create
    '　返り値：　
    '　機能説明：　
    '　備考　：　
    '***********************************************************************************************************
    Public Sub T710_Table_Create()
        '計上ステージの取得
        Dim Keijou_NO_Sozai As Short = Me.Table計算.Keijou_Stage_Get("素材製造")    '　素材計上ステージ
        Dim Keijou_NO_Seisan As Short = Me.Table計算.Keijou_Stage_Get("製品製造")    '　生産計上ステージ
        '****************************************************************
        '　テーブルのデータ削除
        '****************************************************************
        Me.Table計算.Table_Data_Delete("T710_製品ﾃﾞｰﾀｼｰﾄ_製品_材料")
        ' Reads the DS items of sheets at the material-manufacturing stage and joins each item to
        ' its weights by シーケンスNO = 製品DS項目NO. It sums the weight per Japanese/English name pair, so
        ' two items with the same names on different sheets collapse into one row. First picks one
        ' sequence number per group, and the result is ordered by it.
        Dim SQL_Value As String
        SQL_Value = ""
        SQL_Value = SQL_Value & " SELECT "
        SQL_Value = SQL_Value & " TT_製品用シート_製品DS項目.製品DS項目日本語, "
        SQL_Value = SQL_Value & " TT_製品用シート_製品DS項目.製品DS項目英語, "
        SQL_Value = SQL_Value & " Sum(TT_製品用シート_重量.重量), "
        SQL_Value = SQL_Value & " First(TT_製品用シート_製品DS項目.シーケンスNO) "
        SQL_Value = SQL_Value & " From "
        SQL_Value = SQL_Value & " TT_製品用シート_製品DS項目, "
        SQL_Value = SQL_Value & " TT_製品用シート_重量, "
        SQL_Value = SQL_Value & " TT_製品用シート"
        SQL_Value = SQL_Value & " Where "
        SQL_Value = SQL_Value & " TT_製品用シート.製品分類NO = " & Product_Data.Gai_No & " And "
        SQL_Value = SQL_Value & " TT_製品用シート.製品用シート名称NO = TT_製品用シート_製品DS項目.製品用シート名称NO And "
        SQL_Value = SQL_Value & " TT_製品用シート_製品DS項目.製品用シート名称NO = TT_製品用シート_重量.製品用シート名称NO And "
        SQL_Value = SQL_Value & " TT_製品用シート_製品DS項目.シーケンスNO = TT_製品用シート_重量.製品DS項目NO And "
        SQL_Value = SQL_Value & " TT_製品用シート.計上ステージNO = " & Keijou_NO_Sozai
        SQL_Value = SQL_Value & " GROUP BY "
        SQL_Value = SQL_Value & " TT_製品用シート_製品DS項目.製品DS項目日本語, "
        SQL_Value = SQL_Value & " TT_製品用シート_製品DS項目.製品DS項目英語"
        SQL_Value = SQL_Value & " ORDER BY "
        SQL_Value = SQL_Value & " First(TT_製品用シート_製品DS項目.シーケンスNO)"

        Dim Mat_table_data As New ADODB.Recordset
        ' The Open arguments are adOpenKeyset, adLockOptimistic and adCmdText; every recordset in
        ' this class is opened with the same combination.
        Mat_table_data.Open(SQL_Value, EcoMDB.Conect, 1, 3, 1)
        '   変数の設定
        Dim Koumoku As String = "製品分類NO,材料名日本語,材料名英語,重量,シーケンスNO"

        ' One INSERT per grouped row; the column list in Koumoku fixes the order of the five
        ' values in the SELECT built below.
        Do Until Mat_table_data.EOF
            ' Fields 0 and 1 are the Japanese and English names, 2 the weight sum and 3 the first
            ' sequence number, in the order of the SELECT above.
            Dim mat_nm_J As String = Null_Check(Mat_table_data.Fields(0))
            Dim mat_nm_E As String = Null_Check(Mat_table_data.Fields(1))
            Dim Weit As Double
            ' An empty result from Null_Check, as for a group whose weights are all Null, is
            ' stored as weight 0, so CDbl is never given empty text.
            If Null_Check(Mat_table_data.Fields(2)) = "" Then
                Weit = 0
            Else
                Weit = CDbl(Null_Check(Mat_table_data.Fields(2)))
            End If

            SQL_Value = ""
            SQL_Value = SQL_Value & " INSERT INTO T710_製品ﾃﾞｰﾀｼｰﾄ_製品_材料 ( " & Koumoku & " )"
            ' Names are quoted and escaped; weight and sequence number go in as bare numbers.
            ' Example: a row (鉄, Iron, 12.5, 3) with Gai_No 7 becomes SELECT 7,'鉄','Iron',12.5,3.
            SQL_Value = SQL_Value & " SELECT " & Product_Data.Gai_No & ",'" & Sql_Text(mat_nm_J) & "','" & Sql_Text(mat_nm_E) & "'," & Weit & "," & Null_Check(Mat_table_data.Fields(3))

            ' Each row is executed as its own statement outside any transaction, so a failure
            ' partway leaves the rows already inserted in the table.
            EcoMDB.Conect.Execute(SQL_Value)
            '次のﾚｺｰﾄﾞへ
            Mat_table_data.MoveNext()
        Loop

        ' The file is written only after every row is inserted, so the tab-separated output holds
        ' the whole run; the table name and column list given to File_Output must match the INSERT
        ' above.
        Mat_table_data.Close()
        '　ファイル出力
        Me.Table計算.File_Output("T710_製品ﾃﾞｰﾀｼｰﾄ_製品_材料", Koumoku, vbTab, "T710", "シーケンスNO")
    End Sub

    '***********************************************************************************************************
    '　機能　：　Table711_製品ﾃﾞｰﾀｼｰﾄ_製品_加工	のTable Data　Create
    '　返り値：　
    '　機能説明：　
    '　備考　：　
    '***********************************************************************************************************
    Public Sub T711_Table_Create()
        ' Emptying the table first means a rerun for another category leaves no rows of the
        ' previous one.
        Me.Table計算.Table_Data_Delete("T711_製品ﾃﾞｰﾀｼｰﾄ_製品_加工")

        Dim Koumoku As String
        Dim Keijou_NO As Short
        Dim SQL_Value As String

        '******************************************************************************************
        '   Table の項目設定
        '******************************************************************************************
        Koumoku = "製品分類NO,加工名日本語,加工名英語,重量,加工キー"

        '******************************************************************************************
        '　データの取出　   計上 素材製造
        '******************************************************************************************
        Keijou_NO = Me.Table計算.Keijou_Stage_Get("素材製造")    '　素材計上ステージ

        ' Done as a single INSERT ... SELECT inside the database. Each component row of this
        ' category at the material stage is joined to its weight rows by 行番号 = 構成部品NO and to the
        ' unit master by its 代表加工形態キー, and weights are summed per processing key. Components whose
        ' key has no row in TM_原単位選択 drop out of the inner join and add no weight.
        SQL_Value = ""
        SQL_Value = SQL_Value & " INSERT INTO T711_製品ﾃﾞｰﾀｼｰﾄ_製品_加工 ( " & Koumoku & " )"
        SQL_Value = SQL_Value & " SELECT "
        SQL_Value = SQL_Value & Product_Data.Gai_No & ", "
        SQL_Value = SQL_Value & " TM_原単位選択.原単位名称日本語, "
        SQL_Value = SQL_Value & " TM_原単位選択.原単位名称英語, "
        SQL_Value = SQL_Value & " Sum(TT_製品用シート_重量.重量), "
        SQL_Value = SQL_Value & " TM_原単位選択.原単位キー"
        SQL_Value = SQL_Value & " From TT_製品用シート_構成部品, TT_製品用シート_重量, TM_原単位選択, TT_製品用シート"
        SQL_Value = SQL_Value & " Where "
        ' The category filter sits on the component table and the stage filter on the sheet table;
        ' the joins on 製品用シート名称NO tie both to the same sheet.
        SQL_Value = SQL_Value & " TT_製品用シート_構成部品.製品分類NO = " & Product_Data.Gai_No & " And "
        SQL_Value = SQL_Value & " TT_製品用シート_構成部品.代表加工形態キー = TM_原単位選択.原単位キー And "
        SQL_Value = SQL_Value & " TT_製品用シート_構成部品.製品用シート名称NO = TT_製品用シート_重量.製品用シート名称NO And "
        SQL_Value = SQL_Value & " TT_製品用シート_構成部品.行番号 = TT_製品用シート_重量.構成部品NO And "
        SQL_Value = SQL_Value & " TT_製品用シート_構成部品.製品用シート名称NO = TT_製品用シート.製品用シート名称NO And "
        SQL_Value = SQL_Value & " TT_製品用シート.計上ステージNO = " & Keijou_NO
        SQL_Value = SQL_Value & " GROUP BY TM_原単位選択.原単位名称日本語, TM_原単位選択.原単位名称英語, TM_原単位選択.原単位キー;"

        ' No rows come back from Execute; when nothing matches, nothing is inserted and the file
        ' is still written.
        EcoMDB.Conect.Execute(SQL_Value)

        '　ファイル出力
        Me.Table計算.File_Output("T711_製品ﾃﾞｰﾀｼｰﾄ_製品_加工", Koumoku, vbTab, "T711", "加工キー")
    End Sub

    '***********************************************************************************************************
    '　機能　：　Table712_製品ﾃﾞｰﾀｼｰﾄ_製品_組立	のTable Data　Create
    '　返り値：　
    '　機能説明：　
    '　備考　：　
    '***********************************************************************************************************
    Public Sub T712_Table_Create()
        ' Same steps as T711_Table_Create, except that the unit key is taken from 組立形態キー, so
        ' weights are summed per assembly form instead of per processing form.
        Me.Table計算.Table_Data_Delete("T712_製品ﾃﾞｰﾀｼｰﾄ_製品_組立")
        Dim Koumoku As String
        Dim Keijou_NO As Short
        Dim SQL_Value As String

        '******************************************************************************************
        '   Table の項目設定
        '******************************************************************************************
        Koumoku = "製品分類NO,組立名日本語,組立名英語,重量,組立キー"

        '******************************************************************************************
        '　データの取出
        '******************************************************************************************
        Keijou_NO = Me.Table計算.Keijou_Stage_Get("素材製造")    '　素材計上ステージ

        SQL_Value = ""
        SQL_Value = SQL_Value & " INSERT INTO T712_製品ﾃﾞｰﾀｼｰﾄ_製品_組立 ( " & Koumoku & " )"
        SQL_Value = SQL_Value & " SELECT "
        SQL_Value = SQL_Value & Product_Data.Gai_No & ", "
        SQL_Value = SQL_Value & " TM_原単位選択.原単位名称日本語, "
        SQL_Value = SQL_Value & " TM_原単位選択.原単位名称英語, "
        SQL_Value = SQL_Value & " Sum(TT_製品用シート_重量.重量), "
        SQL_Value = SQL_Value & " TM_原単位選択.原単位キー"
        SQL_Value = SQL_Value & " From TT_製品用シート_構成部品, TT_製品用シート_重量, TM_原単位選択, TT_製品用シート"
        SQL_Value = SQL_Value & " Where "
        SQL_Value = SQL_Value & " TT_製品用シート_構成部品.製品分類NO = " & Product_Data.Gai_No & " And "
        ' This join column is the only difference from the T711 query.
        SQL_Value = SQL_Value & " TT_製品用シート_構成部品.組立形態キー = TM_原単位選択.原単位キー And "
        SQL_Value = SQL_Value & " TT_製品用シート_構成部品.製品用シート名称NO = TT_製品用シート_重量.製品用シート名称NO And "
        SQL_Value = SQL_Value & " TT_製品用シート_構成部品.行番号 = TT_製品用シート_重量.構成部品NO And "
        SQL_Value = SQL_Value & " TT_製品用シート_構成部品.製品用シート名称NO = TT_製品用シート.製品用シート名称NO And "
        SQL_Value = SQL_Value & " TT_製品用シート.計上ステージNO = " & Keijou_NO
        SQL_Value = SQL_Value & " GROUP BY TM_原単位選択.原単位名称日本語, TM_原単位選択.原単位名称英語, TM_原単位選択.原単位キー;"

        EcoMDB.Conect.Execute(SQL_Value)

        '　ファイル出力
        Me.Table計算.File_Output("T712_製品ﾃﾞｰﾀｼｰﾄ_製品_組立", Koumoku, vbTab, "T712", "組立キー")

    End Sub

    '***********************************************************************************************************
    '　機能　：　Table750_製品ﾃﾞｰﾀｼｰﾄ_廃棄	のTable Data　Create
    '　返り値：　
    '　機能説明：　
    '　備考　：　
    '***********************************************************************************************************
    Public Function T750_Table_Create1(ByRef Keijou_NO_Haiki As Short, ByRef Seq_NO As Short) As Short
        ' Both the final table and the work table are emptied here. T750_Table_Create2 and
        ' T7XX_Kakou_Kumi_Table_Create only append, so this method has to run first in each
        ' disposal build.
        Me.Table計算.Table_Data_Delete("T750_製品ﾃﾞｰﾀｼｰﾄ_廃棄")     'テーブルのデータ削除
        Me.Table計算.Table_Data_Delete("TW750_製品ﾃﾞｰﾀｼｰﾄ_廃棄")     'テーブルのデータ削除

        Dim Group_No As Short = Seq_NO
        ' Local copy: the loop below does not move the caller's Seq_NO, and the next free number
        ' is handed back through the return value instead.
        Dim Seq_NO_start As Short = Seq_NO

        Dim SQL_Value As String
        '*********************************************************************************************
        '　製品DS項目シート
        '*********************************************************************************************
        SQL_Value = ""
        ' Sums DS item weights at the disposal stage given by the caller, grouped by 区分 and item
        ' key, so each distinct item becomes one row.
        SQL_Value = SQL_Value & " SELECT "
        SQL_Value = SQL_Value & " TT_製品用シート_製品DS項目.区分, "
        SQL_Value = SQL_Value & " TT_製品用シート_製品DS項目.製品DS項目キー, "
        SQL_Value = SQL_Value & " Sum(TT_製品用シート_重量.重量)"
        SQL_Value = SQL_Value & " From "
        SQL_Value = SQL_Value & " TT_製品用シート, "
        SQL_Value = SQL_Value & " TT_製品用シート_製品DS項目, "
        SQL_Value = SQL_Value & " TT_製品用シート_重量"
        SQL_Value = SQL_Value & " Where "
        SQL_Value = SQL_Value & " TT_製品用シート.製品分類NO = " & Product_Data.Gai_No & " And "
        SQL_Value = SQL_Value & " TT_製品用シート.計上ステージNO = " & Keijou_NO_Haiki & " And "
        SQL_Value = SQL_Value & " TT_製品用シート.製品用シート名称NO = TT_製品用シート_製品DS項目.製品用シート名称NO And "
        SQL_Value = SQL_Value & " TT_製品用シート_製品DS項目.製品用シート名称NO = TT_製品用シート_重量.製品用シート名称NO And "
        SQL_Value = SQL_Value & " TT_製品用シート_製品DS項目.シーケンスNO = TT_製品用シート_重量.製品DS項目NO"
        SQL_Value = SQL_Value & " GROUP BY "
        SQL_Value = SQL_Value & " TT_製品用シート_製品DS項目.区分, "
        SQL_Value = SQL_Value & " TT_製品用シート_製品DS項目.製品DS項目キー"

        Dim KariNM_table_data As New ADODB.Recordset
        Dim NM_table_data As ADODB.Recordset
        KariNM_table_data.Open(SQL_Value, EcoMDB.Conect, 1, 3, 1)
        '   変数の設定
        Dim Koumoku As String = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"
        ' Each grouped DS item becomes one TW750 row numbered Seq_NO_start, which then advances by
        ' one. Example: called with Seq_NO 5 and three grouped items, the rows get 5, 6 and 7, and
        ' Seq_NO_start ends at 8.
        Do Until KariNM_table_data.EOF
            SQL_Value = ""
            Dim Key_nm_J As String
            Dim Key_nm_E As String

            ' 区分 selects which master holds the item's names: 0 looks up TM_原単位選択, 1 TM_特性化係数選択
            ' and 2 TM_インベントリ. For any other value SQL_Value stays empty and both names are left
            ' blank below.
            If Null_Check(KariNM_table_data.Fields(0)) = DS項目区分.材料 Then
                SQL_Value = SQL_Value & " SELECT 原単位名称日本語, 原単位名称英語"
                SQL_Value = SQL_Value & " From TM_原単位選択"
                SQL_Value = SQL_Value & " WHERE 原単位キー = '" & Sql_Text(Null_Check(KariNM_table_data.Fields(1))) & "'"
            ElseIf Null_Check(KariNM_table_data.Fields(0)) = DS項目区分.エネルギ Then
                ' 縦軸キー is selected as a third column, but only the first two fields are read.
                SQL_Value = SQL_Value & " SELECT 特性化係数名称日本語, 特性化係数名称英語, 縦軸キー"
                SQL_Value = SQL_Value & " From TM_特性化係数選択"
                SQL_Value = SQL_Value & " WHERE 特性化係数キー = '" & Sql_Text(Null_Check(KariNM_table_data.Fields(1))) & "'"
            ElseIf Null_Check(KariNM_table_data.Fields(0)) = DS項目区分.マテリアル Then
                SQL_Value = SQL_Value & " SELECT インベントリ名称日本語, インベントリ名称英語"
                SQL_Value = SQL_Value & " From TM_インベントリ"
                SQL_Value = SQL_Value & " WHERE インベントリキー = '" & Sql_Text(Null_Check(KariNM_table_data.Fields(1))) & "'"
            End If
            ' A key missing from its master table also yields blank names rather than an error, so
            ' the row is still written.
            If SQL_Value <> "" Then
                NM_table_data = New ADODB.Recordset
                NM_table_data.Open(SQL_Value, EcoMDB.Conect, 1, 3, 1)
                ' RecordCount can be trusted here because a keyset cursor knows its row count; a
                ' forward-only cursor would report -1.
                If NM_table_data.RecordCount <> 0 Then
                    Key_nm_J = Null_Check(NM_table_data.Fields(0))
                    Key_nm_E = Null_Check(NM_table_data.Fields(1))
                Else
                    Key_nm_J = ""
                    Key_nm_E = ""
                End If
                NM_table_data.Close()
            Else
                Key_nm_J = ""
                Key_nm_E = ""
            End If

            '区分名
            Dim KubunNM_J As String = "消費"
            ' The Japanese category is fixed to 消費. The English text is read from TM_データ区分 on
            ' every pass and falls back to Consumption when no row matches.
            Dim KubunNM_E As String
            SQL_Value = ""
            SQL_Value = SQL_Value & " SELECT データ区分英語 "
            SQL_Value = SQL_Value & " From TM_データ区分 "
            SQL_Value = SQL_Value & " WHERE データ区分 = '消費'"
            NM_table_data = New ADODB.Recordset
            NM_table_data.Open(SQL_Value, EcoMDB.Conect, 1, 3, 1)

            If NM_table_data.RecordCount <> 0 Then
                KubunNM_E = Null_Check(NM_table_data.Fields(0))
            Else
                KubunNM_E = "Consumption"
            End If
            NM_table_data.Close()

            ' Column order follows Koumoku: 説明 is always written as empty text, the 区分 value is
            ' copied unquoted, and the item key is quoted and escaped.
            SQL_Value = ""
            SQL_Value = SQL_Value & " INSERT INTO TW750_製品ﾃﾞｰﾀｼｰﾄ_廃棄 ( " & Koumoku & " )"
            ' A group whose weight sum comes back empty is written with quantity 0; otherwise the
            ' sum is inserted as it is.
            If Null_Check(KariNM_table_data.Fields(2)) = "" Then
                SQL_Value = SQL_Value & " SELECT " & Product_Data.Gai_No & ",'" & Sql_Text(KubunNM_J) & "','" & Sql_Text(KubunNM_E) & "','" & Sql_Text(Key_nm_J) & "','" & Sql_Text(Key_nm_E) & "',0,'',"
                SQL_Value = SQL_Value & Null_Check(KariNM_table_data.Fields(0)) & ",'"
                SQL_Value = SQL_Value & Sql_Text(Null_Check(KariNM_table_data.Fields(1))) & "'," & Seq_NO_start
            Else
                SQL_Value = SQL_Value & " SELECT " & Product_Data.Gai_No & ",'" & Sql_Text(KubunNM_J) & "','" & Sql_Text(KubunNM_E) & "','" & Sql_Text(Key_nm_J) & "','" & Sql_Text(Key_nm_E) & "'," & Null_Check(KariNM_table_data.Fields(2)) & ",'',"
                SQL_Value = SQL_Value & Null_Check(KariNM_table_data.Fields(0)) & ",'"
                SQL_Value = SQL_Value & Sql_Text(Null_Check(KariNM_table_data.Fields(1))) & "'," & Seq_NO_start
            End If
            EcoMDB.Conect.Execute(SQL_Value)

            KariNM_table_data.MoveNext()
            Seq_NO_start = Seq_NO_start + 1
        Loop
        ' Processing and assembly rows are appended after the DS rows and continue the same
        ' numbering. Continuing the example, two processing keys and one assembly key would take
        ' 8, 9 and 10, and 11 is returned.
        KariNM_table_data.Close()

        '****************************************************************************************
        'TW750_製品ﾃﾞｰﾀｼｰﾄ_廃棄
        '****************************************************************************************
        Seq_NO_start = T7XX_Kakou_Kumi_Table_Create("TW750_製品ﾃﾞｰﾀｼｰﾄ_廃棄", Koumoku, Keijou_NO_Haiki, Seq_NO_start)
        T750_Table_Create1 = Seq_NO_start
    End Function

    '***********************************************************************************************************
    '　機能　：　Table750_製品ﾃﾞｰﾀｼｰﾄ_廃棄	のTable Data　Create
    '　返り値：　
    '　機能説明：　
    '　備考　：　
    '***********************************************************************************************************
    Public Function T750_Table_Create2(ByRef Keijou_NO_Haiki As Short, ByRef Seq_NO As Short) As Short
        ' No table is cleared here: site consumable rows are appended to TW750 after whatever
        ' Create1 wrote, numbered from the Seq_NO passed in.
        Dim Group_No As Short = Seq_NO
        Dim Seq_NO_start As Short = Seq_NO

        Dim SQL_Value As String
        '*********************************************************************************************
        '　サイト消耗品シート
        '*********************************************************************************************
        SQL_Value = ""
        ' Sums 台 of site consumables at the disposal stage per consumable class, 区分 and name key.
        ' The class names then become the category columns instead of 消費.
        SQL_Value = SQL_Value & " SELECT "
        SQL_Value = SQL_Value & " TM_サイト消耗品分類.サイト消耗品分類, "
        SQL_Value = SQL_Value & " TM_サイト消耗品分類.サイト消耗品分類英語, "
        SQL_Value = SQL_Value & " TT_サイト用シート_サイト消耗品.区分, "
        SQL_Value = SQL_Value & " TT_サイト用シート_サイト消耗品.名称項目キー, "
        SQL_Value = SQL_Value & " Sum(TT_サイト用シート_サイト消耗品.台)"
        SQL_Value = SQL_Value & " From "
        SQL_Value = SQL_Value & " TT_サイト用シート, "
        SQL_Value = SQL_Value & " TT_サイト用シート_サイト消耗品, "
        SQL_Value = SQL_Value & " TM_サイト消耗品分類"
        SQL_Value = SQL_Value & " Where "
        SQL_Value = SQL_Value & " TT_サイト用シート.製品分類NO = " & Product_Data.Gai_No & " And "
        SQL_Value = SQL_Value & " TT_サイト用シート.計上ステージNO = " & Keijou_NO_Haiki & " And "
        SQL_Value = SQL_Value & " TT_サイト用シート.サイト用シート名称NO = TT_サイト用シート_サイト消耗品.サイト用シート名称NO And "
        SQL_Value = SQL_Value & " TT_サイト用シート_サイト消耗品.サイト消耗品分類NO = TM_サイト消耗品分類.サイト消耗品分類NO"
        SQL_Value = SQL_Value & " GROUP BY "
        SQL_Value = SQL_Value & " TM_サイト消耗品分類.サイト消耗品分類, "
        SQL_Value = SQL_Value & " TM_サイト消耗品分類.サイト消耗品分類英語, "
        SQL_Value = SQL_Value & " TT_サイト用シート_サイト消耗品.区分, "
        SQL_Value = SQL_Value & " TT_サイト用シート_サイト消耗品.名称項目キー"

        Dim KariNM_table_data As New ADODB.Recordset
        Dim NM_table_data As ADODB.Recordset
        KariNM_table_data.Open(SQL_Value, EcoMDB.Conect, 1, 3, 1)
        '   変数の設定
        Dim Koumoku As String = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"
        Do Until KariNM_table_data.EOF
            SQL_Value = ""
            Dim Key_nm_J As String
            Dim Key_nm_E As String

            ' Same 区分 dispatch as in T750_Table_Create1, but here 区分 is field 2 and the key is
            ' field 3, because the class names occupy fields 0 and 1.
            If Null_Check(KariNM_table_data.Fields(2)) = DS項目区分.材料 Then
                SQL_Value = SQL_Value & " SELECT 原単位名称日本語, 原単位名称英語"
                SQL_Value = SQL_Value & " From TM_原単位選択"
                SQL_Value = SQL_Value & " WHERE 原単位キー = '" & Sql_Text(Null_Check(KariNM_table_data.Fields(3))) & "'"
            ElseIf Null_Check(KariNM_table_data.Fields(2)) = DS項目区分.エネルギ Then
                SQL_Value = SQL_Value & " SELECT 特性化係数名称日本語, 特性化係数名称英語, 縦軸キー"
                SQL_Value = SQL_Value & " From TM_特性化係数選択"
                SQL_Value = SQL_Value & " WHERE 特性化係数キー = '" & Sql_Text(Null_Check(KariNM_table_data.Fields(3))) & "'"
            ElseIf Null_Check(KariNM_table_data.Fields(2)) = DS項目区分.マテリアル Then
                SQL_Value = SQL_Value & " SELECT インベントリ名称日本語, インベントリ名称英語"
                SQL_Value = SQL_Value & " From TM_インベントリ"
                SQL_Value = SQL_Value & " WHERE インベントリキー = '" & Sql_Text(Null_Check(KariNM_table_data.Fields(3))) & "'"
            End If
            If SQL_Value <> "" Then
                NM_table_data = New ADODB.Recordset
                NM_table_data.Open(SQL_Value, EcoMDB.Conect, 1, 3, 1)
                If NM_table_data.RecordCount <> 0 Then
                    Key_nm_J = Null_Check(NM_table_data.Fields(0))
                    Key_nm_E = Null_Check(NM_table_data.Fields(1))
                Else
                    Key_nm_J = ""
                    Key_nm_E = ""
                End If
                NM_table_data.Close()
            Else
                Key_nm_J = ""
                Key_nm_E = ""
            End If
            Dim KubunNM_J As String
            Dim KubunNM_E As String
            ' Category names come from the row's consumable class, so rows of different classes
            ' carry different category text.
            KubunNM_J = Null_Check(KariNM_table_data.Fields(0))
            KubunNM_E = Null_Check(KariNM_table_data.Fields(1))

            SQL_Value = ""
            SQL_Value = SQL_Value & " INSERT INTO TW750_製品ﾃﾞｰﾀｼｰﾄ_廃棄 ( " & Koumoku & " )"
            ' An empty 台 sum is written as 0 through the inline If, matching the two-branch
            ' handling in T750_Table_Create1.
            SQL_Value = SQL_Value & " SELECT " & Product_Data.Gai_No & ",'" & Sql_Text(KubunNM_J) & "','" & Sql_Text(KubunNM_E) & "','" & Sql_Text(Key_nm_J) & "','" & Sql_Text(Key_nm_E) & "'," & If(Null_Check(KariNM_table_data.Fields(4)) = "", "0", Null_Check(KariNM_table_data.Fields(4))) & ",'',"
            SQL_Value = SQL_Value & Null_Check(KariNM_table_data.Fields(2)) & ",'"
            SQL_Value = SQL_Value & Sql_Text(Null_Check(KariNM_table_data.Fields(3))) & "'," & Seq_NO_start
            EcoMDB.Conect.Execute(SQL_Value)

            KariNM_table_data.MoveNext()
            Seq_NO_start = Seq_NO_start + 1
        Loop
        KariNM_table_data.Close()

        ' Returns the number after the last row written, so a caller can chain further appends
        ' after this one.
        T750_Table_Create2 = Seq_NO_start
    End Function

    '***********************************************************************************************************
    '　機能　：　Table750_製品ﾃﾞｰﾀｼｰﾄ_廃棄	のTable Data　Create	（　加工用　）
    '　返り値：　
    '　機能説明：　
    '　備考　：　
    '***********************************************************************************************************
    Public Function T7XX_Kakou_Kumi_Table_Create(ByRef Tabel_nm As String, ByRef Koumoku As String, ByRef Keijou_NO As Short, ByRef Seq_NO As Short) As Short
        ' Adds processing-form rows and then assembly-form rows to the table named by Tabel_nm for
        ' the given stage. Names come from TM_原単位選択 and quantities from the summed 質量 of the
        ' components.
        Dim SQL_Value As String

        SQL_Value = ""
        ' Totals component 質量 per representative processing key at the given stage. HAVING drops
        ' the empty key, and rows with a Null key are excluded as well, because comparing Null
        ' with '' is never true.
        SQL_Value = SQL_Value & " SELECT "
        SQL_Value = SQL_Value & " TT_製品用シート_構成部品.代表加工形態キー, "
        SQL_Value = SQL_Value & " Sum(TT_製品用シート_構成部品.質量)"
        SQL_Value = SQL_Value & " From "
        SQL_Value = SQL_Value & " TT_製品用シート_構成部品, "
        SQL_Value = SQL_Value & " TT_製品用シート"
        SQL_Value = SQL_Value & " Where "
        SQL_Value = SQL_Value & " TT_製品用シート_構成部品.製品分類NO = " & Product_Data.Gai_No & " And "
        SQL_Value = SQL_Value & " TT_製品用シート.計上ステージNO = " & Keijou_NO & " And "
        SQL_Value = SQL_Value & " TT_製品用シート_構成部品.製品用シート名称NO = TT_製品用シート.製品用シート名称NO"
        SQL_Value = SQL_Value & " GROUP BY "
        SQL_Value = SQL_Value & " TT_製品用シート_構成部品.代表加工形態キー "
        SQL_Value = SQL_Value & " HAVING TT_製品用シート_構成部品.代表加工形態キー <>''"

        Dim Kakou_table_data As New ADODB.Recordset
        Dim NM_table_data As ADODB.Recordset
        Kakou_table_data.Open(SQL_Value, EcoMDB.Conect, 1, 3, 1)

        Dim KubunNM_J As String
        Dim KubunNM_E As String

        ' Each processing key gets one row numbered Seq_NO. Seq_NO is ByRef, so the caller's
        ' variable advances along with the returned value.
        Do Until Kakou_table_data.EOF


            Dim Key_nm_J As String
            Dim Key_nm_E As String
            SQL_Value = ""
            SQL_Value = SQL_Value & " SELECT 原単位名称日本語, 原単位名称英語"
            SQL_Value = SQL_Value & " From TM_原単位選択"
            SQL_Value = SQL_Value & " WHERE 原単位キー = '" & Sql_Text(Null_Check(Kakou_table_data.Fields(0))) & "'"
            NM_table_data = New ADODB.Recordset
            NM_table_data.Open(SQL_Value, EcoMDB.Conect, 1, 3, 1)
            If NM_table_data.RecordCount <> 0 Then
                Key_nm_J = Null_Check(NM_table_data.Fields(0))
                Key_nm_E = Null_Check(NM_table_data.Fields(1))
            Else
                Key_nm_J = ""
                Key_nm_E = ""
            End If
            NM_table_data.Close()

            '区分名　......日本語（消費）
            KubunNM_J = "消費"
            ' The English category text is re-read for every row, with the same fallback as in
            ' T750_Table_Create1.
            SQL_Value = ""
            SQL_Value = SQL_Value & " SELECT データ区分英語 "
            SQL_Value = SQL_Value & " From TM_データ区分 "
            SQL_Value = SQL_Value & " WHERE データ区分 = '消費'"
            NM_table_data = New ADODB.Recordset
            NM_table_data.Open(SQL_Value, EcoMDB.Conect, 1, 3, 1)

            If NM_table_data.RecordCount <> 0 Then
                KubunNM_E = Null_Check(NM_table_data.Fields(0))
            Else
                KubunNM_E = "Consumption"
            End If
            NM_table_data.Close()

            SQL_Value = ""
            SQL_Value = SQL_Value & " INSERT INTO " & Tabel_nm & " ( " & Koumoku & " )"
            ' The 区分 column is always 0 here, the value used for TM_原単位選択 items, since both
            ' processing and assembly names come from that master.
            If Null_Check(Kakou_table_data.Fields(1)) = "" Then
                SQL_Value = SQL_Value & " SELECT " & Product_Data.Gai_No & ",'" & Sql_Text(KubunNM_J) & "','" & Sql_Text(KubunNM_E) & "','" & Sql_Text(Key_nm_J) & "','" & Sql_Text(Key_nm_E) & "',0,'',0,'"
                SQL_Value = SQL_Value & Sql_Text(Null_Check(Kakou_table_data.Fields(0))) & "'," & Seq_NO
            Else
                SQL_Value = SQL_Value & " SELECT " & Product_Data.Gai_No & ",'" & Sql_Text(KubunNM_J) & "','" & Sql_Text(KubunNM_E) & "','" & Sql_Text(Key_nm_J) & "','" & Sql_Text(Key_nm_E) & "'," & Null_Check(Kakou_table_data.Fields(1)) & ",'',0,'"
                SQL_Value = SQL_Value & Sql_Text(Null_Check(Kakou_table_data.Fields(0))) & "'," & Seq_NO
            End If
            EcoMDB.Conect.Execute(SQL_Value)

            '次のﾚｺｰﾄﾞへ
            Kakou_table_data.MoveNext()
            Seq_NO = Seq_NO + 1
        Loop

        Kakou_table_data.Close()

        ' The second pass repeats the same steps for 組立形態キー and continues the numbering where the
        ' processing rows stopped. When there were no processing keys, it starts at the Seq_NO
        ' passed in.
        SQL_Value = ""
        SQL_Value = SQL_Value & " SELECT "
        SQL_Value = SQL_Value & " TT_製品用シート_構成部品.組立形態キー, "
        SQL_Value = SQL_Value & " Sum(TT_製品用シート_構成部品.質量)"
        SQL_Value = SQL_Value & " From "
        SQL_Value = SQL_Value & " TT_製品用シート_構成部品, "
        SQL_Value = SQL_Value & " TT_製品用シート"
        SQL_Value = SQL_Value & " Where "
        SQL_Value = SQL_Value & " TT_製品用シート_構成部品.製品分類NO = " & Product_Data.Gai_No & " And "
        SQL_Value = SQL_Value & " TT_製品用シート.計上ステージNO = " & Keijou_NO & " And "
        SQL_Value = SQL_Value & " TT_製品用シート_構成部品.製品用シート名称NO = TT_製品用シート.製品用シート名称NO"
        SQL_Value = SQL_Value & " GROUP BY "
        SQL_Value = SQL_Value & " TT_製品用シート_構成部品.組立形態キー "
        SQL_Value = SQL_Value & " HAVING TT_製品用シート_構成部品.組立形態キー <>''"

        ' A new recordset is created because the previous one was closed after the first pass.
        Kakou_table_data = New ADODB.Recordset
        Kakou_table_data.Open(SQL_Value, EcoMDB.Conect, 1, 3, 1)

        Do Until Kakou_table_data.EOF
            Dim Key_nm_J As String
            Dim Key_nm_E As String
            SQL_Value = ""
            SQL_Value = SQL_Value & " SELECT 原単位名称日本語, 原単位名称英語"
            SQL_Value = SQL_Value & " From TM_原単位選択"
            SQL_Value = SQL_Value & " WHERE 原単位キー = '" & Sql_Text(Null_Check(Kakou_table_data.Fields(0))) & "'"
            NM_table_data = New ADODB.Recordset
            NM_table_data.Open(SQL_Value, EcoMDB.Conect, 1, 3, 1)
            If NM_table_data.RecordCount <> 0 Then
                Key_nm_J = Null_Check(NM_table_data.Fields(0))
                Key_nm_E = Null_Check(NM_table_data.Fields(1))
            Else
                Key_nm_J = ""
                Key_nm_E = ""
            End If
            NM_table_data.Close()

            '区分名
            KubunNM_J = "消費"
            SQL_Value = ""
            SQL_Value = SQL_Value & " SELECT データ区分英語 "
            SQL_Value = SQL_Value & " From TM_データ区分 "
            SQL_Value = SQL_Value & " WHERE データ区分 = '消費'"
            NM_table_data = New ADODB.Recordset
            NM_table_data.Open(SQL_Value, EcoMDB.Conect, 1, 3, 1)

            If NM_table_data.RecordCount <> 0 Then
                KubunNM_E = Null_Check(NM_table_data.Fields(0))
            Else
                KubunNM_E = "Consumption"
            End If
            NM_table_data.Close()

            SQL_Value = ""
            SQL_Value = SQL_Value & " INSERT INTO " & Tabel_nm & " ( " & Koumoku & " )"
            ' An empty mass sum is written as 0; otherwise the sum is inserted as it is.
            If Null_Check(Kakou_table_data.Fields(1)) = "" Then
                SQL_Value = SQL_Value & " SELECT " & Product_Data.Gai_No & ",'" & Sql_Text(KubunNM_J) & "','" & Sql_Text(KubunNM_E) & "','" & Sql_Text(Key_nm_J) & "','" & Sql_Text(Key_nm_E) & "',0,'',0,'"
                SQL_Value = SQL_Value & Sql_Text(Null_Check(Kakou_table_data.Fields(0))) & "'," & Seq_NO
            Else
                SQL_Value = SQL_Value & " SELECT " & Product_Data.Gai_No & ",'" & Sql_Text(KubunNM_J) & "','" & Sql_Text(KubunNM_E) & "','" & Sql_Text(Key_nm_J) & "','" & Sql_Text(Key_nm_E) & "'," & Null_Check(Kakou_table_data.Fields(1)) & ",'',0,'"
                SQL_Value = SQL_Value & Sql_Text(Null_Check(Kakou_table_data.Fields(0))) & "'," & Seq_NO
            End If
            EcoMDB.Conect.Execute(SQL_Value)

            '次のﾚｺｰﾄﾞへ
            Kakou_table_data.MoveNext()
            Seq_NO = Seq_NO + 1
        Loop
        Kakou_table_data.Close()

        ' Returns the number after the last assembly row, the same value now held in the caller's
        ' variable.
        T7XX_Kakou_Kumi_Table_Create = Seq_NO

    End Function

End Class
