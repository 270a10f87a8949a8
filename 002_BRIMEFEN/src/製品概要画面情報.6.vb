' Copies the site, logistics and usage sheets of one product's 部組NO to another 部組NO, together with
' each sheet's detail rows. Each copy function reads the old group's sheet headers through a
' keyset recordset on the shared Publication.EcoMDB.Conect connection. For each header it inserts
' a copy carrying New_Bukumi_No, then takes the value of Max_NO_Get as the new sheet number. It
' then uses INSERT…SELECT to copy the child rows under that number. The header insert must come
' before Max_NO_Get, and both must come before the child inserts, in every loop pass.
Option Strict Off
Option Explicit On
Imports ADODB
Partial Public Class 製品概要画面情報

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal, e.g. it's
    ''' becomes it''s.
    ''' </summary>
    Private Shared Function Sql文字列(ByVal Value As Object) As String
        Return Replace(CStr(Value & ""), "'", "''")
    End Function

    Public Function サイト用シート情報_copy(ByRef Product_No As Integer, ByRef New_Bukumi_No As Integer, ByRef Old_Bukumi_No As Integer) As Integer

        Dim Sql As String
        Dim DB_Recordset As ADODB.Recordset
        Dim NEW_NO As String
        Dim TABLE_NAME As String
        Dim TABLE_KEY As String

        ' Reads the old group's sheets in sheet-number order, so the copies are inserted in the
        ' same relative order as the originals.
        Sql = "SELECT * FROM TT_サイト用シート " _
         & " WHERE 製品分類NO = " & Product_No & " AND 部組NO = " & Old_Bukumi_No & " Order By サイト用シート名称NO"
        DB_Recordset = New ADODB.Recordset
        DB_Recordset.Open(Sql, Publication.EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

        ' Finally closes the recordset even when an Execute throws; the exception still reaches
        ' the caller, and inserts already executed are kept because no transaction is opened here.
        Try
        Do Until DB_Recordset.EOF
            ' The column list leaves out サイト用シート名称NO, so the copy gets its own sheet number, which
            ' is read back below.
            Sql = "INSERT INTO TT_サイト用シート (製品分類NO, サイト用シート名称, 部組NO, 影響種別, 計上ステージNO, 実施者名, 記入完了日, 報告場所名, 調査期間, 開始月, 終了月, 新規シートフラグ, 中間保存フラグ, PC名, 更新日時)"
            Sql = Sql & " VALUES("
            Sql = Sql & CStr(Product_No) & ","
            Sql = Sql & "'" & Sql文字列(DB_Recordset.Fields("サイト用シート名称").Value) & "',"
            ' Only the group number changes; the product number and all other header values are
            ' carried over from the source row.
            Sql = Sql & CStr(New_Bukumi_No) & ","
            Sql = Sql & "'" & Sql文字列(DB_Recordset.Fields("影響種別").Value) & "',"
            ' Numeric columns are appended without quotes, so their raw values go straight into
            ' the statement.
            Sql = Sql & DB_Recordset.Fields("計上ステージNO").Value & ","
            Sql = Sql & "'" & Sql文字列(DB_Recordset.Fields("実施者名").Value) & "',"
            Sql = Sql & "'" & Sql文字列(DB_Recordset.Fields("記入完了日").Value) & "',"
            Sql = Sql & "'" & Sql文字列(DB_Recordset.Fields("報告場所名").Value) & "',"
            Sql = Sql & "'" & Sql文字列(DB_Recordset.Fields("調査期間").Value) & "',"
            Sql = Sql & "'" & Sql文字列(DB_Recordset.Fields("開始月").Value) & "',"
            Sql = Sql & "'" & Sql文字列(DB_Recordset.Fields("終了月").Value) & "',"
            Sql = Sql & DB_Recordset.Fields("新規シートフラグ").Value & ","
            Sql = Sql & DB_Recordset.Fields("中間保存フラグ").Value & ","
            ' Text and date columns are quoted and passed through Sql文字列, so any embedded quote is
            ' doubled.
            Sql = Sql & "'" & Sql文字列(DB_Recordset.Fields("PC名").Value) & "',"
            Sql = Sql & "'" & Sql文字列(DB_Recordset.Fields("更新日時").Value) & "')"
            Publication.EcoMDB.Conect.Execute(Sql)     'Sql文実行
            '----------------------------
            'シートＮＯ 採番
            TABLE_NAME = "TT_サイト用シート"
            TABLE_KEY = "サイト用シート名称NO"
            ' NEW_NO must be read after this pass's header insert and before the next pass inserts
            ' another header, because it becomes the key for every child row copied below.
            NEW_NO = CStr(Max_NO_Get(TABLE_NAME, TABLE_KEY))

            Sql = " INSERT INTO TT_サイト用シート_サイト消耗品 ( 製品分類NO, サイト用シート名称NO, 行番号, サイト消耗品分類NO, 区分, 名称項目キー, 量, 期間月, 月, 台, 配分選択NO, 補足説明, 配分方法 )"
            ' The constant columns 式1 and 式2 replace the product and sheet number, and the other
            ' columns copy unchanged. The new rows equal the source rows in number, so a sheet
            ' with no consumables adds none.
            Sql = Sql & " SELECT " & Product_No & " AS 式1, " & NEW_NO & " AS 式2, 行番号, サイト消耗品分類NO, 区分, 名称項目キー, 量, 期間月, 月, 台, 配分選択NO, 補足説明, 配分方法"
            Sql = Sql & " From TT_サイト用シート_サイト消耗品"
            Sql = Sql & " WHERE "
            Sql = Sql & " 製品分類NO = " & Product_No & " And "
            ' The source key is the old sheet number from the current recordset row, not NEW_NO.
            Sql = Sql & " サイト用シート名称NO = " & DB_Recordset.Fields("サイト用シート名称NO").Value
            Publication.EcoMDB.Conect.Execute(Sql)     'Sql文実行

            Sql = " INSERT INTO TT_サイト用シート_サイト排出物 ( 製品分類NO, サイト用シート名称NO, 行番号, サイト排出物分類NO, 区分, 名称項目キー, 量, 期間月, 月, 台, 配分選択NO, 補足説明, 配分方法 )"
            Sql = Sql & " SELECT " & Product_No & " AS 式1, " & NEW_NO & " AS 式2, 行番号, サイト排出物分類NO, 区分, 名称項目キー, 量, 期間月, 月, 台, 配分選択NO, 補足説明, 配分方法"
            Sql = Sql & " From TT_サイト用シート_サイト排出物"
            Sql = Sql & " WHERE "
            Sql = Sql & " 製品分類NO = " & Product_No & " And "
            Sql = Sql & " サイト用シート名称NO = " & DB_Recordset.Fields("サイト用シート名称NO").Value
            Publication.EcoMDB.Conect.Execute(Sql)     'Sql文実行

            ' The same-site grid is copied cell by cell, keeping each 行番号/列番号 pair under the new
            ' sheet number.
            Sql = " INSERT INTO TT_サイト用シート_同一サイト ( 製品分類NO, サイト用シート名称NO, 行番号, 列番号, 値 )"
            Sql = Sql & " SELECT " & Product_No & " AS 式1, " & NEW_NO & " AS 式2, 行番号, 列番号, 値"
            Sql = Sql & " From TT_サイト用シート_同一サイト"
            Sql = Sql & " WHERE "
            Sql = Sql & " 製品分類NO = " & Product_No & " And "
            Sql = Sql & " サイト用シート名称NO = " & DB_Recordset.Fields("サイト用シート名称NO").Value
            Publication.EcoMDB.Conect.Execute(Sql)     'Sql文実行

            ' The product-name and allocation-item masters are copied as well, so the new sheet
            ' keeps its column products and row allocation items.
            Sql = " INSERT INTO TM_サイト用シート_製品名 ( 製品分類NO, サイト用シート名称NO, 列番号, 製品名, 配分根拠 )"
            Sql = Sql & " SELECT " & Product_No & " AS 式1, " & NEW_NO & " AS 式2, 列番号, 製品名, 配分根拠"
            Sql = Sql & " From TM_サイト用シート_製品名"
            Sql = Sql & " WHERE "
            Sql = Sql & " 製品分類NO = " & Product_No & " And "
            Sql = Sql & " サイト用シート名称NO = " & DB_Recordset.Fields("サイト用シート名称NO").Value
            Publication.EcoMDB.Conect.Execute(Sql)     'Sql文実行

            Sql = " INSERT INTO TM_サイト用シート_配分項目 ( 製品分類NO, サイト用シート名称NO, 行番号, 配分項目NO )"
            Sql = Sql & " SELECT " & Product_No & " AS 式1, " & NEW_NO & " AS 式2, 行番号, 配分項目NO"
            Sql = Sql & " From TM_サイト用シート_配分項目"
            Sql = Sql & " WHERE "
            Sql = Sql & " 製品分類NO = " & Product_No & " And "
            Sql = Sql & " サイト用シート名称NO = " & DB_Recordset.Fields("サイト用シート名称NO").Value
            Publication.EcoMDB.Conect.Execute(Sql)     'Sql文実行

            ' Moving on only after all child copies lets each pass read the current row's old
            ' sheet number.
            DB_Recordset.MoveNext()
        Loop
        Finally
        DB_Recordset.Close()
        End Try
        ' Always returns 0; failures show only as exceptions.
        Return 0


	End Function

	''' <summary>
	''' Follows the same pattern as the site copy for logistics sheets, with a single child table,
	''' 物流データ.
	''' </summary>
	Function 物流シート情報_copy(ByRef Product_No As Integer, ByRef New_Bukumi_No As Integer, ByRef Old_Bukumi_No As Integer) As Integer

		Dim Sql As String
		Dim DB_Recordset As ADODB.Recordset
		Dim NEW_NO As String
		Dim TABLE_NAME As String
        Dim TABLE_KEY As String

        ' Selects only rows of this product under Old_Bukumi_No, so other groups' logistics sheets
        ' are not touched.
        Sql = "SELECT * FROM TT_物流シート WHERE 製品分類NO = " & Product_No & " AND 部組NO = " & Old_Bukumi_No & " Order By 物流シート名称NO"
        DB_Recordset = New ADODB.Recordset
        DB_Recordset.Open(Sql, Publication.EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

        Try
        Do Until DB_Recordset.EOF
            ' The header copy leaves out 物流シート名称NO and swaps in New_Bukumi_No, keeping 影響種別,
            ' stage, flags, PC名 and 更新日時.
            Sql = "INSERT INTO TT_物流シート (製品分類NO,物流シート名称,部組NO,影響種別,計上ステージNO,ステージ説明,新規シートフラグ,中間保存フラグ,PC名,更新日時)"
            Sql = Sql & " VALUES("
            Sql = Sql & CStr(Product_No) & ","
            Sql = Sql & "'" & Sql文字列(DB_Recordset.Fields("物流シート名称").Value) & "',"
            Sql = Sql & CStr(New_Bukumi_No) & ","
            Sql = Sql & "'" & Sql文字列(DB_Recordset.Fields("影響種別").Value) & "',"
            Sql = Sql & DB_Recordset.Fields("計上ステージNO").Value & ","
            Sql = Sql & "'" & Sql文字列(DB_Recordset.Fields("ステージ説明").Value) & "',"
            Sql = Sql & DB_Recordset.Fields("新規シートフラグ").Value & ","
            Sql = Sql & DB_Recordset.Fields("中間保存フラグ").Value & ","
            Sql = Sql & "'" & Sql文字列(DB_Recordset.Fields("PC名").Value) & "',"
            Sql = Sql & "'" & Sql文字列(DB_Recordset.Fields("更新日時").Value) & "')"
            Publication.EcoMDB.Conect.Execute(Sql)     'Sql文実行
            'シートＮＯ 採番
            TABLE_NAME = "TT_物流シート"
            TABLE_KEY = "物流シート名称NO"
            ' Taken right after this pass's header insert, so the logistics data below attaches to
            ' the header just created.
            NEW_NO = CStr(Max_NO_Get(TABLE_NAME, TABLE_KEY))

            Sql = ""
            Sql = Sql & " INSERT INTO TT_物流シート_物流データ ( 製品分類NO, 物流シート名称NO, グループコード, 行番号, データ区分NO, 大項目, 中項目, 区分, 名称項目キー, 量, 個別説明 )"
            ' Copies all logistics rows of the old sheet, including グループコード and 行番号, re-keyed to
            ' the current product and NEW_NO.
            Sql = Sql & " SELECT " & Product_No & " AS 式1, " & NEW_NO & " AS 式2, グループコード, 行番号, データ区分NO, 大項目, 中項目, 区分, 名称項目キー, 量, 個別説明"
            Sql = Sql & " From TT_物流シート_物流データ"
            Sql = Sql & " WHERE "
            Sql = Sql & " 製品分類NO = " & Product_No & " And "
            Sql = Sql & " 物流シート名称NO = " & DB_Recordset.Fields("物流シート名称NO").Value
            Publication.EcoMDB.Conect.Execute(Sql)     'Sql文実行

            DB_Recordset.MoveNext()
        Loop
        Finally
        DB_Recordset.Close()
        End Try
        Return 0


	End Function

	''' <summary>
	''' Follows the same pattern for usage sheets, with one child table, 使用データ.
	''' </summary>
	Function 使用シート情報_copy(ByRef Product_No As Integer, ByRef New_Bukumi_No As Integer, ByRef Old_Bukumi_No As Integer) As Integer

		Dim Sql As String
		Dim DB_Recordset As ADODB.Recordset
		Dim NEW_NO As String
		Dim TABLE_NAME As String
        Dim TABLE_KEY As String

        Sql = "SELECT * FROM TT_使用シート WHERE 製品分類NO = " & Product_No & " AND 部組NO = " & Old_Bukumi_No & " Order By 使用シート名称NO"
        DB_Recordset = New ADODB.Recordset
        DB_Recordset.Open(Sql, Publication.EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

        Try
        Do Until DB_Recordset.EOF
            ' The usage header copy has the same column layout as the logistics one, with 使用シート名称
            ' in place of 物流シート名称.
            Sql = "INSERT INTO TT_使用シート (製品分類NO,使用シート名称,部組NO,影響種別,計上ステージNO,ステージ説明,新規シートフラグ,中間保存フラグ,PC名,更新日時)"
            Sql = Sql & " VALUES("
            Sql = Sql & CStr(Product_No) & ","
            Sql = Sql & "'" & Sql文字列(DB_Recordset.Fields("使用シート名称").Value) & "',"
            Sql = Sql & CStr(New_Bukumi_No) & ","
            Sql = Sql & "'" & Sql文字列(DB_Recordset.Fields("影響種別").Value) & "',"
            Sql = Sql & DB_Recordset.Fields("計上ステージNO").Value & ","
            Sql = Sql & "'" & Sql文字列(DB_Recordset.Fields("ステージ説明").Value) & "',"
            Sql = Sql & DB_Recordset.Fields("新規シートフラグ").Value & ","
            Sql = Sql & DB_Recordset.Fields("中間保存フラグ").Value & ","
            Sql = Sql & "'" & Sql文字列(DB_Recordset.Fields("PC名").Value) & "',"
            Sql = Sql & "'" & Sql文字列(DB_Recordset.Fields("更新日時").Value) & "')"
            Publication.EcoMDB.Conect.Execute(Sql)     'Sql文実行

            'シートＮＯ 採番
            TABLE_NAME = "TT_使用シート"
            TABLE_KEY = "使用シート名称NO"
            ' The number is read once per header, so each copied usage sheet gets its own key
            ' before its data is copied.
            NEW_NO = CStr(Max_NO_Get(TABLE_NAME, TABLE_KEY))

            Sql = " INSERT INTO TT_使用シート_使用データ ( 製品分類NO, 使用シート名称NO, 行番号, データ区分NO, 大項目, 中項目, 区分, 名称項目キー, 量, 個別説明 )"
            ' Unlike the logistics data, this copy has no グループコード column; the other columns carry
            ' over unchanged.
            Sql = Sql & " SELECT " & Product_No & " AS 式1, " & NEW_NO & " AS 式2, 行番号, データ区分NO, 大項目, 中項目, 区分, 名称項目キー, 量, 個別説明"
            Sql = Sql & " From TT_使用シート_使用データ"
            Sql = Sql & " WHERE "
            Sql = Sql & " 製品分類NO = " & Product_No & " And "
            Sql = Sql & " 使用シート名称NO = " & DB_Recordset.Fields("使用シート名称NO").Value
            Publication.EcoMDB.Conect.Execute(Sql)     'Sql文実行

            DB_Recordset.MoveNext()
        Loop
        Finally
        DB_Recordset.Close()
        End Try
        ' The recordset is already closed by Finally, and the return value is fixed at 0.
        Return 0


	End Function
End Class
