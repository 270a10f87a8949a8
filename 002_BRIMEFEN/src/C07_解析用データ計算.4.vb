' Builds the consumables table for the usage-stage product data sheet of the current product, then
' writes it to a tab-separated file. Disposal sheet totals and then recycle sheet totals are read
' for the product and usage stage, each grouped by data category, 区分 and name key. Each grouped
' row gets its names from C07_KMST.GetName and goes into the work table TW741 with a running
' sequence number shared by both passes. The work table is then summed into T741 and exported
' through Table計算.File_Output.
Imports ADODB
Partial Public Class C07_解析用データ計算


#Region "製品ﾃﾞｰﾀｼｰﾄ_使用_消耗品テーブル作成()"
    '機能      :  T741_製品ﾃﾞｰﾀｼｰﾄ_使用_消耗品テーブル作成
    Public Function 製品ﾃﾞｰﾀｼｰﾄ_使用_消耗品テーブル作成() As Integer

        Dim MySQL As String
        Dim MyField As String
        Dim MyRecordset As Recordset
        '区分日本語
        Dim 区分日本語 As String
        '区分英語
        Dim 区分英語 As String
        Dim NAME As String
        Dim ROW As String
        'シーケンスNO
        Dim シーケンスNO As Short
        Dim WORK_Name() As String
        '処理経過表示
        Me.処理経過表示更新("T741_製品ﾃﾞｰﾀｼｰﾄ_使用_消耗品テーブル作成")

        '初期化処理(データ削除)
        Table計算.Table_Data_Delete("T741_製品ﾃﾞｰﾀｼｰﾄ_使用_消耗品")
        ' Both the final table and the work table are emptied first so rows left from an earlier
        ' run don't get added into the sums below.
        Table計算.Table_Data_Delete("TW741_製品ﾃﾞｰﾀｼｰﾄ_使用_消耗品")

        'シーケンスNO
        シーケンスNO = 1

        'レコードセット作成
        MySQL = " SELECT "
        MySQL = MySQL & " TM_データ区分.データ区分, "
        MySQL = MySQL & " TM_データ区分.データ区分英語, "
        MySQL = MySQL & " TT_廃棄シート_廃棄データ.区分, "
        MySQL = MySQL & " TT_廃棄シート_廃棄データ.名称項目キー, "
        MySQL = MySQL & " Sum(TT_廃棄シート_廃棄データ.量)"
        MySQL = MySQL & " From "
        MySQL = MySQL & " TT_廃棄シート,TT_廃棄シート_廃棄データ,TM_データ区分"
        MySQL = MySQL & " Where "
        ' Only sheets of the current product at the usage stage are read; both values are appended
        ' unquoted, as numbers.
        MySQL = MySQL & " TT_廃棄シート.製品分類NO = " & Product_Data.Prod_No & " And "
        MySQL = MySQL & " TT_廃棄シート.計上ステージNO = " & CStr(Keijou_NO_Shiyou) & " And "
        MySQL = MySQL & " TT_廃棄シート.廃棄シート名称NO = TT_廃棄シート_廃棄データ.廃棄シート名称NO And "
        MySQL = MySQL & " TT_廃棄シート_廃棄データ.データ区分NO = TM_データ区分.データ区分NO"
        MySQL = MySQL & " GROUP BY "
        MySQL = MySQL & " TT_廃棄シート.製品分類NO, "
        MySQL = MySQL & " TM_データ区分.データ区分, "
        MySQL = MySQL & " TM_データ区分.データ区分英語, "
        MySQL = MySQL & " TT_廃棄シート_廃棄データ.区分, "
        MySQL = MySQL & " TT_廃棄シート_廃棄データ.名称項目キー"
        MySQL = MySQL & " ORDER BY "
        ' Ordering each group by its first row number keeps the sheet's own input order, which the
        ' sequence number then records.
        MySQL = MySQL & " First(TT_廃棄シート_廃棄データ.行番号)"
        MyRecordset = New ADODB.Recordset
        MyRecordset.Open(MySQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

        ' Target columns in the order the values are appended below; 区分 and キー are kept only in
        ' the work table so the final grouping can still tell rows apart.
        MyField = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"

        Do Until MyRecordset.EOF

            'キー対応名称取得
            WORK_Name = Me.C07_KMST.GetName(CInt(Null_Check(MyRecordset.Fields(2))), Null_Check(MyRecordset.Fields(3)))
            ' If GetName returns Nothing for an unknown key, both name columns are left empty
            ' rather than failing; element 0 fills 内訳項目日本語 and element 1 fills 内訳項目英語.
            If Not IsNothing(WORK_Name) Then
                NAME = WORK_Name(0)
                ROW = WORK_Name(1)
            Else
                NAME = ""
                ROW = ""
            End If

            区分英語 = Null_Check(MyRecordset.Fields(0))
            区分日本語 = Null_Check(MyRecordset.Fields(1))

            MySQL = " INSERT INTO TW741_製品ﾃﾞｰﾀｼｰﾄ_使用_消耗品 ( " & MyField & " )"

            ' Text values have single quotes doubled so they stay inside their SQL literals; the
            ' summed quantity in field 4 goes in unquoted, and 説明 is always an empty string.
            MySQL = MySQL & " SELECT " & Product_Data.Prod_No & ",'" & Replace(区分英語, "'", "''") & "','" & _
                            Replace(区分日本語, "'", "''") & "','" & Replace(NAME, "'", "''") & "','" & Replace(ROW, "'", "''") & "'," & _
                            Null_Check(MyRecordset.Fields(4)) & ",'',"

            MySQL = MySQL & Null_Check(MyRecordset.Fields(2)) & ",'"
            MySQL = MySQL & Replace(Null_Check(MyRecordset.Fields(3)), "'", "''") & "',"
            MySQL = MySQL & CStr(シーケンスNO)

            'SQL実行
            EcoMDB.Conect.Execute(MySQL)

            MyRecordset.MoveNext()
            'シーケンスNO加算
            シーケンスNO = シーケンスNO + 1
        Loop

        MyRecordset.Close()

        ' Recycle sheets are read in the same way, but シーケンスNO is not reset. If the disposal pass
        ' inserted 3 rows numbered 1 to 3, the first recycle row gets 4, so recycle rows sort
        ' after disposal rows.
        MySQL = " SELECT "
        MySQL = MySQL & " TM_データ区分.データ区分, "
        MySQL = MySQL & " TM_データ区分.データ区分英語, "
        MySQL = MySQL & " TT_リサイクルシート_リサイクルデータ.区分, "
        MySQL = MySQL & " TT_リサイクルシート_リサイクルデータ.名称項目キー, "
        MySQL = MySQL & " Sum(TT_リサイクルシート_リサイクルデータ.量)"
        MySQL = MySQL & " From "
        MySQL = MySQL & " TT_リサイクルシート,TT_リサイクルシート_リサイクルデータ,TM_データ区分"
        MySQL = MySQL & " Where "
        MySQL = MySQL & " TT_リサイクルシート.製品分類NO = " & Product_Data.Prod_No & " And "
        MySQL = MySQL & " TT_リサイクルシート.計上ステージNO = " & CStr(Keijou_NO_Shiyou) & " And "
        MySQL = MySQL & " TT_リサイクルシート.リサイクルシート名称NO = TT_リサイクルシート_リサイクルデータ.リサイクルシート名称NO And "
        MySQL = MySQL & " TT_リサイクルシート_リサイクルデータ.データ区分NO = TM_データ区分.データ区分NO"
        MySQL = MySQL & " GROUP BY "
        MySQL = MySQL & " TT_リサイクルシート.製品分類NO, "
        MySQL = MySQL & " TM_データ区分.データ区分, "
        MySQL = MySQL & " TM_データ区分.データ区分英語, "
        MySQL = MySQL & " TT_リサイクルシート_リサイクルデータ.区分, "
        MySQL = MySQL & " TT_リサイクルシート_リサイクルデータ.名称項目キー"
        MySQL = MySQL & " ORDER BY "
        MySQL = MySQL & " First(TT_リサイクルシート_リサイクルデータ.行番号)"

        MyRecordset = New ADODB.Recordset
        MyRecordset.Open(MySQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

        MyField = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"

        Do Until MyRecordset.EOF

            'キー対応名称取得
            WORK_Name = Me.C07_KMST.GetName(CInt(Null_Check(MyRecordset.Fields(2))), Null_Check(MyRecordset.Fields(3)))
            If Not IsNothing(WORK_Name) Then
                NAME = WORK_Name(0)
                ROW = WORK_Name(1)
            Else
                NAME = ""
                ROW = ""
            End If

            区分英語 = Null_Check(MyRecordset.Fields(0))
            区分日本語 = Null_Check(MyRecordset.Fields(1))

            MySQL = " INSERT INTO TW741_製品ﾃﾞｰﾀｼｰﾄ_使用_消耗品 ( " & MyField & " )"
            MySQL = MySQL & " SELECT " & Product_Data.Prod_No & ",'" & Replace(区分英語, "'", "''") & "','" & _
                            Replace(区分日本語, "'", "''") & "','" & Replace(NAME, "'", "''") & "','" & Replace(ROW, "'", "''") & "'," & _
                            Null_Check(MyRecordset.Fields(4)) & ",'',"
            MySQL = MySQL & Null_Check(MyRecordset.Fields(2)) & ",'"
            MySQL = MySQL & Replace(Null_Check(MyRecordset.Fields(3)), "'", "''") & "',"
            MySQL = MySQL & CStr(シーケンスNO)

            'SQL実行
            EcoMDB.Conect.Execute(MySQL)
            MyRecordset.MoveNext()

            'シーケンスNO加算
            シーケンスNO = シーケンスNO + 1

        Loop

        MyRecordset.Close()

        'INSERT INTO句 
        MySQL = " INSERT INTO T741_製品ﾃﾞｰﾀｼｰﾄ_使用_消耗品 (製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,シーケンスNO )"

        ' Rows that share every grouping column are merged. A disposal row of 2.0 and a recycle
        ' row of 0.5 with the same category, names, 区分 and key become one row of 2.5, which keeps
        ' the first sequence number found in its group.
        MySQL = MySQL & " SELECT 製品分類NO,区分日本語,区分英語, "
        MySQL = MySQL & " 内訳項目日本語,内訳項目英語,Sum(量),説明,First(シーケンスNO)"
        MySQL = MySQL & " From TW741_製品ﾃﾞｰﾀｼｰﾄ_使用_消耗品"
        MySQL = MySQL & " GROUP BY "
        ' Grouping on 区分 and キー, although neither is output, stops different keys that happen to
        ' have equal names from being merged.
        MySQL = MySQL & " 製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,説明,区分,キー"

        MySQL = MySQL & " ORDER BY First(シーケンスNO)"

        'SQLの実行
        EcoMDB.Conect.Execute(MySQL)

        ' The exported columns leave out シーケンスNO; it is passed separately as the sort column for
        ' the file.
        MyField = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明"

        'ファイル出力
        Table計算.File_Output("T741_製品ﾃﾞｰﾀｼｰﾄ_使用_消耗品", MyField, vbTab, "T741", "シーケンスNO")

        ' Always returns 0; database errors are not caught here and reach the caller.
        Return 0

    End Function
#End Region

End Class
