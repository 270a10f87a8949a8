' Copies a product's sheet data into new rows through the shared connection
' `Publication.EcoMDB.Conect`. The usage, disposal and recycle copy functions each walk the source
' product's sheet headers in key order. For each header they insert a copy under the destination
' product number, with the 部組NO mapped through `Bukumi_Tbl`. They then call `Max_NO_Get` to learn
' the new header's key and copy that sheet's detail rows under it. `製品用シート情報_copy` uses the same
' header-then-children sequence to move sheets from one 部組NO to another inside one product, and
' `ステージ用内訳概要_Data_Copy` copies one summary table in a single statement.
Option Strict Off
Option Explicit On 
Partial Public Class 製品概要画面情報

    '=================================================================================
    '   機能      : 入力データの更新
    '
    '   返り値    : 0:Nomal End  1:Error End  
    '=================================================================================
	Function 使用シート_Data_Copy(ByRef ProductNo_Src As Integer, ByRef ProductNo_Dst As string, ByRef Bukumi_Tbl As Hashtable ) As Integer
        ' Copies every TT_使用シート row of ProductNo_Src to ProductNo_Dst together with its
        ' TT_使用シート_使用データ rows. The result is 0 whenever it returns, and errors from the database
        ' propagate to the caller.
        Dim SQL As String
		Dim RecordSet As ADODB.Recordset
        Dim Max_NO As string

		'-Read Data 
        SQL = "SELECT * FROM TT_使用シート" & _
              " WHERE " & _
              "製品分類NO = " & ProductNo_Src & _
              " ORDER BY 使用シート名称NO"

        RecordSet = New ADODB.Recordset()
		RecordSet.Open(SQL, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset,ADODB.LockTypeEnum.adLockOptimistic)
		' Finally closes the source recordset even when an Execute throws, and the exception still
		' reaches the caller.
		Try

		Do Until RecordSet.EOF
			SQL = "INSERT INTO TT_使用シート (製品分類NO,使用シート名称,部組NO,影響種別,計上ステージNO,ステージ説明,新規シートフラグ,中間保存フラグ,PC名,更新日時)"
            ' The destination number is spliced in as a literal column value, so the INSERT…SELECT
            ' copies the remaining columns from the source row unchanged.
            SQL = SQL & " SELECT " & ProductNo_Dst & ",使用シート名称," 
            ' Hashtable lookup keys on the boxed field value, so the table's keys must be of the
            ' same boxed type. A missing key yields Nothing, which concatenates as empty text and
            ' leaves ",," in the statement. Example: 部組NO 3 mapped to 7 with Dst "12" gives
            ' "SELECT 12,使用シート名称,7,…".
            sql = SQL & Bukumi_Tbl(RecordSet.Fields("部組NO").Value)
            SQL = SQL & ",影響種別,計上ステージNO,ステージ説明,新規シートフラグ,中間保存フラグ,PC名,更新日時" & _
				" FROM TT_使用シート " & _
				" WHERE " & _
                " 製品分類NO = " & ProductNo_Src & " AND "
            ' The source product, sheet key and 部組NO narrow the SELECT to the single header
            ' currently under the cursor, so each pass inserts exactly one header.
            sql = SQL & " 使用シート名称NO = " & RecordSet.Fields("使用シート名称NO").Value & " AND "
            sql = SQL & " 部組NO =" & RecordSet.Fields("部組NO").Value &  _
				" ORDER BY 使用シート名称NO"
            Publication.EcoMDB.Conect.Execute(SQL)

            ' Returns the largest 使用シート名称NO in the whole table, not per product. It must run
            ' directly after the header INSERT, because it is taken as the key of the row just
            ' added.
            Max_NO = Max_NO_Get("TT_使用シート", "使用シート名称NO" )

            SQL = " INSERT INTO TT_使用シート_使用データ ( 製品分類NO, 使用シート名称NO, 行番号, データ区分NO, 大項目, 中項目, 区分, 名称項目キー, 量, 個別説明 )"
            ' 式1 and 式2 are constants that re-home each detail row. With Dst 12 and new key 58,
            ' every detail row of the source sheet is inserted as (12, 58, 行番号, …).
            SQL = SQL & " SELECT " & ProductNo_Dst & " AS 式1, " & Max_NO & " AS 式2, 行番号, データ区分NO, 大項目, 中項目, 区分, 名称項目キー, 量, 個別説明"
            SQL = SQL & " From TT_使用シート_使用データ"
            SQL = SQL & " WHERE "
            SQL = SQL & " 製品分類NO = " & ProductNo_Src & " And "
            ' The detail rows are found by the old sheet key read from the cursor, while they are
            ' written under Max_NO.
            SQL = SQL & " 使用シート名称NO = " & RecordSet.Fields("使用シート名称NO").Value
            Publication.EcoMDB.Conect.Execute(SQL)


            ' The cursor advances only after both the header and its details are copied, so sheets
            ' are handled one at a time in key order.
            RecordSet.MoveNext()
		Loop
		Finally
		RecordSet.Close()
		End Try

		使用シート_Data_Copy = 0
	End Function

    '=================================================================================
    '   機能      : 入力データの更新
    '
    '   返り値    : 0:Nomal End  1:Error End  
    '=================================================================================
	Function 廃棄シート_Data_Copy(ByRef ProductNo_Src As Integer, ByRef ProductNo_Dst As string, ByRef Bukumi_Tbl As Hashtable) As Integer
        ' Follows the same header-then-details sequence as 使用シート_Data_Copy, for TT_廃棄シート and
        ' TT_廃棄シート_廃棄データ.
        Dim SQL As String
        Dim RecordSet As ADODB.Recordset
        Dim Max_NO As String

		'-Read Data 
        SQL = "SELECT * FROM TT_廃棄シート" & _
              " WHERE " & _
              "製品分類NO = " & ProductNo_Src & _
              " ORDER BY 廃棄シート名称NO"

		RecordSet = New ADODB.Recordset()
        RecordSet.Open(SQL, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
		Do Until RecordSet.EOF
            SQL = "INSERT INTO TT_廃棄シート (製品分類NO,廃棄シート名称,部組NO,影響種別,計上ステージNO,ステージ説明,新規シートフラグ,中間保存フラグ,PC名,更新日時)"
			SQL = SQL & " SELECT " & ProductNo_Dst & ",廃棄シート名称,"
            SQL = SQL & Bukumi_Tbl(RecordSet.Fields("部組NO").Value)
            SQL = SQL & ",影響種別,計上ステージNO,ステージ説明,新規シートフラグ,中間保存フラグ,PC名,更新日時"
			SQL = SQL & " FROM "
            SQL = SQL & " TT_廃棄シート "
			SQL = SQL & " WHERE " 
            SQL = SQL & " 製品分類NO = " & ProductNo_Src & " AND "
            SQL = SQL & " 廃棄シート名称NO = " & RecordSet.Fields("廃棄シート名称NO").Value & " AND "
            SQL = SQL & " 部組NO =" & RecordSet.Fields("部組NO").Value & _
				" ORDER BY 廃棄シート名称NO"
            Publication.EcoMDB.Conect.Execute(SQL)

            ' Must follow the header INSERT immediately, because the largest 廃棄シート名称NO is taken as
            ' the new header's key.
            Max_NO = Max_NO_Get("TT_廃棄シート", "廃棄シート名称NO")

            SQL = " INSERT INTO TT_廃棄シート_廃棄データ ( 製品分類NO, 廃棄シート名称NO, 行番号, データ区分NO, 大項目, 中項目, 区分, 名称項目キー, 量, 個別説明 )"
            SQL = SQL & " SELECT " & ProductNo_Dst & " AS 式1, " & Max_NO & " AS 式2, 行番号, データ区分NO, 大項目, 中項目, 区分, 名称項目キー, 量, 個別説明"
            SQL = SQL & " From TT_廃棄シート_廃棄データ"
            SQL = SQL & " WHERE "
            SQL = SQL & " 製品分類NO = " & ProductNo_Src & " And "
            SQL = SQL & " 廃棄シート名称NO = " & RecordSet.Fields("廃棄シート名称NO").Value
            Publication.EcoMDB.Conect.Execute(SQL)
            RecordSet.MoveNext()
        Loop
		RecordSet.Close()

		廃棄シート_Data_Copy = 0
	End Function

    '=================================================================================
    '   機能      : 入力データの更新
    '
    '   返り値    : 0:Nomal End  1:Error End  
    '=================================================================================
	Function リサイクルシート_Data_Copy(ByRef ProductNo_Src As Integer, ByRef ProductNo_Dst As string, ByRef Bukumi_Tbl As Hashtable ) As Integer
        ' Follows the same header-then-details sequence as 使用シート_Data_Copy, for TT_リサイクルシート and
        ' TT_リサイクルシート_リサイクルデータ.
        Dim SQL As String
        Dim RecordSet As ADODB.Recordset
        Dim Max_NO As String

		'-Read Data 
        SQL = "SELECT * FROM TT_リサイクルシート" & _
              " WHERE " & _
              "製品分類NO = " & ProductNo_Src & _
              " ORDER BY リサイクルシート名称NO"

		RecordSet = New ADODB.Recordset()
		RecordSet.Open(SQL, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

		Do Until RecordSet.EOF
			SQL = "INSERT INTO TT_リサイクルシート (製品分類NO,リサイクルシート名称,部組NO,影響種別,計上ステージNO,ステージ説明,新規シートフラグ,中間保存フラグ,PC名,更新日時)"
			SQL = SQL & " SELECT " & ProductNo_Dst & ",リサイクルシート名称,"
            SQL = SQL & Bukumi_Tbl(RecordSet.Fields("部組NO").Value)
            SQL = SQL & ",影響種別,計上ステージNO,ステージ説明,新規シートフラグ,中間保存フラグ,PC名,更新日時"
			SQL = SQL & " FROM "
            SQL = SQL & " TT_リサイクルシート "
			SQL = SQL & " WHERE " 
			SQL = SQL & " 製品分類NO = " & ProductNo_Src & " AND "
			SQL = SQL & " リサイクルシート名称NO = " & RecordSet.Fields("リサイクルシート名称NO").Value & " AND "
			SQL = SQL & " 部組NO =" & RecordSet.Fields("部組NO").Value & _
				" ORDER BY リサイクルシート名称NO"
            Publication.EcoMDB.Conect.Execute(SQL)

            ' Must follow the header INSERT immediately, because the largest リサイクルシート名称NO is taken
            ' as the new header's key.
            Max_NO = Max_NO_Get("TT_リサイクルシート", "リサイクルシート名称NO")

            SQL = " INSERT INTO TT_リサイクルシート_リサイクルデータ ( 製品分類NO, リサイクルシート名称NO, 行番号, データ区分NO, 大項目, 中項目, 区分, 名称項目キー, 量, 個別説明 )"
            SQL = SQL & " SELECT " & ProductNo_Dst & " AS 式1, " & Max_NO & " AS 式2, 行番号, データ区分NO, 大項目, 中項目, 区分, 名称項目キー, 量, 個別説明"
            SQL = SQL & " From TT_リサイクルシート_リサイクルデータ"
            SQL = SQL & " WHERE "
            SQL = SQL & " 製品分類NO = " & ProductNo_Src & " And "
            SQL = SQL & " リサイクルシート名称NO = " & RecordSet.Fields("リサイクルシート名称NO").Value
            Publication.EcoMDB.Conect.Execute(SQL)

            RecordSet.MoveNext()
        Loop
		RecordSet.Close()

		リサイクルシート_Data_Copy = 0
	End Function
    '=================================================================================
    '   機能      : 入力データの更新
    '
    '   返り値    : 0:Nomal End  1:Error End  
    '=================================================================================
	Function ステージ用内訳概要_Data_Copy(ByRef ProductNo_Src As Integer, ByRef ProductNo_Dst As string ) As Integer
        ' Copies all TT_ステージ用内訳概要 rows of ProductNo_Src under ProductNo_Dst in one INSERT…SELECT
        ' with no key remapping. When the source has no rows, nothing is inserted and 0 is still
        ' returned.
        Dim SQL As String

			SQL = "INSERT INTO TT_ステージ用内訳概要 (製品分類NO, 実施者名, 記入完了日, 報告場所名, 調査期間, 開始月, 終了月, 中間保存フラグ)"
			SQL = SQL & " SELECT " & ProductNo_Dst & ",実施者名, 記入完了日, 報告場所名, 調査期間, 開始月, 終了月, 中間保存フラグ"
			SQL = SQL & " FROM "
			SQL = SQL & " TT_ステージ用内訳概要 "
			SQL = SQL & " WHERE " 
			SQL = SQL & " 製品分類NO = " & ProductNo_Src 
            Publication.EcoMDB.Conect.Execute(SQL)

		ステージ用内訳概要_Data_Copy = 0
	End Function
    '=================================================================================
    '   機能      : キーMAX値の取得
    '=================================================================================
    Function Max_NO_Get(ByRef Table_Name As String, ByRef Koumoku_Name As String) As Integer
        Dim RecordSet As ADODB.Recordset
        Dim SQL As String
        Dim Max_No As Integer

        ' Table and column names are concatenated unquoted, so callers pass plain identifiers.
        SQL = "SELECT Max(" & Koumoku_Name & ") FROM " & Table_Name

        RecordSet = New ADODB.Recordset()
        RecordSet.Open(SQL, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        ' An aggregate query returns one row even on an empty table, and that row's value is then
        ' Null rather than a number.
        If (RecordSet.RecordCount = 0) Then
            Max_No = 0
        Else
            Max_No = RecordSet.Fields(0).Value
        End If

        RecordSet.Close()
        
        ' The value comes back as an Integer, and callers store it in a String and splice it into
        ' SQL as a numeric literal.
        Max_NO_Get = Max_No
    End Function
	''' <summary>
	''' Duplicates each TT_製品用シート row of Product_No whose 部組NO is Old_Bukumi_No as a new row under
	''' New_Bukumi_No in the same product. It then copies the sheet's 加工項目, 構成部品, 重量, 製品DS項目 and
	''' 組立項目 rows under the new sheet key, and returns 0.
	''' </summary>
	Function 製品用シート情報_copy(ByRef Product_No As integer, ByRef New_Bukumi_No As Integer, ByRef Old_Bukumi_No As integer) As Integer

		Dim SQL As String
		Dim RecordSet As ADODB.Recordset
        Dim Max_NO As String

		'*****************制品用シート情報の読み込み(全データ)******************************

		SQL = "SELECT * FROM TT_製品用シート WHERE 製品分類NO = " & Product_No & " AND 部組NO = " & Old_Bukumi_No & " Order By 製品用シート名称NO"

		RecordSet = New ADODB.Recordset()
		RecordSet.Open(SQL,Publication.EcoMDB.Conect,ADODB.CursorTypeEnum.adOpenKeyset,ADODB.LockTypeEnum.adLockUnspecified)

		' Unlike the other copy functions, this one builds the header INSERT from values read off
		' the cursor instead of using INSERT…SELECT.
		Do Until RecordSet.EOF
			'製品用シートﾃﾞｰﾀのリライト
			SQL = "INSERT INTO TT_製品用シート (製品分類NO, 製品用シート名称, 部組NO, 影響種別, 計上ステージNO, 実施者名, 記入完了日, 報告場所名, 調査期間, 開始月, 終了月, 新規シートフラグ, 中間保存フラグ, PC名, 更新日時)"
			SQL = SQL & " VALUES("

			SQL = SQL & Product_No  & ","
			' Text fields are wrapped in quotes with embedded quotes doubled, so ab'c becomes
			' 'ab''c'. Appending "" turns a Null field into empty text.
			sql = sql & "'" & Replace(RecordSet.Fields("製品用シート名称").Value & "", "'", "''") & "',"
            SQL = SQL & New_Bukumi_No & ","
            SQL = SQL & "'" & Replace(RecordSet.Fields("影響種別").Value & "", "'", "''") & "',"
			' Numeric and flag fields are appended raw, so a Null here leaves an empty slot
			' between commas.
			SQL = SQL & RecordSet.Fields("計上ステージNO").value & ","
			SQL = SQL & "'" & Replace(RecordSet.Fields("実施者名").value & "", "'", "''") & "',"
			' Date fields are quoted without quote doubling, and their text form follows the
			' current culture's Date-to-string conversion.
			SQL = SQL & "'" & RecordSet.Fields("記入完了日").value & "',"
			SQL = SQL & "'" & Replace(RecordSet.Fields("報告場所名").value & "", "'", "''") & "',"
			SQL = SQL & "'" & Replace(RecordSet.Fields("調査期間").value & "", "'", "''") & "',"
			SQL = SQL & "'" & Replace(RecordSet.Fields("開始月").value & "", "'", "''") & "',"
			SQL = SQL & "'" & Replace(RecordSet.Fields("終了月").value & "", "'", "''") & "',"
			SQL = SQL & RecordSet.Fields("新規シートフラグ").value & ","
			SQL = SQL & RecordSet.Fields("中間保存フラグ").value & ","
			SQL = SQL & "'" & Replace(RecordSet.Fields("PC名").value & "", "'", "''") & "',"
			SQL = SQL & "'" & RecordSet.Fields("更新日時").value & "')"
            Publication.EcoMDB.Conect.Execute(SQL)

            ' Must follow the header INSERT immediately, because the largest 製品用シート名称NO is taken
            ' as the new header's key for all five child copies below.
            Max_NO = Max_NO_Get("TT_製品用シート", "製品用シート名称NO")
            '制品用シート加工項目データテーブルのリライト
            SQL = " INSERT INTO TT_製品用シート_加工項目 ( 製品分類NO, 製品用シート名称NO, シーケンスNO, 代表加工形態キー )"
            SQL = SQL & " SELECT " & Product_No & " AS 式1, " & Max_NO & " AS 式2, シーケンスNO, 代表加工形態キー"
            SQL = SQL & " From TT_製品用シート_加工項目"
            SQL = SQL & " WHERE "
            SQL = SQL & " 製品分類NO = " & Product_No & " And "
            ' Source and destination share Product_No, so only the sheet key changes: children are
            ' read by the cursor's old key and written under Max_NO.
            SQL = SQL & " 製品用シート名称NO = " & RecordSet.Fields("製品用シート名称NO").Value
            Publication.EcoMDB.Conect.Execute(SQL)

            '制品用シート構成部品データテーブルのリライト
            SQL = " INSERT INTO TT_製品用シート_構成部品 ( 製品分類NO, 製品用シート名称NO, 行番号, ユニット名称, 部品名称, 部品形態NO, 材質, 質量, 代表加工形態キー, 組立形態キー )"
            SQL = SQL & " SELECT " & Product_No & " AS 式1, " & Max_NO & " AS 式2, 行番号, ユニット名称, 部品名称, 部品形態NO, 材質, 質量, 代表加工形態キー, 組立形態キー"
            SQL = SQL & " From TT_製品用シート_構成部品"
            SQL = SQL & " WHERE "
            SQL = SQL & " 製品分類NO = " & Product_No & " And "
            SQL = SQL & " 製品用シート名称NO = " & RecordSet.Fields("製品用シート名称NO").Value
            Publication.EcoMDB.Conect.Execute(SQL)

            '制品用シート重量データテーブルのリライト
            SQL = " INSERT INTO TT_製品用シート_重量 ( 製品分類NO, 製品用シート名称NO, 構成部品NO, 製品DS項目NO, 重量 )"
            SQL = SQL & " SELECT " & Product_No & " AS 式1, " & Max_NO & " AS 式2, 構成部品NO, 製品DS項目NO, 重量"
            SQL = SQL & " From TT_製品用シート_重量"
            SQL = SQL & " WHERE "
            SQL = SQL & " 製品分類NO = " & Product_No & " And "
            SQL = SQL & " 製品用シート名称NO = " & RecordSet.Fields("製品用シート名称NO").Value
            Publication.EcoMDB.Conect.Execute(SQL)

            '制品用シートDS項目データテーブルのリライト
            SQL = " INSERT INTO TT_製品用シート_製品DS項目 ( 製品分類NO, 製品用シート名称NO, シーケンスNO, 製品DS項目日本語, 製品DS項目英語, 区分, 製品DS項目キー )"
            SQL = SQL & " SELECT " & Product_No & " AS 式1, " & Max_NO & " AS 式2, シーケンスNO, 製品DS項目日本語, 製品DS項目英語, 区分, 製品DS項目キー"
            SQL = SQL & " From TT_製品用シート_製品DS項目"
            SQL = SQL & " WHERE "
            SQL = SQL & " 製品分類NO = " & Product_No & " And "
            SQL = SQL & " 製品用シート名称NO = " & RecordSet.Fields("製品用シート名称NO").Value
            Publication.EcoMDB.Conect.Execute(SQL)

            '制品用シート組立項目データテーブルのリライト
            SQL = " INSERT INTO TT_製品用シート_組立項目 ( 製品分類NO, 製品用シート名称NO, シーケンスNO, 組立形態キー )"
            ' The table-qualified column names select the same columns as the unqualified form
            ' used in the other child copies.
            SQL = SQL & " SELECT " & Product_No & " AS 式1, " & Max_NO & " AS 式2, TT_製品用シート_組立項目.シーケンスNO, TT_製品用シート_組立項目.組立形態キー"
            SQL = SQL & " From TT_製品用シート_組立項目"
            SQL = SQL & " WHERE "
            SQL = SQL & " 製品分類NO = " & Product_No & " And "
            SQL = SQL & " 製品用シート名称NO = " & RecordSet.Fields("製品用シート名称NO").Value
            Publication.EcoMDB.Conect.Execute(SQL)
            ' The cursor advances only after all five child tables of the current sheet are
            ' copied.
            RecordSet.MoveNext()
        Loop
		RecordSet.Close()

		製品用シート情報_copy = 0
	End Function
End Class
