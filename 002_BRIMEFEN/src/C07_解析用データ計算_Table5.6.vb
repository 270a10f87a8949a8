' Builds the disposal and recycling stage LCI tables T525_LCI_原単位項目5, T535_LCI_値5, T545_LCI_原単位値5
' and T555_入力値5 for the current product, then exports them as tab-separated files.
' T5X5_Table_Create works in two phases. First it gathers every item that any sheet books to the
' 廃棄・リサイクル stage into the work tables TW525 (one row per item and source, with one source flag
' set) and TW535 (the summed quantity with its 影響種別). Then it reads the distinct items back per
' 部組NO and turns them into numbered columns carrying flags and values. The phases share the
' database behind EcoMDB.Conect and the product in Product_Data, and the work tables must be
' complete before the second phase reads them.
Partial Friend Class C07_解析用データ計算_Table5

	'●実行関数


	'機能      : テーブル5を作成する
	'返り値    : なし
	Public Sub T5X5_Table_Create()

		' Holds the 区分 of the previous row in the second phase; 0 means the next nonzero row opens
		' the shared 実測値 column, and it is reset to 0 whenever 部組NO changes.
		Dim DirIndex As Short
		' Receives the データ区分NO registered as 控除; quantities from logistics, use, disposal and
		' recycling rows with this division are written with their sign flipped.
		Dim test As Short
		' Keys whose 小分類1 is 加工, stored from index 1; index 0 is left unused, so UBound 0 means no
		' keys were found.
		Dim KyotukiArray() As String
		Dim Index As Integer
		Dim ArrayIndex As Integer
		Dim tmp52 As String
		' Indexes 1 to 21 follow the column order of the T525 title string: product, key,
		' sequence, eleven master name fields, six source flags, 部組NO.
		Dim Nos(21) As String
		' Indexes 1 to 7 follow the T535 columns: product, 区分, vertical sequence, horizontal
		' sequence, value, 影響種別, 部組NO.
		Dim Vals(7) As String
		' Indexes 1 to 5 follow the T545 columns: product, vertical sequence, horizontal sequence,
		' unit value, 部組NO.
		Dim ValInputs(5) As String
		' Indexes 1 to 6 follow the T555 columns: product, 区分, horizontal sequence, value, 影響種別,
		' 部組NO.
		Dim SiyouSumComs(6) As String
		Dim ResultTable As ADODB.Recordset
		Dim ResultTable2 As ADODB.Recordset
		Dim ResultTable3 As ADODB.Recordset
		Dim ResultTable4 As ADODB.Recordset
		' Vertical sequence number, meaning the 1-based row position of a value on the inventory
		' or characterization-factor axis.
		Dim MAXVtcSeqNo As Short
		Dim TitleString As String
		Dim SqlStr As String
		Dim InvArray() As String
		Dim kCompTempArray() As String
		Dim tokuptytempArray() As String
		Dim invecompTempArray() As String
		Dim kMasterFlag() As String
		' 部組NO of the previous row, used to detect the start of a new sub-assembly group in the
		' second phase.
		Dim LastKtikey As Integer
		Dim KtikeyFirstFlag As Integer
		' Horizontal sequence number (the シーケンスNO column). It starts at 1 in each 部組NO group and
		' advances only after a 区分 0 row.
		Dim ComSumadekiti As Short
		Dim Ktikey As String
		' Summed 直接 quantity of the current 区分 0 item, which multiplies each unit value.
		Dim tokuptyKeyInv As Double
		' Summed 間接 quantity. It is reused in the nonzero 区分 branch as the value written for each
		' 影響種別 in turn.
		Dim KtikeyInv As Double

		Dim HaikiStage As Short
		' Stage number that every sheet query below filters on, so only data booked to disposal
		' and recycling is collected.
		HaikiStage = Table計算.Keijou_Stage_Get("廃棄・リサイクル")

		' お掃除

		' 製品内解析データテーブルのクリア（解析用データ計算機能側）
		Table計算.Table_Data_Delete("TW525_LCI_原単位項目5")
		' Work tables are emptied first because the first phase only inserts into them, and the
		' second phase groups and sums every row they hold.
		Table計算.Table_Data_Delete("TW535_LCI_値5")

		' 製品内解析データテーブルのクリア（解析用データ計算機能側）
		Table計算.Table_Data_Delete("T525_LCI_原単位項目5")
		' The output tables are emptied before any inserts, so rows from an earlier run are not
		' mixed with this run's rows.
		Table計算.Table_Data_Delete("T535_LCI_値5")
		Table計算.Table_Data_Delete("T545_LCI_原単位値5")
		Table計算.Table_Data_Delete("T555_入力値5")

		'加工形態データの取得
		'１．TM_原単位選択から原単位キー”－P”を求める
		SqlStr = "SELECT  原単位キー From TM_原単位選択 WHERE 小分類1 = '加工'"
		' Keyset, read-only cursor. The last argument 1 is adCmdText, so SqlStr runs as a SQL
		' command.
		ResultTable = New ADODB.Recordset
		ResultTable.Open(SqlStr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, 1)

		' An empty result leaves a one-element array. The UBound check later reads this as "no
		' processing keys" and skips the whole processing block.
		If ResultTable.RecordCount = 0 Then
			ReDim KyotukiArray(0)
		Else
			' Moving to the last row and back before RecordCount is read is the usual ADO way to
			' make the count cover the full result before it sizes the array.
			ResultTable.MoveLast()
			ResultTable.MoveFirst()
			Index = 1
			' ReDim to RecordCount gives indexes 0..n; rows fill 1..n, so three keys produce
			' UBound 3 with element 0 empty.
			ReDim KyotukiArray(ResultTable.RecordCount)
			While Not ResultTable.EOF
				KyotukiArray(Index) = ResultTable.Fields(0).Value
				'次レコードへ
				ResultTable.MoveNext()
				Index += 1
			End While
		End If
		ResultTable.Close()

		'組立形態データの取得
		'１．TM_原単位選択から原単位キー”－A”を求める
		SqlStr = "SELECT 原単位キー From TM_原単位選択 WHERE 小分類1 = '組立'"
		' Same collection as above for keys whose 小分類1 is 組立, stored 1-based in InvArray.
		ResultTable = New ADODB.Recordset
		ResultTable.Open(SqlStr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, 1)

		If ResultTable.RecordCount = 0 Then
			ReDim InvArray(0)
		Else
			ResultTable.MoveLast()
			ResultTable.MoveFirst()
			Index = 1
			ReDim InvArray(ResultTable.RecordCount)
			While Not ResultTable.EOF
				InvArray(Index) = ResultTable.Fields(0).Value
				ResultTable.MoveNext()
				Index += 1
			End While
		End If
		ResultTable.Close()

		'リサイクル部材について



		If UBound(KyotukiArray, 1) <> 0 Then

			' Sums component weights per product sheet and representative processing key. A, B and
			' C are joined through the sheet number, and B.行番号 is matched to C.構成部品NO.
			SqlStr = "SELECT A.製品分類NO,A.製品用シート名称NO,B.代表加工形態キー,Sum(C.重量),A.影響種別,A.部組NO"
			SqlStr = SqlStr & " FROM TT_製品用シート A,TT_製品用シート_構成部品 B,TT_製品用シート_重量 C"
			SqlStr = SqlStr & " WHERE "
			SqlStr = SqlStr & " A.製品用シート名称NO = B.製品用シート名称NO AND "
			SqlStr = SqlStr & " A.製品用シート名称NO = C.製品用シート名称NO AND "
			' Builds a bracketed OR list of the keys followed by AND; for keys K1 and K2 it
			' appends " ( B.代表加工形態キー = 'K1'  OR  B.代表加工形態キー = 'K2' ) AND ".
			For Index = 1 To UBound(KyotukiArray, 1)
				If Index = 1 Then
					SqlStr = SqlStr & " ( "
				End If
				SqlStr = SqlStr & " B.代表加工形態キー = '" & KyotukiArray(Index) & "' "
				If Index = UBound(KyotukiArray, 1) Then
					SqlStr = SqlStr & " ) AND "
				Else
					SqlStr = SqlStr & " OR "
				End If
			Next
			' Every condition ends with AND, so the fragment that Bukumi_Sheet_Get returns must be
			' a complete predicate that closes the WHERE clause.
			SqlStr = SqlStr & " A.計上ステージNO = " & HaikiStage & " AND "
			SqlStr = SqlStr & " B.行番号 = C.構成部品NO AND "
			' Adds the sub-assembly condition on A.部組NO supplied by Product_Data, so the same
			' filter is used in every sheet query in this routine.
			SqlStr = SqlStr & Product_Data.Bukumi_Sheet_Get("A.部組NO")

			' Grouping by sheet, key, 影響種別 and 部組NO gives one summed weight per combination.
			' HAVING then keeps only the current product.
			SqlStr = SqlStr & " GROUP BY "
			SqlStr = SqlStr & " A.製品分類NO, "
			SqlStr = SqlStr & " A.製品用シート名称NO, "
			SqlStr = SqlStr & " B.代表加工形態キー,"
			SqlStr = SqlStr & " A.影響種別,"
			SqlStr = SqlStr & " A.部組NO"

			SqlStr = SqlStr & " Having A.製品分類NO = " & Product_Data.Prod_No
			SqlStr = SqlStr & " ORDER BY B.代表加工形態キー"

			ResultTable = New ADODB.Recordset
			ResultTable.Open(SqlStr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, 1)

			' Each grouped row becomes one TW525 item row and one TW535 value row with the same
			' key, 区分 0 and 部組NO.
			While Not ResultTable.EOF

				'Stage & 代表加工キー（”－P”） & 重量

				SqlStr = "INSERT INTO TW525_LCI_原単位項目5 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ,部組NO)"
				SqlStr = SqlStr & " VALUES("
				SqlStr = SqlStr & Product_Data.Prod_No & ","
				SqlStr = SqlStr & "0,"
				' Fields(2) is the representative processing key. It is written as the unit key in
				' TW525 and as キー in TW535, which lets the second phase sum values by key.
				SqlStr = SqlStr & "'" & ResultTable.Fields(2).Value & "', "
				' Sets only the product-data flag; the six flag columns are product, site,
				' logistics, use, disposal and recycling, in that order.
				SqlStr = SqlStr & "1,"
				SqlStr = SqlStr & "0,"
				SqlStr = SqlStr & "0,"
				SqlStr = SqlStr & "0,"
				SqlStr = SqlStr & "0,"
				SqlStr = SqlStr & "0,"
				SqlStr = SqlStr & ResultTable.Fields("部組NO").Value & ")"

				EcoMDB.Conect.Execute(SqlStr)

				SqlStr = "INSERT INTO TW535_LCI_値5 (製品分類NO,区分,キー,値,影響種別,部組NO)"
				SqlStr = SqlStr & " VALUES("
				SqlStr = SqlStr & Product_Data.Prod_No & ", "
				SqlStr = SqlStr & "0, "
				SqlStr = SqlStr & "'" & ResultTable.Fields(2).Value & "', "
				' A null Sum (no matching weight rows) is written as 0, so the numeric column
				' always gets a literal.
				If Null_Check(ResultTable.Fields(3)) = "" Then
					SqlStr = SqlStr & "0"
				Else
					SqlStr = SqlStr & ResultTable.Fields(3).Value												'値
				End If


				' 影響種別 is written as a quoted string and 部組NO as a number. The second phase later
				' sums TW535 separately for 直接 and 間接.
				SqlStr = SqlStr & ",'" & ResultTable.Fields("影響種別").Value
				SqlStr = SqlStr & "'," & ResultTable.Fields("部組NO").Value

				SqlStr = SqlStr & ")"

				EcoMDB.Conect.Execute(SqlStr)

				ResultTable.MoveNext()

			End While
			ResultTable.Close()
		End If


		'２．計上ステージNO=”廃棄・リサイクル”とする製品用シートを対象とし、
		'対象となる組立形態部位・材質項目キーは、
		'計上ステージNO=”廃棄・リサイクル”とする製品用シート.構成部品より取得する。

		'   TW525_LCI_原単位項目5に取り出す
		'   ”－A”の原単位の製品用シート重量から取得し足す
		'   　　　　　　　　　　　　　　　　　‥‥‥TW535_LCI_値5に取り出す


		If Not UBound(InvArray) = 0 Then

			' Same aggregation as the processing block but keyed by B.組立形態キー and filtered by the
			' assembly keys; rows are also written with 区分 0 and the product flag.
			SqlStr = "SELECT A.製品分類NO,A.製品用シート名称NO,B.組立形態キー,Sum(C.重量),A.影響種別,A.部組NO"
			SqlStr = SqlStr & " From TT_製品用シート A,TT_製品用シート_構成部品 B,TT_製品用シート_重量 C"
			SqlStr = SqlStr & " Where "
			SqlStr = SqlStr & " A.製品用シート名称NO = B.製品用シート名称NO AND "
			SqlStr = SqlStr & " A.製品用シート名称NO = C.製品用シート名称NO AND "
			For Index = 1 To UBound(InvArray, 1)
				If Index = 1 Then
					SqlStr = SqlStr & " ( "
				End If
				SqlStr = SqlStr & " B.組立形態キー = '" & InvArray(Index) & "' "
				If Index = UBound(InvArray, 1) Then
					SqlStr = SqlStr & " ) AND "
				Else
					SqlStr = SqlStr & " OR "
				End If
			Next
			SqlStr = SqlStr & " A.計上ステージNO = " & HaikiStage & " AND "
			SqlStr = SqlStr & " B.行番号 = C.構成部品NO AND "
			SqlStr = SqlStr & Product_Data.Bukumi_Sheet_Get("A.部組NO")

			SqlStr = SqlStr & " GROUP BY "
			SqlStr = SqlStr & " A.製品分類NO, "
			SqlStr = SqlStr & " A.製品用シート名称NO, "
			SqlStr = SqlStr & " B.組立形態キー,"
			SqlStr = SqlStr & " A.影響種別,"
			SqlStr = SqlStr & " A.部組NO"

			SqlStr = SqlStr & " Having A.製品分類NO = " & Product_Data.Prod_No

			SqlStr = SqlStr & " ORDER BY B.組立形態キー"

			ResultTable = New ADODB.Recordset
			ResultTable.Open(SqlStr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, 1)

			While Not ResultTable.EOF

				SqlStr = "INSERT INTO TW525_LCI_原単位項目5 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ,部組NO)"
				SqlStr = SqlStr & " VALUES("
				SqlStr = SqlStr & Product_Data.Prod_No & ", "
				SqlStr = SqlStr & "0,"
				SqlStr = SqlStr & "'" & ResultTable.Fields(2).Value & "', "
				SqlStr = SqlStr & "1,"
				SqlStr = SqlStr & "0,"
				SqlStr = SqlStr & "0,"
				SqlStr = SqlStr & "0,"
				SqlStr = SqlStr & "0,"
				SqlStr = SqlStr & "0,"
				SqlStr = SqlStr & ResultTable.Fields("部組NO").Value & ")"

				EcoMDB.Conect.Execute(SqlStr)

				SqlStr = "INSERT INTO TW535_LCI_値5 (製品分類NO,区分,キー,値,影響種別,部組NO)"
				SqlStr = SqlStr & " VALUES("
				SqlStr = SqlStr & Product_Data.Prod_No & ", "
				SqlStr = SqlStr & "0,"
				SqlStr = SqlStr & "'" & ResultTable.Fields(2).Value & "', "
				' As above, a null weight sum becomes 0.
				If Null_Check(ResultTable.Fields(3)) = "" Then
					SqlStr = SqlStr & "0"
				Else
					SqlStr = SqlStr & ResultTable.Fields(3).Value												'値
				End If
				SqlStr = SqlStr & ",'" & ResultTable.Fields("影響種別").Value
				SqlStr = SqlStr & "'," & ResultTable.Fields("部組NO").Value

				SqlStr = SqlStr & ")"

				EcoMDB.Conect.Execute(SqlStr)

				ResultTable.MoveNext()

			End While
			ResultTable.Close()

		End If

		' ２２ 製品用シート項目

		SqlStr = "SELECT A.製品分類NO,A.区分,A.製品DS項目キー,A.製品用シート名称NO,B.影響種別,B.部組NO"
		' Collects the product DS items on disposal-stage sheets, one row per 区分, item key, sheet,
		' 影響種別 and 部組NO.
		SqlStr = SqlStr & " FROM TT_製品用シート_製品DS項目 A,TT_製品用シート B"
		SqlStr = SqlStr & " WHERE "
		SqlStr = SqlStr & " B.製品用シート名称NO = A.製品用シート名称NO AND "
		SqlStr = SqlStr & " B.計上ステージNO = " & HaikiStage & " AND "
		' Fields are read by position below: 1 is 区分, 2 is the item key, 3 is the sheet number.
		SqlStr = SqlStr & Product_Data.Bukumi_Sheet_Get("B.部組NO")

		SqlStr = SqlStr & " GROUP BY "
		SqlStr = SqlStr & " A.製品分類NO, "
		SqlStr = SqlStr & " A.区分, "
		SqlStr = SqlStr & " A.製品DS項目キー, "
		SqlStr = SqlStr & " A.製品用シート名称NO,"
		SqlStr = SqlStr & " B.影響種別,"
		SqlStr = SqlStr & " B.部組NO"

		SqlStr = SqlStr & " Having "
		SqlStr = SqlStr & " A.製品分類NO = " & Product_Data.Prod_No

		SqlStr = SqlStr & " ORDER BY A.区分,A.製品DS項目キー"

		ResultTable = New ADODB.Recordset
		ResultTable.Open(SqlStr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, 1)

		While Not ResultTable.EOF

			' C07_KMST.区分Change maps the raw 区分 and key to the 区分 stored in the work tables. The
			' result "-2" marks an item to skip.
			tmp52 = C07_KMST.区分Change(Null_Check(ResultTable.Fields(1)), ResultTable.Fields(2).Value)

			' Rows mapped to "-2" write nothing to either work table.
			If tmp52 <> "-2" Then

				SqlStr = "INSERT INTO TW525_LCI_原単位項目5 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ,部組NO)"
				SqlStr = SqlStr & " VALUES("
				SqlStr = SqlStr & Product_Data.Prod_No & ","
				' The converted 区分 is written to the work tables, but the weight query below still
				' filters on the raw 区分 from Fields(1).
				SqlStr = SqlStr & tmp52 & ","
				SqlStr = SqlStr & "'" & ResultTable.Fields(2).Value & "',"
				SqlStr = SqlStr & "1,"
				SqlStr = SqlStr & "0,"
				SqlStr = SqlStr & "0,"
				SqlStr = SqlStr & "0,"
				SqlStr = SqlStr & "0,"
				SqlStr = SqlStr & "0,"
				SqlStr = SqlStr & ResultTable.Fields("部組NO").Value & ")"

				EcoMDB.Conect.Execute(SqlStr)

				' Sums the weights linked to this DS item on this sheet; A.製品DS項目NO points to
				' B.シーケンスNO of the DS item row.
				SqlStr = "SELECT Sum(A.重量) From TT_製品用シート_重量 A,TT_製品用シート_製品DS項目 B"
				SqlStr = SqlStr & " WHERE "
				SqlStr = SqlStr & " A.製品分類NO = " & Product_Data.Prod_No & " AND "
				SqlStr = SqlStr & " B.製品分類NO = " & Product_Data.Prod_No & " AND "
				SqlStr = SqlStr & " A.製品DS項目NO = B.シーケンスNO AND "
				SqlStr = SqlStr & " B.区分 = " & ResultTable.Fields(1).Value & " AND "
				SqlStr = SqlStr & " B.製品DS項目キー = '" & ResultTable.Fields(2).Value & "' AND "
				SqlStr = SqlStr & " A.製品用シート名称NO = " & ResultTable.Fields(3).Value & " AND "
				SqlStr = SqlStr & " A.製品用シート名称NO = B.製品用シート名称NO"

				ResultTable2 = New ADODB.Recordset
				ResultTable2.Open(SqlStr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, 1)

				SqlStr = "INSERT INTO TW535_LCI_値5 (製品分類NO,区分,キー,値,影響種別,部組NO)"
				SqlStr = SqlStr & " VALUES("
				SqlStr = SqlStr & Product_Data.Prod_No & ", "
				SqlStr = SqlStr & tmp52 & ", "
				SqlStr = SqlStr & "'" & ResultTable.Fields(2).Value & "', "
				' No matching weights gives a null Sum, which is written as 0.
				If Null_Check(ResultTable2.Fields(0)) = "" Then
					SqlStr = SqlStr & "0"
				Else
					SqlStr = SqlStr & ResultTable2.Fields(0).Value												'値
				End If
				SqlStr = SqlStr & ",'" & ResultTable.Fields("影響種別").Value
				SqlStr = SqlStr & "'," & ResultTable.Fields("部組NO").Value
				SqlStr = SqlStr & ")"

				EcoMDB.Conect.Execute(SqlStr)

				ResultTable2.Close()
			End If

			ResultTable.MoveNext()

		End While
		ResultTable.Close()

		'２３ T_サイトシート項目のサイト消耗品について
		SqlStr = "SELECT A.製品分類NO,B.区分,B.名称項目キー,A.サイト用シート名称NO,A.影響種別,A.部組NO"
		' Site consumables on disposal-stage site sheets are written with the site-data flag
		' instead of the product flag.
		SqlStr = SqlStr & " FROM TT_サイト用シート A,TT_サイト用シート_サイト消耗品 B"
		SqlStr = SqlStr & " WHERE "
		SqlStr = SqlStr & " A.計上ステージNO = " & HaikiStage & " AND "
		SqlStr = SqlStr & " A.サイト用シート名称NO = B.サイト用シート名称NO AND "
		SqlStr = SqlStr & Product_Data.Bukumi_Sheet_Get("A.部組NO")

		SqlStr = SqlStr & " GROUP BY "
		SqlStr = SqlStr & " A.製品分類NO, "
		SqlStr = SqlStr & " B.区分, "
		SqlStr = SqlStr & " B.名称項目キー, "
		SqlStr = SqlStr & " A.サイト用シート名称NO,"
		SqlStr = SqlStr & " A.影響種別,"
		SqlStr = SqlStr & " A.部組NO"

		SqlStr = SqlStr & " Having A.製品分類NO = " & Product_Data.Prod_No

		SqlStr = SqlStr & " ORDER BY B.区分,B.名称項目キー"

		ResultTable = New ADODB.Recordset
		ResultTable.Open(SqlStr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, 1)

		While Not ResultTable.EOF

			' Same 区分 conversion and "-2" skip as for the DS items.
			tmp52 = C07_KMST.区分Change(Null_Check(ResultTable.Fields(1)), ResultTable.Fields(2).Value)

			If tmp52 <> "-2" Then

				SqlStr = "INSERT INTO TW525_LCI_原単位項目5 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ,部組NO)"
				SqlStr = SqlStr & " VALUES("
				SqlStr = SqlStr & Product_Data.Prod_No & ", "
				SqlStr = SqlStr & tmp52 & ", "
				SqlStr = SqlStr & "'" & ResultTable.Fields(2).Value & "', "
				SqlStr = SqlStr & "0,"
				SqlStr = SqlStr & "1,"
				SqlStr = SqlStr & "0,"
				SqlStr = SqlStr & "0,"
				SqlStr = SqlStr & "0,"
				SqlStr = SqlStr & "0,"
				SqlStr = SqlStr & ResultTable.Fields("部組NO").Value & ")"

				EcoMDB.Conect.Execute(SqlStr)

				' The quantity is the sum of the 台 column for this 区分, item key and site sheet.
				SqlStr = "SELECT Sum(台) From TT_サイト用シート_サイト消耗品"
				SqlStr = SqlStr & " WHERE "
				SqlStr = SqlStr & " 製品分類NO = " & Product_Data.Prod_No & " AND "
				SqlStr = SqlStr & " 区分 = " & ResultTable.Fields(1).Value & " AND "
				SqlStr = SqlStr & " 名称項目キー = '" & ResultTable.Fields(2).Value & "' AND "
				SqlStr = SqlStr & " サイト用シート名称NO = " & ResultTable.Fields(3).Value

				ResultTable2 = New ADODB.Recordset
				ResultTable2.Open(SqlStr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, 1)

				SqlStr = "INSERT INTO TW535_LCI_値5 (製品分類NO,区分,キー,値,影響種別,部組NO)"
				SqlStr = SqlStr & " VALUES("
				SqlStr = SqlStr & Product_Data.Prod_No & ", "
				SqlStr = SqlStr & tmp52 & ", "
				SqlStr = SqlStr & "'" & ResultTable.Fields(2).Value & "', "
				If Null_Check(ResultTable2.Fields(0)) = "" Then
					SqlStr = SqlStr & "0"
				Else
					SqlStr = SqlStr & ResultTable2.Fields(0).Value												'値
				End If
				SqlStr = SqlStr & ",'" & ResultTable.Fields("影響種別").Value
				SqlStr = SqlStr & "'," & ResultTable.Fields("部組NO").Value
				SqlStr = SqlStr & ")"

				EcoMDB.Conect.Execute(SqlStr)

				ResultTable2.Close()
			End If

			ResultTable.MoveNext()
		End While
		ResultTable.Close()

		'２４ T_サイトシート項目のサイト排出物について

		SqlStr = "SELECT A.製品分類NO,B.区分,B.名称項目キー,A.サイト用シート名称NO,A.影響種別,A.部組NO"
		' Site emissions are handled like consumables: site flag, 台 summed per 区分, key and sheet.
		SqlStr = SqlStr & " FROM TT_サイト用シート A,TT_サイト用シート_サイト排出物 B"
		SqlStr = SqlStr & " WHERE "
		SqlStr = SqlStr & " A.計上ステージNO = " & HaikiStage & " AND "
		SqlStr = SqlStr & " A.サイト用シート名称NO = B.サイト用シート名称NO AND "
		SqlStr = SqlStr & Product_Data.Bukumi_Sheet_Get("A.部組NO")

		SqlStr = SqlStr & " GROUP BY "
		SqlStr = SqlStr & " A.製品分類NO, "
		SqlStr = SqlStr & " B.区分, "
		SqlStr = SqlStr & " B.名称項目キー, "
		SqlStr = SqlStr & " A.サイト用シート名称NO,"
		SqlStr = SqlStr & " A.影響種別,"
		SqlStr = SqlStr & " A.部組NO"

		SqlStr = SqlStr & " Having A.製品分類NO = " & Product_Data.Prod_No

		SqlStr = SqlStr & " ORDER BY B.区分,B.名称項目キー"

		ResultTable = New ADODB.Recordset
		ResultTable.Open(SqlStr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, 1)

		While Not ResultTable.EOF


			tmp52 = C07_KMST.区分Change(Null_Check(ResultTable.Fields(1)), ResultTable.Fields(2).Value)

			If tmp52 <> "-2" Then

				SqlStr = "INSERT INTO TW525_LCI_原単位項目5 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ,部組NO)"
				SqlStr = SqlStr & " VALUES("
				SqlStr = SqlStr & Product_Data.Prod_No & ", "
				SqlStr = SqlStr & tmp52 & ", "
				SqlStr = SqlStr & "'" & ResultTable.Fields(2).Value & "', "
				SqlStr = SqlStr & "0,"
				SqlStr = SqlStr & "1,"
				SqlStr = SqlStr & "0,"
				SqlStr = SqlStr & "0,"
				SqlStr = SqlStr & "0,"
				SqlStr = SqlStr & "0,"
				SqlStr = SqlStr & ResultTable.Fields("部組NO").Value & ")"

				EcoMDB.Conect.Execute(SqlStr)

				' The sum covers only rows of the current product, 区分, key and site sheet.
				SqlStr = "SELECT Sum(台) From TT_サイト用シート_サイト排出物 WHERE 製品分類NO = " & Product_Data.Prod_No & " AND 区分 = " & ResultTable.Fields(1).Value & " AND "
				SqlStr = SqlStr & " 名称項目キー = '" & ResultTable.Fields(2).Value & "' AND "
				SqlStr = SqlStr & " サイト用シート名称NO = " & ResultTable.Fields(3).Value

				ResultTable2 = New ADODB.Recordset
				ResultTable2.Open(SqlStr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, 1)

				SqlStr = " INSERT INTO TW535_LCI_値5 (製品分類NO,区分,キー,値,影響種別,部組NO)"
				SqlStr = SqlStr & " VALUES("
				SqlStr = SqlStr & Product_Data.Prod_No & ","
				SqlStr = SqlStr & tmp52 & ", "
				SqlStr = SqlStr & "'" & ResultTable.Fields(2).Value & "',"
				If Null_Check(ResultTable2.Fields(0)) = "" Then
					SqlStr = SqlStr & "0"
				Else
					SqlStr = SqlStr & ResultTable2.Fields(0).Value												'値
				End If
				SqlStr = SqlStr & ",'" & ResultTable.Fields("影響種別").Value
				SqlStr = SqlStr & "'," & ResultTable.Fields("部組NO").Value
				SqlStr = SqlStr & ")"

				EcoMDB.Conect.Execute(SqlStr)

				ResultTable2.Close()

			End If
			ResultTable.MoveNext()
		End While
		ResultTable.Close()


		'２５ T_物流シート
		'区分が控除の時
		SqlStr = "SELECT データ区分NO From TM_データ区分 WHERE データ区分 = '控除'"
		' Reads the first row only. Its number is compared against each data row's データ区分NO in the
		' four blocks that follow.
		ResultTable = New ADODB.Recordset
		ResultTable.Open(SqlStr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, 1)
		test = ResultTable.Fields(0).Value
		ResultTable.Close()


		' Logistics rows are grouped by データ区分NO as well, so deducted and normal quantities for the
		' same item produce separate TW535 rows.
		SqlStr = "SELECT A.製品分類NO,B.区分,B.名称項目キー,A.物流シート名称NO,B.データ区分NO,A.影響種別,A.部組NO"
		SqlStr = SqlStr & " FROM TT_物流シート A,TT_物流シート_物流データ B"
		SqlStr = SqlStr & " WHERE "
		SqlStr = SqlStr & " A.計上ステージNO = " & HaikiStage & " AND "
		SqlStr = SqlStr & " A.物流シート名称NO = B.物流シート名称NO AND "
		' Only group code 1 rows are read; the same condition is repeated in the sum query so both
		' cover the same rows.
		SqlStr = SqlStr & " B.グループコード = 1 AND "
		SqlStr = SqlStr & Product_Data.Bukumi_Sheet_Get("A.部組NO")

		SqlStr = SqlStr & " GROUP BY "
		SqlStr = SqlStr & " A.製品分類NO, "
		SqlStr = SqlStr & " B.区分, "
		SqlStr = SqlStr & " B.名称項目キー, "
		SqlStr = SqlStr & " A.物流シート名称NO, "
		SqlStr = SqlStr & " B.データ区分NO,"
		SqlStr = SqlStr & " A.影響種別,"
		SqlStr = SqlStr & " A.部組NO"

		SqlStr = SqlStr & " HAVING A.製品分類NO = " & Product_Data.Prod_No
		SqlStr = SqlStr & " ORDER BY B.区分,B.名称項目キー"

		ResultTable = New ADODB.Recordset
		ResultTable.Open(SqlStr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, 1)

		While Not ResultTable.EOF

			tmp52 = C07_KMST.区分Change(Null_Check(ResultTable.Fields(1)), ResultTable.Fields(2).Value)

			If tmp52 <> "-2" Then

				SqlStr = "INSERT INTO TW525_LCI_原単位項目5 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ,部組NO)"
				SqlStr = SqlStr & " VALUES("
				SqlStr = SqlStr & Product_Data.Prod_No & ", "
				SqlStr = SqlStr & tmp52 & ", "
				SqlStr = SqlStr & "'" & ResultTable.Fields(2).Value & "', "
				SqlStr = SqlStr & "0,"
				SqlStr = SqlStr & "0,"
				' Third flag: logistics data.
				SqlStr = SqlStr & "1,"
				SqlStr = SqlStr & "0,"
				SqlStr = SqlStr & "0,"
				SqlStr = SqlStr & "0,"
				SqlStr = SqlStr & ResultTable.Fields("部組NO").Value & ")"

				EcoMDB.Conect.Execute(SqlStr)

				SqlStr = "SELECT Sum(量) From TT_物流シート_物流データ"
				SqlStr = SqlStr & " WHERE "
				SqlStr = SqlStr & " 製品分類NO = " & Product_Data.Prod_No & " AND "
				SqlStr = SqlStr & " 区分 = " & ResultTable.Fields(1).Value & " AND "
				SqlStr = SqlStr & " 名称項目キー = '" & ResultTable.Fields(2).Value & "' AND "
				SqlStr = SqlStr & " グループコード = 1 AND "
				SqlStr = SqlStr & " 物流シート名称NO = " & ResultTable.Fields(3).Value
				' Limiting the sum to this row's データ区分NO keeps deducted quantities apart from the
				' others.
				SqlStr = SqlStr & " AND データ区分NO = " & ResultTable.Fields(4).Value & " "

				ResultTable2 = New ADODB.Recordset
				ResultTable2.Open(SqlStr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, 1)

				SqlStr = "INSERT INTO TW535_LCI_値5 (製品分類NO,区分,キー,値,影響種別,部組NO)"
				SqlStr = SqlStr & " VALUES("
				SqlStr = SqlStr & Product_Data.Prod_No & ", "
				SqlStr = SqlStr & tmp52 & ", "
				SqlStr = SqlStr & "'" & ResultTable.Fields(2).Value & "', "
				If Null_Check(ResultTable2.Fields(0)) = "" Then
					SqlStr = SqlStr & "0"
				Else
					' A 控除 quantity is stored negated. For example, a sum of 12 written under the
					' 控除 division becomes -12, so the later Sum(値) over TW535 subtracts it.
					If ResultTable.Fields(4).Value = test Then
						SqlStr = SqlStr & ResultTable2.Fields(0).Value * -1
					Else
						SqlStr = SqlStr & ResultTable2.Fields(0).Value
					End If
				End If

				SqlStr = SqlStr & ",'" & ResultTable.Fields("影響種別").Value
				SqlStr = SqlStr & "'," & ResultTable.Fields("部組NO").Value

				SqlStr = SqlStr & ")"

				EcoMDB.Conect.Execute(SqlStr)

				ResultTable2.Close()
			End If

			ResultTable.MoveNext()

		End While
		ResultTable.Close()

		' ２６ T_使用シート
		SqlStr = "SELECT A.製品分類NO,B.区分,B.名称項目キー,A.使用シート名称NO,B.データ区分NO,A.影響種別,A.部組NO"
		' Use sheets follow the logistics pattern but without a group-code filter, and they set
		' the use-data flag.
		SqlStr = SqlStr & " FROM TT_使用シート A,TT_使用シート_使用データ B"
		SqlStr = SqlStr & " WHERE "
		SqlStr = SqlStr & " A.計上ステージNO = " & HaikiStage & " AND "
		SqlStr = SqlStr & " A.使用シート名称NO = B.使用シート名称NO AND "
		SqlStr = SqlStr & Product_Data.Bukumi_Sheet_Get("A.部組NO")

		SqlStr = SqlStr & " GROUP BY "
		SqlStr = SqlStr & " A.製品分類NO, "
		SqlStr = SqlStr & " B.区分, "
		SqlStr = SqlStr & " B.名称項目キー, "
		SqlStr = SqlStr & " A.使用シート名称NO, "
		SqlStr = SqlStr & " B.データ区分NO,"
		SqlStr = SqlStr & " A.影響種別,"
		SqlStr = SqlStr & " A.部組NO"

		SqlStr = SqlStr & " HAVING A.製品分類NO = " & Product_Data.Prod_No
		SqlStr = SqlStr & " ORDER BY B.区分,B.名称項目キー"

		ResultTable = New ADODB.Recordset
		ResultTable.Open(SqlStr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, 1)

		While Not ResultTable.EOF

			tmp52 = C07_KMST.区分Change(Null_Check(ResultTable.Fields(1)), ResultTable.Fields(2).Value)

			If tmp52 <> "-2" Then

				SqlStr = "INSERT INTO TW525_LCI_原単位項目5(製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ,部組NO)"
				SqlStr = SqlStr & " VALUES("
				SqlStr = SqlStr & Product_Data.Prod_No & ", "
				SqlStr = SqlStr & tmp52 & ", "
				SqlStr = SqlStr & "'" & ResultTable.Fields(2).Value & "', "
				SqlStr = SqlStr & "0,"
				SqlStr = SqlStr & "0,"
				SqlStr = SqlStr & "0,"
				' Fourth flag: use data.
				SqlStr = SqlStr & "1,"
				SqlStr = SqlStr & "0,"
				SqlStr = SqlStr & "0,"
				SqlStr = SqlStr & ResultTable.Fields("部組NO").Value & ")"

				EcoMDB.Conect.Execute(SqlStr)

				SqlStr = "SELECT Sum(量) From TT_使用シート_使用データ"
				SqlStr = SqlStr & " WHERE "
				SqlStr = SqlStr & " 製品分類NO = " & Product_Data.Prod_No & " AND "
				SqlStr = SqlStr & " 区分 = " & ResultTable.Fields(1).Value & " AND "
				SqlStr = SqlStr & " 名称項目キー = '" & ResultTable.Fields(2).Value & "' AND "
				SqlStr = SqlStr & " 使用シート名称NO = " & ResultTable.Fields(3).Value
				SqlStr = SqlStr & " AND データ区分NO = " & ResultTable.Fields(4).Value & " "

				ResultTable2 = New ADODB.Recordset
				ResultTable2.Open(SqlStr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, 1)

				SqlStr = "INSERT INTO TW535_LCI_値5 (製品分類NO,区分,キー,値,影響種別,部組NO)"
				SqlStr = SqlStr & " VALUES("
				SqlStr = SqlStr & Product_Data.Prod_No & ", "
				SqlStr = SqlStr & tmp52 & ", "
				SqlStr = SqlStr & "'" & ResultTable.Fields(2).Value & "', "
				If Null_Check(ResultTable2.Fields(0)) = "" Then
					SqlStr = SqlStr & "0"
				Else
					' Deducted use quantities are negated in the same way as logistics.
					If ResultTable.Fields(4).Value = test Then
						SqlStr = SqlStr & ResultTable2.Fields(0).Value * -1
					Else
						SqlStr = SqlStr & ResultTable2.Fields(0).Value
					End If
				End If

				SqlStr = SqlStr & ",'" & ResultTable.Fields("影響種別").Value
				SqlStr = SqlStr & "'," & ResultTable.Fields("部組NO").Value

				SqlStr = SqlStr & ")"

				EcoMDB.Conect.Execute(SqlStr)

				ResultTable2.Close()

			End If

			ResultTable.MoveNext()

		End While
		ResultTable.Close()

		'２７ T_廃棄シート
		SqlStr = "SELECT A.製品分類NO,B.区分,B.名称項目キー,A.廃棄シート名称NO,B.データ区分NO,A.影響種別,A.部組NO"
		' Disposal sheets follow the same pattern and set the disposal-data flag.
		SqlStr = SqlStr & " FROM TT_廃棄シート A,TT_廃棄シート_廃棄データ B"
		SqlStr = SqlStr & " WHERE "
		SqlStr = SqlStr & " A.計上ステージNO = " & HaikiStage & " AND "
		SqlStr = SqlStr & " A.廃棄シート名称NO = B.廃棄シート名称NO AND "
		SqlStr = SqlStr & Product_Data.Bukumi_Sheet_Get("A.部組NO")

		SqlStr = SqlStr & " GROUP BY "
		SqlStr = SqlStr & " A.製品分類NO, "
		SqlStr = SqlStr & " B.区分, "
		SqlStr = SqlStr & " B.名称項目キー, "
		SqlStr = SqlStr & " A.廃棄シート名称NO, "
		SqlStr = SqlStr & " B.データ区分NO,"
		SqlStr = SqlStr & " A.影響種別,"
		SqlStr = SqlStr & " A.部組NO"

		SqlStr = SqlStr & " HAVING A.製品分類NO = " & Product_Data.Prod_No
		SqlStr = SqlStr & " ORDER BY B.区分,B.名称項目キー"

		ResultTable = New ADODB.Recordset
		ResultTable.Open(SqlStr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, 1)

		While Not ResultTable.EOF
			tmp52 = C07_KMST.区分Change(Null_Check(ResultTable.Fields(1)), ResultTable.Fields(2).Value)

			If tmp52 <> "-2" Then

				SqlStr = "INSERT INTO TW525_LCI_原単位項目5 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ,部組NO)"
				SqlStr = SqlStr & " VALUES("
				SqlStr = SqlStr & Product_Data.Prod_No & ", "
				SqlStr = SqlStr & tmp52 & ", "
				SqlStr = SqlStr & "'" & ResultTable.Fields(2).Value & "', "
				SqlStr = SqlStr & "0,"
				SqlStr = SqlStr & "0,"
				SqlStr = SqlStr & "0,"
				SqlStr = SqlStr & "0,"
				' Fifth flag: disposal data.
				SqlStr = SqlStr & "1,"
				SqlStr = SqlStr & "0,"
				SqlStr = SqlStr & ResultTable.Fields("部組NO").Value & ")"

				EcoMDB.Conect.Execute(SqlStr)

				SqlStr = "SELECT Sum(量) From TT_廃棄シート_廃棄データ"
				SqlStr = SqlStr & " WHERE "
				SqlStr = SqlStr & " 製品分類NO = " & Product_Data.Prod_No & " AND "
				SqlStr = SqlStr & " 区分 = " & ResultTable.Fields(1).Value & " AND "
				SqlStr = SqlStr & " 名称項目キー = '" & ResultTable.Fields(2).Value & "' AND "
				SqlStr = SqlStr & " 廃棄シート名称NO = " & ResultTable.Fields(3).Value
				SqlStr = SqlStr & " AND データ区分NO = " & ResultTable.Fields(4).Value & " "

				ResultTable2 = New ADODB.Recordset
				ResultTable2.Open(SqlStr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, 1)

				SqlStr = "INSERT INTO TW535_LCI_値5 (製品分類NO,区分,キー,値,影響種別,部組NO)"
				SqlStr = SqlStr & " VALUES("
				SqlStr = SqlStr & Product_Data.Prod_No & ", "
				SqlStr = SqlStr & tmp52 & ", "
				SqlStr = SqlStr & "'" & ResultTable.Fields(2).Value & "', "
				If Null_Check(ResultTable2.Fields(0)) = "" Then
					SqlStr = SqlStr & "0"
				Else
					' Deducted disposal quantities are negated.
					If ResultTable.Fields(4).Value = test Then
						SqlStr = SqlStr & ResultTable2.Fields(0).Value * -1
					Else
						SqlStr = SqlStr & ResultTable2.Fields(0).Value
					End If
				End If

				SqlStr = SqlStr & ",'" & ResultTable.Fields("影響種別").Value
				SqlStr = SqlStr & "'," & ResultTable.Fields("部組NO").Value

				SqlStr = SqlStr & ")"

				EcoMDB.Conect.Execute(SqlStr)

				ResultTable2.Close()

			End If

			ResultTable.MoveNext()

		End While
		ResultTable.Close()

		'２８ T_リサイクルシート
		SqlStr = "SELECT A.製品分類NO,B.区分,B.名称項目キー,A.リサイクルシート名称NO,B.データ区分NO,A.影響種別,A.部組NO"
		' Recycling sheets follow the same pattern and set the recycling-data flag.
		SqlStr = SqlStr & " FROM TT_リサイクルシート A,TT_リサイクルシート_リサイクルデータ B"
		SqlStr = SqlStr & " WHERE "
		SqlStr = SqlStr & " A.計上ステージNO = " & HaikiStage & " AND "
		SqlStr = SqlStr & " A.リサイクルシート名称NO = B.リサイクルシート名称NO AND "
		SqlStr = SqlStr & Product_Data.Bukumi_Sheet_Get("A.部組NO")

		SqlStr = SqlStr & " GROUP BY "
		SqlStr = SqlStr & " A.製品分類NO, "
		SqlStr = SqlStr & " B.区分, "
		SqlStr = SqlStr & " B.名称項目キー, "
		SqlStr = SqlStr & " A.リサイクルシート名称NO, "
		SqlStr = SqlStr & " B.データ区分NO,"
		SqlStr = SqlStr & " A.影響種別,"
		SqlStr = SqlStr & " A.部組NO"

		SqlStr = SqlStr & " HAVING A.製品分類NO = " & Product_Data.Prod_No
		SqlStr = SqlStr & " ORDER BY B.区分,B.名称項目キー"

		ResultTable = New ADODB.Recordset
		ResultTable.Open(SqlStr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, 1)

		While Not ResultTable.EOF

			tmp52 = C07_KMST.区分Change(Null_Check(ResultTable.Fields(1)), ResultTable.Fields(2).Value)

			If tmp52 <> "-2" Then

				SqlStr = " INSERT INTO TW525_LCI_原単位項目5 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ,部組NO)"
				SqlStr = SqlStr & " VALUES("
				SqlStr = SqlStr & Product_Data.Prod_No & ","
				SqlStr = SqlStr & tmp52 & ","
				SqlStr = SqlStr & "'" & ResultTable.Fields(2).Value & "',"
				SqlStr = SqlStr & "0,"
				SqlStr = SqlStr & "0,"
				SqlStr = SqlStr & "0,"
				SqlStr = SqlStr & "0,"
				SqlStr = SqlStr & "0,"
				' Sixth flag: recycling data.
				SqlStr = SqlStr & "1,"
				SqlStr = SqlStr & ResultTable.Fields("部組NO").Value & ")"

				EcoMDB.Conect.Execute(SqlStr)

				SqlStr = "SELECT Sum(量) From TT_リサイクルシート_リサイクルデータ"
				SqlStr = SqlStr & " WHERE "
				SqlStr = SqlStr & " 製品分類NO = " & Product_Data.Prod_No & " AND "
				SqlStr = SqlStr & " 区分 = " & ResultTable.Fields(1).Value & " AND "
				SqlStr = SqlStr & " 名称項目キー = '" & ResultTable.Fields(2).Value & "' AND "
				SqlStr = SqlStr & " リサイクルシート名称NO = " & ResultTable.Fields(3).Value
				SqlStr = SqlStr & " AND データ区分NO = " & ResultTable.Fields(4).Value & " "

				ResultTable2 = New ADODB.Recordset
				ResultTable2.Open(SqlStr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, 1)

				SqlStr = "INSERT INTO TW535_LCI_値5 (製品分類NO,区分,キー,値,影響種別,部組NO)"
				SqlStr = SqlStr & " VALUES("
				SqlStr = SqlStr & Product_Data.Prod_No & ", "
				SqlStr = SqlStr & tmp52 & ", "
				SqlStr = SqlStr & "'" & ResultTable.Fields(2).Value & "', "
				If Null_Check(ResultTable2.Fields(0)) = "" Then
					SqlStr = SqlStr & "0"
				Else
					' Deducted recycling quantities are negated.
					If ResultTable.Fields(4).Value = test Then
						SqlStr = SqlStr & ResultTable2.Fields(0).Value * -1
					Else
						SqlStr = SqlStr & ResultTable2.Fields(0).Value
					End If
				End If

				SqlStr = SqlStr & ",'" & ResultTable.Fields("影響種別").Value
				SqlStr = SqlStr & "'," & ResultTable.Fields("部組NO").Value

				SqlStr = SqlStr & ")"

				EcoMDB.Conect.Execute(SqlStr)

				ResultTable2.Close()

			End If
			ResultTable.MoveNext()
		End While
		ResultTable.Close()

		'---------------------------------------------------------
		'T5yテーブルの作成
		'区分、原単位キー：２項目キーでソート

		SqlStr = "SELECT 製品分類NO,区分,原単位キー,部組NO From TW525_LCI_原単位項目5 GROUP BY  製品分類NO,区分,原単位キー,部組NO ORDER BY 部組NO,区分,原単位キー"

		' Second phase: distinct items from TW525 ordered by 部組NO, then 区分, then key. Within each
		' sub-assembly, all 区分 0 items therefore come before the other 区分 values, and the column
		' numbering relies on this order.
		ResultTable = New ADODB.Recordset
		ResultTable.Open(SqlStr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, 1)


		' 原単位項目の名称
		ReDim kCompTempArray(10)
		' The eleven master field names, in order; C07_KMST.原単位GetItems returns their values at
		' indexes 0 to 10, which are copied into Nos(4) to Nos(14).
		ArrayIndex = 0
		kCompTempArray(ArrayIndex) = "小分類1"
		ArrayIndex += 1
		kCompTempArray(ArrayIndex) = "小分類2"
		ArrayIndex += 1
		kCompTempArray(ArrayIndex) = "原単位名称日本語"
		ArrayIndex += 1
		kCompTempArray(ArrayIndex) = "原単位名称英語"
		ArrayIndex += 1
		kCompTempArray(ArrayIndex) = "単位"
		ArrayIndex += 1
		kCompTempArray(ArrayIndex) = "出典"
		ArrayIndex += 1
		kCompTempArray(ArrayIndex) = "データ基準年"
		ArrayIndex += 1
		kCompTempArray(ArrayIndex) = "データ種類"
		ArrayIndex += 1
		kCompTempArray(ArrayIndex) = "データ品質"
		ArrayIndex += 1
		kCompTempArray(ArrayIndex) = "データ有効範囲"
		ArrayIndex += 1
		kCompTempArray(ArrayIndex) = "備考"
		ArrayIndex += 1

		' 特性化係数の名称
		ReDim tokuptytempArray(1)
		' Names requested for a characterization factor; index 0 and 1 go into the Japanese and
		' English name slots Nos(6) and Nos(7).
		ArrayIndex = 0
		tokuptytempArray(ArrayIndex) = "特性化係数名称日本語"
		ArrayIndex += 1
		tokuptytempArray(ArrayIndex) = "特性化係数名称英語"
		ArrayIndex += 1


		ReDim invecompTempArray(2)
		' Names requested for an inventory item; only indexes 0 and 1 of the result are copied
		' into Nos.
		ArrayIndex = 0
		invecompTempArray(ArrayIndex) = "インベントリ名称日本語"
		ArrayIndex += 1
		invecompTempArray(ArrayIndex) = "インベントリ名称英語"
		ArrayIndex += 1
		invecompTempArray(ArrayIndex) = "リサイクルリユースフラグ"
		ArrayIndex += 1

		' Column numbering starts at 1, and DirIndex 0 makes the first row reset the flags.
		ComSumadekiti = 1
		DirIndex = 0
		LastKtikey = 0
		KtikeyFirstFlag = 0


		' TW525_LCI_原単位項目5
		While Not ResultTable.EOF

			' The first row sets LastKtikey so that it is not treated as a group change.
			If KtikeyFirstFlag = 0 Then
				LastKtikey = ResultTable.Fields("部組NO").Value
				KtikeyFirstFlag = 1
			End If

			' A new 部組NO restarts the column numbering at 1 and clears DirIndex, so each
			' sub-assembly gets its own numbering.
			If LastKtikey <> ResultTable.Fields("部組NO").Value Then
				ComSumadekiti = 1
				DirIndex = 0
				LastKtikey = ResultTable.Fields("部組NO").Value
			End If

			Ktikey = ResultTable.Fields(2).Value
			' Fills the name fields of Nos from the master that matches 区分: 0 unit master, 1
			' characterization factor, 2 inventory.
			Select Case ResultTable.Fields(1).Value
				Case 0

					' 原単位項目の名称を取り出す
					kMasterFlag = C07_KMST.原単位GetItems(Ktikey, kCompTempArray)

					' Nos(3) holds the horizontal sequence, so each 区分 0 key gets its own column
					' number.
					Nos(1) = Product_Data.Prod_No
					Nos(2) = Ktikey
					Nos(3) = ComSumadekiti
					Nos(4) = kMasterFlag(0)
					Nos(5) = kMasterFlag(1)
					Nos(6) = kMasterFlag(2)
					Nos(7) = kMasterFlag(3)
					Nos(8) = kMasterFlag(4)
					Nos(9) = kMasterFlag(5)
					Nos(10) = kMasterFlag(6)
					Nos(11) = kMasterFlag(7)
					Nos(12) = kMasterFlag(8)
					Nos(13) = kMasterFlag(9)
					Nos(14) = kMasterFlag(10)

				Case 1 '特性化係数の名称を取り出す　製品用ＤＳは0しか発生しない。
					kMasterFlag = C07_KMST.特性化GetItems(Ktikey, tokuptytempArray)
					Nos(6) = kMasterFlag(0)
					Nos(7) = kMasterFlag(1)

					' Reads the source text by the first 14 characters of the key and stores it in
					' the 出典 slot Nos(9).
					SqlStr = "SELECT 出典日本語 From TM_特性化係数名称 WHERE 特性化係数キー = '" & Left(Ktikey, 14) & "'"
					ResultTable2 = New ADODB.Recordset
					ResultTable2.Open(SqlStr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, 1)
					Nos(9) = Null_Check(ResultTable2.Fields(0))
					ResultTable2.Close()

					Nos(1) = Product_Data.Prod_No
					Nos(2) = Ktikey
					Nos(3) = ComSumadekiti
					Nos(4) = ""
					Nos(5) = ""
					' Unit is fixed to kg; the classification and remaining descriptive slots are
					' blanked so values from the previous row do not carry over.
					Nos(8) = "kg"

					Nos(10) = ""
					Nos(11) = ""
					Nos(12) = ""
					Nos(13) = ""
					Nos(14) = ""

				Case 2 'インベントリの名称を取り出す。　製品用ＤＳは0しか発生しない。
					' Inventory items get only the two names and the kg unit; every other
					' descriptive slot is blanked.
					kMasterFlag = C07_KMST.インベGetItems(Ktikey, invecompTempArray)
					Nos(6) = kMasterFlag(0)
					Nos(7) = kMasterFlag(1)
					Nos(1) = Product_Data.Prod_No
					Nos(2) = Ktikey
					Nos(3) = ComSumadekiti
					Nos(4) = ""
					Nos(5) = ""
					Nos(8) = "kg"

					Nos(9) = ""
					Nos(10) = ""
					Nos(11) = ""
					Nos(12) = ""
					Nos(13) = ""
					Nos(14) = ""
			End Select


			' Flags are cleared only when the previous row had 区分 0. Consecutive nonzero rows
			' share one column, so their flags are ORed into the same Nos.
			If DirIndex = 0 Then

				Nos(15) = 0
				Nos(16) = 0
				Nos(17) = 0
				Nos(18) = 0
				Nos(19) = 0
				Nos(20) = 0


			End If


			' Each of the six counts checks whether any source in this 部組NO put the key in TW525
			' with that flag. A nonzero count sets the matching Nos(15) to Nos(20) to 1.
			SqlStr = "SELECT Count(*) From TW525_LCI_原単位項目5 WHERE 区分 = " & ResultTable.Fields(1).Value & " AND 原単位キー = '" & Ktikey & "' AND 製品データフラグ = 1 AND 部組NO=" & Null_Check(ResultTable.Fields("部組NO"))
			ResultTable2 = New ADODB.Recordset
			ResultTable2.Open(SqlStr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, 1)
			If ResultTable2.Fields(0).Value <> 0 Then
				Nos(15) = 1
			End If
			ResultTable2.Close()

			SqlStr = "SELECT Count(*) From TW525_LCI_原単位項目5 WHERE 区分 = " & ResultTable.Fields(1).Value & " AND 原単位キー = '" & Ktikey & "' AND サイトデータフラグ = 1 AND 部組NO=" & Null_Check(ResultTable.Fields("部組NO"))
			ResultTable2 = New ADODB.Recordset
			ResultTable2.Open(SqlStr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, 1)
			If ResultTable2.Fields(0).Value <> 0 Then
				Nos(16) = 1
			End If
			ResultTable2.Close()

			SqlStr = " SELECT Count(*) From TW525_LCI_原単位項目5 WHERE 区分 = " & ResultTable.Fields(1).Value & " AND 原単位キー = '" & Ktikey & "' AND 物流データフラグ = 1 AND 部組NO=" & Null_Check(ResultTable.Fields("部組NO"))
			ResultTable2 = New ADODB.Recordset
			ResultTable2.Open(SqlStr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, 1)
			If ResultTable2.Fields(0).Value <> 0 Then
				Nos(17) = 1
			End If
			ResultTable2.Close()

			SqlStr = " SELECT  Count(*) From TW525_LCI_原単位項目5 WHERE 区分 = " & ResultTable.Fields(1).Value & " AND 原単位キー = '" & Ktikey & "' AND 使用データフラグ = 1 AND 部組NO=" & Null_Check(ResultTable.Fields("部組NO"))
			ResultTable2 = New ADODB.Recordset
			ResultTable2.Open(SqlStr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, 1)
			If ResultTable2.Fields(0).Value <> 0 Then
				Nos(18) = 1
			End If
			ResultTable2.Close()

			SqlStr = " SELECT Count(*) From TW525_LCI_原単位項目5 WHERE 区分 = " & ResultTable.Fields(1).Value & " AND 原単位キー = '" & Ktikey & "' AND 廃棄データフラグ = 1 AND 部組NO=" & Null_Check(ResultTable.Fields("部組NO"))
			ResultTable2 = New ADODB.Recordset
			ResultTable2.Open(SqlStr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, 1)
			If ResultTable2.Fields(0).Value <> 0 Then
				Nos(19) = 1
			End If
			ResultTable2.Close()

			SqlStr = " SELECT Count(*) From TW525_LCI_原単位項目5 WHERE 区分 = " & ResultTable.Fields(1).Value & " AND 原単位キー = '" & Ktikey & "' AND リサイクルデータフラグ = 1 AND 部組NO=" & Null_Check(ResultTable.Fields("部組NO"))
			ResultTable2 = New ADODB.Recordset
			ResultTable2.Open(SqlStr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, 1)
			If ResultTable2.Fields(0).Value <> 0 Then
				Nos(20) = 1
			End If
			ResultTable2.Close()

			' The first nonzero-区分 row in a group replaces the names with a single 実測値 column at
			' the current sequence number, without a key, unit kg.
			If DirIndex = 0 And ResultTable.Fields(1).Value <> 0 Then
				Nos(1) = Product_Data.Prod_No
				Nos(2) = ""
				Nos(3) = ComSumadekiti
				Nos(4) = ""
				Nos(5) = ""
				Nos(6) = "実測値"
				Nos(7) = ""
				Nos(8) = "kg"
				Nos(9) = ""
				Nos(10) = ""
				Nos(11) = ""
				Nos(12) = ""
				Nos(13) = ""
				Nos(14) = ""
			End If

			' A T525 row is written only when DirIndex is 0. For items 0:A, 0:B, 1:X, 2:Y, A and B
			' get columns 1 and 2, X writes column 3, and Y writes no T525 row but still sends its
			' values to column 3.
			If DirIndex = 0 Then

				Nos(21) = Null_Check(ResultTable.Fields("部組NO"))
				計算Table_LCI.T5XX_Table_Insert(1, "T525_LCI_原単位項目5", Nos)
			End If

			' 特性化係数は、特性化係数名称ＭＳＴに登録されているＤＳを順番に
			' 登録していく

			If ResultTable.Fields(1).Value = 0 Then

				' T535_LCI_値5以降での利用に当り、縦軸をシーケンス番号に
				' 変換したデータ群を再出力する
				Table計算.Table_Data_Delete("TW525_535_LCI_縦軸シーケンスNO5")
				' The per-key vertical axis is rebuilt each time. The table is emptied and then
				' filled from TM_原単位 with this key's values, so the join below sees only the
				' current key.
				SqlStr = "INSERT INTO TW525_535_LCI_縦軸シーケンスNO5 (値,インベントリキー,原単位キー)"
				' The inventory key is built as 縦軸キー, a hyphen and the sequence padded to four
				' digits; for example, key ABC with sequence 7 gives ABC-0007.
				SqlStr = SqlStr & " SELECT 値, [TM_原単位].[縦軸キー] & '-' & Format([TM_原単位].[縦軸シーケンスNO],'0000') AS 式1, 原単位キー"
				SqlStr = SqlStr & " FROM TM_原単位"
				SqlStr = SqlStr & " WHERE 原単位キー = '" & Ktikey & "'"

				EcoMDB.Conect.Execute(SqlStr)

				' T535_LCI_値5から値を取り出して出力する
				SqlStr = " SELECT TW525_535_LCI_縦軸シーケンスNO5.値"
				' The left join keeps every selected inventory row even when the unit has no value
				' for it, so positions stay aligned with the full inventory axis.
				SqlStr = SqlStr & " FROM TM_インベントリ LEFT JOIN TW525_535_LCI_縦軸シーケンスNO5 ON TM_インベントリ.インベントリキー = TW525_535_LCI_縦軸シーケンスNO5.インベントリキー"
				'製品用DS項目・サイト消耗品・サイト排出物・物流・使用・廃棄・リサイクル用シートに存在するインベントリを抽出
				SqlStr = SqlStr & " WHERE TM_インベントリ.リサイクルリユースフラグ <> 1"
				' Keeps inventories not flagged for recycle or reuse. Of these, 区分 0 ones are
				' always kept, and those with higher 区分 only if some sheet of this product uses
				' them with 区分 above 0.
				SqlStr = SqlStr & "AND (TM_インベントリ.区分=0 OR (TM_インベントリ.区分>0 " & vbNewLine
				SqlStr = SqlStr & "AND (EXISTS(SELECT * FROM TT_製品用シート_製品DS項目 WHERE 製品分類NO = " & Product_Data.Prod_No & " AND 区分>0 AND 製品DS項目キー = TM_インベントリ.インベントリキー)" & vbNewLine
				SqlStr = SqlStr & "OR EXISTS(SELECT * FROM TT_サイト用シート_サイト消耗品 WHERE 製品分類NO = " & Product_Data.Prod_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbNewLine
				SqlStr = SqlStr & "OR EXISTS(SELECT * FROM TT_サイト用シート_サイト排出物 WHERE 製品分類NO = " & Product_Data.Prod_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbNewLine
				SqlStr = SqlStr & "OR EXISTS(SELECT * FROM TT_物流シート_物流データ WHERE 製品分類NO = " & Product_Data.Prod_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbNewLine
				SqlStr = SqlStr & "OR EXISTS(SELECT * FROM TT_使用シート_使用データ WHERE 製品分類NO = " & Product_Data.Prod_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbNewLine
				SqlStr = SqlStr & "OR EXISTS(SELECT * FROM TT_廃棄シート_廃棄データ WHERE 製品分類NO = " & Product_Data.Prod_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbNewLine
				SqlStr = SqlStr & "OR EXISTS(SELECT * FROM TT_リサイクルシート_リサイクルデータ WHERE 製品分類NO = " & Product_Data.Prod_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbNewLine
				SqlStr = SqlStr & ")))" & vbNewLine
				SqlStr = SqlStr & " ORDER BY TM_インベントリ.コード1, TM_インベントリ.コード2, TM_インベントリ.コード3, TM_インベントリ.シーケンスNO"

				ResultTable2 = New ADODB.Recordset
				ResultTable2.Open(SqlStr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, 1)

				' Vertical positions start at 1 and follow the ORDER BY of the inventory query.
				MAXVtcSeqNo = 1
				Vals(1) = Product_Data.Prod_No
				Vals(2) = ResultTable.Fields(1).Value
				ValInputs(1) = Product_Data.Prod_No
				SiyouSumComs(1) = Product_Data.Prod_No
				SiyouSumComs(2) = ResultTable.Fields(1).Value

				' 部組NO is copied into the last slot of all three value arrays, so every row
				' written for this item carries its sub-assembly.
				Vals(7) = Null_Check(ResultTable.Fields("部組NO"))
				ValInputs(5) = Null_Check(ResultTable.Fields("部組NO"))
				SiyouSumComs(6) = Null_Check(ResultTable.Fields("部組NO"))

				' 直接
				SqlStr = "SELECT Sum(値) From TW535_LCI_値5 WHERE 区分 = " & ResultTable.Fields(1).Value & " AND キー = '" & Ktikey & "' AND 影響種別='直接' AND 部組NO=" & Null_Check(ResultTable.Fields("部組NO"))

				' Total direct quantity of this key in this sub-assembly, summed over all sources
				' including the negated 控除 rows; null means no rows and becomes 0.
				ResultTable3 = New ADODB.Recordset
				ResultTable3.Open(SqlStr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, 1)
				If IsDBNull(ResultTable3.Fields(0).Value) = False Then
					tokuptyKeyInv = Null_Check(ResultTable3.Fields(0))
				Else
					tokuptyKeyInv = 0
				End If
				ResultTable3.Close()

				' 間接
				SqlStr = "SELECT Sum(値) From TW535_LCI_値5 WHERE 区分 = " & ResultTable.Fields(1).Value & " AND キー = '" & Ktikey & "' AND 影響種別='間接' AND 部組NO=" & Null_Check(ResultTable.Fields("部組NO"))

				' Total indirect quantity computed the same way.
				ResultTable4 = New ADODB.Recordset
				ResultTable4.Open(SqlStr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, 1)
				If IsDBNull(ResultTable4.Fields(0).Value) = False Then
					KtikeyInv = Null_Check(ResultTable4.Fields(0))
				Else
					KtikeyInv = 0
				End If
				ResultTable4.Close()

				While Not ResultTable2.EOF

					' Inventory positions with a null or zero unit value write no rows.
					If Null_Check(ResultTable2.Fields(0)) <> "" Then
						If ResultTable2.Fields(0).Value <> 0 Then

							ValInputs(2) = MAXVtcSeqNo
							ValInputs(3) = ComSumadekiti
							ValInputs(4) = ResultTable2.Fields(0).Value

							Vals(3) = MAXVtcSeqNo
							Vals(4) = ComSumadekiti
							' Value equals the total quantity times the unit value; for example,
							' 2.5 × 0.4 gives 1, and Str plus Trim turn it into "1".
							Vals(5) = Trim(Str(tokuptyKeyInv * ResultTable2.Fields(0).Value))
							Vals(6) = "直接"

							' Zero products are not written, so a key with only indirect quantity
							' produces no 直接 rows.
							If CDbl(Vals(5)) <> 0 Then
								計算Table_LCI.T5XX_Table_Insert(2, "T535_LCI_値5", Vals)
							End If

							Vals(5) = Trim(Str(KtikeyInv * ResultTable2.Fields(0).Value))
							Vals(6) = "間接"

							If CDbl(Vals(5)) <> 0 Then
								計算Table_LCI.T5XX_Table_Insert(2, "T535_LCI_値5", Vals)
							End If

							' The unit value itself goes to T545 when at least one of the two
							' totals is nonzero.
							If tokuptyKeyInv <> 0 Or KtikeyInv <> 0 Then
								計算Table_LCI.T5XX_Table_Insert(3, "T545_LCI_原単位値5", ValInputs)
							End If
						End If
					End If
					' The position advances on every row, including skipped ones, so the vertical
					' number always matches the row's place on the axis.
					MAXVtcSeqNo = MAXVtcSeqNo + 1

					ResultTable2.MoveNext()

				End While

				ResultTable2.Close()

				' 入力シート用の各値を呼び出しの元に返す。
				SiyouSumComs(1) = Product_Data.Prod_No
				SiyouSumComs(2) = ResultTable.Fields(1).Value
				' Two T555 rows give the column's direct and indirect input totals; they are
				' written even when a total is 0.
				SiyouSumComs(3) = ComSumadekiti
				SiyouSumComs(4) = tokuptyKeyInv
				SiyouSumComs(5) = "直接"
				計算Table_LCI.T5XX_Table_Insert(4, "T555_入力値5", SiyouSumComs)

				' Only the value and 影響種別 change for the indirect row; the other slots are reused
				' from the direct row.
				SiyouSumComs(4) = KtikeyInv
				SiyouSumComs(5) = "間接"
				計算Table_LCI.T5XX_Table_Insert(4, "T555_入力値5", SiyouSumComs)


			Else

				' 特性化係数であるなら
				If ResultTable.Fields(1).Value = 1 Then
					' The vertical position of a characterization factor is its 1-based rank in
					' TM_特性化係数 ordered by codes and sequence. If no row matches, the count ends
					' one past the last row.
					SqlStr = "SELECT 特性化係数キー, シーケンスNO From TM_特性化係数 ORDER BY コード1, コード2, コード3, シーケンスNO"
					ResultTable3 = New ADODB.Recordset
					ResultTable3.Open(SqlStr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, 1)
					MAXVtcSeqNo = 1
					While Not ResultTable3.EOF
						' A match needs the key to equal 特性化係数キー, a hyphen and the four-digit
						' sequence; for example, a key XYZ-0003 matches the row with key XYZ and
						' sequence 3.
						If Ktikey = ResultTable3.Fields(0).Value & "-" & Format(ResultTable3.Fields(1).Value, "0000") Then
							Exit While
						End If
						MAXVtcSeqNo = MAXVtcSeqNo + 1
						ResultTable3.MoveNext()
					End While
					ResultTable3.Close()
				Else
					' For any other nonzero 区分, the vertical position comes from
					' 計算Table_LCI.InventorySeqGet for the key and product.
					MAXVtcSeqNo = 計算Table_LCI.InventorySeqGet(Ktikey, Product_Data.Prod_No)
				End If

				' Vals配列に格納すべき値を取得
				Vals(7) = Null_Check(ResultTable.Fields("部組NO"))

				' The count tells whether any 直接 row exists. Without one, nothing is written, so a
				' key with only indirect data does not get a 直接 value row.
				SqlStr = "SELECT Sum(値),COUNT(*) From TW535_LCI_値5 WHERE 区分 = " & ResultTable.Fields(1).Value & " AND キー = '" & Ktikey & "' AND 影響種別='直接' AND 部組NO=" & Null_Check(ResultTable.Fields("部組NO"))
				ResultTable3 = New ADODB.Recordset
				ResultTable3.Open(SqlStr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, 1)
				If ResultTable3.Fields(1).Value > 0 Then
					If IsDBNull(ResultTable3.Fields(0).Value) = False Then
						KtikeyInv = Null_Check(ResultTable3.Fields(0))
					Else
						KtikeyInv = 0
					End If

					Vals(1) = Product_Data.Prod_No
					Vals(2) = ResultTable.Fields(1).Value
					Vals(3) = MAXVtcSeqNo
					Vals(4) = ComSumadekiti
					' Nonzero-区分 items store the summed quantity itself, with no unit
					' multiplication, at their vertical position in the shared column.
					Vals(5) = KtikeyInv
					Vals(6) = "直接"

					計算Table_LCI.T5XX_Table_Insert(2, "T535_LCI_値5", Vals)
				End If
				ResultTable3.Close()

				' 値を取得
				SqlStr = "SELECT Sum(値),COUNT(*) From TW535_LCI_値5 WHERE 区分 = " & ResultTable.Fields(1).Value & " AND キー = '" & Ktikey & "' AND 影響種別='間接' AND 部組NO=" & Null_Check(ResultTable.Fields("部組NO"))
				' Same check and write for the 間接 quantity.
				ResultTable3 = New ADODB.Recordset
				ResultTable3.Open(SqlStr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, 1)
				If ResultTable3.Fields(1).Value > 0 Then
					If IsDBNull(ResultTable3.Fields(0).Value) = False Then
						KtikeyInv = Null_Check(ResultTable3.Fields(0))
					Else
						KtikeyInv = 0
					End If

					Vals(1) = Product_Data.Prod_No
					Vals(2) = ResultTable.Fields(1).Value
					Vals(3) = MAXVtcSeqNo
					Vals(4) = ComSumadekiti
					Vals(5) = KtikeyInv
					Vals(6) = "間接"

					計算Table_LCI.T5XX_Table_Insert(2, "T535_LCI_値5", Vals)
				End If
				ResultTable3.Close()

			End If

			' Only 区分 0 items take their own column. Nonzero items keep the current number, which
			' is the shared 実測値 column opened above.
			If ResultTable.Fields(1).Value = 0 Then
				ComSumadekiti = ComSumadekiti + 1
			End If


			' Recording this row's 区分 decides whether the next row resets flags and writes a T525
			' row.
			DirIndex = ResultTable.Fields(1).Value
			ResultTable.MoveNext()
		End While
		ResultTable.Close()

		' 製品内解析データテーブル５の出力（解析用データ計算機能へ渡すデータ）

		TitleString = "製品分類NO,原単位キー,シーケンスNO,小分類1,小分類2,原単位名称日本語,原単位名称英語,単位,出典,データ基準年,データ種類,データ品質,データ有効範囲,備考,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ,部組NO"
		' The four output tables are written as tab-separated files with these header lines. Each
		' call also passes a short file tag and the sort columns.
		Table計算.File_Output("T525_LCI_原単位項目5", TitleString, vbTab, "T525", "シーケンスNO")

		TitleString = "製品分類NO,区分,縦シーケンスNO,横シーケンスNO,値,影響種別,部組NO"
		' The value tables pass two sort columns, horizontal then vertical sequence.
		Table計算.File_Output("T535_LCI_値5", TitleString, vbTab, "T535", "横シーケンスNO,縦シーケンスNO")

		TitleString = "製品分類NO,縦シーケンスNO,横シーケンスNO,原単位値,部組NO"
		Table計算.File_Output("T545_LCI_原単位値5", TitleString, vbTab, "T545", "横シーケンスNO,縦シーケンスNO")

		TitleString = "製品分類NO,区分,横シーケンスNO,値,影響種別,部組NO"
		Table計算.File_Output("T555_入力値5", TitleString, vbTab, "T555", "横シーケンスNO")

	End Sub
End Class
