' Reads and writes the data behind a manufacturing-site entry sheet through the shared connection
' EcoMDB.Conect, keyed by product class number (Gai_No) and sheet number. The query methods turn
' their key arguments into numbers inside concatenated SELECT statements and return open
' recordsets (dynamic cursor, optimistic lock) that the caller reads and closes. Retu_cnt derives
' the next free column number. The save methods all read from the screen object F03_製造サイト用 and
' follow one pattern: delete the rows the sheet owns in a table, then open the whole table and
' AddNew one row per filled grid row or cell. F04_Shin_Update can also add rows to the inventory
' and characterization master tables before saving a grid row, and シート削除 removes a sheet number
' from all six sheet tables.
Option Strict Off
Option Explicit On
''' <summary>
''' Declares no fields of its own, so every method runs its statements directly on EcoMDB.Conect,
''' and a change written by one method is visible to the next query on that connection.
''' </summary>
Public Class C03_製造サイト用
	Inherits C03_内訳データ入力共通
	
	''' <summary>
	''' Gai_No and Bukumi are passed as strings and converted with CShort and CLng while the SQL is
	''' built, before the Try, so non-numeric or out-of-range text raises an exception to the caller
	''' instead of showing the message box.
	''' </summary>
	Public Function TT_サイト用シート検索(ByRef Gai_No As String, ByRef Bukumi As String) As ADODB.Recordset
		
		Dim TT_サイト用シート As New ADODB.Recordset
		Dim strSQL As String
		
		strSQL = "SELECT サイト用シート名称,サイト用シート名称NO,中間保存フラグ FROM TT_サイト用シート "
		strSQL = strSQL & "WHERE TT_サイト用シート.製品分類NO = " & CShort(Gai_No)
		strSQL = strSQL & " AND 部組NO = " & CLng(Bukumi)
		
		Try
			' If Open fails, the message box is shown and the function result is never assigned,
			' so the caller gets Nothing and must check for it before reading.
			TT_サイト用シート.Open(strSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
			TT_サイト用シート検索 = TT_サイト用シート
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
		
	End Function
	
	''' <summary>
	''' Returns every stage row in table order, with no WHERE or ORDER BY; the open recordset
	''' belongs to the caller, who must close it.
	''' </summary>
	Public Function TM_計上ステージの検索() As ADODB.Recordset
		
		Dim TM_計上ステージ As New ADODB.Recordset
		Dim strSQL As String
		
		
		strSQL = "SELECT 計上ステージ,計上ステージNO FROM TM_計上ステージ"
		Try
			TM_計上ステージ.Open(strSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
			TM_計上ステージの検索 = TM_計上ステージ
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
		
	End Function
	
	''' <summary>
	''' Returns the allocation item numbers placed on one sheet, in 行番号 order, which is the order
	''' F04_DHKoumoku_Update assigns when it saves the grid.
	''' </summary>
	Public Function TM_サイト用シート_配分項目検索(ByRef meisyou_NO As Integer, ByRef Gai_No As String) As ADODB.Recordset
		
		Dim TM_サイト用シート_配分項目 As New ADODB.Recordset
		Dim strSQL As String
		
		strSQL = " SELECT "
		strSQL = strSQL & " TM_サイト用シート_配分項目.サイト用シート名称NO, "
		strSQL = strSQL & " TM_サイト用シート_配分項目.配分項目NO "
		strSQL = strSQL & " FROM "
		strSQL = strSQL & " TM_サイト用シート_配分項目 "
		strSQL = strSQL & " WHERE "
		strSQL = strSQL & " TM_サイト用シート_配分項目.製品分類NO = " & CShort(Gai_No) & " And "
		strSQL = strSQL & " TM_サイト用シート_配分項目.サイト用シート名称NO = " & meisyou_NO
		strSQL = strSQL & " ORDER BY 行番号"
		
		TM_サイト用シート_配分項目 = New ADODB.Recordset
		
		Try
			TM_サイト用シート_配分項目.Open(strSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
			TM_サイト用シート_配分項目検索 = TM_サイト用シート_配分項目
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
		
	End Function
	
	''' <summary>
	''' A number with no matching row yields an open but empty recordset, not Nothing; only a failed
	''' Open returns Nothing.
	''' </summary>
	Public Function TM_サイト配分項目検索(ByRef Fields As Integer) As ADODB.Recordset
		
		Dim TM_サイト配分項目 As New ADODB.Recordset
		Dim strSQL As String
		
		strSQL = " SELECT "
		strSQL = strSQL & " TM_サイト配分項目.配分項目名称 "
		strSQL = strSQL & " FROM "
		strSQL = strSQL & " TM_サイト配分項目 "
		strSQL = strSQL & " WHERE "
		strSQL = strSQL & " TM_サイト配分項目.配分項目NO = " & Fields
		
		Try
			TM_サイト配分項目.Open(strSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
			TM_サイト配分項目検索 = TM_サイト配分項目
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
		
	End Function
	
	''' <summary>
	''' Returns the next free column number for a sheet by taking the larger of the highest 列番号 in
	''' TM_サイト用シート_製品名 and in TT_サイト用シート_同一サイト, plus one. Example: if the maxima are 3 and 5, the
	''' first query gives 4, the second raises it to 6, and 6 is returned. If neither table has rows
	''' for the sheet, the result is 1.
	''' </summary>
	Public Function Retu_cnt(ByRef meisyou_NO As String, ByRef Gai_No As String) As Integer
		
		Dim TM_サイト用シート_製品名 As New ADODB.Recordset
		Dim retu1 As Integer
		Dim strSQL As String
		
		strSQL = " SELECT "
		strSQL = strSQL & " Max(列番号) AS 列番号の最大 "
		strSQL = strSQL & " FROM "
		strSQL = strSQL & " TM_サイト用シート_製品名 "
		strSQL = strSQL & " WHERE "
		strSQL = strSQL & " 製品分類NO = " & CShort(Gai_No) & " And "
		strSQL = strSQL & " サイト用シート名称NO = " & CInt(meisyou_NO)
		
		' These two Opens are outside any Try, so a database error here goes straight to the
		' caller.
		TM_サイト用シート_製品名.Open(strSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
		
		' Max over zero rows returns a single row holding NULL rather than no row, so testing for
		' DBNull is how the empty case is detected.
		If IsDBNull(TM_サイト用シート_製品名.Fields(0).Value) Then
			retu1 = 1
		Else
			retu1 = TM_サイト用シート_製品名.Fields(0).Value + 1
		End If
		
		' Closing before the second Open lets the same Recordset object be reused for the second
		' query.
		TM_サイト用シート_製品名.Close()
		
		strSQL = " SELECT "
		strSQL = strSQL & " Max(列番号) AS 列番号の最大 "
		strSQL = strSQL & " FROM "
		strSQL = strSQL & " TT_サイト用シート_同一サイト "
		strSQL = strSQL & " WHERE "
		strSQL = strSQL & " 製品分類NO = " & CShort(Gai_No) & " And "
		strSQL = strSQL & " サイト用シート名称NO = " & CInt(meisyou_NO)
		
		TM_サイト用シート_製品名.Open(strSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
		
		' The second table can only raise the result, never lower it, so a column used only by
		' cell values still counts as taken.
		If Not IsDBNull(TM_サイト用シート_製品名.Fields(0).Value) Then
			If retu1 < TM_サイト用シート_製品名.Fields(0).Value + 1 Then
				retu1 = TM_サイト用シート_製品名.Fields(0).Value + 1
			End If
		End If
		
		TM_サイト用シート_製品名.Close()
		
		Try
			Retu_cnt = retu1
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
		
	End Function
	
	''' <summary>
	''' Returns the column headers in 列番号 order; F04_DHGoods_Update writes a row for every grid
	''' column, so empty columns come back with NULL 製品名 and 配分根拠 instead of being missing.
	''' </summary>
	Public Function TM_サイト用シート_製品名検索(ByRef meisyou_NO As String, ByRef Gai_No As String) As ADODB.Recordset
		
		Dim TM_サイト用シート_製品名 As New ADODB.Recordset
		Dim strSQL As String
		
		strSQL = " SELECT "
		strSQL = strSQL & " 製品名, "
		strSQL = strSQL & " 配分根拠, "
		strSQL = strSQL & " 列番号 "
		strSQL = strSQL & " FROM "
		strSQL = strSQL & " TM_サイト用シート_製品名 "
		strSQL = strSQL & " WHERE "
		strSQL = strSQL & " 製品分類NO = " & CShort(Gai_No) & " And "
		strSQL = strSQL & " サイト用シート名称NO = " & CInt(meisyou_NO)
		strSQL = strSQL & " ORDER BY 列番号 "
		
		Try
			TM_サイト用シート_製品名.Open(strSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
			TM_サイト用シート_製品名検索 = TM_サイト用シート_製品名
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
		
	End Function
	
	''' <summary>
	''' Orders by column and then row, matching how F04_DHDetail_Update stores cells: 行番号 1 is grid
	''' row 7, and 列番号 matches the grid column. Only non-empty cells are stored, so gaps in the
	''' numbering mean blank cells.
	''' </summary>
	Public Function TT_サイト用シート_同一サイト検索(ByRef meisyou_NO As String, ByRef Gai_No As String) As ADODB.Recordset
		
		Dim TT_サイト用シート_同一サイト As New ADODB.Recordset
		Dim strSQL As String
		
		strSQL = " SELECT "
		strSQL = strSQL & " 値, "
		strSQL = strSQL & " 行番号, "
		strSQL = strSQL & " 列番号 "
		strSQL = strSQL & " FROM "
		strSQL = strSQL & " TT_サイト用シート_同一サイト "
		strSQL = strSQL & " WHERE "
		strSQL = strSQL & " 製品分類NO = " & CShort(Gai_No) & " And "
		strSQL = strSQL & " サイト用シート名称NO = " & CInt(meisyou_NO)
		strSQL = strSQL & " ORDER BY 列番号, 行番号 "
		
		Try
			TT_サイト用シート_同一サイト.Open(strSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
			TT_サイト用シート_同一サイト検索 = TT_サイト用シート_同一サイト
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
		
	End Function
	
	''' <summary>
	''' Returns the consumables rows of a sheet in 行番号 order, with the display names from the master
	''' tables attached.
	''' </summary>
	Public Function 消耗品データを取得(ByRef meisyou_NO As String, ByRef Gai_No As String) As ADODB.Recordset
		
		Dim TT_サイト用シート_サイトデータ_消耗品 As New ADODB.Recordset
		Dim strSQL As String
		
		strSQL = " SELECT "
		strSQL = strSQL & " TM_サイト消耗品分類.サイト消耗品分類, "
		strSQL = strSQL & " TT_サイト用シート_サイト消耗品.名称項目キー, "
		strSQL = strSQL & " TT_サイト用シート_サイト消耗品.量, "
		strSQL = strSQL & " TT_サイト用シート_サイト消耗品.期間月, "
		strSQL = strSQL & " TT_サイト用シート_サイト消耗品.月, "
		strSQL = strSQL & " TT_サイト用シート_サイト消耗品.台, "
		strSQL = strSQL & " TM_サイト配分選択.配分選択名称, "
		strSQL = strSQL & " TT_サイト用シート_サイト消耗品.補足説明, "
		strSQL = strSQL & " TT_サイト用シート_サイト消耗品.配分方法, "
		strSQL = strSQL & " TT_サイト用シート_サイト消耗品.区分, "
		' 名称項目キー is selected twice, so anyone reading fields by position must count both copies.
		strSQL = strSQL & " TT_サイト用シート_サイト消耗品.名称項目キー, "
		strSQL = strSQL & " TT_サイト用シート_サイト消耗品.配分選択NO,"
		strSQL = strSQL & " TM_原単位選択.原単位名称日本語, "
		strSQL = strSQL & " TM_特性化係数選択.特性化係数名称日本語, "
		strSQL = strSQL & " TM_インベントリ.インベントリ名称日本語 "
		strSQL = strSQL & " FROM "
		' The same 名称項目キー is LEFT JOINed against three different master tables, so a row keeps its
		' place even if no master matches. Whichever table holds that key supplies its name
		' column, and the other two name columns come back NULL. Each join is wrapped in its own
		' parentheses so every join is applied to the result of the previous one.
		strSQL = strSQL & " ((((TT_サイト用シート_サイト消耗品 "
		strSQL = strSQL & " LEFT JOIN TM_サイト配分選択 ON TT_サイト用シート_サイト消耗品.配分選択NO = TM_サイト配分選択.配分選択NO) "
		strSQL = strSQL & " LEFT JOIN TM_サイト消耗品分類 "
		strSQL = strSQL & " ON TT_サイト用シート_サイト消耗品.サイト消耗品分類NO = TM_サイト消耗品分類.サイト消耗品分類NO) "
		strSQL = strSQL & " LEFT JOIN TM_特性化係数選択 ON TT_サイト用シート_サイト消耗品.名称項目キー = TM_特性化係数選択.特性化係数キー) "
		strSQL = strSQL & " LEFT JOIN TM_インベントリ ON TT_サイト用シート_サイト消耗品.名称項目キー = TM_インベントリ.インベントリキー) "
		strSQL = strSQL & " LEFT JOIN TM_原単位選択 ON TT_サイト用シート_サイト消耗品.名称項目キー = TM_原単位選択.原単位キー "
		strSQL = strSQL & " WHERE "
		strSQL = strSQL & " TT_サイト用シート_サイト消耗品.製品分類NO = " & CShort(Gai_No) & " And "
		strSQL = strSQL & " TT_サイト用シート_サイト消耗品.サイト用シート名称NO = " & CInt(meisyou_NO)
		strSQL = strSQL & " ORDER BY TT_サイト用シート_サイト消耗品.行番号 "
		
		Try
			TT_サイト用シート_サイトデータ_消耗品.Open(strSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
			消耗品データを取得 = TT_サイト用シート_サイトデータ_消耗品
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
		
		
	End Function
	
	''' <summary>
	''' Same query shape as 消耗品データを取得, reading the emissions table and its category master, so the
	''' two recordsets have matching column positions.
	''' </summary>
	Public Function 排出物データを取得(ByRef meisyou_NO As String, ByRef Gai_No As String) As ADODB.Recordset
		
		Dim TT_サイト用シート_サイトデータ_排出物 As New ADODB.Recordset
		Dim strSQL As String
		
		strSQL = " SELECT "
		strSQL = strSQL & " TM_サイト排出物分類.サイト排出物分類, "
		strSQL = strSQL & " TT_サイト用シート_サイト排出物.名称項目キー, "
		strSQL = strSQL & " TT_サイト用シート_サイト排出物.量, "
		strSQL = strSQL & " TT_サイト用シート_サイト排出物.期間月, "
		strSQL = strSQL & " TT_サイト用シート_サイト排出物.月, "
		strSQL = strSQL & " TT_サイト用シート_サイト排出物.台, "
		strSQL = strSQL & " TM_サイト配分選択.配分選択名称, "
		strSQL = strSQL & " TT_サイト用シート_サイト排出物.補足説明, "
		strSQL = strSQL & " TT_サイト用シート_サイト排出物.配分方法, "
		strSQL = strSQL & " TT_サイト用シート_サイト排出物.区分, "
		strSQL = strSQL & " TT_サイト用シート_サイト排出物.名称項目キー, "
		strSQL = strSQL & " TT_サイト用シート_サイト排出物.配分選択NO,"
		strSQL = strSQL & " TM_原単位選択.原単位名称日本語, "
		strSQL = strSQL & " TM_特性化係数選択.特性化係数名称日本語, "
		strSQL = strSQL & " TM_インベントリ.インベントリ名称日本語 "
		strSQL = strSQL & " FROM "
		strSQL = strSQL & " ((((TT_サイト用シート_サイト排出物 "
		strSQL = strSQL & " LEFT JOIN TM_サイト配分選択 ON TT_サイト用シート_サイト排出物.配分選択NO = TM_サイト配分選択.配分選択NO) "
		strSQL = strSQL & " LEFT JOIN TM_サイト排出物分類 "
		strSQL = strSQL & " ON TT_サイト用シート_サイト排出物.サイト排出物分類NO = TM_サイト排出物分類.サイト排出物分類NO) "
		strSQL = strSQL & " LEFT JOIN TM_特性化係数選択 ON TT_サイト用シート_サイト排出物.名称項目キー = TM_特性化係数選択.特性化係数キー) "
		strSQL = strSQL & " LEFT JOIN TM_インベントリ ON TT_サイト用シート_サイト排出物.名称項目キー = TM_インベントリ.インベントリキー) "
		strSQL = strSQL & " LEFT JOIN TM_原単位選択 ON TT_サイト用シート_サイト排出物.名称項目キー = TM_原単位選択.原単位キー "
		strSQL = strSQL & " WHERE "
		strSQL = strSQL & " TT_サイト用シート_サイト排出物.製品分類NO = " & CShort(Gai_No) & " And "
		strSQL = strSQL & " TT_サイト用シート_サイト排出物.サイト用シート名称NO = " & CInt(meisyou_NO)
		strSQL = strSQL & " ORDER BY TT_サイト用シート_サイト排出物.行番号 "
		
		TT_サイト用シート_サイトデータ_排出物 = New ADODB.Recordset
		
		Try
			TT_サイト用シート_サイトデータ_排出物.Open(strSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
			排出物データを取得 = TT_サイト用シート_サイトデータ_排出物
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
		
		
	End Function
	
	''' <summary>
	''' The INNER JOIN drops the sheet if its 計上ステージNO has no row in TM_計上ステージ, so the caller gets
	''' an empty recordset rather than a row with a blank stage.
	''' </summary>
	Public Function TM_計上ステージ_TT_サイト用シート取得(ByRef meisyou_NO As String, ByRef Gai_No As String) As ADODB.Recordset
		
		Dim str As String
		Dim TM_計上ステージ_TT_サイト用シート As New ADODB.Recordset
		
		str = "SELECT TT_サイト用シート.製品分類NO, TT_サイト用シート.サイト用シート名称, TT_サイト用シート.サイト用シート名称NO, "
		str = str & "TM_計上ステージ.計上ステージ , TT_サイト用シート.実施者名, TT_サイト用シート.記入完了日, "
		str = str & "TT_サイト用シート.報告場所名, TT_サイト用シート.調査期間, TT_サイト用シート.開始月, TT_サイト用シート.終了月, "
		str = str & "TT_サイト用シート.計上ステージNO, TT_サイト用シート.影響種別 "
		str = str & "FROM TM_計上ステージ INNER JOIN TT_サイト用シート ON TM_計上ステージ.計上ステージNO = TT_サイト用シート.計上ステージNO "
		str = str & "WHERE サイト用シート名称NO = " & CInt(meisyou_NO) & ""
		str = str & "AND TT_サイト用シート.製品分類NO = " & CShort(Gai_No)
		Try
			TM_計上ステージ_TT_サイト用シート.Open(str, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
			TM_計上ステージ_TT_サイト用シート取得 = TM_計上ステージ_TT_サイト用シート
			
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
		
	End Function
	
	''' <summary>
	''' kubun selects which lookup list to return: 1 and 2 are the consumable and emission
	''' categories, 3 to 7 are filtered master lists, and 8 is the allocation choices. Any kubun
	''' outside 1 to 8 leaves strSQL unassigned, so Open fails inside the Try, the message box
	''' shows, and Nothing is returned.
	''' </summary>
	Public Function サイト関連データ取得(ByRef kubun As Integer) As ADODB.Recordset
		
		Dim strSQL As String
		Dim TM As New ADODB.Recordset
		
		Select Case kubun
			Case 1
				strSQL = "SELECT TM_サイト消耗品分類.サイト消耗品分類, TM_サイト消耗品分類.サイト消耗品分類NO FROM TM_サイト消耗品分類 "
				strSQL = strSQL & " ORDER BY サイト消耗品分類NO"
			Case 2
				strSQL = "SELECT TM_サイト排出物分類.サイト排出物分類, TM_サイト排出物分類.サイト排出物分類NO FROM TM_サイト排出物分類 "
				strSQL = strSQL & " ORDER BY サイト排出物分類NO"
			' Only entries flagged for site use with 小分類1 equal to '電力・燃料' are listed, sorted by
			' their three-part code and then by sequence.
			Case 3
				strSQL = "SELECT TM_原単位選択.原単位名称日本語,TM_原単位選択.原単位キー FROM TM_原単位選択 "
				strSQL = strSQL & "WHERE TM_原単位選択.小分類1 = '電力・燃料'"
				strSQL = strSQL & " And TM_原単位選択.サイト用フラグ = 1 "
				strSQL = strSQL & " ORDER BY TM_原単位選択.コード1, TM_原単位選択.コード2, TM_原単位選択.コード3, TM_原単位選択.シーケンスNO"
			' Case 4 lists the flagged entries whose 小分類1 is none of the excluded categories. It
			' is the complement of case 3 with further exclusions, and it uses the same sort.
			Case 4
				strSQL = "SELECT TM_原単位選択.原単位名称日本語,TM_原単位選択.原単位キー FROM TM_原単位選択 "
				strSQL = strSQL & "WHERE TM_原単位選択.小分類1 <> '電力・燃料'"
				strSQL = strSQL & "AND TM_原単位選択.小分類1 <> '電力・燃料'"
				strSQL = strSQL & "AND TM_原単位選択.小分類1 <> '加工'"
				strSQL = strSQL & "AND TM_原単位選択.小分類1 <> '組立'"
				strSQL = strSQL & "AND TM_原単位選択.小分類1 <> '廃棄・ﾘｻｲｸﾙ'"
				strSQL = strSQL & " And TM_原単位選択.サイト用フラグ = 1 "
				strSQL = strSQL & " ORDER BY TM_原単位選択.コード1, TM_原単位選択.コード2, TM_原単位選択.コード3, TM_原単位選択.シーケンスNO"
			Case 5 '（選択 区分=2）と（コード1=3 And コード2=1）
				strSQL = "SELECT "
				strSQL = strSQL & " インベントリ名称日本語, "
				strSQL = strSQL & " インベントリキー"
				strSQL = strSQL & " From "
				strSQL = strSQL & " TM_インベントリ"
				strSQL = strSQL & " Where "
				strSQL = strSQL & " インベントリキー Like '0003-0001%'"
				strSQL = strSQL & " ORDER BY "
				strSQL = strSQL & " シーケンスNO"
			' Cases 5 to 7 differ only in the key prefix given to Like; '%' matches any remaining
			' characters, so each case returns every inventory entry whose key starts with that
			' prefix.
			Case 6
				strSQL = "SELECT "
				strSQL = strSQL & " インベントリ名称日本語, "
				strSQL = strSQL & " インベントリキー"
				strSQL = strSQL & " From "
				strSQL = strSQL & " TM_インベントリ"
				strSQL = strSQL & " Where "
				strSQL = strSQL & " インベントリキー Like '0003-0002%'"
				strSQL = strSQL & " ORDER BY "
				strSQL = strSQL & " シーケンスNO"
			Case 7
				strSQL = "SELECT "
				strSQL = strSQL & " インベントリ名称日本語, "
				strSQL = strSQL & " インベントリキー"
				strSQL = strSQL & " From "
				strSQL = strSQL & " TM_インベントリ"
				strSQL = strSQL & " Where "
				strSQL = strSQL & " インベントリキー Like '0003-0003%'"
				strSQL = strSQL & " ORDER BY "
				strSQL = strSQL & " シーケンスNO"
			' Unlike the other cases, this one also returns the 計算式 column and has no ORDER BY.
			Case 8
				strSQL = "SELECT 配分選択名称, 配分選択NO, 計算式 FROM TM_サイト配分選択 "
		End Select
		
		
		Try
			TM.Open(strSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
			サイト関連データ取得 = TM
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
		
	End Function
	
	''' <summary>
	''' Writes the header fields from the screen into the sheet row. c_flg becomes 中間保存フラグ, and
	''' 新規シートフラグ is always set to 1. The PC name and timestamp are recorded with every save.
	''' </summary>
	Public Function F04_TT_サイト用シート_Update(ByRef c_flg As Short, ByRef p As F03_製造サイト用) As Object
		
		Dim strSQL As String
		
		'SQL文字列組み立て
		strSQL = "UPDATE TT_サイト用シート SET "
		' The stage number is read from a second combo at the same index as the visible stage
		' combo, so the two combos must be filled in the same order and with the same number of
		' items.
		strSQL = strSQL & " TT_サイト用シート.計上ステージNO = " & p.F04_Combo_keijou_NO.Items.Item(p.F03_Combo_計上ステージ.SelectedIndex) & ","
		' Doubling each apostrophe keeps a name such as O'Neil inside the SQL string literal.
		strSQL = strSQL & " TT_サイト用シート.実施者名 = '" & Replace(p.F03_Text_実施者.Text, "'", "''") & "',"
		strSQL = strSQL & " TT_サイト用シート.記入完了日 = " & _Y(p.F03_Text_記入完了日.Text) & ","
		strSQL = strSQL & " TT_サイト用シート.報告場所名 = '" & Replace(p.F03_Text_報告場所.Text, "'", "''") & "',"
		strSQL = strSQL & " TT_サイト用シート.調査期間 = '" & _Q(p.F03_Text_調査年度.Text) & "',"
		strSQL = strSQL & " TT_サイト用シート.開始月 = " & _Y(p.F03_Text_開始月.Text) & ","
		strSQL = strSQL & " TT_サイト用シート.終了月 = " & _Y(p.F03_Text_終了月.Text) & ","
		strSQL = strSQL & " TT_サイト用シート.新規シートフラグ = 1, "
		strSQL = strSQL & " TT_サイト用シート.中間保存フラグ = " & c_flg & ","
		strSQL = strSQL & " TT_サイト用シート.PC名 = '" & GetComputerName() & "',"
		' InvariantInfo fixes the stored timestamp to the yyyy/MM/dd HH:mm:ss form whatever the
		' machine's regional settings.
		strSQL = strSQL & " TT_サイト用シート.更新日時 = '" & Now.ToString("yyyy/MM/dd HH:mm:ss", System.Globalization.DateTimeFormatInfo.InvariantInfo) & "'"
		' The row is matched by sheet number alone; 製品分類NO is not part of this WHERE clause.
		strSQL = strSQL & " WHERE TT_サイト用シート.サイト用シート名称NO = " & p.F04_Combo_meisyou_NO.Items.Item(p.F03_Combo_シート名称.SelectedIndex)
		EcoMDB.Conect.Execute(strSQL)
		
	End Function
	''' <summary>
	''' Replaces the sheet's allocation item rows with the current grid contents: first the existing
	''' rows for this product class and sheet are deleted, then the grid is written back.
	''' </summary>
	Public Function F04_DHKoumoku_Update(ByRef p As F03_製造サイト用) As Object
		
		Dim strSQL As String
		Dim rs As ADODB.Recordset
		Dim time As Integer '登録時刻
		Dim i As Integer
		
		'TM_サイトシート_配分項目テーブル更新
		strSQL = "DELETE FROM TM_サイト用シート_配分項目 "
		strSQL = strSQL & "WHERE "
		strSQL = strSQL & "製品分類NO=" & p.Product_Data.Gai_No
		strSQL = strSQL & " AND "
		strSQL = strSQL & "サイト用シート名称NO=" & p.F04_Combo_meisyou_NO.Items.Item(p.F03_Combo_シート名称.SelectedIndex) 'サイト用シート名称NO
		EcoMDB.Conect.Execute(strSQL)
		strSQL = "SELECT 製品分類NO,サイト用シート名称NO,"
		strSQL = strSQL & "行番号,配分項目NO "
		strSQL = strSQL & "FROM TM_サイト用シート_配分項目"
		rs = New ADODB.Recordset
		' The whole table is opened only so that rows can be added. Fields(0) to Fields(3) follow
		' the order of the SELECT list, so reordering that list would shift every assignment
		' below.
		rs.Open(strSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
		time = 0
		' Grid rows with an empty column 0 are skipped, and time counts only the rows kept, so 行番号
		' is compacted. Example: if grid rows 0, 2 and 3 are filled, they are stored as 行番号 1, 2
		' and 3.
		For i = 0 To p.F04_Grid_配分一覧.Rows.Count - 1
			If Len(p.F04_Grid_配分一覧.GetData(i, 0)) > 0 Then
				time = time + 1
				rs.AddNew()
				rs.Fields(0).Value = p.Product_Data.Gai_No '製品分類NO
				rs.Fields(1).Value = p.F04_Combo_meisyou_NO.Items.Item(p.F03_Combo_シート名称.SelectedIndex) 'サイト用シート名称NO
				rs.Fields(2).Value = time '行番号
				' A non-numeric column 3 leaves 配分項目NO unset, so the row is still saved without an
				' item number.
				If IsNumeric(p.F04_Grid_配分一覧.GetData(i, 3)) = True Then
					rs.Fields(3).Value = p.F04_Grid_配分一覧.GetData(i, 3) '項目NO
				End If
				rs.Update()
			End If
		Next 
		rs.Close()
		
		
	End Function
	''' <summary>
	''' Rewrites one row per product column. The name comes from row 5 of F04_Grid_製品一覧 and the
	''' basis from row 1 of F04_Grid_Sehin_N_S_6 at the same column index, so the two grids must
	''' share their column layout.
	''' </summary>
	Public Function F04_DHGoods_Update(ByRef p As F03_製造サイト用) As Object
		
		Dim strSQL As String
		Dim rs As ADODB.Recordset
		Dim time As Integer '登録時刻
		
		'TM_サイト用シート_製品名テーブル更新
		strSQL = "DELETE FROM TM_サイト用シート_製品名"
		strSQL = strSQL & " WHERE "
		strSQL = strSQL & "製品分類NO=" & p.Product_Data.Gai_No
		strSQL = strSQL & " AND "
		strSQL = strSQL & "サイト用シート名称NO=" & p.F04_Combo_meisyou_NO.Items.Item(p.F03_Combo_シート名称.SelectedIndex) 'サイト用シート名称NO
		EcoMDB.Conect.Execute(strSQL)
		strSQL = "SELECT 製品分類NO,サイト用シート名称NO,"
		strSQL = strSQL & "列番号,製品名,配分根拠 "
		strSQL = strSQL & "FROM TM_サイト用シート_製品名"
		rs = New ADODB.Recordset
		rs.Open(strSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
		' Columns 1 to Cols.Count - 2 of F04_Grid_Sehin_N_S_6 are saved. Example: with 5 columns,
		' grid columns 1 to 3 become 列番号 1 to 3. Every column in that range is written, even an
		' empty one.
		For time = 1 To p.F04_Grid_Sehin_N_S_6.Cols.Count - 2
			rs.AddNew()
			rs.Fields(0).Value = p.Product_Data.Gai_No '製品分類NO
			rs.Fields(1).Value = p.F04_Combo_meisyou_NO.Items.Item(p.F03_Combo_シート名称.SelectedIndex) 'サイト用シート名称NO
			rs.Fields(2).Value = time '列番号
			' An empty cell is stored as NULL rather than as an empty string, which is how
			' TM_サイト用シート_製品名検索 returns blank headers.
			If Len(p.F04_Grid_製品一覧.GetData(5, time)) = 0 Then
				rs.Fields(3).Value = System.DBNull.Value '製品名
			Else
				rs.Fields(3).Value = p.F04_Grid_製品一覧.GetData(5, time) '製品名
			End If
			If Len(p.F04_Grid_Sehin_N_S_6.GetData(1, time)) = 0 Then
				rs.Fields(4).Value = System.DBNull.Value '配分根拠
			Else
				rs.Fields(4).Value = p.F04_Grid_Sehin_N_S_6.GetData(1, time) '配分根拠
			End If
			rs.Update()
		Next 
		rs.Close()
		
	End Function
	''' <summary>
	''' Rewrites the per-cell values of the product grid: the sheet's old cell rows are deleted
	''' first, then each non-empty cell is added again.
	''' </summary>
	Public Function F04_DHDetail_Update(ByRef p As F03_製造サイト用) As Object
		
		Dim strSQL As String
		Dim Rows As Integer '行
		Dim Cols As Integer '列
		Dim rs As ADODB.Recordset
		
		strSQL = "DELETE FROM TT_サイト用シート_同一サイト"
		strSQL = strSQL & " WHERE "
		strSQL = strSQL & "製品分類NO=" & p.Product_Data.Gai_No
		strSQL = strSQL & " AND "
		strSQL = strSQL & "サイト用シート名称NO=" & p.F04_Combo_meisyou_NO.Items.Item(p.F03_Combo_シート名称.SelectedIndex) 'サイト用シート名称NO
		EcoMDB.Conect.Execute(strSQL)
		'サイト用シート_同一サイトテーブル更新
		strSQL = "SELECT 製品分類NO,サイト用シート名称NO,"
		strSQL = strSQL & "行番号,列番号,値 "
		strSQL = strSQL & "FROM TT_サイト用シート_同一サイト"
		rs = New ADODB.Recordset
		rs.Open(strSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
		' Data starts at grid row 7, so 行番号 = Rows - 6 gives 1 for row 7. The inner loop reads
		' column Cols + 1, so it covers grid columns 1 to Cols.Count - 1 and never saves column 0.
		For Rows = 7 To p.F04_Grid_製品一覧.Rows.Count - 1
			For Cols = 0 To p.F04_Grid_製品一覧.Cols.Count - 2
				' Empty cells get no row at all, so when the sheet is loaded again a missing row
				' number means a blank cell.
				If Len(p.F04_Grid_製品一覧.GetData(Rows, Cols + 1)) > 0 Then
					rs.AddNew()
					rs.Fields(0).Value = p.Product_Data.Gai_No '製品分類NO
					rs.Fields(1).Value = p.F04_Combo_meisyou_NO.Items.Item(p.F03_Combo_シート名称.SelectedIndex) 'サイト用シート名称NO
					rs.Fields(2).Value = Rows - 6 '行番号
					rs.Fields(3).Value = Cols + 1 '列番号
					rs.Fields(4).Value = p.F04_Grid_製品一覧.GetData(Rows, Cols + 1) '値
					rs.Update()
				End If
			Next 
		Next 
		rs.Close()
	End Function
	
	''' <summary>
	''' Saves the consumables grid when SW is 0 and the emissions grid when SW is 1. SW picks both
	''' the table name suffix from strTable and the category text-to-number mapping. Any other SW
	''' value makes strTable(SW) raise an index error before anything is deleted.
	''' </summary>
	Public Function F04_Shin_Update(ByRef GridObj As C1.Win.C1FlexGrid.C1FlexGrid, ByRef SW As Short, ByRef p As F03_製造サイト用) As Object
		
		Dim strSQL As String
		Dim Rows As Integer '行
		Dim rs As ADODB.Recordset
		Dim st_rs As ADODB.Recordset
		Dim Y As String
		Dim InvKey As String
		Dim NewInvKey As String
		Dim Seq_Str As String
		Dim SeqNo As String
		Dim NameJp As String
		Dim NameEn As String
		Dim moji As String
		Dim v As Object
		Dim myNum2(2) As Integer
		Dim Max_Seq As Integer
		Dim strTable(1) As String
		
		strTable(0) = "消耗品"
		strTable(1) = "排出物"
		
		'テーブル更新
		strSQL = "DELETE FROM TT_サイト用シート_サイト" & strTable(SW)
		strSQL = strSQL & " WHERE "
		strSQL = strSQL & "製品分類NO=" & p.Product_Data.Gai_No
		strSQL = strSQL & " AND "
		strSQL = strSQL & "サイト用シート名称NO=" & p.F04_Combo_meisyou_NO.Items.Item(p.F03_Combo_シート名称.SelectedIndex) 'サイト用シート名称NO
		EcoMDB.Conect.Execute(strSQL)
		strSQL = "SELECT 製品分類NO,サイト用シート名称NO,行番号,"
		strSQL = strSQL & "サイト" & strTable(SW) & "分類NO,区分,名称項目キー,"
		strSQL = strSQL & "量,期間月,月,"
		strSQL = strSQL & "台,配分選択NO,補足説明,"
		strSQL = strSQL & "配分方法 "
		strSQL = strSQL & "FROM TT_サイト用シート_サイト" & strTable(SW)
		rs = New ADODB.Recordset
		' Fields(0) to Fields(12) follow the order of the SELECT list above, which is not the
		' order of the grid columns, so the grid-to-field pairing is fixed by hand below.
		rs.Open(strSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
		Try
		' Row 0 of the grid is skipped, and 行番号 is the grid row index itself, not a compacted
		' count, so skipped empty rows leave gaps in the numbering.
		For Rows = 1 To GridObj.Rows.Count - 1
			If Len(GridObj.GetData(Rows, 0)) > 0 Then
				rs.AddNew()
				rs.Fields(0).Value = p.Product_Data.Gai_No '製品分類NO
				rs.Fields(1).Value = p.F04_Combo_meisyou_NO.Items.Item(p.F03_Combo_シート名称.SelectedIndex) 'サイト用シート名称NO
				rs.Fields(2).Value = Rows '行番号
				' Category text is mapped to its stored number, and any unrecognised text is
				' stored as 0 rather than rejected.
				If SW = 0 Then
					If GridObj.GetData(Rows, 2) = "ｴﾈﾙｷﾞ" Then
						rs.Fields(3).Value = 1 'サイト消耗品分類NO
					ElseIf GridObj.GetData(Rows, 2) = "物質" Then 
						rs.Fields(3).Value = 2 'サイト消耗品分類NO
					Else
						rs.Fields(3).Value = 0 'サイト消耗品分類NO
					End If
				Else
					If GridObj.GetData(Rows, 2) = "大気" Then
						rs.Fields(3).Value = 1 'サイト排出物分類NO
					ElseIf GridObj.GetData(Rows, 2) = "水圏" Then 
						rs.Fields(3).Value = 2 'サイト排出物分類NO
					ElseIf GridObj.GetData(Rows, 2) = "土壌" Then 
						rs.Fields(3).Value = 3 'サイト排出物分類NO
					Else
						rs.Fields(3).Value = 0 'サイト排出物分類NO
					End If
				End If
				' When column 11 is "1", column 12 holds a key from TM_特性化係数選択. The row's 縦軸キー
				' decides whether new master rows are created before the grid row itself is saved.
				If GridObj.GetData(Rows, 11) = "1" Then
					' moji is the first 14 characters of the grid key and Seq_Str the last 4; both
					' are used later to find the source row copied into TM_特性化係数.
					moji = Left(CStr(GridObj.GetData(Rows, 12)), 14)
					Seq_Str = Right(CStr(GridObj.GetData(Rows, 12)), 4)
					Y = ""
					Y = Y & " SELECT 縦軸キー, 特性化係数名称日本語, 特性化係数名称英語, シーケンスNO"
					Y = Y & " From TM_特性化係数選択"
					Y = Y & " WHERE 特性化係数キー = '" & Replace(CStr(GridObj.GetData(Rows, 12)), "'", "''") & "'"
					st_rs = New ADODB.Recordset
					st_rs.Open(Y, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
					' A nonzero RecordCount takes the first row's values; otherwise every value is
					' blanked, and the empty InvKey sends the row to the plain save branch.
					If st_rs.RecordCount <> 0 Then
						InvKey = st_rs.Fields(0).Value
						v = st_rs.Fields(1)
						NameJp = Null_Check(v)
						v = st_rs.Fields(2)
						NameEn = Null_Check(v)
						v = st_rs.Fields(3)
						SeqNo = Null_Check(v)
					Else
						InvKey = ""
						NameJp = ""
						NameEn = ""
						SeqNo = ""
					End If
					st_rs.Close()
					'インベントリーキーが存在する場合
					If InvKey <> "" Then
						Y = ""
						Y = Y & " SELECT Max(TM_インベントリ.シーケンスNO) AS シーケンスNOの最大"
						Y = Y & " From TM_インベントリ"
						Y = Y & " WHERE インベントリキー Like '" & Replace(InvKey, "'", "''") & "%'"
						st_rs = New ADODB.Recordset
						st_rs.Open(Y, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
						If Not IsDBNull(st_rs.Fields(0).Value) Then
							' The new entry's sequence is the highest シーケンスNO among inventory keys
							' that start with InvKey, plus one. Example: a highest value of 4
							' gives 5, and no match gives 1.
							Max_Seq = st_rs.Fields(0).Value + 1
						Else
							Max_Seq = 1
						End If
						st_rs.Close()
						
						'INSERT文字列組み立て
						NewInvKey = InvKey & "-" & SeqNo
						' The three codes are read as four characters starting at positions 1, 6
						' and 11, so InvKey must be three four-digit groups, each followed by a
						' single separator character. Example: "0001-0002-0003" gives 1, 2 and 3.
						' Any other shape makes CInt throw.
						myNum2(0) = CInt(Mid(InvKey, 1, 4))
						myNum2(1) = CInt(Mid(InvKey, 6, 4))
						myNum2(2) = CInt(Mid(InvKey, 11, 4))
						Y = ""
						Y = Y & " INSERT INTO TM_インベントリ ( "
						Y = Y & " インベントリキー, "
						Y = Y & " コード1, "
						Y = Y & " コード2, "
						Y = Y & " コード3, "
						Y = Y & " シーケンスNO, "
						Y = Y & " 区分, "
						Y = Y & " インベントリ名称日本語, "
						Y = Y & " インベントリ名称英語 "
						Y = Y & " )"
						Y = Y & " SELECT "
						Y = Y & "'" & Replace(NewInvKey, "'", "''") & "', "
						Y = Y & myNum2(0) & ", "
						Y = Y & myNum2(1) & ", "
						Y = Y & myNum2(2) & ", "
						Y = Y & Max_Seq & ", "
						Y = Y & "2, "
						Y = Y & "'" & _Q(NameJp) & "', "
						Y = Y & "'" & _Q(NameEn) & "'"
						EcoMDB.Conect.Execute(Y)
						' インサート文字列組み立て
						Y = ""
						Y = Y & " INSERT INTO TM_特性化係数 ( "
						Y = Y & " 特性化係数キー, "
						Y = Y & " コード1, "
						Y = Y & " コード2, "
						Y = Y & " コード3, "
						Y = Y & " シーケンスNO, "
						Y = Y & " 縦軸キー, "
						Y = Y & " 縦軸シーケンスNO, "
						Y = Y & " 単位, "
						Y = Y & " 値 "
						Y = Y & " )"
						Y = Y & " SELECT "
						' The selection row is copied into TM_特性化係数, with its key cut to 14
						' characters and its unit set to 'kg'. The source row is found by 縦軸キー
						' equal to moji and シーケンスNO equal to the grid key's last four characters.
						Y = Y & " Left([特性化係数キー],14), "
						Y = Y & " コード1, "
						Y = Y & " コード2, "
						Y = Y & " コード3, "
						Y = Y & " シーケンスNO, "
						Y = Y & " 縦軸キー, "
						Y = Y & " シーケンスNO, "
						Y = Y & " 'kg', "
						Y = Y & " 値"
						Y = Y & " FROM TM_特性化係数選択"
						Y = Y & " WHERE 縦軸キー = '" & Replace(moji, "'", "''") & "' And "
						Y = Y & " シーケンスNO = " & CInt(Seq_Str)
						EcoMDB.Conect.Execute(Y)
						Y = ""
						' Marking the selection row with 選択区分 = 1 records that it has been copied
						' into the master tables.
						Y = Y & " UPDATE TM_特性化係数選択 SET TM_特性化係数選択.選択区分 = 1"
						Y = Y & " WHERE 特性化係数キー = '" & Replace(CStr(GridObj.GetData(Rows, 12)), "'", "''") & "'"
						EcoMDB.Conect.Execute(Y)
						rs.Fields(4).Value = "2" '区分
						rs.Fields(5).Value = NewInvKey
						' Writing 区分 "2" and the new key back into the grid means a later save of
						' the same row takes the plain branch and does not insert the master rows
						' again.
						GridObj.SetData(Rows, 11, "2")
						GridObj.SetData(Rows, 12, NewInvKey)
					Else
						rs.Fields(4).Value = GridObj.GetData(Rows, 11) '区分
						rs.Fields(5).Value = GridObj.GetData(Rows, 12)
					End If
				Else
					' Outside the "1" case, 区分 is stored only when it is numeric, but the key in
					' column 12 is always copied.
					If Not GridObj.GetData(Rows, 11) = "" And IsNumeric(GridObj.GetData(Rows, 11)) = True Then
						rs.Fields(4).Value = GridObj.GetData(Rows, 11) '区分
					End If
					rs.Fields(5).Value = GridObj.GetData(Rows, 12)
				End If
				' The quantity and month columns are stored only when non-empty and numeric, so
				' invalid input is left unset instead of raising an error.
				If Not GridObj.GetData(Rows, 4) = "" And IsNumeric(GridObj.GetData(Rows, 4)) = True Then
					rs.Fields(6).Value = GridObj.GetData(Rows, 4) '量
				End If
				If Not GridObj.GetData(Rows, 5) = "" And IsNumeric(GridObj.GetData(Rows, 5)) = True Then
					rs.Fields(7).Value = GridObj.GetData(Rows, 5) '期間月
				End If
				v = GridObj.GetData(Rows, 6)
				If Not (Null_Check2(v) = "") And IsNumeric(GridObj.GetData(Rows, 6)) = True Then
					rs.Fields(8).Value = GridObj.GetData(Rows, 6) '月
				End If
				v = GridObj.GetData(Rows, 7)
				If Not (Null_Check2(v) = "") And IsNumeric(GridObj.GetData(Rows, 7)) = True Then
					' 台 is stored as the result of _StyleStage applied to the numeric value of
					' column 7, not as the raw grid text.
					rs.Fields(9).Value = _StyleStage(Val(GridObj.GetData(Rows, 7))) '台
				End If
				
				If Len(GridObj.GetData(Rows, 13)) = 0 Then
					rs.Fields(10).Value = System.DBNull.Value '補足説明
				Else
					rs.Fields(10).Value = GridObj.GetData(Rows, 13) '補足説明
				End If
				If Len(GridObj.GetData(Rows, 9)) = 0 Then
					rs.Fields(11).Value = System.DBNull.Value '配分方法
				Else
					rs.Fields(11).Value = GridObj.GetData(Rows, 9) '配分方法
				End If
				If Len(GridObj.GetData(Rows, 10)) = 0 Then
					rs.Fields(12).Value = System.DBNull.Value '配分選択NO
				Else
					rs.Fields(12).Value = GridObj.GetData(Rows, 10) '配分選択NO
				End If
				
				rs.Update()
			End If
		Next 
		
		Finally
			' If an exception stops the loop after AddNew but before Update, the pending new row
			' is cancelled so the recordset can be closed without saving it. The exception still
			' reaches the caller, because there is no Catch.
			If rs.EditMode = ADODB.EditModeEnum.adEditAdd Then
				rs.CancelUpdate()
			End If
			rs.Close()
		End Try
	End Function
	
	''' <summary>
	''' Deletes sheet number WSNo from the header table and all five child tables, for every product
	''' class. Each Execute takes effect on its own, so a failure partway through leaves the earlier
	''' deletes in place.
	''' </summary>
	Public Function シート削除(ByRef WSNo As Integer) As Object
		
		EcoMDB.Conect.Execute("DELETE FROM TT_サイト用シート WHERE サイト用シート名称NO=" & WSNo)
		EcoMDB.Conect.Execute("DELETE FROM TT_サイト用シート_サイト消耗品 WHERE サイト用シート名称NO=" & WSNo)
		EcoMDB.Conect.Execute("DELETE FROM TT_サイト用シート_サイト排出物 WHERE サイト用シート名称NO=" & WSNo)
		EcoMDB.Conect.Execute("DELETE FROM TT_サイト用シート_同一サイト WHERE サイト用シート名称NO=" & WSNo)
		EcoMDB.Conect.Execute("DELETE FROM TM_サイト用シート_製品名 WHERE サイト用シート名称NO=" & WSNo)
		EcoMDB.Conect.Execute("DELETE FROM TM_サイト用シート_配分項目 WHERE サイト用シート名称NO=" & WSNo)
		
	End Function
End Class
