Option Strict Off
Option Explicit On

''' <summary>
''' Rebuilds the product sheet tables T201 to T206 for the product in Product_Data.Gai_No. Each
''' table gets the product's rows of the TT_ table of the same name, column for column, and is
''' exported as a tab-separated file. T201 is built last, after its five detail tables.
''' </summary>
Friend Class C06_ラベル作成用データ計算_Table2
    ''' <summary>
    ''' Each instance owns its own C06_Table計算, and every method below uses it to clear and export
    ''' tables.
    ''' </summary>
    Private Table計算 As New C06_Table計算
    ''' <summary>
    ''' Must be set before any method runs, because each WHERE clause reads Gai_No from it. Gai_No
    ''' is concatenated without quotes, so it is compared as a number.
    ''' </summary>
    Public Product_Data As 製品概要画面情報

#Region "T201 製品用シート 作成"
    Public Sub T201_Table_Create()
        Dim Fields As String = "製品分類NO,製品用シート名称NO,製品用シート名称,部組NO,計上ステージNO,実施者名,記入完了日,報告場所名,調査期間,開始月,終了月,新規シートフラグ,中間保存フラグ,影響種別,PC名,更新日時"
        Dim SQL As String
        ' Clearing comes before the INSERT. Swapping the two steps would remove the rows just
        ' copied.
        Table計算.Table_Data_Delete("T201_製品用シート")
        ' Fields is used as both the target column list and the SELECT list, so columns copy by
        ' name. A column added here must exist in both the TT_ table and the T table.
        SQL = "INSERT INTO T201_製品用シート ( " & Fields & " )"
        SQL = SQL & " SELECT " & Fields & " FROM TT_製品用シート"
        SQL = SQL & " WHERE 製品分類NO = " & Product_Data.Gai_No
        EcoMDB.Conect.Execute(SQL)
        ' The export comes after the insert, so the file holds exactly the rows copied for this
        ' product.
        Table計算.File_Output("T201_製品用シート", Fields, vbTab, "T201", "製品用シート名称NO")
    End Sub
#End Region

#Region "T202 製品用シート_構成部品 作成"
    Public Sub T202_Table_Create()
        ' Other code joins this table's 行番号 to 構成部品NO in the weight table, so row numbers must
        ' stay consistent with T204.
        Dim Fields As String = "製品分類NO,製品用シート名称NO,行番号,ユニット名称,部品名称,部品形態NO,材質,質量,代表加工形態キー,組立形態キー,構成部品NO"
        Dim SQL As String
        Table計算.Table_Data_Delete("T202_製品用シート_構成部品")
        SQL = "INSERT INTO T202_製品用シート_構成部品 ( " & Fields & " )"
        SQL = SQL & " SELECT " & Fields & " FROM TT_製品用シート_構成部品"
        SQL = SQL & " WHERE 製品分類NO = " & Product_Data.Gai_No
        EcoMDB.Conect.Execute(SQL)
        Table計算.File_Output("T202_製品用シート_構成部品", Fields, vbTab, "T202", "製品用シート名称NO,行番号")
    End Sub
#End Region

#Region "T203 製品用シート_製品DS項目 作成"
    Public Sub T203_Table_Create()
        ' The weight table's 製品DS項目NO refers to this table's シーケンスNO within the same sheet.
        Dim Fields As String = "製品分類NO,製品用シート名称NO,シーケンスNO,製品DS項目日本語,製品DS項目英語,区分,製品DS項目キー,製品DS項目NO"
        Dim SQL As String
        Table計算.Table_Data_Delete("T203_製品用シート_製品DS項目")
        SQL = "INSERT INTO T203_製品用シート_製品DS項目 ( " & Fields & " )"
        SQL = SQL & " SELECT " & Fields & " FROM TT_製品用シート_製品DS項目"
        SQL = SQL & " WHERE 製品分類NO = " & Product_Data.Gai_No
        EcoMDB.Conect.Execute(SQL)
        Table計算.File_Output("T203_製品用シート_製品DS項目", Fields, vbTab, "T203", "製品用シート名称NO,シーケンスNO")
    End Sub
#End Region

#Region "T204 製品用シート_重量 作成"
    Public Sub T204_Table_Create()
        ' Each row is one cell of a sheet's grid, with component rows (構成部品NO) down and DS items
        ' (製品DS項目NO) across, holding its 重量.
        Dim Fields As String = "製品分類NO,製品用シート名称NO,構成部品NO,製品DS項目NO,重量"
        Dim SQL As String
        Table計算.Table_Data_Delete("T204_製品用シート_重量")
        SQL = "INSERT INTO T204_製品用シート_重量 ( " & Fields & " )"
        SQL = SQL & " SELECT " & Fields & " FROM TT_製品用シート_重量"
        SQL = SQL & " WHERE 製品分類NO = " & Product_Data.Gai_No
        EcoMDB.Conect.Execute(SQL)
        ' The export order follows the grid: sheet first, then component row, then DS item.
        Table計算.File_Output("T204_製品用シート_重量", Fields, vbTab, "T204", "製品用シート名称NO,構成部品NO,製品DS項目NO")
    End Sub
#End Region

#Region "T205 製品用シート_加工項目 作成"
    Public Sub T205_Table_Create()
        ' Only the sequence and process key are copied. Component rows refer to these keys through
        ' 代表加工形態キー.
        Dim Fields As String = "製品分類NO,製品用シート名称NO,シーケンスNO,代表加工形態キー"
        Dim SQL As String
        Table計算.Table_Data_Delete("T205_製品用シート_加工項目")
        SQL = "INSERT INTO T205_製品用シート_加工項目 ( " & Fields & " )"
        SQL = SQL & " SELECT " & Fields & " FROM TT_製品用シート_加工項目"
        SQL = SQL & " WHERE 製品分類NO = " & Product_Data.Gai_No
        EcoMDB.Conect.Execute(SQL)
        Table計算.File_Output("T205_製品用シート_加工項目", Fields, vbTab, "T205", "製品用シート名称NO,シーケンスNO")
    End Sub
#End Region

#Region "T206 製品用シート_組立項目 作成"
    Public Sub T206_Table_Create()
        ' Same shape as T205, with assembly keys that component rows refer to through 組立形態キー.
        Dim Fields As String = "製品分類NO,製品用シート名称NO,シーケンスNO,組立形態キー"
        Dim SQL As String
        Table計算.Table_Data_Delete("T206_製品用シート_組立項目")
        SQL = "INSERT INTO T206_製品用シート_組立項目 ( " & Fields & " )"
        SQL = SQL & " SELECT " & Fields & " FROM TT_製品用シート_組立項目"
        SQL = SQL & " WHERE 製品分類NO = " & Product_Data.Gai_No
        EcoMDB.Conect.Execute(SQL)
        Table計算.File_Output("T206_製品用シート_組立項目", Fields, vbTab, "T206", "製品用シート名称NO,シーケンスNO")
    End Sub
#End Region

End Class
