Option Strict Off
Option Explicit On

''' <summary>
''' Rebuilds the site sheet tables T301 to T306 for the product in Product_Data.Prod_No,
''' limited to the sheets of the 部組 chosen by Bukumi_Sheet_Get. Each table gets those rows of the
''' TT_/TM_ table of the same name, column for column, and is exported as a tab-separated file.
''' T301 is built last, after its detail tables. Table計算 and Product_Data must be set before any
''' method is called.
''' </summary>
Friend Class C07_解析用データ計算_Table3

    Public Table計算 As C07_Table計算
    Public Product_Data As C07_解析項目

    ''' <summary>
    ''' The condition that keeps only the detail rows of the product's sheets whose 部組 was chosen:
    ''' " AND サイト用シート名称NO IN (SELECT サイト用シート名称NO FROM TT_サイト用シート WHERE 製品分類NO = 5 AND (部組NO=3 OR 部組NO=7))".
    ''' </summary>
    Private Function 部組シート条件() As String
        部組シート条件 = " AND サイト用シート名称NO IN (SELECT サイト用シート名称NO FROM TT_サイト用シート" & _
                         " WHERE 製品分類NO = " & Product_Data.Prod_No & " AND " & Product_Data.Bukumi_Sheet_Get("部組NO") & ")"
    End Function

#Region "T301 サイト用シート 作成"
    Public Sub T301_Table_Create()
        Dim Fields As String = "製品分類NO,サイト用シート名称,部組NO,影響種別,計上ステージNO,実施者名,記入完了日,報告場所名,調査期間,開始月,終了月,新規シートフラグ,中間保存フラグ,PC名,更新日時,サイト用シート名称NO"
        Dim SQL As String
        Table計算.Table_Data_Delete("T301_サイト用シート")
        SQL = "INSERT INTO T301_サイト用シート ( " & Fields & " )"
        SQL = SQL & " SELECT " & Fields & " FROM TT_サイト用シート"
        SQL = SQL & " WHERE 製品分類NO = " & Product_Data.Prod_No
        SQL = SQL & " AND " & Product_Data.Bukumi_Sheet_Get("部組NO")
        EcoMDB.Conect.Execute(SQL)
        Table計算.File_Output("T301_サイト用シート", Fields, vbTab, "T301", "サイト用シート名称NO")
    End Sub
#End Region

#Region "T302 サイト用シート_製品名, T303 サイト用シート_配分項目, T304 サイト用シート_同一サイト 作成"
    ''' <summary>
    ''' The product names (columns) and allocation items (rows) of a site sheet and the values of
    ''' its same-site grid belong together, so the three tables are rebuilt in one call.
    ''' </summary>
    Public Sub T302_3_4_Table_Create()
        Dim Fields As String
        Dim SQL As String

        'T302_サイト用シート_製品名
        Fields = "製品分類NO,サイト用シート名称NO,列番号,製品名,配分根拠"
        Table計算.Table_Data_Delete("T302_サイト用シート_製品名")
        SQL = "INSERT INTO T302_サイト用シート_製品名 ( " & Fields & " )"
        SQL = SQL & " SELECT " & Fields & " FROM TM_サイト用シート_製品名"
        SQL = SQL & " WHERE 製品分類NO = " & Product_Data.Prod_No & 部組シート条件()
        EcoMDB.Conect.Execute(SQL)
        Table計算.File_Output("T302_サイト用シート_製品名", Fields, vbTab, "T302", "サイト用シート名称NO,列番号")

        'T303_サイト用シート_配分項目
        Fields = "製品分類NO,サイト用シート名称NO,行番号,配分項目NO"
        Table計算.Table_Data_Delete("T303_サイト用シート_配分項目")
        SQL = "INSERT INTO T303_サイト用シート_配分項目 ( " & Fields & " )"
        SQL = SQL & " SELECT " & Fields & " FROM TM_サイト用シート_配分項目"
        SQL = SQL & " WHERE 製品分類NO = " & Product_Data.Prod_No & 部組シート条件()
        EcoMDB.Conect.Execute(SQL)
        Table計算.File_Output("T303_サイト用シート_配分項目", Fields, vbTab, "T303", "サイト用シート名称NO,行番号")

        'T304_サイト用シート_同一サイト
        Fields = "製品分類NO,サイト用シート名称NO,行番号,列番号,値"
        Table計算.Table_Data_Delete("T304_サイト用シート_同一サイト")
        SQL = "INSERT INTO T304_サイト用シート_同一サイト ( " & Fields & " )"
        SQL = SQL & " SELECT " & Fields & " FROM TT_サイト用シート_同一サイト"
        SQL = SQL & " WHERE 製品分類NO = " & Product_Data.Prod_No & 部組シート条件()
        EcoMDB.Conect.Execute(SQL)
        Table計算.File_Output("T304_サイト用シート_同一サイト", Fields, vbTab, "T304", "サイト用シート名称NO,行番号,列番号")
    End Sub
#End Region

#Region "T305 サイト用シート_サイト消耗品 作成"
    Public Sub T305_Table_Create()
        Dim Fields As String = "製品分類NO,サイト用シート名称NO,行番号,サイト消耗品分類NO,区分,名称項目キー,量,期間月,月,台,配分選択NO,補足説明,配分方法"
        Dim SQL As String
        Table計算.Table_Data_Delete("T305_サイト用シート_サイト消耗品")
        SQL = "INSERT INTO T305_サイト用シート_サイト消耗品 ( " & Fields & " )"
        SQL = SQL & " SELECT " & Fields & " FROM TT_サイト用シート_サイト消耗品"
        SQL = SQL & " WHERE 製品分類NO = " & Product_Data.Prod_No & 部組シート条件()
        EcoMDB.Conect.Execute(SQL)
        Table計算.File_Output("T305_サイト用シート_サイト消耗品", Fields, vbTab, "T305", "サイト用シート名称NO,行番号")
    End Sub
#End Region

#Region "T306 サイト用シート_サイト排出物 作成"
    Public Sub T306_Table_Create()
        Dim Fields As String = "製品分類NO,サイト用シート名称NO,行番号,サイト排出物分類NO,区分,名称項目キー,量,期間月,月,台,配分選択NO,補足説明,配分方法"
        Dim SQL As String
        Table計算.Table_Data_Delete("T306_サイト用シート_サイト排出物")
        SQL = "INSERT INTO T306_サイト用シート_サイト排出物 ( " & Fields & " )"
        SQL = SQL & " SELECT " & Fields & " FROM TT_サイト用シート_サイト排出物"
        SQL = SQL & " WHERE 製品分類NO = " & Product_Data.Prod_No & 部組シート条件()
        EcoMDB.Conect.Execute(SQL)
        Table計算.File_Output("T306_サイト用シート_サイト排出物", Fields, vbTab, "T306", "サイト用シート名称NO,行番号")
    End Sub
#End Region

End Class
