''' <summary>
''' Builds five pairs of staged tables, one pair for each of the 素材, 製品, 物流, 使用 and 廃棄 stages, and
''' then adds characterised totals to them. Each T8x0_Table_Create method empties its T8x0 and TW8x0
''' tables and fills both with the same per-sequence sums from the matching T53x_LCI table. The
''' matching T8x0_Table_Add method then reads the TW copy, weights it by T032_特性化係数, appends the
''' result to the T table and exports that table through Table計算.File_Output. For each stage, Create
''' must run before Add, and Product_Data must be assigned before any Add runs.
''' </summary>
Class C06_ラベル作成用データ計算_Table8

    ''' <summary>
    ''' Shared helper that both clears tables before they are refilled and writes the finished T8x0
    ''' tables out with the tab delimiter.
    ''' </summary>
    Dim Table計算 As New C06_Table計算

    ''' <summary>
    ''' Only its Gai_No is used, as the 製品分類NO of every row the Add methods insert, so it must be
    ''' set before any Add method is called or the call fails on a null reference.
    ''' </summary>
    Public Product_Data As 製品概要画面情報

    ''' <summary>
    ''' Deletes first because the inserts below append. Without the delete, a second run would add
    ''' every sum again.
    ''' </summary>
    Public Sub T810_Table_Create()

        Table計算.Table_Data_Delete("T810_PEIDSｼｰﾄ_素材")
        Table計算.Table_Data_Delete("TW810_PEIDSｼｰﾄ_素材")

        Dim SQL As String

        SQL = ""
        ' Collapses T531_LCI_値1 to one row per 製品分類NO and 縦シーケンスNO. For example, two rows (1, 5,
        ' 2.0) and (1, 5, 3.0) become a single row (1, 5, 5.0), with 縦シーケンスNO stored as シーケンスNO.
        SQL = SQL & " INSERT INTO T810_PEIDSｼｰﾄ_素材 ( 製品分類NO, シーケンスNO, 値 )"
        SQL = SQL & " SELECT 製品分類NO, 縦シーケンスNO, Sum(値)"
        SQL = SQL & " From T531_LCI_値1"
        SQL = SQL & " GROUP BY 製品分類NO, 縦シーケンスNO"

        EcoMDB.Conect.Execute(SQL)

        SQL = ""
        ' The TW copy receives exactly the same rows as T. T810_Table_Add reads this copy, so the
        ' rows it appends to T never enter its own sum.
        SQL = SQL & " INSERT INTO TW810_PEIDSｼｰﾄ_素材 ( 製品分類NO, シーケンスNO, 値 )"
        SQL = SQL & " SELECT 製品分類NO, 縦シーケンスNO, Sum(値)"
        SQL = SQL & " From T531_LCI_値1"
        SQL = SQL & " GROUP BY 製品分類NO, 縦シーケンスNO"

        EcoMDB.Conect.Execute(SQL)

    End Sub

    ''' <summary>
    ''' Same delete-then-fill pattern as T810_Table_Create, using T532_LCI_値2 and the 製品 tables.
    ''' </summary>
    Public Sub T820_Table_Create()

        Table計算.Table_Data_Delete("T820_PEIDSｼｰﾄ_製品")
        Table計算.Table_Data_Delete("TW820_PEIDSｼｰﾄ_製品")

        Dim SQL As String

        SQL = ""
        SQL = SQL & " INSERT INTO T820_PEIDSｼｰﾄ_製品 ( 製品分類NO, シーケンスNO, 値 )"
        SQL = SQL & " SELECT 製品分類NO, 縦シーケンスNO, Sum(値)"
        SQL = SQL & " From T532_LCI_値2"
        SQL = SQL & " GROUP BY 製品分類NO, 縦シーケンスNO"

        EcoMDB.Conect.Execute(SQL)

        SQL = ""
        SQL = SQL & " INSERT INTO TW820_PEIDSｼｰﾄ_製品 ( 製品分類NO, シーケンスNO, 値 )"
        SQL = SQL & " SELECT 製品分類NO, 縦シーケンスNO, Sum(値)"
        SQL = SQL & " From T532_LCI_値2"
        SQL = SQL & " GROUP BY 製品分類NO, 縦シーケンスNO"

        EcoMDB.Conect.Execute(SQL)

    End Sub

    ''' <summary>
    ''' Same pattern again, filling the 物流 pair from T533_LCI_値3.
    ''' </summary>
    Public Sub T830_Table_Create()

        Table計算.Table_Data_Delete("T830_PEIDSｼｰﾄ_物流")
        Table計算.Table_Data_Delete("TW830_PEIDSｼｰﾄ_物流")

        Dim SQL As String

        SQL = ""
        SQL = SQL & " INSERT INTO T830_PEIDSｼｰﾄ_物流 ( 製品分類NO, シーケンスNO, 値 )"
        SQL = SQL & " SELECT 製品分類NO, 縦シーケンスNO, Sum(値)"
        SQL = SQL & " From T533_LCI_値3"
        SQL = SQL & " GROUP BY 製品分類NO, 縦シーケンスNO"
        EcoMDB.Conect.Execute(SQL)

        SQL = ""
        SQL = SQL & " INSERT INTO TW830_PEIDSｼｰﾄ_物流 ( 製品分類NO, シーケンスNO, 値 )"
        SQL = SQL & " SELECT 製品分類NO, 縦シーケンスNO, Sum(値)"
        SQL = SQL & " From T533_LCI_値3"
        SQL = SQL & " GROUP BY 製品分類NO, 縦シーケンスNO"
        EcoMDB.Conect.Execute(SQL)

    End Sub

    ''' <summary>
    ''' Same pattern again, filling the 使用 pair from T534_LCI_値4.
    ''' </summary>
    Public Sub T840_Table_Create()

        Table計算.Table_Data_Delete("T840_PEIDSｼｰﾄ_使用")
        Table計算.Table_Data_Delete("TW840_PEIDSｼｰﾄ_使用")

        Dim SQL As String

        SQL = ""
        SQL = SQL & " INSERT INTO T840_PEIDSｼｰﾄ_使用 ( 製品分類NO, シーケンスNO, 値 )"
        SQL = SQL & " SELECT 製品分類NO, 縦シーケンスNO, Sum(値)"
        SQL = SQL & " From T534_LCI_値4"
        SQL = SQL & " GROUP BY 製品分類NO, 縦シーケンスNO"

        EcoMDB.Conect.Execute(SQL)

        SQL = ""
        SQL = SQL & " INSERT INTO TW840_PEIDSｼｰﾄ_使用 ( 製品分類NO, シーケンスNO, 値 )"
        SQL = SQL & " SELECT 製品分類NO, 縦シーケンスNO, Sum(値)"
        SQL = SQL & " From T534_LCI_値4"
        SQL = SQL & " GROUP BY 製品分類NO, 縦シーケンスNO"

        EcoMDB.Conect.Execute(SQL)

    End Sub

    ''' <summary>
    ''' Same pattern again, filling the 廃棄 pair from T535_LCI_値5.
    ''' </summary>
    Public Sub T850_Table_Create()

        Table計算.Table_Data_Delete("T850_PEIDSｼｰﾄ_廃棄")
        Table計算.Table_Data_Delete("TW850_PEIDSｼｰﾄ_廃棄")

        Dim SQL As String

        SQL = ""
        SQL = SQL & " INSERT INTO T850_PEIDSｼｰﾄ_廃棄 ( 製品分類NO, シーケンスNO, 値 )"
        SQL = SQL & " SELECT 製品分類NO, 縦シーケンスNO, Sum(値)"
        SQL = SQL & " From T535_LCI_値5"
        SQL = SQL & " GROUP BY 製品分類NO, 縦シーケンスNO"
        EcoMDB.Conect.Execute(SQL)

        SQL = ""
        SQL = SQL & " INSERT INTO TW850_PEIDSｼｰﾄ_廃棄 ( 製品分類NO, シーケンスNO, 値 )"
        SQL = SQL & " SELECT 製品分類NO, 縦シーケンスNO, Sum(値)"
        SQL = SQL & " From T535_LCI_値5"
        SQL = SQL & " GROUP BY 製品分類NO, 縦シーケンスNO"
        EcoMDB.Conect.Execute(SQL)

    End Sub

    ''' <summary>
    ''' Appends to T810 without deleting first. Calling it twice after one T810_Table_Create
    ''' therefore stores the characterised rows twice, and calling it before Create reads an empty
    ''' or stale TW810.
    ''' </summary>
    Public Sub T810_Table_Add()

        Dim SQL As String

        SQL = ""
        SQL = SQL & " INSERT INTO T810_PEIDSｼｰﾄ_素材 ( 製品分類NO, 値, シーケンスNO )"
        SQL = SQL & " SELECT "
        ' Gai_No is concatenated into the SQL text as is, so its string form must be a value the
        ' database accepts in a SELECT list.
        SQL = SQL & Product_Data.Gai_No & ", "
        ' Each TW row is multiplied by every factor whose 縦軸シーケンスNO equals its シーケンスNO. The
        ' products are then summed per T021 シーケンスNO. For example, a TW row with 値 2 matched by
        ' factors 3 and 0.5, both mapping to T021 シーケンスNO 100, gives 2*3 + 2*0.5 = 7 stored at
        ' 100.
        SQL = SQL & " Sum(TW810_PEIDSｼｰﾄ_素材.値*T032_特性化係数.特性化係数), "
        SQL = SQL & " T021_インベントリ項目.シーケンスNO"
        SQL = SQL & " From "
        SQL = SQL & " TW810_PEIDSｼｰﾄ_素材, "
        SQL = SQL & " T032_特性化係数, "
        SQL = SQL & " T021_インベントリ項目"
        SQL = SQL & " Where "
        ' These are inner joins. TW rows with no factor, and factors with no inventory item, are
        ' dropped, and if nothing matches, no row is inserted.
        SQL = SQL & " TW810_PEIDSｼｰﾄ_素材.シーケンスNO = T032_特性化係数.縦軸シーケンスNO And "
        SQL = SQL & " T032_特性化係数.特性化係数キー = T021_インベントリ項目.インベントリキー And "
        ' Only inventory items with 区分 2 contribute to the sum.
        SQL = SQL & " T021_インベントリ項目.区分 = 2"
        SQL = SQL & " GROUP BY "
        SQL = SQL & " T021_インベントリ項目.シーケンスNO"
        SQL = SQL & " ORDER BY "
        SQL = SQL & " T021_インベントリ項目.シーケンスNO"

        EcoMDB.Conect.Execute(SQL)


        Dim Header As String

        Header = "製品分類NO,シーケンスNO,値"
        ' Writes the combined T810 contents, meaning both the Create sums and the rows just added,
        ' under this three-column header.
        Call Table計算.File_Output("T810_PEIDSｼｰﾄ_素材", Header, vbTab, "T810", "シーケンスNO")

    End Sub


    ''' <summary>
    ''' Same characterisation as T810_Table_Add, reading TW820 and appending to T820 before export.
    ''' It depends on T820_Table_Create having run first.
    ''' </summary>
    Public Sub T820_Table_Add()

        Dim SQL As String

        SQL = ""
        SQL = SQL & " INSERT INTO T820_PEIDSｼｰﾄ_製品 ( 製品分類NO, 値, シーケンスNO )"
        SQL = SQL & " SELECT "
        SQL = SQL & Product_Data.Gai_No & ", "
        SQL = SQL & " Sum(TW820_PEIDSｼｰﾄ_製品.値*T032_特性化係数.特性化係数), "
        SQL = SQL & " T021_インベントリ項目.シーケンスNO"
        SQL = SQL & " From "
        SQL = SQL & " TW820_PEIDSｼｰﾄ_製品, "
        SQL = SQL & " T032_特性化係数, "
        SQL = SQL & " T021_インベントリ項目"
        SQL = SQL & " Where "
        SQL = SQL & " TW820_PEIDSｼｰﾄ_製品.シーケンスNO = T032_特性化係数.縦軸シーケンスNO And "
        SQL = SQL & " T032_特性化係数.特性化係数キー = T021_インベントリ項目.インベントリキー And "
        SQL = SQL & " T021_インベントリ項目.区分 = 2"
        SQL = SQL & " GROUP BY "
        SQL = SQL & " T021_インベントリ項目.シーケンスNO"
        SQL = SQL & " ORDER BY "
        SQL = SQL & " T021_インベントリ項目.シーケンスNO"
        EcoMDB.Conect.Execute(SQL)

        Dim Header As String

        Header = "製品分類NO,シーケンスNO,値"
        Call Table計算.File_Output("T820_PEIDSｼｰﾄ_製品", Header, vbTab, "T820", "シーケンスNO")

    End Sub

    ''' <summary>
    ''' Same characterisation for the 物流 stage. It reads TW830, appends to T830 and exports it.
    ''' </summary>
    Public Sub T830_Table_Add()

        Dim SQL As String

        SQL = ""
        SQL = SQL & " INSERT INTO T830_PEIDSｼｰﾄ_物流 ( 製品分類NO, 値, シーケンスNO )"
        SQL = SQL & " SELECT "
        SQL = SQL & Product_Data.Gai_No & ", "
        SQL = SQL & " Sum(TW830_PEIDSｼｰﾄ_物流.値*T032_特性化係数.特性化係数), "
        SQL = SQL & " T021_インベントリ項目.シーケンスNO"
        SQL = SQL & " From "
        SQL = SQL & " TW830_PEIDSｼｰﾄ_物流, "
        SQL = SQL & " T032_特性化係数, "
        SQL = SQL & " T021_インベントリ項目"
        SQL = SQL & " Where "
        SQL = SQL & " TW830_PEIDSｼｰﾄ_物流.シーケンスNO = T032_特性化係数.縦軸シーケンスNO And "
        SQL = SQL & " T032_特性化係数.特性化係数キー = T021_インベントリ項目.インベントリキー And "
        SQL = SQL & " T021_インベントリ項目.区分 = 2"
        SQL = SQL & " GROUP BY "
        SQL = SQL & " T021_インベントリ項目.シーケンスNO"
        SQL = SQL & " ORDER BY "
        SQL = SQL & " T021_インベントリ項目.シーケンスNO"
        EcoMDB.Conect.Execute(SQL)

        Dim Header As String

        Header = "製品分類NO,シーケンスNO,値"
        Call Table計算.File_Output("T830_PEIDSｼｰﾄ_物流", Header, vbTab, "T830", "シーケンスNO")

    End Sub

    ''' <summary>
    ''' Same characterisation for the 使用 stage. It reads TW840, appends to T840 and exports it.
    ''' </summary>
    Public Sub T840_Table_Add()

        Dim SQL As String

        SQL = ""
        SQL = SQL & " INSERT INTO T840_PEIDSｼｰﾄ_使用 ( 製品分類NO, 値, シーケンスNO )"
        SQL = SQL & " SELECT "
        SQL = SQL & Product_Data.Gai_No & ", "
        SQL = SQL & " Sum(TW840_PEIDSｼｰﾄ_使用.値*T032_特性化係数.特性化係数), "
        SQL = SQL & " T021_インベントリ項目.シーケンスNO"
        SQL = SQL & " From "
        SQL = SQL & " TW840_PEIDSｼｰﾄ_使用, "
        SQL = SQL & " T032_特性化係数, "
        SQL = SQL & " T021_インベントリ項目"
        SQL = SQL & " Where "
        SQL = SQL & " TW840_PEIDSｼｰﾄ_使用.シーケンスNO = T032_特性化係数.縦軸シーケンスNO And "
        SQL = SQL & " T032_特性化係数.特性化係数キー = T021_インベントリ項目.インベントリキー And "
        SQL = SQL & " T021_インベントリ項目.区分 = 2"
        SQL = SQL & " GROUP BY "
        SQL = SQL & " T021_インベントリ項目.シーケンスNO"
        SQL = SQL & " ORDER BY "
        SQL = SQL & " T021_インベントリ項目.シーケンスNO"
        EcoMDB.Conect.Execute(SQL)

        Dim Header As String

        Header = "製品分類NO,シーケンスNO,値"
        Call Table計算.File_Output("T840_PEIDSｼｰﾄ_使用", Header, vbTab, "T840", "シーケンスNO")

    End Sub

    ''' <summary>
    ''' Same characterisation for the 廃棄 stage. It reads TW850, appends to T850 and exports it.
    ''' </summary>
    Public Sub T850_Table_Add()

        Dim SQL As String

        SQL = ""
        SQL = SQL & " INSERT INTO T850_PEIDSｼｰﾄ_廃棄 ( 製品分類NO, 値, シーケンスNO )"
        SQL = SQL & " SELECT "
        SQL = SQL & Product_Data.Gai_No & ", "
        SQL = SQL & " Sum(TW850_PEIDSｼｰﾄ_廃棄.値*T032_特性化係数.特性化係数), "
        SQL = SQL & " T021_インベントリ項目.シーケンスNO"
        SQL = SQL & " From "
        SQL = SQL & " TW850_PEIDSｼｰﾄ_廃棄, "
        SQL = SQL & " T032_特性化係数, "
        SQL = SQL & " T021_インベントリ項目"
        SQL = SQL & " Where "
        SQL = SQL & " TW850_PEIDSｼｰﾄ_廃棄.シーケンスNO = T032_特性化係数.縦軸シーケンスNO And "
        SQL = SQL & " T032_特性化係数.特性化係数キー = T021_インベントリ項目.インベントリキー And "
        SQL = SQL & " T021_インベントリ項目.区分 = 2"
        SQL = SQL & " GROUP BY "
        SQL = SQL & " T021_インベントリ項目.シーケンスNO"
        SQL = SQL & " ORDER BY "
        SQL = SQL & " T021_インベントリ項目.シーケンスNO"
        EcoMDB.Conect.Execute(SQL)

        Dim Header As String

        Header = "製品分類NO,シーケンスNO,値"
        ' The export runs after the INSERT, so the file reflects the table only once the
        ' characterised rows are in place.
        Call Table計算.File_Output("T850_PEIDSｼｰﾄ_廃棄", Header, vbTab, "T850", "シーケンスNO")

    End Sub
End Class
