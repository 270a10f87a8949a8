' Rebuilds the T510_LCI_レコード情報 table from row counts in the T521–T525 and T531–T535 tables, then
' writes it to a file. T510_Table_Create clears the table and loops over Product_Data's 部組
' numbers, inserting one row for each 部組 and impact type. Table計算 and Product_Data must be
' assigned before T510_Table_Create is called.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.DBNull
Partial Friend Class C07_解析用データ計算_Table5

    Public Table計算 As C07_Table計算
    Public Product_Data As C07_解析項目

    '変数宣言
    Public 計算Table_LCI As New C07_解析用データ計算_LCI   'ＬＣＩ計算Ｔｂｌ
    Private C07_KMST As New C07_計算マスタデータ管理

    Public Function T510_計算マスタ_Set(ByRef w_C07_KMST As C07_計算マスタデータ管理)

        C07_KMST = w_C07_KMST

    End Function

    'データ作成
    Public Sub T510_Table_Create()

        Dim lci_tbl As New ArrayList

        ' Each 部組 gets two rows, one for 直接 and one for 間接. For example, 3 部組 give 6 rows.
        lci_tbl.Add("直接")
        lci_tbl.Add("間接")

        Dim Bukumi_No_wk As ArrayList = Product_Data.Bukumi_No

        Dim 処理名称 As String
        Dim Bukumi_Max As Integer
        Dim SQL_Text_Header, SQL_Text As String
        Dim A, B, C, D, E, F, G, H, I_Cnt, J As Integer

        Dim oyako_org1 As String

        With Table計算

            処理名称 = "T510_LCI_レコード情報"
            .Table_Data_Delete(処理名称)

            ' If the list is empty, Bukumi_Max is -1 and the loop is skipped, so the output file
            ' holds only the emptied table.
            Bukumi_Max = Bukumi_No_wk.Count - 1

            SQL_Text_Header = "製品分類NO,T521レコード件数,T522レコード件数,T523レコード件数,T524レコード件数,T525レコード件数,T531レコード件数,T532レコード件数,T533レコード件数,T534レコード件数,T535レコード件数,部組NO,部組名称,影響種別"

            For i As Integer = 0 To Bukumi_Max

                ' These T521–T525 counts depend only on the 部組, so both impact-type rows repeat
                ' them.
                A = Table計算.Table_Cnt_Bukumi("T521_LCI_原単位項目1", Bukumi_No_wk(i))
                B = Table計算.Table_Cnt_Bukumi("T522_LCI_原単位項目2", Bukumi_No_wk(i))
                C = Table計算.Table_Cnt_Bukumi("T523_LCI_原単位項目3", Bukumi_No_wk(i))
                D = Table計算.Table_Cnt_Bukumi("T524_LCI_原単位項目4", Bukumi_No_wk(i))
                E = Table計算.Table_Cnt_Bukumi("T525_LCI_原単位項目5", Bukumi_No_wk(i))

                For Each oyako_org1 In lci_tbl

                    F = Table計算.Table_Cnt_Bukumi_Effect("T531_LCI_値1", Bukumi_No_wk(i), oyako_org1)
                    G = Table計算.Table_Cnt_Bukumi_Effect("T532_LCI_値2", Bukumi_No_wk(i), oyako_org1)
                    H = Table計算.Table_Cnt_Bukumi_Effect("T533_LCI_値3", Bukumi_No_wk(i), oyako_org1)
                    I_Cnt = Table計算.Table_Cnt_Bukumi_Effect("T534_LCI_値4", Bukumi_No_wk(i), oyako_org1)
                    J = Table計算.Table_Cnt_Bukumi_Effect("T535_LCI_値5", Bukumi_No_wk(i), oyako_org1)


                    ' The column order of the VALUES list must match SQL_Text_Header. Bukumi_Name
                    ' is read with the same index i, so it must line up with Bukumi_No.
                    SQL_Text = "INSERT INTO T510_LCI_レコード情報 ( " & SQL_Text_Header & " )"
                    SQL_Text = SQL_Text & " VALUES(" & _
                                Product_Data.Prod_No & "," & _
                                A & "," & _
                                B & "," & _
                                C & "," & _
                                D & "," & _
                                E & "," & _
                                F & "," & _
                                G & "," & _
                                H & "," & _
                                I_Cnt & "," & _
                                J & "," & _
                                Bukumi_No_wk(i) & ",'" & _
                                _Q(Product_Data.Bukumi_Name(i)) & "','" & _
                                oyako_org1 & "')"

                    EcoMDB.Conect.Execute(SQL_Text)

                Next

            Next

            ' This runs after every insert and reuses the same column header, with tab separators.
            .File_Output("T510_LCI_レコード情報", SQL_Text_Header, vbTab, "T510", "")

        End With

    End Sub
End Class
