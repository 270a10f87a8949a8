' Builds the third set of LCI tables for the current product (Gai_No) from the sheets recorded at
' the stage number returned for "物流". It first clears the work tables TW523/TW533 and the output
' tables T523, T533, T543 and T553. Next, one block per sheet kind (product parts, product DS
' items, site consumables, site emissions, logistics, use, disposal, recycle) writes a TW523 row
' with that kind's flag set and a TW533 row holding the summed quantity for each key found. A
' second pass reads the distinct keys back from TW523 in 区分 order, assigns column and row numbers,
' and passes filled arrays to 計算Table_LCI.T5XX_Table_Insert. The four output tables are then
' handed to Table計算.File_Output. All SQL runs on the shared EcoMDB.Conect connection, and the work
' tables must be complete before the second pass reads them.
Imports ADODB

Partial Friend Class C06_ラベル作成用データ計算_Table5
	''' <summary>
	''' The product this calculation works on (Product_Data.Gai_No).
	''' </summary>
	Private ReadOnly Property Gai_No() As String
		Get
			' Read from Product_Data each time it is used and spliced into SQL text without
			' quotes, so it must hold a numeric product number for the statements to parse.
			Return Product_Data.Gai_No
		End Get
	End Property

#Region "T5X3_Table_Create"
	''' <summary>
	''' Runs the whole rebuild in a fixed order: clear, gather keys, fill TW523/TW533 for each sheet
	''' kind, then lay out T523–T553 from those work tables and export them. Work2, Work_Cell and
	''' Work_Cell2 are filled from index 1 in the same order as the column lists given to
	''' File_Output at the end. Work3 has one extra slot, 6, which is always set to an empty string.
	''' Index 0 of every array is never written.
	''' </summary>
	Public Sub T5X3_Table_Create()
		Dim Count_Data As Recordset
		Dim Count_Data2 As Recordset
		Dim Count_Data3 As Recordset
		Dim SQL As String
		Dim Work2(20) As String
		Dim Work3(6) As String
		Dim Work_Cell(4) As String
		Dim Work_Cell2(4) As String
		Dim I As Integer
		Dim Z As Short
		Dim Tate_No As Short
		Dim X As Double
		Dim No As Short
		Dim Kakou() As String
		Dim Soritu() As String
		Dim Field_Name, Key As String
		Dim Align_Flag As Short
		Dim Kakou_Stage As Short

        With Table計算
            ' Every sheet query below filters 計上ステージNO by this single stage number.
            Kakou_Stage = .Keijou_Stage_Get("物流")

            ' Both the work and the output tables are cleared, so a rerun for the same product
            ' starts empty. The second pass counts and sums TW523/TW533 rows, so leftover rows
            ' would raise flags and inflate values.
            .Table_Data_Delete("TW523_LCI_原単位項目3")
            .Table_Data_Delete("TW533_LCI_値3")
            .Table_Data_Delete("T523_LCI_原単位項目3")
            .Table_Data_Delete("T533_LCI_値3")
            .Table_Data_Delete("T543_LCI_原単位値3")
            .Table_Data_Delete("T553_入力値3")
        End With

		'製品
		'加工
		SQL = "SELECT 原単位キー From TM_原単位選択 WHERE 小分類1 = '加工'"
		' Kakou is 1-based: slot 0 stays empty, and UBound(Kakou) = 0 means no key matched. A
		' keyset cursor is used here so that RecordCount gives the real row count. For example,
		' three matching keys give ReDim Kakou(3), filled at 1, 2 and 3.
		Count_Data = New Recordset
		Count_Data.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
		If Count_Data.EOF = True Then
			ReDim Kakou(0)
		Else
			I = 1
			ReDim Kakou(Count_Data.RecordCount)
			While Count_Data.EOF = False
				Kakou(I) = Count_Data.Fields(0).Value
				Count_Data.MoveNext()
				I = I + 1
			End While
		End If
		' Count_Data is reassigned to a new Recordset for every query. The same New, Open, read,
		' Close sequence repeats for each query in the method.
		Count_Data.Close()

		'組立
		SQL = "SELECT  原単位キー From TM_原単位選択 WHERE 小分類1 = '組立'"
		' Same loading scheme for Soritu, taken from the TM_原単位選択 rows whose 小分類1 is '組立'.
		Count_Data = New Recordset
		Count_Data.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
		If Count_Data.EOF = True Then
			ReDim Soritu(0)
		Else
			I = 1
			ReDim Soritu(Count_Data.RecordCount)
			While Count_Data.EOF = False
				Soritu(I) = Count_Data.Fields(0).Value
				Count_Data.MoveNext()
				I = I + 1
			End While
		End If
		Count_Data.Close()


		' Skipped when no 加工 key exists. Without the OR group, the query would no longer be
		' limited to 加工 keys.
		If UBound(Kakou) <> 0 Then
			SQL = "SELECT "
			SQL = SQL & " A.製品分類NO, "
			SQL = SQL & " A.製品用シート名称NO, "
			SQL = SQL & " B.代表加工形態キー, "
			SQL = SQL & " Sum(C.重量)"
			SQL = SQL & " From "
			SQL = SQL & " TT_製品用シート A, "
			SQL = SQL & " TT_製品用シート_構成部品 B, "
			SQL = SQL & " TT_製品用シート_重量 C"
			SQL = SQL & " Where "
			SQL = SQL & " A.製品用シート名称NO = B.製品用シート名称NO And "
			SQL = SQL & " A.製品用シート名称NO = C.製品用シート名称NO And "

			' Builds one parenthesised OR group over all keys. With Kakou = {k1, k2} it appends (
			' B.代表加工形態キー = 'k1' OR B.代表加工形態キー = 'k2' ) AND, and that trailing AND joins the group
			' to the stage condition that follows.
			I = 1
			While I <= UBound(Kakou)
				If I = 1 Then
					SQL = SQL & " ( "
				End If

				SQL = SQL & " B.代表加工形態キー = '" & Kakou(I) & "' "

				If I = UBound(Kakou) Then
					SQL = SQL & " ) AND "
				Else
					SQL = SQL & " OR "
				End If

				I = I + 1
			End While

			SQL = SQL & " A.計上ステージNO = " & Kakou_Stage & " And "
			' Weights are joined to parts by 行番号 = 構成部品NO. The GROUP BY gives one summed weight
			' per sheet and processing key, and HAVING keeps only the current product.
			SQL = SQL & " B.行番号 = C.構成部品NO"
			SQL = SQL & " GROUP BY "
			SQL = SQL & " A.製品分類NO, "
			SQL = SQL & " A.製品用シート名称NO, "
			SQL = SQL & " B.代表加工形態キー"
			SQL = SQL & " Having A.製品分類NO = " & Gai_No
			SQL = SQL & " ORDER BY "
			SQL = SQL & " B.代表加工形態キー"

			Count_Data = New Recordset
			Count_Data.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)

			' Each grouped row yields a pair of work rows. TW523 marks the key as product data (区分
			' 0, 製品データフラグ 1), and TW533 stores the summed weight. The same key found on two sheets
			' gives two pairs, which the second pass later merges by grouping and summing.
			While Count_Data.EOF = False
				SQL = "INSERT INTO TW523_LCI_原単位項目3 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
				SQL = SQL & " SELECT "
				SQL = SQL & Gai_No & ", "
				SQL = SQL & "0, "
				SQL = SQL & "'" & Count_Data.Fields(2).Value & "', "
				SQL = SQL & "1, "
				SQL = SQL & "0, "
				SQL = SQL & "0, "
				SQL = SQL & "0, "
				SQL = SQL & "0, "
				SQL = SQL & "0"
				EcoMDB.Conect.Execute(SQL)

				SQL = "INSERT INTO TW533_LCI_値3 (製品分類NO,区分,キー,値)"
				SQL = SQL & " SELECT "
				SQL = SQL & Gai_No & ", "
				SQL = SQL & "0, "
				SQL = SQL & "'" & Count_Data.Fields(2).Value & "', "

				' A Sum over no non-null weights returns Null, which Null_Check turns into "", so
				' 0 is written instead.
				If Null_Check(Count_Data.Fields(3)) = "" Then
					SQL = SQL & "0"
				Else
					SQL = SQL & Count_Data.Fields(3).Value
				End If
				EcoMDB.Conect.Execute(SQL)

				Count_Data.MoveNext()
			End While
			Count_Data.Close()
		End If

		' Mirror of the 加工 block for 組立 keys, matched on B.組立形態キー. Its rows land in the same work
		' tables with 区分 0 and the product flag, so the second pass treats them exactly like 加工
		' rows.
		If UBound(Soritu) <> 0 Then
			SQL = "SELECT "
			SQL = SQL & " A.製品分類NO, "
			SQL = SQL & " A.製品用シート名称NO, "
			SQL = SQL & " B.組立形態キー, "
			SQL = SQL & " Sum(C.重量)"
			SQL = SQL & " From "
			SQL = SQL & " TT_製品用シート A, "
			SQL = SQL & " TT_製品用シート_構成部品 B, "
			SQL = SQL & " TT_製品用シート_重量 C"
			SQL = SQL & " Where "
			SQL = SQL & " A.製品用シート名称NO = B.製品用シート名称NO And "
			SQL = SQL & " A.製品用シート名称NO = C.製品用シート名称NO And "

			I = 1
			While I <= UBound(Soritu)
				If I = 1 Then
					SQL = SQL & " ( "
				End If

				SQL = SQL & " B.組立形態キー = '" & Soritu(I) & "' "

				If I = UBound(Soritu) Then
					SQL = SQL & " ) AND "
				Else
					SQL = SQL & " OR "
				End If

				I = I + 1
			End While

			SQL = SQL & " A.計上ステージNO = " & Kakou_Stage & " And "
			SQL = SQL & " B.行番号 = C.構成部品NO"
			SQL = SQL & " GROUP BY "
			SQL = SQL & " A.製品分類NO, "
			SQL = SQL & " A.製品用シート名称NO, "
			SQL = SQL & " B.組立形態キー"
			SQL = SQL & " Having A.製品分類NO = " & Gai_No
			SQL = SQL & " ORDER BY "
			SQL = SQL & " B.組立形態キー"

			Count_Data = New Recordset
			Count_Data.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)

			While Count_Data.EOF = False
				SQL = "INSERT INTO TW523_LCI_原単位項目3 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
				SQL = SQL & " SELECT "
				SQL = SQL & Gai_No & ", "
				SQL = SQL & "0, "
				SQL = SQL & "'" & Count_Data.Fields(2).Value & "', "
				SQL = SQL & "1, "
				SQL = SQL & "0, "
				SQL = SQL & "0, "
				SQL = SQL & "0, "
				SQL = SQL & "0, "
				SQL = SQL & "0"
				EcoMDB.Conect.Execute(SQL)

				SQL = "INSERT INTO TW533_LCI_値3 (製品分類NO,区分,キー,値)"
				SQL = SQL & " SELECT "
				SQL = SQL & Gai_No & ", "
				SQL = SQL & "0, "
				SQL = SQL & "'" & Count_Data.Fields(2).Value & "', "

				If Null_Check(Count_Data.Fields(3)) = "" Then
					SQL = SQL & "0"
				Else
					SQL = SQL & Count_Data.Fields(3).Value
				End If

				EcoMDB.Conect.Execute(SQL)

				Count_Data.MoveNext()
			End While
			Count_Data.Close()
		End If

		' Product DS items carry their own 区分 per row, so unlike the two blocks above these
		' TW523/TW533 rows can have a 区分 other than 0. Grouping by sheet means an item used on two
		' sheets of the product is written once per sheet.
		SQL = "SELECT "
		SQL = SQL & " A.製品分類NO, "
		SQL = SQL & " A.区分, "
		SQL = SQL & " A.製品DS項目キー, "
		SQL = SQL & " A.製品用シート名称NO"
		SQL = SQL & " From "
		SQL = SQL & " TT_製品用シート_製品DS項目 A, "
		SQL = SQL & " TT_製品用シート B"
		SQL = SQL & " Where "
		SQL = SQL & " B.製品用シート名称NO = A.製品用シート名称NO And "
		SQL = SQL & " B.計上ステージNO = " & Kakou_Stage
		SQL = SQL & " GROUP BY "
		SQL = SQL & " A.製品分類NO, "
		SQL = SQL & " A.区分, "
		SQL = SQL & " A.製品DS項目キー, "
		SQL = SQL & " A.製品用シート名称NO"
		SQL = SQL & " Having "
		SQL = SQL & " A.製品分類NO = " & Gai_No
		SQL = SQL & " ORDER BY "
		SQL = SQL & " A.区分, "
		SQL = SQL & " A.製品DS項目キー"

		Count_Data = New Recordset
		Count_Data.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)

		While Count_Data.EOF = False
			SQL = "INSERT INTO TW523_LCI_原単位項目3 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
			SQL = SQL & " SELECT "
			SQL = SQL & Gai_No & ", "
			SQL = SQL & Count_Data.Fields(1).Value & ", "
			SQL = SQL & "'" & Count_Data.Fields(2).Value & "', "
			SQL = SQL & "1, "
			SQL = SQL & "0, "
			SQL = SQL & "0, "
			SQL = SQL & "0, "
			SQL = SQL & "0, "
			SQL = SQL & "0"
			EcoMDB.Conect.Execute(SQL)

			' The value for each item comes from a separate query: weights whose 製品DS項目NO equals
			' the item row's シーケンスNO, restricted to the same product, 区分, key and sheet. 区分 and
			' the sheet number are spliced in unquoted, so they must be numeric.
			SQL = "SELECT "
			SQL = SQL & " Sum(A.重量)"
			SQL = SQL & " From "
			SQL = SQL & " TT_製品用シート_重量 A, "
			SQL = SQL & " TT_製品用シート_製品DS項目 B"
			SQL = SQL & " WHERE "
			SQL = SQL & " A.製品分類NO = " & Gai_No & " AND "
			SQL = SQL & " B.製品分類NO = " & Gai_No & " AND "
			SQL = SQL & " A.製品DS項目NO = B.シーケンスNO AND "
			SQL = SQL & " B.区分 = " & Count_Data.Fields(1).Value & " AND "
			SQL = SQL & " B.製品DS項目キー = '" & Count_Data.Fields(2).Value & "' AND "
			SQL = SQL & " A.製品用シート名称NO = " & Count_Data.Fields(3).Value & " AND "
			SQL = SQL & " A.製品用シート名称NO = B.製品用シート名称NO"
			Count_Data2 = New Recordset
			Count_Data2.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)

			SQL = "INSERT INTO TW533_LCI_値3 (製品分類NO,区分,キー,値)"
			SQL = SQL & " SELECT "
			SQL = SQL & Gai_No & ", "
			SQL = SQL & Count_Data.Fields(1).Value & ", "
			SQL = SQL & "'" & Count_Data.Fields(2).Value & "', "

			If Null_Check(Count_Data2.Fields(0)) = "" Then
				SQL = SQL & "0"
			Else
				SQL = SQL & Count_Data2.Fields(0).Value
			End If

			EcoMDB.Conect.Execute(SQL)
			Count_Data2.Close()


			Count_Data.MoveNext()
		End While
		Count_Data.Close()

		'サイト
		'サイト資材消費
		SQL = "SELECT "
		' Site consumables and site emissions follow the same two-step pattern, but set サイトデータフラグ
		' instead of the product flag.
		SQL = SQL & " A.製品分類NO, "
		SQL = SQL & " B.区分, "
		SQL = SQL & " B.名称項目キー, "
		SQL = SQL & " A.サイト用シート名称NO"
		SQL = SQL & " From "
		SQL = SQL & " TT_サイト用シート A, "
		SQL = SQL & " TT_サイト用シート_サイト消耗品 B"
		SQL = SQL & " Where "
		SQL = SQL & " A.計上ステージNO = " & Kakou_Stage & " And "
		SQL = SQL & " A.サイト用シート名称NO = B.サイト用シート名称NO"
		SQL = SQL & " GROUP BY "
		SQL = SQL & " A.製品分類NO, "
		SQL = SQL & " B.区分, "
		SQL = SQL & " B.名称項目キー, "
		SQL = SQL & " A.サイト用シート名称NO"
		SQL = SQL & " Having "
		SQL = SQL & " A.製品分類NO = " & Gai_No
		SQL = SQL & " ORDER BY "
		SQL = SQL & " B.区分, "
		SQL = SQL & " B.名称項目キー"

		Count_Data = New Recordset
		Count_Data.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)

		While Count_Data.EOF = False
			SQL = "INSERT INTO TW523_LCI_原単位項目3 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
			SQL = SQL & " SELECT "
			SQL = SQL & Gai_No & ", "
			SQL = SQL & Count_Data.Fields(1).Value & ", "
			SQL = SQL & "'" & Count_Data.Fields(2).Value & "', "
			SQL = SQL & "0, "
			SQL = SQL & "1, "
			SQL = SQL & "0, "
			SQL = SQL & "0, "
			SQL = SQL & "0, "
			SQL = SQL & "0"
			EcoMDB.Conect.Execute(SQL)

			' 台 is summed over every consumable line with the same product, 区分, key and sheet as
			' the grouped row.
			SQL = "SELECT Sum(台)"
			SQL = SQL & " From TT_サイト用シート_サイト消耗品"
			SQL = SQL & " WHERE "
			SQL = SQL & " 製品分類NO = " & Gai_No & " AND "
			SQL = SQL & " 区分 = " & Count_Data.Fields(1).Value & " AND "
			SQL = SQL & " 名称項目キー = '" & Count_Data.Fields(2).Value & "' AND "
			SQL = SQL & " サイト用シート名称NO = " & Count_Data.Fields(3).Value

			Count_Data2 = New Recordset
			Count_Data2.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)

			SQL = "INSERT INTO TW533_LCI_値3 (製品分類NO,区分,キー,値)"
			SQL = SQL & " SELECT "
			SQL = SQL & Gai_No & ", "
			SQL = SQL & Count_Data.Fields(1).Value & ", "
			SQL = SQL & "'" & Count_Data.Fields(2).Value & "', "

			If Null_Check(Count_Data2.Fields(0)) = "" Then
				SQL = SQL & "0"
			Else
				SQL = SQL & Count_Data2.Fields(0).Value
			End If
			EcoMDB.Conect.Execute(SQL)
			Count_Data2.Close()

			Count_Data.MoveNext()
		End While
		Count_Data.Close()

		'サイト排出物 
		SQL = "SELECT "
		' Same as the consumables block, but reads TT_サイト用シート_サイト排出物.
		SQL = SQL & " A.製品分類NO, "
		SQL = SQL & " B.区分, "
		SQL = SQL & " B.名称項目キー, "
		SQL = SQL & " A.サイト用シート名称NO"
		SQL = SQL & " From "
		SQL = SQL & " TT_サイト用シート A, "
		SQL = SQL & " TT_サイト用シート_サイト排出物 B"
		SQL = SQL & " Where "
		SQL = SQL & " A.計上ステージNO = " & Kakou_Stage & " And "
		SQL = SQL & " A.サイト用シート名称NO = B.サイト用シート名称NO"
		SQL = SQL & " GROUP BY "
		SQL = SQL & " A.製品分類NO, "
		SQL = SQL & " B.区分, "
		SQL = SQL & " B.名称項目キー, "
		SQL = SQL & " A.サイト用シート名称NO"
		SQL = SQL & " Having "
		SQL = SQL & " A.製品分類NO = " & Gai_No
		SQL = SQL & " ORDER BY "
		SQL = SQL & " B.区分, "
		SQL = SQL & " B.名称項目キー"

		Count_Data = New Recordset
		Count_Data.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)

		While Count_Data.EOF = False
			SQL = " INSERT INTO TW523_LCI_原単位項目3 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
			SQL = SQL & " SELECT "
			SQL = SQL & Gai_No & ", "
			SQL = SQL & Count_Data.Fields(1).Value & ", "
			SQL = SQL & "'" & Count_Data.Fields(2).Value & "', "
			SQL = SQL & "0, "
			SQL = SQL & "1, "
			SQL = SQL & "0, "
			SQL = SQL & "0, "
			SQL = SQL & "0, "
			SQL = SQL & "0"
			EcoMDB.Conect.Execute(SQL)

			SQL = "SELECT Sum(台)"
			SQL = SQL & " From TT_サイト用シート_サイト排出物"
			SQL = SQL & " WHERE "
			SQL = SQL & " 製品分類NO = " & Gai_No & " AND "
			SQL = SQL & " 区分 = " & Count_Data.Fields(1).Value & " AND "
			SQL = SQL & " 名称項目キー = '" & Count_Data.Fields(2).Value & "' AND "
			SQL = SQL & " サイト用シート名称NO = " & Count_Data.Fields(3).Value
			Count_Data2 = New Recordset
			Count_Data2.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)

			SQL = " INSERT INTO TW533_LCI_値3 (製品分類NO,区分,キー,値)"
			SQL = SQL & " SELECT "
			SQL = SQL & Gai_No & ", "
			SQL = SQL & Count_Data.Fields(1).Value & ", "
			SQL = SQL & "'" & Count_Data.Fields(2).Value & "', "

			If Null_Check(Count_Data2.Fields(0)) = "" Then
				SQL = SQL & "0"
			Else
				SQL = SQL & Count_Data2.Fields(0).Value
			End If
			EcoMDB.Conect.Execute(SQL)
			Count_Data2.Close()

			Count_Data.MoveNext()
		End While
		Count_Data.Close()

		'控除のデータ区分取得
		SQL = "SELECT データ区分NO From TM_データ区分 WHERE  データ区分 = '控除'"
		' Align_Flag holds the データ区分NO of the '控除' category. The logistics, use, disposal and
		' recycle blocks negate sums whose データ区分NO equals it. The first field is read without an
		' EOF check, so TM_データ区分 is expected to contain that row.
		Count_Data = New Recordset
		Count_Data.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)
		Align_Flag = Count_Data.Fields(0).Value
		Count_Data.Close()

		'物流
		SQL = "SELECT "
		' Logistics rows are limited to グループコード = 1, both here and in the per-row sum below, so
		' other groups never reach the work tables. データ区分NO is part of the grouping, so one key
		' can give one row with a positive sum and another with a negated one.
		SQL = SQL & " A.製品分類NO, "
		SQL = SQL & " B.区分, "
		SQL = SQL & " B.名称項目キー, "
		SQL = SQL & " A.物流シート名称NO, "
		SQL = SQL & " B.データ区分NO"
		SQL = SQL & " From "
		SQL = SQL & " TT_物流シート A, "
		SQL = SQL & " TT_物流シート_物流データ B"
		SQL = SQL & " Where "
		SQL = SQL & " A.計上ステージNO = " & Kakou_Stage & " And "
		SQL = SQL & " A.物流シート名称NO = B.物流シート名称NO And "
		SQL = SQL & " B.グループコード = 1"
		SQL = SQL & " GROUP BY "
		SQL = SQL & " A.製品分類NO, "
		SQL = SQL & " B.区分, "
		SQL = SQL & " B.名称項目キー, "
		SQL = SQL & " A.物流シート名称NO, "
		SQL = SQL & " B.データ区分NO"
		SQL = SQL & " HAVING A.製品分類NO = " & Gai_No
		SQL = SQL & " ORDER BY "
		SQL = SQL & " B.区分, "
		SQL = SQL & " B.名称項目キー"
		Count_Data = New Recordset
		Count_Data.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)

		While Count_Data.EOF = False
			SQL = " INSERT INTO TW523_LCI_原単位項目3 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
			SQL = SQL & " SELECT "
			SQL = SQL & Gai_No & ", "
			SQL = SQL & Count_Data.Fields(1).Value & ", "
			SQL = SQL & "'" & Count_Data.Fields(2).Value & "', "
			SQL = SQL & "0, "
			SQL = SQL & "0, "
			SQL = SQL & "1, "
			SQL = SQL & "0, "
			SQL = SQL & "0, "
			SQL = SQL & "0"
			EcoMDB.Conect.Execute(SQL)

			' The sum also matches on データ区分NO, so deducted and ordinary amounts for the same key
			' stay in separate TW533 rows.
			SQL = " SELECT Sum(量)"
			SQL = SQL & " From TT_物流シート_物流データ"
			SQL = SQL & " WHERE "
			SQL = SQL & " 製品分類NO = " & Gai_No & " AND "
			SQL = SQL & " 区分 = " & Count_Data.Fields(1).Value & " AND "
			SQL = SQL & " 名称項目キー = '" & Count_Data.Fields(2).Value & "' AND "
			SQL = SQL & " グループコード = 1 AND "
			SQL = SQL & " 物流シート名称NO = " & Count_Data.Fields(3).Value
			SQL = SQL & " AND データ区分NO = " & Count_Data.Fields(4).Value & " "

			Count_Data2 = New Recordset
			Count_Data2.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)

			SQL = " INSERT INTO TW533_LCI_値3 (製品分類NO,区分,キー,値)"
			SQL = SQL & " SELECT "
			SQL = SQL & Gai_No & ", "
			SQL = SQL & Count_Data.Fields(1).Value & ", "
			SQL = SQL & "'" & Count_Data.Fields(2).Value & "', "

			' Sign rule: a Null sum gives 0. Otherwise a row whose データ区分NO equals Align_Flag is
			' written negated, and any other category is written as is. For example, a summed 量 of
			' 12.5 in the 控除 category becomes -12.5.
			If Null_Check(Count_Data2.Fields(0)) = "" Then
				SQL = SQL & "0"
			ElseIf Count_Data.Fields(4).Value = Align_Flag Then
				SQL = SQL & Count_Data2.Fields(0).Value * (-1)
			Else
				SQL = SQL & Count_Data2.Fields(0).Value
			End If

			EcoMDB.Conect.Execute(SQL)
			Count_Data2.Close()

			Count_Data.MoveNext()
		End While
		Count_Data.Close()

		'使用
		SQL = "SELECT "
		' The use, disposal and recycle blocks repeat the logistics pattern without the グループコード
		' filter. Each sets only its own flag column (使用, 廃棄 or リサイクル) and applies the same
		' Align_Flag sign rule.
		SQL = SQL & " A.製品分類NO, "
		SQL = SQL & " B.区分, "
		SQL = SQL & " B.名称項目キー, "
		SQL = SQL & " A.使用シート名称NO, "
		SQL = SQL & " B.データ区分NO"
		SQL = SQL & " From "
		SQL = SQL & " TT_使用シート A, "
		SQL = SQL & " TT_使用シート_使用データ B"
		SQL = SQL & " Where "
		SQL = SQL & " A.計上ステージNO = " & Kakou_Stage & " And "
		SQL = SQL & " A.使用シート名称NO = B.使用シート名称NO "
		SQL = SQL & " GROUP BY "
		SQL = SQL & " A.製品分類NO, "
		SQL = SQL & " B.区分, "
		SQL = SQL & " B.名称項目キー, "
		SQL = SQL & " A.使用シート名称NO, "
		SQL = SQL & " B.データ区分NO"
		SQL = SQL & " HAVING A.製品分類NO = " & Gai_No
		SQL = SQL & " ORDER BY "
		SQL = SQL & " B.区分, "
		SQL = SQL & " B.名称項目キー"
		Count_Data = New Recordset
		Count_Data.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)

		While Count_Data.EOF = False
			SQL = " INSERT INTO TW523_LCI_原単位項目3 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
			SQL = SQL & " SELECT "
			SQL = SQL & Gai_No & ", "
			SQL = SQL & Count_Data.Fields(1).Value & ", "
			SQL = SQL & "'" & Count_Data.Fields(2).Value & "', "
			SQL = SQL & "0, "
			SQL = SQL & "0, "
			SQL = SQL & "0, "
			SQL = SQL & "1, "
			SQL = SQL & "0, "
			SQL = SQL & "0"
			EcoMDB.Conect.Execute(SQL)

			SQL = "SELECT Sum(量)"
			SQL = SQL & " From TT_使用シート_使用データ"
			SQL = SQL & " WHERE "
			SQL = SQL & " 製品分類NO = " & Gai_No & " AND "
			SQL = SQL & " 区分 = " & Count_Data.Fields(1).Value & " AND "
			SQL = SQL & " 名称項目キー = '" & Count_Data.Fields(2).Value & "' AND "
			SQL = SQL & " 使用シート名称NO = " & Count_Data.Fields(3).Value
			SQL = SQL & " AND データ区分NO = " & Count_Data.Fields(4).Value & " "
			Count_Data2 = New Recordset
			Count_Data2.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)

			SQL = "INSERT INTO TW533_LCI_値3 (製品分類NO,区分,キー,値)"
			SQL = SQL & " SELECT "
			SQL = SQL & Gai_No & ", "
			SQL = SQL & Count_Data.Fields(1).Value & ", "
			SQL = SQL & "'" & Count_Data.Fields(2).Value & "', "

			If Null_Check(Count_Data2.Fields(0)) = "" Then
				SQL = SQL & "0"
			ElseIf Count_Data.Fields(4).Value = Align_Flag Then
				SQL = SQL & Count_Data2.Fields(0).Value * (-1)
			Else
				SQL = SQL & Count_Data2.Fields(0).Value
			End If

			EcoMDB.Conect.Execute(SQL)
			Count_Data2.Close()

			Count_Data.MoveNext()
		End While
		Count_Data.Close()

		'廃棄
		SQL = "SELECT "
		SQL = SQL & " A.製品分類NO, "
		SQL = SQL & " B.区分, "
		SQL = SQL & " B.名称項目キー, "
		SQL = SQL & " A.廃棄シート名称NO, "
		SQL = SQL & " B.データ区分NO"
		SQL = SQL & " From "
		SQL = SQL & " TT_廃棄シート A, "
		SQL = SQL & " TT_廃棄シート_廃棄データ B"
		SQL = SQL & " Where "
		SQL = SQL & " A.計上ステージNO = " & Kakou_Stage & " And "
		SQL = SQL & " A.廃棄シート名称NO = B.廃棄シート名称NO "
		SQL = SQL & " GROUP BY "
		SQL = SQL & " A.製品分類NO, "
		SQL = SQL & " B.区分, "
		SQL = SQL & " B.名称項目キー, "
		SQL = SQL & " A.廃棄シート名称NO, "
		SQL = SQL & " B.データ区分NO"
		SQL = SQL & " HAVING A.製品分類NO = " & Gai_No
		SQL = SQL & " ORDER BY "
		SQL = SQL & " B.区分, "
		SQL = SQL & " B.名称項目キー"
		Count_Data = New Recordset
		Count_Data.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)

		While Count_Data.EOF = False
			SQL = " INSERT INTO TW523_LCI_原単位項目3 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
			SQL = SQL & " SELECT "
			SQL = SQL & Gai_No & ", "
			SQL = SQL & Count_Data.Fields(1).Value & ", "
			SQL = SQL & "'" & Count_Data.Fields(2).Value & "', "
			SQL = SQL & "0, "
			SQL = SQL & "0, "
			SQL = SQL & "0, "
			SQL = SQL & "0, "
			SQL = SQL & "1,"
			SQL = SQL & "0 "
			EcoMDB.Conect.Execute(SQL)

			SQL = "SELECT Sum(量)"
			SQL = SQL & " From TT_廃棄シート_廃棄データ"
			SQL = SQL & " WHERE "
			SQL = SQL & " 製品分類NO = " & Gai_No & " AND "
			SQL = SQL & " 区分 = " & Count_Data.Fields(1).Value & " AND "
			SQL = SQL & " 名称項目キー = '" & Count_Data.Fields(2).Value & "' AND "
			SQL = SQL & " 廃棄シート名称NO = " & Count_Data.Fields(3).Value
			SQL = SQL & " AND データ区分NO = " & Count_Data.Fields(4).Value & " "
			Count_Data2 = New Recordset
			Count_Data2.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)

			SQL = " INSERT INTO TW533_LCI_値3 (製品分類NO,区分,キー,値)"
			SQL = SQL & " SELECT "
			SQL = SQL & Gai_No & ", "
			SQL = SQL & Count_Data.Fields(1).Value & ", "
			SQL = SQL & "'" & Count_Data.Fields(2).Value & "', "

			If Null_Check(Count_Data2.Fields(0)) = "" Then
				SQL = SQL & "0"
			ElseIf Count_Data.Fields(4).Value = Align_Flag Then
				SQL = SQL & Count_Data2.Fields(0).Value * (-1)
			Else
				SQL = SQL & Count_Data2.Fields(0).Value
			End If

			EcoMDB.Conect.Execute(SQL)
			Count_Data2.Close()

			Count_Data.MoveNext()
		End While
		Count_Data.Close()

		'リサイクル
		SQL = "SELECT "
		SQL = SQL & " A.製品分類NO, "
		SQL = SQL & " B.区分, "
		SQL = SQL & " B.名称項目キー, "
		SQL = SQL & " A.リサイクルシート名称NO, "
		SQL = SQL & " B.データ区分NO"
		SQL = SQL & " From "
		SQL = SQL & " TT_リサイクルシート A, "
		SQL = SQL & " TT_リサイクルシート_リサイクルデータ B"
		SQL = SQL & " Where "
		SQL = SQL & " A.計上ステージNO = " & Kakou_Stage & " And "
		SQL = SQL & " A.リサイクルシート名称NO = B.リサイクルシート名称NO "
		SQL = SQL & " GROUP BY "
		SQL = SQL & " A.製品分類NO, "
		SQL = SQL & " B.区分, "
		SQL = SQL & " B.名称項目キー, "
		SQL = SQL & " A.リサイクルシート名称NO, "
		SQL = SQL & " B.データ区分NO"
		SQL = SQL & " HAVING A.製品分類NO = " & Gai_No
		SQL = SQL & " ORDER BY "
		SQL = SQL & " B.区分, "
		SQL = SQL & " B.名称項目キー"
		Count_Data = New Recordset
		Count_Data.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)

		While Count_Data.EOF = False
			' The recycle row sets only the last flag column, リサイクルデータフラグ.
			SQL = "INSERT INTO TW523_LCI_原単位項目3 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
			SQL = SQL & " SELECT "
			SQL = SQL & Gai_No & ", "
			SQL = SQL & Count_Data.Fields(1).Value & ", "
			SQL = SQL & "'" & Count_Data.Fields(2).Value & "', "
			SQL = SQL & "0,"
			SQL = SQL & "0,"
			SQL = SQL & "0,"
			SQL = SQL & "0,"
			SQL = SQL & "0,"
			SQL = SQL & "1 "
			EcoMDB.Conect.Execute(SQL)

			SQL = " SELECT Sum(量) From TT_リサイクルシート_リサイクルデータ"
			SQL = SQL & " WHERE "
			SQL = SQL & " 製品分類NO = " & Gai_No & " AND "
			SQL = SQL & " 区分 = " & Count_Data.Fields(1).Value & " AND "
			SQL = SQL & " 名称項目キー = '" & Count_Data.Fields(2).Value & "' AND "
			SQL = SQL & " リサイクルシート名称NO = " & Count_Data.Fields(3).Value
			SQL = SQL & " AND データ区分NO = " & Count_Data.Fields(4).Value & " "
			Count_Data2 = New Recordset
			Count_Data2.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)

			SQL = " INSERT INTO TW533_LCI_値3 (製品分類NO,区分,キー,値)"
			SQL = SQL & " SELECT "
			SQL = SQL & Gai_No & ", "
			SQL = SQL & Count_Data.Fields(1).Value & ", "
			SQL = SQL & "'" & Count_Data.Fields(2).Value & "', "

			If Null_Check(Count_Data2.Fields(0)) = "" Then
				SQL = SQL & "0"
			ElseIf Count_Data.Fields(4).Value = Align_Flag Then
				SQL = SQL & Count_Data2.Fields(0).Value * (-1)
			Else
				SQL = SQL & Count_Data2.Fields(0).Value
			End If

			EcoMDB.Conect.Execute(SQL)
			Count_Data2.Close()

			Count_Data.MoveNext()
		End While
		Count_Data.Close()

		' Second pass. Grouping removes the per-sheet duplicates so each (製品分類NO, 区分, key) appears
		' once. Ordering by 区分 puts all 区分 0 keys first, then 1, then 2, and the layout below
		' depends on that order.
		SQL = "SELECT 製品分類NO, 区分,原単位キー From TW523_LCI_原単位項目3 GROUP BY 製品分類NO,区分,原単位キー ORDER BY  区分,原単位キー"
		Count_Data = New Recordset
		Count_Data.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)

		' No is the column number (横シーケンスNO) and advances only after a 区分 0 key, so 区分 0 keys get
		' 1, 2, 3 and so on, and every later 区分 shares the next number. Z holds the previous row's
		' 区分 and starts at 0, so the first row is handled as if it followed a 区分 0 row.
		No = 1
		Z = 0

		While Count_Data.EOF = False
			Key = Count_Data.Fields(2).Value
			' Work2 slots 4–14 hold the descriptive columns of T523. For 区分 0 they come straight
			' from TM_原単位選択, each passed through Null_Check.
			If Count_Data.Fields(1).Value = 0 Then
				SQL = "SELECT 小分類1,小分類2,原単位名称日本語,原単位名称英語,単位,出典,データ基準年,データ種類,データ品質,データ有効範囲,備考 FROM TM_原単位選択 WHERE 原単位キー = '" & Key & "'"
				Count_Data2 = New Recordset
				Count_Data2.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)

				Work2(1) = Gai_No
				Work2(2) = Key
				Work2(3) = No
				Work2(4) = Null_Check(Count_Data2.Fields(0))
				Work2(5) = Null_Check(Count_Data2.Fields(1))
				Work2(6) = Null_Check(Count_Data2.Fields(2))
				Work2(7) = Null_Check(Count_Data2.Fields(3))
				Work2(8) = Null_Check(Count_Data2.Fields(4))
				Work2(9) = Null_Check(Count_Data2.Fields(5))
				Work2(10) = Null_Check(Count_Data2.Fields(6))
				Work2(11) = Null_Check(Count_Data2.Fields(7))
				Work2(12) = Null_Check(Count_Data2.Fields(8))
				Work2(13) = Null_Check(Count_Data2.Fields(9))
				Work2(14) = Null_Check(Count_Data2.Fields(10))
				Count_Data2.Close()
			ElseIf Count_Data.Fields(1).Value = 1 Then
				SQL = "SELECT 特性化係数名称日本語, 特性化係数名称英語, 縦軸キー From TM_特性化係数選択 WHERE 特性化係数キー = '" & Key & "'"
				Count_Data2 = New Recordset
				Count_Data2.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)
				Work2(6) = Null_Check(Count_Data2.Fields(0))
				Work2(7) = Null_Check(Count_Data2.Fields(1))
				Count_Data2.Close()

				SQL = "SELECT 出典日本語 From TM_特性化係数名称 WHERE 特性化係数キー = '" & Microsoft.VisualBasic.Left(Key, 14) & "'"
				Count_Data2 = New Recordset
				Count_Data2.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)
				Work2(9) = Null_Check(Count_Data2.Fields(0))
				Count_Data2.Close()

				Work2(1) = Gai_No
				Work2(2) = Key
				Work2(3) = No
				Work2(4) = ""
				Work2(5) = ""
				Work2(8) = "kg"
				Work2(10) = ""
				Work2(11) = ""
				Work2(12) = ""
				Work2(13) = ""
				Work2(14) = ""
			ElseIf Count_Data.Fields(1).Value = 2 Then
				SQL = "SELECT インベントリ名称日本語, インベントリ名称英語, インベントリキー From TM_インベントリ WHERE インベントリキー = '" & Key & "'"
				Count_Data2 = New Recordset
				Count_Data2.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)

				Work2(6) = Null_Check(Count_Data2.Fields(0))
				Work2(7) = Null_Check(Count_Data2.Fields(1))
				Count_Data2.Close()

				Work2(1) = Gai_No
				Work2(2) = Key
				Work2(3) = No
				Work2(4) = ""
				Work2(5) = ""
				Work2(8) = "kg"
				Work2(9) = ""
				Work2(10) = ""
				Work2(11) = ""
				Work2(12) = ""
				Work2(13) = ""
				Work2(14) = ""

			End If

			' Flags are reset only when the previous row was 区分 0, or on the first row. Those are
			' also the only rows that write a T523 row below.
			If Z = 0 Then
				Work2(15) = 0
				Work2(16) = 0
				Work2(17) = 0
				Work2(18) = 0
				Work2(19) = 0
				Work2(20) = 0
			End If

			' Each Count(*) checks whether any TW523 row for this 区分 and key has the stage flag
			' set, so a key found by several sheet kinds ends up with several flags. For example,
			' a key written by both the product and logistics blocks gets 1 in slots 15 and 17.
			' These checks only ever set a flag to 1.
			SQL = "SELECT  Count(*) From TW523_LCI_原単位項目3 WHERE 区分 = " & Count_Data.Fields(1).Value & " AND 原単位キー = '" & Key & "' AND  製品データフラグ = 1"
			Count_Data2 = New Recordset
			Count_Data2.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)
			If Count_Data2.Fields(0).Value <> 0 Then
				Work2(15) = 1
			End If
			Count_Data2.Close()

			SQL = " SELECT Count(*) From TW523_LCI_原単位項目3 WHERE 区分 = " & Count_Data.Fields(1).Value & " AND 原単位キー = '" & Key & "' AND サイトデータフラグ = 1"
			Count_Data2 = New Recordset
			Count_Data2.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)
			If Count_Data2.Fields(0).Value <> 0 Then
				Work2(16) = 1
			End If
			Count_Data2.Close()

			SQL = "SELECT Count(*) From TW523_LCI_原単位項目3 WHERE  区分 = " & Count_Data.Fields(1).Value & " AND 原単位キー = '" & Key & "' AND 物流データフラグ = 1"
			Count_Data2 = New Recordset
			Count_Data2.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)
			If Count_Data2.Fields(0).Value <> 0 Then
				Work2(17) = 1
			End If
			Count_Data2.Close()

			SQL = "SELECT Count(*) From TW523_LCI_原単位項目3 WHERE 区分 = " & Count_Data.Fields(1).Value & " AND 原単位キー = '" & Key & "' AND 使用データフラグ = 1"
			Count_Data2 = New Recordset
			Count_Data2.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)
			If Count_Data2.Fields(0).Value <> 0 Then
				Work2(18) = 1
			End If
			Count_Data2.Close()

			SQL = "SELECT Count(*) From TW523_LCI_原単位項目3 WHERE  区分 = " & Count_Data.Fields(1).Value & " AND 原単位キー = '" & Key & "' AND 廃棄データフラグ = 1"
			Count_Data2 = New Recordset
			Count_Data2.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)
			If Count_Data2.Fields(0).Value <> 0 Then
				Work2(19) = 1
			End If
			Count_Data2.Close()

			SQL = "SELECT Count(*) From TW523_LCI_原単位項目3 WHERE 区分 = " & Count_Data.Fields(1).Value & " AND  原単位キー = '" & Key & "' AND リサイクルデータフラグ = 1"
			Count_Data2 = New Recordset
			Count_Data2.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)
			If Count_Data2.Fields(0).Value <> 0 Then
				Work2(20) = 1
			End If
			Count_Data2.Close()

			' The first key after the 区分 0 keys does not get its own T523 row. Its slots are
			' replaced by one placeholder row with an empty key, description 実測値 and unit kg,
			' numbered with the current No, while its flags stay those of that first key. With
			' three 区分 0 keys, that row gets sequence 4, the column that all later 区分 values use.
			If Z = 0 And Count_Data.Fields(1).Value <> 0 Then
				Work2(1) = Gai_No
				Work2(2) = ""
				Work2(3) = No
				Work2(4) = ""
				Work2(5) = ""
				Work2(6) = "実測値"
				Work2(7) = ""
				Work2(8) = "kg"
				Work2(9) = ""
				Work2(10) = ""
				Work2(11) = ""
				Work2(12) = ""
				Work2(13) = ""
				Work2(14) = ""
			End If
			If Z = 0 Then
				Call 計算Table_LCI.T5XX_Table_Insert(1, "T523_LCI_原単位項目3", Work2)
			End If


			' A 区分 0 key is expanded into a column of values, one per inventory row. Any other key
			' writes a single cell.
			If Count_Data.Fields(1).Value = 0 Then
				' The helper table is emptied and refilled for every 区分 0 key, so it only ever
				' holds the TM_原単位 rows of the current key. Its インベントリキー is built from 縦軸キー, a
				' hyphen and 縦軸シーケンスNO padded to four digits; for example, 縦軸キー 'AB' with sequence
				' 7 becomes 'AB-0007'.
				Table計算.Table_Data_Delete("TW523_533_LCI_縦軸シーケンスNO3")
				SQL = "INSERT INTO TW523_533_LCI_縦軸シーケンスNO3 ( 値, インベントリキー, 原単位キー )"
				SQL = SQL & " SELECT 値, [TM_原単位].[縦軸キー] & '-' & Format([TM_原単位].[縦軸シーケンスNO],'0000') AS 式1, 原単位キー"
				SQL = SQL & " From TM_原単位"
				SQL = SQL & " WHERE 原単位キー = '" & Key & "'"
				EcoMDB.Conect.Execute(SQL)

				' The left join walks the whole filtered inventory list in code order, giving one
				' record per inventory row even when the key has no value for it, so Tate_No
				' equals the row's position. The filter keeps rows with リサイクルリユースフラグ <> 1 whose 区分
				' is 0, or whose key this product uses with 区分 > 0 on any sheet.
				SQL = "SELECT TW523_533_LCI_縦軸シーケンスNO3.値"
				SQL = SQL & " FROM TM_インベントリ LEFT JOIN TW523_533_LCI_縦軸シーケンスNO3 ON TM_インベントリ.インベントリキー = TW523_533_LCI_縦軸シーケンスNO3.インベントリキー"
				SQL = SQL & " WHERE TM_インベントリ.リサイクルリユースフラグ <> 1 "
				SQL = SQL & "AND (TM_インベントリ.区分=0 OR (TM_インベントリ.区分>0 " & vbCrLf
				SQL = SQL & "AND (EXISTS(SELECT * FROM TT_製品用シート_製品DS項目 WHERE 製品分類NO = " & Gai_No & " AND 区分>0 AND 製品DS項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
				SQL = SQL & "OR EXISTS(SELECT * FROM TT_サイト用シート_サイト消耗品 WHERE 製品分類NO = " & Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
				SQL = SQL & "OR EXISTS(SELECT * FROM TT_サイト用シート_サイト排出物 WHERE 製品分類NO = " & Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
				SQL = SQL & "OR EXISTS(SELECT * FROM TT_物流シート_物流データ WHERE 製品分類NO = " & Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
				SQL = SQL & "OR EXISTS(SELECT * FROM TT_使用シート_使用データ WHERE 製品分類NO = " & Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
				SQL = SQL & "OR EXISTS(SELECT * FROM TT_廃棄シート_廃棄データ WHERE 製品分類NO = " & Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
				SQL = SQL & "OR EXISTS(SELECT * FROM TT_リサイクルシート_リサイクルデータ WHERE 製品分類NO = " & Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
				SQL = SQL & ")))" & vbCrLf
				SQL = SQL & " ORDER BY TM_インベントリ.コード1, TM_インベントリ.コード2, TM_インベントリ.コード3, TM_インベントリ.シーケンスNO"
				Count_Data2 = New Recordset
				Count_Data2.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)
				Tate_No = 1
				Work3(1) = Gai_No
				Work3(2) = Count_Data.Fields(1).Value
				Work3(6) = ""

				Work_Cell(1) = Gai_No
				Work_Cell2(1) = Gai_No
				Work_Cell2(2) = Count_Data.Fields(1).Value
				' X is the key's total input quantity: the sum of all its TW533 values, including
				' negated 控除 amounts.
				SQL = "SELECT Sum(値) From TW533_LCI_値3 WHERE 区分 = " & Count_Data.Fields(1).Value & " AND キー = '" & Key & "'"
				Count_Data3 = New Recordset
				Count_Data3.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)
				X = Count_Data3.Fields(0).Value
				Count_Data3.Close()

				' Tate_No advances for every inventory row, including Null and zero values, so
				' positions stay aligned with the list used for the other 区分 keys.
				While Count_Data2.EOF = False
					If Null_Check(Count_Data2.Fields(0)) <> "" Then
						If Count_Data2.Fields(0).Value <> 0 Then
							Work_Cell(2) = Tate_No
							Work_Cell(3) = No
							Work_Cell(4) = Count_Data2.Fields(0).Value

							Work3(3) = Tate_No
							Work3(4) = No
							' The cell value is quantity times unit value; for example, X = 2.5
							' and a unit value of 0.4 give 1. Str always uses a period as the
							' decimal separator and puts a leading space before non-negative
							' numbers, which Trim removes. A zero product writes neither the T533
							' cell nor the T543 unit value.
							Work3(5) = Trim(Str(X * Count_Data2.Fields(0).Value))
							Work3(6) = ""

							If CDbl(Work3(5)) <> 0 Then
								Call 計算Table_LCI.T5XX_Table_Insert(2, "T533_LCI_値3", Work3)
								Call 計算Table_LCI.T5XX_Table_Insert(3, "T543_LCI_原単位値3", Work_Cell)
							End If
						End If
					End If
					Tate_No = Tate_No + 1
					Count_Data2.MoveNext()
				End While
				Count_Data2.Close()

				' T553 gets one row per 区分 0 key, holding its column number and total quantity X.
				' The row is written even when every cell of the column was zero.
				Work_Cell2(1) = Gai_No
				Work_Cell2(2) = Count_Data.Fields(1).Value
				Work_Cell2(3) = No
				Work_Cell2(4) = X
				Call 計算Table_LCI.T5XX_Table_Insert(4, "T553_入力値3", Work_Cell2)
			Else
				' For 区分 1, the row position is the 1-based index of the matching coefficient in
				' TM_特性化係数 ordered by codes, matched as 特性化係数キー, a hyphen and a four-digit
				' シーケンスNO. If nothing matches, the loop runs to the end and Tate_No becomes the
				' row count plus one.
				If Count_Data.Fields(1).Value = 1 Then
					SQL = "SELECT 特性化係数キー, シーケンスNO From TM_特性化係数  ORDER BY コード1,コード2,コード3,シーケンスNO"
					Count_Data3 = New Recordset
					Count_Data3.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)
					Tate_No = 1
					While Count_Data3.EOF = False
						If Key = Count_Data3.Fields(0).Value & "-" & Format(Count_Data3.Fields(1).Value, "0000") Then
							Exit While
						End If
						Tate_No = Tate_No + 1
						Count_Data3.MoveNext()
					End While
					Count_Data3.Close()
				Else
					' Any 区分 other than 0 and 1 takes its row position from the same filtered
					' inventory list as the 区分 0 expansion, so its value lands on that key's row
					' in the list. A key not in the list gets the row count plus one.
					SQL = "SELECT インベントリキー FROM TM_インベントリ " & vbCrLf
					SQL = SQL & " WHERE TM_インベントリ.リサイクルリユースフラグ <> 1 " & vbCrLf
					SQL = SQL & " AND (TM_インベントリ.区分=0 OR (TM_インベントリ.区分>0 " & vbCrLf
					SQL = SQL & " AND (EXISTS(SELECT * FROM TT_製品用シート_製品DS項目 WHERE 製品分類NO = " & Gai_No & " AND 区分>0 AND 製品DS項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
					SQL = SQL & " OR EXISTS(SELECT * FROM TT_サイト用シート_サイト消耗品 WHERE 製品分類NO = " & Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
					SQL = SQL & " OR EXISTS(SELECT * FROM TT_サイト用シート_サイト排出物 WHERE 製品分類NO = " & Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
					SQL = SQL & " OR EXISTS(SELECT * FROM TT_物流シート_物流データ WHERE 製品分類NO = " & Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
					SQL = SQL & " OR EXISTS(SELECT * FROM TT_使用シート_使用データ WHERE 製品分類NO = " & Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
					SQL = SQL & " OR EXISTS(SELECT * FROM TT_廃棄シート_廃棄データ WHERE 製品分類NO = " & Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
					SQL = SQL & " OR EXISTS(SELECT * FROM TT_リサイクルシート_リサイクルデータ WHERE 製品分類NO = " & Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
					SQL = SQL & " )))" & vbCrLf
					SQL = SQL & " ORDER BY コード1, コード2, コード3, シーケンスNO"
					Count_Data3 = New Recordset
					Count_Data3.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)
					Tate_No = 1
					While Count_Data3.EOF = False
						If Key = Count_Data3.Fields(0).Value Then
							Exit While
						End If
						Tate_No = Tate_No + 1
						Count_Data3.MoveNext()
					End While
					Count_Data3.Close()
				End If

				' The single cell stores the summed TW533 value directly, without any
				' multiplication, in column No. For these keys that is the 実測値 placeholder column.
				SQL = "SELECT Sum(値) From TW533_LCI_値3 WHERE 区分 = " & Count_Data.Fields(1).Value & " AND キー = '" & Key & "'"
				Count_Data3 = New Recordset
				Count_Data3.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)
				X = Count_Data3.Fields(0).Value
				Count_Data3.Close()

				Work3(1) = Gai_No
				Work3(2) = Count_Data.Fields(1).Value
				Work3(3) = Tate_No
				Work3(4) = No
				Work3(5) = X
				Work3(6) = ""

				Call 計算Table_LCI.T5XX_Table_Insert(2, "T533_LCI_値3", Work3)
			End If

			' Incrementing after the writes gives the next 区分 0 key the next column, and leaves
			' the placeholder row the number just after the last 区分 0 key.
			If Count_Data.Fields(1).Value = 0 Then
				No = No + 1
			End If

			' Z is updated last, so the next iteration sees this row's 区分.
			Z = Count_Data.Fields(1).Value
			Count_Data.MoveNext()
		End While
		Count_Data.Close()

		' Each column list matches the slot order of the array used to fill that table. Each
		' output table is passed to Table計算.File_Output with its list, vbTab, a short tag, and its
		' sequence column names as the last argument.
		Field_Name = "製品分類NO,原単位キー,シーケンスNO,小分類1,小分類2,原単位名称日本語,原単位名称英語,単位,出典,データ基準年,データ種類,データ品質,データ有効範囲,備考,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ"
		Call Table計算.File_Output("T523_LCI_原単位項目3", Field_Name, vbTab, "T523", "シーケンスNO")

		Field_Name = "製品分類NO,区分,縦シーケンスNO,横シーケンスNO,値"
		Call Table計算.File_Output("T533_LCI_値3", Field_Name, vbTab, "T533", "横シーケンスNO,縦シーケンスNO")

		Field_Name = "製品分類NO,縦シーケンスNO,横シーケンスNO,原単位値"
		Call Table計算.File_Output("T543_LCI_原単位値3", Field_Name, vbTab, "T543", "横シーケンスNO,縦シーケンスNO")

		Field_Name = "製品分類NO,区分,横シーケンスNO,値"
		Call Table計算.File_Output("T553_入力値3", Field_Name, vbTab, "T553", "横シーケンスNO")
	End Sub
#End Region

End Class
