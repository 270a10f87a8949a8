' Builds the site-emission data sheet table for one product classification by collecting summed
' quantities from five sources in turn: site-emission sheets, then logistics, usage, disposal and
' recycling sheets, each limited to the product's classification number and to the material and
' product recording stages. Each source's grouped rows get Japanese and English breakdown names
' from C06_KMST.GetName and are inserted one at a time into the work table TW721, numbered by a
' sequence counter shared by all five passes. The work rows are then regrouped into T721, summing
' quantities per name set and 区分/キー pair and keeping the earliest sequence number. T721 is finally
' written out through Table計算.File_Output in sequence order.
Option Strict Off
Option Explicit On

Imports ADODB

Partial Public Class C06_ラベル作成用データ計算

    '********************************************************************************************
    'プロパティ定義
    '********************************************************************************************

    '計上ステージの原料製品番号

    '************************************************************************************************
    '* 機能　　: ２次集計用データ作成処理
    '*
    '* 機能説明: ２次集計用テーブル作成の為の、２次ﾃｰﾌﾞﾙﾃﾞｰﾀ作成処理
    '*
    '* 戻り値　: なし
    '*
    '************************************************************************************************
    Private Function 製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出テーブル作成() As Integer

        ' Reused for each source's SELECT and then for every per-row INSERT built inside the
        ' loops.
        Dim SQL As String
        Dim FieldsName As String
        Dim RS1 As ADODB.Recordset

        Dim DataKubun_Jpn As String
        Dim DataKubun_Eng As String
        ' Numbers the rows across all five passes. As a Short it can reach at most 32767 before
        ' the increment raises an overflow.
        Dim Seq_NO As Short

        ' Two-element array from GetName: index 0 is the Japanese breakdown name and index 1 the
        ' English one. Nothing is handled below by storing empty names.
        Dim Name As String()

        With Me
            .処理経過表示更新("T721_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出テーブル作成")

            'サイト排出物データよりT721_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出データ作成
            Call Table計算.Table_Data_Delete("T721_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出")
            ' Both tables are emptied first. The final step groups every row of TW721, so leftover
            ' rows from an earlier run would be summed into the new result.
            Call Table計算.Table_Data_Delete("TW721_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出")

            ' Set once and never reset between sources, so site-emission rows get the lowest
            ' numbers, followed by logistics, usage, disposal and recycling rows. The final ORDER
            ' BY First(シーケンスNO) keeps that order in T721.
            Seq_NO = 1
            .処理経過表示更新("サイト排出物データよりT721_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出データ作成")

            ' The loop reads the result by position, so this column order is fixed: 0 category, 1
            ' English category, 2 区分, 3 名称項目キー, 4 summed quantity (here taken from the 台 column).
            SQL = " SELECT "
            SQL = SQL & " TM_サイト排出物分類.サイト排出物分類, "
            SQL = SQL & " TM_サイト排出物分類.サイト排出物分類英語, "
            SQL = SQL & " TT_サイト用シート_サイト排出物.区分, "
            SQL = SQL & " TT_サイト用シート_サイト排出物.名称項目キー, "
            SQL = SQL & " Sum(TT_サイト用シート_サイト排出物.台) "
            SQL = SQL & " From "
            SQL = SQL & " TT_サイト用シート_サイト排出物,TM_サイト排出物分類,TT_サイト用シート"
            SQL = SQL & " Where "
            SQL = SQL & " TT_サイト用シート_サイト排出物.サイト排出物分類NO = TM_サイト排出物分類.サイト排出物分類NO And "
            ' The classification and stage numbers are concatenated into the SQL text as bare
            ' numeric literals.
            SQL = SQL & " TT_サイト用シート.製品分類NO = " & .Product_Data.Gai_No & " And "
            SQL = SQL & " TT_サイト用シート.サイト用シート名称NO = TT_サイト用シート_サイト排出物.サイト用シート名称NO And "
            ' Rows from either stage qualify. Because the stage is not in GROUP BY, material-stage
            ' and product-stage amounts for the same item are added into one row.
            SQL = SQL & " (TT_サイト用シート.計上ステージNO = " & .Keijou_NO_Zairyo & " OR "
            SQL = SQL & " TT_サイト用シート.計上ステージNO = " & .Keijou_NO_Seihin & ")"
            SQL = SQL & " GROUP BY "
            SQL = SQL & " TM_サイト排出物分類.サイト排出物分類, "
            SQL = SQL & " TM_サイト排出物分類.サイト排出物分類英語, "
            SQL = SQL & " TT_サイト用シート_サイト排出物.区分, "
            SQL = SQL & " TT_サイト用シート_サイト排出物.名称項目キー"
            SQL = SQL & " ORDER BY "
            ' First is the Access SQL aggregate. Each group is placed by the 行番号 of one of its
            ' member rows, which keeps the sheet's row order instead of sorting by name.
            SQL = SQL & " First(TT_サイト用シート_サイト排出物.行番号)"


            RS1 = New ADODB.Recordset

            'レコードセットオープン
            RS1.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)

            ' Lists the ten TW721 columns in exactly the order the INSERT values are concatenated
            ' below. Reordering one without the other would put values into the wrong columns.
            FieldsName = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"

            Do Until RS1.EOF

                ' The 区分 value is converted with CInt and passed together with the item key. The
                ' returned names become the breakdown item columns.
                Name = .C06_KMST.GetName(CInt(Null_Check(RS1.Fields(2))), Null_Check(RS1.Fields(3)))

                ' A row with no names found is still inserted, with empty breakdown names, so its
                ' quantity is not lost.
                If IsNothing(Name) = False Then
                    DataKubun_Jpn = CType(Name(0), String)
                    DataKubun_Eng = CType(Name(1), String)
                Else
                    DataKubun_Eng = ""
                    DataKubun_Jpn = ""
                End If

                ' INSERT ... SELECT with literal values and no FROM inserts exactly one row per
                ' recordset row.
                SQL = " INSERT INTO TW721_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出 ( " & FieldsName & " )"
                ' Text values have single quotes doubled so that a name such as Men's becomes
                ' 'Men''s' and stays inside its literal. The classification number and the summed
                ' quantity are inserted unquoted as numbers.
                SQL = SQL & " SELECT " & .Product_Data.Gai_No & ",'" & Replace(Null_Check(RS1.Fields(0)), "'", "''") & "','" & Replace(Null_Check(RS1.Fields(1)), "'", "''") & "','" & Replace(DataKubun_Jpn, "'", "''") & "','" & Replace(DataKubun_Eng, "'", "''") & "'," & Null_Check(RS1.Fields(4))
                ' The 説明 column is filled with an empty string.
                SQL = SQL & ",'',"
                ' 区分 and キー are stored so that the final grouping keeps items with identical names
                ' but different keys apart. The current Seq_NO becomes this row's sequence number.
                SQL = SQL & Null_Check(RS1.Fields(2)) & ",'" & Replace(Null_Check(RS1.Fields(3)), "'", "''") & "'," & Seq_NO
                EcoMDB.Conect.Execute(SQL)


                ' The counter is advanced once per inserted row, so numbers stay consecutive
                ' across the pass.
                RS1.MoveNext()
                Seq_NO = Seq_NO + 1
            Loop

            RS1.Close()

            '物流データよりT721_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出データ作成
            .処理経過表示更新("物流データよりT721_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出データ作成")

            ' 物流シート
            SQL = " SELECT "
            ' The logistics pass has the same row shape as the first pass, but its quantity comes
            ' from 量. It keeps only group code 1 rows of the data classification Haisyutsu_NO.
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
            SQL = SQL & " TT_物流シート.製品分類NO = " & .Product_Data.Gai_No & " And "
            SQL = SQL & " (TT_物流シート.計上ステージNO = " & .Keijou_NO_Zairyo & " OR "
            SQL = SQL & " TT_物流シート.計上ステージNO = " & .Keijou_NO_Seihin & ") AND "
            SQL = SQL & " TT_物流シート_物流データ.グループコード = 1 And "
            SQL = SQL & " TT_物流シート_物流データ.データ区分NO = " & .Haisyutsu_NO

            SQL = SQL & " GROUP BY "
            SQL = SQL & " TM_データ区分.データ区分, "
            SQL = SQL & " TM_データ区分.データ区分英語, "
            SQL = SQL & " TT_物流シート_物流データ.区分, "
            SQL = SQL & " TT_物流シート_物流データ.名称項目キー"
            ' Orders by the first 行番号 of each group, as in the site-emission pass.
            SQL = SQL & " ORDER BY " & " First(TT_物流シート_物流データ.行番号)"

            RS1 = New ADODB.Recordset

            'レコードセットオープン
            RS1.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)

            ' Same ten-column list, matched to the INSERT below.
            FieldsName = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"

            Do Until RS1.EOF
                ' Same name lookup and fallback as in the first pass.
                Name = .C06_KMST.GetName(CInt(Null_Check(RS1.Fields(2))), Null_Check(RS1.Fields(3)))

                If IsNothing(Name) = False Then
                    DataKubun_Jpn = CType(Name(0), String)
                    DataKubun_Eng = CType(Name(1), String)
                Else
                    DataKubun_Eng = ""
                    DataKubun_Jpn = ""
                End If

                SQL = " INSERT INTO TW721_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出 ( " & FieldsName & " )"
                SQL = SQL & " SELECT " & .Product_Data.Gai_No & ",'" & Replace(Null_Check(RS1.Fields(0)), "'", "''") & "','" & Replace(Null_Check(RS1.Fields(1)), "'", "''") & "','" & Replace(DataKubun_Jpn, "'", "''") & "','" & Replace(DataKubun_Eng, "'", "''") & "'," & Null_Check(RS1.Fields(4))
                SQL = SQL & ",'',"
                SQL = SQL & Null_Check(RS1.Fields(2)) & ",'" & Replace(Null_Check(RS1.Fields(3)), "'", "''") & "'," & Seq_NO
                EcoMDB.Conect.Execute(SQL)


                RS1.MoveNext()
                Seq_NO = Seq_NO + 1
            Loop

            RS1.Close()

            '使用データからのレコード追加
            .処理経過表示更新("使用データよりT721_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出データ作成")

            '使用シート
            SQL = " SELECT "
            ' The usage pass mirrors the logistics pass without the group-code filter. 製品分類NO also
            ' appears in GROUP BY, but the WHERE clause fixes it to one value, so the groups are
            ' not split any further.
            SQL = SQL & " TM_データ区分.データ区分, "
            SQL = SQL & " TM_データ区分.データ区分英語, "
            SQL = SQL & " TT_使用シート_使用データ.区分, "
            SQL = SQL & " TT_使用シート_使用データ.名称項目キー, "
            SQL = SQL & " Sum(TT_使用シート_使用データ.量)"
            SQL = SQL & " From "
            SQL = SQL & " TT_使用シート,TT_使用シート_使用データ,TM_データ区分"
            SQL = SQL & " Where "
            SQL = SQL & " TT_使用シート.製品分類NO = " & .Product_Data.Gai_No & " And "
            SQL = SQL & " (TT_使用シート.計上ステージNO = " & .Keijou_NO_Zairyo & " OR "
            SQL = SQL & " TT_使用シート.計上ステージNO = " & .Keijou_NO_Seihin & ") AND "
            SQL = SQL & " TT_使用シート.使用シート名称NO = TT_使用シート_使用データ.使用シート名称NO And "
            SQL = SQL & " TT_使用シート_使用データ.データ区分NO = TM_データ区分.データ区分NO And "
            SQL = SQL & " TT_使用シート_使用データ.データ区分NO = " & .Haisyutsu_NO

            SQL = SQL & " GROUP BY "
            SQL = SQL & " TT_使用シート.製品分類NO, "
            SQL = SQL & " TM_データ区分.データ区分, "
            SQL = SQL & " TM_データ区分.データ区分英語, "
            SQL = SQL & " TT_使用シート_使用データ.区分, "
            SQL = SQL & " TT_使用シート_使用データ.名称項目キー"
            SQL = SQL & " ORDER BY First(TT_使用シート_使用データ.行番号)"

            RS1 = New ADODB.Recordset

            'レコードセットオープン
            RS1.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)

            FieldsName = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"

            Do Until RS1.EOF
                ' Same lookup, fallback and INSERT layout, continuing the shared sequence after
                ' the logistics rows.
                Name = .C06_KMST.GetName(CInt(Null_Check(RS1.Fields(2))), Null_Check(RS1.Fields(3)))

                If IsNothing(Name) = False Then
                    DataKubun_Jpn = CType(Name(0), String)
                    DataKubun_Eng = CType(Name(1), String)
                Else
                    DataKubun_Eng = ""
                    DataKubun_Jpn = ""
                End If

                SQL = " INSERT INTO TW721_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出 ( " & FieldsName & " )"
                SQL = SQL & " SELECT " & .Product_Data.Gai_No & ",'" & Replace(Null_Check(RS1.Fields(0)), "'", "''") & "','" & Replace(Null_Check(RS1.Fields(1)), "'", "''") & "','" & Replace(DataKubun_Jpn, "'", "''") & "','" & Replace(DataKubun_Eng, "'", "''") & "'," & Null_Check(RS1.Fields(4))
                SQL = SQL & ",'',"
                SQL = SQL & Null_Check(RS1.Fields(2)) & ",'" & Replace(Null_Check(RS1.Fields(3)), "'", "''") & "'," & Seq_NO
                EcoMDB.Conect.Execute(SQL)


                RS1.MoveNext()

                Seq_NO = Seq_NO + 1
            Loop

            RS1.Close()

            '廃棄データからのレコード追加
            .処理経過表示更新("廃棄データよりT721_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出データ作成")

            ' The disposal pass has the same filters and grouping as the usage pass, applied to
            ' the disposal sheet tables.
            SQL = " SELECT "
            SQL = SQL & " TM_データ区分.データ区分, "
            SQL = SQL & " TM_データ区分.データ区分英語, "
            SQL = SQL & " TT_廃棄シート_廃棄データ.区分, "
            SQL = SQL & " TT_廃棄シート_廃棄データ.名称項目キー, "
            SQL = SQL & " Sum(TT_廃棄シート_廃棄データ.量)"
            SQL = SQL & " From "
            SQL = SQL & " TT_廃棄シート,TT_廃棄シート_廃棄データ,TM_データ区分"
            SQL = SQL & " Where "
            SQL = SQL & " TT_廃棄シート.製品分類NO = " & .Product_Data.Gai_No & " And "
            SQL = SQL & " (TT_廃棄シート.計上ステージNO = " & .Keijou_NO_Zairyo & " OR "
            SQL = SQL & " TT_廃棄シート.計上ステージNO = " & .Keijou_NO_Seihin & ") AND "
            SQL = SQL & " TT_廃棄シート.廃棄シート名称NO = TT_廃棄シート_廃棄データ.廃棄シート名称NO And "
            SQL = SQL & " TT_廃棄シート_廃棄データ.データ区分NO = TM_データ区分.データ区分NO And "
            SQL = SQL & " TT_廃棄シート_廃棄データ.データ区分NO = " & .Haisyutsu_NO
            SQL = SQL & " GROUP BY "
            SQL = SQL & " TT_廃棄シート.製品分類NO, "
            SQL = SQL & " TM_データ区分.データ区分, "
            SQL = SQL & " TM_データ区分.データ区分英語, "
            SQL = SQL & " TT_廃棄シート_廃棄データ.区分, "
            SQL = SQL & " TT_廃棄シート_廃棄データ.名称項目キー"
            SQL = SQL & " ORDER BY First(TT_廃棄シート_廃棄データ.行番号)"


            RS1 = New ADODB.Recordset

            'レコードセットオープン
            RS1.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)

            FieldsName = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"

            Do Until RS1.EOF
                ' Names are resolved the same way, and the sequence continues after the usage
                ' rows.
                Name = .C06_KMST.GetName(CInt(Null_Check(RS1.Fields(2))), Null_Check(RS1.Fields(3)))

                If IsNothing(Name) = False Then
                    DataKubun_Jpn = CType(Name(0), String)
                    DataKubun_Eng = CType(Name(1), String)
                Else
                    DataKubun_Eng = ""
                    DataKubun_Jpn = ""
                End If


                SQL = " INSERT INTO TW721_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出 ( " & FieldsName & " )"
                SQL = SQL & " SELECT " & .Product_Data.Gai_No & ",'" & Replace(Null_Check(RS1.Fields(0)), "'", "''") & "','" & Replace(Null_Check(RS1.Fields(1)), "'", "''") & "','" & Replace(DataKubun_Jpn, "'", "''") & "','" & Replace(DataKubun_Eng, "'", "''") & "'," & Null_Check(RS1.Fields(4))
                SQL = SQL & ",'',"
                SQL = SQL & Null_Check(RS1.Fields(2)) & ",'" & Replace(Null_Check(RS1.Fields(3)), "'", "''") & "'," & Seq_NO
                EcoMDB.Conect.Execute(SQL)


                RS1.MoveNext()

                Seq_NO = Seq_NO + 1
            Loop

            RS1.Close()

            'リサイクルデータからのレコード追加
            .処理経過表示更新("リサイクルデータよりT721_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出データ作成")

            ' The recycling pass has the same filters and grouping as the usage and disposal
            ' passes, applied to the recycling sheet tables.
            SQL = " SELECT "
            SQL = SQL & " TM_データ区分.データ区分, "
            SQL = SQL & " TM_データ区分.データ区分英語, "
            SQL = SQL & " TT_リサイクルシート_リサイクルデータ.区分, "
            SQL = SQL & " TT_リサイクルシート_リサイクルデータ.名称項目キー, "
            SQL = SQL & " SUM(TT_リサイクルシート_リサイクルデータ.量)"
            SQL = SQL & " FROM "
            SQL = SQL & " TT_リサイクルシート,TT_リサイクルシート_リサイクルデータ,TM_データ区分"
            SQL = SQL & " WHERE "
            SQL = SQL & " TT_リサイクルシート.製品分類NO = " & .Product_Data.Gai_No & " And "
            SQL = SQL & " (TT_リサイクルシート.計上ステージNO = " & .Keijou_NO_Zairyo & " OR "
            SQL = SQL & " TT_リサイクルシート.計上ステージNO = " & .Keijou_NO_Seihin & ") AND "
            SQL = SQL & " TT_リサイクルシート.リサイクルシート名称NO = TT_リサイクルシート_リサイクルデータ.リサイクルシート名称NO And "
            SQL = SQL & " TT_リサイクルシート_リサイクルデータ.データ区分NO = TM_データ区分.データ区分NO And "
            SQL = SQL & " TT_リサイクルシート_リサイクルデータ.データ区分NO = " & .Haisyutsu_NO
            SQL = SQL & " GROUP BY "
            SQL = SQL & " TT_リサイクルシート.製品分類NO, "
            SQL = SQL & " TM_データ区分.データ区分, "
            SQL = SQL & " TM_データ区分.データ区分英語, "
            SQL = SQL & " TT_リサイクルシート_リサイクルデータ.区分, "
            SQL = SQL & " TT_リサイクルシート_リサイクルデータ.名称項目キー"
            SQL = SQL & " ORDER BY FIRST(TT_リサイクルシート_リサイクルデータ.行番号)"

            RS1 = New ADODB.Recordset

            'レコードセットオープン
            RS1.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)

            FieldsName = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"

            Do Until RS1.EOF

                ' Names are resolved the same way, and the sequence continues after the disposal
                ' rows.
                Name = .C06_KMST.GetName(CInt(Null_Check(RS1.Fields(2))), Null_Check(RS1.Fields(3)))

                If IsNothing(Name) = False Then
                    DataKubun_Jpn = CType(Name(0), String)
                    DataKubun_Eng = CType(Name(1), String)
                Else
                    DataKubun_Eng = ""
                    DataKubun_Jpn = ""
                End If

                SQL = " INSERT INTO TW721_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出 ( " & FieldsName & " )"
                SQL = SQL & " SELECT " & .Product_Data.Gai_No & ",'" & Replace(Null_Check(RS1.Fields(0)), "'", "''") & "','" & Replace(Null_Check(RS1.Fields(1)), "'", "''") & "','" & Replace(DataKubun_Jpn, "'", "''") & "','" & Replace(DataKubun_Eng, "'", "''") & "'," & Null_Check(RS1.Fields(4))
                SQL = SQL & ",'',"
                SQL = SQL & Null_Check(RS1.Fields(2)) & ",'" & Replace(Null_Check(RS1.Fields(3)), "'", "''") & "'," & Seq_NO
                EcoMDB.Conect.Execute(SQL)


                RS1.MoveNext()

                Seq_NO = Seq_NO + 1
            Loop

            RS1.Close()

            'ｻｲﾄ排出データ作成

            SQL = " INSERT INTO "
            ' Merges the work rows. Rows from different sources with the same names, 区分 and キー
            ' collapse into one row with summed quantities and the earliest sequence number. For
            ' example, a logistics row with quantity 3 and sequence 12 and a disposal row with
            ' quantity 2 and sequence 30 become one row with quantity 5 and sequence 12. 区分 and キー
            ' are grouped but not selected, so identical names with different keys stay as
            ' separate rows.
            SQL = SQL & " T721_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出 ( 製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,シーケンスNO )"
            SQL = SQL & " SELECT "
            SQL = SQL & " 製品分類NO,区分日本語, "
            SQL = SQL & " 区分英語,内訳項目日本語,内訳項目英語,Sum(量),説明,First(シーケンスNO)"
            SQL = SQL & " From "
            SQL = SQL & " TW721_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出"
            SQL = SQL & " GROUP BY 製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,説明,区分,キー"
            ' Orders the merged rows by the sequence each kept, preserving the source-by-source
            ' order.
            SQL = SQL & " ORDER BY First(シーケンスNO)"

            EcoMDB.Conect.Execute(SQL)

            'Tableデータの書込み
            FieldsName = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明"
            ' Writes only the seven display columns, tab-separated, sorted by シーケンスナンバー column
            ' シーケンスNO. The sequence, 区分 and キー columns are left out of the output.
            Call Table計算.File_Output("T721_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出", FieldsName, vbTab, "T721", "シーケンスNO")

        End With

        ' Returns 0 on every path that completes. Failures in the database calls are not caught
        ' here and pass to the caller as exceptions.
        Return 0

    End Function

End Class
