' Builds one table per life-cycle stage from the five LCI value tables, then appends
' coefficient-weighted totals to each. Each Create method empties a T8x0 table and its TW8x0
' companion through Table計算, then fills them with sums of '直接' rows from one source table (T531
' for 素材 through T535 for 廃棄). The リサイクル効果 pair instead gathers '間接' rows from all five sources.
' Each Add method reads the rows its Create produced, multiplies them by T032 coefficients matched
' through T021, appends the totals under Product_Data.Prod_No and passes the table to
' Table計算.File_Output. A stage's Create must run before its Add, and both fields must be assigned
' beforehand.
Option Explicit On 

Imports ADODB

Friend Class C07_解析用データ計算_Table8

    ''' <summary>
    ''' Assigned from outside the class. Every method here calls Table_Data_Delete or File_Output
    ''' through it, so calling any of them while it is Nothing throws.
    ''' </summary>
    Public Table計算 As C07_Table計算   '//Table計算クラス
    ''' <summary>
    ''' Only Prod_No is read, and only by the Add methods, where it becomes the 製品分類NO of every
    ''' inserted row.
    ''' </summary>
    Public Product_Data As C07_解析項目

    '//Table【T810_PEIDSシート_素材】
    Public Sub T810_Table_Create()
        Dim strSQL As String

        ' Both tables are emptied first, so a second Create replaces the earlier sums instead of
        ' adding to them. Any rows appended by an earlier T810_Table_Add are dropped as well.
        Table計算.Table_Data_Delete("T810_PEIDSｼｰﾄ_素材")
        Table計算.Table_Data_Delete("TW810_PEIDSｼｰﾄ_素材")

        ' Example: T531 rows (製品分類NO 1, 縦シーケンスNO 5, 直接, 2), (1, 5, 直接, 3) and (1, 5, 間接, 4) give
        ' the single T810 row (1, 5, 5). The 間接 value goes only to the リサイクル効果 tables.
        strSQL = "INSERT INTO T810_PEIDSｼｰﾄ_素材(製品分類NO,シーケンスNO,値)"
        strSQL &= " SELECT 製品分類NO,縦シーケンスNO,Sum(値)"
        strSQL &= " FROM T531_LCI_値1"
        strSQL &= " WHERE 影響種別 = '直接'"
        strSQL &= " GROUP BY 製品分類NO,縦シーケンスNO"
        Publication.EcoMDB.Conect.Execute(strSQL)

        ' TW810 gets the same aggregate and is the input of T810_Table_Add. T810 keeps these raw
        ' rows and later also receives the weighted ones, so the two tables match only until Add
        ' runs.
        strSQL = "INSERT INTO TW810_PEIDSｼｰﾄ_素材(製品分類NO,シーケンスNO,値)"
        strSQL &= " SELECT 製品分類NO,縦シーケンスNO,Sum(値)"
        strSQL &= " FROM T531_LCI_値1"
        strSQL &= " WHERE 影響種別 = '直接'"
        strSQL &= " GROUP BY 製品分類NO,縦シーケンスNO"
        Publication.EcoMDB.Conect.Execute(strSQL)
    End Sub

    '//Table【T820_PEIDSシート_製品】
    Public Sub T820_Table_Create()
        Dim strSQL As String

        Table計算.Table_Data_Delete("T820_PEIDSｼｰﾄ_製品")
        Table計算.Table_Data_Delete("TW820_PEIDSｼｰﾄ_製品")

        ' Same pattern with T532 as the source: only '直接' rows, with 縦シーケンスNO stored as シーケンスNO.
        strSQL = "INSERT INTO T820_PEIDSｼｰﾄ_製品(製品分類NO,シーケンスNO,値)"
        strSQL &= " SELECT 製品分類NO,縦シーケンスNO,Sum(値)"
        strSQL &= " FROM T532_LCI_値2"
        strSQL &= " WHERE 影響種別 = '直接'"
        strSQL &= " GROUP BY 製品分類NO,縦シーケンスNO"
        Publication.EcoMDB.Conect.Execute(strSQL)

        strSQL = "INSERT INTO TW820_PEIDSｼｰﾄ_製品(製品分類NO,シーケンスNO,値)"
        strSQL &= " SELECT 製品分類NO,縦シーケンスNO, Sum(値)"
        strSQL &= " FROM T532_LCI_値2"
        strSQL &= " WHERE 影響種別 = '直接'"
        strSQL &= " GROUP BY 製品分類NO,縦シーケンスNO"
        Publication.EcoMDB.Conect.Execute(strSQL)
    End Sub

    '//Table【T830_PEIDSシート_物流】
    Public Sub T830_Table_Create()
        Dim strSQL As String

        Table計算.Table_Data_Delete("T830_PEIDSｼｰﾄ_物流")
        Table計算.Table_Data_Delete("TW830_PEIDSｼｰﾄ_物流")

        ' Source here is T533, again limited to '直接' rows.
        strSQL = "INSERT INTO T830_PEIDSｼｰﾄ_物流(製品分類NO,シーケンスNO,値)"
        strSQL &= " SELECT 製品分類NO,縦シーケンスNO,Sum(値)"
        strSQL &= " FROM T533_LCI_値3"
        strSQL &= " WHERE 影響種別 = '直接'"
        strSQL &= " GROUP BY 製品分類NO,縦シーケンスNO"
        Publication.EcoMDB.Conect.Execute(strSQL)

        strSQL = "INSERT INTO TW830_PEIDSｼｰﾄ_物流(製品分類NO,シーケンスNO,値)"
        strSQL &= " SELECT 製品分類NO,縦シーケンスNO,Sum(値)"
        strSQL &= " FROM T533_LCI_値3"
        strSQL &= " WHERE 影響種別 = '直接'"
        strSQL &= " GROUP BY 製品分類NO,縦シーケンスNO"
        Publication.EcoMDB.Conect.Execute(strSQL)
    End Sub

    '//Table【T840_PEIDSシート_使用】
    Public Sub T840_Table_Create()
        Dim strSQL As String

        Table計算.Table_Data_Delete("T840_PEIDSｼｰﾄ_使用")
        Table計算.Table_Data_Delete("TW840_PEIDSｼｰﾄ_使用")

        ' Source here is T534, again limited to '直接' rows.
        strSQL = "INSERT INTO T840_PEIDSｼｰﾄ_使用(製品分類NO,シーケンスNO,値)"
        strSQL &= " SELECT 製品分類NO,縦シーケンスNO,Sum(値)"
        strSQL &= " FROM T534_LCI_値4"
        strSQL &= " WHERE 影響種別 = '直接'"
        strSQL &= " GROUP BY 製品分類NO,縦シーケンスNO"
        Publication.EcoMDB.Conect.Execute(strSQL)

        strSQL = "INSERT INTO TW840_PEIDSｼｰﾄ_使用(製品分類NO,シーケンスNO,値)"
        strSQL &= " SELECT 製品分類NO,縦シーケンスNO,Sum(値)"
        strSQL &= " FROM T534_LCI_値4"
        strSQL &= " WHERE 影響種別 = '直接'"
        strSQL &= " GROUP BY 製品分類NO,縦シーケンスNO"
        Publication.EcoMDB.Conect.Execute(strSQL)
    End Sub

    '//Table【T850_PEIDSシート_廃棄】
    Public Sub T850_Table_Create()
        Dim strSQL As String

        Table計算.Table_Data_Delete("T850_PEIDSｼｰﾄ_廃棄")
        Table計算.Table_Data_Delete("TW850_PEIDSｼｰﾄ_廃棄")

        ' Source here is T535, again limited to '直接' rows.
        strSQL = "INSERT INTO T850_PEIDSｼｰﾄ_廃棄(製品分類NO,シーケンスNO,値)"
        strSQL &= " SELECT 製品分類NO,縦シーケンスNO, Sum(値)"
        strSQL &= " FROM T535_LCI_値5"
        strSQL &= " WHERE 影響種別 = '直接'"
        strSQL &= " GROUP BY 製品分類NO,縦シーケンスNO"
        Publication.EcoMDB.Conect.Execute(strSQL)

        strSQL = "INSERT INTO TW850_PEIDSｼｰﾄ_廃棄(製品分類NO,シーケンスNO,値)"
        strSQL &= " SELECT 製品分類NO,縦シーケンスNO, Sum(値)"
        strSQL &= " FROM T535_LCI_値5"
        strSQL &= " WHERE 影響種別 = '直接'"
        strSQL &= " GROUP BY 製品分類NO,縦シーケンスNO"
        Publication.EcoMDB.Conect.Execute(strSQL)

    End Sub

    '//Table【T860_PEIDSシート_リサイクル】
    Public Sub T860_Table_Create()
        Dim strSQL As String

        ' This is the only pair filled from '間接' rows, which the other five Create methods skip.
        Table計算.Table_Data_Delete("T860_PEIDSｼｰﾄ_リサイクル効果")
        Table計算.Table_Data_Delete("TW860_PEIDSｼｰﾄ_リサイクル効果")

        ' Five separate inserts, one per source table from T531 to T535, are each grouped on their
        ' own. TW860 can therefore hold up to five rows with the same 製品分類NO and シーケンスNO.
        strSQL = "INSERT INTO TW860_PEIDSｼｰﾄ_リサイクル効果(製品分類NO,シーケンスNO,値)"
        strSQL &= " SELECT 製品分類NO,縦シーケンスNO,Sum(値)"
        strSQL &= " FROM T531_LCI_値1"
        strSQL &= " WHERE 影響種別 = '間接'"
        strSQL &= " GROUP BY 製品分類NO,縦シーケンスNO"
        Publication.EcoMDB.Conect.Execute(strSQL)

        strSQL = "INSERT INTO TW860_PEIDSｼｰﾄ_リサイクル効果(製品分類NO,シーケンスNO,値)"
        strSQL &= " SELECT 製品分類NO,縦シーケンスNO,Sum(値)"
        strSQL &= " FROM T532_LCI_値2"
        strSQL &= " WHERE 影響種別 = '間接'"
        strSQL &= " GROUP BY 製品分類NO,縦シーケンスNO"
        Publication.EcoMDB.Conect.Execute(strSQL)

        strSQL = "INSERT INTO TW860_PEIDSｼｰﾄ_リサイクル効果(製品分類NO,シーケンスNO,値)"
        strSQL &= " SELECT 製品分類NO,縦シーケンスNO,Sum(値)"
        strSQL &= " FROM T533_LCI_値3"
        strSQL &= " WHERE 影響種別 = '間接'"
        strSQL &= " GROUP BY 製品分類NO,縦シーケンスNO"
        Publication.EcoMDB.Conect.Execute(strSQL)

        strSQL = "INSERT INTO TW860_PEIDSｼｰﾄ_リサイクル効果(製品分類NO,シーケンスNO,値)"
        strSQL &= " SELECT 製品分類NO,縦シーケンスNO,Sum(値)"
        strSQL &= " FROM T534_LCI_値4"
        strSQL &= " WHERE 影響種別 = '間接'"
        strSQL &= " GROUP BY 製品分類NO,縦シーケンスNO"
        Publication.EcoMDB.Conect.Execute(strSQL)

        strSQL = "INSERT INTO TW860_PEIDSｼｰﾄ_リサイクル効果(製品分類NO,シーケンスNO,値)"
        strSQL &= " SELECT 製品分類NO,縦シーケンスNO, Sum(値)"
        strSQL &= " FROM T535_LCI_値5"
        strSQL &= " WHERE 影響種別 = '間接'"
        strSQL &= " GROUP BY 製品分類NO,縦シーケンスNO"
        Publication.EcoMDB.Conect.Execute(strSQL)

        ' This insert collapses those repeats and must run after all five inserts above. Example:
        ' '間接' sums of 4 from T531 and 1 from T533 for 製品分類NO 1, シーケンスNO 5 become one T860 row (1,
        ' 5, 5).
        strSQL = "INSERT INTO T860_PEIDSｼｰﾄ_リサイクル効果(製品分類NO,シーケンスNO,値)"
        strSQL &= " SELECT 製品分類NO,シーケンスNO, Sum(値)"
        strSQL &= " FROM TW860_PEIDSｼｰﾄ_リサイクル効果"
        strSQL &= " GROUP BY 製品分類NO,シーケンスNO"
        Publication.EcoMDB.Conect.Execute(strSQL)
    End Sub

    '//以下　手打ち

    Public Sub T810_Table_Add()
        Dim strField As String
        ' The column order here is 製品分類NO, 値, シーケンスNO, unlike the Create inserts, and the SELECT
        ' list below follows that order.
        Dim strSQL As String = " INSERT INTO T810_PEIDSｼｰﾄ_素材 ( 製品分類NO, 値, シーケンスNO )"
        strSQL &= " SELECT "
        ' Prod_No is concatenated into the SQL text without quotes. The same value is written as
        ' 製品分類NO on every inserted row, whatever 製品分類NO the summed TW810 rows carry.
        strSQL = strSQL & Product_Data.Prod_No & ", "
        strSQL &= " Sum(TW810_PEIDSｼｰﾄ_素材.値*T032_特性化係数.特性化係数), "
        strSQL &= " T021_インベントリ項目.シーケンスNO"
        strSQL &= " From "
        strSQL &= " TW810_PEIDSｼｰﾄ_素材, "
        strSQL &= " T032_特性化係数, "
        strSQL &= " T021_インベントリ項目"
        strSQL &= " Where "
        ' These are inner joins. A TW810 row contributes nothing if its シーケンスNO has no T032 row,
        ' or if the coefficient key has no T021 row with 区分 = 2. Example: a TW810 row with シーケンスNO
        ' 5 and 値 10, matching coefficients 0.5 and 2 whose keys both map to T021 シーケンスNO 100,
        ' yields one inserted row (Prod_No, 25, 100).
        strSQL &= " TW810_PEIDSｼｰﾄ_素材.シーケンスNO = T032_特性化係数.縦軸シーケンスNO And "
        strSQL &= " T032_特性化係数.特性化係数キー = T021_インベントリ項目.インベントリキー And "
        strSQL &= " T021_インベントリ項目.区分 = 2"
        strSQL &= " GROUP BY "
        ' Grouping is only on the T021 sequence, so TW810 rows with different 製品分類NO values are
        ' added together.
        strSQL &= " T021_インベントリ項目.シーケンスNO"
        strSQL &= " ORDER BY "
        strSQL &= " T021_インベントリ項目.シーケンスNO"
        Publication.EcoMDB.Conect.Execute(strSQL)

        ' The output call comes after the insert has run, so the appended rows are already in T810
        ' when the table is handed to File_Output.
        strField = "製品分類NO,シーケンスNO,値"
        Table計算.File_Output("T810_PEIDSｼｰﾄ_素材", strField, vbTab, "T810", "シーケンスNO")
    End Sub

    Public Sub T820_Table_Add()
        Dim strField As String
        ' Same calculation as T810_Table_Add, but over TW820. The new rows sit beside the raw rows
        ' that T820_Table_Create left in T820.
        Dim strSQL As String = "INSERT INTO T820_PEIDSｼｰﾄ_製品 ( 製品分類NO, 値, シーケンスNO )"
        strSQL &= " SELECT "
        strSQL = strSQL & Product_Data.Prod_No & ", "
        strSQL &= " Sum(TW820_PEIDSｼｰﾄ_製品.値*T032_特性化係数.特性化係数), "
        strSQL &= " T021_インベントリ項目.シーケンスNO"
        strSQL &= " From "
        strSQL &= " TW820_PEIDSｼｰﾄ_製品, "
        strSQL &= " T032_特性化係数, "
        strSQL &= " T021_インベントリ項目"
        strSQL &= " Where "
        strSQL &= " TW820_PEIDSｼｰﾄ_製品.シーケンスNO = T032_特性化係数.縦軸シーケンスNO And "
        strSQL &= " T032_特性化係数.特性化係数キー = T021_インベントリ項目.インベントリキー And "
        strSQL &= " T021_インベントリ項目.区分 = 2"
        strSQL &= " GROUP BY "
        strSQL &= " T021_インベントリ項目.シーケンスNO"
        strSQL &= " ORDER BY "
        strSQL &= " T021_インベントリ項目.シーケンスNO"
        Publication.EcoMDB.Conect.Execute(strSQL)

        strField = "製品分類NO,シーケンスNO,値"
        Table計算.File_Output("T820_PEIDSｼｰﾄ_製品", strField, vbTab, "T820", "シーケンスNO")
    End Sub

    Public Sub T830_Table_Add()
        Dim strField As String
        ' Same calculation over TW830. Its inner joins drop sequences that have no coefficient or
        ' no T021 row with 区分 = 2.
        Dim strSQL As String = " INSERT INTO T830_PEIDSｼｰﾄ_物流 ( 製品分類NO, 値, シーケンスNO )"
        strSQL &= " SELECT "
        strSQL = strSQL & Product_Data.Prod_No & ", "
        strSQL &= " Sum(TW830_PEIDSｼｰﾄ_物流.値*T032_特性化係数.特性化係数), "
        strSQL &= " T021_インベントリ項目.シーケンスNO"
        strSQL &= " From "
        strSQL &= " TW830_PEIDSｼｰﾄ_物流, "
        strSQL &= " T032_特性化係数, "
        strSQL &= " T021_インベントリ項目"
        strSQL &= " Where "
        strSQL &= " TW830_PEIDSｼｰﾄ_物流.シーケンスNO = T032_特性化係数.縦軸シーケンスNO And "
        strSQL &= " T032_特性化係数.特性化係数キー = T021_インベントリ項目.インベントリキー And "
        strSQL &= " T021_インベントリ項目.区分 = 2"
        strSQL &= " GROUP BY "
        strSQL &= " T021_インベントリ項目.シーケンスNO"
        strSQL &= " ORDER BY "
        strSQL &= " T021_インベントリ項目.シーケンスNO"
        Publication.EcoMDB.Conect.Execute(strSQL)

        strField = "製品分類NO,シーケンスNO,値"
        Table計算.File_Output("T830_PEIDSｼｰﾄ_物流", strField, vbTab, "T830", "シーケンスNO")
    End Sub

    Public Sub T840_Table_Add()
        Dim strField As String
        Dim strSQL As String = ""
        strSQL &= " INSERT INTO T840_PEIDSｼｰﾄ_使用 ( 製品分類NO, 値, シーケンスNO )"
        strSQL &= " SELECT "
        ' As in the other Add methods, Prod_No fixes 製品分類NO for every row summed from TW840.
        strSQL = strSQL & Product_Data.Prod_No & ", "
        strSQL &= " Sum(TW840_PEIDSｼｰﾄ_使用.値*T032_特性化係数.特性化係数), "
        strSQL &= " T021_インベントリ項目.シーケンスNO"
        strSQL &= " From "
        strSQL &= " TW840_PEIDSｼｰﾄ_使用, "
        strSQL &= " T032_特性化係数, "
        strSQL &= " T021_インベントリ項目"
        strSQL &= " Where "
        strSQL &= " TW840_PEIDSｼｰﾄ_使用.シーケンスNO = T032_特性化係数.縦軸シーケンスNO And "
        strSQL &= " T032_特性化係数.特性化係数キー = T021_インベントリ項目.インベントリキー And "
        strSQL &= " T021_インベントリ項目.区分 = 2"
        strSQL &= " GROUP BY "
        strSQL &= " T021_インベントリ項目.シーケンスNO"
        strSQL &= " ORDER BY "
        strSQL &= " T021_インベントリ項目.シーケンスNO"
        Publication.EcoMDB.Conect.Execute(strSQL)

        strField = "製品分類NO,シーケンスNO,値"
        Table計算.File_Output("T840_PEIDSｼｰﾄ_使用", strField, vbTab, "T840", "シーケンスNO")
    End Sub

#Region "T850_PEIDSｼｰﾄ_廃棄へのデータ追加処理"

    '---------------------------------------------------------------------------
    '　機能：T850_PEIDSｼｰﾄ_廃棄へのデータ追加処理
    '　引数：
    '　戻値：なし
    '　機能：T850_PEIDSｼｰﾄ_廃棄にデータを追加する。
    '---------------------------------------------------------------------------
    Public Sub T850_Table_Add()
        Dim strField As String
        ' Same calculation over TW850. If TW850 is empty or no rows join, nothing is appended, but
        ' File_Output is still called.
        Dim strSQL As String = " INSERT INTO T850_PEIDSｼｰﾄ_廃棄 ( 製品分類NO, 値, シーケンスNO )"
        strSQL &= " SELECT "
        strSQL = strSQL & Product_Data.Prod_No & ", "
        strSQL &= " Sum(TW850_PEIDSｼｰﾄ_廃棄.値*T032_特性化係数.特性化係数), "
        strSQL &= " T021_インベントリ項目.シーケンスNO"
        strSQL &= " From "
        strSQL &= " TW850_PEIDSｼｰﾄ_廃棄, "
        strSQL &= " T032_特性化係数, "
        strSQL &= " T021_インベントリ項目"
        strSQL &= " Where "
        strSQL &= " TW850_PEIDSｼｰﾄ_廃棄.シーケンスNO = T032_特性化係数.縦軸シーケンスNO And "
        strSQL &= " T032_特性化係数.特性化係数キー = T021_インベントリ項目.インベントリキー And "
        strSQL &= " T021_インベントリ項目.区分 = 2"
        strSQL &= " GROUP BY "
        strSQL &= " T021_インベントリ項目.シーケンスNO"
        strSQL &= " ORDER BY "
        strSQL &= " T021_インベントリ項目.シーケンスNO"
        Publication.EcoMDB.Conect.Execute(strSQL)

        strField = "製品分類NO,シーケンスNO,値"
        Table計算.File_Output("T850_PEIDSｼｰﾄ_廃棄", strField, vbTab, "T850", "シーケンスNO")
    End Sub

#End Region

#Region "T860_PEIDSｼｰﾄ_リサイクル効果へのデータ追加処理"

    '---------------------------------------------------------------------------
    '　機能：T860_PEIDSｼｰﾄ_リサイクル効果へのデータ追加処理
    '　引数：
    '　戻値：なし
    '　機能：T860_PEIDSｼｰﾄ_リサイクル効果にデータを追加する。
    '---------------------------------------------------------------------------
    Public Sub T860_Table_Add()
        Dim strField As String
        ' Unlike the other Add methods, this reads T860 itself rather than TW860. Its input is the
        ' rows collapsed by the last insert of T860_Table_Create.
        Dim strSQL As String = " INSERT INTO T860_PEIDSｼｰﾄ_リサイクル効果 ( 製品分類NO, 値, シーケンスNO )"
        strSQL &= " SELECT "
        strSQL = strSQL & Product_Data.Prod_No & ", "
        strSQL &= " Sum(T860_PEIDSｼｰﾄ_リサイクル効果.値*T032_特性化係数.特性化係数), "
        strSQL &= " T021_インベントリ項目.シーケンスNO"
        strSQL &= " From "
        strSQL &= " T860_PEIDSｼｰﾄ_リサイクル効果, "
        strSQL &= " T032_特性化係数, "
        strSQL &= " T021_インベントリ項目"
        strSQL &= " Where "
        ' Source and target are the same table. On a repeated call, any previously appended row
        ' whose シーケンスNO also equals a T032 縦軸シーケンスNO is summed again.
        strSQL &= " T860_PEIDSｼｰﾄ_リサイクル効果.シーケンスNO = T032_特性化係数.縦軸シーケンスNO And "
        strSQL &= " T032_特性化係数.特性化係数キー = T021_インベントリ項目.インベントリキー And "
        strSQL &= " T021_インベントリ項目.区分 = 2"
        strSQL &= " GROUP BY "
        strSQL &= " T021_インベントリ項目.シーケンスNO"
        strSQL &= " ORDER BY "
        strSQL &= " T021_インベントリ項目.シーケンスNO"
        Publication.EcoMDB.Conect.Execute(strSQL)

        strField = "製品分類NO,シーケンスNO,値"
        ' The table is output only after its weighted rows have been appended, just as in the
        ' other Add methods.
        Table計算.File_Output("T860_PEIDSｼｰﾄ_リサイクル効果", strField, vbTab, "T860", "シーケンスNO")
    End Sub
#End Region


End Class
