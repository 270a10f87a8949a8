''' <summary>
''' Builds the stage-4 tables T400 to T441 for the product held in Product_Data and exports each one
''' through Table計算.File_Output, tab-separated. Every Sub follows the same path: it empties its
''' target with Table_Data_Delete, then queries source sheets over EcoMDB.Conect, filtered by
''' Prod_No and the Bukumi_Sheet_Get condition. It inserts converted rows one statement at a time,
''' then exports. The record Subs (T410, T420, T430, T440) store a row count read from the matching
''' detail table (T411, T421, T431, T441) as it stands when called, so the caller's order for each
''' pair decides which data the count reflects.
''' </summary>
Friend Class C07_解析用データ計算_Table4

    ''' <summary>
    ''' Helper used by every Sub to empty its target table, count detail rows and export the
    ''' finished table. It must be assigned before any Sub runs, because each Sub calls it first.
    ''' </summary>
    Public Table計算 As C07_Table計算
    ''' <summary>
    ''' Supplies the product number, which is appended unquoted into every WHERE clause as a numeric
    ''' literal. It also supplies the 部組 condition that Bukumi_Sheet_Get returns for a given
    ''' alias-qualified column. Both must be ready before any Sub runs.
    ''' </summary>
    Public Product_Data As C07_解析項目

    '*******************************************************************************
    'モジュール名　：T400_Table_Create
    '機能　：T400 ステージ用_内訳概要作成
    '返り値　：なし
    'stage4:Ver.1.00 
    '*******************************************************************************
    Public Sub T400_Table_Create()

        '-------------------------------------------------------------------------------
        '変数定義
        '-------------------------------------------------------------------------------
        Dim Inser_ID As New System.Text.StringBuilder() '追加文字列
        ' Column list used twice: as the INSERT target and as the export column list. Its nine
        ' names must stay in the same order as the nine expressions in the SELECT below.
        Dim Select_Mem As String '項目名


        '-------------------------------------------------------------------------------
        'サーバーから比較テーブルコピー
        '-------------------------------------------------------------------------------
        Select_Mem = ""
        Select_Mem += "製品分類NO,"
        Select_Mem += "実施者名,"
        Select_Mem += "記入完了日,"
        Select_Mem += "報告場所名,"
        Select_Mem += "調査期間,"
        Select_Mem += "開始月,"
        Select_Mem += "終了月,"
        Select_Mem += "部組NO,"
        Select_Mem += "部組名称"

        With Table計算
            ' Emptying first stops the INSERT ... SELECT from adding a second copy of rows left
            ' from an earlier run.
            .Table_Data_Delete("T400_ステージ用_内訳概要")
            Inser_ID.Append("INSERT INTO T400_ステージ用_内訳概要 ( ")
            Inser_ID.Append(Select_Mem)
            Inser_ID.Append(" )")
            Inser_ID.Append(" SELECT ")
            Inser_ID.Append(" B.製品分類NO,")
            Inser_ID.Append(" B.実施者名,")
            Inser_ID.Append(" B.記入完了日,")
            Inser_ID.Append(" B.報告場所名,")
            Inser_ID.Append(" B.調査期間,")
            ' Evaluated inside the database query. A value that is not a date becomes an empty
            ' string, and a date becomes year/month text in yyyy/MM form, so the target column
            ' receives text either way.
            Inser_ID.Append(" IIf(IsDate([B.開始月]) = False,'', Format([B.開始月], 'yyyy/MM')),")
            Inser_ID.Append(" IIf(IsDate([B.終了月]) = False,'', Format([B.終了月], 'yyyy/MM')),")
            Inser_ID.Append(" A.部組No,A.部組名称")
            ' Comma join with the link in WHERE, so every 部組 row of the product pairs with every
            ' overview row of the same product. For example, two 部組 rows and one overview row give
            ' two inserted rows.
            Inser_ID.Append(" FROM TT_部組管理 A,TT_ステージ用内訳概要 B")
            Inser_ID.Append(" WHERE A.製品分類NO = B.製品分類NO ")
            ' Prod_No goes in without quotes, so 製品分類NO is compared as a number.
            Inser_ID.Append(" AND A.製品分類NO = " & Product_Data.Prod_No)
            ' The returned text sits straight after AND, so it has to be a complete condition on
            ' the column passed in. Other Subs pass A. or C. to match their own aliases.
            Inser_ID.Append(" AND " & Product_Data.Bukumi_Sheet_Get("A.部組No"))
            ' Runs the whole copy as one statement on the shared connection; no recordset is
            ' opened for this table.
            EcoMDB.Conect.Execute(Inser_ID.ToString)

            ' Exports with the same column list, tab-separated, under "T400". The last argument is
            ' empty here, whereas the detail tables pass a column list.
            .File_Output("T400_ステージ用_内訳概要", Select_Mem, vbTab, "T400", "")
        End With
    End Sub

    '**************************************************************************
    ' モジュール名　：T410_Table_Create
    ' 機能　：T410 ステージ用_物流レコード情報作成
    ' 返り値　：なし
    ' 備考　：stage4:Ver.1.00
    '**************************************************************************
    Public Sub T410_Table_Create()

        '-------------------------------------------------------------------------------
        '変数定義
        '-------------------------------------------------------------------------------
        Dim Select_Mem As String '項目名
        ' Holds the sheet query first; once the recordset is open it is cleared and reused for
        ' each row's INSERT.
        Dim Selct_ID As New System.Text.StringBuilder() '実行用SQL
        Dim Recsetn As ADODB.Recordset
        ' Per-sheet count of detail rows, written into the sixth insert column.
        Dim RecordCNT As Integer '格納レコード件数


        '-------------------------------------------------------------------------------
        'サーバーから比較テーブルコピー
        '-------------------------------------------------------------------------------
        Table計算.Table_Data_Delete("T410_ステージ用_物流レコード情報")
        ' The six columns are read back by position (Fields(0) to Fields(5)) in the loop, so
        ' adding or reordering columns here shifts every value in the inserts below.
        Selct_ID.Append("SELECT A.物流シート名称NO,A.物流シート名称,A.計上ステージNO,B.計上ステージ,C.部組名称,A.影響種別")
        ' Inner comma join: a sheet whose 計上ステージNO has no row in TM_計上ステージ, or whose 部組NO has no
        ' row in TT_部組管理, never reaches T410.
        Selct_ID.Append(" From TT_物流シート A, TM_計上ステージ B, TT_部組管理 C")
        Selct_ID.Append(" WHERE A.製品分類NO=" & Product_Data.Prod_No)
        Selct_ID.Append(" AND A.計上ステージNO=B.計上ステージNO AND A.部組NO=C.部組No AND ")
        Selct_ID.Append(Product_Data.Bukumi_Sheet_Get("A.部組NO"))
        ' Rows are inserted in this order of 部組, stage and sheet number.
        Selct_ID.Append(" ORDER BY A.部組NO,A.計上ステージNO,A.物流シート名称NO")
        Recsetn = New ADODB.Recordset
        ' Keyset cursor with optimistic locking; the loop below only reads it forward with
        ' MoveNext.
        Recsetn.Open(Selct_ID.ToString, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

        'サーバーから比較テーブルコピー
        Select_Mem = ""
        ' Eight columns. The sixth, T411レコード件数, takes the count computed per sheet rather than a
        ' source field.
        Select_Mem = Select_Mem & "製品分類NO"
        Select_Mem = Select_Mem & "," & "物流シート名称NO"
        Select_Mem = Select_Mem & "," & "物流シート名称"
        Select_Mem = Select_Mem & "," & "計上ステージNO"
        Select_Mem = Select_Mem & "," & "計上ステージ名"
        Select_Mem = Select_Mem & "," & "T411レコード件数"
        Select_Mem = Select_Mem & "," & "部組名称"
        Select_Mem = Select_Mem & "," & "影響種別"

        ' One INSERT per sheet. If the query returns nothing, T410 stays empty and is still
        ' exported.
        Do Until Recsetn.EOF = True

            RecordCNT = 0
            With Table計算
                ' Counts T411 rows for this product and sheet number. CShort raises an error when
                ' the sheet number is non-numeric or above 32767, which stops the Sub with T410
                ' only partly filled.
                RecordCNT = .Table_Cnt_Sheet("T411_ステージ用_物流情報", _
                                                                  Product_Data.Prod_No, "物流シート名称NO", CShort(Null_Check(Recsetn.Fields(0))))
            End With

            ' Empties the builder so the INSERT text does not follow the SELECT text already used
            ' to open the recordset.
            Selct_ID.Remove(0, Selct_ID.Length)

            ' A SELECT of literal values with no FROM clause yields exactly one row, so each pass
            ' adds one row.
            Selct_ID.Append("INSERT INTO T410_ステージ用_物流レコード情報 (" & Select_Mem & ")")
            Selct_ID.Append(" SELECT ")
            Selct_ID.Append(Product_Data.Prod_No) '1
            Selct_ID.Append(",")
            ' Numeric values (sheet number, stage number, count) are appended bare. An empty value
            ' would leave a gap such as ",," and the statement would fail to parse.
            Selct_ID.Append(Null_Check(Recsetn.Fields(0))) '2
            Selct_ID.Append(",'")
            ' Text values are passed through _Q and wrapped in single quotes.
            Selct_ID.Append(_Q(Null_Check(Recsetn.Fields(1)))) '3
            Selct_ID.Append("',")
            Selct_ID.Append(Null_Check(Recsetn.Fields(2))) '4
            Selct_ID.Append(",'")
            Selct_ID.Append(_Q(Null_Check(Recsetn.Fields(3)))) '5
            Selct_ID.Append("',")
            ' The Integer count is appended as decimal text; a count of 12 becomes 12.
            Selct_ID.Append(RecordCNT) '6
            Selct_ID.Append(",'")
            Selct_ID.Append(_Q(Null_Check(Recsetn.Fields(4)))) '7
            Selct_ID.Append("','")
            Selct_ID.Append(_Q(Null_Check(Recsetn.Fields(5)))) '8
            Selct_ID.Append("'")
            ' Each row is executed on its own, so rows inserted before a failing row stay in the
            ' table.
            EcoMDB.Conect.Execute(Selct_ID.ToString)

            Recsetn.MoveNext()
        Loop

        'クローズ
        Recsetn.Close()

        ' Exported after the recordset is closed, with the same eight columns that were inserted.
        Table計算.File_Output("T410_ステージ用_物流レコード情報", Select_Mem, vbTab, "T410", "")

    End Sub

    '**************************************************************************
    ' モジュール名　：T411_Table_Create
    ' 機能　：T411 ステージ用_物流情報作成
    ' 返り値　：なし
    ' 備考　：stage4:Ver.1.00
    '**************************************************************************
    Public Sub T411_Table_Create()

        '-------------------------------------------------------------------------------
        '変数定義
        '-------------------------------------------------------------------------------
        Dim Select_Mem As String '項目名
        Dim Selct_ID As New System.Text.StringBuilder() '実行用SQL
        Dim Inser_ID As New System.Text.StringBuilder() '追加文字列
        Dim Recsetn As ADODB.Recordset
        Dim RecsetD As ADODB.Recordset
        ' データ区分NO value that marks rows for the cycling treatment below. It comes from
        ' Data_Kubun_Get with the key "条件".
        Dim Tani_Kubun As Short
        Tani_Kubun = Table計算.Data_Kubun_Get("条件")

        '-------------------------------------------------------------------------------
        'サーバーから比較テーブルコピー
        '-------------------------------------------------------------------------------
        Table計算.Table_Data_Delete("T411_ステージ用_物流情報")
        ' Thirteen columns read by position: 0 product, 1 sheet, 2 group code, 3 row number, 4
        ' data kind name, 5 大項目, 6 中項目, 7 区分, 8 name key, 9 量, 10 description, 11 data kind
        ' number, 12 stage.
        Selct_ID.Append("SELECT ")
        Selct_ID.Append(" A.製品分類NO,")
        Selct_ID.Append(" A.物流シート名称NO,")
        Selct_ID.Append(" A.グループコード,")
        Selct_ID.Append(" A.行番号,")
        Selct_ID.Append(" B.データ区分,")
        Selct_ID.Append(" A.大項目,")
        Selct_ID.Append(" A.中項目,")
        Selct_ID.Append(" A.区分,")
        Selct_ID.Append(" A.名称項目キー,")
        Selct_ID.Append(" A.量,")
        Selct_ID.Append(" A.個別説明,")
        Selct_ID.Append(" B.データ区分NO,")
        Selct_ID.Append(" C.計上ステージNO")
        Selct_ID.Append(" FROM ")
        Selct_ID.Append(" TT_物流シート_物流データ A,TM_データ区分 B,TT_物流シート C")
        Selct_ID.Append(" WHERE ")
        Selct_ID.Append(" A.製品分類NO=" & Product_Data.Prod_No & " AND ")
        Selct_ID.Append(" A.データ区分NO=B.データ区分NO And ")
        ' C is linked to A on both product and sheet number.
        Selct_ID.Append(" A.製品分類NO=C.製品分類NO And ")
        Selct_ID.Append(" A.物流シート名称NO=C.物流シート名称NO AND ")
        Selct_ID.Append(Product_Data.Bukumi_Sheet_Get("C.部組NO"))
        Selct_ID.Append(" ORDER BY ")
        ' One_E advances in this order (stage, sheet, row), so changing the order changes which
        ' rows receive which condition name.
        Selct_ID.Append(" C.計上ステージNO,A.物流シート名称NO,A.行番号")
        Recsetn = New ADODB.Recordset
        Recsetn.Open(Selct_ID.ToString, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

        '数字を名称に変換
        Select_Mem = ""
        Select_Mem = Select_Mem & "製品分類NO"
        Select_Mem = Select_Mem & "," & "物流シート名称NO"
        Select_Mem = Select_Mem & "," & "グループコード"
        Select_Mem = Select_Mem & "," & "行番号"
        Select_Mem = Select_Mem & "," & "データ区分名"
        Select_Mem = Select_Mem & "," & "大項目"
        Select_Mem = Select_Mem & "," & "中項目"
        Select_Mem = Select_Mem & "," & "区分"
        Select_Mem = Select_Mem & "," & "名称項目"
        Select_Mem = Select_Mem & "," & "量"
        Select_Mem = Select_Mem & "," & "個別説明"
        Select_Mem = Select_Mem & "," & "計上ステージNO"
        ' Holds the lookup query for the current row; left empty, it means no lookup is made.
        Dim Yosoe As String = ""
        Dim RecsetD_Yo As ADODB.Recordset
        ' Counts rows whose データ区分NO equals Tani_Kubun, cycling 1 to 5 across the whole result
        ' rather than per sheet; rows of other kinds leave it unchanged. For example, seven such
        ' rows in sequence get 1, 2, 3, 4, 5, 1, 2.
        Dim One_E As Short = 1
        Dim Eto_Name As String

        Do Until Recsetn.EOF = True
            Yosoe = ""

            'ename.文字化け防止
            If CDbl(Null_Check(Recsetn.Fields(7))) = 0 Then
                ' The key goes through _Q and inside quotes, so it is compared as text.
                Yosoe = Yosoe & "SELECT 原単位名称日本語 From TM_原単位選択 WHERE 原単位キー = '" & _Q(Null_Check(Recsetn.Fields(8))) & "'"
            ElseIf CDbl(Null_Check(Recsetn.Fields(7))) = 1 Then
                Yosoe = Yosoe & "SELECT 特性化係数名称日本語 From TM_特性化係数選択 WHERE 特性化係数キー = '" & _Q(Null_Check(Recsetn.Fields(8))) & "'"
            ElseIf CDbl(Null_Check(Recsetn.Fields(7))) = 2 Then
                Yosoe = Yosoe & " SELECT インベントリ名称日本語 From TM_インベントリ WHERE インベントリキー = '" & _Q(Null_Check(Recsetn.Fields(8))) & "'"
            End If
            '単位の取り込み
            If Yosoe <> "" Then
                RecsetD_Yo = New ADODB.Recordset
                ' A fresh recordset is opened for each row and closed straight after reading, so
                ' only one lookup is open at a time.
                RecsetD_Yo.Open(Yosoe, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
                ' Takes the first column of the first row returned for the key.
                Eto_Name = Null_Check(RecsetD_Yo.Fields(0))
                RecsetD_Yo.Close()
            Else
                Eto_Name = ""
            End If


            ' Field 11 is the data kind number; only rows matching Tani_Kubun take the cycling
            ' branch.
            If CDbl(Null_Check(Recsetn.Fields(11))) = Tani_Kubun Then
                ' First position of each cycle: the row keeps the master-table name and is
                ' inserted without 量.
                If One_E = 1 Then
                    '件数
                    Inser_ID.Remove(0, Inser_ID.Length)
                    ' Column list spelled out because 量 is left out; the eleven values below
                    ' follow this list, not Select_Mem.
                    Inser_ID.Append("INSERT INTO T411_ステージ用_物流情報 ( 製品分類NO,物流シート名称NO,グループコード,行番号,データ区分名,大項目,中項目,区分,名称項目,個別説明,計上ステージNO ) ")
                    Inser_ID.Append(" VALUES(")
                    Inser_ID.Append(Null_Check(Recsetn.Fields(0)))
                    Inser_ID.Append(",")
                    Inser_ID.Append(Null_Check(Recsetn.Fields(1)))
                    Inser_ID.Append(",'")
                    Inser_ID.Append(_Q(Null_Check(Recsetn.Fields(2))))
                    Inser_ID.Append("',")
                    Inser_ID.Append(Null_Check(Recsetn.Fields(3)))
                    Inser_ID.Append(",'")
                    Inser_ID.Append(_Q(Null_Check(Recsetn.Fields(4))))
                    Inser_ID.Append("','")
                    Inser_ID.Append(_Q(Null_Check(Recsetn.Fields(5))))
                    Inser_ID.Append("','")
                    Inser_ID.Append(_Q(Null_Check(Recsetn.Fields(6))))
                    Inser_ID.Append("',")
                    Inser_ID.Append(Null_Check(Recsetn.Fields(7)))
                    Inser_ID.Append(",'")
                    Inser_ID.Append(_Q(Eto_Name))
                    Inser_ID.Append("','")
                    Inser_ID.Append(_Q(Null_Check(Recsetn.Fields(10))))
                    Inser_ID.Append("',")
                    Inser_ID.Append(Null_Check(Recsetn.Fields(12)))
                    Inser_ID.Append(")")
                    EcoMDB.Conect.Execute(Inser_ID.ToString)
                Else
                    ' Positions 2 to 5 replace the master-table name with 名称単位 from the
                    ' TM_ステージ物流条件 row whose 条件NO equals One_E, overwriting the earlier lookup.
                    Yosoe = ""
                    ' One_E is appended as a bare number; the third matching row of a cycle
                    ' queries 条件NO = 3.
                    Yosoe = Yosoe & "SELECT 名称単位 From TM_ステージ物流条件 WHERE 条件NO = " & One_E
                    RecsetD = New ADODB.Recordset
                    RecsetD.Open(Yosoe, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
                    Eto_Name = Null_Check(RecsetD.Fields(0))
                    RecsetD.Close()
                    '个数
                    Inser_ID.Remove(0, Inser_ID.Length)
                    Inser_ID.Append("INSERT INTO T411_ステージ用_物流情報 (" & Select_Mem & ")")
                    Inser_ID.Append(" VALUES(")
                    Inser_ID.Append(Null_Check(Recsetn.Fields(0)))
                    Inser_ID.Append(",")
                    Inser_ID.Append(Null_Check(Recsetn.Fields(1)))
                    Inser_ID.Append(",'")
                    Inser_ID.Append(_Q(Null_Check(Recsetn.Fields(2))))
                    Inser_ID.Append("',")
                    Inser_ID.Append(Null_Check(Recsetn.Fields(3)))
                    Inser_ID.Append(",'")
                    Inser_ID.Append(_Q(Null_Check(Recsetn.Fields(4))))
                    Inser_ID.Append("','")
                    Inser_ID.Append(_Q(Null_Check(Recsetn.Fields(5))))
                    Inser_ID.Append("','")
                    Inser_ID.Append(_Q(Null_Check(Recsetn.Fields(6))))
                    Inser_ID.Append("',")
                    Inser_ID.Append(Null_Check(Recsetn.Fields(7)))
                    Inser_ID.Append(",'")
                    Inser_ID.Append(_Q(Eto_Name))
                    Inser_ID.Append("',")
                    ' Positions 2 to 5 include 量 (field 9), unlike position 1.
                    Inser_ID.Append(Null_Check(Recsetn.Fields(9)))
                    Inser_ID.Append(",'")
                    Inser_ID.Append(_Q(Null_Check(Recsetn.Fields(10))))
                    Inser_ID.Append("',")
                    Inser_ID.Append(Null_Check(Recsetn.Fields(12)))
                    Inser_ID.Append(")")
                    EcoMDB.Conect.Execute(Inser_ID.ToString)
                End If
                ' Wraps after 5, so the sixth matching row starts again at 1 and takes the insert
                ' without quantity.
                If One_E = 5 Then
                    One_E = 1
                Else
                    One_E = One_E + 1
                End If

            Else
                ' Rows of any other data kind are inserted with all twelve columns and the
                ' master-table name.
                Inser_ID.Remove(0, Inser_ID.Length)
                Inser_ID.Append("INSERT INTO T411_ステージ用_物流情報 ( " & Select_Mem & " )")
                Inser_ID.Append(" VALUES(")
                Inser_ID.Append(Null_Check(Recsetn.Fields(0)))
                Inser_ID.Append(",")
                Inser_ID.Append(Null_Check(Recsetn.Fields(1)))
                Inser_ID.Append(",'")
                Inser_ID.Append(_Q(Null_Check(Recsetn.Fields(2))))
                Inser_ID.Append("',")
                Inser_ID.Append(Null_Check(Recsetn.Fields(3)))
                Inser_ID.Append(",'")
                Inser_ID.Append(_Q(Null_Check(Recsetn.Fields(4))))
                Inser_ID.Append("','")
                Inser_ID.Append(_Q(Null_Check(Recsetn.Fields(5))))
                Inser_ID.Append("','")
                Inser_ID.Append(_Q(Null_Check(Recsetn.Fields(6))))
                Inser_ID.Append("',")
                ' 区分, 量 and stage number are appended unquoted, so each must be numeric and
                ' non-empty.
                Inser_ID.Append(Null_Check(Recsetn.Fields(7)))
                Inser_ID.Append(",'")
                Inser_ID.Append(_Q(Eto_Name))
                Inser_ID.Append("',")
                Inser_ID.Append(Null_Check(Recsetn.Fields(9)))
                Inser_ID.Append(",'")
                Inser_ID.Append(_Q(Null_Check(Recsetn.Fields(10))))
                Inser_ID.Append("',")
                Inser_ID.Append(Null_Check(Recsetn.Fields(12)))
                Inser_ID.Append(")")
                EcoMDB.Conect.Execute(Inser_ID.ToString)
            End If

            Recsetn.MoveNext()
        Loop

        'クローズ
        Recsetn.Close()

        ' The export list drops 計上ステージNO, while the last File_Output argument still names it
        ' alongside sheet and row number.
        Select_Mem = ""
        Select_Mem = Select_Mem & "製品分類NO"
        Select_Mem = Select_Mem & "," & "物流シート名称NO"
        Select_Mem = Select_Mem & "," & "グループコード"
        Select_Mem = Select_Mem & "," & "行番号"
        Select_Mem = Select_Mem & "," & "データ区分名"
        Select_Mem = Select_Mem & "," & "大項目"
        Select_Mem = Select_Mem & "," & "中項目"
        Select_Mem = Select_Mem & "," & "区分"
        Select_Mem = Select_Mem & "," & "名称項目"
        Select_Mem = Select_Mem & "," & "量"
        Select_Mem = Select_Mem & "," & "個別説明"
        '出力
        Table計算.File_Output("T411_ステージ用_物流情報", Select_Mem, vbTab, "T411", "計上ステージNO,物流シート名称NO,行番号")

    End Sub

    '*******************************************************************************
    'モジュール名　：T420_Table_Create
    '機能　：T420 ステージ用_使用レコード情報作成
    '返り値　：なし
    'stage4:Ver.1.00 
    '*******************************************************************************
    Public Sub T420_Table_Create()

        '-------------------------------------------------------------------------------
        '変数定義
        '-------------------------------------------------------------------------------
        Dim Select_Mem As String '項目名
        Dim Selct_ID As New System.Text.StringBuilder() '実行用SQL
        Dim Recsetn As ADODB.Recordset
        Dim RecordCNT As Integer '格納レコード件数

        '-------------------------------------------------------------------------------
        'サーバーから比較テーブルコピー
        '-------------------------------------------------------------------------------
        Table計算.Table_Data_Delete("T420_ステージ用_使用レコード情報")
        ' Same shape as the T410 query, for use sheets; fields 0 to 5 are read by position below.
        Selct_ID.Append("SELECT A.使用シート名称NO,A.使用シート名称,A.計上ステージNO,B.計上ステージ,C.部組名称,A.影響種別")
        Selct_ID.Append(" From TT_使用シート A,TM_計上ステージ B, TT_部組管理 C")
        Selct_ID.Append(" WHERE A.製品分類NO = " & Product_Data.Prod_No)
        Selct_ID.Append(" AND A.計上ステージNO = B.計上ステージNO AND A.部組NO=C.部組No AND ")
        Selct_ID.Append(Product_Data.Bukumi_Sheet_Get("A.部組NO"))
        ' Insert order: 部組, stage, sheet.
        Selct_ID.Append(" ORDER BY A.部組NO,A.計上ステージNO, A.使用シート名称NO")
        Recsetn = New ADODB.Recordset
        Recsetn.Open(Selct_ID.ToString, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

        '数字を名称に変換
        Select_Mem = ""
        Select_Mem = Select_Mem & "製品分類NO"
        Select_Mem = Select_Mem & "," & "使用シート名称NO"
        Select_Mem = Select_Mem & "," & "使用シート名称"
        Select_Mem = Select_Mem & "," & "計上ステージNO"
        Select_Mem = Select_Mem & "," & "計上ステージ名"
        Select_Mem = Select_Mem & "," & "T421レコード件数"
        Select_Mem = Select_Mem & "," & "部組名称"
        Select_Mem = Select_Mem & "," & "影響種別"

        ' One INSERT per use sheet; an empty result still exports an empty table.
        Do Until Recsetn.EOF = True

            RecordCNT = 0

            With Table計算
                ' Counts T421 rows for this product and use-sheet number. CShort fails on
                ' non-numeric values or values above 32767.
                RecordCNT = .Table_Cnt_Sheet("T421_ステージ用_使用情報", _
                                                                 Product_Data.Prod_No, "使用シート名称NO", CShort(Null_Check(Recsetn.Fields(0))))
            End With

            Selct_ID.Remove(0, Selct_ID.Length)


            ' Uses VALUES(...) instead of a SELECT of literals. Either form adds one row, but this
            ' one needs the closing parenthesis appended at the end.
            Selct_ID.Append("INSERT INTO T420_ステージ用_使用レコード情報 ( " & Select_Mem & " )")
            Selct_ID.Append(" VALUES(")
            Selct_ID.Append(Product_Data.Prod_No) '1
            Selct_ID.Append(",")
            Selct_ID.Append(Null_Check(Recsetn.Fields(0))) '2
            Selct_ID.Append(",'")
            Selct_ID.Append(_Q(Null_Check(Recsetn.Fields(1)))) '3
            Selct_ID.Append("',")
            Selct_ID.Append(Null_Check(Recsetn.Fields(2))) '4
            Selct_ID.Append(",'")
            Selct_ID.Append(_Q(Null_Check(Recsetn.Fields(3)))) '5
            Selct_ID.Append("',")
            Selct_ID.Append(RecordCNT) '6
            Selct_ID.Append(",'")
            Selct_ID.Append(_Q(Null_Check(Recsetn.Fields(4)))) '7
            Selct_ID.Append("','")
            Selct_ID.Append(_Q(Null_Check(Recsetn.Fields(5)))) '8
            ' The closing quote and parenthesis end the VALUES list; dropping either breaks the
            ' statement.
            Selct_ID.Append("')")

            EcoMDB.Conect.Execute(Selct_ID.ToString)
            Recsetn.MoveNext()
        Loop

        'クローズ
        Recsetn.Close()

        ' Exported with the same eight columns that were inserted.
        Table計算.File_Output("T420_ステージ用_使用レコード情報", Select_Mem, vbTab, "T420", "")
    End Sub


    '**************************************************************************
    ' モジュール名　：T421_Table_Create
    ' 機能　：T421 ステージ用_使用情報作成
    ' 返り値　：なし
    ' 備考　：stage4:Ver.1.00
    '**************************************************************************
    Public Sub T421_Table_Create()

        '-------------------------------------------------------------------------------
        '変数定義
        '-------------------------------------------------------------------------------
        Dim Select_Mem As String '項目名
        Dim Selct_ID As New System.Text.StringBuilder() '実行用SQL
        Dim Inser_ID As New System.Text.StringBuilder() '追加文字列
        Dim Recsetn As ADODB.Recordset

        '-------------------------------------------------------------------------------
        'サーバーから比較テーブルコピー
        '-------------------------------------------------------------------------------
        Table計算.Table_Data_Delete("T421_ステージ用_使用情報")
        Selct_ID.Remove(0, Selct_ID.Length)
        ' Eleven columns read by position: 0 product, 1 sheet, 2 row number, 3 data kind name, 4
        ' 大項目, 5 中項目, 6 区分, 7 name key, 8 量, 9 description, 10 stage. There is no group code or
        ' data kind number, so no condition cycling happens here.
        Selct_ID.Append("SELECT ")
        Selct_ID.Append(" A.製品分類NO,")
        Selct_ID.Append(" A.使用シート名称NO,")
        Selct_ID.Append(" A.行番号,")
        Selct_ID.Append(" B.データ区分,")
        Selct_ID.Append(" A.大項目,")
        Selct_ID.Append(" A.中項目,")
        Selct_ID.Append(" A.区分,")
        Selct_ID.Append(" A.名称項目キー,")
        Selct_ID.Append(" A.量,")
        Selct_ID.Append(" A.個別説明,")
        Selct_ID.Append(" C.計上ステージNO")
        Selct_ID.Append(" From ")
        Selct_ID.Append(" TT_使用シート_使用データ A,TM_データ区分 B,TT_使用シート C")
        Selct_ID.Append(" Where ")
        Selct_ID.Append(" A.製品分類NO=" & Product_Data.Prod_No & " AND ")
        Selct_ID.Append(" A.データ区分NO=B.データ区分NO AND ")
        ' C is linked to A on sheet number only.
        Selct_ID.Append(" A.使用シート名称NO = C.使用シート名称NO AND ")
        Selct_ID.Append(Product_Data.Bukumi_Sheet_Get("C.部組NO"))
        Selct_ID.Append(" ORDER BY ")
        Selct_ID.Append(" C.計上ステージNO, ")
        Selct_ID.Append(" A.使用シート名称NO, ")
        Selct_ID.Append(" A.行番号")
        Recsetn = New ADODB.Recordset
        Recsetn.Open(Selct_ID.ToString, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

        '数字を名称に変換
        Select_Mem = ""
        Select_Mem = Select_Mem & "製品分類NO"
        Select_Mem = Select_Mem & "," & "使用シート名称NO"
        Select_Mem = Select_Mem & "," & "行番号"
        Select_Mem = Select_Mem & "," & "データ区分名"
        Select_Mem = Select_Mem & "," & "大項目"
        Select_Mem = Select_Mem & "," & "中項目"
        Select_Mem = Select_Mem & "," & "区分"
        Select_Mem = Select_Mem & "," & "名称項目"
        Select_Mem = Select_Mem & "," & "量"
        Select_Mem = Select_Mem & "," & "個別説明"
        ' Eleven insert columns including the stage; the export list is rebuilt without it.
        Select_Mem = Select_Mem & "," & "計上ステージNO"
        Dim Yosoe As String = ""

        Dim RecsetD_Yo As ADODB.Recordset
        Dim Eto_Name As String

        Do Until Recsetn.EOF = True
            Yosoe = ""
            'ename.文字化け防止
            If CDbl(Null_Check(Recsetn.Fields(6))) = 0 Then
                Yosoe = Yosoe & "SELECT 原単位名称日本語 From TM_原単位選択 WHERE 原単位キー = '" & _Q(Null_Check(Recsetn.Fields(7))) & "'"
            ElseIf CDbl(Null_Check(Recsetn.Fields(6))) = 1 Then
                Yosoe = Yosoe & "SELECT 特性化係数名称日本語 From TM_特性化係数選択 WHERE 特性化係数キー = '" & _Q(Null_Check(Recsetn.Fields(7))) & "'"
            ElseIf CDbl(Null_Check(Recsetn.Fields(6))) = 2 Then
                Yosoe = Yosoe & "SELECT インベントリ名称日本語 From TM_インベントリ WHERE インベントリキー = '" & _Q(Null_Check(Recsetn.Fields(7))) & "'"
            End If
            '単位の取り込み
            If Yosoe <> "" Then
                RecsetD_Yo = New ADODB.Recordset
                RecsetD_Yo.Open(Yosoe, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
                Eto_Name = Null_Check(RecsetD_Yo.Fields(0))
                RecsetD_Yo.Close()
            Else
                Eto_Name = ""
            End If

            ' Every row is inserted with all eleven columns, including 量 from field 8.
            Inser_ID.Remove(0, Inser_ID.Length)
            Inser_ID.Append("INSERT INTO T421_ステージ用_使用情報 ( " & Select_Mem & " )")
            Inser_ID.Append(" VALUES(")
            Inser_ID.Append(Null_Check(Recsetn.Fields(0)))
            Inser_ID.Append(",")
            Inser_ID.Append(Null_Check(Recsetn.Fields(1)))
            Inser_ID.Append(",")
            Inser_ID.Append(Null_Check(Recsetn.Fields(2)))
            Inser_ID.Append(",'")
            Inser_ID.Append(_Q(Null_Check(Recsetn.Fields(3))))
            Inser_ID.Append("','")
            Inser_ID.Append(_Q(Null_Check(Recsetn.Fields(4))))
            Inser_ID.Append("','")
            Inser_ID.Append(_Q(Null_Check(Recsetn.Fields(5))))
            Inser_ID.Append("',")
            ' 区分, 量 and stage number are appended unquoted, so each must be numeric and non-empty.
            Inser_ID.Append(Null_Check(Recsetn.Fields(6)))
            Inser_ID.Append(",'")
            Inser_ID.Append(_Q(Eto_Name))
            Inser_ID.Append("',")
            Inser_ID.Append(Null_Check(Recsetn.Fields(8)))
            Inser_ID.Append(",'")
            Inser_ID.Append(_Q(Null_Check(Recsetn.Fields(9))))
            Inser_ID.Append("',")
            Inser_ID.Append(Null_Check(Recsetn.Fields(10)))
            Inser_ID.Append(")")

            ' Executed per row; rows already inserted stay if a later row fails.
            EcoMDB.Conect.Execute(Inser_ID.ToString)
            Recsetn.MoveNext()
        Loop

        'クローズ
        Recsetn.Close()
        ' The export list leaves out 計上ステージNO, which is named again in the last File_Output
        ' argument.
        Select_Mem = ""
        Select_Mem = Select_Mem & "製品分類NO"
        Select_Mem = Select_Mem & "," & "使用シート名称NO"
        Select_Mem = Select_Mem & "," & "行番号"
        Select_Mem = Select_Mem & "," & "データ区分名"
        Select_Mem = Select_Mem & "," & "大項目"
        Select_Mem = Select_Mem & "," & "中項目"
        Select_Mem = Select_Mem & "," & "区分"
        Select_Mem = Select_Mem & "," & "名称項目"
        Select_Mem = Select_Mem & "," & "量"
        Select_Mem = Select_Mem & "," & "個別説明"
        Table計算.File_Output("T421_ステージ用_使用情報", Select_Mem, vbTab, "T421", "計上ステージNO,使用シート名称NO,行番号")

    End Sub

    '*******************************************************************************
    'モジュール名　：T430_Table_Create
    '機能　：T430 ステージ用_廃棄レコード情報作成
    '返り値　：なし
    'stage4:Ver.1.00 
    '*******************************************************************************
    Public Sub T430_Table_Create()

        '-------------------------------------------------------------------------------
        '変数定義
        '-------------------------------------------------------------------------------
        Dim Select_Mem As String '項目名
        Dim Selct_ID As New System.Text.StringBuilder() '実行用SQL
        Dim Recsetn As ADODB.Recordset
        Dim RecordCNT As Integer '格納レコード件数


        '-------------------------------------------------------------------------------
        'サーバーから比較テーブルコピー
        '-------------------------------------------------------------------------------
        Table計算.Table_Data_Delete("T430_ステージ用_廃棄レコード情報")
        ' Disposal-sheet version of the T410 query; fields 0 to 5 are read by position.
        Selct_ID.Append("SELECT A.廃棄シート名称NO, A.廃棄シート名称, A.計上ステージNO, B.計上ステージ,C.部組名称,A.影響種別")
        Selct_ID.Append(" From TT_廃棄シート A,TM_計上ステージ B, TT_部組管理 C")
        Selct_ID.Append(" WHERE A.製品分類NO=" & Product_Data.Prod_No)
        Selct_ID.Append(" AND A.計上ステージNO=B.計上ステージNO AND A.部組NO=C.部組No AND ")
        Selct_ID.Append(Product_Data.Bukumi_Sheet_Get("A.部組NO"))
        Selct_ID.Append(" ORDER BY A.部組NO,A.計上ステージNO, A.廃棄シート名称NO")
        Recsetn = New ADODB.Recordset
        Recsetn.Open(Selct_ID.ToString, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

        '数字を名称に変換
        Select_Mem = ""
        Select_Mem = Select_Mem & "製品分類NO"
        Select_Mem = Select_Mem & "," & "廃棄シート名称NO"
        Select_Mem = Select_Mem & "," & "廃棄シート名称"
        Select_Mem = Select_Mem & "," & "計上ステージNO"
        Select_Mem = Select_Mem & "," & "計上ステージ名"
        Select_Mem = Select_Mem & "," & "T431レコード件数"
        Select_Mem = Select_Mem & "," & "部組名称"
        Select_Mem = Select_Mem & "," & "影響種別"

        ' One INSERT per disposal sheet; an empty result still exports an empty table.
        Do Until Recsetn.EOF = True

            RecordCNT = 0

            With Table計算
                ' Counts T431 rows for this product and disposal-sheet number. CShort fails on
                ' non-numeric values or values above 32767.
                RecordCNT = .Table_Cnt_Sheet("T431_ステージ用_廃棄情報", _
                                       Product_Data.Prod_No, "廃棄シート名称NO", CShort(Null_Check(Recsetn.Fields(0))))
            End With

            Selct_ID.Remove(0, Selct_ID.Length)
            ' One-row INSERT ... SELECT of literals with the same value layout as T410: count
            ' sixth, 部組名称 and 影響種別 last.
            Selct_ID.Append(" INSERT INTO T430_ステージ用_廃棄レコード情報 ( " & Select_Mem & " )")
            Selct_ID.Append(" SELECT ")
            Selct_ID.Append(Product_Data.Prod_No) '1
            Selct_ID.Append(",")
            Selct_ID.Append(Null_Check(Recsetn.Fields(0))) '2
            Selct_ID.Append(",'")
            Selct_ID.Append(_Q(Null_Check(Recsetn.Fields(1)))) '3
            Selct_ID.Append("',")
            Selct_ID.Append(Null_Check(Recsetn.Fields(2))) '4
            Selct_ID.Append(",'")
            Selct_ID.Append(_Q(Null_Check(Recsetn.Fields(3)))) '5
            Selct_ID.Append("',")
            Selct_ID.Append(RecordCNT) '6
            Selct_ID.Append(",'")
            Selct_ID.Append(_Q(Null_Check(Recsetn.Fields(4)))) '7
            Selct_ID.Append("','")
            Selct_ID.Append(_Q(Null_Check(Recsetn.Fields(5)))) '8
            Selct_ID.Append("'")

            EcoMDB.Conect.Execute(Selct_ID.ToString)


            Recsetn.MoveNext()
        Loop

        'クローズ
        Recsetn.Close()

        '件数表記
        Table計算.File_Output("T430_ステージ用_廃棄レコード情報", Select_Mem, vbTab, "T430", "")
    End Sub


    '**************************************************************************
    ' モジュール名　：T431_Table_Create
    ' 機能　：T431 ステージ用_廃棄情報作成
    ' 返り値　：なし
    ' 備考　：stage4:Ver.1.00
    '**************************************************************************
    Public Sub T431_Table_Create()

        '-------------------------------------------------------------------------------
        '変数定義
        '-------------------------------------------------------------------------------
        Dim Select_Mem As String '項目名
        Dim Selct_ID As New System.Text.StringBuilder() '実行用SQL
        Dim Inser_ID As New System.Text.StringBuilder() '追加文字列
        Dim Recsetn As ADODB.Recordset

        '-------------------------------------------------------------------------------
        'サーバーから比較テーブルコピー
        '-------------------------------------------------------------------------------
        Table計算.Table_Data_Delete("T431_ステージ用_廃棄情報")

        ' Same eleven-column layout as T421, read from the disposal data rows.
        Selct_ID.Append("SELECT ")
        Selct_ID.Append(" A.製品分類NO, ")
        Selct_ID.Append(" A.廃棄シート名称NO, ")
        Selct_ID.Append(" A.行番号, ")
        Selct_ID.Append(" B.データ区分, ")
        Selct_ID.Append(" A.大項目, ")
        Selct_ID.Append(" A.中項目, ")
        Selct_ID.Append(" A.区分, ")
        Selct_ID.Append(" A.名称項目キー, ")
        Selct_ID.Append(" A.量, ")
        Selct_ID.Append(" A.個別説明, ")
        Selct_ID.Append(" C.計上ステージNO ")
        Selct_ID.Append(" From ")
        Selct_ID.Append(" TT_廃棄シート_廃棄データ A, ")
        Selct_ID.Append(" TM_データ区分 B, ")
        Selct_ID.Append(" TT_廃棄シート C")
        Selct_ID.Append(" Where ")
        Selct_ID.Append(" A.製品分類NO = " & Product_Data.Prod_No & " AND ")
        Selct_ID.Append(" A.データ区分NO = B.データ区分NO AND ")
        Selct_ID.Append(" A.廃棄シート名称NO = C.廃棄シート名称NO AND")
        Selct_ID.Append(Product_Data.Bukumi_Sheet_Get("C.部組NO"))
        ' Ordering by stage, sheet and row sets the insert order.
        Selct_ID.Append(" ORDER BY C.計上ステージNO,A.廃棄シート名称NO,A.行番号")
        Recsetn = New ADODB.Recordset
        Recsetn.Open(Selct_ID.ToString, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

        '数字を名称に変換
        Select_Mem = ""
        Select_Mem = Select_Mem & "製品分類NO"
        Select_Mem = Select_Mem & "," & "廃棄シート名称NO"
        Select_Mem = Select_Mem & "," & "行番号"
        Select_Mem = Select_Mem & "," & "データ区分名"
        Select_Mem = Select_Mem & "," & "大項目"
        Select_Mem = Select_Mem & "," & "中項目"
        Select_Mem = Select_Mem & "," & "区分"
        Select_Mem = Select_Mem & "," & "名称項目"
        Select_Mem = Select_Mem & "," & "量"
        Select_Mem = Select_Mem & "," & "個別説明"
        Select_Mem = Select_Mem & "," & "計上ステージNO"
        Dim Yosoe As String = ""

        Dim RecsetD_Yo As ADODB.Recordset
        Dim Eto_Name As String

        Do Until Recsetn.EOF = True
            Yosoe = ""
            'ename.文字化け防止
            If CDbl(Null_Check(Recsetn.Fields(6))) = 0 Then
                Yosoe = Yosoe & " SELECT 原単位名称日本語 FROM TM_原単位選択 WHERE 原単位キー = '" & _Q(Null_Check(Recsetn.Fields(7))) & "'"
            ElseIf CDbl(Null_Check(Recsetn.Fields(6))) = 1 Then
                Yosoe = Yosoe & " SELECT 特性化係数名称日本語 FROM TM_特性化係数選択 WHERE 特性化係数キー = '" & _Q(Null_Check(Recsetn.Fields(7))) & "'"
            ElseIf CDbl(Null_Check(Recsetn.Fields(6))) = 2 Then
                Yosoe = Yosoe & " SELECT インベントリ名称日本語 FROM TM_インベントリ WHERE インベントリキー = '" & _Q(Null_Check(Recsetn.Fields(7))) & "'"
            End If
            '単位の取り込み
            If Yosoe <> "" Then
                RecsetD_Yo = New ADODB.Recordset
                RecsetD_Yo.Open(Yosoe, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
                Eto_Name = Null_Check(RecsetD_Yo.Fields(0))
                RecsetD_Yo.Close()
            Else
                Eto_Name = ""
            End If

            ' One eleven-column insert per data row, with 区分, 量 and stage appended unquoted.
            Inser_ID.Remove(0, Inser_ID.Length)
            Inser_ID.Append("INSERT INTO T431_ステージ用_廃棄情報 ( " & Select_Mem & " )")
            Inser_ID.Append(" VALUES(")
            Inser_ID.Append(Null_Check(Recsetn.Fields(0)))
            Inser_ID.Append(",")
            Inser_ID.Append(Null_Check(Recsetn.Fields(1)))
            Inser_ID.Append(",")
            Inser_ID.Append(Null_Check(Recsetn.Fields(2)))
            Inser_ID.Append(",'")
            Inser_ID.Append(_Q(Null_Check(Recsetn.Fields(3))))
            Inser_ID.Append("','")
            Inser_ID.Append(_Q(Null_Check(Recsetn.Fields(4))))
            Inser_ID.Append("','")
            Inser_ID.Append(_Q(Null_Check(Recsetn.Fields(5))))
            Inser_ID.Append("',")
            Inser_ID.Append(Null_Check(Recsetn.Fields(6)))
            Inser_ID.Append(",'")
            Inser_ID.Append(_Q(Eto_Name))
            Inser_ID.Append("',")
            Inser_ID.Append(Null_Check(Recsetn.Fields(8)))
            Inser_ID.Append(",'")
            Inser_ID.Append(_Q(Null_Check(Recsetn.Fields(9))))
            Inser_ID.Append("',")
            Inser_ID.Append(Null_Check(Recsetn.Fields(10)))
            Inser_ID.Append(")")

            EcoMDB.Conect.Execute(Inser_ID.ToString)
            Recsetn.MoveNext()
        Loop


        'クローズ
        Recsetn.Close()

        '件数表記
        Select_Mem = ""
        ' The export list drops 計上ステージNO, which stays in the insert list above.
        Select_Mem = Select_Mem & "製品分類NO"
        Select_Mem = Select_Mem & "," & "廃棄シート名称NO"
        Select_Mem = Select_Mem & "," & "行番号"
        Select_Mem = Select_Mem & "," & "データ区分名"
        Select_Mem = Select_Mem & "," & "大項目"
        Select_Mem = Select_Mem & "," & "中項目"
        Select_Mem = Select_Mem & "," & "区分"
        Select_Mem = Select_Mem & "," & "名称項目"
        Select_Mem = Select_Mem & "," & "量"
        Select_Mem = Select_Mem & "," & "個別説明"

        ' Exported tab-separated under "T431", with stage, sheet and row number named in the last
        ' argument.
        Table計算.File_Output("T431_ステージ用_廃棄情報", Select_Mem, vbTab, "T431", "計上ステージNO,廃棄シート名称NO,行番号")
    End Sub


    '*******************************************************************************
    'モジュール名　：T440_Table_Create
    '機能　：T440 ステージ用_リサイクルレコード情報作成
    '返り値　：なし
    'stage4:Ver.1.00 
    '*******************************************************************************
    Public Sub T440_Table_Create()

        '-------------------------------------------------------------------------------
        '変数定義
        '-------------------------------------------------------------------------------
        Dim Select_Mem As String '項目名
        Dim Selct_ID As New System.Text.StringBuilder() '実行用SQL
        Dim Recsetn As ADODB.Recordset
        Dim RecordCNT As Integer '格納レコード件数


        '-------------------------------------------------------------------------------
        'サーバーから比較テーブルコピー
        '-------------------------------------------------------------------------------
        Table計算.Table_Data_Delete("T440_ステージ用_リサイクルレコード情報")
        ' Recycling-sheet version of the T410 query; fields 0 to 5 are read by position.
        Selct_ID.Append("SELECT A.リサイクルシート名称NO,A.リサイクルシート名称,A.計上ステージNO,B.計上ステージ,C.部組名称,A.影響種別")
        Selct_ID.Append(" From TT_リサイクルシート A,TM_計上ステージ B, TT_部組管理 C")
        Selct_ID.Append(" WHERE A.製品分類NO = " & Product_Data.Prod_No)
        Selct_ID.Append(" AND A.計上ステージNO = B.計上ステージNO AND A.部組NO=C.部組No  AND ")
        Selct_ID.Append(Product_Data.Bukumi_Sheet_Get("A.部組NO"))
        Selct_ID.Append(" ORDER BY A.部組NO,A.計上ステージNO, A.リサイクルシート名称NO")
        Recsetn = New ADODB.Recordset
        Recsetn.Open(Selct_ID.ToString, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

        '数字を名称に変換
        Select_Mem = ""
        Select_Mem = Select_Mem & "製品分類NO"
        Select_Mem = Select_Mem & "," & "リサイクルシート名称NO"
        Select_Mem = Select_Mem & "," & "リサイクルシート名称"
        Select_Mem = Select_Mem & "," & "計上ステージNO"
        Select_Mem = Select_Mem & "," & "計上ステージ名"
        Select_Mem = Select_Mem & "," & "T441レコード件数"
        Select_Mem = Select_Mem & "," & "部組名称"
        Select_Mem = Select_Mem & "," & "影響種別"

        ' One INSERT per recycling sheet; an empty result still exports an empty table.
        Do Until Recsetn.EOF = True

            RecordCNT = 0
            With Table計算
                ' Counts T441 rows for this product and recycling-sheet number. CShort fails on
                ' non-numeric values or values above 32767.
                RecordCNT = .Table_Cnt_Sheet("T441_ステージ用_リサイクル情報", _
                                       Product_Data.Prod_No, "リサイクルシート名称NO", CShort(Null_Check(Recsetn.Fields(0))))
            End With

            Selct_ID.Remove(0, Selct_ID.Length)
            ' One-row INSERT ... SELECT of literals with the same value layout as T410.
            Selct_ID.Append(" INSERT INTO T440_ステージ用_リサイクルレコード情報 ( " & Select_Mem & " )")
            Selct_ID.Append(" SELECT ")
            Selct_ID.Append(Product_Data.Prod_No) '1
            Selct_ID.Append(",")
            Selct_ID.Append(Null_Check(Recsetn.Fields(0))) '2
            Selct_ID.Append(",'")
            Selct_ID.Append(_Q(Null_Check(Recsetn.Fields(1)))) '3
            Selct_ID.Append("',")
            Selct_ID.Append(Null_Check(Recsetn.Fields(2))) '4
            Selct_ID.Append(",'")
            Selct_ID.Append(_Q(Null_Check(Recsetn.Fields(3)))) '5
            Selct_ID.Append("',")
            Selct_ID.Append(RecordCNT) '6
            Selct_ID.Append(",'")
            Selct_ID.Append(_Q(Null_Check(Recsetn.Fields(4)))) '7
            Selct_ID.Append("','")
            Selct_ID.Append(_Q(Null_Check(Recsetn.Fields(5)))) '8
            Selct_ID.Append("'")

            EcoMDB.Conect.Execute(Selct_ID.ToString)
            Recsetn.MoveNext()
        Loop

        'クローズ
        Recsetn.Close()
        ' Exported with the same eight columns that were inserted.
        Table計算.File_Output("T440_ステージ用_リサイクルレコード情報", Select_Mem, vbTab, "T440", "")

    End Sub


    '**************************************************************************
    ' モジュール名　：T441_Table_Create
    ' 機能　：T441 ステージ用_リサイクル情報作成
    ' 返り値　：なし
    ' 備考　：stage4:Ver.1.00
    '**************************************************************************
    Public Sub T441_Table_Create()

        '-------------------------------------------------------------------------------
        '変数定義
        '-------------------------------------------------------------------------------
        Dim Select_Mem As String '項目名
        ' Only one builder here; each row's INSERT is built in the Yosoe string instead.
        Dim Selct_ID As New System.Text.StringBuilder() '実行用SQL
        Dim Recsetn As ADODB.Recordset

        '-------------------------------------------------------------------------------
        'サーバーから比較テーブルコピー
        '-------------------------------------------------------------------------------
        Table計算.Table_Data_Delete("T441_ステージ用_リサイクル情報")

        ' Same eleven-column layout as T421, read from the recycling data rows.
        Selct_ID.Append("SELECT ")
        Selct_ID.Append(" A.製品分類NO, ")
        Selct_ID.Append(" A.リサイクルシート名称NO, ")
        Selct_ID.Append(" A.行番号, ")
        Selct_ID.Append(" B.データ区分, ")
        Selct_ID.Append(" A.大項目, ")
        Selct_ID.Append(" A.中項目, ")
        Selct_ID.Append(" A.区分, ")
        Selct_ID.Append(" A.名称項目キー, ")
        Selct_ID.Append(" A.量, ")
        Selct_ID.Append(" A.個別説明, ")
        Selct_ID.Append(" C.計上ステージNO ")
        Selct_ID.Append(" From ")
        Selct_ID.Append(" TT_リサイクルシート_リサイクルデータ A, ")
        Selct_ID.Append(" TM_データ区分 B, ")
        Selct_ID.Append(" TT_リサイクルシート C")
        Selct_ID.Append(" Where ")
        Selct_ID.Append(" A.製品分類NO = " & Product_Data.Prod_No & " AND ")
        Selct_ID.Append(" A.データ区分NO = B.データ区分NO And ")
        Selct_ID.Append(" A.リサイクルシート名称NO = C.リサイクルシート名称NO AND ")
        Selct_ID.Append(Product_Data.Bukumi_Sheet_Get("C.部組NO"))
        Selct_ID.Append(" ORDER BY C.計上ステージNO,A.リサイクルシート名称NO,A.行番号")
        Recsetn = New ADODB.Recordset
        Recsetn.Open(Selct_ID.ToString, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

        '数字を名称に変換
        Select_Mem = ""
        Select_Mem = Select_Mem & "製品分類NO"
        Select_Mem = Select_Mem & "," & "リサイクルシート名称NO"
        Select_Mem = Select_Mem & "," & "行番号"
        Select_Mem = Select_Mem & "," & "データ区分名"
        Select_Mem = Select_Mem & "," & "大項目"
        Select_Mem = Select_Mem & "," & "中項目"
        Select_Mem = Select_Mem & "," & "区分"
        Select_Mem = Select_Mem & "," & "名称項目"
        Select_Mem = Select_Mem & "," & "量"
        Select_Mem = Select_Mem & "," & "個別説明"
        Select_Mem = Select_Mem & "," & "計上ステージNO"
        Dim Yosoe As String = ""

        Dim RecsetD_Yo As ADODB.Recordset
        Dim Eto_Name As String

        Do Until Recsetn.EOF = True
            Yosoe = ""
            'ename.文字化け防止
            If CDbl(Null_Check(Recsetn.Fields(6))) = 0 Then
                Yosoe = Yosoe & " SELECT 原単位名称日本語 From TM_原単位選択 WHERE 原単位キー = '" & _Q(Null_Check(Recsetn.Fields(7))) & "'"
            ElseIf CDbl(Null_Check(Recsetn.Fields(6))) = 1 Then
                Yosoe = Yosoe & " SELECT 特性化係数名称日本語 From TM_特性化係数選択 WHERE 特性化係数キー = '" & _Q(Null_Check(Recsetn.Fields(7))) & "'"
            ElseIf CDbl(Null_Check(Recsetn.Fields(6))) = 2 Then
                Yosoe = Yosoe & " SELECT インベントリ名称日本語 From TM_インベントリ WHERE インベントリキー = '" & _Q(Null_Check(Recsetn.Fields(7))) & "'"
            End If
            '単位の取り込み
            If Yosoe <> "" Then
                RecsetD_Yo = New ADODB.Recordset
                RecsetD_Yo.Open(Yosoe, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
                Eto_Name = Null_Check(RecsetD_Yo.Fields(0))
                RecsetD_Yo.Close()
            Else
                Eto_Name = ""
            End If

            ' Yosoe is reused: the lookup query has already run, so it is cleared and rebuilt as
            ' the INSERT.
            Yosoe = ""
            Yosoe = Yosoe & " INSERT INTO T441_ステージ用_リサイクル情報 ( " & Select_Mem & " )"
            ' A SELECT of literals without FROM adds one row and needs no closing parenthesis.
            Yosoe = Yosoe & " SELECT "
            Yosoe = Yosoe & Null_Check(Recsetn.Fields(0))
            Yosoe = Yosoe & ","
            Yosoe = Yosoe & Null_Check(Recsetn.Fields(1))
            Yosoe = Yosoe & ","
            Yosoe = Yosoe & Null_Check(Recsetn.Fields(2))
            Yosoe = Yosoe & ",'"
            Yosoe = Yosoe & _Q(Null_Check(Recsetn.Fields(3)))
            Yosoe = Yosoe & "','"
            Yosoe = Yosoe & _Q(Null_Check(Recsetn.Fields(4)))
            Yosoe = Yosoe & "','"
            Yosoe = Yosoe & _Q(Null_Check(Recsetn.Fields(5)))
            Yosoe = Yosoe & "',"
            ' 区分, 量 and stage number go in unquoted, so each must be numeric and non-empty.
            Yosoe = Yosoe & Null_Check(Recsetn.Fields(6))
            Yosoe = Yosoe & ",'"
            Yosoe = Yosoe & _Q(Eto_Name)
            Yosoe = Yosoe & "',"
            Yosoe = Yosoe & Null_Check(Recsetn.Fields(8))
            Yosoe = Yosoe & ",'"
            Yosoe = Yosoe & _Q(Null_Check(Recsetn.Fields(9)))
            Yosoe = Yosoe & "',"
            Yosoe = Yosoe & Null_Check(Recsetn.Fields(10))

            ' Executed per row; rows already inserted stay if a later row fails.
            EcoMDB.Conect.Execute(Yosoe)
            Recsetn.MoveNext()
        Loop


        'クローズ
        Recsetn.Close()

        '件数表記

        Select_Mem = ""
        ' The export list drops 計上ステージNO, which the last File_Output argument still names.
        Select_Mem = Select_Mem & "製品分類NO"
        Select_Mem = Select_Mem & "," & "リサイクルシート名称NO"
        Select_Mem = Select_Mem & "," & "行番号"
        Select_Mem = Select_Mem & "," & "データ区分名"
        Select_Mem = Select_Mem & "," & "大項目"
        Select_Mem = Select_Mem & "," & "中項目"
        Select_Mem = Select_Mem & "," & "区分"
        Select_Mem = Select_Mem & "," & "名称項目"
        Select_Mem = Select_Mem & "," & "量"
        Select_Mem = Select_Mem & "," & "個別説明"

        ' Exported tab-separated under "T441", with stage, sheet and row number named in the last
        ' argument.
        Table計算.File_Output("T441_ステージ用_リサイクル情報", Select_Mem, vbTab, "T441", "計上ステージNO,リサイクルシート名称NO,行番号")
    End Sub


End Class
