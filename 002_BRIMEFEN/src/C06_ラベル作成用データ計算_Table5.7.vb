' Builds a one-row record-count summary in T510_LCI_レコード情報. It clears the table, counts the rows
' of the five T52x unit-item tables and the five T53x value tables, inserts those counts under the
' product's Gai_No, and then exports the table through File_Output. Product_Data must be set
' before T510_Table_Create runs, because its Gai_No fills the insert's only parameter.
Partial Friend Class C06_ラベル作成用データ計算_Table5
    Private Table計算 As New C06_Table計算
    Private 計算Table_LCI As New C06_ラベル作成用データ計算_LCI
    Public Product_Data As 製品概要画面情報

    Public Sub T510_Table_Create()


        ' Clearing the table first leaves only the row inserted below after each run.
        Table計算.Table_Data_Delete("T510_LCI_レコード情報")


        Dim Cnt11 As Short = Table計算.Table_Cnt("T521_LCI_原単位項目1")
        Dim Cnt12 As Short = Table計算.Table_Cnt("T522_LCI_原単位項目2")
        Dim Cnt13 As Short = Table計算.Table_Cnt("T523_LCI_原単位項目3")
        Dim Cnt14 As Short = Table計算.Table_Cnt("T524_LCI_原単位項目4")
        Dim Cnt15 As Short = Table計算.Table_Cnt("T525_LCI_原単位項目5")


        Dim Cnt21 As Short = Table計算.Table_Cnt("T531_LCI_値1")
        Dim Cnt22 As Short = Table計算.Table_Cnt("T532_LCI_値2")
        Dim Cnt23 As Short = Table計算.Table_Cnt("T533_LCI_値3")
        Dim Cnt24 As Short = Table計算.Table_Cnt("T534_LCI_値4")
        Dim Cnt25 As Short = Table計算.Table_Cnt("T535_LCI_値5")


        Dim 項目名 As String = _
         "製品分類NO,T521レコード件数,T522レコード件数,T523レコード件数,T524レコード件数,T525レコード件数," & _
         "T531レコード件数,T532レコード件数,T533レコード件数,T534レコード件数,T535レコード件数"

        Dim SQL_文 As String = _
        "INSERT INTO T510_LCI_レコード情報 ( " & 項目名 & " ) "
        ' The counts are written into the SQL as literals, in the same order as the columns in
        ' 項目名, so the two lists must change together; only the product number goes through the ?
        ' placeholder.
        SQL_文 = _
        SQL_文 & "SELECT ?," & Cnt11 & "," & Cnt12 & "," & Cnt13 & "," & Cnt14 & "," & Cnt15 & "," & _
        Cnt21 & "," & Cnt22 & "," & Cnt23 & "," & Cnt24 & "," & Cnt25 & ""
        Dim Cmd As New ADODB.Command
        Cmd.ActiveConnection = EcoMDB.Conect
        Cmd.CommandText = SQL_文
        Cmd.Parameters.Append(Cmd.CreateParameter("Gai_No", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 255, Product_Data.Gai_No))
        Cmd.Execute()
        ' The same column list is reused for the tab-separated export.
        Table計算.File_Output("T510_LCI_レコード情報", 項目名, vbTab, "T510", "")
    End Sub

End Class
