''' <summary>
''' Builds and runs one single-row INSERT into a table named by the caller, choosing one of four
''' fixed column layouts by a numeric kind code. Values are read from the array starting at index 1.
''' Some values are quoted as text and the rest are spliced in as raw SQL, and the finished
''' statement goes to Publication.EcoMDB.Conect.Execute.
''' </summary>
Class C06_ラベル作成用データ計算_LCI

    ''' <summary>
    ''' The layout decides how many array elements are read: 20 for kind 1, 6 for kind 2, and 4 for
    ''' kinds 3 and 4. Element 0 is never read, and no ByRef argument is changed.
    ''' </summary>
    Public Sub T5XX_Table_Insert(ByRef Tb_Kubun As Short, ByRef Tbname As String, ByRef T5XX_Data() As String)


        Dim SQL As String
        ' A kind code outside 1 to 4 matches no case, so nothing is built or executed and no error
        ' is raised.
        Select Case Tb_Kubun

            Case 1
                'T5XXSiteGenData
                SQL = "INSERT INTO " & Tbname & "( "
                SQL = SQL & " 製品分類NO, "
                SQL = SQL & " 原単位キー, "
                SQL = SQL & " シーケンスNO, "
                SQL = SQL & " 小分類1, "
                SQL = SQL & " 小分類2, "
                SQL = SQL & " 原単位名称日本語, "
                SQL = SQL & " 原単位名称英語, "
                SQL = SQL & " 単位, "
                SQL = SQL & " 出典, "
                SQL = SQL & " データ基準年, "
                SQL = SQL & " データ種類, "
                SQL = SQL & " データ品質, "
                SQL = SQL & " データ有効範囲, "
                SQL = SQL & " 備考, "
                SQL = SQL & " 製品データフラグ, "
                SQL = SQL & " サイトデータフラグ, "
                SQL = SQL & " 物流データフラグ, "
                SQL = SQL & " 使用データフラグ, "
                SQL = SQL & " 廃棄データフラグ, "
                SQL = SQL & " リサイクルデータフラグ ) "
                ' The values follow SELECT with no FROM clause, so exactly one row of literals is
                ' inserted, and their order must match the column list above.
                SQL = SQL & " SELECT "
                SQL = SQL & T5XX_Data(1) & ","
                ' Doubling each apostrophe keeps text such as O'Neil inside its literal, giving
                ' 'O''Neil'.
                SQL = SQL & "'" & Replace(T5XX_Data(2), "'", "''") & "'" & ","
                SQL = SQL & T5XX_Data(3) & ","
                SQL = SQL & "'" & Replace(T5XX_Data(4), "'", "''") & "'" & ","
                SQL = SQL & "'" & Replace(T5XX_Data(5), "'", "''") & "'" & ","
                SQL = SQL & "'" & Replace(T5XX_Data(6), "'", "''") & "'" & ","
                SQL = SQL & "'" & Replace(T5XX_Data(7), "'", "''") & "'" & ","
                SQL = SQL & "'" & Replace(T5XX_Data(8), "'", "''") & "'" & ","
                SQL = SQL & "'" & Replace(T5XX_Data(9), "'", "''") & "'" & ","
                SQL = SQL & "'" & Replace(T5XX_Data(10), "'", "''") & "'" & ","
                SQL = SQL & "'" & Replace(T5XX_Data(11), "'", "''") & "'" & ","
                SQL = SQL & "'" & Replace(T5XX_Data(12), "'", "''") & "'" & ","
                SQL = SQL & "'" & Replace(T5XX_Data(13), "'", "''") & "'" & ","
                SQL = SQL & "'" & Replace(T5XX_Data(14), "'", "''") & "'" & ","
                ' The flag values go in unquoted, so each string must already be a valid SQL
                ' expression such as a number. An empty string leaves a bare comma and the
                ' statement will not parse.
                SQL = SQL & T5XX_Data(15) & ","
                SQL = SQL & T5XX_Data(16) & ","
                SQL = SQL & T5XX_Data(17) & ","
                SQL = SQL & T5XX_Data(18) & ","
                SQL = SQL & T5XX_Data(19) & ","
                SQL = SQL & T5XX_Data(20)
                Publication.EcoMDB.Conect.Execute(SQL)

            Case 2
                'T5XXLifeCycle
                SQL = " INSERT INTO " & Tbname & "("
                SQL = SQL & " 製品分類NO,"
                SQL = SQL & " 区分,"
                SQL = SQL & " 縦シーケンスNO,"
                SQL = SQL & " 横シーケンスNO,"
                SQL = SQL & " 値,"
                SQL = SQL & " 影響種別)"
                SQL = SQL & " SELECT "
                SQL = SQL & T5XX_Data(1) & ","
                SQL = SQL & T5XX_Data(2) & ","
                SQL = SQL & T5XX_Data(3) & ","
                SQL = SQL & T5XX_Data(4) & ","
                SQL = SQL & T5XX_Data(5) & ","
                ' Only this last column is quoted; the first five values go in as raw expressions.
                SQL = SQL & "'" & Replace(T5XX_Data(6), "'", "''") & "'"
                Publication.EcoMDB.Conect.Execute(SQL)


            Case 3
                'T5XXMid_U_Data
                SQL = " INSERT INTO " & Tbname & "( "
                SQL = SQL & " 製品分類NO, "
                SQL = SQL & " 縦シーケンスNO, "
                SQL = SQL & " 横シーケンスNO, "
                SQL = SQL & " 原単位値 ) "
                SQL = SQL & " SELECT "
                SQL = SQL & T5XX_Data(1) & ","
                SQL = SQL & T5XX_Data(2) & ","
                SQL = SQL & T5XX_Data(3) & ","
                ' Layouts 3 and 4 quote nothing, so every value must already be a literal-ready
                ' expression.
                SQL = SQL & T5XX_Data(4)
                Publication.EcoMDB.Conect.Execute(SQL)


            Case 4
                'T5XXLCA_Check
                SQL = " INSERT INTO " & Tbname & "( "
                SQL = SQL & " 製品分類NO, "
                SQL = SQL & " 区分, "
                SQL = SQL & " 横シーケンスNO, "
                SQL = SQL & " 値 ) "
                SQL = SQL & " SELECT "
                SQL = SQL & T5XX_Data(1) & ","
                SQL = SQL & T5XX_Data(2) & ","
                SQL = SQL & T5XX_Data(3) & ","
                SQL = SQL & T5XX_Data(4)
                Publication.EcoMDB.Conect.Execute(SQL)

        End Select

    End Sub

End Class
