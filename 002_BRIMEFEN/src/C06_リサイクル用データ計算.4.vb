' Builds the logistics-stage product data sheet: it clears the final table T730_製品ﾃﾞｰﾀｼｰﾄ_物流 and
' its work table TW730, then fills the work table one row at a time from several sources, and
' finally condenses the work table into T730 and writes T730 to a file. The sources are
' product-sheet weights, processing and assembly data from 計算Table_7, site consumables, site
' emissions, logistics conditions, other logistics data, usage, disposal and recycling. The shared
' counter T730_Seq_NO numbers the rows across all sources, so each source's position in the output
' follows the order it is processed here. All queries are filtered to the current product class
' (Product_Data.Gai_No) and the logistics stage (Keijou_NO_Butsuryu).
Option Strict Off
Option Explicit On

Imports ADODB
Partial Public Class C06_リサイクル用データ計算

	'機能      :T730_製品ﾃﾞｰﾀｼｰﾄ_物流テーブル作成
	'返り値    :0=正常終了 , 0以外エラー
	'機能説明  :T730_製品ﾃﾞｰﾀｼｰﾄ_物流テーブル作成を作成する
	'履歴      :V1.00  2000/05/18
	Private Function 製品ﾃﾞｰﾀｼｰﾄ_物流テーブル作成() As Integer
		' The constant is passed to the progress display so the user can see which step is
		' running.
		Const SUBName As String = "T730_製品ﾃﾞｰﾀｼｰﾄ_物流テーブル作成"

		Dim Set項目名 As String

		Dim SQLStr As String
		Dim RS_A As Recordset
		Dim RS_B As Recordset

		Dim 設定項目名日本語 As String
		Dim 設定項目名英語 As String
		Dim 手段名日本語 As String
		Dim 手段名英語 As String
		Dim KMST_kakunin() As String
		Dim キー今回名 As String

		Call 処理経過表示更新(SUBName)

		'T730_製品ﾃﾞｰﾀｼｰﾄ_物流テーブル消去
		Call Table計算.Table_Data_Delete("T730_製品ﾃﾞｰﾀｼｰﾄ_物流")
		' Both tables must be emptied first, because the final step groups and sums everything
		' left in TW730; stale rows from an earlier run would be added into the totals.
		Call Table計算.Table_Data_Delete("TW730_製品ﾃﾞｰﾀｼｰﾄ_物流")
		' T730_Seq_NO is a shared member, not a local, because the processing/assembly step below
		' reads it and hands back the next free number.
		T730_Seq_NO = 1

		' Sums the weight for each 区分 and 製品DS項目キー of the product sheets. The weight rows are
		' joined to their item through シーケンスNO = 製品DS項目NO.
		SQLStr = " SELECT "
		SQLStr = SQLStr & " TT_製品用シート_製品DS項目.区分, "
		SQLStr = SQLStr & " TT_製品用シート_製品DS項目.製品DS項目キー, "
		SQLStr = SQLStr & " Sum(TT_製品用シート_重量.重量)"

		SQLStr = SQLStr & " From "
		SQLStr = SQLStr & " TT_製品用シート,TT_製品用シート_製品DS項目,TT_製品用シート_重量"

		SQLStr = SQLStr & " Where "
		' The class number and stage number are concatenated as bare numeric literals, so both
		' must be numeric values.
		SQLStr = SQLStr & " TT_製品用シート.製品分類NO = " & Product_Data.Gai_No & " And "
		SQLStr = SQLStr & " TT_製品用シート.計上ステージNO = " & Keijou_NO_Butsuryu & " And "
		SQLStr = SQLStr & " TT_製品用シート.製品用シート名称NO = TT_製品用シート_製品DS項目.製品用シート名称NO And "
		SQLStr = SQLStr & " TT_製品用シート_製品DS項目.製品用シート名称NO = TT_製品用シート_重量.製品用シート名称NO And "
		SQLStr = SQLStr & " TT_製品用シート_製品DS項目.シーケンスNO = TT_製品用シート_重量.製品DS項目NO"

		SQLStr = SQLStr & " GROUP BY "
		SQLStr = SQLStr & " TT_製品用シート_製品DS項目.区分, "
		SQLStr = SQLStr & " TT_製品用シート_製品DS項目.製品DS項目キー"

		SQLStr = SQLStr & " ORDER BY "
		' First() is the Access/Jet aggregate. Ordering by the first sequence number of each group
		' keeps the output in the order the items were entered on the sheet.
		SQLStr = SQLStr & " First(TT_製品用シート_製品DS項目.シーケンスNO)"

		RS_A = New ADODB.Recordset
		RS_A.Open(SQLStr, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

		' The column order must match, one for one, the value order in each INSERT … SELECT below.
		' Element 0 of the name lookup lands in 設定項目日本語 and element 1 lands in 設定項目英語, purely by
		' position.
		Set項目名 = "製品分類NO,手段日本語,手段英語,設定項目日本語,設定項目英語,量,説明,区分,キー,シーケンスNO"

		Do Until RS_A.EOF

			' 新キーから名称項目名を取得する。
			KMST_kakunin = C06_KMST.GetName(CInt(Null_Check(RS_A.Fields.Item(0))), Null_Check(RS_A.Fields.Item(1)))
			' GetName returns Nothing when the key is unknown. In that case both setting-item
			' names are written as empty strings instead of failing.
			If IsNothing(KMST_kakunin) = False Then
				キー今回名 = KMST_kakunin(0)
				設定項目名日本語 = KMST_kakunin(1)
			Else
				キー今回名 = ""
				設定項目名日本語 = ""
			End If

			手段名日本語 = "消費"

			' データ区分の英語名称をデータベースより取得
			SQLStr = " SELECT データ区分英語 " & " From TM_データ区分 "
			' The English name for the fixed category '消費' is queried again on every row. When
			' TM_データ区分 has no such row, the literal "Consumption" is used.
			SQLStr = SQLStr & "WHERE データ区分 = '消費'"

			RS_B = New ADODB.Recordset
			RS_B.Open(SQLStr, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

			If RS_B.RecordCount <> 0 Then
				手段名英語 = Null_Check(RS_B.Fields.Item(0))
			Else
				手段名英語 = "Consumption"
			End If

			' RS_B is closed each time so that the same variable can be reopened on the next row
			' or in the logistics-condition step.
			RS_B.Close()

			SQLStr = " INSERT INTO TW730_製品ﾃﾞｰﾀｼｰﾄ_物流 ( " & Set項目名 & " )"

			' A group whose weights are all Null gives a Null sum, which Null_Check turns into an
			' empty string. Writing 0 in that case keeps the amount position a valid numeric
			' literal.
			If Null_Check(RS_A.Fields.Item(2)) = "" Then
				' Every text value has its single quotes doubled so that an apostrophe in a name
				' cannot end the SQL string literal early. The 説明 column is always written as an
				' empty string.
				SQLStr = SQLStr & " SELECT " & Product_Data.Gai_No & ",'" & Replace(手段名日本語, "'", "''") & "','" & Replace(手段名英語, "'", "''") & "','" & Replace(キー今回名, "'", "''") & "','" & Replace(設定項目名日本語, "'", "''") & "',0,''"
				SQLStr = SQLStr & "," & Null_Check(RS_A.Fields.Item(0)) & ",'"
				SQLStr = SQLStr & Replace(Null_Check(RS_A.Fields.Item(1)), "'", "''") & "',"
				SQLStr = SQLStr & CStr(T730_Seq_NO)
			Else
				SQLStr = SQLStr & " SELECT " & Product_Data.Gai_No & ",'" & Replace(手段名日本語, "'", "''") & "','" & Replace(手段名英語, "'", "''") & "','" & Replace(キー今回名, "'", "''") & "','" & Replace(設定項目名日本語, "'", "''") & "'," & Null_Check(RS_A.Fields.Item(2)) & ",''"
				SQLStr = SQLStr & "," & Null_Check(RS_A.Fields.Item(0)) & ",'"
				SQLStr = SQLStr & Replace(Null_Check(RS_A.Fields.Item(1)), "'", "''") & "',"
				SQLStr = SQLStr & CStr(T730_Seq_NO)
			End If

			' Each source row becomes one INSERT … SELECT without a FROM clause, executed directly
			' on the shared connection.
			EcoMDB.Conect.Execute(SQLStr)

			RS_A.MoveNext()
			' The counter advances once per source row, which gives later sources higher sequence
			' numbers than earlier ones.
			T730_Seq_NO = T730_Seq_NO + 1
		Loop

		RS_A.Close()

		Call 処理経過表示更新("加工、組立データをセット")

		' Processing and assembly rows are appended to the same work table with the same column
		' list and stage. The returned value replaces the counter, so numbering continues after
		' those rows.
		T730_Seq_NO = 計算Table_7.T7XX_Kakou_Kumi_Table_Create("TW730_製品ﾃﾞｰﾀｼｰﾄ_物流", Set項目名, Keijou_NO_Butsuryu, T730_Seq_NO)

		'------------------------------------------------------------------------------
		'  サイト用入力データよりT730_製品ﾃﾞｰﾀｼｰﾄ_物流データ作成

		SQLStr = "SELECT "
        ' Site consumables: the count 台 is summed per consumable category, 区分 and name-item key.
        ' The category names become the Japanese and English means names.
        SQLStr = SQLStr & " TM_サイト消耗品分類.サイト消耗品分類, "
        SQLStr = SQLStr & " TM_サイト消耗品分類.サイト消耗品分類英語, "
        SQLStr = SQLStr & " TT_サイト用シート_サイト消耗品.区分, "
        SQLStr = SQLStr & " TT_サイト用シート_サイト消耗品.名称項目キー, "
        SQLStr = SQLStr & " Sum(TT_サイト用シート_サイト消耗品.台)"
        SQLStr = SQLStr & " From "
        SQLStr = SQLStr & " TT_サイト用シート,TT_サイト用シート_サイト消耗品,TM_サイト消耗品分類"
        SQLStr = SQLStr & " Where "
        SQLStr = SQLStr & " TT_サイト用シート.製品分類NO = " & Product_Data.Gai_No & " And "
        SQLStr = SQLStr & " TT_サイト用シート.計上ステージNO = " & Keijou_NO_Butsuryu & " And "
        SQLStr = SQLStr & " TT_サイト用シート.サイト用シート名称NO = TT_サイト用シート_サイト消耗品.サイト用シート名称NO And "
        SQLStr = SQLStr & " TT_サイト用シート_サイト消耗品.サイト消耗品分類NO = TM_サイト消耗品分類.サイト消耗品分類NO"
        SQLStr = SQLStr & " GROUP BY "
        SQLStr = SQLStr & " TM_サイト消耗品分類.サイト消耗品分類, "
        SQLStr = SQLStr & " TM_サイト消耗品分類.サイト消耗品分類英語, "
        SQLStr = SQLStr & " TT_サイト用シート_サイト消耗品.区分, "
        SQLStr = SQLStr & " TT_サイト用シート_サイト消耗品.名称項目キー"
        SQLStr = SQLStr & " ORDER BY  First(TT_サイト用シート_サイト消耗品.行番号)"

		RS_A = New ADODB.Recordset
		RS_A.Open(SQLStr, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

		Set項目名 = "製品分類NO,手段日本語,手段英語,設定項目日本語,設定項目英語,量,説明,区分,キー,シーケンスNO"

		' In this loop and the ones that follow, the means names come from the source row itself.
		' Only the setting-item names come from GetName.
		Do Until RS_A.EOF

			' 新キーから名称項目名を取得する。
			KMST_kakunin = C06_KMST.GetName(CInt(Null_Check(RS_A.Fields.Item(2))), Null_Check(RS_A.Fields.Item(3)))
			If IsNothing(KMST_kakunin) = False Then
				キー今回名 = KMST_kakunin(0)
				設定項目名日本語 = KMST_kakunin(1)
			Else
				キー今回名 = ""
				設定項目名日本語 = ""
			End If

			手段名日本語 = Null_Check(RS_A.Fields.Item(0))
			手段名英語 = Null_Check(RS_A.Fields.Item(1))

			SQLStr = " INSERT INTO TW730_製品ﾃﾞｰﾀｼｰﾄ_物流 ( " & Set項目名 & " )"
			' Unlike the product-sheet step, the summed amount is inserted as it stands, with no
			' substitute for an empty value.
			SQLStr = SQLStr & " SELECT " & Product_Data.Gai_No & ",'" & Replace(手段名日本語, "'", "''") & "','" & Replace(手段名英語, "'", "''") & "','" & Replace(キー今回名, "'", "''") & "','" & Replace(設定項目名日本語, "'", "''") & "'," & Null_Check(RS_A.Fields.Item(4)) & ",''"
			SQLStr = SQLStr & "," & Null_Check(RS_A.Fields.Item(2)) & ",'"
			SQLStr = SQLStr & Replace(Null_Check(RS_A.Fields.Item(3)), "'", "''") & "',"
			SQLStr = SQLStr & CStr(T730_Seq_NO)

			EcoMDB.Conect.Execute(SQLStr)

			RS_A.MoveNext()
			T730_Seq_NO = T730_Seq_NO + 1
		Loop

		RS_A.Close()

		Call 処理経過表示更新("サイト排出物用入力データよりT730_製品ﾃﾞｰﾀｼｰﾄ_物流データ作成")

		' Site emissions follow the same pattern as site consumables, summing 台 per emission
		' category, 区分 and key.
		SQLStr = " SELECT "
		SQLStr = SQLStr & " TM_サイト排出物分類.サイト排出物分類, "
		SQLStr = SQLStr & " TM_サイト排出物分類.サイト排出物分類英語, "
		SQLStr = SQLStr & " TT_サイト用シート_サイト排出物.区分, "
		SQLStr = SQLStr & " TT_サイト用シート_サイト排出物.名称項目キー, "
		SQLStr = SQLStr & " Sum(TT_サイト用シート_サイト排出物.台)"

		SQLStr = SQLStr & " From "
		SQLStr = SQLStr & " TT_サイト用シート,TT_サイト用シート_サイト排出物,TM_サイト排出物分類"

		SQLStr = SQLStr & " Where "
		SQLStr = SQLStr & " TT_サイト用シート.製品分類NO = " & Product_Data.Gai_No & " And "
		SQLStr = SQLStr & " TT_サイト用シート.計上ステージNO = " & Keijou_NO_Butsuryu & " And "
		SQLStr = SQLStr & " TT_サイト用シート.サイト用シート名称NO = TT_サイト用シート_サイト排出物.サイト用シート名称NO And "
		SQLStr = SQLStr & " TT_サイト用シート_サイト排出物.サイト排出物分類NO = TM_サイト排出物分類.サイト排出物分類NO"

		SQLStr = SQLStr & " GROUP BY "
		SQLStr = SQLStr & " TM_サイト排出物分類.サイト排出物分類, "
		SQLStr = SQLStr & " TM_サイト排出物分類.サイト排出物分類英語, "
		SQLStr = SQLStr & " TT_サイト用シート_サイト排出物.区分, "
		SQLStr = SQLStr & " TT_サイト用シート_サイト排出物.名称項目キー"

		SQLStr = SQLStr & " ORDER BY  First(TT_サイト用シート_サイト排出物.行番号)"

		RS_A = New ADODB.Recordset
		RS_A.Open(SQLStr, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

		Set項目名 = "製品分類NO,手段日本語,手段英語,設定項目日本語,設定項目英語,量,説明,区分,キー,シーケンスNO"

		Do Until RS_A.EOF

			' 新キーから名称項目名を取得する。
			KMST_kakunin = C06_KMST.GetName(CInt(Null_Check(RS_A.Fields.Item(2))), Null_Check(RS_A.Fields.Item(3)))
			If IsNothing(KMST_kakunin) = False Then
				キー今回名 = KMST_kakunin(0)
				設定項目名日本語 = KMST_kakunin(1)
			Else
				キー今回名 = ""
				設定項目名日本語 = ""
			End If

			手段名日本語 = Null_Check(RS_A.Fields.Item(0))
			手段名英語 = Null_Check(RS_A.Fields.Item(1))

			SQLStr = " INSERT INTO TW730_製品ﾃﾞｰﾀｼｰﾄ_物流 ( " & Set項目名 & " )"
			SQLStr = SQLStr & " SELECT " & Product_Data.Gai_No & ",'" & Replace(手段名日本語, "'", "''") & "','" & Replace(手段名英語, "'", "''") & "','" & Replace(キー今回名, "'", "''") & "','" & Replace(設定項目名日本語, "'", "''") & "'," & Null_Check(RS_A.Fields.Item(4)) & ",''"
			SQLStr = SQLStr & "," & Null_Check(RS_A.Fields.Item(2)) & ",'"
			SQLStr = SQLStr & Replace(Null_Check(RS_A.Fields.Item(3)), "'", "''") & "',"
			SQLStr = SQLStr & CStr(T730_Seq_NO)

			EcoMDB.Conect.Execute(SQLStr)

			RS_A.MoveNext()
			T730_Seq_NO = T730_Seq_NO + 1
		Loop

		RS_A.Close()

		Call 処理経過表示更新("物流データよりT730_製品ﾃﾞｰﾀｼｰﾄ_物流データ作成")
		'------------------------------------------------------------------------------

		SQLStr = " SELECT "
		' Condition rows from the logistics sheets are read one by one without summing, because
		' the loop below gives each row a role based on its position.
		SQLStr = SQLStr & " TM_データ区分.データ区分, "
		SQLStr = SQLStr & " TM_データ区分.データ区分英語, "
		SQLStr = SQLStr & " TT_物流シート_物流データ.区分, "
		SQLStr = SQLStr & " TT_物流シート_物流データ.名称項目キー, "
		SQLStr = SQLStr & " TT_物流シート_物流データ.量, "
		SQLStr = SQLStr & " TT_物流シート_物流データ.データ区分NO"

		SQLStr = SQLStr & " From "
		SQLStr = SQLStr & " TT_物流シート,TT_物流シート_物流データ,TM_データ区分"

		SQLStr = SQLStr & " Where "
		SQLStr = SQLStr & " TT_物流シート.物流シート名称NO = TT_物流シート_物流データ.物流シート名称NO And "
		SQLStr = SQLStr & " TT_物流シート.製品分類NO = " & Product_Data.Gai_No & " And "
		SQLStr = SQLStr & " TT_物流シート.計上ステージNO = " & Keijou_NO_Butsuryu & " And "
		SQLStr = SQLStr & " TT_物流シート_物流データ.データ区分NO = TM_データ区分.データ区分NO And "
		' Jouken_NO selects only the condition data category. The step after this one takes every
		' other category.
		SQLStr = SQLStr & " TT_物流シート_物流データ.データ区分NO = " & Jouken_NO
		' Ordering by sheet and then by row number is what the five-row cycle depends on: each
		' group of five consecutive rows is read as one block.
		SQLStr = SQLStr & " ORDER BY TT_物流シート.物流シート名称NO, TT_物流シート_物流データ.行番号"

		RS_A = New ADODB.Recordset
		RS_A.Open(SQLStr, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

		Set項目名 = "製品分類NO,手段日本語,手段英語,設定項目日本語,設定項目英語,量,説明,区分,キー,シーケンスNO"

		' c counts 1 to 5 through each block of condition rows. Row 1 of a block names the
		' transport means, and rows 2 to 5 hold its settings.
		Dim c As Short
		c = 1

		Do Until RS_A.EOF
			' The first row of a block only sets the means names, and those names carry over to
			' the next four rows.
			If c = 1 Then
				' 新キーから名称項目名を取得する。
				KMST_kakunin = C06_KMST.GetName(CInt(Null_Check(RS_A.Fields.Item(2))), Null_Check(RS_A.Fields.Item(3)))
				If IsNothing(KMST_kakunin) = False Then
					手段名日本語 = KMST_kakunin(0)
					手段名英語 = KMST_kakunin(1)
				Else
					手段名日本語 = ""
					手段名英語 = ""
				End If
			Else
				'名称単位を取得
				SQLStr = "SELECT  名称単位,名称単位英語 From TM_ステージ物流条件 WHERE 条件NO = " & c
				RS_B = New ADODB.Recordset
				RS_B.Open(SQLStr, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
				キー今回名 = Null_Check(RS_B.Fields.Item(0))
				設定項目名日本語 = Null_Check(RS_B.Fields.Item(1))
				RS_B.Close()
			End If

			' The first row of each block is never inserted. Example: rows r1 to r10 give r1 as a
			' header, r2 to r5 inserted with conditions 2 to 5, r6 as a header again, and so on.
			If c <> 1 Then

				SQLStr = " INSERT INTO TW730_製品ﾃﾞｰﾀｼｰﾄ_物流 ( " & Set項目名 & " )"
				SQLStr = SQLStr & " SELECT " & Product_Data.Gai_No & ",'" & Replace(手段名日本語, "'", "''") & "','" & Replace(手段名英語, "'", "''") & "','" & Replace(キー今回名, "'", "''") & "','" & Replace(設定項目名日本語, "'", "''") & "'," & Null_Check(RS_A.Fields.Item(4)) & ",''"
				SQLStr = SQLStr & "," & Null_Check(RS_A.Fields.Item(2)) & ",'"
				SQLStr = SQLStr & Replace(Null_Check(RS_A.Fields.Item(3)), "'", "''") & "',"
				SQLStr = SQLStr & CStr(T730_Seq_NO)

				EcoMDB.Conect.Execute(SQLStr)
			End If
			' After the fifth row the cycle returns to 1, so the next row starts a new block.
			If c = 5 Then
				c = 1
			Else
				c = c + 1
			End If
			RS_A.MoveNext()
			' The counter advances even for header rows that are not inserted, which leaves gaps
			' in the sequence numbers.
			T730_Seq_NO = T730_Seq_NO + 1
		Loop

		RS_A.Close()

		Call 処理経過表示更新("データ区分が「条件」でないデータ作成")

		' Non-condition logistics data is summed per data category, 区分 and key. The category names
		' become the means names.
		SQLStr = " SELECT "
		SQLStr = SQLStr & " TM_データ区分.データ区分, "
		SQLStr = SQLStr & " TM_データ区分.データ区分英語, "
		SQLStr = SQLStr & " TT_物流シート_物流データ.区分, "
		SQLStr = SQLStr & " TT_物流シート_物流データ.名称項目キー, "
		SQLStr = SQLStr & " Sum(TT_物流シート_物流データ.量)"

		SQLStr = SQLStr & " From "
		SQLStr = SQLStr & " TT_物流シート,TT_物流シート_物流データ,TM_データ区分"

		SQLStr = SQLStr & " Where"
		SQLStr = SQLStr & " TT_物流シート_物流データ.データ区分NO = TM_データ区分.データ区分NO And "
		SQLStr = SQLStr & " TT_物流シート.物流シート名称NO = TT_物流シート_物流データ.物流シート名称NO And "
		SQLStr = SQLStr & " TT_物流シート.製品分類NO = " & Product_Data.Gai_No & " And "
		SQLStr = SQLStr & " TT_物流シート.計上ステージNO = " & Keijou_NO_Butsuryu & " And "
		SQLStr = SQLStr & " TT_物流シート_物流データ.データ区分NO <> " & Jouken_NO


		SQLStr = SQLStr & " GROUP BY "
		SQLStr = SQLStr & " TM_データ区分.データ区分, "
		SQLStr = SQLStr & " TM_データ区分.データ区分英語, "
		SQLStr = SQLStr & " TT_物流シート_物流データ.区分, "
		SQLStr = SQLStr & " TT_物流シート_物流データ.名称項目キー"

		SQLStr = SQLStr & " ORDER BY "
		SQLStr = SQLStr & " First(TT_物流シート_物流データ.行番号)"

		RS_A = New ADODB.Recordset
		RS_A.Open(SQLStr, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

		Set項目名 = "製品分類NO,手段日本語,手段英語,設定項目日本語,設定項目英語,量,説明,区分,キー,シーケンスNO"

		Do Until RS_A.EOF

			' 新キーから名称項目名を取得する。
			KMST_kakunin = C06_KMST.GetName(CInt(Null_Check(RS_A.Fields.Item(2))), Null_Check(RS_A.Fields.Item(3)))
			If IsNothing(KMST_kakunin) = False Then
				キー今回名 = KMST_kakunin(0)
				設定項目名日本語 = KMST_kakunin(1)
			Else
				キー今回名 = ""
				設定項目名日本語 = ""
			End If

			手段名日本語 = Null_Check(RS_A.Fields.Item(0))
			手段名英語 = Null_Check(RS_A.Fields.Item(1))

			SQLStr = " INSERT INTO TW730_製品ﾃﾞｰﾀｼｰﾄ_物流 ( " & Set項目名 & " )"
			SQLStr = SQLStr & " SELECT " & Product_Data.Gai_No & ",'" & Replace(手段名日本語, "'", "''") & "','" & Replace(手段名英語, "'", "''") & "','" & Replace(キー今回名, "'", "''") & "','" & Replace(設定項目名日本語, "'", "''") & "'," & Null_Check(RS_A.Fields.Item(4)) & ",''"
			SQLStr = SQLStr & "," & Null_Check(RS_A.Fields.Item(2)) & ",'"
			SQLStr = SQLStr & Replace(Null_Check(RS_A.Fields.Item(3)), "'", "''") & "',"
			SQLStr = SQLStr & CStr(T730_Seq_NO)

			EcoMDB.Conect.Execute(SQLStr)

			RS_A.MoveNext()
			T730_Seq_NO = T730_Seq_NO + 1
		Loop

		RS_A.Close()

		Call 処理経過表示更新("使用データよりT730_製品ﾃﾞｰﾀｼｰﾄ_物流データ作成")

		' Usage data is grouped by product class as well. The WHERE clause fixes that class to a
		' single value, so the extra grouping column does not split any group.
		SQLStr = " SELECT "
		SQLStr = SQLStr & " TM_データ区分.データ区分, "
		SQLStr = SQLStr & " TM_データ区分.データ区分英語, "
		SQLStr = SQLStr & " TT_使用シート_使用データ.区分, "
		SQLStr = SQLStr & " TT_使用シート_使用データ.名称項目キー, "
		SQLStr = SQLStr & " Sum(TT_使用シート_使用データ.量)"

		SQLStr = SQLStr & " From "
		SQLStr = SQLStr & " TT_使用シート,TT_使用シート_使用データ,TM_データ区分"

		SQLStr = SQLStr & " Where "
		SQLStr = SQLStr & " TT_使用シート.製品分類NO = " & Product_Data.Gai_No & " And "
		SQLStr = SQLStr & " TT_使用シート.計上ステージNO = " & Keijou_NO_Butsuryu & " And "
		SQLStr = SQLStr & " TT_使用シート.使用シート名称NO = TT_使用シート_使用データ.使用シート名称NO And "
		SQLStr = SQLStr & " TT_使用シート_使用データ.データ区分NO = TM_データ区分.データ区分NO"

		SQLStr = SQLStr & " GROUP BY "
		SQLStr = SQLStr & " TT_使用シート.製品分類NO, "
		SQLStr = SQLStr & " TM_データ区分.データ区分, "
		SQLStr = SQLStr & " TM_データ区分.データ区分英語, "
		SQLStr = SQLStr & " TT_使用シート_使用データ.区分, "
		SQLStr = SQLStr & " TT_使用シート_使用データ.名称項目キー"

		SQLStr = SQLStr & " ORDER BY "
		SQLStr = SQLStr & " First(TT_使用シート_使用データ.行番号)"

		RS_A = New ADODB.Recordset
		RS_A.Open(SQLStr, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

		Set項目名 = "製品分類NO,手段日本語,手段英語,設定項目日本語,設定項目英語,量,説明,区分,キー,シーケンスNO"

		Do Until RS_A.EOF

			' 新キーから名称項目名を取得する。
			KMST_kakunin = C06_KMST.GetName(CInt(Null_Check(RS_A.Fields.Item(2))), Null_Check(RS_A.Fields.Item(3)))
			If IsNothing(KMST_kakunin) = False Then
				キー今回名 = KMST_kakunin(0)
				設定項目名日本語 = KMST_kakunin(1)
			Else
				キー今回名 = ""
				設定項目名日本語 = ""
			End If

			手段名日本語 = Null_Check(RS_A.Fields.Item(0))
			手段名英語 = Null_Check(RS_A.Fields.Item(1))

			SQLStr = " INSERT INTO TW730_製品ﾃﾞｰﾀｼｰﾄ_物流 ( " & Set項目名 & " )"
			SQLStr = SQLStr & " SELECT " & Product_Data.Gai_No & ",'" & Replace(手段名日本語, "'", "''") & "','" & Replace(手段名英語, "'", "''") & "','" & Replace(キー今回名, "'", "''") & "','" & Replace(設定項目名日本語, "'", "''") & "'," & Null_Check(RS_A.Fields.Item(4)) & ",''"
			SQLStr = SQLStr & "," & Null_Check(RS_A.Fields.Item(2)) & ",'"
			SQLStr = SQLStr & Replace(Null_Check(RS_A.Fields.Item(3)), "'", "''") & "',"
			SQLStr = SQLStr & CStr(T730_Seq_NO)

			EcoMDB.Conect.Execute(SQLStr)

			RS_A.MoveNext()
			T730_Seq_NO = T730_Seq_NO + 1
		Loop

		RS_A.Close()

		Call 処理経過表示更新("廃棄データよりT730_製品ﾃﾞｰﾀｼｰﾄ_物流データ作成")

		' Disposal data uses the same query and insert pattern as usage data.
		SQLStr = " SELECT "
		SQLStr = SQLStr & " TM_データ区分.データ区分, "
		SQLStr = SQLStr & " TM_データ区分.データ区分英語, "
		SQLStr = SQLStr & " TT_廃棄シート_廃棄データ.区分, "
		SQLStr = SQLStr & " TT_廃棄シート_廃棄データ.名称項目キー, "
		SQLStr = SQLStr & " Sum(TT_廃棄シート_廃棄データ.量)"

		SQLStr = SQLStr & " From "
		SQLStr = SQLStr & " TT_廃棄シート,TT_廃棄シート_廃棄データ,TM_データ区分"

		SQLStr = SQLStr & " Where "
		SQLStr = SQLStr & " TT_廃棄シート.製品分類NO = " & Product_Data.Gai_No & " And "
		SQLStr = SQLStr & " TT_廃棄シート.計上ステージNO = " & Keijou_NO_Butsuryu & " And "
		SQLStr = SQLStr & " TT_廃棄シート.廃棄シート名称NO = TT_廃棄シート_廃棄データ.廃棄シート名称NO And "
		SQLStr = SQLStr & " TT_廃棄シート_廃棄データ.データ区分NO = TM_データ区分.データ区分NO"

		SQLStr = SQLStr & " GROUP BY "
		SQLStr = SQLStr & " TT_廃棄シート.製品分類NO, "
		SQLStr = SQLStr & " TM_データ区分.データ区分, "
		SQLStr = SQLStr & " TM_データ区分.データ区分英語, "
		SQLStr = SQLStr & " TT_廃棄シート_廃棄データ.区分, "
		SQLStr = SQLStr & " TT_廃棄シート_廃棄データ.名称項目キー"

		SQLStr = SQLStr & " ORDER BY "
		SQLStr = SQLStr & " First(TT_廃棄シート_廃棄データ.行番号)"

		RS_A = New ADODB.Recordset
		RS_A.Open(SQLStr, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

		Set項目名 = "製品分類NO,手段日本語,手段英語,設定項目日本語,設定項目英語,量,説明,区分,キー,シーケンスNO"

		Do Until RS_A.EOF

			' 新キーから名称項目名を取得する。
			KMST_kakunin = C06_KMST.GetName(CInt(Null_Check(RS_A.Fields.Item(2))), Null_Check(RS_A.Fields.Item(3)))
			If IsNothing(KMST_kakunin) = False Then
				キー今回名 = KMST_kakunin(0)
				設定項目名日本語 = KMST_kakunin(1)
			Else
				キー今回名 = ""
				設定項目名日本語 = ""
			End If

			手段名日本語 = Null_Check(RS_A.Fields.Item(0))
			手段名英語 = Null_Check(RS_A.Fields.Item(1))

			SQLStr = " INSERT INTO TW730_製品ﾃﾞｰﾀｼｰﾄ_物流 ( " & Set項目名 & " )"
			SQLStr = SQLStr & " SELECT " & Product_Data.Gai_No & ",'" & Replace(手段名日本語, "'", "''") & "','" & Replace(手段名英語, "'", "''") & "','" & Replace(キー今回名, "'", "''") & "','" & Replace(設定項目名日本語, "'", "''") & "'," & Null_Check(RS_A.Fields.Item(4)) & ",''"
			SQLStr = SQLStr & "," & Null_Check(RS_A.Fields.Item(2)) & ",'"
			SQLStr = SQLStr & Replace(Null_Check(RS_A.Fields.Item(3)), "'", "''") & "',"
			SQLStr = SQLStr & CStr(T730_Seq_NO)

			EcoMDB.Conect.Execute(SQLStr)

			RS_A.MoveNext()
			T730_Seq_NO = T730_Seq_NO + 1
		Loop

		RS_A.Close()

		Call 処理経過表示更新("リサイクルデータよりT730_製品ﾃﾞｰﾀｼｰﾄ_物流データ作成")

		' Recycling data uses the same pattern. It is the last source written to the work table.
		SQLStr = " SELECT "
		SQLStr = SQLStr & " TM_データ区分.データ区分, "
		SQLStr = SQLStr & " TM_データ区分.データ区分英語, "
		SQLStr = SQLStr & " TT_リサイクルシート_リサイクルデータ.区分, "
		SQLStr = SQLStr & " TT_リサイクルシート_リサイクルデータ.名称項目キー, "
		SQLStr = SQLStr & " SUM(TT_リサイクルシート_リサイクルデータ.量)"
		SQLStr = SQLStr & " FROM "
		SQLStr = SQLStr & " TT_リサイクルシート,TT_リサイクルシート_リサイクルデータ,TM_データ区分"
		SQLStr = SQLStr & " WHERE "
		SQLStr = SQLStr & " TT_リサイクルシート.製品分類NO = " & Product_Data.Gai_No & " And "
		SQLStr = SQLStr & " TT_リサイクルシート.計上ステージNO = " & Keijou_NO_Butsuryu & " And "
		SQLStr = SQLStr & " TT_リサイクルシート.リサイクルシート名称NO = TT_リサイクルシート_リサイクルデータ.リサイクルシート名称NO And "
		SQLStr = SQLStr & " TT_リサイクルシート_リサイクルデータ.データ区分NO = TM_データ区分.データ区分NO"
		SQLStr = SQLStr & " GROUP BY "
		SQLStr = SQLStr & " TT_リサイクルシート.製品分類NO, "
		SQLStr = SQLStr & " TM_データ区分.データ区分, "
		SQLStr = SQLStr & " TM_データ区分.データ区分英語, "
		SQLStr = SQLStr & " TT_リサイクルシート_リサイクルデータ.区分, "
		SQLStr = SQLStr & " TT_リサイクルシート_リサイクルデータ.名称項目キー"
		SQLStr = SQLStr & " ORDER BY "
		SQLStr = SQLStr & " FIRST(TT_リサイクルシート_リサイクルデータ.行番号)"

		RS_A = New ADODB.Recordset
		RS_A.Open(SQLStr, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

		Set項目名 = "製品分類NO,手段日本語,手段英語,設定項目日本語,設定項目英語,量,説明,区分,キー,シーケンスNO"

		Do Until RS_A.EOF

			' 新キーから名称項目名を取得する。
			KMST_kakunin = C06_KMST.GetName(CInt(Null_Check(RS_A.Fields.Item(2))), Null_Check(RS_A.Fields.Item(3)))
			If IsNothing(KMST_kakunin) = False Then
				キー今回名 = KMST_kakunin(0)
				設定項目名日本語 = KMST_kakunin(1)
			Else
				キー今回名 = ""
				設定項目名日本語 = ""
			End If

			手段名日本語 = Null_Check(RS_A.Fields.Item(0))
			手段名英語 = Null_Check(RS_A.Fields.Item(1))

			SQLStr = " INSERT INTO TW730_製品ﾃﾞｰﾀｼｰﾄ_物流 ( " & Set項目名 & " )"
			SQLStr = SQLStr & " SELECT " & Product_Data.Gai_No & ",'" & Replace(手段名日本語, "'", "''") & "','" & Replace(手段名英語, "'", "''") & "','" & Replace(キー今回名, "'", "''") & "','" & Replace(設定項目名日本語, "'", "''") & "'," & Null_Check(RS_A.Fields.Item(4)) & ",''"
			SQLStr = SQLStr & "," & Null_Check(RS_A.Fields.Item(2)) & ",'"
			SQLStr = SQLStr & Replace(Null_Check(RS_A.Fields.Item(3)), "'", "''") & "',"
			SQLStr = SQLStr & CStr(T730_Seq_NO)

			EcoMDB.Conect.Execute(SQLStr)

			RS_A.MoveNext()
			T730_Seq_NO = T730_Seq_NO + 1
		Loop
		RS_A.Close()


		'質量,距離・積載率・負荷以外をTable_7よりセット

		SQLStr = " INSERT INTO "
		' Condenses the work table into T730: rows that match on every text column and on 区分 and
		' キー are merged, their amounts are summed, and the earliest sequence number is kept. For
		' example, rows with 量 3 and 5 and sequence numbers 7 and 12 become one row with 量 8 and
		' sequence number 7. 区分 and キー take part in the grouping but are not written out.
		SQLStr = SQLStr & " T730_製品ﾃﾞｰﾀｼｰﾄ_物流 ( 製品分類NO,手段日本語,手段英語,設定項目日本語,設定項目英語,量,説明,シーケンスNO )"

		SQLStr = SQLStr & " SELECT "
		SQLStr = SQLStr & " 製品分類NO,手段日本語,手段英語,設定項目日本語,設定項目英語,Sum(量),説明,First(シーケンスNO)"

		SQLStr = SQLStr & " From TW730_製品ﾃﾞｰﾀｼｰﾄ_物流"

		SQLStr = SQLStr & " GROUP BY 製品分類NO,手段日本語,手段英語,設定項目日本語,設定項目英語,説明,区分,キー"

		' The HAVING clause leaves out mass, distance, load rate and load (kg･km). Those items are
		' copied separately below without merging.
		SQLStr = SQLStr & " HAVING "
		SQLStr = SQLStr & " 設定項目日本語 <> '質量(kg)' And "
		SQLStr = SQLStr & " 設定項目日本語 <> '距離(km)' And "
		SQLStr = SQLStr & " 設定項目日本語 <> '積載率(%w)' And "
		SQLStr = SQLStr & " 設定項目日本語 <> '負荷(kg･km)' "

		SQLStr = SQLStr & " ORDER BY First(シーケンスNO)"

		EcoMDB.Conect.Execute(SQLStr)

		' The four items excluded above are copied one row for each work row, keeping their
		' amounts and sequence numbers. Two distance rows therefore stay two rows in T730.
		SQLStr = " INSERT INTO "
		SQLStr = SQLStr & " T730_製品ﾃﾞｰﾀｼｰﾄ_物流 ( 製品分類NO,手段日本語,手段英語,設定項目日本語,設定項目英語,量,説明,シーケンスNO )"

		SQLStr = SQLStr & " SELECT "
		SQLStr = SQLStr & " 製品分類NO,手段日本語,手段英語,設定項目日本語,設定項目英語,量,説明,シーケンスNO"

		SQLStr = SQLStr & " From TW730_製品ﾃﾞｰﾀｼｰﾄ_物流"

		SQLStr = SQLStr & " WHERE "
		SQLStr = SQLStr & " 設定項目日本語 = '質量(kg)' Or "
		SQLStr = SQLStr & " 設定項目日本語 = '距離(km)' Or "
		SQLStr = SQLStr & " 設定項目日本語 = '積載率(%w)' Or "
		SQLStr = SQLStr & " 設定項目日本語 = '負荷(kg･km)' "

		SQLStr = SQLStr & " ORDER BY "
		SQLStr = SQLStr & " シーケンスNO"

		EcoMDB.Conect.Execute(SQLStr)

		' The file columns leave out 区分, キー and シーケンスNO. シーケンスNO is passed to File_Output
		' separately as its last argument.
		Set項目名 = "製品分類NO,手段日本語,手段英語,設定項目日本語,設定項目英語,量,説明"
		' The file is written with tab separators from the finished T730, after both inserts have
		' run.
		Call Table計算.File_Output("T730_製品ﾃﾞｰﾀｼｰﾄ_物流", Set項目名, vbTab, "T730", "シーケンスNO")

	End Function

End Class
