''' <summary>
''' Builds the LCIA working tables for one product by running SQL through EcoMDB.Conect and writing
''' each table to a tab-delimited file. T621–T625 sum LCI values from T531–T535 per inventory key,
''' vertical sequence and effect type. T631–T635 multiply the characterization factors in T032 by
''' those sums. T610 stores row counts of the inputs and of T621–T625. Each Create method first
''' clears its target table. T62x must run before the matching T63x and before T610, which read
''' their rows, and Product_Data must be set before T610_Table_Create.
''' </summary>
Friend Class C06_リサイクル用データ計算_Table6
    ''' <summary>
    ''' Shared helper for clearing tables, counting rows and exporting files; every method here goes
    ''' through this one instance.
    ''' </summary>
    Dim Table計算 As C06_Table計算 = New C06_Table計算()

    ''' <summary>
    ''' Read only by T610_Table_Create, which dereferences Gai_No, so it must be assigned before
    ''' that call.
    ''' </summary>
    Public Product_Data As 製品概要画面情報

    Public Sub T610_Table_Create()

        ' Each entry produces one T610 row, so the table gets one row per effect type.
        Dim Effect_type As New ArrayList

        Effect_type.Add("直接")
        Effect_type.Add("間接")

        Dim sHead, sInsert As String
        ' Long holds any table count, however many rows a table has.
        Dim s1, s2, s3, s4, s5, s6, s7, s8 As Long
        Dim sEffect_type As String

        ' Clearing first means a rerun replaces the previous rows instead of adding duplicates.
        Call Table計算.Table_Data_Delete("T610_LCIA_レコード情報")

        ' These counts do not depend on effect type, so they are taken once and repeated in both
        ' rows.
        s1 = Table計算.Table_Cnt("T021_インベントリ項目")
        s2 = Table計算.Table_Cnt("T031_特性化係数項目")
        s3 = Table計算.Table_Cnt("T032_特性化係数")

        ' Serves both as the INSERT column list and as the exported file header, so its order must
        ' match the values concatenated below.
        sHead = "製品分類NO,T021レコード件数,T031レコード件数,T032レコード件数,T621レコード件数,T622レコード件数,T623レコード件数,T624レコード件数,T625レコード件数,影響種別"


        For Each sEffect_type In Effect_type

            ' Counts only rows of the current effect type, and they reflect whatever T621–T625
            ' hold at this moment.
            s4 = Table計算.Table_Cnt_Effect("T621_LCIA_LCI結果1", sEffect_type)
            s5 = Table計算.Table_Cnt_Effect("T622_LCIA_LCI結果2", sEffect_type)
            s6 = Table計算.Table_Cnt_Effect("T623_LCIA_LCI結果3", sEffect_type)
            s7 = Table計算.Table_Cnt_Effect("T624_LCIA_LCI結果4", sEffect_type)
            s8 = Table計算.Table_Cnt_Effect("T625_LCIA_LCI結果5", sEffect_type)

            sInsert = "INSERT INTO T610_LCIA_レコード情報 ( " + sHead + " )"
            ' SELECT of literals without FROM inserts exactly one row. For example, Gai_No 3 with
            ' '直接' gives a row starting with 3 and ending with '直接'. Only the effect type is
            ' quoted, so Gai_No goes in unquoted as a number.
            sInsert = sInsert & " SELECT " & Product_Data.Gai_No & "," & s1 & "," & s2 & "," & s3 & "," & s4 & "," & s5 & "," & s6 & "," & s7 & "," & s8 & ",'" & sEffect_type & "'"

            EcoMDB.Conect.Execute(sInsert)

        Next
        ' Passes an empty last argument, where the other tables pass the columns they are ordered
        ' by.
        Call Table計算.File_Output("T610_LCIA_レコード情報", sHead, vbTab, "T610", "")

    End Sub

    Public Sub T621_Table_Create()

        Dim s1, s2 As String

        Call Table計算.Table_Data_Delete("T621_LCIA_LCI結果1")

        s1 = "縦軸キー,縦軸シーケンスNO,LCI結果,影響種別"
        s2 = "INSERT INTO T621_LCIA_LCI結果1 ( " + s1 + " )"

        ' The inner join drops T531 rows whose sequence has no T021 item. Rows sharing a key,
        ' sequence and effect type are summed, so values 1.5 and 2.0 for sequence 5, '直接' become
        ' one row of 3.5.
        s2 = s2 + " SELECT B.インベントリキー,A.縦シーケンスNO, Sum(A.値),A.影響種別"
        s2 = s2 + " From T531_LCI_値1 A,T021_インベントリ項目 B"
        s2 = s2 + " Where A.縦シーケンスNO = B.シーケンスNO"
        s2 = s2 + " GROUP BY B.インベントリキー,A.縦シーケンスNO,A.影響種別"
        s2 = s2 + " ORDER BY A.縦シーケンスNO"

        EcoMDB.Conect.Execute(s2)
        ' The last argument repeats the ORDER BY column.
        Call Table計算.File_Output("T621_LCIA_LCI結果1", s1, vbTab, "T621", "縦軸シーケンスNO")

    End Sub

    Public Sub T622_Table_Create()

        Dim s1, s2 As String

        Call Table計算.Table_Data_Delete("T622_LCIA_LCI結果2")

        s1 = "縦軸キー,縦軸シーケンスNO,LCI結果,影響種別"
        s2 = "INSERT INTO T622_LCIA_LCI結果2 ( " + s1 + " )"

        ' Same aggregation as T621, reading T532 instead.
        s2 = s2 + " SELECT B.インベントリキー,A.縦シーケンスNO, Sum(A.値),A.影響種別"
        s2 = s2 + " From T532_LCI_値2 A, T021_インベントリ項目 B"
        s2 = s2 + " Where A.縦シーケンスNO = B.シーケンスNO"
        s2 = s2 + " GROUP BY B.インベントリキー, A.縦シーケンスNO,A.影響種別"
        s2 = s2 + " ORDER BY A.縦シーケンスNO"

        EcoMDB.Conect.Execute(s2)
        Call Table計算.File_Output("T622_LCIA_LCI結果2", s1, vbTab, "T622", "縦軸シーケンスNO")

    End Sub

    Public Sub T623_Table_Create()

        Dim s1, s2 As String

        Call Table計算.Table_Data_Delete("T623_LCIA_LCI結果3")

        s1 = "縦軸キー,縦軸シーケンスNO,LCI結果,影響種別"
        s2 = "INSERT INTO T623_LCIA_LCI結果3 ( " + s1 + " )"
        ' Same aggregation as T621, reading T533.
        s2 = s2 + " SELECT B.インベントリキー, A.縦シーケンスNO, Sum(A.値),A.影響種別"
        s2 = s2 + " From T533_LCI_値3 A, T021_インベントリ項目 B"
        s2 = s2 + " Where A.縦シーケンスNO = B.シーケンスNO"
        s2 = s2 + " GROUP BY B.インベントリキー,A.縦シーケンスNO,A.影響種別"
        s2 = s2 + " ORDER BY A.縦シーケンスNO"

        EcoMDB.Conect.Execute(s2)
        Call Table計算.File_Output("T623_LCIA_LCI結果3", s1, vbTab, "T623", "縦軸シーケンスNO")

    End Sub

    Public Sub T624_Table_Create()

        Dim s1, s2 As String

        Call Table計算.Table_Data_Delete("T624_LCIA_LCI結果4")

        s1 = "縦軸キー,縦軸シーケンスNO,LCI結果,影響種別"
        s2 = "INSERT INTO T624_LCIA_LCI結果4 ( " + s1 + " )"

        ' Same aggregation as T621, reading T534.
        s2 = s2 + " SELECT B.インベントリキー, A.縦シーケンスNO, Sum(A.値),A.影響種別"
        s2 = s2 + " From T534_LCI_値4 A, T021_インベントリ項目 B"
        s2 = s2 + " Where A.縦シーケンスNO = B.シーケンスNO"
        s2 = s2 + " GROUP BY B.インベントリキー, A.縦シーケンスNO,A.影響種別"
        s2 = s2 + " ORDER BY A.縦シーケンスNO"

        EcoMDB.Conect.Execute(s2)
        Call Table計算.File_Output("T624_LCIA_LCI結果4", s1, vbTab, "T624", "縦軸シーケンスNO")

    End Sub

    Public Sub T625_Table_Create()

        Dim s1, s2 As String

        Call Table計算.Table_Data_Delete("T625_LCIA_LCI結果5")

        s1 = "縦軸キー,縦軸シーケンスNO,LCI結果,影響種別"
        s2 = "INSERT INTO T625_LCIA_LCI結果5 ( " + s1 + " )"

        ' Same aggregation as T621, reading T535.
        s2 = s2 + " SELECT B.インベントリキー, A.縦シーケンスNO, Sum(A.値),A.影響種別"
        s2 = s2 + " From T535_LCI_値5 A, T021_インベントリ項目 B"
        s2 = s2 + " Where A.縦シーケンスNO = B.シーケンスNO"
        s2 = s2 + " GROUP BY B.インベントリキー, A.縦シーケンスNO,A.影響種別"
        s2 = s2 + " ORDER BY A.縦シーケンスNO"

        EcoMDB.Conect.Execute(s2)
        Call Table計算.File_Output("T625_LCIA_LCI結果5", s1, vbTab, "T625", "縦軸シーケンスNO")

    End Sub

    Public Sub T631_Table_Create()

        Dim s1, s2 As String

        ' Reads T621, so T621_Table_Create must have run first, or this table comes out empty or
        ' stale.
        Call Table計算.Table_Data_Delete("T631_LCIA_計算値1")

        s1 = "縦軸キー,縦軸シーケンスNO,特性化係数キー,シーケンスNO,計算値,影響種別"
        s2 = " INSERT INTO T631_LCIA_計算値1 ( " + s1 + " )"
        ' The join pairs each coefficient with every T621 row of the same vertical sequence, so
        ' one coefficient yields one row per effect type. A coefficient of 2.0 and an LCI result
        ' of 3.5 give 7.0. Sequences missing on either side produce no rows.
        s2 = s2 + " SELECT B.縦軸キー, A.縦軸シーケンスNO, A.特性化係数キー, A.シーケンスNO, A.特性化係数*B.LCI結果,B.影響種別"
        s2 = s2 + " From T032_特性化係数 A, T621_LCIA_LCI結果1 B"
        s2 = s2 + " WHERE A.縦軸シーケンスNO = B.縦軸シーケンスNO"
        s2 = s2 + " ORDER BY A.縦軸シーケンスNO, A.シーケンスNO"

        EcoMDB.Conect.Execute(s2)
        Call Table計算.File_Output("T631_LCIA_計算値1", s1, vbTab, "T631", "縦軸シーケンスNO,シーケンスNO")

    End Sub

    Public Sub T632_Table_Create()

        Dim s1, s2 As String

        Call Table計算.Table_Data_Delete("T632_LCIA_計算値2")

        s1 = "縦軸キー,縦軸シーケンスNO,特性化係数キー,シーケンスNO,計算値,影響種別"
        s2 = "INSERT INTO T632_LCIA_計算値2 ( " + s1 + " )"
        ' Same product as T631, using T622 results.
        s2 = s2 + " SELECT B.縦軸キー, A.縦軸シーケンスNO, A.特性化係数キー, A.シーケンスNO, A.特性化係数*B.LCI結果,B.影響種別"
        s2 = s2 + " From T032_特性化係数 A, T622_LCIA_LCI結果2 B"
        s2 = s2 + " WHERE A.縦軸シーケンスNO = B.縦軸シーケンスNO"
        s2 = s2 + " ORDER BY A.縦軸シーケンスNO, A.シーケンスNO"

        EcoMDB.Conect.Execute(s2)
        Call Table計算.File_Output("T632_LCIA_計算値2", s1, vbTab, "T632", "縦軸シーケンスNO,シーケンスNO")

    End Sub

    Public Sub T633_Table_Create()

        Dim s1, s2 As String

        Call Table計算.Table_Data_Delete("T633_LCIA_計算値3")

        s1 = "縦軸キー,縦軸シーケンスNO,特性化係数キー,シーケンスNO,計算値,影響種別"
        s2 = " INSERT INTO T633_LCIA_計算値3 ( " + s1 + " )"
        ' Same product as T631, using T623 results.
        s2 = s2 + " SELECT B.縦軸キー, A.縦軸シーケンスNO,A.特性化係数キー,A.シーケンスNO,A.特性化係数*B.LCI結果,B.影響種別"
        s2 = s2 + " From T032_特性化係数 A, T623_LCIA_LCI結果3 B"
        s2 = s2 + " WHERE A.縦軸シーケンスNO = B.縦軸シーケンスNO"
        s2 = s2 + " ORDER BY A.縦軸シーケンスNO, A.シーケンスNO"

        EcoMDB.Conect.Execute(s2)

        Call Table計算.File_Output("T633_LCIA_計算値3", s1, vbTab, "T633", "縦軸シーケンスNO,シーケンスNO")

    End Sub

    Public Sub T634_Table_Create()

        Dim s1, s2 As String

        Call Table計算.Table_Data_Delete("T634_LCIA_計算値4")

        s1 = "縦軸キー,縦軸シーケンスNO,特性化係数キー,シーケンスNO,計算値,影響種別"
        s2 = "INSERT INTO T634_LCIA_計算値4 ( " + s1 + " )"
        ' Same product as T631, using T624 results.
        s2 = s2 + " SELECT B.縦軸キー, A.縦軸シーケンスNO, A.特性化係数キー,A.シーケンスNO,A.特性化係数*B.LCI結果,B.影響種別"
        s2 = s2 + " From T032_特性化係数 A, T624_LCIA_LCI結果4 B"
        s2 = s2 + " WHERE A.縦軸シーケンスNO = B.縦軸シーケンスNO"
        s2 = s2 + " ORDER BY A.縦軸シーケンスNO,A.シーケンスNO"

        EcoMDB.Conect.Execute(s2)
        Call Table計算.File_Output("T634_LCIA_計算値4", s1, vbTab, "T634", "縦軸シーケンスNO,シーケンスNO")

    End Sub

    Public Sub T635_Table_Create()

        Dim s1, s2 As String

        Call Table計算.Table_Data_Delete("T635_LCIA_計算値5")

        s1 = "縦軸キー,縦軸シーケンスNO,特性化係数キー,シーケンスNO,計算値,影響種別"
        s2 = "INSERT INTO T635_LCIA_計算値5 ( " + s1 + " )"
        ' Same product as T631, using T625 results.
        s2 = s2 + " SELECT B.縦軸キー, A.縦軸シーケンスNO,A.特性化係数キー,A.シーケンスNO,A.特性化係数*B.LCI結果,B.影響種別"
        s2 = s2 + " From T032_特性化係数 A, T625_LCIA_LCI結果5 B"
        s2 = s2 + " WHERE A.縦軸シーケンスNO = B.縦軸シーケンスNO"
        s2 = s2 + " ORDER BY A.縦軸シーケンスNO,A.シーケンスNO"

        EcoMDB.Conect.Execute(s2)
        Call Table計算.File_Output("T635_LCIA_計算値5", s1, vbTab, "T635", "縦軸シーケンスNO,シーケンスNO")

    End Sub


End Class
