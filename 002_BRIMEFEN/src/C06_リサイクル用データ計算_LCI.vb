''' <summary>
''' Builds and runs INSERT ... SELECT statements on the shared connection Publication.EcoMDB.Conect
''' for four row layouts, and gives each inventory key its 1-based position in a product's inventory
''' list. InventorySeqGet is the entry point for positions: on its first call it has InventorySeqMk
''' query TM_インベントリ and fill the H_インンベントリシーケンス Hashtable, and every later call reads only that
''' cached table. The cache is built once per instance, so the product number passed on later calls
''' has no effect.
''' </summary>
Class C06_リサイクル用データ計算_LCI
    ''' <summary>
    ''' Maps an inventory key to its position. It stays Nothing until InventorySeqMk runs, and its
    ''' being Nothing is the only test that triggers a rebuild.
    ''' </summary>
    Private H_インンベントリシーケンス As Hashtable = Nothing

    Private Const SQL_Inventory As String = "SELECT インベントリキー From TM_インベントリ WHERE リサイクルリユースフラグ <> 1 ORDER BY コード1,コード2,コード3,シーケンスNO"

    ''' <summary>
    ''' Tb_Kubun picks one of four column layouts; any other value runs nothing. T5XX_Data is read
    ''' from index 1, so index 0 is ignored. Unquoted slots are pasted into the SQL as they are, so
    ''' they must already be valid numeric literals; an empty one leaves ",," in the value list and
    ''' the statement cannot parse. Tbname is concatenated as it is.
    ''' </summary>
    Public Sub T5XX_Table_Insert(ByRef Tb_Kubun As Short, ByRef Tbname As String, ByRef T5XX_Data() As String)

        Dim SQLWORK As String
        Select Case Tb_Kubun
            Case 1
                SQLWORK = "INSERT INTO " & Tbname & "( "
                SQLWORK = SQLWORK & " 製品分類NO, "
                SQLWORK = SQLWORK & " 原単位キー, "
                SQLWORK = SQLWORK & " シーケンスNO, "
                SQLWORK = SQLWORK & " 小分類1, "
                SQLWORK = SQLWORK & " 小分類2, "
                SQLWORK = SQLWORK & " 原単位名称日本語, "
                SQLWORK = SQLWORK & " 原単位名称英語, "
                SQLWORK = SQLWORK & " 単位, "
                SQLWORK = SQLWORK & " 出典, "
                SQLWORK = SQLWORK & " データ基準年, "
                SQLWORK = SQLWORK & " データ種類, "
                SQLWORK = SQLWORK & " データ品質, "
                SQLWORK = SQLWORK & " データ有効範囲, "
                SQLWORK = SQLWORK & " 備考, "
                SQLWORK = SQLWORK & " 製品データフラグ, "
                SQLWORK = SQLWORK & " サイトデータフラグ, "
                SQLWORK = SQLWORK & " 物流データフラグ, "
                SQLWORK = SQLWORK & " 使用データフラグ, "
                SQLWORK = SQLWORK & " 廃棄データフラグ, "
                SQLWORK = SQLWORK & " リサイクルデータフラグ ) "
                SQLWORK = SQLWORK & " SELECT "
                ' The SELECT with literal values and no FROM inserts exactly one row. Layout 1
                ' needs 20 values: slots 1, 3 and 15–20 are numeric and slots 2 and 4–14 are text.
                SQLWORK = SQLWORK & T5XX_Data(1) & ","
                ' Single quotes are doubled so that text cannot end the literal early; for
                ' example, it's becomes 'it''s'.
                SQLWORK = SQLWORK & "'" & Replace(T5XX_Data(2), "'", "''") & "',"
                SQLWORK = SQLWORK & T5XX_Data(3) & ","
                SQLWORK = SQLWORK & "'" & Replace(T5XX_Data(4), "'", "''") & "',"
                SQLWORK = SQLWORK & "'" & Replace(T5XX_Data(5), "'", "''") & "',"
                SQLWORK = SQLWORK & "'" & Replace(T5XX_Data(6), "'", "''") & "',"
                SQLWORK = SQLWORK & "'" & Replace(T5XX_Data(7), "'", "''") & "',"
                SQLWORK = SQLWORK & "'" & Replace(T5XX_Data(8), "'", "''") & "',"
                SQLWORK = SQLWORK & "'" & Replace(T5XX_Data(9), "'", "''") & "',"
                SQLWORK = SQLWORK & "'" & Replace(T5XX_Data(10), "'", "''") & "',"
                SQLWORK = SQLWORK & "'" & Replace(T5XX_Data(11), "'", "''") & "',"
                SQLWORK = SQLWORK & "'" & Replace(T5XX_Data(12), "'", "''") & "',"
                SQLWORK = SQLWORK & "'" & Replace(T5XX_Data(13), "'", "''") & "',"
                SQLWORK = SQLWORK & "'" & Replace(T5XX_Data(14), "'", "''") & "',"
                SQLWORK = SQLWORK & T5XX_Data(15) & ","
                SQLWORK = SQLWORK & T5XX_Data(16) & ","
                SQLWORK = SQLWORK & T5XX_Data(17) & ","
                SQLWORK = SQLWORK & T5XX_Data(18) & ","
                SQLWORK = SQLWORK & T5XX_Data(19) & ","
                SQLWORK = SQLWORK & T5XX_Data(20)
                Publication.EcoMDB.Conect.Execute(SQLWORK)

            ' Layout 2 takes six values, and only the sixth, 影響種別, is quoted as text.
            Case 2
                SQLWORK = " INSERT INTO " & Tbname & "("
                SQLWORK = SQLWORK & " 製品分類NO,"
                SQLWORK = SQLWORK & " 区分,"
                SQLWORK = SQLWORK & " 縦シーケンスNO,"
                SQLWORK = SQLWORK & " 横シーケンスNO,"
                SQLWORK = SQLWORK & " 値,"
                SQLWORK = SQLWORK & " 影響種別)"
                SQLWORK = SQLWORK & " SELECT "
                SQLWORK = SQLWORK & T5XX_Data(1) & ","
                SQLWORK = SQLWORK & T5XX_Data(2) & ","
                SQLWORK = SQLWORK & T5XX_Data(3) & ","
                SQLWORK = SQLWORK & T5XX_Data(4) & ","
                SQLWORK = SQLWORK & T5XX_Data(5) & ","
                SQLWORK = SQLWORK & "'" & Replace(T5XX_Data(6), "'", "''") & "'"
                Publication.EcoMDB.Conect.Execute(SQLWORK)

            ' Layout 3 takes four values and none is quoted, so each must be numeric.
            Case 3
                SQLWORK = " INSERT INTO " & Tbname & "( "
                SQLWORK = SQLWORK & " 製品分類NO, "
                SQLWORK = SQLWORK & " 縦シーケンスNO, "
                SQLWORK = SQLWORK & " 横シーケンスNO, "
                SQLWORK = SQLWORK & " 原単位値 ) "
                SQLWORK = SQLWORK & " SELECT "
                SQLWORK = SQLWORK & T5XX_Data(1) & ","
                SQLWORK = SQLWORK & T5XX_Data(2) & ","
                SQLWORK = SQLWORK & T5XX_Data(3) & ","
                SQLWORK = SQLWORK & T5XX_Data(4)
                Publication.EcoMDB.Conect.Execute(SQLWORK)

            ' Layout 4 is layout 2 without 縦シーケンスNO: five values, and only the fifth is quoted.
            Case 4
                SQLWORK = "INSERT INTO " & Tbname & "("
                SQLWORK = SQLWORK & " 製品分類NO,"
                SQLWORK = SQLWORK & " 区分,"
                SQLWORK = SQLWORK & " 横シーケンスNO,"
                SQLWORK = SQLWORK & " 値,"
                SQLWORK = SQLWORK & " 影響種別 ) "
                SQLWORK = SQLWORK & " SELECT "
                SQLWORK = SQLWORK & T5XX_Data(1) & ","
                SQLWORK = SQLWORK & T5XX_Data(2) & ","
                SQLWORK = SQLWORK & T5XX_Data(3) & ","
                SQLWORK = SQLWORK & T5XX_Data(4) & ","
                SQLWORK = SQLWORK & "'" & Replace(T5XX_Data(5), "'", "''") & "'"
                Publication.EcoMDB.Conect.Execute(SQLWORK)

        End Select
    End Sub

    ''' <summary>
    ''' asProductNo matters only on the call that builds the cache. A key that is absent makes Item
    ''' return Nothing, and CInt(Nothing) is 0, which cannot be confused with a real position
    ''' because positions start at 1.
    ''' </summary>
    Public Function InventorySeqGet(ByRef key As String, ByVal asProductNo As String) As Integer
        If IsNothing(H_インンベントリシーケンス) Then InventorySeqMk(asProductNo)
        Return CInt(H_インンベントリシーケンス.Item(key))
    End Function

    ''' <summary>
    ''' Keeps inventory rows whose recycle/reuse flag is not 1 and that either have 区分 = 0, or have
    ''' 区分 &gt; 0 and are referenced by a row with 区分 &gt; 0 for this product in any of the seven
    ''' sheet tables. asProductNo is spliced in unquoted, so it must be numeric text. The result
    ''' goes into the field, and the function's return value is never set.
    ''' </summary>
    Private Function InventorySeqMk(ByVal asProductNo As String) As Object
        Dim Rec As New ADODB.Recordset
        Dim sql As String
        sql = "SELECT インベントリキー " & vbNewLine
        sql = sql & "FROM TM_インベントリ " & vbNewLine
        sql = sql & "WHERE リサイクルリユースフラグ <> 1 " & vbNewLine
        sql = sql & "AND (TM_インベントリ.区分=0 OR ( TM_インベントリ.区分>0 " & vbNewLine
        sql = sql & "AND (EXISTS(SELECT * FROM TT_製品用シート_製品DS項目 WHERE 製品分類NO = " & asProductNo & " AND 区分>0 AND 製品DS項目キー = TM_インベントリ.インベントリキー)" & vbNewLine
        sql = sql & "OR EXISTS(SELECT * FROM TT_サイト用シート_サイト消耗品 WHERE 製品分類NO = " & asProductNo & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbNewLine
        sql = sql & "OR EXISTS(SELECT * FROM TT_サイト用シート_サイト排出物 WHERE 製品分類NO = " & asProductNo & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbNewLine
        sql = sql & "OR EXISTS(SELECT * FROM TT_物流シート_物流データ WHERE 製品分類NO = " & asProductNo & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbNewLine
        sql = sql & "OR EXISTS(SELECT * FROM TT_使用シート_使用データ WHERE 製品分類NO = " & asProductNo & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbNewLine
        sql = sql & "OR EXISTS(SELECT * FROM TT_廃棄シート_廃棄データ WHERE 製品分類NO = " & asProductNo & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbNewLine
        sql = sql & "OR EXISTS(SELECT * FROM TT_リサイクルシート_リサイクルデータ WHERE 製品分類NO = " & asProductNo & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbNewLine
        sql = sql & ")))" & vbNewLine
        sql = sql & "ORDER BY コード1, コード2, コード3, シーケンスNO" & vbNewLine

        ' The table is created before the query opens. If Open raises, the field is left as an
        ' empty table, so later InventorySeqGet calls skip the rebuild and return 0.
        H_インンベントリシーケンス = New Hashtable

        Rec.Open(sql, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

        ' Positions follow the ORDER BY. For example, rows A, B and C in that order become 1, 2
        ' and 3. A repeated key would be overwritten by its later position.
        Dim lii As Integer = 1
        Do Until Rec.EOF
            H_インンベントリシーケンス.Item(Rec.Fields(0).Value) = lii
            lii = lii + 1
            Rec.MoveNext()
        Loop

        Rec.Close()

    End Function

End Class
