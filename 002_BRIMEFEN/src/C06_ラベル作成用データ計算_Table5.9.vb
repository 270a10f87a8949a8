' Builds the LCI label tables for one product, identified by Product_Data.Gai_No, from its
' product, site, logistics, use, disposal and recycle sheets. The first pass collects every
' referenced key into the work table TW522_LCI_原単位項目2, tagged with a 区分 and one flag for the sheet
' type it came from. Alongside each of those rows it writes the matching summed quantity into
' TW532_LCI_値2. A second pass reads the distinct keys back and assigns horizontal (k) and vertical
' (j) sequence numbers. It then fills T522, T532, T542 and T552 through
' 計算Table_LCI.T5XX_Table_Insert and hands each table to Table計算.File_Output, so the first pass
' must finish before the second starts.
Imports ADODB

Partial Friend Class C06_ラベル作成用データ計算_Table5
	''' <summary>
	''' Runs in strict order: every TW522 insert is paired with a TW532 insert for the same 区分 and
	''' key. Section (9) depends on that pairing when it sums TW532 per key, and on the ORDER BY 区分
	''' that brings all 区分 0 keys before the others.
	''' </summary>
	Public Sub T5X2_Table_Create()

		Dim j, k As Short
		Dim i As Integer
		Dim Product_Sum As Double
		Dim N_JUNL() As String
		Dim S1, S3 As String
		Dim No_Set() As String
		Dim rs1, rs2, rs3 As ADODB.Recordset
		Dim kk As Short

		Dim L As String

		' b1(1..20) holds one T522 row in the same order as the column list S3 built near the end:
		' product, key, horizontal sequence, ten descriptive fields, then six sheet flags in
		' b1(15..20). Index 0 is never used.
		Dim b1(20) As String
		' N_set(1..5) is one T532 row (product, 区分, vertical j, horizontal k, value). N_set1(1..4)
		' is one T542 row (product, j, k, unit value). N_set2(1..4) is one T552 row (product, 区分,
		' k, input total).
		Dim N_set(6) As String
		Dim N_set1(4) As String
		Dim N_set2(4) As String

		Dim stage1, stage2 As Short

		' stage1 is only used by the processing and assembly queries in section (1), which accept
		' either stage. Sections (2) to (8) filter on stage2 alone.
		stage1 = Table計算.Keijou_Stage_Get("素材製造")
		stage2 = Table計算.Keijou_Stage_Get("製品製造")

		' Table_Data_Delete runs on all six output and work tables before anything is inserted, so
		' each run starts from what this method itself writes.
		Call Table計算.Table_Data_Delete("TW522_LCI_原単位項目2")
		Call Table計算.Table_Data_Delete("TW532_LCI_値2")
		Call Table計算.Table_Data_Delete("T522_LCI_原単位項目2")
		Call Table計算.Table_Data_Delete("T532_LCI_値2")
		Call Table計算.Table_Data_Delete("T542_LCI_原単位値2")
		Call Table計算.Table_Data_Delete("T552_入力値2")

		' The flag slots start as "0" so that the first T522 row has values in positions 15 to 20
		' even before section (9) sets them.
		b1(15) = 0
		b1(16) = 0
		b1(17) = 0
		b1(18) = 0
		b1(19) = 0
		b1(20) = 0

		'================================================================================
		'   (1)製品製造段階(加工)　原単位項目キーを取り出す
		'================================================================================

		'SQL文(1)
		S1 = "SELECT 原単位キー From TM_原単位選択 WHERE 小分類1 = '加工'"

		' Loads the keys whose 小分類1 is '加工' into N_JUNL starting at index 1; index 0 is left
		' unused. A keyset cursor is used so RecordCount gives the size for ReDim; with no rows
		' the array is ReDim'd to (0), and the UBound(N_JUNL) <> 0 test below reads that as
		' "nothing to do".
		rs1 = New ADODB.Recordset
		rs1.Open(S1, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
		If rs1.EOF = True Then
			ReDim N_JUNL(0)
		Else
			i = 1
			ReDim N_JUNL(rs1.RecordCount)
			Do Until rs1.EOF = True
				N_JUNL(i) = rs1.Fields(0).Value
				rs1.MoveNext()
				i = i + 1
			Loop
		End If
		rs1.Close()

		'SQL文(1)-2
		S1 = "SELECT 原単位キー From TM_原単位選択 WHERE 小分類1 = '組立'"

		' Same loading pattern for the '組立' keys into No_Set; UBound(No_Set) = 0 again means no
		' keys.
		rs1 = New ADODB.Recordset
		rs1.Open(S1, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
		If rs1.EOF = True Then
			ReDim No_Set(0)
		Else
			i = 1
			ReDim No_Set(rs1.RecordCount)
			Do Until rs1.EOF = True
				No_Set(i) = rs1.Fields(0).Value
				rs1.MoveNext()
				i = i + 1
			Loop
		End If
		rs1.Close()

		'======================================================================
		'   加工段階の原単位項目キー取り出し
		'======================================================================
		If UBound(N_JUNL) <> 0 Then
			'SQL文(1)-1　選択された原単位項目キーのデータがあるか確認する
			S1 = "SELECT "
			S1 = S1 & " A.製品分類NO, "
			S1 = S1 & " A.製品用シート名称NO, "
			S1 = S1 & " B.代表加工形態キー, "
			S1 = S1 & " Sum(C.重量)"
			S1 = S1 & " From "
			S1 = S1 & " TT_製品用シート A, "
			S1 = S1 & " TT_製品用シート_構成部品 B, "
			S1 = S1 & " TT_製品用シート_重量 C"
			S1 = S1 & " Where "
			S1 = S1 & " A.製品用シート名称NO = B.製品用シート名称NO And "
			S1 = S1 & " A.製品用シート名称NO = C.製品用シート名称NO And "
			S1 = S1 & " B.製品分類NO = " & Product_Data.Gai_No & " AND "
			S1 = S1 & " C.製品分類NO = " & Product_Data.Gai_No & " AND "

			' Builds a parenthesised OR list of the loaded keys. For N_JUNL = {unused, "K1", "K2"}
			' it appends " (  B.代表加工形態キー = 'K1'  OR  B.代表加工形態キー = 'K2'  ) AND ", and a single key
			' still gets both parentheses because i = 1 is also i = UBound.
			For i = 1 To UBound(N_JUNL)
				If i = 1 Then
					S1 = S1 & " ( "
				End If
				S1 = S1 & " B.代表加工形態キー = " & Quote_Text(N_JUNL(i)) & " "
				If i = UBound(N_JUNL) Then
					S1 = S1 & " ) AND "
				Else
					S1 = S1 & " OR "
				End If
			Next
			' Unlike the later sections, this one accepts sheets booked to either stage. Parts are
			' matched to their weight rows via B.行番号 = C.構成部品NO.
			S1 = S1 & " (A.計上ステージNO = " & stage1 & " OR "
			S1 = S1 & " A.計上ステージNO = " & stage2 & ") And "
			S1 = S1 & " B.行番号 = C.構成部品NO"
			S1 = S1 & " GROUP BY "
			S1 = S1 & " A.製品分類NO, "
			S1 = S1 & " A.製品用シート名称NO, "
			S1 = S1 & " B.代表加工形態キー"
			S1 = S1 & " Having A.製品分類NO = " & Product_Data.Gai_No
			S1 = S1 & " ORDER BY "
			S1 = S1 & " B.代表加工形態キー"
			rs1 = New ADODB.Recordset
			rs1.Open(S1, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)
			' The grouping includes 製品用シート名称NO, so one key used on several sheets produces one
			' TW522/TW532 pair per sheet. Section (9) later collapses these by key and sums their
			' values.
			Do Until rs1.EOF = True
				' Processing keys are always stored with 区分 0 and only the product-data flag set;
				' the flag columns are in the order product, site, logistics, use, disposal,
				' recycle.
				S1 = "INSERT INTO TW522_LCI_原単位項目2 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
				S1 = S1 & " SELECT "
				S1 = S1 & Product_Data.Gai_No & ", "
				S1 = S1 & "0, "
				S1 = S1 & Quote_Text(rs1.Fields(2).Value) & ", "
				S1 = S1 & "1, "
				S1 = S1 & "0, "
				S1 = S1 & "0, "
				S1 = S1 & "0, "
				S1 = S1 & "0, "
				S1 = S1 & "0"
				EcoMDB.Conect.Execute(S1)

				S1 = "INSERT INTO TW532_LCI_値2 (製品分類NO,区分,キー,値)"
				S1 = S1 & " SELECT "
				S1 = S1 & Product_Data.Gai_No & ", "
				S1 = S1 & "0, "
				S1 = S1 & Quote_Text(rs1.Fields(2).Value) & ", "
				' When Null_Check returns an empty string for the summed weight, 0 is written so
				' every key still gets a value row.
				If Null_Check(rs1.Fields(3)) = "" Then
					S1 = S1 & "0"
				Else
					S1 = S1 & rs1.Fields(3).Value
				End If
				EcoMDB.Conect.Execute(S1)

				rs1.MoveNext()
			Loop

			rs1.Close()

		End If

		'======================================================================
		'   加工段階の原単位項目キー取り出し 終了
		'======================================================================

		'======================================================================
		'   組立段階の原単位項目キー取り出し
		'======================================================================
		If UBound(No_Set) <> 0 Then
			'SQL文(1)-1　選択された原単位項目キーのデータがあるか確認する
			S1 = " SELECT "
			' Mirrors the processing block above, but matches and groups on B.組立形態キー using the
			' keys in No_Set. Its rows are also stored with 区分 0 and the product-data flag.
			S1 = S1 & " A.製品分類NO, "
			S1 = S1 & " A.製品用シート名称NO, "
			S1 = S1 & " B.組立形態キー, "
			S1 = S1 & " Sum(C.重量)"
			S1 = S1 & " From "
			S1 = S1 & " TT_製品用シート A, "
			S1 = S1 & " TT_製品用シート_構成部品 B, "
			S1 = S1 & " TT_製品用シート_重量 C"
			S1 = S1 & " Where "
			S1 = S1 & " A.製品用シート名称NO = B.製品用シート名称NO And "
			S1 = S1 & " A.製品用シート名称NO = C.製品用シート名称NO And "
			S1 = S1 & " B.製品分類NO = " & Product_Data.Gai_No & " AND "
			S1 = S1 & " C.製品分類NO = " & Product_Data.Gai_No & " AND "

			For i = 1 To UBound(No_Set)
				If i = 1 Then
					S1 = S1 & " ( "
				End If
				S1 = S1 & " B.組立形態キー = " & Quote_Text(No_Set(i)) & " "
				If i = UBound(No_Set) Then
					S1 = S1 & " ) AND "
				Else
					S1 = S1 & " OR "
				End If
			Next
			S1 = S1 & " (A.計上ステージNO = " & stage1 & " OR "
			S1 = S1 & " A.計上ステージNO = " & stage2 & ") And "
			S1 = S1 & " B.行番号 = C.構成部品NO"
			S1 = S1 & " GROUP BY "
			S1 = S1 & " A.製品分類NO, "
			S1 = S1 & " A.製品用シート名称NO, "
			S1 = S1 & " B.組立形態キー"
			S1 = S1 & " Having A.製品分類NO = " & Product_Data.Gai_No
			S1 = S1 & " ORDER BY "
			S1 = S1 & " B.組立形態キー"
			rs1 = New ADODB.Recordset
			rs1.Open(S1, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)
			Do Until rs1.EOF = True
				S1 = "INSERT INTO TW522_LCI_原単位項目2 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
				S1 = S1 & " SELECT "
				S1 = S1 & Product_Data.Gai_No & ", "
				S1 = S1 & "0, "
				S1 = S1 & Quote_Text(rs1.Fields(2).Value) & ", "
				S1 = S1 & "1, "
				S1 = S1 & "0, "
				S1 = S1 & "0, "
				S1 = S1 & "0, "
				S1 = S1 & "0, "
				S1 = S1 & "0"
				EcoMDB.Conect.Execute(S1)

				S1 = "INSERT INTO TW532_LCI_値2 (製品分類NO,区分,キー,値)"
				S1 = S1 & " SELECT "
				S1 = S1 & Product_Data.Gai_No & ", "
				S1 = S1 & "0, "
				S1 = S1 & Quote_Text(rs1.Fields(2).Value) & ", "
				If Null_Check(rs1.Fields(3)) = "" Then
					S1 = S1 & "0"
				Else
					S1 = S1 & rs1.Fields(3).Value
				End If
				EcoMDB.Conect.Execute(S1)

				rs1.MoveNext()
			Loop

			rs1.Close()

		End If

		'======================================================================
		'   組立段階の原単位項目キー取り出し 終了
		'======================================================================

		'================================================================================
		'   (2)製品製造段階　製品データの原単位項目キーのデータを読み込む
		'================================================================================

		'SQL文(2)
		S1 = " SELECT "
		' Lists each (区分, product DS item key, sheet) used on stage2 product sheets of this
		' product. Unlike section (1), the 区分 comes from the data row, so these keys can be 0, 1
		' or 2.
		S1 = S1 & " A.製品分類NO, "
		S1 = S1 & " A.区分, "
		S1 = S1 & " A.製品DS項目キー, "
		S1 = S1 & " A.製品用シート名称NO"
		S1 = S1 & " From "
		S1 = S1 & " TT_製品用シート_製品DS項目 A, "
		S1 = S1 & " TT_製品用シート B"
		S1 = S1 & " Where "
		S1 = S1 & " B.製品用シート名称NO = A.製品用シート名称NO And "
		S1 = S1 & " B.計上ステージNO = " & stage2
		S1 = S1 & " GROUP BY "
		S1 = S1 & " A.製品分類NO, "
		S1 = S1 & " A.区分, "
		S1 = S1 & " A.製品DS項目キー, "
		S1 = S1 & " A.製品用シート名称NO"
		S1 = S1 & " Having "
		S1 = S1 & " A.製品分類NO = " & Product_Data.Gai_No
		S1 = S1 & " ORDER BY "
		S1 = S1 & " A.区分, "
		S1 = S1 & " A.製品DS項目キー"

		rs1 = New ADODB.Recordset
		rs1.Open(S1, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)

		Do Until rs1.EOF = True

			S1 = "INSERT INTO TW522_LCI_原単位項目2 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
			S1 = S1 & " SELECT "
			S1 = S1 & Product_Data.Gai_No & ", "
			' 区分 is a numeric column concatenated into the SQL without quotes; only the key text
			' goes through Quote_Text.
			S1 = S1 & rs1.Fields(1).Value & ", "
			S1 = S1 & Quote_Text(rs1.Fields(2).Value) & ", "
			S1 = S1 & "1, "
			S1 = S1 & "0, "
			S1 = S1 & "0, "
			S1 = S1 & "0, "
			S1 = S1 & "0, "
			S1 = S1 & "0"
			EcoMDB.Conect.Execute(S1)

			'SQL文
			S1 = "SELECT "
			' Totals the weights attached to this DS item on this one sheet: a weight row belongs
			' to the item when its 製品DS項目NO equals the item's シーケンスNO.
			S1 = S1 & " Sum(A.重量)"
			S1 = S1 & " From "
			S1 = S1 & " TT_製品用シート_重量 A, "
			S1 = S1 & " TT_製品用シート_製品DS項目 B"
			S1 = S1 & " WHERE "
			S1 = S1 & " A.製品分類NO = " & Product_Data.Gai_No & " AND "
			S1 = S1 & " B.製品分類NO = " & Product_Data.Gai_No & " AND "
			S1 = S1 & " A.製品DS項目NO = B.シーケンスNO AND "
			S1 = S1 & " B.区分 = " & rs1.Fields(1).Value & " AND "
			S1 = S1 & " B.製品DS項目キー = " & Quote_Text(rs1.Fields(2).Value) & " AND "
			S1 = S1 & " A.製品用シート名称NO = " & rs1.Fields(3).Value & " AND "
			S1 = S1 & " A.製品用シート名称NO = B.製品用シート名称NO"
			rs2 = New ADODB.Recordset
			rs2.Open(S1, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)

			'SQL文
			S1 = "INSERT INTO TW532_LCI_値2 (製品分類NO,区分,キー,値)"
			S1 = S1 & " SELECT "
			S1 = S1 & Product_Data.Gai_No & ", "
			S1 = S1 & rs1.Fields(1).Value & ", "
			S1 = S1 & Quote_Text(rs1.Fields(2).Value) & ", "
			' A Sum over no matching weight rows gives Null, which is written as 0 so the TW532
			' row still pairs with the TW522 row above.
			If Null_Check(rs2.Fields(0)) = "" Then
				S1 = S1 & "0"
			Else
				S1 = S1 & rs2.Fields(0).Value
			End If
			EcoMDB.Conect.Execute(S1)

			rs2.Close()

			rs1.MoveNext()
		Loop

		rs1.Close()
		'================================================================================
		'   (2)製品製造段階　製品データの原単位項目キーのデータを読み込む 終了
		'================================================================================

		'================================================================================
		'   (3)サイト製造段階　サイト　消耗品の原単位項目キーのデータを読み込む
		'================================================================================

		'SQL文(3)
		S1 = "SELECT "
		' Site consumables on stage2 site sheets set only the site flag. Their quantity is the Sum
		' of the 台 column for the same 区分, key and sheet.
		S1 = S1 & " A.製品分類NO, "
		S1 = S1 & " B.区分, "
		S1 = S1 & " B.名称項目キー, "
		S1 = S1 & " A.サイト用シート名称NO"
		S1 = S1 & " From "
		S1 = S1 & " TT_サイト用シート A, "
		S1 = S1 & " TT_サイト用シート_サイト消耗品 B"
		S1 = S1 & " Where "
		S1 = S1 & " A.計上ステージNO = " & stage2 & " And "
		S1 = S1 & " A.サイト用シート名称NO = B.サイト用シート名称NO"
		S1 = S1 & " GROUP BY "
		S1 = S1 & " A.製品分類NO, "
		S1 = S1 & " B.区分, "
		S1 = S1 & " B.名称項目キー, "
		S1 = S1 & " A.サイト用シート名称NO"
		S1 = S1 & " Having "
		S1 = S1 & " A.製品分類NO = " & Product_Data.Gai_No
		S1 = S1 & " ORDER BY "
		S1 = S1 & " B.区分, "
		S1 = S1 & " B.名称項目キー"

		rs1 = New ADODB.Recordset
		rs1.Open(S1, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)

		Do Until rs1.EOF = True

			S1 = "INSERT INTO TW522_LCI_原単位項目2 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
			S1 = S1 & " SELECT "
			S1 = S1 & Product_Data.Gai_No & ", "
			S1 = S1 & rs1.Fields(1).Value & ", "
			S1 = S1 & Quote_Text(rs1.Fields(2).Value) & ", "
			S1 = S1 & "0, "
			S1 = S1 & "1, "
			S1 = S1 & "0, "
			S1 = S1 & "0, "
			S1 = S1 & "0, "
			S1 = S1 & "0"
			EcoMDB.Conect.Execute(S1)

			'SQL文
			S1 = "SELECT Sum(台)"
			' The filter repeats the grouping columns of the outer row, so each outer row gets
			' exactly its own total.
			S1 = S1 & " From TT_サイト用シート_サイト消耗品"
			S1 = S1 & " WHERE "
			S1 = S1 & " 製品分類NO = " & Product_Data.Gai_No & " AND "
			S1 = S1 & " 区分 = " & rs1.Fields(1).Value & " AND "
			S1 = S1 & " 名称項目キー = " & Quote_Text(rs1.Fields(2).Value) & " AND "
			S1 = S1 & " サイト用シート名称NO = " & rs1.Fields(3).Value
			rs2 = New ADODB.Recordset
			rs2.Open(S1, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)

			'SQL文
			S1 = "INSERT INTO TW532_LCI_値2 ( 製品分類NO, 区分, キー, 値 )"
			S1 = S1 & " SELECT "
			S1 = S1 & Product_Data.Gai_No & ", "
			S1 = S1 & rs1.Fields(1).Value & ", "
			S1 = S1 & Quote_Text(rs1.Fields(2).Value) & ", "
			If Null_Check(rs2.Fields(0)) = "" Then
				S1 = S1 & "0"
			Else
				S1 = S1 & rs2.Fields(0).Value
			End If
			EcoMDB.Conect.Execute(S1)

			rs2.Close()

			rs1.MoveNext()
		Loop

		rs1.Close()
		'================================================================================
		'   (3)サイト製造段階　サイト消耗品の原単位項目キーのデータを読み込む 終了
		'================================================================================

		'================================================================================
		'   (4)サイト製造段階　サイト　副生成物の原単位項目キーのデータを読み込む
		'================================================================================

		'SQL文(4)
		S1 = "SELECT "
		' Same pattern as the consumables section, applied to the site emissions table; its rows
		' also set the site flag.
		S1 = S1 & " A.製品分類NO, "
		S1 = S1 & " B.区分, "
		S1 = S1 & " B.名称項目キー, "
		S1 = S1 & " A.サイト用シート名称NO"
		S1 = S1 & " From "
		S1 = S1 & " TT_サイト用シート A, "
		S1 = S1 & " TT_サイト用シート_サイト排出物 B"
		S1 = S1 & " Where "
		S1 = S1 & " A.計上ステージNO = " & stage2 & " And "
		S1 = S1 & " A.サイト用シート名称NO = B.サイト用シート名称NO"
		S1 = S1 & " GROUP BY "
		S1 = S1 & " A.製品分類NO, "
		S1 = S1 & " B.区分, "
		S1 = S1 & " B.名称項目キー, "
		S1 = S1 & " A.サイト用シート名称NO"
		S1 = S1 & " Having "
		S1 = S1 & " A.製品分類NO = " & Product_Data.Gai_No
		S1 = S1 & " ORDER BY "
		S1 = S1 & " B.区分, "
		S1 = S1 & " B.名称項目キー"

		rs1 = New ADODB.Recordset
		rs1.Open(S1, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)

		Do Until rs1.EOF = True

			S1 = "INSERT INTO TW522_LCI_原単位項目2 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
			S1 = S1 & " SELECT "
			S1 = S1 & Product_Data.Gai_No & ", "
			S1 = S1 & rs1.Fields(1).Value & ", "
			S1 = S1 & Quote_Text(rs1.Fields(2).Value) & ", "
			S1 = S1 & "0, "
			S1 = S1 & "1, "
			S1 = S1 & "0, "
			S1 = S1 & "0, "
			S1 = S1 & "0, "
			S1 = S1 & "0"
			EcoMDB.Conect.Execute(S1)

			'SQL文
			S1 = "SELECT Sum(台)"
			S1 = S1 & " From TT_サイト用シート_サイト排出物"
			S1 = S1 & " WHERE "
			S1 = S1 & " 製品分類NO = " & Product_Data.Gai_No & " AND "
			S1 = S1 & " 区分 = " & rs1.Fields(1).Value & " AND "
			S1 = S1 & " 名称項目キー = " & Quote_Text(rs1.Fields(2).Value) & " AND "
			S1 = S1 & " サイト用シート名称NO = " & rs1.Fields(3).Value
			rs2 = New ADODB.Recordset
			rs2.Open(S1, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)

			'SQL文
			S1 = "INSERT INTO TW532_LCI_値2 (製品分類NO,区分,キー,値)"
			S1 = S1 & " SELECT "
			S1 = S1 & Product_Data.Gai_No & ", "
			S1 = S1 & rs1.Fields(1).Value & ", "
			S1 = S1 & Quote_Text(rs1.Fields(2).Value) & ", "
			If Null_Check(rs2.Fields(0)) = "" Then
				S1 = S1 & "0"
			Else
				S1 = S1 & rs2.Fields(0).Value
			End If
			EcoMDB.Conect.Execute(S1)

			rs2.Close()

			rs1.MoveNext()
		Loop

		rs1.Close()
		'================================================================================
		'   (4)サイト製造段階　廃水・廃棄物の原単位項目キーのデータを読み込む 終了
		'================================================================================

		'================================================================================
		'   (5)物流　
		'================================================================================

		'控除の区分NOを取り出しておく
		'SQL文
		S1 = "SELECT データ区分NO From TM_データ区分 WHERE データ区分 = '控除'"
		' Reads the データ区分NO of the '控除' category once, before sections (5) to (8). The loops below
		' compare each row's データ区分NO against kk to decide whether to negate its quantity.
		rs1 = New ADODB.Recordset
		rs1.Open(S1, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)
		kk = rs1.Fields(0).Value
		rs1.Close()

		'(5)物流データの原単位項目キーのデータを読み込む
		'SQL文(5)
		S1 = "SELECT "
		' Logistics rows are limited to グループコード = 1 in both this listing and the per-row Sum.
		' データ区分NO is part of the grouping, so one key on one sheet yields a separate row per data
		' category.
		S1 = S1 & " A.製品分類NO, "
		S1 = S1 & " B.区分, "
		S1 = S1 & " B.名称項目キー, "
		S1 = S1 & " A.物流シート名称NO, "
		S1 = S1 & " B.データ区分NO"
		S1 = S1 & " From "
		S1 = S1 & " TT_物流シート A, "
		S1 = S1 & " TT_物流シート_物流データ B"
		S1 = S1 & " Where "
		S1 = S1 & " A.計上ステージNO = " & stage2 & " And "
		S1 = S1 & " A.物流シート名称NO = B.物流シート名称NO And "
		S1 = S1 & " B.グループコード = 1"
		S1 = S1 & " GROUP BY "
		S1 = S1 & " A.製品分類NO, "
		S1 = S1 & " B.区分, "
		S1 = S1 & " B.名称項目キー, "
		S1 = S1 & " A.物流シート名称NO, "
		S1 = S1 & " B.データ区分NO"
		S1 = S1 & " HAVING A.製品分類NO = " & Product_Data.Gai_No
		S1 = S1 & " ORDER BY "
		S1 = S1 & " B.区分, "
		S1 = S1 & " B.名称項目キー"

		rs1 = New ADODB.Recordset
		rs1.Open(S1, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)

		Do Until rs1.EOF = True

			S1 = " INSERT INTO TW522_LCI_原単位項目2 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
			S1 = S1 & " SELECT "
			S1 = S1 & Product_Data.Gai_No & ", "
			S1 = S1 & rs1.Fields(1).Value & ", "
			S1 = S1 & Quote_Text(rs1.Fields(2).Value) & ", "
			S1 = S1 & "0, "
			S1 = S1 & "0, "
			S1 = S1 & "1, "
			S1 = S1 & "0, "
			S1 = S1 & "0, "
			S1 = S1 & "0"
			EcoMDB.Conect.Execute(S1)

			'SQL文
			S1 = "SELECT "
			S1 = S1 & " Sum(量)"
			S1 = S1 & " From "
			S1 = S1 & " TT_物流シート_物流データ"
			S1 = S1 & " WHERE "
			S1 = S1 & " 製品分類NO = " & Product_Data.Gai_No & " AND "
			S1 = S1 & " 区分 = " & rs1.Fields(1).Value & " AND "
			S1 = S1 & " 名称項目キー = " & Quote_Text(rs1.Fields(2).Value) & " AND "
			S1 = S1 & " グループコード = 1 AND "
			S1 = S1 & " 物流シート名称NO = " & rs1.Fields(3).Value
			S1 = S1 & " AND データ区分NO = " & rs1.Fields(4).Value & " "
			rs2 = New ADODB.Recordset
			rs2.Open(S1, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)
			'SQL文
			S1 = "INSERT INTO TW532_LCI_値2 (製品分類NO,区分,キー,値)"
			S1 = S1 & " SELECT "
			S1 = S1 & Product_Data.Gai_No & ", "
			S1 = S1 & rs1.Fields(1).Value & ", "
			S1 = S1 & Quote_Text(rs1.Fields(2).Value) & ", "
			' Null totals become 0. Rows whose データ区分NO equals kk are negated, so a total of 12.5
			' in the 控除 category is stored as -12.5; other categories keep their sign.
			If Null_Check(rs2.Fields(0)) = "" Then
				S1 = S1 & "0"
			ElseIf rs1.Fields(4).Value = kk Then
				S1 = S1 & rs2.Fields(0).Value * -1
			Else
				S1 = S1 & rs2.Fields(0).Value
			End If
			EcoMDB.Conect.Execute(S1)

			rs2.Close()

			rs1.MoveNext()
		Loop

		rs1.Close()
		'================================================================================
		'   (5)物流
		'================================================================================

		'================================================================================
		'   (6)使用　
		'================================================================================
		'SQL文(6)
		S1 = "SELECT "
		' The use sheets follow the logistics pattern without the group-code filter. They set the
		' use flag and negate 控除 rows in the same way.
		S1 = S1 & " A.製品分類NO, "
		S1 = S1 & " B.区分, "
		S1 = S1 & " B.名称項目キー, "
		S1 = S1 & " A.使用シート名称NO, "
		S1 = S1 & " B.データ区分NO"
		S1 = S1 & " From "
		S1 = S1 & " TT_使用シート A, "
		S1 = S1 & " TT_使用シート_使用データ B"
		S1 = S1 & " Where "
		S1 = S1 & " A.計上ステージNO = " & stage2 & " And "
		S1 = S1 & " A.使用シート名称NO = B.使用シート名称NO "
		S1 = S1 & " GROUP BY "
		S1 = S1 & " A.製品分類NO, "
		S1 = S1 & " B.区分, "
		S1 = S1 & " B.名称項目キー, "
		S1 = S1 & " A.使用シート名称NO, "
		S1 = S1 & " B.データ区分NO"
		S1 = S1 & " HAVING A.製品分類NO = " & Product_Data.Gai_No
		S1 = S1 & " ORDER BY "
		S1 = S1 & " B.区分, "
		S1 = S1 & " B.名称項目キー"

		rs1 = New ADODB.Recordset
		rs1.Open(S1, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)

		Do Until rs1.EOF = True

			S1 = "INSERT INTO TW522_LCI_原単位項目2 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
			S1 = S1 & " SELECT "
			S1 = S1 & Product_Data.Gai_No & ", "
			S1 = S1 & rs1.Fields(1).Value & ", "
			S1 = S1 & Quote_Text(rs1.Fields(2).Value) & ", "
			S1 = S1 & "0, "
			S1 = S1 & "0, "
			S1 = S1 & "0, "
			S1 = S1 & "1, "
			S1 = S1 & "0, "
			S1 = S1 & "0"
			EcoMDB.Conect.Execute(S1)

			'SQL文
			S1 = "SELECT Sum(量)"
			S1 = S1 & " From TT_使用シート_使用データ"
			S1 = S1 & " WHERE "
			S1 = S1 & " 製品分類NO = " & Product_Data.Gai_No & " AND "
			S1 = S1 & " 区分 = " & rs1.Fields(1).Value & " AND "
			S1 = S1 & " 名称項目キー = " & Quote_Text(rs1.Fields(2).Value) & " AND "
			S1 = S1 & " 使用シート名称NO = " & rs1.Fields(3).Value
			S1 = S1 & " AND データ区分NO = " & rs1.Fields(4).Value & " "
			rs2 = New ADODB.Recordset
			rs2.Open(S1, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)
			'SQL文
			S1 = "INSERT INTO TW532_LCI_値2 (製品分類NO,区分,キー,値)"
			S1 = S1 & " SELECT "
			S1 = S1 & Product_Data.Gai_No & ", "
			S1 = S1 & rs1.Fields(1).Value & ", "
			S1 = S1 & Quote_Text(rs1.Fields(2).Value) & ", "
			If Null_Check(rs2.Fields(0)) = "" Then
				S1 = S1 & "0"
			ElseIf rs1.Fields(4).Value = kk Then
				S1 = S1 & rs2.Fields(0).Value * -1
			Else
				S1 = S1 & rs2.Fields(0).Value
			End If
			EcoMDB.Conect.Execute(S1)

			rs2.Close()

			rs1.MoveNext()
		Loop

		rs1.Close()
		'================================================================================
		'   (6)使用
		'================================================================================

		'================================================================================
		'   (7)廃棄　
		'================================================================================

		'SQL文(7)
		S1 = " SELECT "
		' The disposal sheets follow the same pattern with the disposal flag in the fifth flag
		' position.
		S1 = S1 & " A.製品分類NO, "
		S1 = S1 & " B.区分, "
		S1 = S1 & " B.名称項目キー, "
		S1 = S1 & " A.廃棄シート名称NO, "
		S1 = S1 & " B.データ区分NO"
		S1 = S1 & " From "
		S1 = S1 & " TT_廃棄シート A, "
		S1 = S1 & " TT_廃棄シート_廃棄データ B"
		S1 = S1 & " Where "
		S1 = S1 & " A.計上ステージNO = " & stage2 & " And "
		S1 = S1 & " A.廃棄シート名称NO = B.廃棄シート名称NO "
		S1 = S1 & " GROUP BY "
		S1 = S1 & " A.製品分類NO, "
		S1 = S1 & " B.区分, "
		S1 = S1 & " B.名称項目キー, "
		S1 = S1 & " A.廃棄シート名称NO, "
		S1 = S1 & " B.データ区分NO"
		S1 = S1 & " HAVING A.製品分類NO = " & Product_Data.Gai_No
		S1 = S1 & " ORDER BY "
		S1 = S1 & " B.区分, "
		S1 = S1 & " B.名称項目キー"

		rs1 = New ADODB.Recordset
		rs1.Open(S1, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)

		Do Until rs1.EOF = True

			S1 = "INSERT INTO TW522_LCI_原単位項目2 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
			S1 = S1 & " SELECT "
			S1 = S1 & Product_Data.Gai_No & ", "
			S1 = S1 & rs1.Fields(1).Value & ", "
			S1 = S1 & Quote_Text(rs1.Fields(2).Value) & ", "
			S1 = S1 & "0, "
			S1 = S1 & "0, "
			S1 = S1 & "0, "
			S1 = S1 & "0, "
			S1 = S1 & "1, "
			S1 = S1 & "0"
			EcoMDB.Conect.Execute(S1)

			'SQL文
			S1 = "SELECT Sum(量)"
			S1 = S1 & " From TT_廃棄シート_廃棄データ"
			S1 = S1 & " WHERE "
			S1 = S1 & " 製品分類NO = " & Product_Data.Gai_No & " AND "
			S1 = S1 & " 区分 = " & rs1.Fields(1).Value & " AND "
			S1 = S1 & " 名称項目キー = " & Quote_Text(rs1.Fields(2).Value) & " AND "
			S1 = S1 & " 廃棄シート名称NO = " & rs1.Fields(3).Value
			S1 = S1 & " AND データ区分NO = " & rs1.Fields(4).Value & " "
			rs2 = New ADODB.Recordset
			rs2.Open(S1, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)
			'SQL文
			S1 = " INSERT INTO TW532_LCI_値2 ( 製品分類NO, 区分, キー, 値 )"
			S1 = S1 & " SELECT "
			S1 = S1 & Product_Data.Gai_No & ", "
			S1 = S1 & rs1.Fields(1).Value & ", "
			S1 = S1 & Quote_Text(rs1.Fields(2).Value) & ", "
			If Null_Check(rs2.Fields(0)) = "" Then
				S1 = S1 & "0"
			ElseIf rs1.Fields(4).Value = kk Then
				S1 = S1 & rs2.Fields(0).Value * -1
			Else
				S1 = S1 & rs2.Fields(0).Value
			End If
			EcoMDB.Conect.Execute(S1)

			rs2.Close()

			rs1.MoveNext()
		Loop

		rs1.Close()
		'================================================================================
		'   (7)廃棄
		'================================================================================

		'================================================================================
		'   (8)リサイクル　
		'================================================================================
		'SQL文(8)
		S1 = "SELECT "
		' The recycle sheets follow the same pattern with the last flag set; this is the final
		' source feeding the work tables.
		S1 = S1 & " A.製品分類NO, "
		S1 = S1 & " B.区分, "
		S1 = S1 & " B.名称項目キー, "
		S1 = S1 & " A.リサイクルシート名称NO, "
		S1 = S1 & " B.データ区分NO"
		S1 = S1 & " From "
		S1 = S1 & " TT_リサイクルシート A, "
		S1 = S1 & " TT_リサイクルシート_リサイクルデータ B"
		S1 = S1 & " Where "
		S1 = S1 & " A.計上ステージNO = " & stage2 & " And "
		S1 = S1 & " A.リサイクルシート名称NO = B.リサイクルシート名称NO "
		S1 = S1 & " GROUP BY "
		S1 = S1 & " A.製品分類NO, "
		S1 = S1 & " B.区分, "
		S1 = S1 & " B.名称項目キー, "
		S1 = S1 & " A.リサイクルシート名称NO, "
		S1 = S1 & " B.データ区分NO"
		S1 = S1 & " HAVING A.製品分類NO = " & Product_Data.Gai_No
		S1 = S1 & " ORDER BY "
		S1 = S1 & " B.区分, "
		S1 = S1 & " B.名称項目キー"

		rs1 = New ADODB.Recordset
		rs1.Open(S1, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)

		Do Until rs1.EOF = True

			S1 = "INSERT INTO TW522_LCI_原単位項目2 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
			S1 = S1 & " SELECT "
			S1 = S1 & Product_Data.Gai_No & ", "
			S1 = S1 & rs1.Fields(1).Value & ", "
			S1 = S1 & Quote_Text(rs1.Fields(2).Value) & ", "
			S1 = S1 & "0, "
			S1 = S1 & "0, "
			S1 = S1 & "0, "
			S1 = S1 & "0, "
			S1 = S1 & "0, "
			S1 = S1 & "1"
			EcoMDB.Conect.Execute(S1)

			'SQL文
			S1 = " SELECT Sum(量)"
			S1 = S1 & " From TT_リサイクルシート_リサイクルデータ"
			S1 = S1 & " WHERE "
			S1 = S1 & " 製品分類NO = " & Product_Data.Gai_No & " AND "
			S1 = S1 & " 区分 = " & rs1.Fields(1).Value & " AND "
			S1 = S1 & " 名称項目キー = " & Quote_Text(rs1.Fields(2).Value) & " AND "
			S1 = S1 & " リサイクルシート名称NO = " & rs1.Fields(3).Value
			S1 = S1 & " AND データ区分NO = " & rs1.Fields(4).Value & " "
			rs2 = New ADODB.Recordset
			rs2.Open(S1, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)
			'SQL文
			S1 = "INSERT INTO TW532_LCI_値2 (製品分類NO,区分,キー,値)"
			S1 = S1 & " SELECT "
			S1 = S1 & Product_Data.Gai_No & ", "
			S1 = S1 & rs1.Fields(1).Value & ", "
			S1 = S1 & Quote_Text(rs1.Fields(2).Value) & ", "
			If Null_Check(rs2.Fields(0)) = "" Then
				S1 = S1 & "0"
			ElseIf rs1.Fields(4).Value = kk Then
				S1 = S1 & rs2.Fields(0).Value * -1
			Else
				S1 = S1 & rs2.Fields(0).Value
			End If
			EcoMDB.Conect.Execute(S1)

			rs2.Close()

			rs1.MoveNext()
		Loop

		rs1.Close()
		'================================================================================
		'   (8)リサイクル
		'================================================================================

		'================================================================================
		'   (9)製品製造段階　原単位項目データの読み込み
		'================================================================================
		'原単位項目データの読む込みSQL文(9)
		S1 = "SELECT 製品分類NO,区分,原単位キー From TW522_LCI_原単位項目2 GROUP BY 製品分類NO,区分,原単位キー ORDER BY 区分,原単位キー"
		' Reads each distinct (product, 区分, key) from the work table, ordered by 区分 then key, so
		' all 区分 0 keys are handled before any 区分 1 or 2 key.
		rs1 = New ADODB.Recordset
		rs1.Open(S1, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)
		' k is the horizontal sequence number and increases only after a 区分 0 key. kk is reused
		' here to hold the previous row's 区分; starting it at 0 makes the first row behave like one
		' following a 区分 0 row.
		k = 1
		kk = 0
		Do Until rs1.EOF = True
			L = rs1.Fields(2).Value
			' For 区分 0 keys, the descriptive columns b1(4..14) are copied from TM_原単位選択. This
			' assumes the key exists there, since rs2 is read without an EOF check.
			If rs1.Fields(1).Value = 0 Then
				S1 = "SELECT 小分類1,小分類2,原単位名称日本語,原単位名称英語,"
				S1 = S1 & " 単位,出典,データ基準年,データ種類,データ品質,データ有効範囲,備考"
				S1 = S1 & " From TM_原単位選択 WHERE 原単位キー = " & Quote_Text(L)
				rs2 = New ADODB.Recordset
				rs2.Open(S1, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)
				b1(1) = Product_Data.Gai_No
				b1(2) = L
				b1(3) = k
				b1(4) = Null_Check(rs2.Fields(0))
				b1(5) = Null_Check(rs2.Fields(1))
				b1(6) = Null_Check(rs2.Fields(2))
				b1(7) = Null_Check(rs2.Fields(3))
				b1(8) = Null_Check(rs2.Fields(4))
				b1(9) = Null_Check(rs2.Fields(5))
				b1(10) = Null_Check(rs2.Fields(6))
				b1(11) = Null_Check(rs2.Fields(7))
				b1(12) = Null_Check(rs2.Fields(8))
				b1(13) = Null_Check(rs2.Fields(9))
				b1(14) = Null_Check(rs2.Fields(10))
				rs2.Close()
			ElseIf rs1.Fields(1).Value = 1 Then
				' 区分 1 keys take their names from TM_特性化係数選択. Their 出典 comes from TM_特性化係数名称,
				' looked up with the first 14 characters of the key, and the unit is fixed to
				' "kg".
				S1 = "SELECT 特性化係数名称日本語,特性化係数名称英語,縦軸キー From TM_特性化係数選択 WHERE 特性化係数キー = " & Quote_Text(L)
				rs2 = New ADODB.Recordset
				rs2.Open(S1, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)
				b1(6) = Null_Check(rs2.Fields(0))
				b1(7) = Null_Check(rs2.Fields(1))
				rs2.Close()
				S1 = "SELECT 出典日本語 From TM_特性化係数名称 WHERE 特性化係数キー = " & Quote_Text(Left(L, 14))
				rs2 = New ADODB.Recordset
				rs2.Open(S1, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)
				b1(9) = Null_Check(rs2.Fields(0))
				rs2.Close()
				b1(1) = Product_Data.Gai_No
				b1(2) = L
				b1(3) = k
				b1(4) = ""
				b1(5) = ""
				b1(8) = "kg"
				b1(10) = ""
				b1(11) = ""
				b1(12) = ""
				b1(13) = ""
				b1(14) = ""
			ElseIf rs1.Fields(1).Value = 2 Then
				' 区分 2 keys take their names from TM_インベントリ, with the unit fixed to "kg" and every
				' other descriptive field blank.
				S1 = "SELECT インベントリ名称日本語,インベントリ名称英語,インベントリキー From TM_インベントリ WHERE インベントリキー = " & Quote_Text(L)
				rs2 = New ADODB.Recordset
				rs2.Open(S1, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)
				b1(6) = Null_Check(rs2.Fields(0))
				b1(7) = Null_Check(rs2.Fields(1))
				rs2.Close()
				b1(1) = Product_Data.Gai_No
				b1(2) = L
				b1(3) = k
				b1(4) = ""
				b1(5) = ""
				b1(8) = "kg"
				b1(9) = ""
				b1(10) = ""
				b1(11) = ""
				b1(12) = ""
				b1(13) = ""
				b1(14) = ""
			End If
			' Flags are cleared only when the previous row was 区分 0. Across consecutive non-zero
			' rows they are not cleared again, so the six checks below can only raise flags.
			If kk = 0 Then
				b1(15) = 0
				b1(16) = 0
				b1(17) = 0
				b1(18) = 0
				b1(19) = 0
				b1(20) = 0
			End If
			' Each flag is set to 1 when any work row for this 区分 and key carries that source
			' flag. A key seen on a product sheet and a use sheet therefore gets 1 in b1(15) and
			' b1(18).
			S1 = "SELECT Count(*) From  TW522_LCI_原単位項目2 WHERE  区分 = " & rs1.Fields(1).Value & " AND  原単位キー = " & Quote_Text(L) & " AND  製品データフラグ = 1"
			rs2 = New ADODB.Recordset
			rs2.Open(S1, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)
			If rs2.Fields(0).Value <> 0 Then
				b1(15) = 1
			End If
			rs2.Close()
			S1 = "SELECT Count(*) From TW522_LCI_原単位項目2 WHERE 区分 = " & rs1.Fields(1).Value & " AND 原単位キー = " & Quote_Text(L) & " AND サイトデータフラグ = 1"
			rs2 = New ADODB.Recordset
			rs2.Open(S1, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)
			If rs2.Fields(0).Value <> 0 Then
				b1(16) = 1
			End If
			rs2.Close()
			S1 = "SELECT  Count(*) From  TW522_LCI_原単位項目2 WHERE 区分 = " & rs1.Fields(1).Value & " AND 原単位キー = " & Quote_Text(L) & " AND 物流データフラグ = 1"
			rs2 = New ADODB.Recordset
			rs2.Open(S1, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)
			If rs2.Fields(0).Value <> 0 Then
				b1(17) = 1
			End If
			rs2.Close()
			S1 = "SELECT Count(*) From TW522_LCI_原単位項目2 WHERE 区分 = " & rs1.Fields(1).Value & " AND 原単位キー = " & Quote_Text(L) & " AND 使用データフラグ = 1"
			rs2 = New ADODB.Recordset
			rs2.Open(S1, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)
			If rs2.Fields(0).Value <> 0 Then
				b1(18) = 1
			End If
			rs2.Close()
			S1 = "SELECT Count(*) From TW522_LCI_原単位項目2 WHERE 区分 = " & rs1.Fields(1).Value & " AND 原単位キー = " & Quote_Text(L) & " AND 廃棄データフラグ = 1"
			rs2 = New ADODB.Recordset
			rs2.Open(S1, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)
			If rs2.Fields(0).Value <> 0 Then
				b1(19) = 1
			End If
			rs2.Close()
			S1 = "SELECT Count(*) From TW522_LCI_原単位項目2 WHERE 区分 = " & rs1.Fields(1).Value & " AND 原単位キー = " & Quote_Text(L) & " AND リサイクルデータフラグ = 1"
			rs2 = New ADODB.Recordset
			rs2.Open(S1, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)
			If rs2.Fields(0).Value <> 0 Then
				b1(20) = 1
			End If
			rs2.Close()
			' True only for the first non-zero 区分 row. Its descriptive fields are replaced by a
			' generic row with an empty key, name 実測値 and unit kg, and that row stands for the one
			' column shared by all 区分 1 and 2 keys.
			If kk = 0 And rs1.Fields(1).Value <> 0 Then
				b1(1) = Product_Data.Gai_No
				b1(2) = ""
				b1(3) = k
				b1(4) = ""
				b1(5) = ""
				b1(6) = "実測値"
				b1(7) = ""
				b1(8) = "kg"
				b1(9) = ""
				b1(10) = ""
				b1(11) = ""
				b1(12) = ""
				b1(13) = ""
				b1(14) = ""
			End If
			' T522 gets one row per 区分 0 key plus the single generic row, and nothing for later
			' non-zero rows. Example: keys A, B (区分 0), X (区分 1), Y (区分 2) give T522 rows with
			' sequence 1, 2 and 3, and X and Y both use column 3.
			If kk = 0 Then
				Call 計算Table_LCI.T5XX_Table_Insert(1, "T522_LCI_原単位項目2", b1)
			End If
			If rs1.Fields(1).Value = 0 Then
				' Rebuilds the per-key helper table from TM_原単位. Each unit value gets an inventory
				' key formed as 縦軸キー, a dash, then 縦軸シーケンスNO padded to four digits, which lets the
				' query below join on it.
				Call Table計算.Table_Data_Delete("TW522_532_LCI_縦軸シーケンスNO2")
				S1 = "INSERT INTO TW522_532_LCI_縦軸シーケンスNO2 ( 値, インベントリキー, 原単位キー )"
				S1 = S1 & " SELECT 値, [TM_原単位].[縦軸キー] & '-' & Format([TM_原単位].[縦軸シーケンスNO],'0000') AS 式1, 原単位キー"
				S1 = S1 & " From TM_原単位"
				S1 = S1 & " WHERE 原単位キー = " & Quote_Text(L)
				EcoMDB.Conect.Execute(S1)
				' Lists the inventory rows that become the vertical axis: not flagged as
				' recycle/reuse, and either 区分 0 or a non-zero 区分 key used by this product in any
				' of the seven sheet tables. The LEFT JOIN keeps inventory rows without a unit
				' value, so positions stay aligned with the same list used in the other branch.
				S1 = "SELECT TW522_532_LCI_縦軸シーケンスNO2.値"
				S1 = S1 & " FROM TM_インベントリ LEFT JOIN TW522_532_LCI_縦軸シーケンスNO2 ON TM_インベントリ.インベントリキー = TW522_532_LCI_縦軸シーケンスNO2.インベントリキー"
				S1 = S1 & " WHERE TM_インベントリ.リサイクルリユースフラグ <> 1 "
				S1 = S1 & "AND (TM_インベントリ.区分=0 OR (TM_インベントリ.区分>0 " & vbCrLf
				S1 = S1 & "AND (EXISTS(SELECT * FROM TT_製品用シート_製品DS項目 WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 製品DS項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
				S1 = S1 & "OR EXISTS(SELECT * FROM TT_サイト用シート_サイト消耗品 WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
				S1 = S1 & "OR EXISTS(SELECT * FROM TT_サイト用シート_サイト排出物 WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
				S1 = S1 & "OR EXISTS(SELECT * FROM TT_物流シート_物流データ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
				S1 = S1 & "OR EXISTS(SELECT * FROM TT_使用シート_使用データ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
				S1 = S1 & "OR EXISTS(SELECT * FROM TT_廃棄シート_廃棄データ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
				S1 = S1 & "OR EXISTS(SELECT * FROM TT_リサイクルシート_リサイクルデータ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
				S1 = S1 & ")))" & vbCrLf
				S1 = S1 & " ORDER BY TM_インベントリ.コード1, TM_インベントリ.コード2, TM_インベントリ.コード3, TM_インベントリ.シーケンスNO"
				rs2 = New ADODB.Recordset
				rs2.Open(S1, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)
				' j counts positions in that ordered inventory list, starting at 1. It becomes the
				' 縦シーケンスNO for T532 and T542.
				j = 1
				N_set(1) = Product_Data.Gai_No
				N_set(2) = rs1.Fields(1).Value
				N_set(6) = ""
				N_set1(1) = Product_Data.Gai_No
				N_set2(1) = Product_Data.Gai_No
				N_set2(2) = rs1.Fields(1).Value
				' Product_Sum totals every TW532 value for this 区分 and key, which merges the
				' per-sheet rows from the first pass. Because each TW522 row was written with a
				' TW532 partner, at least one row matches.
				S1 = "SELECT Sum(値) From  TW532_LCI_値2 WHERE 区分 = " & rs1.Fields(1).Value & " AND キー = " & Quote_Text(L)
				rs3 = New ADODB.Recordset
				rs3.Open(S1, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)
				Product_Sum = rs3.Fields(0).Value
				rs3.Close()
				Do Until rs2.EOF = True
					' Only inventory rows with a non-null, non-zero unit value produce output. j
					' still advances for skipped rows, so every row keeps its fixed position.
					If Null_Check(rs2.Fields(0)) <> "" Then
						If rs2.Fields(0).Value <> 0 Then
							N_set1(2) = j
							N_set1(3) = k
							N_set1(4) = rs2.Fields(0).Value
							N_set(3) = j
							N_set(4) = k
							' The T532 value is the key's total amount times the unit value,
							' converted with Str and trimmed of Str's leading space. For example,
							' Product_Sum 2.5 and unit value 0.4 give "1". T542 gets the raw unit
							' value, and both rows are written only when the product is non-zero.
							N_set(5) = Trim(Str(Product_Sum * rs2.Fields(0).Value))
							N_set(6) = ""
							If N_set(5) <> 0 Then
								Call 計算Table_LCI.T5XX_Table_Insert(2, "T532_LCI_値2", N_set)
								Call 計算Table_LCI.T5XX_Table_Insert(3, "T542_LCI_原単位値2", N_set1)
							End If
						End If
					End If
					' Advancing j on every row, written or not, keeps j equal to the row's
					' position in the ordered inventory list.
					j = j + 1
					rs2.MoveNext()
				Loop
				rs2.Close()
				' T552 records this column's input total: the summed TW532 value of the 区分 0 key
				' at horizontal position k.
				N_set2(1) = Product_Data.Gai_No
				N_set2(2) = rs1.Fields(1).Value
				N_set2(3) = k
				N_set2(4) = Product_Sum
				Call 計算Table_LCI.T5XX_Table_Insert(4, "T552_入力値2", N_set2)
			Else
				If rs1.Fields(1).Value = 1 Then
					' For 区分 1, j is the key's position in TM_特性化係数 ordered by codes, with each
					' row compared as 特性化係数キー, a dash and its シーケンスNO padded to four digits. If
					' nothing matches, j ends one past the last row.
					S1 = "SELECT 特性化係数キー,シーケンスNO From TM_特性化係数 ORDER BY コード1,コード2,コード3,シーケンスNO"
					rs3 = New ADODB.Recordset
					rs3.Open(S1, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)
					j = 1
					Do Until rs3.EOF = True
						If L = rs3.Fields(0).Value & "-" & Format(rs3.Fields(1).Value, "0000") Then Exit Do
						j = j + 1
						rs3.MoveNext()
					Loop
					rs3.Close()
				Else
					' For 区分 2, j is the key's position in the same filtered and ordered inventory
					' list that the 区分 0 branch uses as its vertical axis, so both branches number
					' rows alike.
					S1 = "SELECT インベントリキー FROM TM_インベントリ "
					S1 = S1 & " WHERE TM_インベントリ.リサイクルリユースフラグ <> 1 "
					S1 = S1 & " AND (TM_インベントリ.区分=0 OR (TM_インベントリ.区分>0 "
					S1 = S1 & " AND (EXISTS(SELECT * FROM TT_製品用シート_製品DS項目 WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 製品DS項目キー = TM_インベントリ.インベントリキー) "
					S1 = S1 & " OR EXISTS(SELECT * FROM TT_サイト用シート_サイト消耗品 WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー) "
					S1 = S1 & " OR EXISTS(SELECT * FROM TT_サイト用シート_サイト排出物 WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー) "
					S1 = S1 & " OR EXISTS(SELECT * FROM TT_物流シート_物流データ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー) "
					S1 = S1 & " OR EXISTS(SELECT * FROM TT_使用シート_使用データ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー) "
					S1 = S1 & " OR EXISTS(SELECT * FROM TT_廃棄シート_廃棄データ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー) "
					S1 = S1 & " OR EXISTS(SELECT * FROM TT_リサイクルシート_リサイクルデータ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー) "
					S1 = S1 & " ))) "
					S1 = S1 & " ORDER BY コード1, コード2, コード3, シーケンスNO"
					rs3 = New ADODB.Recordset
					rs3.Open(S1, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)
					j = 1
					Do Until rs3.EOF = True
						If L = rs3.Fields(0).Value Then Exit Do
						j = j + 1
						rs3.MoveNext()
					Loop
					rs3.Close()
				End If
				' Non-zero 区分 keys are summed the same way, and the total is written as is,
				' without multiplying by any unit value.
				S1 = "SELECT  Sum(値) From TW532_LCI_値2 WHERE  区分 = " & rs1.Fields(1).Value & " AND キー = " & Quote_Text(L)
				rs3 = New ADODB.Recordset
				rs3.Open(S1, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)
				Product_Sum = rs3.Fields(0).Value
				rs3.Close()
				' All non-zero 区分 keys share the current k, which stopped increasing after the
				' last 区分 0 key. Each key's total therefore lands in that shared column at its own
				' row j.
				N_set(1) = Product_Data.Gai_No
				N_set(2) = rs1.Fields(1).Value
				N_set(3) = j
				N_set(4) = k
				N_set(5) = Product_Sum
				N_set(6) = ""
				Call 計算Table_LCI.T5XX_Table_Insert(2, "T532_LCI_値2", N_set)
			End If
			' Moving k forward only after 区分 0 keys gives each such key its own column. The column
			' after the last one is left for the generic 実測値 entry.
			If rs1.Fields(1).Value = 0 Then
				k = k + 1
			End If
			' The current 区分 is remembered so that, on the next row, the flag reset and the T522
			' insert happen only right after a 区分 0 row.
			kk = rs1.Fields(1).Value
			rs1.MoveNext()
		Loop
		rs1.Close()

		' The column list matches the order of b1(1..20) filled above. File_Output is given the
		' table, this list, a tab separator, a prefix and シーケンスNO as the sort column.
		S3 = "製品分類NO,原単位キー,シーケンスNO,小分類1,小分類2,原単位名称日本語,原単位名称英語,単位,出典,データ基準年,データ種類,データ品質,データ有効範囲,備考,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ"
		Call Table計算.File_Output("T522_LCI_原単位項目2", S3, vbTab, "T522", "シーケンスNO")
		'================================================================================
		'   (9)製品製造段階　原単位項目データの読み込み 終了
		'================================================================================

		'Table名　　T532_LCI_値2です。
		S3 = "製品分類NO,区分,縦シーケンスNO,横シーケンスNO,値"
		' The columns match N_set(1..5). Sorting by 横シーケンスNO then 縦シーケンスNO groups the output
		' column by column.
		Call Table計算.File_Output("T532_LCI_値2", S3, vbTab, "T532", "横シーケンスNO,縦シーケンスNO") 'Table作成

		'Table名　　T542_LCI_原単位値2　です。
		S3 = "製品分類NO,縦シーケンスNO,横シーケンスNO,原単位値"
		' The columns match N_set1(1..4), with the same column-then-row sort as T532.
		Call Table計算.File_Output("T542_LCI_原単位値2", S3, vbTab, "T542", "横シーケンスNO,縦シーケンスNO") 'Table作成

		'Table名　　T552_入力値2　です。
		S3 = "製品分類NO,区分,横シーケンスNO,値"
		' The columns match N_set2(1..4). There is one row per 区分 0 column, sorted by its
		' horizontal sequence number.
		Call Table計算.File_Output("T552_入力値2", S3, vbTab, "T552", "横シーケンスNO") 'Table作成
	End Sub

	''' <summary>
	''' Wraps a value in single quotes and doubles any quote inside it, so ab'c becomes 'ab''c'.
	''' Convert.ToString turns Nothing or DBNull into an empty string, giving ''. Every key in this
	''' file is passed through here before being concatenated into SQL.
	''' </summary>
	Private Shared Function Quote_Text(ByVal value As Object) As String
		Return "'" & Replace(Convert.ToString(value), "'", "''") & "'"
	End Function
End Class
