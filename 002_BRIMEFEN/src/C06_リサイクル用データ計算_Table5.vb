' Rebuilds table T510 by clearing it, then inserting one row per impact type ("直接", then "間接") and
' exporting the table as tab-separated output tagged T510. Each row combines Product_Data.Gai_No,
' the row counts of T521–T525, and that impact type's row counts from T531–T535. Product_Data must
' therefore be set before T510_Table_Create runs.
Partial Class C06_リサイクル用データ計算_Table5

    Private Table計算 As New C06_Table計算
    Private 計算Table_LCI As New C06_リサイクル用データ計算_LCI

    Private C06_KMST As New C06_計算マスタデータ管理                    '☆彡　計算マスタ　2013/08/20　追加
    Public Product_Data As 製品概要画面情報

    '計算マスタセット　2013/08/20
    Public Function T510_計算マスタ_Set(ByRef w_C06_KMST As C06_計算マスタデータ管理)
        C06_KMST = w_C06_KMST
    End Function

    'Table510　LCIレコード情報
    Public Sub T510_Table_Create()
        Dim Keys As String
        Dim strSql As String
        Dim strGaiNo As Short, strSW2 As Short, strSW3 As Short, strSW4 As Short, strSW5 As Short
        Dim strHW1 As Short, strHW2 As Short, strHW3 As Short, strHW4 As Short, strHW5 As Short
        Dim InpBuf As New ArrayList
        Dim strEKBN As String    '2007/05/22

        ' The order of these entries sets the order in which the two T510 rows are inserted.
        InpBuf.Add("直接")
        InpBuf.Add("間接")

        '-----登録テーブルをクリア-----
        Call Table計算.Table_Data_Delete("T510_LCI_レコード情報")

        ' The column order here must match the order of the values concatenated into the SELECT
        ' list below, because the columns are matched by position.
        Keys = "製品分類NO,T521レコード件数,T522レコード件数,T523レコード件数," & _
                "T524レコード件数,T525レコード件数,T531レコード件数,T532レコード件数,T533レコード件数," & _
                "T534レコード件数,T535レコード件数,影響種別"

        'レコード件数を取得
        strGaiNo = Table計算.Table_Cnt("T521_LCI_原単位項目1")
        ' These counts do not depend on impact type, so they are taken once and repeated in both
        ' rows.
        strSW2 = Table計算.Table_Cnt("T522_LCI_原単位項目2")
        strSW3 = Table計算.Table_Cnt("T523_LCI_原単位項目3")
        strSW4 = Table計算.Table_Cnt("T524_LCI_原単位項目4")
        strSW5 = Table計算.Table_Cnt("T525_LCI_原単位項目5")

        '-----カウント処理（件数）-----
        For Each strEKBN In InpBuf
            ' Only the T531–T535 counts are filtered by the current impact type.
            strHW1 = Table計算.Table_Cnt_Effect("T531_LCI_値1", strEKBN)
            strHW2 = Table計算.Table_Cnt_Effect("T532_LCI_値2", strEKBN)
            strHW3 = Table計算.Table_Cnt_Effect("T533_LCI_値3", strEKBN)
            strHW4 = Table計算.Table_Cnt_Effect("T534_LCI_値4", strEKBN)
            strHW5 = Table計算.Table_Cnt_Effect("T535_LCI_値5", strEKBN)
            'インサートSQLを作成する
            strSql = "INSERT INTO T510_LCI_レコード情報 ( " & Keys & " )"
            ' The numbers are joined in unquoted, and only the impact type is wrapped in quotes as
            ' a string literal.
            strSql = strSql & " SELECT " & Product_Data.Gai_No & "," & strGaiNo & "," & strSW2 & "," & strSW3 & "," & strSW4 & "," & strSW5 & "," & _
                strHW1 & "," & strHW2 & "," & strHW3 & "," & strHW4 & "," & strHW5 & ",'" & strEKBN & "'"
            'インサート実行
            EcoMDB.Conect.Execute(strSql)
        Next strEKBN

        'ファイル出力
        Call Table計算.File_Output("T510_LCI_レコード情報", Keys, vbTab, "T510", "")

    End Sub

End Class
