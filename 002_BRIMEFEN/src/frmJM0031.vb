' Builds the usage and consumables table for one product's data sheet and writes it to a
' tab-separated output. Both T741 and TW741 are emptied first. Disposal-sheet quantities and then
' recycle-sheet quantities for the product and the stage in Keijou_NO_Shiyou are summed per key
' and appended to the work table TW741, with names looked up through C06_KMST. TW741 is then
' merged into T741 and exported. Product_Data must be set before the function is called.
Option Strict Off
Option Explicit On
Imports ADODB
Partial Public Class C06_ラベル作成用データ計算
	
	''' <summary>
	''' Gai_No is concatenated unquoted into both WHERE clauses and every INSERT, so it must hold a
	''' numeric value.
	''' </summary>
	Public Product_Data As 製品概要画面情報
	''' <summary>
	''' Stage number that filters both the disposal-sheet and recycle-sheet queries.
	''' </summary>
	Private Keijou_NO_Shiyou As Short
	
	

	Public Function 製品ﾃﾞｰﾀｼｰﾄ_使用_消耗品テーブル作成() As Integer
		Dim KOUMOKU_TBL_NAME As String
		Dim FIELD_NAME As String
		Dim SQL_文 As String
		Dim Rs As ADODB.Recordset
		Dim WK_Data区分 As String
		Dim WK_Data区分英語 As String
		Dim WK_日本語 As String
		Dim WK_英語 As String

		Dim WK_SEQNO As Short
		
		Dim 内訳項目Data() As String

		Dim WK_Month_Name As String
        WK_Month_Name = "T741_製品ﾃﾞｰﾀｼｰﾄ_使用_消耗品テーブル作成"
		処理経過表示更新(WK_Month_Name)

		' Both tables are cleared so that the two loops below append to an empty work table and a
		' rerun does not add duplicate rows.
		Call Table計算.Table_Data_Delete("T741_製品ﾃﾞｰﾀｼｰﾄ_使用_消耗品")
		
		Call Table計算.Table_Data_Delete("TW741_製品ﾃﾞｰﾀｼｰﾄ_使用_消耗品")
		
		' One counter runs across both loops, so recycle rows are numbered after disposal rows:
		' three disposal groups take 1 to 3, and the first recycle group takes 4.
		WK_SEQNO = 1
		
		SQL_文 = " SELECT "
		SQL_文 = SQL_文 & " TM_データ区分.データ区分, " 
		SQL_文 = SQL_文 & " TM_データ区分.データ区分英語, " 
		SQL_文 = SQL_文 & " TT_廃棄シート_廃棄データ.区分, " 
		SQL_文 = SQL_文 & " TT_廃棄シート_廃棄データ.名称項目キー, " 
		SQL_文 = SQL_文 & " Sum(TT_廃棄シート_廃棄データ.量)"
		SQL_文 = SQL_文 & " From " 
		SQL_文 = SQL_文 & " TT_廃棄シート,TT_廃棄シート_廃棄データ,TM_データ区分"
		SQL_文 = SQL_文 & " Where " 
		SQL_文 = SQL_文 & " TT_廃棄シート.製品分類NO = " & Product_Data.Gai_No & " And "
		SQL_文 = SQL_文 & " TT_廃棄シート.計上ステージNO = " & CStr(Keijou_NO_Shiyou) & " And "
		SQL_文 = SQL_文 & " TT_廃棄シート.廃棄シート名称NO = TT_廃棄シート_廃棄データ.廃棄シート名称NO And "
		SQL_文 = SQL_文 & " TT_廃棄シート_廃棄データ.データ区分NO = TM_データ区分.データ区分NO"
		
		SQL_文 = SQL_文 & " GROUP BY "
		SQL_文 = SQL_文 & " TT_廃棄シート.製品分類NO, "
		SQL_文 = SQL_文 & " TM_データ区分.データ区分, "
		SQL_文 = SQL_文 & " TM_データ区分.データ区分英語, "
		SQL_文 = SQL_文 & " TT_廃棄シート_廃棄データ.区分, "
		SQL_文 = SQL_文 & " TT_廃棄シート_廃棄データ.名称項目キー"
		
		SQL_文 = SQL_文 & " ORDER BY "
		' Each group is ordered by the first row number it holds, so output follows sheet order
		' rather than key order.
		SQL_文 = SQL_文 & " First(TT_廃棄シート_廃棄データ.行番号)"
		
		
		Rs = New ADODB.Recordset
		Rs.Open(SQL_文, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
		
		KOUMOKU_TBL_NAME = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"
		
		Do Until Rs.EOF
			内訳項目Data = C06_KMST.GetName(CInt(Null_Check(Rs.Fields(2))), Null_Check(Rs.Fields(3)))
			
			If Not IsNothing(内訳項目Data) Then
				WK_日本語 = 内訳項目Data(0)
				WK_英語 = 内訳項目Data(1)
			Else
				WK_日本語 = ""
				WK_英語 = ""
			End If
			
			WK_Data区分 = Null_Check(Rs.Fields(0))
			WK_Data区分英語 = Null_Check(Rs.Fields(1))
			
			
			SQL_文 = " INSERT INTO TW741_製品ﾃﾞｰﾀｼｰﾄ_使用_消耗品 ( "
			SQL_文 = SQL_文 & KOUMOKU_TBL_NAME
			SQL_文 = SQL_文 & " )" & " SELECT "
			' Text values have their single quotes doubled to fit the quoted literals. 量 and 区分
			' are inserted unquoted, and 説明 is always an empty string.
			SQL_文 = SQL_文 & Product_Data.Gai_No & ",'"
			SQL_文 = SQL_文 & Replace(WK_Data区分, "'", "''") & "','"
			SQL_文 = SQL_文 & Replace(WK_Data区分英語, "'", "''") & "','"
			SQL_文 = SQL_文 & Replace(WK_日本語, "'", "''") & "','"
			SQL_文 = SQL_文 & Replace(WK_英語, "'", "''") & "',"
			SQL_文 = SQL_文 & Null_Check(Rs.Fields(4)) & ",'',"
			SQL_文 = SQL_文 & Null_Check(Rs.Fields(2)) & ",'"
			SQL_文 = SQL_文 & Replace(Null_Check(Rs.Fields(3)), "'", "''") & "',"
			SQL_文 = SQL_文 & CStr(WK_SEQNO)
			
			EcoMDB.Conect.Execute(SQL_文)
			
			Rs.MoveNext()
			WK_SEQNO = WK_SEQNO + 1
		Loop 
		Rs.Close()
		
		SQL_文 = " SELECT "
		SQL_文 = SQL_文 & " TM_データ区分.データ区分, " 
		SQL_文 = SQL_文 & " TM_データ区分.データ区分英語, " 
		SQL_文 = SQL_文 & " TT_リサイクルシート_リサイクルデータ.区分, " 
		SQL_文 = SQL_文 & " TT_リサイクルシート_リサイクルデータ.名称項目キー, " 
		SQL_文 = SQL_文 & " SUM(TT_リサイクルシート_リサイクルデータ.量)"
		SQL_文 = SQL_文 & " FROM " 
		SQL_文 = SQL_文 & " TT_リサイクルシート,TT_リサイクルシート_リサイクルデータ,TM_データ区分"
		SQL_文 = SQL_文 & " WHERE "
		SQL_文 = SQL_文 & " TT_リサイクルシート.製品分類NO = " & Product_Data.Gai_No & " And "
		SQL_文 = SQL_文 & " TT_リサイクルシート.計上ステージNO = " & CStr(Keijou_NO_Shiyou) & " And "
		SQL_文 = SQL_文 & " TT_リサイクルシート.リサイクルシート名称NO = TT_リサイクルシート_リサイクルデータ.リサイクルシート名称NO And "
		SQL_文 = SQL_文 & " TT_リサイクルシート_リサイクルデータ.データ区分NO = TM_データ区分.データ区分NO"

		SQL_文 = SQL_文 & " GROUP BY "
		SQL_文 = SQL_文 & " TT_リサイクルシート.製品分類NO, "
		SQL_文 = SQL_文 & " TM_データ区分.データ区分, "
		SQL_文 = SQL_文 & " TM_データ区分.データ区分英語, "
		SQL_文 = SQL_文 & " TT_リサイクルシート_リサイクルデータ.区分, "
		SQL_文 = SQL_文 & " TT_リサイクルシート_リサイクルデータ.名称項目キー"
		
		SQL_文 = SQL_文 & " ORDER BY "
		SQL_文 = SQL_文 & " FIRST(TT_リサイクルシート_リサイクルデータ.行番号)" 
		
		Rs = New ADODB.Recordset
		Rs.Open(SQL_文, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
		
		KOUMOKU_TBL_NAME = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"
		
		' This loop matches the disposal loop but reads recycle-sheet data, continuing the same
		' sequence numbers.
		Do Until Rs.EOF
			内訳項目Data = C06_KMST.GetName(CInt(Null_Check(Rs.Fields(2))), Null_Check(Rs.Fields(3)))
			
			If Not IsNothing(内訳項目Data) Then
				WK_日本語 = 内訳項目Data(0)
				WK_英語 = 内訳項目Data(1)
			Else
				WK_日本語 = ""
				WK_英語 = ""
			End If
			
			WK_Data区分 = Null_Check(Rs.Fields(0))
			WK_Data区分英語 = Null_Check(Rs.Fields(1))
			
			
			SQL_文 = " INSERT INTO TW741_製品ﾃﾞｰﾀｼｰﾄ_使用_消耗品 ( "
			SQL_文 = SQL_文 & KOUMOKU_TBL_NAME
			SQL_文 = SQL_文 & " )" & " SELECT "
			SQL_文 = SQL_文 & Product_Data.Gai_No & ",'"
			SQL_文 = SQL_文 & Replace(WK_Data区分, "'", "''") & "','"
			SQL_文 = SQL_文 & Replace(WK_Data区分英語, "'", "''") & "','"
			SQL_文 = SQL_文 & Replace(WK_日本語, "'", "''") & "','"
			SQL_文 = SQL_文 & Replace(WK_英語, "'", "''") & "',"
			SQL_文 = SQL_文 & Null_Check(Rs.Fields(4)) & ",'',"
			SQL_文 = SQL_文 & Null_Check(Rs.Fields(2)) & ",'"
			SQL_文 = SQL_文 & Replace(Null_Check(Rs.Fields(3)), "'", "''") & "',"
			SQL_文 = SQL_文 & CStr(WK_SEQNO)
			
			EcoMDB.Conect.Execute(SQL_文)
			
			Rs.MoveNext()
			WK_SEQNO = WK_SEQNO + 1
		Loop 
		Rs.Close()
		
		' The merge groups rows on the names plus 区分 and キー, so a disposal row and a recycle row
		' with the same key become one row. For example, quantities 5 and 3 become 8, and the
		' merged row keeps First(シーケンスNO).
		SQL_文 = " INSERT INTO T741_製品ﾃﾞｰﾀｼｰﾄ_使用_消耗品 (製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,シーケンスNO )"
		SQL_文 = SQL_文 & " SELECT 製品分類NO,区分日本語,区分英語, "
		SQL_文 = SQL_文 & " 内訳項目日本語,内訳項目英語,Sum(量),説明,First(シーケンスNO)"
		SQL_文 = SQL_文 & " From TW741_製品ﾃﾞｰﾀｼｰﾄ_使用_消耗品"
		SQL_文 = SQL_文 & " GROUP BY "
		SQL_文 = SQL_文 & " 製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,説明,区分,キー"
		SQL_文 = SQL_文 & " ORDER BY First(シーケンスNO)"


		EcoMDB.Conect.Execute(SQL_文)
		
		FIELD_NAME = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明"
		
		
		' Exports T741 with Chr(9) as the separator and passes シーケンスNO. The exported field list
		' leaves out シーケンスNO.
		Call Table計算.File_Output("T741_製品ﾃﾞｰﾀｼｰﾄ_使用_消耗品", FIELD_NAME, Chr(9), "T741", "シーケンスNO")
		
	End Function
	
End Class
