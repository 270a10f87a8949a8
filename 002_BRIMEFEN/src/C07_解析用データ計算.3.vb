' Builds a usage-stage data-sheet table for one product and stage, then exports it as
' tab-separated text. The one method first empties a work table and a result table. It then
' appends rows to the work table from several sources in a fixed order: product sheet weights,
' processing and assembly data, site consumables, site emissions, two logistics passes and usage
' sheet data. A running sequence number shared by every section records that order and later
' decides the output order. Finally the work rows are merged by key into the result table and
' written out, with every text value passed through the quote-doubling helper before it goes into
' the generated SQL.
Option Strict Off
Option Explicit On

Imports ADODB
Partial Public Class C07_解析用データ計算
	
'UPGRADE_WARNING: データ型 C07_計算Table.Product_Data は、C07_解析項目 に更新されました。 詳細は、'z080B9D454-D313-4E20-BBAF-B31BA71249D4'をクリックしてください。
	
	Private Function SQL引用符変換(ByVal Value As String) As String
		' Doubles each single quote so the value can sit inside a '...' SQL literal; for example
		' O'Brien becomes O''Brien. The numeric values concatenated in the method below do not
		' pass through here.
		Return Replace(Value, "'", "''")
	End Function
	
	''' <summary>
	''' Product_Data.Prod_No, Keijou_NO_Shiyou and Jouken_NO come from the class and are pasted into
	''' the SQL unquoted, so they must hold numbers before this runs.
	''' </summary>
	Private Function 製品ﾃﾞｰﾀｼｰﾄ_使用_本体テーブル作成() As Integer
		
		Dim DB_Rec As Recordset
		Dim SQL As String
		Dim SEQ_NO As Short
		Dim Table項目_名 As String
		
		Dim SYORI As String
		'UPGRADE_WARNING: Dim に変更されました。 詳細は、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0E6CC105-6B60-4A4A-B0A1-BD41379C0DE5"'をクリックしてください。
		Dim All_Dt, Dt() As String
		
		Dim 区分 As String
		
		Dim 区分名 As String
		Dim 区分英語 As String
		Dim WK_名 As String
		
		Dim 製品分類NO As String
		Dim 内訳項目_名 As String
		
		Dim 内訳名 As String
		Dim 内訳英語 As String
		
		SYORI = "T740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体テーブル作成"
		' The progress text shown names the result table; later sections update it again before
		' they start.
		Call 処理経過表示更新(SYORI)
		
		' Both tables are emptied first so a rerun for another product or stage starts clean; the
		' work table collects raw rows and the result table receives only the merged ones.
		Call Table計算.Table_Data_Delete("TW740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体")
		
		Call Table計算.Table_Data_Delete("T740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体")
		
		' SEQ_NO starts at 1 and rises by one per source row in every section, so it encodes the
		' section order plus the row order within each section. It is a Short, so more than 32767
		' rows in total exceed its range.
		SEQ_NO = 1
		
        '製品用シート_製品DS項目
		SQL = " SELECT "
		' Sums weights per category and item key across all product sheets of this product and
		' stage; ordering by the first sequence number keeps the sheet's own item order.
		SQL = SQL & " TT_製品用シート_製品DS項目.区分, "
		SQL = SQL & " TT_製品用シート_製品DS項目.製品DS項目キー, "
		SQL = SQL & " Sum(TT_製品用シート_重量.重量)"
		SQL = SQL & " From "
		SQL = SQL & " TT_製品用シート,TT_製品用シート_製品DS項目,TT_製品用シート_重量"
		SQL = SQL & " Where "
		SQL = SQL & " TT_製品用シート.製品分類NO = " & Product_Data.Prod_No & " And "
		SQL = SQL & " TT_製品用シート.計上ステージNO = " & Keijou_NO_Shiyou & " And "
		SQL = SQL & " TT_製品用シート.製品用シート名称NO = TT_製品用シート_製品DS項目.製品用シート名称NO And "
		SQL = SQL & " TT_製品用シート_製品DS項目.製品用シート名称NO = TT_製品用シート_重量.製品用シート名称NO And "
		SQL = SQL & " TT_製品用シート_製品DS項目.シーケンスNO = TT_製品用シート_重量.製品DS項目NO"
		SQL = SQL & " GROUP BY "
		SQL = SQL & " TT_製品用シート_製品DS項目.区分, "
		SQL = SQL & " TT_製品用シート_製品DS項目.製品DS項目キー"
		SQL = SQL & " ORDER BY "
		SQL = SQL & " First(TT_製品用シート_製品DS項目.シーケンスNO)"
		
		DB_Rec = New Recordset
		DB_Rec.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
		
		' Column order for every INSERT built below; values are placed by position, so each SELECT
		' list must follow this order exactly.
		Table項目_名 = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"
		
		Do Until DB_Rec.EOF 
			'区分名を取得
            Dt = C07_KMST.GetName(CInt(Null_Check(DB_Rec.Fields(0))), Null_Check(DB_Rec.Fields(1)))
			' The code reads Dt(0) and Dt(1) when GetName returns an array, and uses blank names
			' when it returns Nothing instead of failing the row. By position, Dt(0) fills 内訳項目日本語
			' and Dt(1) fills 内訳項目英語.
			If Not IsNothing(Dt) Then
				区分英語 = Dt(0)
				区分名 = Dt(1)
			Else
				区分英語 = ""
				区分名 = ""
			End If
			
			区分 = "消費"
			' The English label for '消費' is read from the category master on every row; if the
			' master has no such row, "Consumption" is used.
			SQL = " SELECT データ区分英語 From TM_データ区分 WHERE データ区分 = '消費'"
			Dim DB As Recordset
			DB = New Recordset
			DB.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
			
			' RecordCount is reliable here because a keyset cursor knows its row count; zero means
			' the master lacks '消費'.
			If DB.RecordCount <> 0 Then
				WK_名 = Null_Check(DB.Fields(0))
			Else
				WK_名 = "Consumption"
			End If
			DB.Close()
			
			SQL = " INSERT INTO TW740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体 ( " & Table項目_名 & " )"
			' When the summed weight comes back as an empty string it is written as quantity 0, so
			' the INSERT stays valid; otherwise the sum itself is used. Both branches leave 説明
			' empty, store the category number unquoted and the key quoted.
			If Null_Check(DB_Rec.Fields(2)) = "" Then
				'UPGRADE_WARNING: Dim に変更されました。 詳細は、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0E6CC105-6B60-4A4A-B0A1-BD41379C0DE5"'をクリックしてください。
				All_Dt = SQL & " SELECT " & Product_Data.Prod_No & ",'" & SQL引用符変換(区分) & "','" & SQL引用符変換(WK_名) & "','" & SQL引用符変換(区分英語) & "','" & SQL引用符変換(区分名) & "',0,'',"
				All_Dt = All_Dt & Null_Check(DB_Rec.Fields(0))
				All_Dt = All_Dt & ",'" & SQL引用符変換(Null_Check(DB_Rec.Fields(1))) & "'," & SEQ_NO
				SQL = All_Dt
			Else
				'UPGRADE_WARNING: Dim に変更されました。 詳細は、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0E6CC105-6B60-4A4A-B0A1-BD41379C0DE5"'をクリックしてください。
				All_Dt = SQL & " SELECT " & Product_Data.Prod_No & ",'" & SQL引用符変換(区分) & "','" & SQL引用符変換(WK_名) & "','" & SQL引用符変換(区分英語) & "','" & SQL引用符変換(区分名) & "'," & Null_Check(DB_Rec.Fields(2))
				All_Dt = All_Dt & ",''," & Null_Check(DB_Rec.Fields(0))
				All_Dt = All_Dt & ",'" & SQL引用符変換(Null_Check(DB_Rec.Fields(1))) & "'," & SEQ_NO
				SQL = All_Dt
			End If
			
			' Each row goes in with its own statement; an error here leaves the method with the
			' work table partly filled.
			EcoMDB.Conect.Execute((SQL))
			DB_Rec.MoveNext()
			SEQ_NO = SEQ_NO + 1
		Loop 
		DB_Rec.Close()
		'加工用シート、組立用シート
		'加工、組立データをセット
		Call 処理経過表示更新("加工、組立データをセット作成")
        ' The returned value replaces SEQ_NO, and the following sections number their rows from
        ' it, keeping the processing and assembly rows between the product rows and the site rows.
        SEQ_NO = 計算Table_7.T7XX_Kakou_Kumi_Table_Create("TW740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体", Table項目_名, Keijou_NO_Shiyou, SEQ_NO)
		
        'サイト消耗品用入力シート
		SQL = " SELECT "
		' Site consumables: quantities (台) are summed per consumable class, category and item key;
		' the class name and its English name become the first two label columns in place of '消費'.
		SQL = SQL & " TM_サイト消耗品分類.サイト消耗品分類, "
		SQL = SQL & " TM_サイト消耗品分類.サイト消耗品分類英語, "
		SQL = SQL & " TT_サイト用シート_サイト消耗品.区分, "
		SQL = SQL & " TT_サイト用シート_サイト消耗品.名称項目キー, "
		SQL = SQL & " Sum(TT_サイト用シート_サイト消耗品.台)"
		SQL = SQL & " From "
		SQL = SQL & " TT_サイト用シート,TT_サイト用シート_サイト消耗品,TM_サイト消耗品分類"
		SQL = SQL & " Where "
		SQL = SQL & " TT_サイト用シート.製品分類NO = " & Product_Data.Prod_No & " And "
		SQL = SQL & " TT_サイト用シート.計上ステージNO = " & Keijou_NO_Shiyou & " And "
		SQL = SQL & " TT_サイト用シート.サイト用シート名称NO = TT_サイト用シート_サイト消耗品.サイト用シート名称NO And "
		SQL = SQL & " TT_サイト用シート_サイト消耗品.サイト消耗品分類NO = TM_サイト消耗品分類.サイト消耗品分類NO"
		SQL = SQL & " GROUP BY "
		SQL = SQL & " TM_サイト消耗品分類.サイト消耗品分類, "
		SQL = SQL & " TM_サイト消耗品分類.サイト消耗品分類英語, "
		SQL = SQL & " TT_サイト用シート_サイト消耗品.区分, "
		SQL = SQL & " TT_サイト用シート_サイト消耗品.名称項目キー"
		SQL = SQL & " ORDER BY "
		' Ordering by the first line number keeps each group at the position where it first
		' appears on the site sheets.
		SQL = SQL & " First(TT_サイト用シート_サイト消耗品.行番号)"
		
		
		DB_Rec = New Recordset
		DB_Rec.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
		
		Table項目_名 = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"
		
		Do Until DB_Rec.EOF 
			
			'区分名を取得
            Dt = C07_KMST.GetName(CInt(Null_Check(DB_Rec.Fields(2))), Null_Check(DB_Rec.Fields(3)))
			If Not IsNothing(Dt) Then
				区分英語 = Dt(0)
				区分名 = Dt(1)
			Else
				区分英語 = ""
				区分名 = ""
			End If
			
			区分 = Null_Check(DB_Rec.Fields(0))
			' Here both labels come from the query itself (fields 0 and 1), and the quantity is
			' the summed field 4.
			WK_名 = Null_Check(DB_Rec.Fields(1))
			
			SQL = " INSERT INTO TW740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体 ( " & Table項目_名 & " )"
			'UPGRADE_WARNING: オブジェクト All_Dt の既定プロパティを解決できませんでした。 詳細は、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'をクリックしてください。
			All_Dt = SQL & " SELECT " & Product_Data.Prod_No & ",'" & SQL引用符変換(区分) & "','" & SQL引用符変換(WK_名) & "','" & SQL引用符変換(区分英語) & "','" & SQL引用符変換(区分名) & "'," & Null_Check(DB_Rec.Fields(4))
			All_Dt = All_Dt & ",''," & Null_Check(DB_Rec.Fields(2))
			'UPGRADE_WARNING: オブジェクト All_Dt の既定プロパティを解決できませんでした。 詳細は、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'をクリックしてください。
			All_Dt = All_Dt & ",'" & SQL引用符変換(Null_Check(DB_Rec.Fields(3))) & "'," & SEQ_NO
			SQL = All_Dt
			EcoMDB.Conect.Execute((SQL))
			DB_Rec.MoveNext()
			SEQ_NO = SEQ_NO + 1
		Loop 
		DB_Rec.Close()
		
        ''サイト使用(消耗、排出)用入力シート
        Call 処理経過表示更新("サイト排出物用入力データよりT740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体データ作成")
        SQL = " SELECT "
        ' Same shape as the consumables query but over emission data, so the emission rows follow
        ' the consumables rows in sequence.
        SQL = SQL & " TM_サイト排出物分類.サイト排出物分類, "
        SQL = SQL & " TM_サイト排出物分類.サイト排出物分類英語, "
        SQL = SQL & " TT_サイト用シート_サイト排出物.区分, "
        SQL = SQL & " TT_サイト用シート_サイト排出物.名称項目キー, "
        SQL = SQL & " Sum(TT_サイト用シート_サイト排出物.台)"
        SQL = SQL & " From "
        SQL = SQL & " TT_サイト用シート,TT_サイト用シート_サイト排出物,TM_サイト排出物分類"
        SQL = SQL & " Where "
        SQL = SQL & " TT_サイト用シート.製品分類NO = " & Product_Data.Prod_No & " And "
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

        DB_Rec = New Recordset
        DB_Rec.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
        Table項目_名 = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"
        Do Until DB_Rec.EOF = True
            '区分名を取得
            Dt = C07_KMST.GetName(CInt(Null_Check(DB_Rec.Fields(2))), Null_Check(DB_Rec.Fields(3)))
            If Not IsNothing(Dt) Then
                区分英語 = Dt(0)
                区分名 = Dt(1)
            Else
                区分英語 = ""
                区分名 = ""
            End If
            区分 = Null_Check(DB_Rec.Fields(0))
            WK_名 = Null_Check(DB_Rec.Fields(1))

            SQL = ""
            SQL = SQL & " INSERT INTO TW740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体 ( " & Table項目_名 & " )"
            All_Dt = SQL & " SELECT " & Product_Data.Prod_No & ",'" & SQL引用符変換(区分) & "','" & SQL引用符変換(WK_名) & "','" & SQL引用符変換(区分英語) & "','" & SQL引用符変換(区分名) & "'," & Null_Check(DB_Rec.Fields(4))
            All_Dt = All_Dt & ",''," & Null_Check(DB_Rec.Fields(2))
            All_Dt = All_Dt & ",'" & SQL引用符変換(Null_Check(DB_Rec.Fields(3))) & "'," & SEQ_NO
            SQL = All_Dt
            EcoMDB.Conect.Execute((SQL))
            DB_Rec.MoveNext()
            SEQ_NO = SEQ_NO + 1
        Loop
        DB_Rec.Close()

		'物流データ処理
		Call 処理経過表示更新("物流データよりT740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体データ作成")
		SQL = " SELECT "
		' Logistics rows of category Jouken_NO are read one by one without summing, ordered by
		' sheet and line number so the sampling below always picks the same rows.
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
		SQL = SQL & " TT_物流シート.製品分類NO = " & Product_Data.Prod_No & " And "
		SQL = SQL & " TT_物流シート.計上ステージNO = " & Keijou_NO_Shiyou & " And "
		SQL = SQL & " TT_物流シート_物流データ.データ区分NO = TM_データ区分.データ区分NO And "
		' Only category Jouken_NO is taken here; the second logistics pass takes every other
		' category with group code 1.
		SQL = SQL & " TT_物流シート_物流データ.データ区分NO = " & Jouken_NO
		SQL = SQL & " ORDER BY TT_物流シート.物流シート名称NO, TT_物流シート_物流データ.行番号"
		
		
		DB_Rec = New Recordset
		DB_Rec.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
		Table項目_名 = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"
		Dim CNT As Short 'ループカウンタ
		CNT = 1
		Do Until DB_Rec.EOF 
			
            ' CNT cycles from 1 to 5 and a row is inserted only on 5, so from 12 rows only the 5th
            ' and 10th are written. With SEQ_NO at 20 on entry, they get 24 and 29.
            If CNT = 5 Then
                '区分名を取得
                Dt = C07_KMST.GetName(CInt(Null_Check(DB_Rec.Fields(2))), Null_Check(DB_Rec.Fields(3)))
                ' Same name lookup as the other sections; the data category name and its English
                ' name go into the first two label columns, held here in 製品分類NO and 内訳項目_名.
                If Not IsNothing(Dt) Then
                    内訳英語 = Dt(0)
                    内訳名 = Dt(1)
                Else
                    内訳英語 = ""
                    内訳名 = ""
                End If

                製品分類NO = Null_Check(DB_Rec.Fields(0))
                内訳項目_名 = Null_Check(DB_Rec.Fields(1))
                SQL = " INSERT INTO TW740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体 ( " & Table項目_名 & " )"
                'UPGRADE_WARNING: オブジェクト All_Dt の既定プロパティを解決できませんでした。 詳細は、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'をクリックしてください。
                All_Dt = SQL & " SELECT " & Product_Data.Prod_No & ",'" & SQL引用符変換(製品分類NO) & "','" & SQL引用符変換(内訳項目_名) & "','" & SQL引用符変換(内訳英語) & "','" & SQL引用符変換(内訳名) & "'," & Null_Check(DB_Rec.Fields(4))
                All_Dt = All_Dt & ",''," & Null_Check(DB_Rec.Fields(2))
                'UPGRADE_WARNING: オブジェクト All_Dt の既定プロパティを解決できませんでした。 詳細は、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'をクリックしてください。
                All_Dt = All_Dt & ",'" & SQL引用符変換(Null_Check(DB_Rec.Fields(3))) & "'," & SEQ_NO
                SQL = All_Dt
                EcoMDB.Conect.Execute((SQL))
            End If
			
            ' The reset comes after the insert check, so the next row starts a new cycle at 1. CNT
            ' is not reset when a new sheet begins, so the cycle runs on across sheet boundaries.
            If CNT = 5 Then
                CNT = 1
            Else
                CNT = CNT + 1
            End If
			DB_Rec.MoveNext()
			' SEQ_NO advances on every row, including the four skipped in each cycle, so the kept
			' rows continue the numbering after the site rows, with gaps.
			SEQ_NO = SEQ_NO + 1
		Loop 
		DB_Rec.Close()

		SQL = " SELECT "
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
		SQL = SQL & " TT_物流シート.製品分類NO = " & Product_Data.Prod_No & " And "
		SQL = SQL & " TT_物流シート.計上ステージNO = " & Keijou_NO_Shiyou & " And "
		' Second logistics pass: every category other than Jouken_NO, limited to group code 1,
		' with quantities summed per category and key.
		SQL = SQL & " TT_物流シート_物流データ.グループコード = 1 And "
		SQL = SQL & " TT_物流シート_物流データ.データ区分NO <> " & Jouken_NO
		SQL = SQL & " GROUP BY "
		SQL = SQL & " TM_データ区分.データ区分, "
		SQL = SQL & " TM_データ区分.データ区分英語, "
		SQL = SQL & " TT_物流シート_物流データ.区分, "
		SQL = SQL & " TT_物流シート_物流データ.名称項目キー"
		SQL = SQL & " ORDER BY "
		SQL = SQL & " First(TT_物流シート_物流データ.行番号)"
		
		DB_Rec = New Recordset
		DB_Rec.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
		
		Table項目_名 = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"
		Do Until DB_Rec.EOF 
			
			'区分名を取得
            Dt = C07_KMST.GetName(CInt(Null_Check(DB_Rec.Fields(2))), Null_Check(DB_Rec.Fields(3)))
			If Not IsNothing(Dt) Then
				区分英語 = Dt(0)
				区分名 = Dt(1)
			Else
				区分英語 = ""
				区分名 = ""
			End If
			
			区分 = Null_Check(DB_Rec.Fields(0))
			WK_名 = Null_Check(DB_Rec.Fields(1))
			
			SQL = " INSERT INTO TW740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体 ( " & Table項目_名 & " )"
			'UPGRADE_WARNING: オブジェクト All_Dt の既定プロパティを解決できませんでした。 詳細は、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'をクリックしてください。
			All_Dt = SQL & " SELECT " & Product_Data.Prod_No & ",'" & SQL引用符変換(区分) & "','" & SQL引用符変換(WK_名) & "','" & SQL引用符変換(区分英語) & "','" & SQL引用符変換(区分名) & "'," & Null_Check(DB_Rec.Fields(4))
			All_Dt = All_Dt & ",''," & Null_Check(DB_Rec.Fields(2))
			'UPGRADE_WARNING: オブジェクト All_Dt の既定プロパティを解決できませんでした。 詳細は、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'をクリックしてください。
			All_Dt = All_Dt & ",'" & SQL引用符変換(Null_Check(DB_Rec.Fields(3))) & "'," & SEQ_NO
			SQL = All_Dt
			EcoMDB.Conect.Execute((SQL))
			DB_Rec.MoveNext()
			SEQ_NO = SEQ_NO + 1
		Loop 
		DB_Rec.Close()

        '使用シート用処理データ処理
        Call 処理経過表示更新("使用データよりT740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体データ作成")
        SQL = " SELECT "
        SQL = SQL & " TM_データ区分.データ区分, "
        SQL = SQL & " TM_データ区分.データ区分英語, "
        SQL = SQL & " TT_使用シート_使用データ.区分, "
        SQL = SQL & " TT_使用シート_使用データ.名称項目キー, "
        SQL = SQL & " Sum(TT_使用シート_使用データ.量)"
        SQL = SQL & " From "
        SQL = SQL & " TT_使用シート,TT_使用シート_使用データ,TM_データ区分"
        SQL = SQL & " Where "
        SQL = SQL & " TT_使用シート.製品分類NO = " & Product_Data.Prod_No & " And "
        SQL = SQL & " TT_使用シート.計上ステージNO = " & Keijou_NO_Shiyou & " And "
        SQL = SQL & " TT_使用シート.使用シート名称NO = TT_使用シート_使用データ.使用シート名称NO And "
        SQL = SQL & " TT_使用シート_使用データ.データ区分NO = TM_データ区分.データ区分NO"
        SQL = SQL & " GROUP BY "
        ' Grouping also by 製品分類NO does not split any group, since the WHERE already fixes one
        ' product.
        SQL = SQL & " TT_使用シート.製品分類NO, "
        SQL = SQL & " TM_データ区分.データ区分, "
        SQL = SQL & " TM_データ区分.データ区分英語, "
        SQL = SQL & " TT_使用シート_使用データ.区分, "
        SQL = SQL & " TT_使用シート_使用データ.名称項目キー"
        SQL = SQL & " ORDER BY "
        SQL = SQL & " First(TT_使用シート_使用データ.行番号)"

        DB_Rec = New Recordset
        DB_Rec.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
        Table項目_名 = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"
        Do Until DB_Rec.EOF = True
            '区分名を取得
            Dt = C07_KMST.GetName(CInt(Null_Check(DB_Rec.Fields(2))), Null_Check(DB_Rec.Fields(3)))
            If Not IsNothing(Dt) Then
                区分英語 = Dt(0)
                区分名 = Dt(1)
            Else
                区分英語 = ""
                区分名 = ""
            End If
            区分 = Null_Check(DB_Rec.Fields(0))
            WK_名 = Null_Check(DB_Rec.Fields(1))


            SQL = " INSERT INTO TW740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体 ( " & Table項目_名 & " )"
            All_Dt = SQL & " SELECT " & Product_Data.Prod_No & ",'" & SQL引用符変換(区分) & "','" & SQL引用符変換(WK_名) & "','" & SQL引用符変換(区分英語) & "','" & SQL引用符変換(区分名) & "'," & Null_Check(DB_Rec.Fields(4))
            All_Dt = All_Dt & ",''," & Null_Check(DB_Rec.Fields(2))
            All_Dt = All_Dt & ",'" & SQL引用符変換(Null_Check(DB_Rec.Fields(3))) & "'," & SEQ_NO
            SQL = All_Dt
            EcoMDB.Conect.Execute((SQL))
            DB_Rec.MoveNext()
            SEQ_NO = SEQ_NO + 1
        Loop
        DB_Rec.Close()

		'区分のソート
		SQL = " INSERT INTO T740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体 (製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,シーケンスNO )"
		' Work rows that share all label columns plus 区分 and キー are merged: their quantities are
		' added and the earliest sequence number is kept, so an item reported twice appears once
		' at its first position. Example: the same key with 量 3 at sequence 8 and 量 2 at sequence
		' 40 gives one row with 5 at sequence 8.
		SQL = SQL & " SELECT 製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,Sum(量),説明,First(シーケンスNO)"
		SQL = SQL & " From TW740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体"
		SQL = SQL & " GROUP BY 製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,説明,区分,キー"
		' Rows labelled '条件' are kept out of the merge and copied separately below.
		SQL = SQL & " HAVING 区分日本語 <> '条件' "
		SQL = SQL & " ORDER BY "
		SQL = SQL & " First(シーケンスNO)"
		EcoMDB.Conect.Execute((SQL))
		
		SQL = " INSERT INTO T740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体 (製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,シーケンスNO )"
		SQL = SQL & " SELECT 製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,シーケンスNO"
		SQL = SQL & " From TW740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体"
		' '条件' rows are copied one to one without summing, so duplicates among them stay as
		' separate rows, each with its own quantity and sequence number.
		SQL = SQL & " WHERE 区分日本語 = '条件' "
		SQL = SQL & " ORDER BY シーケンスNO"
		EcoMDB.Conect.Execute((SQL))
		
		' The export column list drops 区分, キー and シーケンスNO; シーケンスНО is instead passed to
		' File_Output as a separate argument.
		Table項目_名 = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明"
		' Writes the result table with tab-separated columns; the result table must be fully
		' filled by the two inserts above before this call.
		Call Table計算.File_Output("T740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体", Table項目_名, vbTab, "T740", "シーケンスNO")
		
		
	End Function
End Class
