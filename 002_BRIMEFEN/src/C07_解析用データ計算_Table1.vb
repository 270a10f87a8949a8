''' <summary>
''' Rebuilds T101_製品概要 for one product by clearing it, copying that product's rows from TT_製品概要 with
''' an INSERT ... SELECT, then writing the table to a tab-separated file; Table計算 and Product_Data
''' must both be set before T101_Table_Create runs.
''' </summary>
Friend Class C07_解析用データ計算_Table1

	Public Table計算 As C07_Table計算
    Public Product_Data As C07_解析項目

#Region "T101製品概要"
    Public Sub T101_Table_Create()
        With Table計算

            'テーブルのデータを消す
            .Table_Data_Delete("T101_製品概要")

            'テーブルにデータを保存する
            '===============================================================

            '----------------------------------------
            'T101_製品概要
            '----------------------------------------
            Dim Fields As String
            ' This list is both the INSERT column list and the column list passed to File_Output,
            ' so a name added here must also go into the SELECT below at the same position.
            Fields = "製品分類NO,"
            Fields = Fields & "作成事業者名日本語,"
            Fields = Fields & "作成事業者名英語,"
            Fields = Fields & "製品分類名日本語,"
            Fields = Fields & "製品分類名英語,"
            Fields = Fields & "製品形式日本語,"
            Fields = Fields & "製品形式英語,"
            Fields = Fields & "登録番号,"
            Fields = Fields & "製品単位,"
            Fields = Fields & "該当PSCNo,"
            Fields = Fields & "製品kg,"
            Fields = Fields & "包装他kg,"
            Fields = Fields & "全体kg,"
            Fields = Fields & "原単位DB,"
            Fields = Fields & "特性化係数DB,"
            Fields = Fields & "製品単位英語"

            'テーブルにデータをセット
            Dim sql As String
            ' INSERT ... SELECT pairs columns by position, not by name.
            sql = " INSERT INTO T101_製品概要 (" & Fields & ")"
            sql = sql & " SELECT "
            sql = sql & " 製品分類NO,"
            sql = sql & " 作成事業者名日本語,"
            sql = sql & " 作成事業者名英語,"
            sql = sql & " 製品分類名日本語,"
            sql = sql & " 製品分類名英語,"
            sql = sql & " 製品形式日本語,"
            sql = sql & " 製品形式英語,"
            sql = sql & " 登録番号,"
            sql = sql & " 製品単位,"
            sql = sql & " 該当PSCNo,"
            sql = sql & " 製品kg,"
            sql = sql & " 包装他kg,"
            sql = sql & " 全体kg,"
            sql = sql & " 原単位DB,"
            sql = sql & " 特性化係数DB,"
            sql = sql & " 製品単位英語"
            sql = sql & " From "
            sql = sql & " TT_製品概要"
            sql = sql & " WHERE "
            ' Prod_No is appended without quotes, so SQL reads it as a numeric literal.
            sql = sql & " 製品分類NO = " & Product_Data.Prod_No
            Publication.EcoMDB.Conect.Execute(sql)

            ' The file is written after the insert, so it holds only the rows just copied.
            .File_Output("T101_製品概要", Fields, vbTab, "T101", "")
            '----------------------------------------
        End With

    End Sub

#End Region

End Class
