' Rebuilds a set of LCIA tables in the database and exports each one to a file through Table計算.
' T621–T625 sum the LCI values of T531–T535 per vertical sequence number, keyed by the matching
' T021 inventory item. T631–T635 then multiply each T032 characterization coefficient by the
' matching T621–T625 result, so each T63x method must run after its T62x counterpart. T610 stores
' the product number and the current row counts of T021, T031, T032 and T621–T625. Every method
' first deletes the target table's rows, runs one INSERT…SELECT on EcoMDB.Conect, and then calls
' File_Output.
Option Strict Off
Option Explicit On

Friend Class C06_ラベル作成用データ計算_Table6
	
	'T610_LCIA_レコード情報のデータの作成
	'T621_LCIA_LCI結果1のデータの作成
	'T622_LCIA_LCI結果2のデータの作成
	'T623_LCIA_LCI結果3のデータの作成
	'T624_LCIA_LCI結果4のデータの作成
	'T625_LCIA_LCI結果5データの作成
	'T631_LCIA_計算値1のデータの作成
	'T632_LCIA_計算値2のデータの作成
	'T633_LCIA_計算値3のデータの作成
	'T634_LCIA_計算値4のデータの作成
    'T635_LCIA_計算値5のデータの作成
	
	Private Table計算 As C06_Table計算
	
	'製品概要情報クラスをインスタンス化
	'UPGRADE_NOTE: Product_Data はクラス モジュール 製品概要画面情報 にアップグレードされました。 アップグレード情報については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"' をクリックしてください。
	Public Product_Data As 製品概要画面情報
	
	''' <summary>
	''' Builds a single row with no FROM clause: the product number from Product_Data.Gai_No and the
	''' eight counts are inlined as literals. Product_Data must be assigned before this is called.
	''' The counts show whatever T621–T625 hold at that moment, so calling this before those methods
	''' records the previous run's counts.
	''' </summary>
	Public Sub T610_Table_Create()
		
		Dim Fields As String
		Dim SQL As String
        ' Each count is held in a Long.
        Dim T021_Cnt As Long
        Dim T032_Cnt As Long
        Dim T031_Cnt As Long
        Dim T621_Cnt As Long
        Dim T622_Cnt As Long
        Dim T623_Cnt As Long
        Dim T624_Cnt As Long
        Dim T625_Cnt As Long
		
		'T610_LCIA_レコード情報の既存データを削除
        Table計算.Table_Data_Delete("T610_LCIA_レコード情報")
		' Only T610 is cleared above, so none of the counted tables is affected. The count for
		' each table is taken before the INSERT, so later changes to those tables are not
		' reflected in this row.
		T021_Cnt = Table計算.Table_Cnt("T021_インベントリ項目")
		T031_Cnt = Table計算.Table_Cnt("T031_特性化係数項目")
		T032_Cnt = Table計算.Table_Cnt("T032_特性化係数")
		T621_Cnt = Table計算.Table_Cnt("T621_LCIA_LCI結果1")
		T622_Cnt = Table計算.Table_Cnt("T622_LCIA_LCI結果2")
		T623_Cnt = Table計算.Table_Cnt("T623_LCIA_LCI結果3")
		T624_Cnt = Table計算.Table_Cnt("T624_LCIA_LCI結果4")
		T625_Cnt = Table計算.Table_Cnt("T625_LCIA_LCI結果5")
		
		'項目名
		Fields = "製品分類NO,T021レコード件数,T031レコード件数,T032レコード件数,T621レコード件数,T622レコード件数,T623レコード件数,T624レコード件数,T625レコード件数"
		
		'SQL文の作成
		SQL = ""
		'項目の追加クエリー
		SQL = SQL & " INSERT INTO T610_LCIA_レコード情報 ( " & Fields & " )"
		
		'選択クエリー
		SQL = SQL & " SELECT " & Product_Data.Gai_No & "," & T021_Cnt & "," & T031_Cnt & "," & T032_Cnt & "," & T621_Cnt & "," & T622_Cnt & "," & T623_Cnt & "," & T624_Cnt & "," & T625_Cnt
		
		
		'SQLの実行
		EcoMDB.Conect.Execute(SQL)
		
        'T610ファイル出力
        Table計算.File_Output("T610_LCIA_レコード情報", Fields, vbTab, "T610", "")
		
	End Sub
	
	Public Sub T621_Table_Create()
		
		Dim Fields As String
		Dim SQL As String
		
		'T621_LCIA_LCI結果1の既存データを削除
        Table計算.Table_Data_Delete("T621_LCIA_LCI結果1")
		
		'項目名
		Fields = "縦軸キー,縦軸シーケンスNO,LCI結果"
		
		'SQL文の作成
		SQL = "INSERT INTO T621_LCIA_LCI結果1 ( " & Fields & " )"
		' The comma join with WHERE is an inner join, so T531 rows whose 縦シーケンスNO has no T021 row
		' are dropped. For example, T531 rows (seq 3, 1.5) and (seq 3, 2.0) with T021 seq 3 keyed
		' K give one row: K, 3, 3.5. If two T021 rows share seq 3 with different keys, each key
		' gets its own 3.5.
		SQL = SQL & " SELECT T021_インベントリ項目.インベントリキー, T531_LCI_値1.縦シーケンスNO, Sum(T531_LCI_値1.値)"
		SQL = SQL & " From T531_LCI_値1, T021_インベントリ項目"
		SQL = SQL & " Where T531_LCI_値1.縦シーケンスNO = T021_インベントリ項目.シーケンスNO"
		SQL = SQL & " GROUP BY T021_インベントリ項目.インベントリキー, T531_LCI_値1.縦シーケンスNO"
		' The ORDER BY is part of the INSERT's SELECT. The same column is also passed to
		' File_Output as its last argument.
		SQL = SQL & " ORDER BY T531_LCI_値1.縦シーケンスNO"
		
		'SQLの実行
		EcoMDB.Conect.Execute(SQL)
		
        'T621ファイル出力
        Table計算.File_Output("T621_LCIA_LCI結果1", Fields, vbTab, "T621", "縦軸シーケンスNO")
		
	End Sub
	
	Public Sub T622_Table_Create()
		
		Dim Fields As String
		Dim SQL As String
		
		'T622_LCIA_LCI結果2の既存データを削除
        Table計算.Table_Data_Delete("T622_LCIA_LCI結果2")
		
		'項目名
		Fields = "縦軸キー,縦軸シーケンスNO,LCI結果"
		
		'SQL文の作成
		SQL = "INSERT INTO T622_LCIA_LCI結果2 ( " & Fields & " )"
		' Same aggregation as T621_Table_Create, applied to T532_LCI_値2. The result feeds
		' T632_Table_Create.
		SQL = SQL & " SELECT T021_インベントリ項目.インベントリキー, T532_LCI_値2.縦シーケンスNO, Sum(T532_LCI_値2.値)"
		SQL = SQL & " From T532_LCI_値2, T021_インベントリ項目"
		SQL = SQL & " Where T532_LCI_値2.縦シーケンスNO = T021_インベントリ項目.シーケンスNO"
		SQL = SQL & " GROUP BY T021_インベントリ項目.インベントリキー, T532_LCI_値2.縦シーケンスNO"
		SQL = SQL & " ORDER BY T532_LCI_値2.縦シーケンスNO"
		
		'SQLの実行
		EcoMDB.Conect.Execute(SQL)
		
        'T622ファイル出力
        Table計算.File_Output("T622_LCIA_LCI結果2", Fields, vbTab, "T622", "縦軸シーケンスNO")
		
	End Sub
	
	Public Sub T623_Table_Create()
		
		Dim Fields As String
		Dim SQL As String
		
		'T623_LCIA_LCI結果3の既存データを削除
        Table計算.Table_Data_Delete("T623_LCIA_LCI結果3")
		
		'項目名
		Fields = "縦軸キー,縦軸シーケンスNO,LCI結果"
		
		'SQL文の作成
		SQL = "INSERT INTO T623_LCIA_LCI結果3 ( " & Fields & " )"
		' Same aggregation as T621_Table_Create, applied to T533_LCI_値3. The result feeds
		' T633_Table_Create.
		SQL = SQL & " SELECT T021_インベントリ項目.インベントリキー, T533_LCI_値3.縦シーケンスNO, Sum(T533_LCI_値3.値)"
		SQL = SQL & " From T533_LCI_値3, T021_インベントリ項目"
		SQL = SQL & " Where T533_LCI_値3.縦シーケンスNO = T021_インベントリ項目.シーケンスNO"
		SQL = SQL & " GROUP BY T021_インベントリ項目.インベントリキー, T533_LCI_値3.縦シーケンスNO"
		SQL = SQL & " ORDER BY T533_LCI_値3.縦シーケンスNO"
		
		'SQLの実行
		EcoMDB.Conect.Execute(SQL)
		
        'T623ファイル出力
        Table計算.File_Output("T623_LCIA_LCI結果3", Fields, vbTab, "T623", "縦軸シーケンスNO")
		
	End Sub
	
	Public Sub T624_Table_Create()
		
		Dim Fields As String
		Dim SQL As String
		
		'T624_LCIA_LCI結果4の既存データを削除
        Table計算.Table_Data_Delete("T624_LCIA_LCI結果4")
		
		'項目名
		Fields = "縦軸キー,縦軸シーケンスNO,LCI結果"
		
		'SQL文の作成
		SQL = "INSERT INTO T624_LCIA_LCI結果4 ( " & Fields & " )"
		' Same aggregation as T621_Table_Create, applied to T534_LCI_値4. The result feeds
		' T634_Table_Create.
		SQL = SQL & " SELECT T021_インベントリ項目.インベントリキー, T534_LCI_値4.縦シーケンスNO, Sum(T534_LCI_値4.値)"
		SQL = SQL & " From T534_LCI_値4, T021_インベントリ項目"
		SQL = SQL & " Where T534_LCI_値4.縦シーケンスNO = T021_インベントリ項目.シーケンスNO"
		SQL = SQL & " GROUP BY T021_インベントリ項目.インベントリキー, T534_LCI_値4.縦シーケンスNO"
		SQL = SQL & " ORDER BY T534_LCI_値4.縦シーケンスNO"
		
		'SQLの実行
		EcoMDB.Conect.Execute(SQL)
		
        'T624ファイル出力
        Table計算.File_Output("T624_LCIA_LCI結果4", Fields, vbTab, "T624", "縦軸シーケンスNO")
		
	End Sub
	
	Public Sub T625_Table_Create()
		
		Dim Fields As String
		Dim SQL As String
		
		'T625_LCIA_LCI結果5の既存データを削除
        Table計算.Table_Data_Delete("T625_LCIA_LCI結果5")
		
		'項目名
		Fields = "縦軸キー,縦軸シーケンスNO,LCI結果"
		
		'SQL文の作成
		SQL = "INSERT INTO T625_LCIA_LCI結果5 ( " & Fields & " )"
		' Same aggregation as T621_Table_Create, applied to T535_LCI_値5. The result feeds
		' T635_Table_Create.
		SQL = SQL & " SELECT T021_インベントリ項目.インベントリキー, T535_LCI_値5.縦シーケンスNO, Sum(T535_LCI_値5.値)"
		SQL = SQL & " From T535_LCI_値5, T021_インベントリ項目"
		SQL = SQL & " Where T535_LCI_値5.縦シーケンスNO = T021_インベントリ項目.シーケンスNO"
		SQL = SQL & " GROUP BY T021_インベントリ項目.インベントリキー, T535_LCI_値5.縦シーケンスNO"
		SQL = SQL & " ORDER BY T535_LCI_値5.縦シーケンスNO"
		
		'SQLの実行
		EcoMDB.Conect.Execute(SQL)
		
        'T625ファイル出力
        Table計算.File_Output("T625_LCIA_LCI結果5", Fields, vbTab, "T625", "縦軸シーケンスNO")
		
	End Sub
	Public Sub T631_Table_Create()
		
		Dim Fields As String
		Dim SQL As String
		
		'T631_LCIA_計算値1の既存データを削除
        Table計算.Table_Data_Delete("T631_LCIA_計算値1")
		
		'項目名
		Fields = "縦軸キー,縦軸シーケンスNO,特性化係数キー,シーケンスNO,計算値"
		
		'SQL文の作成
		SQL = "INSERT INTO T631_LCIA_計算値1 ( " & Fields & " )"
		' Produces one row per pair of a T032 coefficient row and a T621 row with the same
		' 縦軸シーケンスNO. For example, a coefficient of 0.5 and an LCI result of 3.5 give a 計算値 of
		' 1.75. Coefficients with no matching T621 row produce nothing, so an empty T621 yields an
		' empty T631.
		SQL = SQL & " SELECT T621_LCIA_LCI結果1.縦軸キー, T032_特性化係数.縦軸シーケンスNO, T032_特性化係数.特性化係数キー, T032_特性化係数.シーケンスNO, T032_特性化係数.特性化係数*T621_LCIA_LCI結果1.LCI結果"
		SQL = SQL & " From T032_特性化係数, T621_LCIA_LCI結果1"
		SQL = SQL & " WHERE T032_特性化係数.縦軸シーケンスNO = T621_LCIA_LCI結果1.縦軸シーケンスNO"
		' Sorting by both sequence columns matches the two-column list passed to File_Output
		' below.
		SQL = SQL & " ORDER BY T032_特性化係数.縦軸シーケンスNO, T032_特性化係数.シーケンスNO"
		
		'SQLの実行
		EcoMDB.Conect.Execute(SQL)
		
        'T631ファイル出力
        Table計算.File_Output("T631_LCIA_計算値1", Fields, vbTab, "T631", "縦軸シーケンスNO,シーケンスNO")
		
	End Sub
	
	Public Sub T632_Table_Create()
		
		Dim Fields As String
		Dim SQL As String
		
		'T632_LCIA_計算値2の既存データを削除
        Table計算.Table_Data_Delete("T632_LCIA_計算値2")
		
		'項目名
		Fields = "縦軸キー,縦軸シーケンスNO,特性化係数キー,シーケンスNO,計算値"
		
		'SQL文の作成
		SQL = "INSERT INTO T632_LCIA_計算値2 ( " & Fields & " )"
		' Same coefficient product as T631_Table_Create, reading T622_LCIA_LCI結果2.
		' T622_Table_Create must have run first, or the previous run's values are used.
		SQL = SQL & " SELECT T622_LCIA_LCI結果2.縦軸キー, T032_特性化係数.縦軸シーケンスNO, T032_特性化係数.特性化係数キー, T032_特性化係数.シーケンスNO, T032_特性化係数.特性化係数*T622_LCIA_LCI結果2.LCI結果"
		SQL = SQL & " From T032_特性化係数, T622_LCIA_LCI結果2"
		SQL = SQL & " WHERE T032_特性化係数.縦軸シーケンスNO = T622_LCIA_LCI結果2.縦軸シーケンスNO"
		SQL = SQL & " ORDER BY T032_特性化係数.縦軸シーケンスNO, T032_特性化係数.シーケンスNO"
		
		'SQLの実行
		EcoMDB.Conect.Execute(SQL)
		
        'T632ファイル出力
        Table計算.File_Output("T632_LCIA_計算値2", Fields, vbTab, "T632", "縦軸シーケンスNO,シーケンスNO")
		
	End Sub
	
	Public Sub T633_Table_Create()
		
		Dim Fields As String
		Dim SQL As String
		
		'T633_LCIA_計算値3の既存データを削除
        Table計算.Table_Data_Delete("T633_LCIA_計算値3")
		
		'項目名
		Fields = "縦軸キー,縦軸シーケンスNO,特性化係数キー,シーケンスNO,計算値"
		
		'SQL文の作成
		SQL = "INSERT INTO T633_LCIA_計算値3 ( " & Fields & " )"
		' Same coefficient product as T631_Table_Create, reading T623_LCIA_LCI結果3.
		' T623_Table_Create must have run first.
		SQL = SQL & " SELECT T623_LCIA_LCI結果3.縦軸キー, T032_特性化係数.縦軸シーケンスNO, T032_特性化係数.特性化係数キー, T032_特性化係数.シーケンスNO, T032_特性化係数.特性化係数*T623_LCIA_LCI結果3.LCI結果"
		SQL = SQL & " From T032_特性化係数, T623_LCIA_LCI結果3"
		SQL = SQL & " WHERE T032_特性化係数.縦軸シーケンスNO = T623_LCIA_LCI結果3.縦軸シーケンスNO"
		SQL = SQL & " ORDER BY T032_特性化係数.縦軸シーケンスNO, T032_特性化係数.シーケンスNO"
		
		'SQLの実行
		EcoMDB.Conect.Execute(SQL)
		
        'T633ファイル出力
        Table計算.File_Output("T633_LCIA_計算値3", Fields, vbTab, "T633", "縦軸シーケンスNO,シーケンスNO")
		
	End Sub
	
	Public Sub T634_Table_Create()
		
		Dim Fields As String
		Dim SQL As String
		
		'T634_LCIA_計算値4の既存データを削除
        Table計算.Table_Data_Delete("T634_LCIA_計算値4")
		
		'項目名
		Fields = "縦軸キー,縦軸シーケンスNO,特性化係数キー,シーケンスNO,計算値"
		
		'SQL文の作成
		SQL = "INSERT INTO T634_LCIA_計算値4 ( " & Fields & " )"
		' Same coefficient product as T631_Table_Create, reading T624_LCIA_LCI結果4.
		' T624_Table_Create must have run first.
		SQL = SQL & " SELECT T624_LCIA_LCI結果4.縦軸キー, T032_特性化係数.縦軸シーケンスNO, T032_特性化係数.特性化係数キー, T032_特性化係数.シーケンスNO, T032_特性化係数.特性化係数*T624_LCIA_LCI結果4.LCI結果"
		SQL = SQL & " From T032_特性化係数, T624_LCIA_LCI結果4"
		SQL = SQL & " WHERE T032_特性化係数.縦軸シーケンスNO = T624_LCIA_LCI結果4.縦軸シーケンスNO"
		SQL = SQL & " ORDER BY T032_特性化係数.縦軸シーケンスNO, T032_特性化係数.シーケンスNO"
		
		'SQLの実行
		EcoMDB.Conect.Execute(SQL)
		
        'T634ファイル出力
        Table計算.File_Output("T634_LCIA_計算値4", Fields, vbTab, "T634", "縦軸シーケンスNO,シーケンスNO")
		
	End Sub
	
    Public Sub T635_Table_Create()
		
		Dim Fields As String
		Dim SQL As String
		
		'T635_LCIA_計算値5の既存データを削除
        Table計算.Table_Data_Delete("T635_LCIA_計算値5")
		
		'項目名
        Fields = "縦軸キー,縦軸シーケンスNO,特性化係数キー,シーケンスNO,計算値"
		
		'SQL文の作成
        SQL = "INSERT INTO T635_LCIA_計算値5 ( " & Fields & " )"
		' Same coefficient product as T631_Table_Create, reading T625_LCIA_LCI結果5.
		' T625_Table_Create must have run first.
		SQL = SQL & " SELECT T625_LCIA_LCI結果5.縦軸キー, T032_特性化係数.縦軸シーケンスNO, T032_特性化係数.特性化係数キー, T032_特性化係数.シーケンスNO, T032_特性化係数.特性化係数*T625_LCIA_LCI結果5.LCI結果"
		SQL = SQL & " From T032_特性化係数, T625_LCIA_LCI結果5"
		SQL = SQL & " WHERE T032_特性化係数.縦軸シーケンスNO = T625_LCIA_LCI結果5.縦軸シーケンスNO"
		SQL = SQL & " ORDER BY T032_特性化係数.縦軸シーケンスNO, T032_特性化係数.シーケンスNO"
		
		'SQLの実行
		EcoMDB.Conect.Execute(SQL)
		
        'T635ファイル出力
        Table計算.File_Output("T635_LCIA_計算値5", Fields, vbTab, "T635", "縦軸シーケンスNO,シーケンスNO")
		
	End Sub
	
	
	''' <summary>
	''' Creates the shared Table計算 helper that every method uses for deletion, counting and file
	''' output. Product_Data is not set here and stays Nothing until the caller assigns it, which
	''' T610_Table_Create requires.
	''' </summary>
	Public Sub New()
		MyBase.New()
		
		'共通関数クラスをインスタンス化
		Table計算 = New C06_Table計算
	End Sub
End Class
