''' <summary>
''' Builds six stage tables (material, product, logistics, use, disposal, recycling effect) from the
''' LCI value tables, then weights them with characterization coefficients and writes each to a
''' file. Each stage has a Create method and an Add method. Create clears a result table (T8x0) and
''' its work table (TW8x0), then loads 値 totals per 製品分類NO and 縦シーケンスNO. Add multiplies the work
''' table by T032 coefficients, appends the weighted totals to the result table and exports it
''' through the shared Table計算 helper. The first five stages read 直接 rows from one source table
''' each, while the recycling-effect stage pools 間接 rows from all five. For each stage, Create must
''' run before Add, and Product_Data must be assigned before any Add call.
''' </summary>
Friend Class C06_リサイクル用データ計算_Table8

    ''' <summary>
    ''' Shared helper that every method uses to empty tables and, in the Add methods, to write a
    ''' result table to a tab-separated file.
    ''' </summary>
    Dim Table計算 As New C06_Table計算
    ''' <summary>
    ''' Must be assigned by the caller before any *_Add method runs. Only Gai_No is read, and a
    ''' Nothing value fails on that access.
    ''' </summary>
    Public Product_Data As 製品概要画面情報

    ''' <summary>
    ''' Material stage. The other four single-source Create methods below follow the same
    ''' delete-then-load pattern, each with its own source table.
    ''' </summary>
    Public Sub T810_Table_Create()

        ' ------------------------------------------------------------------------------
        ' 機能      : I/Oテーブルシート_素材 を作成する 
        ' 返り値    : なし
        ' 機能説明  : 
        ' 備考      :
        ' ------------------------------------------------------------------------------
        Dim S_SQL As String


        ' データ削除
        Table計算.Table_Data_Delete("T810_PEIDSｼｰﾄ_素材")
        ' Both tables are emptied first, so rerunning Create replaces earlier data instead of
        ' adding to it.
        Table計算.Table_Data_Delete("TW810_PEIDSｼｰﾄ_素材")

        ' 製品分類毎に存在するシーケンスNO を 一括で登録する
        S_SQL = "INSERT INTO T810_PEIDSｼｰﾄ_素材(製品分類NO,シーケンスNO,値)"
        ' Rows sharing a product class and vertical sequence number are merged. For example, 直接
        ' rows (class 1, seq 5) with 値 2 and 3 become one row (1, 5, 5).
        S_SQL = S_SQL & " SELECT 製品分類NO,縦シーケンスNO,Sum(値)"
        S_SQL = S_SQL & " FROM T531_LCI_値1"
        ' Only 直接 rows feed this stage. The 間接 rows of the same source go to the recycling-effect
        ' tables in T860_Table_Create.
        S_SQL = S_SQL & " WHERE 影響種別 = '直接'"
        ' If the source has no 直接 rows, GROUP BY returns nothing and both tables stay empty.
        S_SQL = S_SQL & " GROUP BY 製品分類NO,縦シーケンスNO"
        EcoMDB.Conect.Execute(S_SQL)

        ' The work table gets exactly the same rows as T810. T810_Table_Add later reads this copy,
        ' so T810 itself can receive the weighted rows.
        S_SQL = "INSERT INTO TW810_PEIDSｼｰﾄ_素材(製品分類NO,シーケンスNO,値)"
        S_SQL = S_SQL & " SELECT 製品分類NO,縦シーケンスNO,Sum(値)"
        S_SQL = S_SQL & " FROM T531_LCI_値1"
        S_SQL = S_SQL & " WHERE 影響種別 = '直接'"
        S_SQL = S_SQL & " GROUP BY 製品分類NO,縦シーケンスNO"
        EcoMDB.Conect.Execute(S_SQL)

    End Sub

    ''' <summary>
    ''' Product stage. It is the same as the material stage, but reads T532_LCI_値2 and fills
    ''' T820/TW820.
    ''' </summary>
    Public Sub T820_Table_Create()

        ' ------------------------------------------------------------------------------
        ' 機能      : I/Oテーブル_製品 を作成する 
        ' 返り値    : なし
        ' 機能説明  : 
        ' 備考      :
        ' ------------------------------------------------------------------------------
        Dim S_SQL As String

        ' データ削除
        Table計算.Table_Data_Delete("T820_PEIDSｼｰﾄ_製品")
        ' Clearing TW820 matters because T820_Table_Add sums every row of TW820, with no filter on
        ' product class.
        Table計算.Table_Data_Delete("TW820_PEIDSｼｰﾄ_製品")

        '  製品分類毎に存在するシーケンスNO を一括で登録する
        S_SQL = "INSERT INTO T820_PEIDSｼｰﾄ_製品(製品分類NO,シーケンスNO,値)"
        S_SQL = S_SQL & " SELECT 製品分類NO,縦シーケンスNO,Sum(値)"
        S_SQL = S_SQL & " FROM T532_LCI_値2"
        S_SQL = S_SQL & " WHERE 影響種別 = '直接'"
        S_SQL = S_SQL & " GROUP BY 製品分類NO,縦シーケンスNO"
        EcoMDB.Conect.Execute(S_SQL)

        ' Gives TW820 the same totals as T820 as input for T820_Table_Add.
        S_SQL = "INSERT INTO TW820_PEIDSｼｰﾄ_製品(製品分類NO,シーケンスNO,値)"
        S_SQL = S_SQL & " SELECT 製品分類NO,縦シーケンスNO, Sum(値)"
        S_SQL = S_SQL & " FROM T532_LCI_値2"
        S_SQL = S_SQL & " WHERE 影響種別 = '直接'"
        S_SQL = S_SQL & " GROUP BY 製品分類NO,縦シーケンスNO"
        EcoMDB.Conect.Execute(S_SQL)

    End Sub

    ''' <summary>
    ''' Logistics stage. It reads T533_LCI_値3 and fills T830/TW830 with identical 直接 totals.
    ''' </summary>
    Public Sub T830_Table_Create()

        ' ------------------------------------------------------------------------------
        ' 機能      : I/Oテーブル_物流 を作成する 
        ' 返り値    : なし
        ' 機能説明  : 
        ' 備考      :
        ' ------------------------------------------------------------------------------
        Dim S_SQL As String

        ' データ削除
        Table計算.Table_Data_Delete("T830_PEIDSｼｰﾄ_物流")
        Table計算.Table_Data_Delete("TW830_PEIDSｼｰﾄ_物流")

        '  製品分類毎に存在するシーケンスNO を一括で登録する
        S_SQL = "INSERT INTO T830_PEIDSｼｰﾄ_物流(製品分類NO,シーケンスNO,値)"
        S_SQL = S_SQL & " SELECT 製品分類NO,縦シーケンスNO,Sum(値)"
        S_SQL = S_SQL & " FROM T533_LCI_値3"
        S_SQL = S_SQL & " WHERE 影響種別 = '直接'"
        S_SQL = S_SQL & " GROUP BY 製品分類NO,縦シーケンスNO"
        EcoMDB.Conect.Execute(S_SQL)

        ' This is the only copy T830_Table_Add reads from.
        S_SQL = "INSERT INTO TW830_PEIDSｼｰﾄ_物流(製品分類NO,シーケンスNO,値)"
        S_SQL = S_SQL & " SELECT 製品分類NO,縦シーケンスNO,Sum(値)"
        S_SQL = S_SQL & " FROM T533_LCI_値3"
        S_SQL = S_SQL & " WHERE 影響種別 = '直接'"
        S_SQL = S_SQL & " GROUP BY 製品分類NO,縦シーケンスNO"
        EcoMDB.Conect.Execute(S_SQL)

    End Sub


    ''' <summary>
    ''' Use stage. It reads T534_LCI_値4 and fills T840/TW840 the same way.
    ''' </summary>
    Public Sub T840_Table_Create()

        ' ------------------------------------------------------------------------------
        ' 機能      : I/Oテーブル_使用 を作成する 
        ' 返り値    : なし
        ' 機能説明  : 
        ' 備考      :
        ' ------------------------------------------------------------------------------
        Dim S_SQL As String

        ' データ削除 
        Table計算.Table_Data_Delete("T840_PEIDSｼｰﾄ_使用")
        Table計算.Table_Data_Delete("TW840_PEIDSｼｰﾄ_使用")

        '  製品分類毎に存在するシーケンスNO を一括で登録する
        S_SQL = "INSERT INTO T840_PEIDSｼｰﾄ_使用(製品分類NO,シーケンスNO,値)"
        S_SQL = S_SQL & " SELECT 製品分類NO,縦シーケンスNO,Sum(値)"
        S_SQL = S_SQL & " FROM T534_LCI_値4"
        S_SQL = S_SQL & " WHERE 影響種別 = '直接'"
        S_SQL = S_SQL & " GROUP BY 製品分類NO,縦シーケンスNO"
        EcoMDB.Conect.Execute(S_SQL)

        ' This is the work copy consumed by T840_Table_Add.
        S_SQL = "INSERT INTO TW840_PEIDSｼｰﾄ_使用(製品分類NO,シーケンスNO,値)"
        S_SQL = S_SQL & " SELECT 製品分類NO,縦シーケンスNO,Sum(値)"
        S_SQL = S_SQL & " FROM T534_LCI_値4"
        S_SQL = S_SQL & " WHERE 影響種別 = '直接'"
        S_SQL = S_SQL & " GROUP BY 製品分類NO,縦シーケンスNO"
        EcoMDB.Conect.Execute(S_SQL)

    End Sub

    ''' <summary>
    ''' Disposal stage. It reads T535_LCI_値5 and fills T850/TW850.
    ''' </summary>
    Public Sub T850_Table_Create()

        ' ------------------------------------------------------------------------------
        ' 機能      : I/Oテーブル_廃棄 を作成する 
        ' 返り値    : なし
        ' 機能説明  : 
        ' 備考      :
        ' ------------------------------------------------------------------------------
        Dim S_SQL As String

        ' データ削除 
        Table計算.Table_Data_Delete("T850_PEIDSｼｰﾄ_廃棄")
        Table計算.Table_Data_Delete("TW850_PEIDSｼｰﾄ_廃棄")

        '  製品分類毎に存在するシーケンスNO を一括で登録する
        S_SQL = "INSERT INTO T850_PEIDSｼｰﾄ_廃棄(製品分類NO,シーケンスNO,値)"
        S_SQL = S_SQL & " SELECT 製品分類NO,縦シーケンスNO, Sum(値)"
        S_SQL = S_SQL & " FROM T535_LCI_値5"
        S_SQL = S_SQL & " WHERE 影響種別 = '直接'"
        S_SQL = S_SQL & " GROUP BY 製品分類NO,縦シーケンスNO"
        EcoMDB.Conect.Execute(S_SQL)

        ' This is the work copy consumed by T850_Table_Add.
        S_SQL = "INSERT INTO TW850_PEIDSｼｰﾄ_廃棄(製品分類NO,シーケンスNO,値)"
        S_SQL = S_SQL & " SELECT 製品分類NO,縦シーケンスNO, Sum(値)"
        S_SQL = S_SQL & " FROM T535_LCI_値5"
        S_SQL = S_SQL & " WHERE 影響種別 = '直接'"
        S_SQL = S_SQL & " GROUP BY 製品分類NO,縦シーケンスNO"
        EcoMDB.Conect.Execute(S_SQL)

    End Sub

    ''' <summary>
    ''' Recycling-effect stage. Unlike the other stages, it collects 間接 rows from all five LCI
    ''' tables. The work table TW860 holds per-source totals, and T860 holds their combined total.
    ''' </summary>
    Public Sub T860_Table_Create()

        ' ------------------------------------------------------------------------------
        ' 機能      : I/Oテーブル_リサイクル効果 を作成する 
        ' 返り値    : なし
        ' 機能説明  : 
        ' 備考      :
        ' ------------------------------------------------------------------------------
        Dim S_SQL As String

        ' データ削除 
        Table計算.Table_Data_Delete("T860_PEIDSｼｰﾄ_リサイクル効果")
        ' Emptying TW860 is required because the five inserts below only append. Leftover rows
        ' would be added into the final sum.
        Table計算.Table_Data_Delete("TW860_PEIDSｼｰﾄ_リサイクル効果")

        '  製品分類毎に存在するシーケンスNO を一括で登録する
        S_SQL = "INSERT INTO TW860_PEIDSｼｰﾄ_リサイクル効果(製品分類NO,シーケンスNO,値)"
        S_SQL = S_SQL & " SELECT 製品分類NO,縦シーケンスNO,Sum(値)"
        S_SQL = S_SQL & " FROM T531_LCI_値1"
        S_SQL = S_SQL & " WHERE 影響種別 = '間接'"
        S_SQL = S_SQL & " GROUP BY 製品分類NO,縦シーケンスNO"
        EcoMDB.Conect.Execute(S_SQL)

        ' The second source is added to the same work table. Its rows are not merged with the
        ' first until the final step.
        S_SQL = "INSERT INTO TW860_PEIDSｼｰﾄ_リサイクル効果(製品分類NO,シーケンスNO,値)"
        S_SQL = S_SQL & " SELECT 製品分類NO,縦シーケンスNO,Sum(値)"
        S_SQL = S_SQL & " FROM T532_LCI_値2"
        S_SQL = S_SQL & " WHERE 影響種別 = '間接'"
        S_SQL = S_SQL & " GROUP BY 製品分類NO,縦シーケンスNO"
        EcoMDB.Conect.Execute(S_SQL)

        ' Third source, logistics values.
        S_SQL = "INSERT INTO TW860_PEIDSｼｰﾄ_リサイクル効果(製品分類NO,シーケンスNO,値)"
        S_SQL = S_SQL & " SELECT 製品分類NO,縦シーケンスNO,Sum(値)"
        S_SQL = S_SQL & " FROM T533_LCI_値3"
        S_SQL = S_SQL & " WHERE 影響種別 = '間接'"
        S_SQL = S_SQL & " GROUP BY 製品分類NO,縦シーケンスNO"
        EcoMDB.Conect.Execute(S_SQL)

        ' Fourth source, use values.
        S_SQL = "INSERT INTO TW860_PEIDSｼｰﾄ_リサイクル効果(製品分類NO,シーケンスNO,値)"
        S_SQL = S_SQL & " SELECT 製品分類NO,縦シーケンスNO,Sum(値)"
        S_SQL = S_SQL & " FROM T534_LCI_値4"
        S_SQL = S_SQL & " WHERE 影響種別 = '間接'"
        S_SQL = S_SQL & " GROUP BY 製品分類NO,縦シーケンスNO"
        EcoMDB.Conect.Execute(S_SQL)

        ' Fifth and last source. The final merge below must come after it, or these rows would be
        ' left out of T860.
        S_SQL = "INSERT INTO TW860_PEIDSｼｰﾄ_リサイクル効果(製品分類NO,シーケンスNO,値)"
        S_SQL = S_SQL & " SELECT 製品分類NO,縦シーケンスNO, Sum(値)"
        S_SQL = S_SQL & " FROM T535_LCI_値5"
        S_SQL = S_SQL & " WHERE 影響種別 = '間接'"
        S_SQL = S_SQL & " GROUP BY 製品分類NO,縦シーケンスNO"
        EcoMDB.Conect.Execute(S_SQL)

        ' Collapses the per-source rows into one per pair. For example, class 1, seq 5 with 1 from
        ' T531 and 2 from T533 becomes one T860 row (1, 5, 3).
        S_SQL = "INSERT INTO T860_PEIDSｼｰﾄ_リサイクル効果(製品分類NO,シーケンスNO,値)"
        S_SQL = S_SQL & " SELECT 製品分類NO,シーケンスNO, Sum(値)"
        S_SQL = S_SQL & " FROM TW860_PEIDSｼｰﾄ_リサイクル効果"
        S_SQL = S_SQL & " GROUP BY 製品分類NO,シーケンスNO"
        EcoMDB.Conect.Execute(S_SQL)

    End Sub

    ''' <summary>
    ''' Weights the material totals and appends them to T810, then exports T810. Nothing is deleted
    ''' first, so calling it twice appends duplicate rows, and the Create rows stay in T810 beside
    ''' the new ones.
    ''' </summary>
    Public Sub T810_Table_Add()

        ' ------------------------------------------------------------------------------
        ' 機能      : I/Oテーブル_素材 を作成する 
        ' 返り値    : なし
        ' 機能説明  : 
        ' 備考      :
        ' ------------------------------------------------------------------------------
        Dim S_SQL As String
        Dim OutPutItemName As String

        ' The column list order (製品分類NO, 値, シーケンスNO) must match the SELECT order below, which
        ' differs from the order used in Create.
        S_SQL = " INSERT INTO T810_PEIDSｼｰﾄ_素材 ( 製品分類NO, 値, シーケンスNO )"
        S_SQL = S_SQL & " SELECT "
        ' Gai_No is spliced into the SQL text as-is, so it must form a valid SQL value. Every
        ' inserted row gets this one class number.
        S_SQL = S_SQL & Me.Product_Data.Gai_No & ", "
        ' Each work value is multiplied by the coefficient of its vertical sequence and summed per
        ' inventory sequence. For example, seq 5 (値 5, coeff 0.5) and seq 6 (値 4, coeff 2) under
        ' one inventory key give 10.5.
        S_SQL = S_SQL & " Sum(TW810_PEIDSｼｰﾄ_素材.値*T032_特性化係数.特性化係数), "
        S_SQL = S_SQL & " T021_インベントリ項目.シーケンスNO"

        S_SQL = S_SQL & " From "
        S_SQL = S_SQL & " TW810_PEIDSｼｰﾄ_素材, "
        S_SQL = S_SQL & " T032_特性化係数, "
        S_SQL = S_SQL & " T021_インベントリ項目"

        S_SQL = S_SQL & " Where "
        ' The join has no condition on TW810.製品分類NO. Rows of every product class in the work table
        ' are summed together.
        S_SQL = S_SQL & " TW810_PEIDSｼｰﾄ_素材.シーケンスNO = T032_特性化係数.縦軸シーケンスNO And "
        ' A work row with no coefficient row, or a coefficient whose key has no inventory item,
        ' drops out of the inner join.
        S_SQL = S_SQL & " T032_特性化係数.特性化係数キー = T021_インベントリ項目.インベントリキー And "
        ' Only inventory items with 区分 = 2 are kept.
        S_SQL = S_SQL & " T021_インベントリ項目.区分 = 2"

        ' Results are keyed by the inventory item's own シーケンスNO, not by the work table's sequence
        ' number.
        S_SQL = S_SQL & " GROUP BY "
        S_SQL = S_SQL & " T021_インベントリ項目.シーケンスNO"

        S_SQL = S_SQL & " ORDER BY "
        S_SQL = S_SQL & " T021_インベントリ項目.シーケンスNO"

        ' If the joins yield no rows, nothing is inserted and the export still runs.
        EcoMDB.Conect.Execute(S_SQL)

        ' Table810 > フィールドを定義する
        OutPutItemName = "製品分類NO,シーケンスNO,値"

        ' T810 "T810_PEIDSｼｰﾄ_素材 の集計結果をファイルへ出力する"
        Table計算.File_Output("T810_PEIDSｼｰﾄ_素材", OutPutItemName, vbTab, "T810", "シーケンスNO")

    End Sub


    ''' <summary>
    ''' Product stage. It uses the same weighting as T810_Table_Add, applied to TW820, and appends
    ''' to T820.
    ''' </summary>
    Public Sub T820_Table_Add()

        ' ------------------------------------------------------------------------------
        ' 機能      : I/Oテーブル_製品 を作成する 
        ' 返り値    : なし
        ' 機能説明  : 
        ' 備考      :
        ' ------------------------------------------------------------------------------
        Dim S_SQL As String
        Dim OutPutItemName As String

        S_SQL = "INSERT INTO T820_PEIDSｼｰﾄ_製品 ( 製品分類NO, 値, シーケンスNO )"
        S_SQL = S_SQL & " SELECT "
        ' Like the material stage, every row is stamped with the single Gai_No value.
        S_SQL = S_SQL & Me.Product_Data.Gai_No & ", "
        S_SQL = S_SQL & " Sum(TW820_PEIDSｼｰﾄ_製品.値*T032_特性化係数.特性化係数), "
        S_SQL = S_SQL & " T021_インベントリ項目.シーケンスNO"

        S_SQL = S_SQL & " From "
        S_SQL = S_SQL & " TW820_PEIDSｼｰﾄ_製品, "
        S_SQL = S_SQL & " T032_特性化係数, "
        S_SQL = S_SQL & " T021_インベントリ項目"

        S_SQL = S_SQL & " Where "
        ' TW820 must already be filled by T820_Table_Create, or this join produces no rows.
        S_SQL = S_SQL & " TW820_PEIDSｼｰﾄ_製品.シーケンスNO = T032_特性化係数.縦軸シーケンスNO And "
        S_SQL = S_SQL & " T032_特性化係数.特性化係数キー = T021_インベントリ項目.インベントリキー And "
        S_SQL = S_SQL & " T021_インベントリ項目.区分 = 2"

        S_SQL = S_SQL & " GROUP BY "
        S_SQL = S_SQL & " T021_インベントリ項目.シーケンスNO"

        S_SQL = S_SQL & " ORDER BY "
        S_SQL = S_SQL & " T021_インベントリ項目.シーケンスNO"

        ' Runs before the export below, so the file sees the new rows.
        EcoMDB.Conect.Execute(S_SQL)

        ' Table820 > フィールドを定義する
        OutPutItemName = "製品分類NO,シーケンスNO,値"

        ' Table820 "T820_PEIDSｼｰﾄ_製品 の集計結果をファイルへ出力する"
        Table計算.File_Output("T820_PEIDSｼｰﾄ_製品", OutPutItemName, vbTab, "T820", "シーケンスNO")

    End Sub

    ''' <summary>
    ''' Logistics stage. It weights TW830 and appends to T830 before exporting it.
    ''' </summary>
    Public Sub T830_Table_Add()

        ' ------------------------------------------------------------------------------
        ' 機能      : I/Oテーブル_物流 を作成する 
        ' 返り値    : なし
        ' 機能説明  : 
        ' 備考      :
        ' ------------------------------------------------------------------------------
        Dim S_SQL As String
        Dim OutPutItemName As String

        S_SQL = " INSERT INTO T830_PEIDSｼｰﾄ_物流 ( 製品分類NO, 値, シーケンスNO )"
        S_SQL = S_SQL & " SELECT "
        ' Product_Data must be set, or this line throws before any SQL runs.
        S_SQL = S_SQL & Me.Product_Data.Gai_No & ", "
        S_SQL = S_SQL & " Sum(TW830_PEIDSｼｰﾄ_物流.値*T032_特性化係数.特性化係数), "
        S_SQL = S_SQL & " T021_インベントリ項目.シーケンスNO"

        S_SQL = S_SQL & " From "
        S_SQL = S_SQL & " TW830_PEIDSｼｰﾄ_物流, "
        S_SQL = S_SQL & " T032_特性化係数, "
        S_SQL = S_SQL & " T021_インベントリ項目"

        S_SQL = S_SQL & " Where "
        ' Links each logistics sequence number to its coefficient row through the vertical-axis
        ' sequence number.
        S_SQL = S_SQL & " TW830_PEIDSｼｰﾄ_物流.シーケンスNO = T032_特性化係数.縦軸シーケンスNO And "
        S_SQL = S_SQL & " T032_特性化係数.特性化係数キー = T021_インベントリ項目.インベントリキー And "
        S_SQL = S_SQL & " T021_インベントリ項目.区分 = 2"

        S_SQL = S_SQL & " GROUP BY "
        S_SQL = S_SQL & " T021_インベントリ項目.シーケンスNO"

        S_SQL = S_SQL & " ORDER BY "
        S_SQL = S_SQL & " T021_インベントリ項目.シーケンスNO"

        EcoMDB.Conect.Execute(S_SQL)

        ' Table830 > フィールドを定義する
        OutPutItemName = "製品分類NO,シーケンスNO,値"

        ' T830 "T830_PEIDSｼｰﾄ_物流 の集計結果をファイルへ出力する"
        Table計算.File_Output("T830_PEIDSｼｰﾄ_物流", OutPutItemName, vbTab, "T830", "シーケンスNO")

    End Sub
    ''' <summary>
    ''' Use stage. It weights TW840 and appends to T840 before exporting it.
    ''' </summary>
    Public Sub T840_Table_Add()

        ' ------------------------------------------------------------------------------
        ' 機能      : I/Oテーブル_使用 を作成する 
        ' 返り値    : なし
        ' 機能説明  : 
        ' 備考      :
        ' ------------------------------------------------------------------------------
        Dim S_SQL As String
        Dim OutPutItemName As String

        S_SQL = "INSERT INTO T840_PEIDSｼｰﾄ_使用 ( 製品分類NO, 値, シーケンスNO )"
        S_SQL = S_SQL & " SELECT "
        S_SQL = S_SQL & Me.Product_Data.Gai_No & ", "
        ' Rows sharing an inventory sequence are summed across all matching TW840 sequences and
        ' classes.
        S_SQL = S_SQL & " Sum(TW840_PEIDSｼｰﾄ_使用.値*T032_特性化係数.特性化係数), "
        S_SQL = S_SQL & " T021_インベントリ項目.シーケンスNO"

        S_SQL = S_SQL & " From "
        S_SQL = S_SQL & " TW840_PEIDSｼｰﾄ_使用, "
        S_SQL = S_SQL & " T032_特性化係数, "
        S_SQL = S_SQL & " T021_インベントリ項目"

        S_SQL = S_SQL & " Where "
        S_SQL = S_SQL & " TW840_PEIDSｼｰﾄ_使用.シーケンスNO = T032_特性化係数.縦軸シーケンスNO And "
        S_SQL = S_SQL & " T032_特性化係数.特性化係数キー = T021_インベントリ項目.インベントリキー And "
        ' The same 区分 = 2 filter as the other stages applies, so other categories are excluded.
        S_SQL = S_SQL & " T021_インベントリ項目.区分 = 2"

        S_SQL = S_SQL & " GROUP BY "
        S_SQL = S_SQL & " T021_インベントリ項目.シーケンスNO"

        S_SQL = S_SQL & " ORDER BY "
        S_SQL = S_SQL & " T021_インベントリ項目.シーケンスNO"

        EcoMDB.Conect.Execute(S_SQL)

        ' Table840 > フィールドを定義する
        OutPutItemName = "製品分類NO,シーケンスNO,値"

        ' T840 "T840_PEIDSｼｰﾄ_使用 の集計結果をファイルへ出力する"
        Table計算.File_Output("T840_PEIDSｼｰﾄ_使用", OutPutItemName, vbTab, "T840", "シーケンスNO")

    End Sub
    ''' <summary>
    ''' Disposal stage. It weights TW850 and appends to T850 before exporting it.
    ''' </summary>
    Public Sub T850_Table_Add()

        ' ------------------------------------------------------------------------------
        ' 機能      : I/Oテーブル_廃棄 を作成する 
        ' 返り値    : なし
        ' 機能説明  : 
        ' 備考      :
        ' ------------------------------------------------------------------------------
        Dim S_SQL As String
        Dim OutPutItemName As String

        S_SQL = " INSERT INTO T850_PEIDSｼｰﾄ_廃棄 ( 製品分類NO, 値, シーケンスNO )"
        S_SQL = S_SQL & " SELECT "
        S_SQL = S_SQL & Me.Product_Data.Gai_No & ", "
        S_SQL = S_SQL & " Sum(TW850_PEIDSｼｰﾄ_廃棄.値*T032_特性化係数.特性化係数), "
        S_SQL = S_SQL & " T021_インベントリ項目.シーケンスNO"

        S_SQL = S_SQL & " From "
        S_SQL = S_SQL & " TW850_PEIDSｼｰﾄ_廃棄, "
        S_SQL = S_SQL & " T032_特性化係数, "
        S_SQL = S_SQL & " T021_インベントリ項目"

        S_SQL = S_SQL & " Where "
        S_SQL = S_SQL & " TW850_PEIDSｼｰﾄ_廃棄.シーケンスNO = T032_特性化係数.縦軸シーケンスNO And "
        S_SQL = S_SQL & " T032_特性化係数.特性化係数キー = T021_インベントリ項目.インベントリキー And "
        ' Inventory items with any other 区分 contribute nothing to the disposal totals.
        S_SQL = S_SQL & " T021_インベントリ項目.区分 = 2"

        S_SQL = S_SQL & " GROUP BY "
        S_SQL = S_SQL & " T021_インベントリ項目.シーケンスNO"

        S_SQL = S_SQL & " ORDER BY "
        S_SQL = S_SQL & " T021_インベントリ項目.シーケンスNO"

        EcoMDB.Conect.Execute(S_SQL)

        ' Table850 > フィールドを定義する
        OutPutItemName = "製品分類NO,シーケンスNO,値"

        ' Table850 "T850_PEIDSｼｰﾄ_廃棄 の集計結果をファイルへ出力する"
        Table計算.File_Output("T850_PEIDSｼｰﾄ_廃棄", OutPutItemName, vbTab, "T850", "シーケンスNO")

    End Sub

    ''' <summary>
    ''' Recycling-effect stage. Unlike the other Add methods, it reads T860 itself, which holds the
    ''' merged totals from T860_Table_Create, and appends the weighted rows to that same table.
    ''' </summary>
    Public Sub T860_Table_Add()

        ' ------------------------------------------------------------------------------
        ' 機能      : I/Oテーブル_リサイクル効果 を作成する 
        ' 返り値    : なし
        ' 機能説明  : 
        ' 備考      :
        ' ------------------------------------------------------------------------------
        Dim S_SQL As String
        Dim OutPutItemName As String

        S_SQL = " INSERT INTO T860_PEIDSｼｰﾄ_リサイクル効果 ( 製品分類NO, 値, シーケンスNO )"
        S_SQL = S_SQL & " SELECT "
        S_SQL = S_SQL & Me.Product_Data.Gai_No & ", "
        ' The input values are the combined 間接 totals, already summed across the five sources.
        S_SQL = S_SQL & " Sum(T860_PEIDSｼｰﾄ_リサイクル効果.値*T032_特性化係数.特性化係数), "
        S_SQL = S_SQL & " T021_インベントリ項目.シーケンスNO"

        S_SQL = S_SQL & " From "
        ' T860 serves as both the source and the target of this insert, so the export afterwards
        ' covers the merged totals as well as the weighted rows.
        S_SQL = S_SQL & " T860_PEIDSｼｰﾄ_リサイクル効果, "
        S_SQL = S_SQL & " T032_特性化係数, "
        S_SQL = S_SQL & " T021_インベントリ項目"

        S_SQL = S_SQL & " Where "
        S_SQL = S_SQL & " T860_PEIDSｼｰﾄ_リサイクル効果.シーケンスNO = T032_特性化係数.縦軸シーケンスNO And "
        S_SQL = S_SQL & " T032_特性化係数.特性化係数キー = T021_インベントリ項目.インベントリキー And "
        S_SQL = S_SQL & " T021_インベントリ項目.区分 = 2"

        S_SQL = S_SQL & " GROUP BY "
        S_SQL = S_SQL & " T021_インベントリ項目.シーケンスNO"

        S_SQL = S_SQL & " ORDER BY "
        S_SQL = S_SQL & " T021_インベントリ項目.シーケンスNO"

        ' T860_Table_Create must have run first, or T860 is empty and nothing is added.
        EcoMDB.Conect.Execute(S_SQL)

        ' Table860 > フィールドを定義する
        OutPutItemName = "製品分類NO,シーケンスNO,値"

        ' T860 "T860_PEIDSｼｰﾄ_リサイクル効果 の集計結果をファイルへ出力する"
        Table計算.File_Output("T860_PEIDSｼｰﾄ_リサイクル効果", OutPutItemName, vbTab, "T860", "シーケンスNO")

    End Sub

End Class
