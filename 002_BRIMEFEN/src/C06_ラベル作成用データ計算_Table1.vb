Option Strict Off
Option Explicit On

''' <summary>
''' Rebuilds T101_製品概要 for the product in Product_Data.Gai_No from TT_製品概要 and exports it
''' as T101.TXT. The same columns as the analysis twin (C07_解析用データ計算_Table1) are written.
''' </summary>
Friend Class C06_ラベル作成用データ計算_Table1
    Private Table計算 As New C06_Table計算
    Public Product_Data As 製品概要画面情報

#Region "T101製品概要"
    Public Sub T101_Table_Create()
        With Table計算

            'テーブルのデータを消す
            .Table_Data_Delete("T101_製品概要")

            '----------------------------------------
            'T101_製品概要
            '----------------------------------------
            Dim Fields As String
            Fields = "製品分類NO,作成事業者名日本語,作成事業者名英語,製品分類名日本語,製品分類名英語,製品形式日本語,製品形式英語,"
            Fields = Fields & "登録番号,製品単位,該当PSCNo,製品kg,包装他kg,全体kg,原単位DB,特性化係数DB,製品単位英語"

            'テーブルにデータをセット
            Dim SQL As String
            SQL = " INSERT INTO T101_製品概要 (" & Fields & ")"
            SQL = SQL & " SELECT " & Fields
            SQL = SQL & " From TT_製品概要"
            SQL = SQL & " WHERE 製品分類NO = " & Product_Data.Gai_No
            EcoMDB.Conect.Execute(SQL)

            .File_Output("T101_製品概要", Fields, vbTab, "T101", "")
        End With
    End Sub
#End Region

End Class
