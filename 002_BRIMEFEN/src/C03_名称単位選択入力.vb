''' <summary>
''' Builds SQL text and runs it on the shared connection EcoMDB.Conect, either opening an
''' ADODB.Recordset that is handed back open to the caller or executing an UPDATE, INSERT or DELETE
''' directly with no return value. Reads cover inventory rows in TM_インベントリ, a three-level name
''' hierarchy keyed by コード1, コード2 and コード3, unit selections and characterization-factor selections.
''' Text arguments are quoted by doubling apostrophes with Replace or by passing them through _Q,
''' while integer arguments are concatenated as they are. The flag 選択区分 in TM_特性化係数選択 is set to 1 by
''' the string-keyed TM_特性化係数選択更新, set back to 0 by the integer-keyed overload, and TM_特性化係数選択1取得
''' lists only rows where it is 0. Most recordsets are forward-only and read-only;
''' TM_インベントリ4取得_Update and TM_インベントリ3取得 open with optimistic locking so that callers can edit rows.
''' </summary>
Public Class C03_名称単位選択入力

    '****************************************
    '   特性化係数選択レコードセット取得
    '****************************************
    Public Function TM_特性化係数選択取得(ByRef WTokuKey As String, ByRef WTokuSeqKey As Integer) As ADODB.Recordset

        Dim WRecSet As New ADODB.Recordset

        '***** レコードセット *****

        '-------(抽出)
        Dim WSQL As String
        ' Selects the selection row identified by the pair 縦軸キー plus シーケンスNO, the same pair used
        ' by the string-keyed TM_特性化係数選択更新 and by TM_特性化係数追加.
        WSQL = _
         " SELECT " & _
            "縦軸キー, " & _
            "特性化係数名称日本語, " & _
            "特性化係数名称英語, " & _
            "シーケンスNO"
        WSQL += _
         " From TM_特性化係数選択"
        ' Doubling each apostrophe keeps the key one SQL literal, so a key such as O'K is sent as
        ' 'O''K'.
        WSQL += _
         " WHERE 縦軸キー = '" & Replace(WTokuKey, "'", "''") & "' And "
        WSQL += _
          " シーケンスNO = " & WTokuSeqKey

        ' Forward-only and read-only, so the caller can only step forward with MoveNext and cannot
        ' write through this recordset.
        WRecSet.Open(WSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        ' Open runs before this Try, so a failing query raises its error to the caller rather than
        ' reaching the MsgBox handler.
        Try
            Return WRecSet

        Catch ex As Exception
            ' Handle Exception
            MsgBox(ex.ToString)
        End Try

    End Function

    '****************************************
    '   インベントリコード1 シーケンスNO取得
    '****************************************
    Public Function TM_インベントリ取得(ByRef Tate_Key As String) As ADODB.Recordset

        Dim WRecSet As New ADODB.Recordset

        '***** レコードセット *****

        '-------(抽出)
        Dim WSQL As String
        ' Max with no GROUP BY yields exactly one row even when nothing matches, and in that case
        ' シーケンスNOの最大 is Null, so the caller must test for Null before using it as a number.
        WSQL = _
         " SELECT " & _
            "Max(TM_インベントリ.シーケンスNO) AS シーケンスNOの最大"
        WSQL += _
         " From TM_インベントリ"
        ' The trailing % makes this a prefix match, so a key of A01 matches A01, A010 and A0123.
        WSQL += _
         " WHERE インベントリキー Like '" & Replace(Tate_Key, "'", "''") & "%'"

        WRecSet.Open(WSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        Try
            Return WRecSet

        Catch ex As Exception
            ' Handle Exception
            MsgBox(ex.ToString)
        End Try

    End Function

    '****************************************
    '   インベントリレコードセット取得
    '****************************************
    Public Function TM_インベントリ6取得(ByRef WBuf As String) As ADODB.Recordset

        Dim WRecSet As New ADODB.Recordset
        Dim WSQL As String

        '***** レコードセット *****

        '-------(抽出)
        WSQL = "SELECT コード1 "
        WSQL += "FROM TM_インベントリ "
        ' Excludes the 区分 = 1 rows that TM_インベントリ2取得 returns, so rows added by TM_インベントリ追加 with 区分
        ' 2 are included here.
        WSQL += "WHERE 区分<>1 "
        ' The match is on the exact Japanese name, and more than one row can come back if several
        ' rows share that name.
        WSQL += "AND インベントリ名称日本語='" & Replace(WBuf, "'", "''") & "'"

        WRecSet.Open(WSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        Try
            Return WRecSet

        Catch ex As Exception
            ' Handle Exception
            MsgBox(ex.ToString)
        End Try


    End Function
    Public Function TM_インベントリ2取得() As ADODB.Recordset

        Dim WRecSet As New ADODB.Recordset
        Dim WSQL As String

        '***** レコードセット *****

        '-------(抽出)
        WSQL = "SELECT インベントリ名称日本語,インベントリ名称英語,"
        WSQL += "コード1 ,コード2 ,コード3 ,シーケンスNO, "
        WSQL += "インベントリキー "
        WSQL += "FROM TM_インベントリ "
        WSQL += "WHERE 区分=1 "
        ' Sorting by the three codes and then the sequence keeps each code group together, in
        ' sequence order.
        WSQL += "ORDER BY コード1 ASC,コード2 ASC,コード3 ASC,シーケンスNO ASC"

        WRecSet.Open(WSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        Try
            Return WRecSet

        Catch ex As Exception
            ' Handle Exception
            MsgBox(ex.ToString)
        End Try

    End Function

    '****************************************
    '   インベントリレコードセット取得
    '****************************************
    Public Function TM_インベントリ4取得_Update() As ADODB.Recordset

        Dim WRecSet As New ADODB.Recordset
        Dim WSQL As String

        '***** レコードセット *****

        '-------(抽出)
        WSQL = "SELECT インベントリキー,コード1,コード2,コード3,"
        WSQL += "シーケンスNO,区分,インベントリ名称日本語,"
        WSQL += "インベントリ名称英語 "
        WSQL += "FROM TM_インベントリ"

        ' This reads the whole table with no WHERE clause, and optimistic locking lets the caller
        ' change fields and call Update, still moving forward only.
        WRecSet.Open(WSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)

        Try
            Return WRecSet

        Catch ex As Exception
            ' Handle Exception
            MsgBox(ex.ToString)
        End Try

    End Function

    ''' <summary>
    ''' Returns the highest シーケンスNO already used under one code triple, or one Null row when that
    ''' triple has no rows.
    ''' </summary>
    Public Function TM_インベントリ5取得(ByRef WCode1 As Integer, ByRef WCode2 As Integer, ByRef WCode3 As Integer) As ADODB.Recordset

        Dim WRecSet As New ADODB.Recordset
        Dim WSQL As String

        '***** レコードセット *****

        '-------(抽出)
        WSQL = "SELECT Max(シーケンスNO) AS シーケンスNOの最大 "
        WSQL += "FROM TM_インベントリ "
        ' Integers are concatenated without quotes, and because the parameters are ByRef but never
        ' assigned, the caller's variables stay unchanged.
        WSQL += "WHERE コード1=" & WCode1 & " "
        WSQL += "AND コード2=" & WCode2 & " "
        WSQL += "AND コード3=" & WCode3


        WRecSet.Open(WSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        Try
            Return WRecSet

        Catch ex As Exception
            ' Handle Exception
            MsgBox(ex.ToString)
        End Try

    End Function

    '****************************************
    '   インベントリレコードセット取得
    '****************************************
    Public Function TM_インベントリ6取得(ByRef Key_Code1 As Integer, ByRef Key_Code2 As Integer, ByRef Key_Code3 As Integer, ByRef Key_Seq As Integer) As ADODB.Recordset

        ' Overload of TM_インベントリ6取得 that is chosen by its four Integer arguments instead of one
        ' String; it returns both names of the single row that the full key identifies.
        Dim WRecSet As New ADODB.Recordset
        Dim WSQL As String

        '***** レコードセット *****

        '-------(抽出)
        WSQL = "SELECT インベントリ名称日本語,インベントリ名称英語 "
        WSQL += "FROM TM_インベントリ "
        WSQL += "WHERE コード1=" & Key_Code1 & " "
        WSQL += "AND コード2=" & Key_Code2 & " "
        WSQL += "AND コード3=" & Key_Code3 & " "
        WSQL += "AND シーケンスNO=" & Key_Seq

        WRecSet.Open(WSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        Try
            Return WRecSet

        Catch ex As Exception
            ' Handle Exception
            MsgBox(ex.ToString)
        End Try

    End Function
    '****************************************
    '   インベントリレコードセット更新
    '****************************************
    Public Function TM_インベントリ更新(ByRef Text_J As String, ByRef Text_E As String, ByRef Key_Code1 As Integer, ByRef Key_Code2 As Integer, ByRef Key_Code3 As Integer, ByRef Key_Seq As Integer)

        '-------(抽出)
        Dim sql As String
        ' Rewrites both names of the row that the three codes plus sequence identify, the same row
        ' TM_インベントリ6取得 reads; when no row matches, nothing changes and no error is raised.
        sql = "UPDATE TM_インベントリ"
        sql += " SET"
        sql += " インベントリ名称日本語 = '" & _Q(Text_J) & "',"
        sql += " インベントリ名称英語 = '" & _Q(Text_E) & "'"
        sql += "WHERE コード1=" & Key_Code1 & " "
        sql += "AND コード2=" & Key_Code2 & " "
        sql += "AND コード3=" & Key_Code3 & " "
        sql += "AND シーケンスNO=" & Key_Seq
        ' Runs immediately on the shared connection with no transaction in this method, so it
        ' takes effect as soon as Execute returns.
        EcoMDB.Conect.Execute(sql)
    End Function
    '****************************************
    '   インベントリ名称1レコードセット取得
    '****************************************
    Public Function TM_インベントリ名称1取得() As ADODB.Recordset

        Dim WRecSet As New ADODB.Recordset
        Dim WSQL As String

        '***** レコードセット *****

        '-------(抽出)
        WSQL = "SELECT 名称日本語,コード1 "
        ' First level of the name hierarchy, which lists each コード1 with its Japanese name and
        ' leaves out the group with コード1 = 1.
        WSQL += "FROM TM_インベントリ名称1 "
        WSQL += "WHERE コード1<>1 "
        WSQL += "ORDER BY コード1 ASC"

        WRecSet.Open(WSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        Try
            Return WRecSet

        Catch ex As Exception
            ' Handle Exception
            MsgBox(ex.ToString)
        End Try

    End Function
    '****************************************
    '   インベントリ名称2レコードセット取得
    '****************************************
    Public Function TM_インベントリ名称2取得(ByRef code As Integer) As ADODB.Recordset

        ' Second level: lists the コード2 names under the コード1 chosen from the first level, in コード2
        ' order.
        Dim WRecSet As New ADODB.Recordset
        Dim WSQL As String

        '***** レコードセット *****

        '-------(抽出)
        WSQL = "SELECT 名称日本語,コード2 "
        WSQL += "FROM TM_インベントリ名称2 "
        WSQL += "WHERE コード1=" & code & " "
        WSQL += "ORDER BY コード2 ASC"

        WRecSet.Open(WSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        Try
            Return WRecSet

        Catch ex As Exception
            ' Handle Exception
            MsgBox(ex.ToString)
        End Try

    End Function
    '****************************************
    '   インベントリ名称3レコードセット取得
    '****************************************
    Public Function TM_インベントリ名称3取得(ByRef code1 As Integer, ByRef code2 As Integer) As ADODB.Recordset

        ' Third level: needs both parent codes, so コード1 = 2 and コード2 = 3 list only the コード3 names
        ' under that pair.
        Dim WRecSet As New ADODB.Recordset
        Dim WSQL As String

        '***** レコードセット *****

        '-------(抽出)
        WSQL = "SELECT 名称日本語,コード3 "
        WSQL += "FROM TM_インベントリ名称3 "
        WSQL += "WHERE コード1=" & code1 & " "
        WSQL += "AND コード2=" & code2 & " "
        WSQL += "ORDER BY コード3 ASC"

        WRecSet.Open(WSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        Try
            Return WRecSet

        Catch ex As Exception
            ' Handle Exception
            MsgBox(ex.ToString)
        End Try

    End Function
    '****************************************
    '   原単位選択レコードセット取得
    '****************************************
    Public Function TM_原単位選択取得() As ADODB.Recordset

        Dim WRecSet As New ADODB.Recordset
        Dim WSQL As String

        '***** レコードセット *****

        '-------(抽出)
        WSQL = "SELECT 小分類1,コード1 "
        WSQL += "FROM TM_原単位選択 "
        ' Grouping on both columns turns repeated rows into distinct pairs, so three rows that
        ' share one 小分類1 and コード1 produce a single entry.
        WSQL += "GROUP BY 小分類1,コード1 "
        WSQL += "ORDER BY コード1 ASC"

        WRecSet.Open(WSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        Try
            Return WRecSet

        Catch ex As Exception
            ' Handle Exception
            MsgBox(ex.ToString)
        End Try

    End Function
    '****************************************
    '   特性化係数名称レコードセット取得
    '****************************************
    Public Function TM_特性化係数名称取得() As ADODB.Recordset

        Dim WRecSet As New ADODB.Recordset
        Dim WSQL As String

        '***** レコードセット *****

        '-------(抽出)
        WSQL = "SELECT 小分類2日本語, First(特性化係数キー)"
        WSQL += " FROM TM_特性化係数名称"
        ' One row per Japanese name: First takes one row's 特性化係数キー from each group, and because
        ' the column has no alias it is read by position, index 1.
        WSQL += " GROUP BY 小分類2日本語"
        ' Groups are ordered by the codes and sequence taken from one row of each group, since the
        ' grouped query cannot sort on the raw columns.
        WSQL += " ORDER BY First(コード1), First(コード2), First(コード3), First(シーケンスNO)"

        WRecSet.Open(WSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        Try
            Return WRecSet

        Catch ex As Exception
            ' Handle Exception
            MsgBox(ex.ToString)
        End Try

    End Function

    'インベントリ名称3レコードセット取得
    '****************************************
    Public Function TM_インベントリ名称3_1取得() As ADODB.Recordset

        Dim WRecSet As New ADODB.Recordset
        Dim WSQL As String

        '***** レコードセット *****

        '-------(抽出)

        WSQL = "SELECT 名称日本語,インベントリキー "
        WSQL += "FROM TM_インベントリ名称3 "
        ' Unlike TM_インベントリ名称3取得 this has no filter, returning every third-level name ordered by
        ' inventory key.
        WSQL += "ORDER BY インベントリキー ASC"

        WRecSet.Open(WSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        Try
            Return WRecSet

        Catch ex As Exception
            ' Handle Exception
            MsgBox(ex.ToString)
        End Try

    End Function

    '****************************************
    '   原単位選択選択コード1レコードセット取得
    '****************************************
    Public Function TM_原単位選択1取得(ByRef bunrui As String) As ADODB.Recordset

        Dim WRecSet As New ADODB.Recordset
        Dim WSQL As String

        '***** レコードセット *****

        '-------(抽出)
        WSQL = "SELECT 原単位名称日本語,原単位キー,"
        WSQL += "コード1,コード2,コード3,シーケンスNO,"
        WSQL += "原単位名称英語 "
        WSQL += "FROM TM_原単位選択 "
        ' Exact match on a 小分類1 value of the kind listed by TM_原単位選択取得, with all of its units
        ' returned in sequence order.
        WSQL += "WHERE 小分類1='" & Replace(bunrui, "'", "''") & "' "
        WSQL += "ORDER BY シーケンスNO ASC"

        WRecSet.Open(WSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        Try
            Return WRecSet

        Catch ex As Exception
            ' Handle Exception
            MsgBox(ex.ToString)
        End Try

    End Function

    '****************************************
    '   特性化係数選択コード1レコードセット取得
    '****************************************
    Public Function TM_特性化係数選択1取得(ByRef key As String) As ADODB.Recordset

        Dim WRecSet As New ADODB.Recordset
        Dim WSQL As String

        '***** レコードセット *****

        '-------(抽出)
        WSQL = "SELECT 特性化係数名称日本語, [縦軸キー] & '-' & [シーケンスNO],"
        ' The unaliased second column joins key and sequence with a hyphen, so 縦軸キー K01 and
        ' シーケンスNO 5 give K01-5, and it is read by position.
        WSQL += "コード1,コード2,コード3,シーケンスNO,"
        WSQL += "特性化係数名称英語 "
        WSQL += "FROM TM_特性化係数選択 "
        ' Prefix match on 特性化係数キー, in the same way as the Like filter in TM_インベントリ取得.
        WSQL += "WHERE 特性化係数キー Like '" & Replace(key, "'", "''") & "%' "
        ' Hides rows already flagged 1 by the string-keyed TM_特性化係数選択更新; a row reappears once the
        ' integer-keyed overload resets it to 0.
        WSQL += "AND 選択区分 = 0 "
        WSQL += "ORDER BY シーケンスNO ASC"

        WRecSet.Open(WSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        Try
            Return WRecSet

        Catch ex As Exception
            ' Handle Exception
            MsgBox(ex.ToString)
        End Try

    End Function

    '****************************************
    '   インベントリ３レコードセット取得
    '****************************************
    Public Function TM_インベントリ3取得(ByRef key As String) As ADODB.Recordset

        Dim WRecSet As New ADODB.Recordset
        Dim WSQL As String

        '***** レコードセット *****

        '-------(抽出)
        WSQL = "SELECT インベントリ名称日本語,インベントリキー,"
        WSQL += "コード1,コード2,コード3,シーケンスNO,"
        WSQL += "インベントリ名称英語 "
        WSQL += "FROM TM_インベントリ "
        WSQL += "WHERE インベントリキー Like '" & Replace(key, "'", "''") & "%' "
        WSQL += "ORDER BY シーケンスNO ASC"

        ' Keyset cursor with optimistic locking, so the caller can move in both directions and
        ' edit the matched rows in place.
        WRecSet.Open(WSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        Try
            Return WRecSet

        Catch ex As Exception
            ' Handle Exception
            MsgBox(ex.ToString)
        End Try

    End Function


    '****************************************
    '   インベントリレコードセットへレコード追加
    '****************************************
    Public Function TM_インベントリ追加(ByRef WKey As String, ByRef WCode() As Integer, ByRef WSeq As Integer, ByRef Toku_J As String, ByRef Toku_E As String)

        ' Inserts exactly one row, because the INSERT ... SELECT lists literal values with no FROM
        ' clause.
        Dim WSQL As String

        '-------INSERT(追加)
        '-------(抽出)
        WSQL = " INSERT INTO TM_インベントリ ( "
        WSQL += " インベントリキー, "
        WSQL += " コード1, "
        WSQL += " コード2, "
        WSQL += " コード3, "
        WSQL += " シーケンスNO, "
        WSQL += " 区分, "
        WSQL += " インベントリ名称日本語, "
        WSQL += " インベントリ名称英語 "
        WSQL += " )"
        WSQL += " SELECT "

        WSQL += "'" & Replace(WKey, "'", "''") & "', "
        ' WCode needs at least three elements; with fewer, reading index 1 or 2 throws
        ' IndexOutOfRangeException before anything is executed.
        WSQL += "" & WCode(0) & ", "
        WSQL += "" & WCode(1) & ", "
        WSQL += "" & WCode(2) & ", "
        WSQL += "" & WSeq & ", "
        ' 区分 is fixed at 2, so the new row appears in the name lookup TM_インベントリ6取得(String) but not
        ' in TM_インベントリ2取得.
        WSQL += "2, "
        WSQL += "'" & _Q(Toku_J) & "', "
        WSQL += "'" & _Q(Toku_E) & "'"

        EcoMDB.Conect.Execute(WSQL)

    End Function

    '****************************************
    '   特性化係数更新
    '****************************************
    Public Function TM_特性化係数選択更新(ByRef kubun As Integer, ByRef WTokuKey As String, ByRef WTokuSeqKey As String)

        Dim WSQL As String

        '-------(抽出)
        WSQL = "UPDATE TM_特性化係数選択 SET TM_特性化係数選択.選択区分 = 1"
        WSQL += " WHERE 縦軸キー = '" & Replace(WTokuKey, "'", "''") & "' And "
        ' Val reads the leading number of the string, so "12" and "12abc" both give 12, and "" or
        ' "abc" give 0.
        WSQL += " シーケンスNO = " & Val(WTokuSeqKey)
        EcoMDB.Conect.Execute(WSQL)

    End Function

    '****************************************
    '   特性化係数レコードセットへレコード追加
    '****************************************
    Public Function TM_特性化係数追加(ByRef WTokuKey As String, ByRef WTokuSeqKey As String)

        Dim WSQL As String

        '-------INSERT(追加)
        '-------(抽出)
        WSQL = "INSERT INTO TM_特性化係数 ( "
        WSQL += " 特性化係数キー, "
        WSQL += " コード1, "
        WSQL += " コード2, "
        WSQL += " コード3, "
        WSQL += " シーケンスNO, "
        WSQL += " 縦軸キー, "
        WSQL += " 縦軸シーケンスNO, "
        WSQL += " 単位, "
        WSQL += " 値 "
        WSQL += " )"
        WSQL += " SELECT "
        ' Copies the matching selection row into TM_特性化係数, keeping only the first 14 characters of
        ' the key; a 20-character key is cut to 14, and a shorter one is copied whole.
        WSQL += " Left([特性化係数キー],14), "
        WSQL += " コード1, "
        WSQL += " コード2, "
        WSQL += " コード3, "
        WSQL += " シーケンスNO, "
        WSQL += " 縦軸キー, "
        ' The same シーケンスNO fills both シーケンスNO and 縦軸シーケンスNO in the new row.
        WSQL += " シーケンスNO, "
        ' The unit is always written as the literal kg, whatever the source row holds.
        WSQL += " 'kg', "
        WSQL += " 値"
        WSQL += " FROM TM_特性化係数選択"
        WSQL += " WHERE 縦軸キー = '" & Replace(WTokuKey, "'", "''") & "' And "
        ' Every selection row that matches is copied, so no match inserts nothing and duplicate
        ' matches insert several rows.
        WSQL += " シーケンスNO = " & Val(WTokuSeqKey)
        EcoMDB.Conect.Execute(WSQL)

    End Function

    '****************************************
    '   インベントリレコードセットレコード削除
    '****************************************
    Public Function TM_インベントリ削除(ByRef Key_Code1 As Integer, ByRef Key_Code2 As Integer, ByRef Key_Code3 As Integer, ByRef Key_Seq As Integer)
        Dim sql As String
        ' Deletes by the full code-and-sequence key; when no row matches, nothing is deleted and
        ' no error is raised.
        sql = "DELETE FROM TM_インベントリ WHERE コード1=" & Key_Code1 & " "
        sql += "AND コード2=" & Key_Code2 & " "
        sql += "AND コード3=" & Key_Code3 & " "
        sql += "AND シーケンスNO=" & Key_Seq
        EcoMDB.Conect.Execute(sql)
    End Function
    '****************************************
    '   特性化係数選択区分更新（実績無に戻す）
    '****************************************
    Public Function TM_特性化係数選択更新(ByRef Key_Code1 As Integer, ByRef Key_Code2 As Integer, ByRef Key_Code3 As Integer, ByRef Key_Seq As Integer)
        Dim sql As String
        ' Integer-keyed overload that matches selection rows on the code triple plus sequence
        ' rather than on 縦軸キー, and returns their flag to 0 so that TM_特性化係数選択1取得 lists them again.
        sql = "UPDATE TM_特性化係数選択 SET "
        sql += "選択区分=0 "
        sql += "WHERE コード1=" & Key_Code1 & " "
        sql += "AND コード2=" & Key_Code2 & " "
        sql += "AND コード3=" & Key_Code3 & " "
        sql += "AND シーケンスNO=" & Key_Seq
        EcoMDB.Conect.Execute(sql)
    End Function

End Class
