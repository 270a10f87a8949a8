Option Strict Off
Option Explicit On
Partial Public Class C07_解析用データ計算

    '******************************************************************************
    '　機能：製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出テーブル作成
    '　戻値：0            - 正常
    '******************************************************************************
    ''' <summary>
    ''' The analysis twin of the C06 builders of the same name. The emissions of the material and
    ''' product stages are summed per 区分/キー from five sources (site emissions, then the 排出 rows
    ''' of logistics, use, disposal and recycling) into TW721, merged into T721 and written as
    ''' T721.TXT. One sequence number runs through all five sources, so T721 lists them in that
    ''' order. Always returns 0; database errors come out as exceptions.
    ''' </summary>
    Private Function 製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出テーブル作成() As Integer

        ' Item_名 is reused for each source SELECT, then for every INSERT in the loop, and finally
        ' for the merge into T721, so each use overwrites the text of the one before.
        Dim Item_名 As String
        Dim Where_Insert As String
        ' Source_名 holds the five SELECT statements at indexes 0 to 4, all built before any is
        ' run, and its order must match Source_Msg because the loop takes the query and the
        ' progress text with the same index n.
        Dim Source_名(4) As String
        Dim Source_Msg() As String = {"サイト排出物", "物流", "使用", "廃棄", "リサイクル"}
        Dim rs As ADODB.Recordset
        Dim strResult_M() As String
        Dim sJapanese, sEnglish As String
        ' Sequence_No is a Short, so the rows of all five sources together can be numbered up to
        ' 32767 before the increment overflows.
        Dim Sequence_No As Short
        Dim n As Integer

        処理経過表示更新("T721_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出テーブル作成")
        ' Both tables are emptied first; T721 sums every row of TW721.
        Table計算.Table_Data_Delete("T721_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出")
        ' T721 is cleared as well so the merge insert below does not add rows next to those of an
        ' earlier run.
        Table計算.Table_Data_Delete("TW721_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出")

        'サイト排出物 (its own classification master, no データ区分 filter)
        Item_名 = " SELECT "
        Item_名 = Item_名 & " TM_サイト排出物分類.サイト排出物分類, "
        Item_名 = Item_名 & " TM_サイト排出物分類.サイト排出物分類英語, "
        Item_名 = Item_名 & " TT_サイト用シート_サイト排出物.区分, "
        Item_名 = Item_名 & " TT_サイト用シート_サイト排出物.名称項目キー, "
        ' Site emissions sum 台 rather than 量, and that sum is written into the 量 column just like
        ' the other sources' quantities.
        Item_名 = Item_名 & " Sum(TT_サイト用シート_サイト排出物.台) "
        Item_名 = Item_名 & " From TT_サイト用シート_サイト排出物,TM_サイト排出物分類,TT_サイト用シート"
        Item_名 = Item_名 & " Where "
        Item_名 = Item_名 & " TT_サイト用シート_サイト排出物.サイト排出物分類NO = TM_サイト排出物分類.サイト排出物分類NO And "
        Item_名 = Item_名 & " TT_サイト用シート.製品分類NO = " & Product_Data.Prod_No & " And "
        Item_名 = Item_名 & " TT_サイト用シート.サイト用シート名称NO = TT_サイト用シート_サイト排出物.サイト用シート名称NO And "
        ' AND binds tighter than OR in SQL, so without these parentheses the second stage test
        ' would stand alone and take rows of that stage with no product or join condition.
        Item_名 = Item_名 & " (TT_サイト用シート.計上ステージNO = " & Keijou_NO_Zairyo & " OR "
        Item_名 = Item_名 & " TT_サイト用シート.計上ステージNO = " & Keijou_NO_Seihin & ")"
        Item_名 = Item_名 & " GROUP BY "
        Item_名 = Item_名 & " TM_サイト排出物分類.サイト排出物分類, "
        Item_名 = Item_名 & " TM_サイト排出物分類.サイト排出物分類英語, "
        Item_名 = Item_名 & " TT_サイト用シート_サイト排出物.区分, "
        Item_名 = Item_名 & " TT_サイト用シート_サイト排出物.名称項目キー"
        ' Groups come out in the order of the 行番号 of their first row, so the sequence numbers
        ' handed out in the loop follow the sheet's line order within this source.
        Item_名 = Item_名 & " ORDER BY First(TT_サイト用シート_サイト排出物.行番号)"
        Source_名(0) = Item_名

        '物流 (group code 1 only)
        Item_名 = " SELECT "
        Item_名 = Item_名 & " TM_データ区分.データ区分, "
        Item_名 = Item_名 & " TM_データ区分.データ区分英語, "
        Item_名 = Item_名 & " TT_物流シート_物流データ.区分, "
        Item_名 = Item_名 & " TT_物流シート_物流データ.名称項目キー, "
        Item_名 = Item_名 & " Sum(TT_物流シート_物流データ.量)"
        Item_名 = Item_名 & " From TT_物流シート,TT_物流シート_物流データ,TM_データ区分"
        Item_名 = Item_名 & " Where "
        Item_名 = Item_名 & " TT_物流シート_物流データ.データ区分NO = TM_データ区分.データ区分NO And "
        Item_名 = Item_名 & " TT_物流シート.物流シート名称NO = TT_物流シート_物流データ.物流シート名称NO And "
        Item_名 = Item_名 & " TT_物流シート.製品分類NO = " & Product_Data.Prod_No & " And "
        Item_名 = Item_名 & " (TT_物流シート.計上ステージNO = " & Keijou_NO_Zairyo & " OR "
        Item_名 = Item_名 & " TT_物流シート.計上ステージNO = " & Keijou_NO_Seihin & ") AND "
        ' Only logistics is limited to group code 1; the use, disposal and recycling queries take
        ' every group.
        Item_名 = Item_名 & " TT_物流シート_物流データ.グループコード = 1 And "
        ' Haisyutsu_NO is looked up in 計算処理_Button処理 before this builder is called; every source
        ' except site emissions keeps only rows of that data class.
        Item_名 = Item_名 & " TT_物流シート_物流データ.データ区分NO = " & Haisyutsu_NO
        Item_名 = Item_名 & " GROUP BY "
        Item_名 = Item_名 & " TM_データ区分.データ区分, "
        Item_名 = Item_名 & " TM_データ区分.データ区分英語, "
        Item_名 = Item_名 & " TT_物流シート_物流データ.区分, "
        Item_名 = Item_名 & " TT_物流シート_物流データ.名称項目キー"
        Item_名 = Item_名 & " ORDER BY First(TT_物流シート_物流データ.行番号)"
        Source_名(1) = Item_名

        '使用
        Item_名 = " SELECT "
        Item_名 = Item_名 & " TM_データ区分.データ区分, "
        Item_名 = Item_名 & " TM_データ区分.データ区分英語, "
        Item_名 = Item_名 & " TT_使用シート_使用データ.区分, "
        Item_名 = Item_名 & " TT_使用シート_使用データ.名称項目キー, "
        Item_名 = Item_名 & " Sum(TT_使用シート_使用データ.量)"
        Item_名 = Item_名 & " From TT_使用シート,TT_使用シート_使用データ,TM_データ区分"
        Item_名 = Item_名 & " Where "
        Item_名 = Item_名 & " TT_使用シート.製品分類NO = " & Product_Data.Prod_No & " And "
        Item_名 = Item_名 & " (TT_使用シート.計上ステージNO = " & Keijou_NO_Zairyo & " OR "
        Item_名 = Item_名 & " TT_使用シート.計上ステージNO = " & Keijou_NO_Seihin & ") AND "
        Item_名 = Item_名 & " TT_使用シート.使用シート名称NO = TT_使用シート_使用データ.使用シート名称NO And "
        Item_名 = Item_名 & " TT_使用シート_使用データ.データ区分NO = TM_データ区分.データ区分NO And "
        Item_名 = Item_名 & " TT_使用シート_使用データ.データ区分NO = " & Haisyutsu_NO
        Item_名 = Item_名 & " GROUP BY "
        ' 製品分類NO is grouped on but not selected, so this query still returns the same five columns
        ' in the same positions as the first two sources.
        Item_名 = Item_名 & " TT_使用シート.製品分類NO, "
        Item_名 = Item_名 & " TM_データ区分.データ区分, "
        Item_名 = Item_名 & " TM_データ区分.データ区分英語, "
        Item_名 = Item_名 & " TT_使用シート_使用データ.区分, "
        Item_名 = Item_名 & " TT_使用シート_使用データ.名称項目キー"
        Item_名 = Item_名 & " ORDER BY First(TT_使用シート_使用データ.行番号)"
        Source_名(2) = Item_名

        '廃棄
        Item_名 = " SELECT "
        Item_名 = Item_名 & " TM_データ区分.データ区分, "
        Item_名 = Item_名 & " TM_データ区分.データ区分英語, "
        Item_名 = Item_名 & " TT_廃棄シート_廃棄データ.区分, "
        Item_名 = Item_名 & " TT_廃棄シート_廃棄データ.名称項目キー, "
        Item_名 = Item_名 & " Sum(TT_廃棄シート_廃棄データ.量)"
        Item_名 = Item_名 & " From TT_廃棄シート,TT_廃棄シート_廃棄データ,TM_データ区分"
        Item_名 = Item_名 & " Where "
        Item_名 = Item_名 & " TT_廃棄シート.製品分類NO = " & Product_Data.Prod_No & " And "
        Item_名 = Item_名 & " (TT_廃棄シート.計上ステージNO = " & Keijou_NO_Zairyo & " OR "
        Item_名 = Item_名 & " TT_廃棄シート.計上ステージNO = " & Keijou_NO_Seihin & ") AND "
        Item_名 = Item_名 & " TT_廃棄シート.廃棄シート名称NO = TT_廃棄シート_廃棄データ.廃棄シート名称NO And "
        Item_名 = Item_名 & " TT_廃棄シート_廃棄データ.データ区分NO = TM_データ区分.データ区分NO And "
        Item_名 = Item_名 & " TT_廃棄シート_廃棄データ.データ区分NO = " & Haisyutsu_NO
        Item_名 = Item_名 & " GROUP BY "
        Item_名 = Item_名 & " TT_廃棄シート.製品分類NO, "
        Item_名 = Item_名 & " TM_データ区分.データ区分, "
        Item_名 = Item_名 & " TM_データ区分.データ区分英語, "
        Item_名 = Item_名 & " TT_廃棄シート_廃棄データ.区分, "
        Item_名 = Item_名 & " TT_廃棄シート_廃棄データ.名称項目キー"
        Item_名 = Item_名 & " ORDER BY First(TT_廃棄シート_廃棄データ.行番号)"
        Source_名(3) = Item_名

        'リサイクル
        Item_名 = " SELECT "
        Item_名 = Item_名 & " TM_データ区分.データ区分, "
        Item_名 = Item_名 & " TM_データ区分.データ区分英語, "
        Item_名 = Item_名 & " TT_リサイクルシート_リサイクルデータ.区分, "
        Item_名 = Item_名 & " TT_リサイクルシート_リサイクルデータ.名称項目キー, "
        Item_名 = Item_名 & " SUM(TT_リサイクルシート_リサイクルデータ.量)"
        Item_名 = Item_名 & " FROM TT_リサイクルシート,TT_リサイクルシート_リサイクルデータ,TM_データ区分"
        Item_名 = Item_名 & " WHERE "
        Item_名 = Item_名 & " TT_リサイクルシート.製品分類NO = " & Product_Data.Prod_No & " And "
        Item_名 = Item_名 & " (TT_リサイクルシート.計上ステージNO = " & Keijou_NO_Zairyo & " OR "
        Item_名 = Item_名 & " TT_リサイクルシート.計上ステージNO = " & Keijou_NO_Seihin & ") AND "
        Item_名 = Item_名 & " TT_リサイクルシート.リサイクルシート名称NO = TT_リサイクルシート_リサイクルデータ.リサイクルシート名称NO And "
        Item_名 = Item_名 & " TT_リサイクルシート_リサイクルデータ.データ区分NO = TM_データ区分.データ区分NO And "
        Item_名 = Item_名 & " TT_リサイクルシート_リサイクルデータ.データ区分NO = " & Haisyutsu_NO
        Item_名 = Item_名 & " GROUP BY "
        Item_名 = Item_名 & " TT_リサイクルシート.製品分類NO, "
        Item_名 = Item_名 & " TM_データ区分.データ区分, "
        Item_名 = Item_名 & " TM_データ区分.データ区分英語, "
        Item_名 = Item_名 & " TT_リサイクルシート_リサイクルデータ.区分, "
        Item_名 = Item_名 & " TT_リサイクルシート_リサイクルデータ.名称項目キー"
        Item_名 = Item_名 & " ORDER BY FIRST(TT_リサイクルシート_リサイクルデータ.行番号)"
        Source_名(4) = Item_名

        ' Every source returns 区分名日本語, 区分名英語, 区分, キー, Sum(量), in the order of Where_Insert.
        Where_Insert = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"
        Sequence_No = 1

        For n = 0 To 4
            処理経過表示更新(Source_Msg(n) & "データよりT721_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出データ作成")

            rs = New ADODB.Recordset
            ' Each source gets a new recordset, which is closed before the next source is opened.
            rs.Open(Source_名(n), EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

            ' When a source returns no rows the loop body never runs and Sequence_No is left as it
            ' was, so the next source carries on from the same number.
            Do Until rs.EOF
                ' When the master has no name for this 区分/キー, the names stay empty and the row
                ' is still written with its quantity.
                strResult_M = C07_KMST.GetName(CInt(Null_Check(rs.Fields(2))), Null_Check(rs.Fields(3)))
                ' GetName is keyed by 区分 converted to Integer and by the キー text; element 0 is
                ' used as the Japanese name and element 1 as the English name.
                If IsNothing(strResult_M) = False Then
                    sJapanese = strResult_M(0)
                    sEnglish = strResult_M(1)
                Else
                    sJapanese = ""
                    sEnglish = ""
                End If

                Item_名 = " INSERT INTO TW721_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出 ( " & Where_Insert & " )"
                ' Single quotes in names and keys are doubled so they stay inside the SQL string
                ' literals, while the quantity is appended unquoted as a number.
                Item_名 = Item_名 & " SELECT " & Product_Data.Prod_No & ",'" & Replace(Null_Check(rs.Fields(0)), "'", "''") & "','" & Replace(Null_Check(rs.Fields(1)), "'", "''") & "','" & Replace(sJapanese, "'", "''") & "','" & Replace(sEnglish, "'", "''") & "'," & Null_Check(rs.Fields(4))
                ' 説明 is written as an empty string for every source.
                Item_名 = Item_名 & ",'',"
                ' 区分 goes in unquoted as a number and キー as quoted text, so a 区分 that is not
                ' numeric would break this statement.
                Item_名 = Item_名 & Null_Check(rs.Fields(2)) & ",'" & Replace(Null_Check(rs.Fields(3)), "'", "''") & "'," & Sequence_No
                EcoMDB.Conect.Execute(Item_名)

                rs.MoveNext()
                ' The number runs on across sources: if site emissions give three rows they get 1
                ' to 3, and the first logistics row gets 4.
                Sequence_No = Sequence_No + 1
            Loop

            rs.Close()
        Next n

        ' The same names, 区分 and キー from several sources merge into one row with the summed
        ' quantity and the earliest sequence number.
        Item_名 = " INSERT INTO "
        Item_名 = Item_名 & " T721_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出 ( 製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,シーケンスNO )"
        Item_名 = Item_名 & " SELECT "
        Item_名 = Item_名 & " 製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,Sum(量),説明,First(シーケンスNO)"
        Item_名 = Item_名 & " From TW721_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出"
        ' Rows merge only when all eight grouped columns match; for example a site row with
        ' sequence 2 and quantity 5 and a disposal row with sequence 9 and quantity 3 that share
        ' names, 区分 and キー become one T721 row with quantity 8 and sequence 2.
        Item_名 = Item_名 & " GROUP BY 製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,説明,区分,キー"
        ' This ordering only sets the insert order; the order of the output file depends on the
        ' sort column handed to File_Output.
        Item_名 = Item_名 & " ORDER BY First(シーケンスNO)"
        EcoMDB.Conect.Execute(Item_名)

        ' T721 has no 区分 or キー columns, and シーケンスநNO is given to File_Output as a separate
        ' argument instead of in this list.
        Where_Insert = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明"
        Call Table計算.File_Output("T721_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出", Where_Insert, vbTab, "T721", "シーケンスNO")

        ' The result is fixed at 0 on this path, and a failed query or insert leaves the method as
        ' an exception before it gets here.
        Return 0
    End Function

End Class
