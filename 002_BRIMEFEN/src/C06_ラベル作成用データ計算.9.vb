Imports BRIMEFEN.General
Imports BRIMEFEN.General.M01_TableNAME
Imports BRIMEFEN.General.M08_KeijouNO

Partial Public Class C06_ラベル作成用データ計算
    ''' <summary>
    ''' Rebuilds TW720 from the product, site, logistics, use, disposal and recycling sheets of
    ''' Product_Data.Gai_No. It then merges TW720 into T720 and writes T720 out as tab-separated
    ''' text.
    ''' </summary>
    Private Function 製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費テーブル作成() As Integer
		' 最大行番号 serves only as the 1-to-5 counter in the logistics condition loop. It is reset to
		' 1 just before that loop, so earlier sections never affect it.
		Dim 最大行番号 As Short
		Dim フィールド名称 As String
		Dim rs As ADODB.Recordset
		Dim sql文 As String
		Dim 手法 As String
		' 順序 is one running sequence shared by all six sources and by the 加工/組立 step. The two T720
		' inserts at the end read the シーケンスNO it produces, and the file output is given シーケンスNO as
		' its last argument.
		Dim 順序 As Short
		Dim 区分日本語 As String
		Dim 区分英語 As String
		Dim 内訳項目日本語 As String
		Dim 内訳項目英語 As String
		'TW720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費 テーブル削除
		処理経過表示更新("TW720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費テーブル削除")
		' Both tables are emptied first so that a rerun does not add to rows from an earlier run.
		Call Table計算.Table_Data_Delete("TW720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費")
		'T720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費 テーブル削除
		処理経過表示更新("T720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費テーブル削除")
		' The T720 rows are rebuilt only from TW720 at the end of this function, so emptying T720
		' here keeps it from holding rows for a different 製品分類NO.
		Call Table計算.Table_Data_Delete("T720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費")

		順序 = 1
		' Rows are selected by joining the sheet, item and weight tables on 製品用シート名称NO, and item
		' シーケンスNO to weight 製品DS項目NO, for the current Gai_No and product stage. Fields come back
		' as 0 区分, 1 製品DS項目キー and 2 summed weight.
		sql文 = " SELECT TT_製品用シート_製品DS項目.区分,TT_製品用シート_製品DS項目.製品DS項目キー,Sum(TT_製品用シート_重量.重量)"
		sql文 = sql文 _
			   & " From TT_製品用シート,TT_製品用シート_製品DS項目,TT_製品用シート_重量"
		sql文 = sql文 & " Where "
		sql文 = sql文 _
			   & " TT_製品用シート.製品分類NO = " & Product_Data.Gai_No & " And "
		sql文 = sql文 _
			   & " TT_製品用シート.計上ステージNO = " & Keijou_NO_Seihin & " And "
		sql文 = sql文 _
			   & " TT_製品用シート.製品用シート名称NO = TT_製品用シート_製品DS項目.製品用シート名称NO And "
		sql文 = sql文 _
			   & " TT_製品用シート_製品DS項目.製品用シート名称NO = TT_製品用シート_重量.製品用シート名称NO And "
		sql文 = sql文 _
			   & " TT_製品用シート_製品DS項目.シーケンスNO = TT_製品用シート_重量.製品DS項目NO"
		sql文 = sql文 _
			   & " GROUP BY "
		sql文 = sql文 _
			   & " TT_製品用シート_製品DS項目.区分,TT_製品用シート_製品DS項目.製品DS項目キー"
		' Groups are ordered by the first sheet sequence number in each group, which keeps the
		' sheet's own order.
		sql文 = sql文 _
			   & " ORDER BY First(TT_製品用シート_製品DS項目.シーケンスNO)"

		rs = New ADODB.Recordset
		' The last argument 1 is the ADO adCmdText option, so the string is run as SQL text. The
		' same call is used for each query below.
		rs.Open(sql文, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 1)
		フィールド名称 = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"
		' Each grouped row becomes one TW720 insert, and 順序 is incremented after each one so the
		' rows keep the query's order.
		Do Until rs.EOF
			Dim 配列() As String
			配列 = C06_KMST.GetName(CInt(Null_Check(rs.Fields(0))), Null_Check(rs.Fields(1)))
			If IsNothing(配列) = False Then
				区分英語 = 配列(0)
				区分日本語 = 配列(1)
			Else
				区分英語 = ""
				区分日本語 = ""
			End If
			手法 = "消費"
			' If TM_データ区分 has no 消費 row, the English label falls back to "Consumption".
			sql文 = " SELECT データ区分英語 From TM_データ区分 WHERE データ区分 = '消費'"
			' The lookup text does not depend on the current row, so every iteration reads the
			' same TM_データ区分 row.
			Dim rs2 As New ADODB.Recordset
			rs2.Open(sql文, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 1)
			' With a keyset cursor RecordCount is the row count, so a nonzero value means a 消費 row
			' exists. Only its first field is read.
			If rs2.RecordCount <> 0 Then
				内訳項目日本語 = Null_Check(rs2.Fields(0))
			Else
				内訳項目日本語 = "Consumption"
			End If
			rs2.Close()
			' Text values have single quotes doubled for the Jet literal. Numeric fields are
			' concatenated without quotes.
			sql文 = " INSERT INTO TW720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費 ( " & フィールド名称 & " )"
			' An empty weight would leave ",," in the SELECT list, so 0 is written as the quantity
			' instead.
			If Null_Check(rs.Fields(2)) = "" Then
				' The literals fill the ten columns of フィールド名称 by position: Gai_No, 手法, the
				' looked-up label, GetName elements 0 and 1, quantity 0, an empty 説明, then 区分, the
				' key and 順序.
				sql文 = sql文 & " SELECT " & Product_Data.Gai_No & ",'" & 手法 & "','" & Replace(内訳項目日本語, "'", "''") & "','" & Replace(区分英語, "'", "''") & "','" & Replace(区分日本語, "'", "''") & "',0,''," _
					  & Null_Check(rs.Fields(0)) _
					  & ",'" _
					  & Replace(Null_Check(rs.Fields(1)), "'", "''") _
					  & "'," & 順序
			Else
				' This is the same column layout as the empty-weight branch, with the summed
				' weight written unquoted as 量.
				sql文 = sql文 & " SELECT " & Product_Data.Gai_No & ",'" & 手法 & "','" & Replace(内訳項目日本語, "'", "''") & "','" & Replace(区分英語, "'", "''") & "','" & Replace(区分日本語, "'", "''") & "'," _
					  & Null_Check(rs.Fields(2)) _
					  & ",''," _
					  & Null_Check(rs.Fields(0)) _
					  & ",'" _
					  & Replace(Null_Check(rs.Fields(1)), "'", "''") _
					  & "'," & 順序
			End If
			' The INSERT has a SELECT of literals and no FROM, so each Execute adds one row.
			EcoMDB.Conect.Execute(sql文)
			rs.MoveNext()
			順序 = 順序 + 1
		Loop
		rs.Close()
		処理経過表示更新("加工、組立データをセット")
		順序 = 計算Table_7.T7XX_Kakou_Kumi_Table_Create("TW720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費", フィールド名称, Keijou_NO_Seihin, 順序)

		'１）サイトの消耗品を計上
		sql文 = " SELECT "
		' Fields are 0 class name, 1 English class name, 2 区分, 3 名称項目キー and 4 summed 台. Fields 2
		' and 3 feed GetName and are also stored in the 区分 and キー columns.
		sql文 = sql文 & " TM_サイト消耗品分類.サイト消耗品分類, "
		sql文 = sql文 & " TM_サイト消耗品分類.サイト消耗品分類英語, "
		sql文 = sql文 & " TT_サイト用シート_サイト消耗品.区分, "
		sql文 = sql文 & " TT_サイト用シート_サイト消耗品.名称項目キー, "
		' 台 is summed per consumable class, 区分 and key across all matching site sheets.
		sql文 = sql文 & " Sum(TT_サイト用シート_サイト消耗品.台) "
		sql文 = sql文 & " From "
		sql文 = sql文 & " TT_サイト用シート_サイト消耗品,TM_サイト消耗品分類,TT_サイト用シート"
		sql文 = sql文 & " Where "
		sql文 = sql文 & " TT_サイト用シート_サイト消耗品.サイト消耗品分類NO = TM_サイト消耗品分類.サイト消耗品分類NO And "
		sql文 = sql文 & " TT_サイト用シート.製品分類NO = " & Product_Data.Gai_No & " And "
		sql文 = sql文 & " TT_サイト用シート.サイト用シート名称NO = TT_サイト用シート_サイト消耗品.サイト用シート名称NO And "
		' Site, logistics, use, disposal and recycling sheets count both the material and product
		' stages. The product sheet query counts only the product stage.
		sql文 = sql文 & " (TT_サイト用シート.計上ステージNO = " & Keijou_NO_Zairyo & " OR "
		sql文 = sql文 & " TT_サイト用シート.計上ステージNO = " & Keijou_NO_Seihin & ")"
		sql文 = sql文 & " GROUP BY "
		sql文 = sql文 & " TM_サイト消耗品分類.サイト消耗品分類, "
		sql文 = sql文 & " TM_サイト消耗品分類.サイト消耗品分類英語, "
		sql文 = sql文 & " TT_サイト用シート_サイト消耗品.区分, "
		sql文 = sql文 & " TT_サイト用シート_サイト消耗品.名称項目キー"
		sql文 = sql文 & " ORDER BY "
		' First(行番号) orders each group by the row number Jet returns first for it, so groups
		' follow the sheet's row layout.
		sql文 = sql文 & " First(TT_サイト用シート_サイト消耗品.行番号)"

		rs = New ADODB.Recordset
		rs.Open(sql文, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 1)
		フィールド名称 = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"
		' Here the consumable class names go into 区分日本語 and 区分英語, and GetName's pair goes into the
		' next two columns.
		Do Until rs.EOF
			Dim 配列() As String
			配列 = C06_KMST.GetName(CInt(Null_Check(rs.Fields(2))), Null_Check(rs.Fields(3)))

			If IsNothing(配列) = False Then
				区分英語 = 配列(0)
				区分日本語 = 配列(1)
			Else
				区分英語 = ""
				区分日本語 = ""
			End If
			' 台 (field 4) is written unquoted as 量, followed by an empty 説明, 区分, the key text and
			' 順序.
			sql文 = " INSERT INTO TW720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費 ( " & フィールド名称 & " )"
			sql文 = sql文 & " SELECT " & Product_Data.Gai_No & ",'" _
				  & Replace(Null_Check(rs.Fields(0)), "'", "''") _
				  & "','" _
				  & Replace(Null_Check(rs.Fields(1)), "'", "''") _
				  & "','" & Replace(区分英語, "'", "''") & "','" & Replace(区分日本語, "'", "''") & "'," _
				  & Null_Check(rs.Fields(4))
			sql文 = sql文 & ",'',"
			sql文 = sql文 & Null_Check(rs.Fields(2))
			sql文 = sql文 & ",'"
			sql文 = sql文 & Replace(Null_Check(rs.Fields(3)), "'", "''")
			sql文 = sql文 & "'," & 順序
			EcoMDB.Conect.Execute(sql文)
			rs.MoveNext()
			順序 = 順序 + 1
		Loop
		rs.Close()
		処理経過表示更新("物流データよりT720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費データ作成")
		' 3)物流シートより
		sql文 = " SELECT "
		' Fields 0 to 4 have the same layout as the other sections, but 量 is the raw row amount,
		' not a sum, because this query has no GROUP BY.
		sql文 = sql文 & " TM_データ区分.データ区分, "
		sql文 = sql文 & " TM_データ区分.データ区分英語, "
		sql文 = sql文 & " TT_物流シート_物流データ.区分, "
		sql文 = sql文 & " TT_物流シート_物流データ.名称項目キー, "
		sql文 = sql文 & " TT_物流シート_物流データ.量, "
		sql文 = sql文 & " TT_物流シート_物流データ.データ区分NO"
		sql文 = sql文 & " From "
		sql文 = sql文 & " TT_物流シート,TT_物流シート_物流データ,TM_データ区分"
		sql文 = sql文 & " Where "
		sql文 = sql文 & " TT_物流シート.物流シート名称NO = TT_物流シート_物流データ.物流シート名称NO And "
		sql文 = sql文 & " TT_物流シート.製品分類NO = " & Product_Data.Gai_No & " And "
		sql文 = sql文 & " (TT_物流シート.計上ステージNO = " & Keijou_NO_Zairyo & " OR "
		sql文 = sql文 & " TT_物流シート.計上ステージNO = " & Keijou_NO_Seihin & ") AND "
		sql文 = sql文 & " TT_物流シート_物流データ.データ区分NO = TM_データ区分.データ区分NO And "
		' Rows are not grouped here, so each matching logistics row is read on its own, ordered by
		' sheet and then row.
		sql文 = sql文 & " TT_物流シート_物流データ.データ区分NO = " & Jouken_NO
		sql文 = sql文 & " ORDER BY TT_物流シート.物流シート名称NO, TT_物流シート_物流データ.行番号"

		rs = New ADODB.Recordset
		rs.Open(sql文, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 1)
		フィールド名称 = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"
		最大行番号 = 1
		' 順序 for this section starts where the site consumables ended, so the condition rows fall
		' between them and the summed logistics rows.
		Do Until rs.EOF

			' Only every fifth condition row is written: the counter runs 1 to 5 and resets. With
			' twelve rows, rows 5 and 10 are inserted. 順序 still advances on every row, so the
			' inserted rows get start+4 and start+9.
			If 最大行番号 = 5 Then
				' Unlike the other loops, GetName's pair goes to the 内訳項目 columns, and the
				' TM_データ区分 names fill 区分日本語 and 区分英語.
				Dim 配列() As String
				配列 = C06_KMST.GetName(CInt(Null_Check(rs.Fields(2))), Null_Check(rs.Fields(3)))

				If IsNothing(配列) = False Then
					内訳項目英語 = 配列(0)
					内訳項目日本語 = 配列(1)
				Else
					内訳項目英語 = ""
					内訳項目日本語 = ""
				End If
				区分日本語 = Null_Check(rs.Fields(0))
				区分英語 = Null_Check(rs.Fields(1))
				' The column order matches フィールド名称, so 量 comes from field 4 and 区分 and キー from
				' fields 2 and 3.
				sql文 = " INSERT INTO TW720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費 ( " & フィールド名称 & " )"
				sql文 = sql文 & " SELECT " & Product_Data.Gai_No & ",'" _
					  & Replace(区分日本語, "'", "''") _
					  & "','" _
					  & Replace(区分英語, "'", "''") _
					  & "','" & Replace(内訳項目英語, "'", "''") & "','" & Replace(内訳項目日本語, "'", "''") & "'," _
					  & Null_Check(rs.Fields(4))
				sql文 = sql文 & ",'',"
				sql文 = sql文 & Null_Check(rs.Fields(2))
				sql文 = sql文 & ",'"
				sql文 = sql文 & Replace(Null_Check(rs.Fields(3)), "'", "''")
				sql文 = sql文 & "'," & 順序
				EcoMDB.Conect.Execute(sql文)
			End If
			' The counter is reset after a fifth row whether or not that row was written, so the
			' stride never drifts.
			If 最大行番号 = 5 Then
				最大行番号 = 1
			Else
				最大行番号 = 最大行番号 + 1
			End If
			rs.MoveNext()
			順序 = 順序 + 1
		Loop
		rs.Close()

		' 3)物流シートより
		sql文 = " SELECT "
		' This second logistics pass sums 量 per data class, 区分 and key across all matching
		' logistics sheets of either stage.
		sql文 = sql文 & " TM_データ区分.データ区分, "
		sql文 = sql文 & " TM_データ区分.データ区分英語, "
		sql文 = sql文 & " TT_物流シート_物流データ.区分, "
		sql文 = sql文 & " TT_物流シート_物流データ.名称項目キー, "
		' Field 4 is the summed amount. The loop below writes it in the 量 position, as in the site
		' section.
		sql文 = sql文 & " Sum(TT_物流シート_物流データ.量)"
		sql文 = sql文 & " From "
		sql文 = sql文 & " TT_物流シート,TT_物流シート_物流データ,TM_データ区分"
		sql文 = sql文 & " Where "
		sql文 = sql文 & " TT_物流シート_物流データ.データ区分NO = TM_データ区分.データ区分NO And "
		sql文 = sql文 & " TT_物流シート.物流シート名称NO = TT_物流シート_物流データ.物流シート名称NO And "
		sql文 = sql文 & " TT_物流シート.製品分類NO = " & Product_Data.Gai_No & " And "
		sql文 = sql文 & " (TT_物流シート.計上ステージNO = " & Keijou_NO_Zairyo & " OR "
		sql文 = sql文 & " TT_物流シート.計上ステージNO = " & Keijou_NO_Seihin & ") AND "
		' This excludes Jouken_NO and Haisyutsu_NO and keeps only グループコード 1. The condition rows
		' inserted above are therefore not counted again here.
		sql文 = sql文 & " TT_物流シート_物流データ.グループコード = 1 And "
		' Both exclusions and the グループコード test must hold together, so a row is summed only when it
		' is グループコード 1 and neither excluded class.
		sql文 = sql文 & " TT_物流シート_物流データ.データ区分NO <> " & Haisyutsu_NO & " And "
		sql文 = sql文 & " TT_物流シート_物流データ.データ区分NO <> " & Jouken_NO
		sql文 = sql文 & " GROUP BY "
		sql文 = sql文 & " TM_データ区分.データ区分, "
		sql文 = sql文 & " TM_データ区分.データ区分英語, "
		sql文 = sql文 & " TT_物流シート_物流データ.区分, "
		sql文 = sql文 & " TT_物流シート_物流データ.名称項目キー"
		sql文 = sql文 & " ORDER BY "
		sql文 = sql文 & " First(TT_物流シート_物流データ.行番号)"

		rs = New ADODB.Recordset
		rs.Open(sql文, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 1)
		フィールド名称 = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"
		' Each grouped logistics row becomes one insert, and 順序 continues from the condition loop
		' above.
		Do Until rs.EOF
			Dim 配列() As String
			配列 = C06_KMST.GetName(CInt(Null_Check(rs.Fields(2))), Null_Check(rs.Fields(3)))

			If IsNothing(配列) = False Then
				区分英語 = 配列(0)
				区分日本語 = 配列(1)
			Else
				区分英語 = ""
				区分日本語 = ""
			End If
			sql文 = " INSERT INTO TW720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費 ( " & フィールド名称 & " )"
			sql文 = sql文 & " SELECT " & Product_Data.Gai_No & ",'" _
				  & Replace(Null_Check(rs.Fields(0)), "'", "''") _
				  & "','" _
				  & Replace(Null_Check(rs.Fields(1)), "'", "''") _
				  & "','" & Replace(区分英語, "'", "''") & "','" & Replace(区分日本語, "'", "''") & "'," _
				  & Null_Check(rs.Fields(4))
			sql文 = sql文 & ",'',"
			sql文 = sql文 & Null_Check(rs.Fields(2))
			sql文 = sql文 & ",'"
			sql文 = sql文 & Replace(Null_Check(rs.Fields(3)), "'", "''")
			sql文 = sql文 & "'," & 順序
			EcoMDB.Conect.Execute(sql文)
			rs.MoveNext()
			順序 = 順序 + 1
		Loop
		rs.Close()
		' 2)使用データより
		処理経過表示更新("使用データよりT720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費データ作成")
		sql文 = " SELECT "
		' The use, disposal and recycling queries share this layout: fields 0 and 1 are the
		' data-class names, 2 and 3 are 区分 and key, and 4 is the summed 量.
		sql文 = sql文 & " TM_データ区分.データ区分, "
		sql文 = sql文 & " TM_データ区分.データ区分英語, "
		sql文 = sql文 & " TT_使用シート_使用データ.区分, "
		sql文 = sql文 & " TT_使用シート_使用データ.名称項目キー, "
		sql文 = sql文 & " Sum(TT_使用シート_使用データ.量)"
		sql文 = sql文 & " From "
		sql文 = sql文 & " TT_使用シート,TT_使用シート_使用データ,TM_データ区分"
		sql文 = sql文 & " Where "
		sql文 = sql文 & " TT_使用シート.製品分類NO = " & Product_Data.Gai_No & " And "
		sql文 = sql文 & " (TT_使用シート.計上ステージNO = " & Keijou_NO_Zairyo & " OR "
		sql文 = sql文 & " TT_使用シート.計上ステージNO = " & Keijou_NO_Seihin & ") AND "
		sql文 = sql文 & " TT_使用シート.使用シート名称NO = TT_使用シート_使用データ.使用シート名称NO And "
		sql文 = sql文 & " TT_使用シート_使用データ.データ区分NO = TM_データ区分.データ区分NO And "
		' Use, disposal and recycling rows exclude only Haisyutsu_NO, so condition rows from these
		' sheets are still summed with the rest.
		sql文 = sql文 & " TT_使用シート_使用データ.データ区分NO <> " & Haisyutsu_NO
		sql文 = sql文 & " GROUP BY "
		' 製品分類NO is fixed to Gai_No by the WHERE clause, so grouping on it does not split any
		' group.
		sql文 = sql文 & " TT_使用シート.製品分類NO, "
		sql文 = sql文 & " TM_データ区分.データ区分, "
		sql文 = sql文 & " TM_データ区分.データ区分英語, "
		sql文 = sql文 & " TT_使用シート_使用データ.区分, "
		sql文 = sql文 & " TT_使用シート_使用データ.名称項目キー"
		sql文 = sql文 & " ORDER BY "
		sql文 = sql文 & " First(TT_使用シート_使用データ.行番号)"

		rs = New ADODB.Recordset
		rs.Open(sql文, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 1)
		フィールド名称 = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"
		' These rows follow the logistics rows in 順序, and the disposal and recycling rows follow
		' them in turn.
		Do Until rs.EOF
			Dim 配列() As String
			配列 = C06_KMST.GetName(CInt(Null_Check(rs.Fields(2))), Null_Check(rs.Fields(3)))

			If IsNothing(配列) = False Then
				区分英語 = 配列(0)
				区分日本語 = 配列(1)
			Else
				区分英語 = ""
				区分日本語 = ""
			End If
			sql文 = " INSERT INTO TW720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費 ( " & フィールド名称 & " )"
			sql文 = sql文 & " SELECT " & Product_Data.Gai_No & ",'" _
					  & Replace(Null_Check(rs.Fields(0)), "'", "''") _
					  & "','" _
					  & Replace(Null_Check(rs.Fields(1)), "'", "''") _
					  & "','" & Replace(区分英語, "'", "''") & "','" & Replace(区分日本語, "'", "''") & "'," _
					  & Null_Check(rs.Fields(4))
			sql文 = sql文 & ",'',"
			sql文 = sql文 & Null_Check(rs.Fields(2))
			sql文 = sql文 & ",'"
			sql文 = sql文 & Replace(Null_Check(rs.Fields(3)), "'", "''")
			sql文 = sql文 & "'," & 順序
			EcoMDB.Conect.Execute(sql文)
			rs.MoveNext()
			順序 = 順序 + 1
		Loop
		rs.Close()
		処理経過表示更新("廃棄データよりT720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費データ作成")
		' Disposal rows use the same stage filter and Haisyutsu_NO exclusion as the use rows.
		sql文 = " SELECT "
		sql文 = sql文 & " TM_データ区分.データ区分, "
		sql文 = sql文 & " TM_データ区分.データ区分英語, "
		sql文 = sql文 & " TT_廃棄シート_廃棄データ.区分, "
		sql文 = sql文 & " TT_廃棄シート_廃棄データ.名称項目キー, "
		sql文 = sql文 & " Sum(TT_廃棄シート_廃棄データ.量)"
		sql文 = sql文 & " From "
		sql文 = sql文 & " TT_廃棄シート,TT_廃棄シート_廃棄データ,TM_データ区分"
		sql文 = sql文 & " Where "
		sql文 = sql文 & " TT_廃棄シート.製品分類NO = " & Product_Data.Gai_No & " And "
		sql文 = sql文 & " (TT_廃棄シート.計上ステージNO = " & Keijou_NO_Zairyo & " OR "
		sql文 = sql文 & " TT_廃棄シート.計上ステージNO = " & Keijou_NO_Seihin & ") AND "
		sql文 = sql文 & " TT_廃棄シート.廃棄シート名称NO = TT_廃棄シート_廃棄データ.廃棄シート名称NO And "
		sql文 = sql文 & " TT_廃棄シート_廃棄データ.データ区分NO = TM_データ区分.データ区分NO And "
		sql文 = sql文 & " TT_廃棄シート_廃棄データ.データ区分NO <> " & Haisyutsu_NO
		sql文 = sql文 & " GROUP BY "
		sql文 = sql文 & " TT_廃棄シート.製品分類NO, "
		sql文 = sql文 & " TM_データ区分.データ区分, "
		sql文 = sql文 & " TM_データ区分.データ区分英語, "
		sql文 = sql文 & " TT_廃棄シート_廃棄データ.区分, "
		sql文 = sql文 & " TT_廃棄シート_廃棄データ.名称項目キー"
		sql文 = sql文 & " ORDER BY "
		sql文 = sql文 & " First(TT_廃棄シート_廃棄データ.行番号)"

		rs = New ADODB.Recordset
		rs.Open(sql文, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 1)
		フィールド名称 = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"
		' The loop body is the same as the use loop, so the two must be kept in step if the column
		' list changes.
		Do Until rs.EOF
			Dim 配列() As String
			配列 = C06_KMST.GetName(CInt(Null_Check(rs.Fields(2))), Null_Check(rs.Fields(3)))

			If IsNothing(配列) = False Then
				区分英語 = 配列(0)
				区分日本語 = 配列(1)
			Else
				区分英語 = ""
				区分日本語 = ""
			End If
			sql文 = " INSERT INTO TW720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費 ( " & フィールド名称 & " )"
			sql文 = sql文 & " SELECT " & Product_Data.Gai_No & ",'" _
				  & Replace(Null_Check(rs.Fields(0)), "'", "''") _
				  & "','" _
				  & Replace(Null_Check(rs.Fields(1)), "'", "''") _
				  & "','" & Replace(区分英語, "'", "''") & "','" & Replace(区分日本語, "'", "''") & "'," _
				  & Null_Check(rs.Fields(4))
			sql文 = sql文 & ",'',"
			sql文 = sql文 & Null_Check(rs.Fields(2))
			sql文 = sql文 & ",'"
			sql文 = sql文 & Replace(Null_Check(rs.Fields(3)), "'", "''")
			sql文 = sql文 & "'," & 順序
			EcoMDB.Conect.Execute(sql文)
			rs.MoveNext()
			順序 = 順序 + 1
		Loop
		rs.Close()

		処理経過表示更新("リサイクルデータよりT720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費データ作成")
		' Recycling is the last source, so its final 順序 value is the highest シーケンスNO in TW720.
		sql文 = " SELECT "
		sql文 = sql文 & " TM_データ区分.データ区分, "
		sql文 = sql文 & " TM_データ区分.データ区分英語, "
		sql文 = sql文 & " TT_リサイクルシート_リサイクルデータ.区分, "
		sql文 = sql文 & " TT_リサイクルシート_リサイクルデータ.名称項目キー, "
		sql文 = sql文 & " SUM(TT_リサイクルシート_リサイクルデータ.量)"
		sql文 = sql文 & " FROM "
		sql文 = sql文 & " TT_リサイクルシート,TT_リサイクルシート_リサイクルデータ,TM_データ区分"
		sql文 = sql文 & " WHERE "
		sql文 = sql文 & " TT_リサイクルシート.製品分類NO = " & Product_Data.Gai_No & " And "
		sql文 = sql文 & " (TT_リサイクルシート.計上ステージNO = " & Keijou_NO_Zairyo & " OR "
		sql文 = sql文 & " TT_リサイクルシート.計上ステージNO = " & Keijou_NO_Seihin & ") AND "
		sql文 = sql文 & " TT_リサイクルシート.リサイクルシート名称NO = TT_リサイクルシート_リサイクルデータ.リサイクルシート名称NO And "
		sql文 = sql文 & " TT_リサイクルシート_リサイクルデータ.データ区分NO = TM_データ区分.データ区分NO And "
		sql文 = sql文 & " TT_リサイクルシート_リサイクルデータ.データ区分NO <> " & Haisyutsu_NO
		sql文 = sql文 & " GROUP BY "
		sql文 = sql文 & " TT_リサイクルシート.製品分類NO, "
		sql文 = sql文 & " TM_データ区分.データ区分, "
		sql文 = sql文 & " TM_データ区分.データ区分英語, "
		sql文 = sql文 & " TT_リサイクルシート_リサイクルデータ.区分, "
		sql文 = sql文 & " TT_リサイクルシート_リサイクルデータ.名称項目キー"
		sql文 = sql文 & " ORDER BY "
		sql文 = sql文 & " FIRST(TT_リサイクルシート_リサイクルデータ.行番号)"

		rs = New ADODB.Recordset
		rs.Open(sql文, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 1)
		フィールド名称 = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"
		' The recycling rows are inserted with the same column mapping as the use and disposal
		' rows.
		Do Until rs.EOF
			Dim 配列() As String
			配列 = C06_KMST.GetName(CInt(Null_Check(rs.Fields(2))), Null_Check(rs.Fields(3)))

			If IsNothing(配列) = False Then
				区分英語 = 配列(0)
				区分日本語 = 配列(1)
			Else
				区分英語 = ""
				区分日本語 = ""
			End If
			sql文 = " INSERT INTO TW720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費 ( " & フィールド名称 & " )"
			sql文 = sql文 & " SELECT " & Product_Data.Gai_No & ",'" _
					  & Replace(Null_Check(rs.Fields(0)), "'", "''") _
					  & "','" _
					  & Replace(Null_Check(rs.Fields(1)), "'", "''") _
					  & "','" & Replace(区分英語, "'", "''") & "','" & Replace(区分日本語, "'", "''") & "'," _
					  & Null_Check(rs.Fields(4))
			sql文 = sql文 & ",'',"
			sql文 = sql文 & Null_Check(rs.Fields(2))
			sql文 = sql文 & ",'"
			sql文 = sql文 & Replace(Null_Check(rs.Fields(3)), "'", "''")
			sql文 = sql文 & "'," & 順序
			EcoMDB.Conect.Execute(sql文)
			rs.MoveNext()
			順序 = 順序 + 1
		Loop
		rs.Close()
		' W720_製品データシート_サイト_消費テーブルより 条件以外をT720に保存
		sql文 = " INSERT INTO "
		' Rows that are not 条件 are summed per group. For example, two rows with equal labels, 説明,
		' 区分 and キー with 量 3 and 2 become one T720 row with 量 5 and the First シーケンスNO of the
		' group.
		sql文 = sql文 & " T720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費 ( 製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,シーケンスNO )"
		sql文 = sql文 & " SELECT "
		sql文 = sql文 & " 製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,Sum(量),説明,First(シーケンスNO)"
		sql文 = sql文 & " From "
		sql文 = sql文 & " TW720_製品データシート_サイト_消費"
		sql文 = sql文 & " GROUP BY "
		' 区分 and キー are grouped on but not inserted, so rows with the same labels but different
		' keys stay separate T720 rows.
		sql文 = sql文 & " 製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,説明,区分,キー"
		' HAVING can test 区分日本語 because it is one of the GROUP BY columns.
		sql文 = sql文 & " HAVING 区分日本語 <> '条件' "
		sql文 = sql文 & " ORDER BY First(シーケンスNO)"
		EcoMDB.Conect.Execute(sql文)

		' W720_製品データシート_サイト_消費テーブルより 条件をT720に保存

		sql文 = " INSERT INTO "
		' The 条件 rows are copied one for one with their own 量 and シーケンスNO, unsummed. This keeps
		' each of them as a separate line.
		sql文 = sql文 & " T720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費 ( 製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,シーケンスNO )"
		sql文 = sql文 & " SELECT "
		sql文 = sql文 & " 製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,シーケンスNO"
		sql文 = sql文 & " From "
		sql文 = sql文 & " TW720_製品データシート_サイト_消費"
		sql文 = sql文 & " WHERE 区分日本語 = '条件' "
		sql文 = sql文 & " ORDER BY シーケンスNO"
		' This insert runs after the summed insert, so the 条件 rows are added to T720 after all
		' other rows.
		EcoMDB.Conect.Execute(sql文)

		'T720のファイル出力
		フィールド名称 = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明"
		' The seven named columns leave out シーケンスNO, 区分 and キー. シーケンスNO is passed only as the last
		' argument, next to the tab delimiter and the "T720" name.
		Call Table計算.File_Output("T720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費", フィールド名称, vbTab, "T720", "シーケンスNO")

	End Function

End Class
