' Builds the usage-stage product data sheet body for one product class (Product_Data.Gai_No) and
' stage (Keijou_NO_Shiyou), then writes it to a tab-separated file. After clearing both tables, it
' runs passes in a fixed order: product sheet weights, processing/assembly rows via 計算Table_7,
' site consumables, site emissions, two logistics passes and usage data. Each pass turns grouped
' source rows into TW740 work rows, with names from C06_KMST.GetName and a shared running
' Group_SEQ. The work rows are then merged into T740, and the output is handed to
' Table計算.File_Output along with シーケンスNO.
Option Strict Off
Option Explicit On

Imports ADODB
Partial Public Class C06_リサイクル用データ計算

	'=========================================================================
	' 機能 : T740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体テーブル作成
	'=========================================================================
	Private Function 製品ﾃﾞｰﾀｼｰﾄ_使用_本体テーブル作成() As Integer
		Dim SQL As String
		Dim WK_0, WK_1, WK_2, WK_3 As String
		Dim WK_Rec As Recordset
		Dim WK_Rec2 As Recordset
		Dim keys As String
		Dim ws() As String
		' Running sequence number shared by every pass below; as a Short it can hold at most
		' 32767, and VB raises an overflow exception if the count goes past that.
		Dim Group_SEQ As Short
		' Row counter for the first logistics pass; it cycles 1 to 5.
		Dim Grp_Cnt As Short
		Dim Kubun_Jpn, Kubun_Eng As String
		
		Call 処理経過表示更新("T740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体テーブル作成")
		' Both the work table and the final table are emptied first, so a rerun does not add to
		' rows left by an earlier run.
		Call Table計算.Table_Data_Delete("TW740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体")
		Call Table計算.Table_Data_Delete("T740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体")
		
		Group_SEQ = 1
		'製品ﾃﾞｰﾀｼｰﾄ項目
		SQL = " SELECT "
		' Totals the weight per 区分 and 製品DS項目キー over the product sheets of this class and stage,
		' joining weights to items by sheet number and item sequence number.
		SQL = SQL & " TT_製品用シート_製品DS項目.区分, "
		SQL = SQL & " TT_製品用シート_製品DS項目.製品DS項目キー, "
		SQL = SQL & " Sum(TT_製品用シート_重量.重量)"
		SQL = SQL & " From "
		SQL = SQL & " TT_製品用シート,TT_製品用シート_製品DS項目,TT_製品用シート_重量"
		SQL = SQL & " Where "
		SQL = SQL & " TT_製品用シート.製品分類NO = " & Product_Data.Gai_No & " And "
		SQL = SQL & " TT_製品用シート.計上ステージNO = " & Keijou_NO_Shiyou & " And "
		SQL = SQL & " TT_製品用シート.製品用シート名称NO = TT_製品用シート_製品DS項目.製品用シート名称NO And "
		SQL = SQL & " TT_製品用シート_製品DS項目.製品用シート名称NO = TT_製品用シート_重量.製品用シート名称NO And "
		SQL = SQL & " TT_製品用シート_製品DS項目.シーケンスNO = TT_製品用シート_重量.製品DS項目NO"
		SQL = SQL & " GROUP BY "
		SQL = SQL & " TT_製品用シート_製品DS項目.区分, "
		SQL = SQL & " TT_製品用シート_製品DS項目.製品DS項目キー"
		SQL = SQL & " ORDER BY "
		' First is an Access aggregate; sorting groups by their first sequence number keeps the
		' items in their input order.
		SQL = SQL & " First(TT_製品用シート_製品DS項目.シーケンスNO)"
		
		WK_Rec = New ADODB.Recordset
		WK_Rec.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
		
		' Column list for every work-table insert; the later passes assign the same text again.
		keys = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"
		
		While WK_Rec.EOF = False
			' GetName takes the 区分 and key; element 0 goes to the Japanese item column and element
			' 1 to the English one, and both are blank when it returns Nothing.
			ws = C06_KMST.GetName(CInt(Null_Check(WK_Rec.Fields(0))), Null_Check(WK_Rec.Fields(1)))
			If IsNothing(ws) = False Then
				WK_2 = ws(0)
				WK_3 = ws(1)
			Else
				WK_2 = ""
				WK_3 = ""
			End If
			
			' Every row of this pass is filed under the fixed category '消費'; its English name
			' comes from TM_データ区分, or "Consumption" if that table has no matching row.
			Kubun_Jpn = "消費"
			' The lookup is the same for every row, so each iteration gets the same English name.
			SQL = " SELECT データ区分英語 From TM_データ区分 WHERE データ区分 = '消費'"
			WK_Rec2 = New ADODB.Recordset
			WK_Rec2.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
			If WK_Rec2.RecordCount <> 0 Then
				Kubun_Eng = Null_Check(WK_Rec2.Fields(0))
			Else
				Kubun_Eng = "Consumption"
			End If
			WK_Rec2.Close()
			
			' The values are embedded as literals in an INSERT ... SELECT, and each text value has
			' its single quotes doubled so it stays inside its quotes.
			SQL = " INSERT INTO TW740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体 ( " & keys & " )"
			
			'値設定
			If Null_Check(WK_Rec.Fields(2)) = "" Then
				SQL = SQL & " SELECT "
				SQL = SQL & Product_Data.Gai_No
				SQL = SQL & ",'" & Replace(Kubun_Jpn, "'", "''") & "','" & Replace(Kubun_Eng, "'", "''") & "','" & Replace(WK_2, "'", "''") & "','" & Replace(WK_3, "'", "''")
				SQL = SQL & "',0,''," '量,説明
				SQL = SQL & Null_Check(WK_Rec.Fields(0)) '区分
				SQL = SQL & ",'" & Replace(Null_Check(WK_Rec.Fields(1)), "'", "''") & "'," 'キー
				SQL = SQL & CStr(Group_SEQ) 'シーケンスNO
			Else
				SQL = SQL & " SELECT "
				SQL = SQL & Product_Data.Gai_No
				SQL = SQL & ",'" & Replace(Kubun_Jpn, "'", "''") & "','" & Replace(Kubun_Eng, "'", "''") & "','" & Replace(WK_2, "'", "''") & "','" & Replace(WK_3, "'", "''") & "',"
				SQL = SQL & Null_Check(WK_Rec.Fields(2)) '量
				SQL = SQL & ",''," '説明
				SQL = SQL & Null_Check(WK_Rec.Fields(0)) '区分
				SQL = SQL & ",'" & Replace(Null_Check(WK_Rec.Fields(1)), "'", "''") & "'," 'キー
				SQL = SQL & CStr(Group_SEQ) 'シーケンスNO
			End If
			
			EcoMDB.Conect.Execute(SQL)
			WK_Rec.MoveNext()
			' The sequence rises once per inserted row, so the next pass continues the numbering.
			Group_SEQ = Group_SEQ + 1
		End While
		WK_Rec.Close()
		
		Call 処理経過表示更新("加工、組立データをセット作成")
		'加工、組立テーブルより　TW740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体データをセット
		Group_SEQ = 計算Table_7.T7XX_Kakou_Kumi_Table_Create("TW740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体", keys, Keijou_NO_Shiyou, Group_SEQ)
		
		'75:サイト用シート_サイト消耗品
		SQL = " SELECT "
		' Sums 台 per site consumable category (Japanese and English), 区分 and key; the category
		' names go straight into the 区分 columns.
		SQL = SQL & " TM_サイト消耗品分類.サイト消耗品分類, "
		SQL = SQL & " TM_サイト消耗品分類.サイト消耗品分類英語, "
		SQL = SQL & " TT_サイト用シート_サイト消耗品.区分, "
		SQL = SQL & " TT_サイト用シート_サイト消耗品.名称項目キー, "
		SQL = SQL & " Sum(TT_サイト用シート_サイト消耗品.台)"
		SQL = SQL & " From "
		SQL = SQL & " TT_サイト用シート,TT_サイト用シート_サイト消耗品,TM_サイト消耗品分類"
		SQL = SQL & " Where "
		SQL = SQL & " TT_サイト用シート.製品分類NO = " & Product_Data.Gai_No & " And "
		SQL = SQL & " TT_サイト用シート.計上ステージNO = " & Keijou_NO_Shiyou & " And "
		SQL = SQL & " TT_サイト用シート.サイト用シート名称NO = TT_サイト用シート_サイト消耗品.サイト用シート名称NO And "
		SQL = SQL & " TT_サイト用シート_サイト消耗品.サイト消耗品分類NO = TM_サイト消耗品分類.サイト消耗品分類NO"
		SQL = SQL & " GROUP BY "
		SQL = SQL & " TM_サイト消耗品分類.サイト消耗品分類, "
		SQL = SQL & " TM_サイト消耗品分類.サイト消耗品分類英語, "
		SQL = SQL & " TT_サイト用シート_サイト消耗品.区分, "
		SQL = SQL & " TT_サイト用シート_サイト消耗品.名称項目キー"
		SQL = SQL & " ORDER BY "
		SQL = SQL & " First(TT_サイト用シート_サイト消耗品.行番号)"
		
		WK_Rec = New ADODB.Recordset
		WK_Rec.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
		
		keys = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"
		
		While WK_Rec.EOF = False
			' In this query 区分 and key are fields 2 and 3, not 0 and 1 as in the first pass.
			ws = C06_KMST.GetName(CInt(Null_Check(WK_Rec.Fields(2))), Null_Check(WK_Rec.Fields(3)))
			If IsNothing(ws) = False Then
				WK_2 = ws(0)
				WK_3 = ws(1)
			Else
				WK_2 = ""
				WK_3 = ""
			End If
			
			Kubun_Jpn = Null_Check(WK_Rec.Fields(0))
			Kubun_Eng = Null_Check(WK_Rec.Fields(1))
			
			SQL = " INSERT INTO TW740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体 ( " & keys & " )"
			
			'値設定
			SQL = SQL & " SELECT "
			SQL = SQL & Product_Data.Gai_No
			SQL = SQL & ",'" & Replace(Kubun_Jpn, "'", "''") & "','" & Replace(Kubun_Eng, "'", "''") & "','" & Replace(WK_2, "'", "''") & "','" & Replace(WK_3, "'", "''") & "'"
			' The quantity is embedded without the empty check used in the first pass.
			SQL = SQL & "," & Null_Check(WK_Rec.Fields(4)) '量
			SQL = SQL & ",''" '説明
			SQL = SQL & "," & Null_Check(WK_Rec.Fields(2)) '区分
			SQL = SQL & ",'" & Replace(Null_Check(WK_Rec.Fields(3)), "'", "''") & "'," 'キー
			SQL = SQL & CStr(Group_SEQ) 'シーケンスNO
			
			EcoMDB.Conect.Execute(SQL)
			WK_Rec.MoveNext()
			Group_SEQ = Group_SEQ + 1
		End While
		WK_Rec.Close()
		
		':サイト排出物 76 
		Call 処理経過表示更新("サイト排出物用入力データよりT740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体データ作成")
		SQL = " SELECT "
		' Site emissions follow the same shape and field positions as the consumables pass.
		SQL = SQL & " TM_サイト排出物分類.サイト排出物分類, "
		SQL = SQL & " TM_サイト排出物分類.サイト排出物分類英語, "
		SQL = SQL & " TT_サイト用シート_サイト排出物.区分, "
		SQL = SQL & " TT_サイト用シート_サイト排出物.名称項目キー, "
		SQL = SQL & " Sum(TT_サイト用シート_サイト排出物.台)"
		SQL = SQL & " From "
		SQL = SQL & " TT_サイト用シート,TT_サイト用シート_サイト排出物,TM_サイト排出物分類"
		SQL = SQL & " Where "
		SQL = SQL & " TT_サイト用シート.製品分類NO = " & Product_Data.Gai_No & " And "
		SQL = SQL & " TT_サイト用シート.計上ステージNO = " & Keijou_NO_Shiyou & " And "
		SQL = SQL & " TT_サイト用シート.サイト用シート名称NO = TT_サイト用シート_サイト排出物.サイト用シート名称NO And "
		SQL = SQL & " TT_サイト用シート_サイト排出物.サイト排出物分類NO = TM_サイト排出物分類.サイト排出物分類NO"
		SQL = SQL & " GROUP BY "
		SQL = SQL & " TM_サイト排出物分類.サイト排出物分類, "
		SQL = SQL & " TM_サイト排出物分類.サイト排出物分類英語, "
		SQL = SQL & " TT_サイト用シート_サイト排出物.区分, "
		SQL = SQL & " TT_サイト用シート_サイト排出物.名称項目キー"
		SQL = SQL & " ORDER BY "
		SQL = SQL & " First(TT_サイト用シート_サイト排出物.行番号)"
		
		WK_Rec = New ADODB.Recordset
		WK_Rec.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
		
		keys = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"
		
		While WK_Rec.EOF = False
			ws = C06_KMST.GetName(CInt(Null_Check(WK_Rec.Fields(2))), Null_Check(WK_Rec.Fields(3)))
			If IsNothing(ws) = False Then
				WK_2 = ws(0)
				WK_3 = ws(1)
			Else
				WK_2 = ""
				WK_3 = ""
			End If
			Kubun_Jpn = Null_Check(WK_Rec.Fields(0))
			Kubun_Eng = Null_Check(WK_Rec.Fields(1))
			
			SQL = ""
			SQL = SQL & " INSERT INTO TW740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体 ( " & keys & " )"
			
			'値設定
			SQL = SQL & " SELECT "
			SQL = SQL & Product_Data.Gai_No
			SQL = SQL & ",'" & Replace(Kubun_Jpn, "'", "''") & "','" & Replace(Kubun_Eng, "'", "''") & "','" & Replace(WK_2, "'", "''") & "','" & Replace(WK_3, "'", "''") & "'"
			SQL = SQL & "," & Null_Check(WK_Rec.Fields(4)) '量
			SQL = SQL & ",''" '説明
			SQL = SQL & "," & Null_Check(WK_Rec.Fields(2)) '区分
			SQL = SQL & ",'" & Replace(Null_Check(WK_Rec.Fields(3)), "'", "''") & "'," 'キー
			SQL = SQL & CStr(Group_SEQ) 'シーケンスNO
			
			EcoMDB.Conect.Execute(SQL)
			WK_Rec.MoveNext()
			Group_SEQ = Group_SEQ + 1
		End While
		WK_Rec.Close()
		
		'物流データより T740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体データをセット
		'物流シート:物流データ
		Call 処理経過表示更新("物流データよりT740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体データ作成")
		' Logistics detail rows of category Jouken_NO only, ungrouped, in sheet order and then row
		' order.
		SQL = " SELECT "
		SQL = SQL & " TM_データ区分.データ区分, "
		SQL = SQL & " TM_データ区分.データ区分英語, "
		SQL = SQL & " TT_物流シート_物流データ.区分, "
		SQL = SQL & " TT_物流シート_物流データ.名称項目キー, "
		SQL = SQL & " TT_物流シート_物流データ.量, "
		SQL = SQL & " TT_物流シート_物流データ.データ区分NO"
		SQL = SQL & " From "
		SQL = SQL & " TT_物流シート,TT_物流シート_物流データ,TM_データ区分"
		SQL = SQL & " Where "
		SQL = SQL & " TT_物流シート.物流シート名称NO = TT_物流シート_物流データ.物流シート名称NO And "
		SQL = SQL & " TT_物流シート.製品分類NO = " & Product_Data.Gai_No & " And "
		SQL = SQL & " TT_物流シート.計上ステージNO = " & Keijou_NO_Shiyou & " And "
		SQL = SQL & " TT_物流シート_物流データ.データ区分NO = TM_データ区分.データ区分NO And "
		SQL = SQL & " TT_物流シート_物流データ.データ区分NO = " & Jouken_NO
		SQL = SQL & " ORDER BY TT_物流シート.物流シート名称NO, TT_物流シート_物流データ.行番号"
		
		WK_Rec = New ADODB.Recordset
		WK_Rec.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
		
		keys = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"
		
		' Only every fifth row is inserted: rows 1 to 4 are skipped and row 5 is written, then
		' rows 6 to 9 are skipped and row 10 is written, and so on.
		Grp_Cnt = 1
		While WK_Rec.EOF = False
			If Grp_Cnt = 5 Then
				ws = C06_KMST.GetName(CInt(Null_Check(WK_Rec.Fields(2))), Null_Check(WK_Rec.Fields(3)))
				If IsNothing(ws) = False Then
					' Here WK_1 carries the Japanese item name and WK_0 the English one, in the
					' same column order as the other passes.
					WK_1 = ws(0)
					WK_0 = ws(1)
				Else
					WK_1 = ""
					WK_0 = ""
				End If
				Kubun_Jpn = Null_Check(WK_Rec.Fields(0))
				Kubun_Eng = Null_Check(WK_Rec.Fields(1))
				
				SQL = " INSERT INTO TW740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体 ( " & keys & " )"
				
				'値設定
				SQL = SQL & " SELECT "
				SQL = SQL & Product_Data.Gai_No
				SQL = SQL & ",'" & Replace(Kubun_Jpn, "'", "''") & "','" & Replace(Kubun_Eng, "'", "''") & "','" & Replace(WK_1, "'", "''") & "','" & Replace(WK_0, "'", "''") & "'"
				SQL = SQL & "," & Null_Check(WK_Rec.Fields(4)) '量
				SQL = SQL & ",''" '説明
				SQL = SQL & "," & Null_Check(WK_Rec.Fields(2)) '区分
				SQL = SQL & ",'" & Replace(Null_Check(WK_Rec.Fields(3)), "'", "''") & "'," 'キー
				' These rows take their sequence from Group_SEQ, so they keep their place in the
				' final order after the earlier passes.
				SQL = SQL & CStr(Group_SEQ) 'シーケンスNO
				
				EcoMDB.Conect.Execute(SQL)
			End If
			
			' The counter resets after the fifth row, so the next write comes five rows later.
			If Grp_Cnt = 5 Then
				Grp_Cnt = 1
			Else
				Grp_Cnt = Grp_Cnt + 1
			End If
			WK_Rec.MoveNext()
			' Group_SEQ rises on every row, written or not, so the written rows keep their
			' relative order.
			Group_SEQ = Group_SEQ + 1
		End While
		WK_Rec.Close()
		
		'グループコード=1
		SQL = " SELECT "
		' Logistics rows with group code 1 in every category except Jouken_NO, summed per
		' category, 区分 and key; leaving out Jouken_NO keeps these apart from the rows of the
		' previous pass.
		SQL = SQL & " TM_データ区分.データ区分, "
		SQL = SQL & " TM_データ区分.データ区分英語, "
		SQL = SQL & " TT_物流シート_物流データ.区分, "
		SQL = SQL & " TT_物流シート_物流データ.名称項目キー, "
		SQL = SQL & " Sum(TT_物流シート_物流データ.量)"
		SQL = SQL & " From "
		SQL = SQL & " TT_物流シート,TT_物流シート_物流データ,TM_データ区分"
		SQL = SQL & " Where "
		SQL = SQL & " TT_物流シート_物流データ.データ区分NO = TM_データ区分.データ区分NO And "
		SQL = SQL & " TT_物流シート.物流シート名称NO = TT_物流シート_物流データ.物流シート名称NO And " 
		SQL = SQL & " TT_物流シート.製品分類NO = " & Product_Data.Gai_No & " And "
		SQL = SQL & " TT_物流シート.計上ステージNO = " & Keijou_NO_Shiyou & " And "
		SQL = SQL & " TT_物流シート_物流データ.グループコード = 1 And "
		SQL = SQL & " TT_物流シート_物流データ.データ区分NO <> " & Jouken_NO
		SQL = SQL & " GROUP BY "
		SQL = SQL & " TM_データ区分.データ区分, "
		SQL = SQL & " TM_データ区分.データ区分英語, "
		SQL = SQL & " TT_物流シート_物流データ.区分, "
		SQL = SQL & " TT_物流シート_物流データ.名称項目キー"
		SQL = SQL & " ORDER BY "
		SQL = SQL & " First(TT_物流シート_物流データ.行番号)"
		
		WK_Rec = New ADODB.Recordset
		WK_Rec.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
		
		keys = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"
		
		While WK_Rec.EOF = False
			ws = C06_KMST.GetName(CInt(Null_Check(WK_Rec.Fields(2))), Null_Check(WK_Rec.Fields(3)))
			If IsNothing(ws) = False Then
				WK_2 = ws(0)
				WK_3 = ws(1)
			Else
				WK_2 = ""
				WK_3 = ""
			End If
			Kubun_Jpn = Null_Check(WK_Rec.Fields(0))
			Kubun_Eng = Null_Check(WK_Rec.Fields(1))
			
			SQL = " INSERT INTO TW740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体 ( " & keys & " )"
			
			'値設定
			SQL = SQL & " SELECT "
			SQL = SQL & Product_Data.Gai_No
			SQL = SQL & ",'" & Replace(Kubun_Jpn, "'", "''") & "','" & Replace(Kubun_Eng, "'", "''") & "','" & Replace(WK_2, "'", "''") & "','" & Replace(WK_3, "'", "''") & "'"
			SQL = SQL & "," & Null_Check(WK_Rec.Fields(4)) '量
			SQL = SQL & ",''" '説明
			SQL = SQL & "," & Null_Check(WK_Rec.Fields(2)) '区分
			SQL = SQL & ",'" & Replace(Null_Check(WK_Rec.Fields(3)), "'", "''") & "'," 'キー
			SQL = SQL & CStr(Group_SEQ) 'シーケンスNO
			
			EcoMDB.Conect.Execute(SQL)
			WK_Rec.MoveNext()
			Group_SEQ = Group_SEQ + 1
		End While
		WK_Rec.Close()
		
		':使用データ
		Call 処理経過表示更新("使用データよりT740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体データ作成")
		' Usage data summed per data category, 区分 and key; 製品分類NO in the GROUP BY does not split
		' groups, because the WHERE clause fixes it to one value.
		SQL = " SELECT "
		SQL = SQL & " TM_データ区分.データ区分, "
		SQL = SQL & " TM_データ区分.データ区分英語, "
		SQL = SQL & " TT_使用シート_使用データ.区分, "
		SQL = SQL & " TT_使用シート_使用データ.名称項目キー, "
		SQL = SQL & " Sum(TT_使用シート_使用データ.量)"
		SQL = SQL & " From "
		SQL = SQL & " TT_使用シート,TT_使用シート_使用データ,TM_データ区分"
		SQL = SQL & " Where "
		SQL = SQL & " TT_使用シート.製品分類NO = " & Product_Data.Gai_No & " And "
		SQL = SQL & " TT_使用シート.計上ステージNO = " & Keijou_NO_Shiyou & " And "
		SQL = SQL & " TT_使用シート.使用シート名称NO = TT_使用シート_使用データ.使用シート名称NO And "
		SQL = SQL & " TT_使用シート_使用データ.データ区分NO = TM_データ区分.データ区分NO"
		SQL = SQL & " GROUP BY "
		SQL = SQL & " TT_使用シート.製品分類NO, "
		SQL = SQL & " TM_データ区分.データ区分, "
		SQL = SQL & " TM_データ区分.データ区分英語, "
		SQL = SQL & " TT_使用シート_使用データ.区分, "
		SQL = SQL & " TT_使用シート_使用データ.名称項目キー"
		SQL = SQL & " ORDER BY "
		SQL = SQL & " First(TT_使用シート_使用データ.行番号)"
		
		WK_Rec = New ADODB.Recordset
		WK_Rec.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
		
		keys = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"
		
		While WK_Rec.EOF = False
			ws = C06_KMST.GetName(CInt(Null_Check(WK_Rec.Fields(2))), Null_Check(WK_Rec.Fields(3)))
			If IsNothing(ws) = False Then
				WK_2 = ws(0)
				WK_3 = ws(1)
			Else
				WK_2 = ""
				WK_3 = ""
			End If
			Kubun_Jpn = Null_Check(WK_Rec.Fields(0))
			Kubun_Eng = Null_Check(WK_Rec.Fields(1))
			
			SQL = " INSERT INTO TW740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体 ( " & keys & " )"
			
			'値設定
			SQL = SQL & " SELECT "
			SQL = SQL & Product_Data.Gai_No
			SQL = SQL & ",'" & Replace(Kubun_Jpn, "'", "''") & "','" & Replace(Kubun_Eng, "'", "''") & "','" & Replace(WK_2, "'", "''") & "','" & Replace(WK_3, "'", "''") & "'"
			SQL = SQL & "," & Null_Check(WK_Rec.Fields(4)) '量
			SQL = SQL & ",''" '説明
			SQL = SQL & "," & Null_Check(WK_Rec.Fields(2)) '区分
			SQL = SQL & ",'" & Replace(Null_Check(WK_Rec.Fields(3)), "'", "''") & "'," 'キー
			SQL = SQL & CStr(Group_SEQ) 'シーケンスNO
			
			EcoMDB.Conect.Execute(SQL)
			WK_Rec.MoveNext()
			Group_SEQ = Group_SEQ + 1
		End While
		
		WK_Rec.Close()
		
		'データを合計する
		SQL = " INSERT INTO T740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体 (製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,シーケンスNO )"
		SQL = SQL & " SELECT 製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,Sum(量),説明,First(シーケンスNO)"
		SQL = SQL & " From TW740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体"
		' 区分 and キー are grouped on but not copied, so rows with the same names but different keys
		' stay as separate T740 rows.
		SQL = SQL & " GROUP BY 製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,説明,区分,キー"
		' Rows filed under '条件' are left out of the sum and handled by the next insert.
		SQL = SQL & " HAVING 区分日本語 <> '条件' "
		SQL = SQL & " ORDER BY "
		SQL = SQL & " First(シーケンスNO)"
		EcoMDB.Conect.Execute(SQL)
		'条件は合計しない
		SQL = " INSERT INTO T740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体 (製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,シーケンスNO )"
		SQL = SQL & " SELECT 製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,シーケンスNO"
		SQL = SQL & " From TW740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体"
		SQL = SQL & " WHERE 区分日本語 = '条件' "
		SQL = SQL & " ORDER BY シーケンスNO"
		EcoMDB.Conect.Execute(SQL)
		
		'CSV
		keys = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明"
		Call Table計算.File_Output("T740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体", keys, vbTab, "T740", "シーケンスNO")
		
		' The result is always 0; any ADO failure surfaces as an exception rather than through
		' this value.
		Return 0
	End Function
End Class
