' Rebuilds a set of T-prefixed tables from master (TM_) and per-product (TT_) tables through the
' shared ADODB connection EcoMDB.Conect, then exports each one. Every public Sub follows the same
' cycle: empty the target with Table計算.Table_Data_Delete, insert rows as SQL text, then call
' Table計算.File_Output with the table name, its column list, a tab separator, a short tag and an
' item string. The Subs that read Product_Data.Gai_No need Product_Data set by the caller first.
' T021_Table_Create fills T021 without exporting it; T021_Table_Add then appends to it and exports
' it. T032_Table_Create joins against T021, so T021 must already be filled.
Option Strict Off
Option Explicit On

Friend Class C06_リサイクル用データ計算_Table0
    ''' <summary>
    ''' Shared helper that every Sub uses to clear, count and export tables, so one instance serves
    ''' all calls on this object.
    ''' </summary>
    Dim Table計算 As New C06_Table計算
    ''' <summary>
    ''' Set by the caller before use; Gai_No is concatenated into WHERE clauses and INSERT values
    ''' without quotes, so it is treated as a number.
    ''' </summary>
    Public Product_Data As 製品概要画面情報

    ''' <summary>
    ''' Turns a field value into text for a quoted SQL literal. Nothing or DBNull becomes an empty
    ''' string. Every single quote is doubled, so O'Neil becomes O''Neil. Callers add the
    ''' surrounding quotes themselves.
    ''' </summary>
    Private Function SQL_Escape(ByVal 値 As Object) As String
        If 値 Is Nothing OrElse IsDBNull(値) Then
            Return ""
        End If
        Return Replace(CStr(値), "'", "''")
    End Function

    ''' <summary>
    ''' Writes one summary row for the current product: six per-sheet record counts, up to three
    ''' inventory group sizes and the number of characteristic-factor names. It then exports T001.
    ''' </summary>
    Public Sub T001_Table_Create()

        Dim SQL As String
        ' Only indices 0 to 5 are filled, in the same order as the sheet columns in カラム情報.
        Dim Sheet_Cnt_Seihin(7) As Short
        Dim TM_Cnt As Short
        Dim TM_Cnt1 As Short
        Dim TM_Cnt2 As Short
        Dim TM_Cnt3 As Short
        Dim ファイルパス As String
        Dim VBAブック As String
        Dim 項目 As String
        Dim Rs1 As ADODB.Recordset
        Dim Item As Object
        Dim カラム情報 As String

		With Table計算

			' This is the only Sub here that checks Table_Data_Delete's Boolean result; on failure
			' it shows a message and stops before any insert.
			If .Table_Data_Delete("T001_管理情報") = False Then
				MsgBox("エラー発生 T001")
				Exit Sub
			End If

			' Each count is taken for this product's number from one of six sheet tables and is
			' held as a Short.
			Sheet_Cnt_Seihin(0) = .Table_Cnt_Seihin("TT_製品用シート", Product_Data.Gai_No)
			Sheet_Cnt_Seihin(1) = .Table_Cnt_Seihin("TT_サイト用シート", Product_Data.Gai_No)
			Sheet_Cnt_Seihin(2) = .Table_Cnt_Seihin("TT_物流シート", Product_Data.Gai_No)
			Sheet_Cnt_Seihin(3) = .Table_Cnt_Seihin("TT_使用シート", Product_Data.Gai_No)
			Sheet_Cnt_Seihin(4) = .Table_Cnt_Seihin("TT_廃棄シート", Product_Data.Gai_No)
			Sheet_Cnt_Seihin(5) = .Table_Cnt_Seihin("TT_リサイクルシート", Product_Data.Gai_No)
		End With

		TM_Cnt1 = 0
		TM_Cnt2 = 0
		TM_Cnt3 = 0

		' Yields one count per distinct コード1, in ascending code order. The first three groups go
		' to TM_Cnt1 to TM_Cnt3. For codes 1,1,2,3,3,3 the results are 2, 1 and 3. If there are
		' fewer groups, the remaining counters stay 0, and any groups after the third are ignored.
		SQL = "SELECT Count(コード1) FROM TM_インベントリ GROUP BY コード1 ORDER BY コード1"

		Rs1 = New ADODB.Recordset
		Rs1.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

		If Rs1.EOF = False Then
			Item = Rs1.Fields(0)
			' Null_Check is applied to the Field object before the Short conversion.
			TM_Cnt1 = CShort(Publication.Null_Check(Item))
			Rs1.MoveNext()
		End If

		If Rs1.EOF = False Then
			Item = Rs1.Fields(0)
			TM_Cnt2 = CShort(Publication.Null_Check(Item))
			Rs1.MoveNext()
		End If

		If Rs1.EOF = False Then
			Item = Rs1.Fields(0)
			TM_Cnt3 = CShort(Publication.Null_Check(Item))
		End If

		Rs1.Close()

		' Count(*) always returns exactly one row, so unlike the grouped query above no EOF check
		' precedes the read.
		SQL = " SELECT Count(*) FROM TM_特性化係数名称"

		Rs1 = New ADODB.Recordset
		Rs1.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
		Item = Rs1.Fields(0)
		TM_Cnt = CShort(Publication.Null_Check(Item))
		Rs1.Close()

		カラム情報 = "製品分類NO," & "製品用シート件数," & "サイト用シート件数," & "物流シート件数," & "使用シート件数," & "廃棄シート件数," & "リサイクルシート件数," & "インベントリ項目1件数," & "インベントリ項目2件数," & "インベントリ項目3件数," & "特性化係数項目件数"

		' INSERT ... SELECT with only literal values and no FROM produces a single row. All eleven
		' values are numbers concatenated without quotes.
		SQL = " INSERT INTO T001_管理情報 ( " & カラム情報 & " )"
		SQL = SQL & " SELECT "
		SQL = SQL & Product_Data.Gai_No & ","
		SQL = SQL & Sheet_Cnt_Seihin(0) & ","
		SQL = SQL & Sheet_Cnt_Seihin(1) & ","
		SQL = SQL & Sheet_Cnt_Seihin(2) & ","
		SQL = SQL & Sheet_Cnt_Seihin(3) & ","
		SQL = SQL & Sheet_Cnt_Seihin(4) & ","
		SQL = SQL & Sheet_Cnt_Seihin(5) & ","
		SQL = SQL & TM_Cnt1 & ","
		SQL = SQL & TM_Cnt2 & ","
		SQL = SQL & TM_Cnt3 & ","
		SQL = SQL & TM_Cnt


		EcoMDB.Conect.Execute(SQL)

		With Table計算

			ファイルパス = "T001_管理情報"
			VBAブック = "T001"
			項目 = ""

			' An empty 項目 is passed, as in most exports here; only T021, T031 and T032 pass column
			' names.
			.File_Output(ファイルパス, カラム情報, vbTab, VBAブック, 項目)

		End With

    End Sub
    ''' <summary>
    ''' Replaces T010 with the version number pairs copied straight from the master table, then
    ''' exports it.
    ''' </summary>
    Public Sub T010_Table_Create()

		Dim SQL As String
		Dim カラム情報 As String
		Dim ファイルパス As String
		Dim VBAブック As String
        Dim 項目 As String

		With Table計算
			ファイルパス = "T010_原単位特性係数バージョン情報"
			.Table_Data_Delete(ファイルパス)
		End With

		カラム情報 = "原単位バージョンNO," & "特性化係数バージョンNO"

		SQL = " INSERT INTO T010_原単位特性係数バージョン情報 ( " & カラム情報 & " )"
		SQL = SQL & " SELECT "
		SQL = SQL & " 原単位バージョンNO, "
		SQL = SQL & " 特性化係数バージョンNO"
		SQL = SQL & " From "
		SQL = SQL & " TM_原単位特性化係数バージョン"

		EcoMDB.Conect.Execute(SQL)


		With Table計算

			ファイルパス = "T010_原単位特性係数バージョン情報"
			項目 = ""
			VBAブック = "T010"
			.File_Output(ファイルパス, カラム情報, vbTab, VBAブック, 項目)

		End With

    End Sub
    ''' <summary>
    ''' Fills T021 with the inventory items relevant to this product, numbered 1, 2, 3… in code
    ''' order, with a unit looked up per item. It does not export; T021_Table_Add finishes the table
    ''' and writes the file.
    ''' </summary>
    Public Sub T021_Table_Create()

        Dim SQL As String
        Dim カラム情報 As String
        Dim Rs1 As ADODB.Recordset
        Dim Rs2 As ADODB.Recordset
        Dim ファイルパス As String
		Dim Atai_U As String
		Dim A_Dammy As Short
		Dim Excel_Row As Short

		With Table計算
			ファイルパス = "T021_インベントリ項目"
			.Table_Data_Delete(ファイルパス)
		End With

		' Comma joins with WHERE conditions act as inner joins. B matches on コード1, C on コード1 and
		' コード2, and D on all three codes. An item with no matching name row at any level is
		' dropped.
		SQL = "SELECT A.インベントリキー, A.区分, A.コード1, A.コード2, A.コード3" & vbCrLf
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
        ' Items whose recycle/reuse flag equals 1 are left out.
        SQL = SQL & "AND A.リサイクルリユースフラグ<>1 " & vbCrLf

		' Rows with 区分 0 are always kept. Rows with 区分 above 0 are kept only if some row with 区分
		' above 0 for this product references the item's key in one of the seven sheet detail
		' tables. The three closing parentheses end the OR list and both enclosing groups.
		SQL = SQL & "AND (A.区分=0 OR ( A.区分>0 " & vbCrLf
SQL = SQL & "AND (EXISTS(SELECT * FROM TT_製品用シート_製品DS項目 WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 製品DS項目キー = A.インベントリキー)" & vbCrLf
SQL = SQL & "OR EXISTS(SELECT * FROM TT_サイト用シート_サイト消耗品 WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = A.インベントリキー)" & vbCrLf
SQL = SQL & "OR EXISTS(SELECT * FROM TT_サイト用シート_サイト排出物 WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = A.インベントリキー)" & vbCrLf
SQL = SQL & "OR EXISTS(SELECT * FROM TT_物流シート_物流データ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = A.インベントリキー)" & vbCrLf
SQL = SQL & "OR EXISTS(SELECT * FROM TT_使用シート_使用データ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = A.インベントリキー)" & vbCrLf
SQL = SQL & "OR EXISTS(SELECT * FROM TT_廃棄シート_廃棄データ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = A.インベントリキー)" & vbCrLf
SQL = SQL & "OR EXISTS(SELECT * FROM TT_リサイクルシート_リサイクルデータ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = A.インベントリキー)" & vbCrLf
SQL = SQL & ")))" & vbCrLf

		' This sort order fixes the sequence numbers assigned below, so changing it renumbers
		' every item.
		SQL = SQL & "ORDER BY A.コード1, A.コード2, A.コード3, A.シーケンスNO" & vbCrLf

		Rs1 = New ADODB.Recordset
		Rs1.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

		カラム情報 = "表区分," & "インベントリキー," & "シーケンスNO," & "区分," & "コード1," & "コード2," & "コード3," & "小分類1," & "小分類2," & "小分類3," & "インベントリ項目名称," & "単位," & "小分類1英語," & "小分類2英語," & "小分類3英語," & "インベントリ項目名称英語," & "原単位有無区分"

		' Becomes シーケンスNO for each inserted row, counting up from 1 with no gaps.
		Excel_Row = 1

		While Rs1.EOF = False

			' Matches unit rows whose key, rebuilt as 縦軸キー, a hyphen and the sequence number
			' zero-padded to four digits, equals the inventory key; for example, key X with
			' sequence 12 gives X-0012. GROUP BY returns each distinct unit once, and only the
			' first one is used.
			SQL = "SELECT 単位 From TM_原単位 WHERE 縦軸キー & '-' & Format(縦軸シーケンスNO,'0000') = '" & SQL_Escape(Rs1.Fields(0).Value) & "' GROUP BY TM_原単位.単位"

			Rs2 = New ADODB.Recordset
			Rs2.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

			Atai_U = ""
			' Stored as 原単位有無区分: 1 when no unit row matched, 0 when at least one did. RecordCount
			' is read from the keyset cursor.
			A_Dammy = 1

			If Rs2.RecordCount <> 0 Then
				A_Dammy = 0
			End If

			If Rs2.EOF = False Then
				If Not IsDBNull(Rs2.Fields(0).Value) Then Atai_U = Rs2.Fields(0).Value
			End If

			Rs2.Close()

			' Covers both no match and a null or empty unit, so every row gets a unit.
			If Atai_U = "" Then
				Atai_U = "kg"
			End If


			SQL = "INSERT INTO T021_インベントリ項目 ( " & カラム情報 & " )"
			SQL = SQL & " SELECT "
			' Field 2 is A.コード1. 表区分 is 1 for the first code group and 2 for all others. Because
			' Option Strict is Off, the comparison is late-bound.
			If Rs1.Fields(2).Value = 1 Then
				SQL = SQL & " 1, "
			Else
				SQL = SQL & " 2, "
			End If
			' Field order from the query: 0 key, 1 区分, 2 to 4 the codes, 5 to 7 the Japanese group
			' names, 8 the Japanese item name, 9 to 12 the English equivalents. The unit is
			' inserted between 8 and 9 to follow the column list.
			SQL = SQL & "'" & SQL_Escape(Rs1.Fields(0).Value) & "', "
			SQL = SQL & Excel_Row & ", "
			' 区分 is written unquoted as a number, while the codes below are written as quoted
			' text.
			SQL = SQL & Rs1.Fields(1).Value & ", "
			SQL = SQL & "'" & SQL_Escape(Rs1.Fields(2).Value) & "', "
			SQL = SQL & "'" & SQL_Escape(Rs1.Fields(3).Value) & "', "
			SQL = SQL & "'" & SQL_Escape(Rs1.Fields(4).Value) & "', "
			SQL = SQL & "'" & SQL_Escape(Rs1.Fields(5).Value) & "', "
			SQL = SQL & "'" & SQL_Escape(Rs1.Fields(6).Value) & "', "
			SQL = SQL & "'" & SQL_Escape(Rs1.Fields(7).Value) & "', "
			SQL = SQL & "'" & SQL_Escape(Rs1.Fields(8).Value) & "', "
			SQL = SQL & "'" & SQL_Escape(Atai_U) & "', "
			SQL = SQL & "'" & SQL_Escape(Rs1.Fields(9).Value) & "', "
			SQL = SQL & "'" & SQL_Escape(Rs1.Fields(10).Value) & "', "
			SQL = SQL & "'" & SQL_Escape(Rs1.Fields(11).Value) & "', "
			SQL = SQL & "'" & SQL_Escape(Rs1.Fields(12).Value) & "', "
			' Last value, unquoted, fills 原単位有無区分.
			SQL = SQL & A_Dammy

			EcoMDB.Conect.Execute(SQL)

			Excel_Row = Excel_Row + 1

			Rs1.MoveNext()
		End While

		Rs1.Close()

    End Sub
    ''' <summary>
    ''' Appends every characteristic-factor name to T021 as 表区分 3 rows, numbered after the existing
    ''' rows, and then exports the whole of T021.
    ''' </summary>
    Public Sub T021_Table_Add()

        Dim SQL As String
        Dim カラム情報 As String
        Dim Rs1 As ADODB.Recordset
        Dim Max1 As Short
        Dim ファイルパス As String
        Dim VBAブック As String
        Dim 項目 As String

		SQL = " SELECT "
		SQL = SQL & " Max(シーケンスNO)"
		SQL = SQL & " FROM "
		SQL = SQL & " T021_インベントリ項目"

		Rs1 = New ADODB.Recordset
		Rs1.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

		' Numbering continues from the largest existing シーケンスNO; if T021 ends at 40, the first
		' appended row gets 41.
		Max1 = CShort(Rs1.Fields(0).Value + 1)
		Rs1.Close()

		SQL = "SELECT 特性化係数キー,コード1,コード2,コード3,小分類日本語,小分類1日本語,小分類2日本語,小分類英語,小分類1英語,小分類2英語 From TM_特性化係数名称 ORDER BY コード1,コード2,コード3,シーケンスNO"

		Rs1 = New ADODB.Recordset
		Rs1.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

		カラム情報 = "表区分," & "インベントリキー," & "シーケンスNO," & "区分," & "コード1," & "コード2," & "コード3," & "小分類1," & "小分類2," & "小分類3," & "インベントリ項目名称," & "単位," & "小分類1英語," & "小分類2英語," & "小分類3英語," & "インベントリ項目名称英語," & "原単位有無区分"

		While Rs1.EOF = False

			SQL = "INSERT INTO T021_インベントリ項目 ( " & カラム情報 & " )"
			SQL = SQL & " SELECT "
			' Every appended row has 表区分 3, 区分 2, unit kg and 原単位有無区分 0.
			SQL = SQL & " 3, "
			SQL = SQL & "'" & SQL_Escape(Rs1.Fields(0).Value) & "', "
			SQL = SQL & Max1 & ", "
			SQL = SQL & " 2, "
			SQL = SQL & "'" & SQL_Escape(Rs1.Fields(1).Value) & "', "
			SQL = SQL & "'" & SQL_Escape(Rs1.Fields(2).Value) & "', "
			SQL = SQL & "'" & SQL_Escape(Rs1.Fields(3).Value) & "', "
			' 小分類1 takes 小分類日本語. 小分類2 and 小分類3 both take field 5 (小分類1日本語). The item name takes
			' field 6. The English fields follow the same pattern with fields 7, 8, 8 and 9.
			SQL = SQL & "'" & SQL_Escape(Rs1.Fields(4).Value) & "', "
			SQL = SQL & "'" & SQL_Escape(Rs1.Fields(5).Value) & "', "
			SQL = SQL & "'" & SQL_Escape(Rs1.Fields(5).Value) & "', "
			SQL = SQL & "'" & SQL_Escape(Rs1.Fields(6).Value) & "', "
			SQL = SQL & "'kg', "
			SQL = SQL & "'" & SQL_Escape(Rs1.Fields(7).Value) & "', "
			SQL = SQL & "'" & SQL_Escape(Rs1.Fields(8).Value) & "', "
			SQL = SQL & "'" & SQL_Escape(Rs1.Fields(8).Value) & "', "
			SQL = SQL & "'" & SQL_Escape(Rs1.Fields(9).Value) & "', "
			SQL = SQL & "0"

			EcoMDB.Conect.Execute(SQL)

			' One sequence number per appended row, following the ORDER BY of the query.
			Max1 = Max1 + 1

			Rs1.MoveNext()
		End While

		Rs1.Close()

        With Table計算

            ファイルパス = "T021_インベントリ項目"
            項目 = "シーケンスNO,コード1,コード2,コード3"
            VBAブック = "T021"
            .File_Output(ファイルパス, カラム情報, vbTab, VBAブック, 項目)

        End With

    End Sub
    ''' <summary>
    ''' Copies all characteristic-factor names into T031 and renumbers シーケンスNO 1, 2, 3… in code
    ''' order instead of keeping the master's numbers. It then exports T031.
    ''' </summary>
    Public Sub T031_Table_Create()

		Dim SQL As String
		Dim カラム情報 As String
		Dim Rs1 As ADODB.Recordset
		Dim I As Short
		Dim ファイルパス As String
		Dim VBAブック As String
		Dim 項目 As String

		With Table計算
			ファイルパス = "T031_特性化係数項目"
			.Table_Data_Delete(ファイルパス)
		End With

		SQL = " SELECT 特性化係数キー,シーケンスNO,小分類1日本語,小分類2日本語,小分類3日本語,小分類4日本語,出典日本語, "
		SQL = SQL & " 小分類1英語,小分類2英語,小分類3英語,小分類4英語,出典英語"
		SQL = SQL & " From TM_特性化係数名称 ORDER BY コード1,コード2,コード3,シーケンスNO"

		Rs1 = New ADODB.Recordset
		Rs1.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

		カラム情報 = "特性化係数キー," & "シーケンスNO," & "小分類1," & "小分類2," & "小分類3," & "小分類4," & "出典," & "小分類1英語," & "小分類2英語," & "小分類3英語," & "小分類4英語," & "出典英語"

		I = 1

		While Rs1.EOF = False

			SQL = " INSERT INTO T031_特性化係数項目 ( " & カラム情報 & " )"
			SQL = SQL & " SELECT "
			' Null_Check runs before SQL_Escape on each text field; field 1, the master sequence
			' number, is selected but replaced by I.
			SQL = SQL & "'" & SQL_Escape(Publication.Null_Check(Rs1.Fields(0))) & "', "
			SQL = SQL & I & ", "
			SQL = SQL & "'" & SQL_Escape(Publication.Null_Check(Rs1.Fields(2))) & "', "
			SQL = SQL & "'" & SQL_Escape(Publication.Null_Check(Rs1.Fields(3))) & "', "
			SQL = SQL & "'" & SQL_Escape(Publication.Null_Check(Rs1.Fields(4))) & "', "
			SQL = SQL & "'" & SQL_Escape(Publication.Null_Check(Rs1.Fields(5))) & "', "
			SQL = SQL & "'" & SQL_Escape(Publication.Null_Check(Rs1.Fields(6))) & "', "
			SQL = SQL & "'" & SQL_Escape(Publication.Null_Check(Rs1.Fields(7))) & "', "
			SQL = SQL & "'" & SQL_Escape(Publication.Null_Check(Rs1.Fields(8))) & "', "
			SQL = SQL & "'" & SQL_Escape(Publication.Null_Check(Rs1.Fields(9))) & "', "
			SQL = SQL & "'" & SQL_Escape(Publication.Null_Check(Rs1.Fields(10))) & "', "
			SQL = SQL & "'" & SQL_Escape(Publication.Null_Check(Rs1.Fields(11))) & "' "

			EcoMDB.Conect.Execute(SQL)

			I = I + 1

			Rs1.MoveNext()
		End While

		Rs1.Close()

		With Table計算

			ファイルパス = "T031_特性化係数項目"
			項目 = "シーケンスNO"
			VBAブック = "T031"
			.File_Output(ファイルパス, カラム情報, vbTab, VBAブック, 項目)

		End With

    End Sub
    ''' <summary>
    ''' Pairs each characteristic factor with the T021 item it refers to, assigns a group number
    ''' derived from the factor's codes, inserts the rows into T032 and exports them.
    ''' </summary>
    Public Sub T032_Table_Create()

        Dim SQL As String
        Dim カラム情報 As String
        Dim Rs1 As ADODB.Recordset
        Dim LO_22_Seq_No As Short
        Dim T032_1_Seq_No As Short
        Dim LO_1_Seq_No As Short
        Dim LO_2_Seq_No As Short
        Dim ファイルパス As String
        Dim VBAブック As String
        Dim 項目 As String

        With Table計算
            ファイルパス = "T032_特性化係数"
            .Table_Data_Delete(ファイルパス)
        End With

        カラム情報 = "特性化係数キー," & "シーケンスNO," & "縦軸キー," & "縦軸シーケンスNO," & "特性化係数"

        SQL = " SELECT "
        SQL = SQL & " TM_特性化係数.特性化係数キー, "
        SQL = SQL & " TM_特性化係数.コード1, "
        SQL = SQL & " TM_特性化係数.コード2, "
        SQL = SQL & " TM_特性化係数.コード3, "
        SQL = SQL & " TM_特性化係数.縦軸キー, "
        ' T021's sequence number is written to the output as 縦軸シーケンスNO, linking each factor row to
        ' an inventory row.
        SQL = SQL & " T021_インベントリ項目.シーケンスNO, "
        SQL = SQL & " TM_特性化係数.値, "
        SQL = SQL & " TM_特性化係数.縦軸シーケンスNO "
        SQL = SQL & " From "
        SQL = SQL & " T021_インベントリ項目, "
        SQL = SQL & " TM_特性化係数"
        SQL = SQL & " WHERE "
        ' The inventory key is rebuilt from 縦軸キー, a hyphen and either the last three or the last
        ' four characters of 縦軸シーケンスNO, padded to four digits. The OR accepts a match under either
        ' form.
        SQL = SQL & " T021_インベントリ項目.インベントリキー = TM_特性化係数.縦軸キー & '-' & Format(Right(TM_特性化係数.縦軸シーケンスNO,3),'0000') OR "
        SQL = SQL & " T021_インベントリ項目.インベントリキー = TM_特性化係数.縦軸キー & '-' & Format(Right(TM_特性化係数.縦軸シーケンスNO,4),'0000') "
        SQL = SQL & " ORDER BY "
        SQL = SQL & " TM_特性化係数.コード1, "
        SQL = SQL & " TM_特性化係数.コード2, "
        SQL = SQL & " TM_特性化係数.コード3, "
        SQL = SQL & " T021_インベントリ項目.シーケンスNO, "
        SQL = SQL & " TM_特性化係数.シーケンスNO"

        Rs1 = New ADODB.Recordset
        Rs1.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        ' Running number for T032's シーケンスNO, derived from changes in コード1 (field 1), コード2 (field
        ' 2) and コード3 (field 3) held in LO_1, LO_22 and LO_2.
        T032_1_Seq_No = 0
        LO_22_Seq_No = 0
        LO_1_Seq_No = 0
        LO_2_Seq_No = 0

        While Rs1.EOF = False

            ' Only the highest code level that changed adds its difference, and then all three are
            ' saved. Codes (1,1,1), (1,1,1), (1,1,3), (2,0,0) give 1, 1, 3 (1+3−1) and 4 (3+2−1).
            ' Subtracting the codes requires that they convert to numbers.
            If Rs1.Fields(1).Value <> LO_1_Seq_No Then
                T032_1_Seq_No = T032_1_Seq_No + Rs1.Fields(1).Value - LO_1_Seq_No
                LO_1_Seq_No = Rs1.Fields(1).Value
                LO_22_Seq_No = Rs1.Fields(2).Value
                LO_2_Seq_No = Rs1.Fields(3).Value
            ElseIf Rs1.Fields(2).Value <> LO_22_Seq_No Then
                T032_1_Seq_No = T032_1_Seq_No + Rs1.Fields(2).Value - LO_22_Seq_No
                LO_1_Seq_No = Rs1.Fields(1).Value
                LO_22_Seq_No = Rs1.Fields(2).Value
                LO_2_Seq_No = Rs1.Fields(3).Value
            ElseIf Rs1.Fields(3).Value <> LO_2_Seq_No Then
                T032_1_Seq_No = T032_1_Seq_No + Rs1.Fields(3).Value - LO_2_Seq_No
                LO_1_Seq_No = Rs1.Fields(1).Value
                LO_22_Seq_No = Rs1.Fields(2).Value
                LO_2_Seq_No = Rs1.Fields(3).Value
            End If


            SQL = " INSERT INTO T032_特性化係数 ( 特性化係数キー,シーケンスNO,縦軸キー,縦軸シーケンスNO,特性化係数)"
            SQL = SQL & " SELECT "
            SQL = SQL & "'" & SQL_Escape(Rs1.Fields(0).Value) & "', "
            SQL = SQL & T032_1_Seq_No & ", "
            SQL = SQL & "'" & SQL_Escape(Rs1.Fields(4).Value) & "', "
            ' Field 5 (T021 sequence) and field 6 (the factor value) are written unquoted as
            ' numbers.
            SQL = SQL & Rs1.Fields(5).Value & ", "
            SQL = SQL & Rs1.Fields(6).Value

            EcoMDB.Conect.Execute(SQL)


            Rs1.MoveNext()
        End While

        Rs1.Close()

        With Table計算

            ファイルパス = "T032_特性化係数"
            項目 = "シーケンスNO,縦軸シーケンスNO"
            VBAブック = "T032"
            .File_Output(ファイルパス, カラム情報, vbTab, VBAブック, 項目)

        End With

    End Sub
    ''' <summary>
    ''' Fills sixteen one-column tables, T050 to T065, each from one commentary column of this
    ''' product's TT_製品概要 row. Japanese and English alternate: 解説1, 2, 3, 41, 42, 5, 6 and PEIDS.
    ''' After each insert the table is exported on its own.
    ''' </summary>
    Public Sub T050_065_Table_Create()

		Dim SQL As String
		Dim カラム情報 As String
		Dim ファイルパス As String
		Dim VBAブック As String
        Dim 項目 As String

		カラム情報 = "製品情報コメント"
		With Table計算
			ファイルパス = "T050_コメント情報"
			.Table_Data_Delete(ファイルパス)
		End With

		SQL = " INSERT INTO T050_コメント情報 ( " & カラム情報 & " )"
		' One row is inserted per TT_製品概要 row matching this product, so with no match the table
		' stays empty but is still exported.
		SQL = SQL & " SELECT " & " 解説1日本語 From TT_製品概要 WHERE 製品分類NO = " & Product_Data.Gai_No

		EcoMDB.Conect.Execute(SQL)

		With Table計算

			ファイルパス = "T050_コメント情報"
			項目 = ""
			VBAブック = "T050"
			.File_Output(ファイルパス, カラム情報, vbTab, VBAブック, 項目)

		End With


		カラム情報 = "製品情報コメント英語"
		With Table計算
			ファイルパス = "T051_コメント情報"
			.Table_Data_Delete(ファイルパス)
		End With

		SQL = " INSERT INTO T051_コメント情報 ( " & カラム情報 & " )"
		SQL = SQL & " SELECT " & "解説1英語 From TT_製品概要 WHERE 製品分類NO = " & Product_Data.Gai_No

		EcoMDB.Conect.Execute(SQL)

		With Table計算

			ファイルパス = "T051_コメント情報"
			VBAブック = "T051"
			項目 = ""
			.File_Output(ファイルパス, カラム情報, vbTab, VBAブック, 項目)

		End With


		カラム情報 = "製造サイト情報コメント"
		With Table計算
			ファイルパス = "T052_コメント情報"
			.Table_Data_Delete(ファイルパス)
		End With

		SQL = " INSERT INTO T052_コメント情報 ( " & カラム情報 & " )"
		SQL = SQL & " SELECT " & "解説2日本語 From TT_製品概要 WHERE 製品分類NO = " & Product_Data.Gai_No

		EcoMDB.Conect.Execute(SQL)


		With Table計算

			ファイルパス = "T052_コメント情報"
			VBAブック = "T052"
			項目 = ""
			.File_Output(ファイルパス, カラム情報, vbTab, VBAブック, 項目)

		End With

		カラム情報 = "製造サイト情報コメント英語"
		With Table計算
			ファイルパス = "T053_コメント情報"
			.Table_Data_Delete(ファイルパス)
		End With

		SQL = " INSERT INTO T053_コメント情報 ( " & カラム情報 & " )"
		SQL = SQL & " SELECT " & "解説2英語 From TT_製品概要 WHERE 製品分類NO = " & Product_Data.Gai_No

		EcoMDB.Conect.Execute(SQL)

		With Table計算

			ファイルパス = "T053_コメント情報"
			VBAブック = "T053"
			項目 = ""
			.File_Output(ファイルパス, カラム情報, vbTab, VBAブック, 項目)

		End With


		カラム情報 = "物流ステージ情報コメント"
		With Table計算
			ファイルパス = "T054_コメント情報"
			.Table_Data_Delete(ファイルパス)
		End With

		SQL = " INSERT INTO T054_コメント情報 ( " & カラム情報 & " )"
		SQL = SQL & " SELECT " & "解説3日本語 From TT_製品概要 WHERE 製品分類NO = " & Product_Data.Gai_No

		EcoMDB.Conect.Execute(SQL)


		With Table計算

			ファイルパス = "T054_コメント情報"
			VBAブック = "T054"
			項目 = ""
			.File_Output(ファイルパス, カラム情報, vbTab, VBAブック, 項目)
		End With

		カラム情報 = "物流ステージ情報コメント英語"
		With Table計算
			ファイルパス = "T055_コメント情報"
			.Table_Data_Delete(ファイルパス)
		End With

		SQL = " INSERT INTO T055_コメント情報 ( " & カラム情報 & " )"
		SQL = SQL & " SELECT " & "解説3英語 From TT_製品概要 WHERE 製品分類NO = " & Product_Data.Gai_No

		EcoMDB.Conect.Execute(SQL)


		With Table計算

			ファイルパス = "T055_コメント情報"
			VBAブック = "T055"
			項目 = ""
			.File_Output(ファイルパス, カラム情報, vbTab, VBAブック, 項目)

		End With


		カラム情報 = "使用ステージ情報コメント41"
		With Table計算
			ファイルパス = "T056_コメント情報"
			.Table_Data_Delete(ファイルパス)
		End With

		SQL = " INSERT INTO T056_コメント情報 ( " & カラム情報 & " )"
		SQL = SQL & " SELECT " & "解説41日本語 From TT_製品概要 WHERE 製品分類NO = " & Product_Data.Gai_No

		EcoMDB.Conect.Execute(SQL)


		With Table計算

			ファイルパス = "T056_コメント情報"
			VBAブック = "T056"
			項目 = ""
			.File_Output(ファイルパス, カラム情報, vbTab, VBAブック, 項目)

		End With

		カラム情報 = "使用ステージ情報コメント英語41"
		With Table計算
			ファイルパス = "T057_コメント情報"
			.Table_Data_Delete(ファイルパス)
		End With

		SQL = " INSERT INTO T057_コメント情報 ( " & カラム情報 & " )"
		SQL = SQL & " SELECT " & "解説41英語 From TT_製品概要 WHERE 製品分類NO = " & Product_Data.Gai_No

		EcoMDB.Conect.Execute(SQL)

		With Table計算

			ファイルパス = "T057_コメント情報"
			VBAブック = "T057"
			項目 = ""
			.File_Output(ファイルパス, カラム情報, vbTab, VBAブック, 項目)

		End With


		カラム情報 = "使用ステージ情報コメント42"
		With Table計算
			ファイルパス = "T058_コメント情報"
			.Table_Data_Delete(ファイルパス)
		End With

		SQL = " INSERT INTO T058_コメント情報 ( " & カラム情報 & " )"
		SQL = SQL & " SELECT " & "解説42日本語 From TT_製品概要 WHERE 製品分類NO = " & Product_Data.Gai_No

		EcoMDB.Conect.Execute(SQL)


		With Table計算

			ファイルパス = "T058_コメント情報"
			VBAブック = "T058"
			項目 = ""
			.File_Output(ファイルパス, カラム情報, vbTab, VBAブック, 項目)

		End With

		カラム情報 = "使用ステージ情報コメント英語42"
		With Table計算
			ファイルパス = "T059_コメント情報"
			.Table_Data_Delete(ファイルパス)
		End With

		SQL = " INSERT INTO T059_コメント情報 ( " & カラム情報 & " )"
		SQL = SQL & " SELECT " & "解説42英語 From TT_製品概要 WHERE 製品分類NO = " & Product_Data.Gai_No

		EcoMDB.Conect.Execute(SQL)

		With Table計算

			ファイルパス = "T059_コメント情報"
			VBAブック = "T059"
			項目 = ""
			.File_Output(ファイルパス, カラム情報, vbTab, VBAブック, 項目)

		End With


		カラム情報 = "廃棄･リサイクル情報コメント"
        With Table計算
            ファイルパス = "T060_コメント情報"
			.Table_Data_Delete(ファイルパス)
		End With

		SQL = " INSERT INTO T060_コメント情報 ( " & カラム情報 & " )"
		SQL = SQL & " SELECT " & "解説5日本語 From TT_製品概要 WHERE 製品分類NO = " & Product_Data.Gai_No


		EcoMDB.Conect.Execute(SQL)


		With Table計算

			ファイルパス = "T060_コメント情報"
			VBAブック = "T060"
			項目 = ""
			.File_Output(ファイルパス, カラム情報, vbTab, VBAブック, 項目)

		End With

		カラム情報 = "廃棄･リサイクル情報コメント英語"
		With Table計算
			ファイルパス = "T061_コメント情報"
			.Table_Data_Delete(ファイルパス)
		End With

		SQL = " INSERT INTO T061_コメント情報 ( " & カラム情報 & " )"
		SQL = SQL & " SELECT " & "解説5英語 From TT_製品概要 WHERE 製品分類NO = " & Product_Data.Gai_No

		EcoMDB.Conect.Execute(SQL)


		With Table計算

			ファイルパス = "T061_コメント情報"
			VBAブック = "T061"
			項目 = ""
			.File_Output(ファイルパス, カラム情報, vbTab, VBAブック, 項目)
		End With

		カラム情報 = "製品その他情報コメント"
		With Table計算
			ファイルパス = "T062_コメント情報"
			.Table_Data_Delete(ファイルパス)
		End With

		SQL = " INSERT INTO T062_コメント情報 ( " & カラム情報 & " )"
		SQL = SQL & " SELECT " & "解説6日本語 From TT_製品概要 WHERE 製品分類NO = " & Product_Data.Gai_No

		EcoMDB.Conect.Execute(SQL)


		With Table計算

			ファイルパス = "T062_コメント情報"
			VBAブック = "T062"
			項目 = ""
			.File_Output(ファイルパス, カラム情報, vbTab, VBAブック, 項目)

		End With


		カラム情報 = "製品その他情報コメント英語"
		With Table計算
			ファイルパス = "T063_コメント情報"
			.Table_Data_Delete(ファイルパス)
		End With

		SQL = " INSERT INTO T063_コメント情報 ( " & カラム情報 & " )"
		SQL = SQL & " SELECT " & "解説6英語 From TT_製品概要 WHERE 製品分類NO = " & Product_Data.Gai_No

		EcoMDB.Conect.Execute(SQL)


		With Table計算

			ファイルパス = "T063_コメント情報"
			VBAブック = "T063"
			項目 = ""
			.File_Output(ファイルパス, カラム情報, vbTab, VBAブック, 項目)

		End With

		カラム情報 = "PEIDS情報コメント"
		With Table計算
			ファイルパス = "T064_コメント情報"
			.Table_Data_Delete(ファイルパス)
		End With

		SQL = " INSERT INTO T064_コメント情報 ( " & カラム情報 & " )"
		SQL = SQL & " SELECT " & "解説PEIDS日本語 From TT_製品概要 WHERE 製品分類NO = " & Product_Data.Gai_No

		EcoMDB.Conect.Execute(SQL)

		With Table計算

			ファイルパス = "T064_コメント情報"
			VBAブック = "T064"
			項目 = ""
			.File_Output(ファイルパス, カラム情報, vbTab, VBAブック, 項目)

		End With


		カラム情報 = "PEIDS情報コメント英語"
		With Table計算
			ファイルパス = "T065_コメント情報"
			.Table_Data_Delete(ファイルパス)
		End With

		SQL = " INSERT INTO T065_コメント情報 ( " & カラム情報 & " )"
		SQL = SQL & " SELECT " & "解説PEIDS英語 From TT_製品概要 WHERE 製品分類NO = " & Product_Data.Gai_No

		EcoMDB.Conect.Execute(SQL)


		With Table計算

			ファイルパス = "T065_コメント情報"
			VBAブック = "T065"
			項目 = ""
			.File_Output(ファイルパス, カラム情報, vbTab, VBAブック, 項目)

		End With

	End Sub
End Class
