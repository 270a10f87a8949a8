' Rebuilds a set of T0xx output tables in the EcoMDB.Conect database from master tables (TM_) and
' per-product sheet tables (TT_). Each table is handed to File_Output on the shared C06_Table計算
' helper, with a tab separator. Each method first empties its target through Table_Data_Delete. It
' then fills the target with INSERT … SELECT strings, one per source row when a value has to be
' computed in code. T021_Table_Create must run before T021_Table_Add, which numbers on from its
' rows and does the T021 export. T032_Table_Create joins against T021, so it must run after both.
Option Strict Off
Option Explicit On

Friend Class C06_ラベル作成用データ計算_Table0
	
	''' <summary>
	''' Shared helper used for clearing targets, counting sheet rows and writing output files;
	''' created once in the constructor and reused by every method.
	''' </summary>
	Private Table計算 As C06_Table計算
	
	''' <summary>
	''' Set by the caller before use. Only Gai_No is read, and it is spliced unquoted into SQL by
	''' T001_Table_Create, T021_Table_Create and T050_065_Table_Create, so it must hold a numeric
	''' value before those run.
	''' </summary>
	Public Product_Data As 製品概要画面情報
	
	Public Sub New()
		MyBase.New()
		Table計算 = New C06_Table計算
	End Sub
	
	''' <summary>
	''' Prepares a value for a single-quoted SQL literal. Nothing and DBNull become an empty string,
	''' and each ' is doubled, so it's becomes it''s and the literal cannot end early. Callers add
	''' the surrounding quotes themselves.
	''' </summary>
	Private Function SQL_Str(ByVal Value As Object) As String
		If Value Is Nothing OrElse IsDBNull(Value) Then
			Return ""
		End If
		Return Replace(CStr(Value), "'", "''")
	End Function
	
	''' <summary>
	''' Writes one summary row for the current product: row counts from six sheet tables, the sizes
	''' of three inventory code groups and the number of characterization names. If clearing T001
	''' reports False, it shows a message and stops before any count or insert.
	''' </summary>
	Public Sub T001_Table_Create()
		
		Dim err_Renamed As Boolean
		
		Dim SQL, Cnt_SQL, Column As String
		
		Dim Cnt_Seihin, Cnt_Site, Cnt_Butsuryu, Cnt_Shiyou, Cnt_Haiki As Integer
		Dim Cnt_Recycle, Cnt_Inven1, Cnt_Inven2, Cnt_Inven3, Cnt_Tokusei As Integer
		
		Dim CntRs As ADODB.Recordset
		With Table計算
			
			err_Renamed = .Table_Data_Delete("T001_管理情報")
			If err_Renamed = False Then
				MsgBox("エラー発生 T001")
				Exit Sub
			End If
			
			Cnt_Seihin = .Table_Cnt_Seihin("TT_製品用シート", Product_Data.Gai_No)
			Cnt_Site = .Table_Cnt_Seihin("TT_サイト用シート", Product_Data.Gai_No)
			Cnt_Butsuryu = .Table_Cnt_Seihin("TT_物流シート", Product_Data.Gai_No)
			Cnt_Shiyou = .Table_Cnt_Seihin("TT_使用シート", Product_Data.Gai_No)
			Cnt_Haiki = .Table_Cnt_Seihin("TT_廃棄シート", Product_Data.Gai_No)
			Cnt_Recycle = .Table_Cnt_Seihin("TT_リサイクルシート", Product_Data.Gai_No)
			
			Cnt_Inven1 = 0
			Cnt_Inven2 = 0
			Cnt_Inven3 = 0
			
			' Groups come back sorted by コード1, so Cnt_Inven1 to Cnt_Inven3 take the row counts of
			' the three smallest コード1 values, whatever those values are. With fewer than three
			' groups the remaining counts stay 0, and any fourth group is ignored.
			Cnt_SQL = "SELECT Count(コード1) FROM TM_インベントリ GROUP BY コード1 ORDER BY コード1"
			CntRs = New ADODB.Recordset
			CntRs.Open(Cnt_SQL, EcoMDB.Conect, 1, 3, 1)
			
			If CntRs.EOF = False Then
				' CShort narrows the count to 16 bits, so a group above 32767 rows raises an
				' overflow here.
				Cnt_Inven1 = CShort(Null_Check(CntRs.Fields(0)))
				CntRs.MoveNext()
				If CntRs.EOF = False Then
					Cnt_Inven2 = CShort(Null_Check(CntRs.Fields(0)))
					CntRs.MoveNext()
					If CntRs.EOF = False Then
						Cnt_Inven3 = CShort(Null_Check(CntRs.Fields(0)))
					End If
				End If
			End If
			
			CntRs.Close()
			
			Cnt_SQL = " SELECT Count(*) FROM TM_特性化係数名称"
			CntRs = New ADODB.Recordset
			CntRs.Open(Cnt_SQL, EcoMDB.Conect, 1, 3, 1)
			' Count(*) without GROUP BY returns exactly one row even on an empty table, so this
			' read needs no EOF check, unlike the grouped query above.
			Cnt_Tokusei = CShort(Null_Check(CntRs.Fields(0)))
			CntRs.Close()
			
			Column = "製品分類NO,製品用シート件数,サイト用シート件数,物流シート件数,使用シート件数,廃棄シート件数,リサイクルシート件数,インベントリ項目1件数,インベントリ項目2件数,インベントリ項目3件数,特性化係数項目件数"
			
			' A SELECT of literal values with no FROM inserts exactly one row. The numbers are
			' concatenated unquoted in the same order as Column.
			SQL = "INSERT INTO T001_管理情報 ( " & Column & " )"
			SQL = SQL & " SELECT "
			SQL = SQL & Product_Data.Gai_No & ","
			SQL = SQL & Cnt_Seihin & ","
			SQL = SQL & Cnt_Site & ","
			SQL = SQL & Cnt_Butsuryu & ","
			SQL = SQL & Cnt_Shiyou & ","
			SQL = SQL & Cnt_Haiki & ","
			SQL = SQL & Cnt_Recycle & ","
			SQL = SQL & Cnt_Inven1 & ","
			SQL = SQL & Cnt_Inven2 & ","
			SQL = SQL & Cnt_Inven3 & ","
			SQL = SQL & Cnt_Tokusei
			
			EcoMDB.Conect.Execute(SQL)
			
			Call .File_Output("T001_管理情報", Column, vbTab, "T001", "")
		End With
	End Sub
	
	
	
	''' <summary>
	''' Copies every row of the version master into T010 as it stands and exports it.
	''' </summary>
	Public Sub T010_Table_Create()
		
		Dim SQL As String
		Dim Column As String
		
		Dim err_Renamed As Boolean
		
		With Table計算
			
			err_Renamed = .Table_Data_Delete("T010_原単位特性係数バージョン情報")
			
			Column = "原単位バージョンNO,特性化係数バージョンNO"
			
			SQL = "INSERT INTO T010_原単位特性係数バージョン情報 ( " & Column & " )"
			SQL = SQL & " SELECT "
			
			SQL = SQL & " 原単位バージョンNO, "
			SQL = SQL & " 特性化係数バージョンNO"
			SQL = SQL & " From "
			SQL = SQL & " TM_原単位特性化係数バージョン"
			
			EcoMDB.Conect.Execute(SQL)
			
			Call .File_Output("T010_原単位特性係数バージョン情報", Column, vbTab, "T010", "")
			
		End With
	End Sub
	
	''' <summary>
	''' Collects inventory items, with their three levels of Japanese and English names, into T021
	''' with table kind 1 or 2. It does not export; T021_Table_Add appends more rows and writes the
	''' file.
	''' </summary>
	Public Sub T021_Table_Create()
		
		Dim SQL As String
		Dim Column As String
		
		Dim RS As ADODB.Recordset
		Dim RS1 As ADODB.Recordset
		
		Dim Seq_No As Short
		
		Dim Genni_Type As String
		Dim Hyoji_Type As Short
		
		Dim err_Renamed As Boolean
		
		With Table計算
			
			err_Renamed = .Table_Data_Delete("T021_インベントリ項目")
			
			SQL = "SELECT "
			SQL = SQL & "A.インベントリキー, A.区分, A.コード1, A.コード2, A.コード3" & vbCrLf
			SQL = SQL & ", B.名称日本語, C.名称日本語, D.名称日本語, A.インベントリ名称日本語" & vbCrLf
			SQL = SQL & ", B.名称英語, C.名称英語, D.名称英語, A.インベントリ名称英語" & vbCrLf
			SQL = SQL & "FROM TM_インベントリ AS A" & vbCrLf
			SQL = SQL & ", TM_インベントリ名称1 AS B" & vbCrLf
			SQL = SQL & ", TM_インベントリ名称2 AS C" & vbCrLf
			SQL = SQL & ", TM_インベントリ名称3 AS D" & vbCrLf
			SQL = SQL & "WHERE A.コード1=B.コード1" & vbCrLf
			SQL = SQL & "AND A.コード1=C.コード1 " & vbCrLf
			SQL = SQL & "AND A.コード1=D.コード1 " & vbCrLf
			SQL = SQL & "AND A.コード2=C.コード2 " & vbCrLf
			SQL = SQL & "AND A.コード2=D.コード2 " & vbCrLf
			SQL = SQL & "AND A.コード3=D.コード3 " & vbCrLf
			SQL = SQL & "AND A.リサイクルリユースフラグ<>1 " & vbCrLf '2008/11/13
			' Items of 区分 0 are always kept. Items with 区分 above 0 are kept only if a row of one
			' of the seven sheet detail tables for this product, itself with 区分 above 0,
			' references the item key.
			SQL = SQL & "AND (A.区分=0 OR ( A.区分>0 " & vbCrLf
			SQL = SQL & "AND (EXISTS(SELECT * FROM TT_製品用シート_製品DS項目 WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 製品DS項目キー = A.インベントリキー)" & vbCrLf
			SQL = SQL & "OR EXISTS(SELECT * FROM TT_サイト用シート_サイト消耗品 WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = A.インベントリキー)" & vbCrLf
			SQL = SQL & "OR EXISTS(SELECT * FROM TT_サイト用シート_サイト排出物 WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = A.インベントリキー)" & vbCrLf
			SQL = SQL & "OR EXISTS(SELECT * FROM TT_物流シート_物流データ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = A.インベントリキー)" & vbCrLf
			SQL = SQL & "OR EXISTS(SELECT * FROM TT_使用シート_使用データ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = A.インベントリキー)" & vbCrLf
			SQL = SQL & "OR EXISTS(SELECT * FROM TT_廃棄シート_廃棄データ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = A.インベントリキー)" & vbCrLf
			SQL = SQL & "OR EXISTS(SELECT * FROM TT_リサイクルシート_リサイクルデータ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = A.インベントリキー)" & vbCrLf
			SQL = SQL & ")))" & vbCrLf
			' This order fixes the numbering, because Seq_No below is assigned in the order rows
			' are read.
			SQL = SQL & "ORDER BY A.コード1, A.コード2, A.コード3, A.シーケンスNO" & vbCrLf
			
			RS = New ADODB.Recordset
			RS.Open(SQL, EcoMDB.Conect, 0, 1, 1)
			
			
			Column = "表区分,インベントリキー,シーケンスNO,区分,コード1,コード2,コード3,小分類1,小分類2,小分類3,インベントリ項目名称,単位,小分類1英語,小分類2英語,小分類3英語,インベントリ項目名称英語,原単位有無区分"
			'製品用シートテーブルから追加
			
			Seq_No = 1
			
			Do Until RS.EOF
				
				' Matches unit rows whose key is 縦軸キー, a hyphen and the sequence padded to four
				' digits: key X with sequence 7 compares as X-0007 against the inventory key.
				SQL = "SELECT 単位 From TM_原単位 WHERE 縦軸キー & '-' & Format(縦軸シーケンスNO,'0000') = '" & SQL_Str(RS.Fields(0).Value) & "' GROUP BY TM_原単位.単位"
				
				RS1 = New ADODB.Recordset
				RS1.Open(SQL, EcoMDB.Conect, 0, 1, 1)
				
				Genni_Type = ""
				' 原単位有無区分 becomes 0 when a matching unit row exists and 1 otherwise. GROUP BY
				' yields one row per distinct unit, and only the first is read.
				Hyoji_Type = 1
				If RS1.EOF = False Then
					Hyoji_Type = 0
					If Not IsDBNull(RS1.Fields(0).Value) Then Genni_Type = RS1.Fields(0).Value
				End If
				RS1.Close()
				
				' A missing or null unit falls back to kg, so the 単位 column is never empty.
				If Genni_Type = "" Then
					Genni_Type = "kg"
				End If
				
				SQL = "INSERT INTO T021_インベントリ項目 ( " & Column & " )"
				SQL = SQL & " SELECT "
				' Field 2 is コード1: items in code group 1 get 表区分 1, and all other groups get 2.
				If RS.Fields(2).Value = 1 Then
					SQL = SQL & " 1, "
				Else
					SQL = SQL & " 2, "
				End If
				SQL = SQL & "'" & SQL_Str(RS.Fields(0).Value) & "', "
				SQL = SQL & Seq_No & ", "
				' 区分 is written unquoted as a number, unlike the code columns, which are inserted
				' as quoted text.
				SQL = SQL & RS.Fields(1).Value & ", "
				SQL = SQL & "'" & SQL_Str(RS.Fields(2).Value) & "', "
				SQL = SQL & "'" & SQL_Str(RS.Fields(3).Value) & "', "
				SQL = SQL & "'" & SQL_Str(RS.Fields(4).Value) & "', "
				SQL = SQL & "'" & SQL_Str(RS.Fields(5).Value) & "', "
				SQL = SQL & "'" & SQL_Str(RS.Fields(6).Value) & "', "
				SQL = SQL & "'" & SQL_Str(RS.Fields(7).Value) & "', "
				SQL = SQL & "'" & SQL_Str(RS.Fields(8).Value) & "', "
				SQL = SQL & "'" & SQL_Str(Genni_Type) & "', "
				SQL = SQL & "'" & SQL_Str(RS.Fields(9).Value) & "', "
				SQL = SQL & "'" & SQL_Str(RS.Fields(10).Value) & "', "
				SQL = SQL & "'" & SQL_Str(RS.Fields(11).Value) & "', "
				SQL = SQL & "'" & SQL_Str(RS.Fields(12).Value) & "', "
				SQL = SQL & Hyoji_Type
				
				EcoMDB.Conect.Execute(SQL)
				
				Seq_No = Seq_No + 1
				
				RS.MoveNext()
			Loop 
			
			RS.Close()
			
		End With
		
	End Sub
	
	''' <summary>
	''' Appends every characterization name as a T021 row with 表区分 3, 区分 2, unit kg and 原単位有無区分 0,
	''' then exports the whole of T021. It does not clear the table, so it relies on
	''' T021_Table_Create having just rebuilt it.
	''' </summary>
	Public Sub T021_Table_Add()
		
		Dim SQL As String
		Dim Column As String
		
		Dim RS As ADODB.Recordset
		
		Dim Seq_No As Short
		
		SQL = "SELECT Max(シーケンスNO) FROM T021_インベントリ項目"
		
		RS = New ADODB.Recordset
		RS.Open(SQL, EcoMDB.Conect, 0, 1, 1)
		
		' Numbering continues after the highest existing value: if the Create step wrote 120 rows,
		' the first appended row gets 121.
		Seq_No = RS.Fields(0).Value + 1
		
		RS.Close()
		
		SQL = "SELECT 特性化係数キー,コード1,コード2,コード3,小分類日本語,小分類1日本語,小分類2日本語,小分類英語,小分類1英語,小分類2英語 From TM_特性化係数名称 ORDER BY コード1,コード2,コード3,シーケンスNO"
		
		RS = New ADODB.Recordset
		RS.Open(SQL, EcoMDB.Conect, 0, 1, 1)
		
		Column = "表区分,インベントリキー,シーケンスNO,区分,コード1,コード2,コード3,小分類1,小分類2,小分類3,インベントリ項目名称,単位,小分類1英語,小分類2英語,小分類3英語,インベントリ項目名称英語,原単位有無区分"
		'特性化係数名称テーブルのデータを追加
		
		Do Until RS.EOF
			
			SQL = "INSERT INTO T021_インベントリ項目 ( " & Column & " )"
			SQL = SQL & " SELECT "
			SQL = SQL & " 3, "
			SQL = SQL & "'" & SQL_Str(RS.Fields(0).Value) & "', "
			SQL = SQL & Seq_No & ", "
			SQL = SQL & " 2, "
			SQL = SQL & "'" & SQL_Str(RS.Fields(1).Value) & "', "
			SQL = SQL & "'" & SQL_Str(RS.Fields(2).Value) & "', "
			SQL = SQL & "'" & SQL_Str(RS.Fields(3).Value) & "', "
			' The name fields shift against the target columns. 小分類日本語 fills 小分類1, 小分類1日本語 fills
			' both 小分類2 and 小分類3, and 小分類2日本語 becomes the item name. The English fields follow the
			' same pattern.
			SQL = SQL & "'" & SQL_Str(RS.Fields(4).Value) & "', "
			SQL = SQL & "'" & SQL_Str(RS.Fields(5).Value) & "', "
			SQL = SQL & "'" & SQL_Str(RS.Fields(5).Value) & "', "
			SQL = SQL & "'" & SQL_Str(RS.Fields(6).Value) & "', "
			SQL = SQL & "'kg', "
			SQL = SQL & "'" & SQL_Str(RS.Fields(7).Value) & "', "
			SQL = SQL & "'" & SQL_Str(RS.Fields(8).Value) & "', "
			SQL = SQL & "'" & SQL_Str(RS.Fields(8).Value) & "', "
			SQL = SQL & "'" & SQL_Str(RS.Fields(9).Value) & "', "
			SQL = SQL & "0"
			
			EcoMDB.Conect.Execute(SQL)
			
			Seq_No = Seq_No + 1
			
			RS.MoveNext()
		Loop 
		
		RS.Close()
		
		With Table計算
			Call .File_Output("T021_インベントリ項目", Column, vbTab, "T021", "シーケンスNO,コード1,コード2,コード3")
		End With
		
	End Sub
	
	
	
	''' <summary>
	''' Copies every characterization name into T031 in code order, numbering rows from 1 in read
	''' order instead of keeping the source シーケンスNO, then exports.
	''' </summary>
	Public Sub T031_Table_Create()
		
		Dim SQL As String
		Dim Column As String
		
		Dim err_Renamed As Boolean
		
		Dim RS As ADODB.Recordset
		Dim Seq_No As Short
		
		With Table計算
			
			err_Renamed = .Table_Data_Delete("T031_特性化係数項目")
			
			SQL = "SELECT 特性化係数キー,シーケンスNO,小分類1日本語,小分類2日本語,小分類3日本語,小分類4日本語,出典日本語, "
			SQL = SQL & " 小分類1英語,小分類2英語,小分類3英語,小分類4英語,出典英語"
			SQL = SQL & " From TM_特性化係数名称 ORDER BY コード1,コード2,コード3,シーケンスNO"
			
			RS = New ADODB.Recordset
			RS.Open(SQL, EcoMDB.Conect, 0, 1, 1)
			
			Column = "特性化係数キー,シーケンスNO,小分類1,小分類2,小分類3,小分類4,出典,小分類1英語,小分類2英語,小分類3英語,小分類4英語,出典英語"
			Seq_No = 1
			
			Do Until RS.EOF
				
				SQL = "INSERT INTO T031_特性化係数項目 ( " & Column & " )"
				SQL = SQL & " SELECT "
				SQL = SQL & "'" & SQL_Str(Null_Check(RS.Fields(0))) & "', "
				SQL = SQL & Seq_No & ", "
				SQL = SQL & "'" & SQL_Str(Null_Check(RS.Fields(2))) & "', "
				SQL = SQL & "'" & SQL_Str(Null_Check(RS.Fields(3))) & "', "
				SQL = SQL & "'" & SQL_Str(Null_Check(RS.Fields(4))) & "', "
				SQL = SQL & "'" & SQL_Str(Null_Check(RS.Fields(5))) & "', "
				SQL = SQL & "'" & SQL_Str(Null_Check(RS.Fields(6))) & "', "
				SQL = SQL & "'" & SQL_Str(Null_Check(RS.Fields(7))) & "', "
				SQL = SQL & "'" & SQL_Str(Null_Check(RS.Fields(8))) & "', "
				SQL = SQL & "'" & SQL_Str(Null_Check(RS.Fields(9))) & "', "
				SQL = SQL & "'" & SQL_Str(Null_Check(RS.Fields(10))) & "', "
				SQL = SQL & "'" & SQL_Str(Null_Check(RS.Fields(11))) & "' "
				
				EcoMDB.Conect.Execute(SQL)
				
				Seq_No = Seq_No + 1
				
				RS.MoveNext()
			Loop 
			
			RS.Close()
			
			Call .File_Output("T031_特性化係数項目", Column, vbTab, "T031", "シーケンスNO")
			
		End With
	End Sub
	
	
	''' <summary>
	''' Joins characterization coefficients to the T021 rows they refer to and writes one T032 row
	''' per match. Each coefficient group gets a sequence number that steps with its codes, and
	''' 縦軸シーケンスNO holds the linked T021 シーケンスNO.
	''' </summary>
	Public Sub T032_Table_Create()
		
		Dim SQL, Column As String
		Dim RS As ADODB.Recordset
		
		Dim Seq_No, bef_Seq_No, bef_Tate_Seq, bef_Genni_Seq As Short
		
		Dim err_Renamed As Boolean
		
		With Table計算
			err_Renamed = .Table_Data_Delete("T032_特性化係数")
			
			Column = "特性化係数キー,シーケンスNO,縦軸キー,縦軸シーケンスNO,特性化係数"
			
			SQL = "SELECT "
			SQL = SQL & " TM_特性化係数.特性化係数キー, "
			SQL = SQL & " TM_特性化係数.コード1, "
			SQL = SQL & " TM_特性化係数.コード2, "
			SQL = SQL & " TM_特性化係数.コード3, "
			SQL = SQL & " TM_特性化係数.縦軸キー, "
			SQL = SQL & " T021_インベントリ項目.シーケンスNO, "
			SQL = SQL & " TM_特性化係数.値, "
			SQL = SQL & " TM_特性化係数.縦軸シーケンスNO "
			SQL = SQL & " From "
			SQL = SQL & " T021_インベントリ項目, "
			SQL = SQL & " TM_特性化係数"
			SQL = SQL & " WHERE "
			' The sequence is cut to its last three or four digits and padded to four. Sequence
			' 1234 gives 0234 and 1234, and sequence 7 gives 0007 both ways, so either form of
			' inventory key matches.
			SQL = SQL & " T021_インベントリ項目.インベントリキー = TM_特性化係数.縦軸キー & '-' & Format(Right(TM_特性化係数.縦軸シーケンスNO,3),'0000') OR "
			SQL = SQL & " T021_インベントリ項目.インベントリキー = TM_特性化係数.縦軸キー & '-' & Format(Right(TM_特性化係数.縦軸シーケンスNO,4),'0000') "
			
			SQL = SQL & " ORDER BY "
			SQL = SQL & " TM_特性化係数.コード1, "
			SQL = SQL & " TM_特性化係数.コード2, "
			SQL = SQL & " TM_特性化係数.コード3, "
			SQL = SQL & " T021_インベントリ項目.シーケンスNO, "
			SQL = SQL & " TM_特性化係数.シーケンスNO"
			
			RS = New ADODB.Recordset
			RS.Open(SQL, EcoMDB.Conect, 0, 1, 1)
			
			' The bef_ variables hold the previous row's コード1 to コード3. When a code changes, Seq_No
			' grows by how much the highest-level changed code rose, so rows sharing all three
			' codes share one number.
			Seq_No = 0
			bef_Seq_No = 0
			bef_Tate_Seq = 0
			bef_Genni_Seq = 0
			
			
			Do Until RS.EOF
				
				' Trace from zeros: codes (1,1,1) change コード1, so Seq_No becomes 1. A repeat
				' (1,1,1) stays at 1. Then (1,2,1) adds 2-1 to reach 2, and (2,1,1) adds 2-1 to
				' reach 3.
				If RS.Fields(1).Value <> bef_Seq_No Then
					Seq_No = Seq_No + RS.Fields(1).Value - bef_Seq_No
					bef_Seq_No = RS.Fields(1).Value
					bef_Tate_Seq = RS.Fields(2).Value
					bef_Genni_Seq = RS.Fields(3).Value
				ElseIf RS.Fields(2).Value <> bef_Tate_Seq Then 
					Seq_No = Seq_No + RS.Fields(2).Value - bef_Tate_Seq
					bef_Seq_No = RS.Fields(1).Value
					bef_Tate_Seq = RS.Fields(2).Value
					bef_Genni_Seq = RS.Fields(3).Value
				ElseIf RS.Fields(3).Value <> bef_Genni_Seq Then 
					Seq_No = Seq_No + RS.Fields(3).Value - bef_Genni_Seq
					bef_Seq_No = RS.Fields(1).Value
					bef_Tate_Seq = RS.Fields(2).Value
					bef_Genni_Seq = RS.Fields(3).Value
				End If
				
				SQL = "INSERT INTO T032_特性化係数 ( 特性化係数キー,シーケンスNO,縦軸キー,縦軸シーケンスNO,特性化係数)"
				SQL = SQL & " SELECT "
				SQL = SQL & "'" & SQL_Str(RS.Fields(0).Value) & "', "
				SQL = SQL & Seq_No & ", "
				SQL = SQL & "'" & SQL_Str(RS.Fields(4).Value) & "', "
				' The T021 シーケンスNO, not the source 縦軸シーケンスNO, is stored here, which ties each
				' coefficient to its T021 row. The value in field 6 is inserted unquoted as a
				' number.
				SQL = SQL & RS.Fields(5).Value & ", "
				SQL = SQL & RS.Fields(6).Value
				
				EcoMDB.Conect.Execute(SQL)
				
				RS.MoveNext()
				
			Loop 
			
			RS.Close()
			
			Call .File_Output("T032_特性化係数", Column, vbTab, "T032", "シーケンスNO,縦軸シーケンスNO")
		End With
	End Sub
	
	
	''' <summary>
	''' Fills sixteen one-column tables, T050 to T065, each with one commentary field of the
	''' product's TT_製品概要 row, and exports each table right after filling it. Even-numbered tables
	''' take the Japanese text and odd-numbered ones the English.
	''' </summary>
	Public Sub T050_065_Table_Create()
		
		Dim SQL, Column As String
		
		Dim err_Renamed As Boolean
		
		With Table計算
			err_Renamed = .Table_Data_Delete("T050_コメント情報")
			
			Column = "製品情報コメント"
			
			SQL = " INSERT INTO T050_コメント情報 ( " & Column & " )"
			' If no TT_製品概要 row has this product number, the insert adds nothing and the exported
			' table is empty.
			SQL = SQL & " SELECT  解説1日本語 From TT_製品概要 WHERE 製品分類NO = " & Product_Data.Gai_No
			
			EcoMDB.Conect.Execute(SQL)
			
			Call .File_Output("T050_コメント情報", Column, vbTab, "T050", "")
			
			
			'製品情報コメント英語
			err_Renamed = .Table_Data_Delete("T051_コメント情報")
			
			Column = "製品情報コメント英語"
			
			SQL = " INSERT INTO T051_コメント情報 ( " & Column & " )"
			SQL = SQL & " SELECT 解説1英語 From TT_製品概要 WHERE 製品分類NO = " & Product_Data.Gai_No
			
			EcoMDB.Conect.Execute(SQL)
			
			Call .File_Output("T051_コメント情報", Column, vbTab, "T051", "")
			
			
			'製造サイト情報コメント
			err_Renamed = .Table_Data_Delete("T052_コメント情報")
			
			Column = "製造サイト情報コメント"
			
			SQL = " INSERT INTO T052_コメント情報 ( " & Column & " )"
			SQL = SQL & " SELECT 解説2日本語 From TT_製品概要 WHERE 製品分類NO = " & Product_Data.Gai_No
			
			EcoMDB.Conect.Execute(SQL)
			
			Call .File_Output("T052_コメント情報", Column, vbTab, "T052", "")
			
			'製造サイト情報コメント英語
			err_Renamed = .Table_Data_Delete("T053_コメント情報")
			
			Column = "製造サイト情報コメント英語"
			
			SQL = " INSERT INTO T053_コメント情報 ( " & Column & " )"
			SQL = SQL & " SELECT 解説2英語 From TT_製品概要 WHERE 製品分類NO = " & Product_Data.Gai_No
			
			EcoMDB.Conect.Execute(SQL)
			
			Call .File_Output("T053_コメント情報", Column, vbTab, "T053", "")
			
			
			'物流ステージ情報コメント
			err_Renamed = .Table_Data_Delete("T054_コメント情報")
			
			Column = "物流ステージ情報コメント"
			
			SQL = " INSERT INTO T054_コメント情報 ( " & Column & " )"
			SQL = SQL & " SELECT 解説3日本語 From TT_製品概要 WHERE 製品分類NO = " & Product_Data.Gai_No
			
			EcoMDB.Conect.Execute(SQL)
			
			Call .File_Output("T054_コメント情報", Column, vbTab, "T054", "")
			
			'物流ステージ情報コメント英語
			err_Renamed = .Table_Data_Delete("T055_コメント情報")
			
			Column = "物流ステージ情報コメント英語"
			
			SQL = " INSERT INTO T055_コメント情報 ( " & Column & " )"
			SQL = SQL & " SELECT 解説3英語 From TT_製品概要 WHERE 製品分類NO = " & Product_Data.Gai_No
			
			EcoMDB.Conect.Execute(SQL)
			
			Call .File_Output("T055_コメント情報", Column, vbTab, "T055", "")
			
			
			'使用ステージ情報コメント
			err_Renamed = .Table_Data_Delete("T056_コメント情報")
			
			Column = "使用ステージ情報コメント41"
			
			SQL = " INSERT INTO T056_コメント情報 ( " & Column & " )"
			SQL = SQL & " SELECT 解説41日本語 From TT_製品概要 WHERE 製品分類NO = " & Product_Data.Gai_No
			
			EcoMDB.Conect.Execute(SQL)
			
			Call .File_Output("T056_コメント情報", Column, vbTab, "T056", "")
			
			'使用ステージ情報コメント英語
			err_Renamed = .Table_Data_Delete("T057_コメント情報")
			
			Column = "使用ステージ情報コメント英語41"
			
			SQL = " INSERT INTO T057_コメント情報 ( " & Column & " )"
			SQL = SQL & " SELECT 解説41英語 From TT_製品概要 WHERE 製品分類NO = " & Product_Data.Gai_No
			
			EcoMDB.Conect.Execute(SQL)
			
			Call .File_Output("T057_コメント情報", Column, vbTab, "T057", "")
			
			err_Renamed = .Table_Data_Delete("T058_コメント情報")
			
			Column = "使用ステージ情報コメント42"
			
			SQL = " INSERT INTO T058_コメント情報 ( " & Column & " )"
			SQL = SQL & " SELECT 解説42日本語 From TT_製品概要 WHERE 製品分類NO = " & Product_Data.Gai_No
			
			EcoMDB.Conect.Execute(SQL)
			
			Call .File_Output("T058_コメント情報", Column, vbTab, "T058", "")
			
			'使用ステージ情報コメント英語
			err_Renamed = .Table_Data_Delete("T059_コメント情報")
			
			Column = "使用ステージ情報コメント英語42"
			
			SQL = " INSERT INTO T059_コメント情報 ( " & Column & " )"
			SQL = SQL & " SELECT 解説42英語 From TT_製品概要 WHERE 製品分類NO = " & Product_Data.Gai_No
			
			EcoMDB.Conect.Execute(SQL)
			
			Call .File_Output("T059_コメント情報", Column, vbTab, "T059", "")
			
			'廃棄･リサイクル情報コメント
			err_Renamed = .Table_Data_Delete("T060_コメント情報")
			
			Column = "廃棄･リサイクル情報コメント"
			
			SQL = " INSERT INTO T060_コメント情報 ( " & Column & " )"
			SQL = SQL & " SELECT 解説5日本語 From TT_製品概要 WHERE 製品分類NO = " & Product_Data.Gai_No
			
			EcoMDB.Conect.Execute(SQL)
			
			Call .File_Output("T060_コメント情報", Column, vbTab, "T060", "")
			
			'廃棄･リサイクル情報コメント英語
			err_Renamed = .Table_Data_Delete("T061_コメント情報")
			
			Column = "廃棄･リサイクル情報コメント英語"
			
			SQL = " INSERT INTO T061_コメント情報 ( " & Column & " )"
			SQL = SQL & " SELECT 解説5英語 From TT_製品概要 WHERE 製品分類NO = " & Product_Data.Gai_No
			
			EcoMDB.Conect.Execute(SQL)
			
			Call .File_Output("T061_コメント情報", Column, vbTab, "T061", "")
			
			'製品その他情報
			err_Renamed = .Table_Data_Delete("T062_コメント情報")
			
			Column = "製品その他情報コメント"
			
			SQL = " INSERT INTO T062_コメント情報 ( " & Column & " )"
			SQL = SQL & " SELECT 解説6日本語 From TT_製品概要 WHERE 製品分類NO = " & Product_Data.Gai_No
			
			EcoMDB.Conect.Execute(SQL)
			
			Call .File_Output("T062_コメント情報", Column, vbTab, "T062", "")
			
			'製品その他情報英語
			err_Renamed = .Table_Data_Delete("T063_コメント情報")
			
			Column = "製品その他情報コメント英語"
			
			SQL = " INSERT INTO T063_コメント情報 ( " & Column & " )"
			SQL = SQL & " SELECT 解説6英語 From TT_製品概要 WHERE 製品分類NO = " & Product_Data.Gai_No
			
			EcoMDB.Conect.Execute(SQL)
			
			Call .File_Output("T063_コメント情報", Column, vbTab, "T063", "")
			
			'PEIDS情報コメント
			err_Renamed = .Table_Data_Delete("T064_コメント情報")
			
			Column = "PEIDS情報コメント"
			
			SQL = " INSERT INTO T064_コメント情報 ( " & Column & " )"
			SQL = SQL & " SELECT 解説PEIDS日本語 From TT_製品概要 WHERE 製品分類NO = " & Product_Data.Gai_No
			
			EcoMDB.Conect.Execute(SQL)
			
			Call .File_Output("T064_コメント情報", Column, vbTab, "T064", "")
			
			'PEIDS情報コメント英語
			err_Renamed = .Table_Data_Delete("T065_コメント情報")
			
			Column = "PEIDS情報コメント英語"
			
			SQL = " INSERT INTO T065_コメント情報 ( " & Column & " )"
			SQL = SQL & " SELECT 解説PEIDS英語 From TT_製品概要 WHERE 製品分類NO = " & Product_Data.Gai_No
			
			EcoMDB.Conect.Execute(SQL)
			
			Call .File_Output("T065_コメント情報", Column, vbTab, "T065", "")
			
		End With
	End Sub
End Class
