Imports ADODB

''' <summary>
''' Has no fields: each member builds its own SQL and uses only EcoMDB.Conect, so members can be
''' called in any order.
''' </summary>
Public Class C03_製品用項目選択
    ''---------------------------------------------------------------------------------------
    ''       機能:  登録済みの製品用データ検索
    '''      返り:  ADO Recordset
    '''     作成:  2006/09/13 
    ''---------------------------------------------------------------------------------------
    Function 登録済み製品用データの検索(ByRef gai_no As Integer, ByRef combo_001 As String, ByRef bukumi_no As Integer) As ADODB.Recordset

        ' Joins TT_製品概要 to TT_製品用シート on 製品分類NO and keeps the sheet whose name and 部組NO match. It
        ' returns that sheet's 製品分類NO and 製品用シート名称NO, or an empty recordset when the name is not
        ' registered for that class and 部組.
        Dim MyRs As ADODB.Recordset
        MyRs = New ADODB.Recordset
        Dim MySql As String

        MySql = "SELECT"
        MySql = MySql & " B.製品分類NO,"
        MySql = MySql & " B.製品用シート名称NO"
        MySql = MySql & " From"
        MySql = MySql & " TT_製品概要 A, TT_製品用シート B"
        MySql = MySql & " WHERE"
        ' CShort runs while the string is built, before the Try, so a gai_no outside -32768..32767
        ' throws OverflowException to the caller instead of reaching the message box.
        MySql = MySql & " A.製品分類NO = " & CShort(gai_no) & " and "
        MySql = MySql & " A.製品分類NO = B.製品分類NO and "
        ' Doubling single quotes keeps the value inside the SQL literal; for example a'b becomes
        ' 'a''b'.
        MySql = MySql & " B.製品用シート名称 = '" & Replace(combo_001, "'", "''") & "' and "
        MySql = MySql & " B.部組NO = " & bukumi_no

        Try
            ' Forward-only and read-only: the caller can only move forward once. On failure the
            ' message box is shown and the function ends without a Return, so it yields Nothing.
            MyRs.Open(MySql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
            Return MyRs
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function

    ''---------------------------------------------------------------------------------------
    ''       機能:  製品用データシート項目 検索
    '''      銘柄リストを検索  Nothing:0行
    '''      返り:  ADO Recordset
    '''     作成:  2006/07/27
    '''     修正：　2006/09/16  変更依頼 No.6044
    ''---------------------------------------------------------------------------------------
    Function TT_製品用シート_製品DS項目の検索(ByRef Kind_NO As Integer, ByRef Sheet_NO As Integer) As ADODB.Recordset

        Dim MyRs As ADODB.Recordset
        MyRs = New ADODB.Recordset
        Dim MySql As String

        MySql = "SELECT"
        MySql = MySql & " 区分,"
        MySql = MySql & " 製品DS項目キー,"
        MySql = MySql & " 製品DS項目日本語,"
        MySql = MySql & " 製品DS項目英語"
        MySql = MySql & " FROM"
        MySql = MySql & " TT_製品用シート_製品DS項目"
        MySql = MySql & " WHERE"
        ' Both filters are numeric, so no quoting is needed; the rows come back in シーケンスNO order.
        MySql = MySql & " 製品分類NO = " & Kind_NO & " and "
        MySql = MySql & " 製品用シート名称NO = " & Sheet_NO
        MySql = MySql & " ORDER BY シーケンスNO"
        Try
            MyRs.Open(MySql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
            Return MyRs
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function

    ''---------------------------------------------------------------------------------------
    ''       機能:  原単位名称取得　Recordset  TM_原単位選択検索1
    '''      返り:  Recordset
    '''     作成:  2006/08/01 
    ''---------------------------------------------------------------------------------------
    Public Function TM_原単位選択検索1(ByRef jyuken As ADODB.Field) As ADODB.Recordset
        Dim MyRs As ADODB.Recordset
        Dim MySql As String
        MyRs = New ADODB.Recordset

        MySql = "SELECT"
        MySql = MySql & " 原単位名称日本語"
        MySql = MySql & " FROM TM_原単位選択"
        MySql = MySql & " WHERE"
        ' The field value goes through Null_Check before the quotes are doubled and the result is
        ' compared with 原単位キー.
        MySql = MySql & " 原単位キー = '" & Replace(Null_Check(jyuken), "'", "''") & "'"

        Try
            ' The return value is set before Open, so if Open fails the caller gets this unopened
            ' recordset rather than Nothing, unlike the other query methods.
            TM_原単位選択検索1 = MyRs
            MyRs.Open(MySql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try
    End Function

	''---------------------------------------------------------------------------------------
	''       機能: 原単位名称取得 TM_原単位選択検索2 
	'''      返り:  ADO Recordset
	'''     作成:  2006/09/08
	''---------------------------------------------------------------------------------------
	Public Function TM_原単位選択検索2() As ADODB.Recordset

		Dim MyRs As ADODB.Recordset
		MyRs = New ADODB.Recordset
		Dim MySql As String

		' GROUP BY 小分類1 gives one row per distinct 小分類1 among rows with 製品用フラグ = 1.
		MySql = "SELECT 小分類1"
		MySql = MySql & " FROM TM_原単位選択"
		MySql = MySql & " WHERE 製品用フラグ = 1 "
		MySql = MySql & " GROUP BY 小分類1"
		' Groups are sorted by the first コード1 and コード2 that Jet meets in each group. For example,
		' a group whose first row has codes (1,5) sorts before one whose first row has (2,1).
		MySql = MySql & " ORDER BY First(コード1), First(コード2)"

		Try
			' This is the only query here that uses a dynamic cursor; the lock is still read-only.
			MyRs.Open(MySql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)
			Return MyRs
		Catch ex As Exception
			MsgBox(ex.ToString())
		End Try

	End Function


	''---------------------------------------------------------------------------------------
	''       機能:  原単位名称取得　TM_原単位選択検索3
	'''      返り:  ADO Recordset
	'''     作成:  2006/09/08
	''---------------------------------------------------------------------------------------
	Public Function TM_原単位選択検索3() As ADODB.Recordset

		Dim MyRs As ADODB.Recordset
		MyRs = New ADODB.Recordset
		Dim MySql As String

		' Returns every product-flag row ungrouped, in code and sequence order, so a caller can
		' walk 小分類1 and 小分類2 as nested levels.
		MySql = "SELECT 小分類1, 小分類2, 原単位名称日本語, 原単位キー, 小分類英語 "
		MySql = MySql & " FROM TM_原単位選択"
		MySql = MySql & " WHERE 製品用フラグ = 1 "
		MySql = MySql & " ORDER BY コード1, コード2, コード3, シーケンスNO"

		Try
			MyRs.Open(MySql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
			Return MyRs
		Catch ex As Exception
			MsgBox(ex.ToString())
		End Try

	End Function

	''---------------------------------------------------------------------------------------
	''       機能:   TM_特性化係数名称から特性化係数名称の取得
	'''     返り:   ADO Recordset
	'''     作成:   2006/08/07
	''---------------------------------------------------------------------------------------
	Public Function TM_特性化係数名称取得() As ADODB.Recordset
		Dim MyRs As ADODB.Recordset
		MyRs = New ADODB.Recordset

		Dim MySql As String
		' One row per 小分類2日本語. The second column is an unnamed First() expression, so the caller
		' must read it by position, not by name.
		MySql = "SELECT 小分類2日本語, First(特性化係数キー)"
		MySql = MySql & " FROM TM_特性化係数名称"
		MySql = MySql & " GROUP BY 小分類2日本語"
		MySql = MySql & " ORDER BY First(コード1), First(コード2), First(コード3), First(シーケンスNO)"

		Try
			MyRs.Open(MySql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
			Return MyRs
		Catch ex As Exception
			MsgBox(ex.ToString())
		End Try
	End Function


	''---------------------------------------------------------------------------------------
	''       機能:   TM_インベントリ名称1を取ってくる
	'''     返り:   ADO Recordset
	'''     作成:  2006/07/20　3.3 excel戻し
	''---------------------------------------------------------------------------------------
	Public Function TM_インベントリ名称1取得() As ADODB.Recordset
		Dim MyRs As ADODB.Recordset
		MyRs = New ADODB.Recordset

		Dim MySql As String
		' One row per distinct 名称日本語, paired with the first コード1 seen for it; the same value sets
		' the sort order.
		MySql = "SELECT 名称日本語, First(コード1)"
		MySql = MySql & " FROM TM_インベントリ名称1"
		MySql = MySql & " GROUP BY 名称日本語"
		MySql = MySql & " ORDER BY First(コード1)"

		Try
			MyRs.Open(MySql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
			Return MyRs
		Catch ex As Exception
			MsgBox(ex.ToString())
		End Try
	End Function


	''---------------------------------------------------------------------------------------
	''       機能:  特性化係数名称取得　Recordset
	'''     返り:  ADO Recordset
	'''     作成:  2006/07/19  3.3戻し
	''---------------------------------------------------------------------------------------
	Public Function TM_特性化係数選択(ByRef jyuken As ADODB.Field) As ADODB.Recordset
		Dim MyRs As ADODB.Recordset
		Dim MySql As String
		MyRs = New ADODB.Recordset

		MySql = "SELECT"
		MySql = MySql & " TM_特性化係数選択.特性化係数名称日本語"
		MySql = MySql & " FROM TM_特性化係数選択"
		MySql = MySql & " WHERE"
		' Looks up the Japanese name for one 特性化係数キー taken from a field; a key with no match gives
		' an empty recordset.
		MySql = MySql & " 特性化係数キー = '" & Replace(Null_Check(jyuken), "'", "''") & "'"

		Try
			MyRs.Open(MySql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
			Return MyRs
		Catch ex As Exception
			MsgBox(ex.ToString())
		End Try
	End Function

	''---------------------------------------------------------------------------------------
	''       機能:  特性化係数選択を取ってくる Recordset   
	'''     返り:  ADO Recordset
	'''     作成:  3/12/2007
	''---------------------------------------------------------------------------------------
	Public Function TM_特性化係数選択1(ByRef Combo_catkey As String) As ADODB.Recordset
		Dim MyRs As ADODB.Recordset
		Dim MySql As String
		MyRs = New ADODB.Recordset

		MySql = "SELECT 特性化係数名称日本語, 縦軸キー, シーケンスNO"
		MySql = MySql & " FROM TM_特性化係数選択"
		' Only the first 14 characters of 特性化係数キー are compared. A 14-character Combo_catkey
		' matches every key that begins with it, while a longer one matches nothing.
		MySql = MySql & " WHERE left(特性化係数キー, 14) = '" & Replace(Combo_catkey, "'", "''") & "' "
		' Rows with 選択区分 = 1 are left out, and so are rows whose 選択区分 is Null, because Null <> 1
		' is not true in SQL.
		MySql = MySql & " And 選択区分 <> 1"
		MySql = MySql & " ORDER BY シーケンスNO"

		Try
			MyRs.Open(MySql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
			Return MyRs
		Catch ex As Exception
			MsgBox(ex.ToString())
		End Try
	End Function




	''---------------------------------------------------------------------------------------
	''       機能:  特性化係数名称を取ってくる Recordset   
	'''     返り:  ADO Recordset
	'''     作成:  3/12/2007
	''---------------------------------------------------------------------------------------
	Public Function TM_特性化係数選択2(ByRef WTokuKey As String, ByRef WTokuSeqKey As String) As ADODB.Recordset
		Dim MyRs As ADODB.Recordset
		Dim MySql As String
		MyRs = New ADODB.Recordset

		MySql = "SELECT 縦軸キー, 特性化係数名称日本語, 特性化係数名称英語, シーケンスNO"
		MySql = MySql & " From TM_特性化係数選択"
		MySql = MySql & " WHERE 縦軸キー = '" & Replace(WTokuKey, "'", "''") & "' And "
		' Val turns the string into a number: Val("12abc") gives 12 and Val("abc") gives 0, so the
		' query then looks for シーケンスNO = 0.
		MySql = MySql & " シーケンスNO = " & Val(WTokuSeqKey)

		Try
			MyRs.Open(MySql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
			Return MyRs
		Catch ex As Exception
			MsgBox(ex.ToString())
		End Try
	End Function

	''---------------------------------------------------------------------------------------
	''       機能:   インベントリの名称を取ってくる
	'''     返り:  ADO Recordset
	'''     更新:  6/29/2006 new
	''---------------------------------------------------------------------------------------
	Public Function TM_インベントリ(ByRef jyuken As ADODB.Field) As ADODB.Recordset

		Dim MyRs As ADODB.Recordset
		Dim MySql As String

		MyRs = New ADODB.Recordset

		MySql = "SELECT"
		MySql = MySql & " TM_インベントリ.インベントリ名称日本語"
		MySql = MySql & " FROM TM_インベントリ"
		MySql = MySql & " WHERE"
		' Same pattern as the other field lookups, here matching インベントリキー in TM_インベントリ.
		MySql = MySql & " インベントリキー = '" & Replace(Null_Check(jyuken), "'", "''") & "'"

		Try
			MyRs.Open(MySql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
			Return MyRs
		Catch ex As Exception
			MsgBox(ex.ToString())
		End Try
	End Function



	''---------------------------------------------------------------------------------------
	''       機能:  インベントリ名称取得  要望書GAi_1番 Recordset
	'''  4段のコンボボックス連動
	'''     返り:  ADO Recordset
	'''     作成:  2006/10/02  変更依頼No.6271
	''---------------------------------------------------------------------------------------
	Public Function TM_インベントリ1(ByRef Combo_catkey As Integer) As ADODB.Recordset
		Dim MyRs As ADODB.Recordset
		MyRs = New ADODB.Recordset

		Dim MySql As String
		MySql = "SELECT インベントリ名称日本語, インベントリキー"
		MySql = MySql & " FROM TM_インベントリ"
		' CShort runs outside the Try, so a value beyond the Short range throws to the caller.
		MySql = MySql & " WHERE コード1 = " & CShort(Combo_catkey) & " "
		MySql = MySql & " ORDER BY コード1, コード2, コード3, シーケンスNO"

		Try
			' Keyset cursor with optimistic locking: the caller can scroll, and edits made through
			' the recordset are written back to TM_インベントリ when Update is called.
			MyRs.Open(MySql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
			Return MyRs
		Catch ex As Exception
			MsgBox(ex.ToString())
		End Try
	End Function


	''---------------------------------------------------------------------------------------
	''       機能: 原単位名称を読み込み Recordset    
	'''      返り:  ADO Recordset
	'''     更新:  2006/10/05
	''---------------------------------------------------------------------------------------
	Public Function TM_原単位選択(ByRef kubun As String) As ADODB.Recordset
		Dim MyRs As ADODB.Recordset
		Dim MySql As String = ""


		MyRs = New ADODB.Recordset

		' There is no Case Else, so any kubun other than 加工 or 組立 leaves MySql empty. Open then
		' fails, the message box is shown and Nothing is returned.
		Select Case kubun
			Case "加工"
				MySql = " SELECT 原単位名称日本語, 原単位キー"
				MySql = MySql & " FROM TM_原単位選択"
				MySql = MySql & " WHERE 小分類1 = '加工'"
				MySql = MySql & " And 製品用フラグ = 1 "
				MySql = MySql & " ORDER BY シーケンスNO"

			Case "組立"
				MySql = " SELECT 原単位名称日本語, 原単位キー"
				MySql = MySql & " FROM TM_原単位選択"
				MySql = MySql & " WHERE 小分類1 = '組立'"
				MySql = MySql & " And 製品用フラグ = 1 "
				MySql = MySql & " ORDER BY シーケンスNO"
		End Select

		Try
			MyRs.Open(MySql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
			Return MyRs
		Catch ex As Exception
			MsgBox(ex.ToString())
		End Try
	End Function

	''---------------------------------------------------------------------------------------
	''       機能:  TT_製品用シート_加工項目から加工形態
	'''      返り:  ADO Recordset
	'''     作成:  2006/09/13
	''---------------------------------------------------------------------------------------
	Public Function 加工形態リストデータを取得(ByRef Kind_NO As Integer, ByRef Sheet_NO As Integer) As ADODB.Recordset

		Dim MyRs As ADODB.Recordset
		MyRs = New ADODB.Recordset
		Dim MySql As String

		MySql = "SELECT "
		MySql = MySql & " TM_原単位選択.原単位名称日本語,"
		MySql = MySql & " TM_原単位選択.原単位キー "
		MySql = MySql & " From TT_製品用シート_加工項目, TM_原単位選択 "
		MySql = MySql & " WHERE "
		MySql = MySql & " TT_製品用シート_加工項目.製品分類NO = " & Kind_NO & " and "
		MySql = MySql & " TT_製品用シート_加工項目.製品用シート名称NO = " & Sheet_NO & " and "

		' Inner join: a 代表加工形態キー with no TM_原単位選択 row, or only rows whose 製品用フラグ is not 1, drops
		' out of the list.
		MySql = MySql & " TT_製品用シート_加工項目.代表加工形態キー = TM_原単位選択.原単位キー"
		MySql = MySql & " And TM_原単位選択.製品用フラグ = 1 "
		MySql = MySql & " ORDER BY TT_製品用シート_加工項目.シーケンスNO ASC"

		Try
			MyRs.Open(MySql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
			Return MyRs
		Catch ex As Exception
			MsgBox(ex.ToString())
		End Try

	End Function

	''---------------------------------------------------------------------------------------
	''       機能:  TT_製品用シート_組立項目から組立形態
	'''      返り:  ADO Recordset
	'''     作成:  2006/08/07
	''---------------------------------------------------------------------------------------
	Public Function 組立形態リストデータを取得(ByRef Kind_NO As Integer, ByRef Sheet_NO As Integer) As ADODB.Recordset

		Dim MyRs As ADODB.Recordset
		MyRs = New ADODB.Recordset
		Dim MySql As String

		MySql = "SELECT "
		MySql = MySql & " TM_原単位選択.原単位名称日本語,"
		' The key is taken from the sheet table, but the join makes it equal to 原単位キー, so the
		' shape matches 加工形態リストデータを取得.
		MySql = MySql & " TT_製品用シート_組立項目.組立形態キー"
		MySql = MySql & " From TT_製品用シート_組立項目, TM_原単位選択 "
		MySql = MySql & " WHERE "
		MySql = MySql & " TT_製品用シート_組立項目.製品分類NO = " & Kind_NO & " and "
		MySql = MySql & " TT_製品用シート_組立項目.製品用シート名称NO = " & Sheet_NO & " and "

		MySql = MySql & " TT_製品用シート_組立項目.組立形態キー = TM_原単位選択.原単位キー"
		MySql = MySql & " And TM_原単位選択.製品用フラグ = 1 "
		MySql = MySql & " ORDER BY TT_製品用シート_組立項目.シーケンスNO ASC"

		Try
			MyRs.Open(MySql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
			Return MyRs
		Catch ex As Exception
			MsgBox(ex.ToString())
		End Try

	End Function

	''---------------------------------------------------------------------------------------
	''       機能:  TM_特性化係数選択を取ってくる Recordset   
	'''     返り:  ADO Recordset
	'''     更新:  6/29/2006 new
	''---------------------------------------------------------------------------------------
	Public Function TM_特性化係数選択を取得(ByRef WTokuKey As String, ByRef WTokuSeqKey As Integer) As ADODB.Recordset
		Dim MyRs As ADODB.Recordset
		Dim MySql As String
		MyRs = New ADODB.Recordset

		' Same query as TM_特性化係数選択2, but the sequence is already an Integer and the cursor is
		' keyset with optimistic locking.
		MySql = "SELECT 縦軸キー, 特性化係数名称日本語, 特性化係数名称英語, シーケンスNO"
		MySql = MySql & " From TM_特性化係数選択"
		MySql = MySql & " WHERE 縦軸キー = '" & Replace(WTokuKey, "'", "''") & "' And "
		MySql = MySql & " シーケンスNO = " & WTokuSeqKey

		Try
			MyRs.Open(MySql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
			Return MyRs
		Catch ex As Exception
			MsgBox(ex.ToString())
		End Try
	End Function

	''---------------------------------------------------------------------------------------
	''       機能:  TM_特性化係数を取ってくる Recordset 
	'''     返り:  ADO Recordset
	'''     更新:  6/29/2006 new
	''---------------------------------------------------------------------------------------
	Public Function TM_特性化係数を取得1(ByRef WTokuKey As String, ByRef WTokuSeqKey As Integer) As ADODB.Recordset

		Dim MyRs As ADODB.Recordset
		Dim MySql As String
		MyRs = New ADODB.Recordset

		' Reads the TM_特性化係数 rows that TM_特性化係数追加 writes and TM_特性化係数削除 removes, using the same
		' 縦軸キー and シーケンスNO pair.
		MySql = " SELECT * "
		MySql = MySql & " FROM TM_特性化係数"
		MySql = MySql & " WHERE 縦軸キー = '" & Replace(WTokuKey, "'", "''") & "' And "
		MySql = MySql & " シーケンスNO = " & WTokuSeqKey

		Try
			MyRs.Open(MySql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
			Return MyRs
		Catch ex As Exception
			MsgBox(ex.ToString())
		End Try
	End Function

	''---------------------------------------------------------------------------------------
	''       機能:  TM_インベントリを取ってくる
	'''     返り:  ADO Recordset
	'''     更新:  6/29/2006 new
	''--------------------------------------------------------------------------------------- 
	Public Function TM_インベントリを取得(ByRef Tate_Key As String) As ADODB.Recordset

		Dim MyRs As ADODB.Recordset
		Dim MySql As String
		MyRs = New ADODB.Recordset

		' An aggregate with no GROUP BY always returns exactly one row; シーケンスNOの最大 is Null when no
		' key matches.
		MySql = " SELECT Max(TM_インベントリ.シーケンスNO) AS シーケンスNOの最大"
		MySql = MySql & " From TM_インベントリ"
		' The value is a LIKE prefix, so any % or _ inside Tate_Key also acts as a wildcard.
		MySql = MySql & " WHERE インベントリキー Like '" & Replace(Tate_Key, "'", "''") & "%'"

		Try
			MyRs.Open(MySql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
			Return MyRs
		Catch ex As Exception
			MsgBox(ex.ToString())
		End Try
	End Function

	''---------------------------------------------------------------------------------------
	''       機能:  TM_インベントリを取ってくる
	'''     返り:  ADO Recordset
	'''     更新:  6/29/2006 new
	''---------------------------------------------------------------------------------------
	Public Function TM_インベントリを取得1(ByRef WKey As String, ByRef WCode() As Integer) As ADODB.Recordset
		Dim MyRs As ADODB.Recordset
		Dim MySql As String
		MyRs = New ADODB.Recordset

		MySql = " SELECT * "
		MySql = MySql & " From"
		MySql = MySql & " TM_インベントリ"
		MySql = MySql & " WHERE "
		MySql = MySql & " インベントリキー = '" & Replace(WKey, "'", "''") & "' And "
		' WCode must have at least three elements, or indexing throws before the query is built.
		MySql = MySql & " コード1 = " & WCode(0) & " And "
		MySql = MySql & " コード2 = " & WCode(1) & " And "
		MySql = MySql & " コード3 = " & WCode(2) & " And "
		' Only rows with 区分 = 2 are found, and those are the rows that TM_インベントリ追加 inserts.
		MySql = MySql & " 区分 = 2"

		Try
			MyRs.Open(MySql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
			Return MyRs
		Catch ex As Exception
			MsgBox(ex.ToString())
		End Try

	End Function

	''---------------------------------------------------------------------------------------
	''       機能:  部組、製品Noにより製品用シート名称を取ってくる Recordset
	'''     返り:  ADO Recordset
	'''     更新:  6/29/2006 new
	''---------------------------------------------------------------------------------------
	Public Function TT_製品用シート(ByRef Pr_Gai_No As Integer, ByRef bukumi As Integer, ByRef Combo_SheetName_製品 As String) As ADODB.Recordset
		Dim MyRs As ADODB.Recordset
		Dim MySql As String
		MyRs = New ADODB.Recordset

		MySql = "SELECT "
		MySql = MySql & " 製品用シート名称,"
		MySql = MySql & " 製品用シート名称NO "
		MySql = MySql & " From TT_製品用シート"
		MySql = MySql & " WHERE"
		MySql = MySql & " 製品分類NO = " & CShort(Pr_Gai_No) & " and 部組NO = " & bukumi
		' Lists the other sheets of the same class and 部組, leaving out the sheet whose name is
		' passed in.
		MySql = MySql & " And 製品用シート名称 <> '" & Replace(Combo_SheetName_製品, "'", "''") & "' "
		MySql = MySql & " ORDER BY 製品用シート名称NO ASC"
		Try
			MyRs.Open(MySql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
			Return MyRs
		Catch ex As Exception
			MsgBox(ex.ToString())
		End Try
	End Function


	''---------------------------------------------------------------------------------------
	''       機能:  インベントリ追加
	'''     更新:  6/29/2006 new
	''---------------------------------------------------------------------------------------
	Public Function TM_インベントリ追加(ByRef WKey As String, ByRef WCode() As Integer, ByRef WSeq As Integer, ByRef Toku_J As String, ByRef Toku_E As String)
		Dim MySql As String
		MySql = " INSERT INTO TM_インベントリ ( "
		MySql = MySql & " インベントリキー, "
		MySql = MySql & " コード1, "
		MySql = MySql & " コード2, "
		MySql = MySql & " コード3, "
		MySql = MySql & " シーケンスNO, "
		MySql = MySql & " 区分, "
		MySql = MySql & " インベントリ名称日本語, "
		MySql = MySql & " インベントリ名称英語 "
		MySql = MySql & " )"
		MySql = MySql & " SELECT "
		' INSERT … SELECT with no FROM inserts exactly one row built from these literals.
		MySql = MySql & "'" & Replace(WKey, "'", "''") & "', "
		MySql = MySql & "" & WCode(0) & ", "
		MySql = MySql & "" & WCode(1) & ", "
		MySql = MySql & "" & WCode(2) & ", "
		MySql = MySql & "" & WSeq & ", "
		' 区分 is fixed at 2, which is the value that TM_インベントリを取得1 and TM_インベントリ削除 filter on.
		MySql = MySql & "2, "
		MySql = MySql & "'" & Replace(Toku_J, "'", "''") & "', "
		MySql = MySql & "'" & Replace(Toku_E, "'", "''") & "'"
		' With no Try here, errors such as a duplicate key propagate to the caller. The function
		' has no As clause, so it returns Nothing as Object.
		EcoMDB.Conect.Execute(MySql)
	End Function

	''---------------------------------------------------------------------------------------
	''       機能:  選択区分の更新
	'''     更新:  6/29/2006 new
	''---------------------------------------------------------------------------------------
	Public Function TM_特性化係数選択更新(ByRef kubun As Integer, ByRef WTokuKey As String, ByRef WTokuSeqKey As String)
		Dim MySql As String

		' Setting 選択区分 to 1 removes the row from TM_特性化係数選択1's list; any other value lets it
		' appear again.
		MySql = " UPDATE TM_特性化係数選択 SET TM_特性化係数選択.選択区分 = " & kubun
		MySql = MySql & " WHERE 縦軸キー = '" & Replace(WTokuKey, "'", "''") & "' And "
		MySql = MySql & " シーケンスNO = " & Val(WTokuSeqKey)

		EcoMDB.Conect.Execute(MySql)
	End Function

	'''------------------------------------------------------------------------------------------
	''       機能:   TM_特性化係数追加
	'''     更新:   3/12/2007
	'''             4/16/2007
	'''------------------------------------------------------------------------------------------
	Public Function TM_特性化係数追加(ByRef WTokuKey As String, ByRef WTokuSeqKey As String)
		Dim MySql As String

		MySql = " INSERT INTO TM_特性化係数 ( "
		MySql = MySql & " 特性化係数キー, "
		MySql = MySql & " コード1, "
		MySql = MySql & " コード2, "
		MySql = MySql & " コード3, "
		MySql = MySql & " シーケンスNO, "
		MySql = MySql & " 縦軸キー, "
		MySql = MySql & " 縦軸シーケンスNO, "
		MySql = MySql & " 単位, "
		MySql = MySql & " 値 "
		MySql = MySql & " )"
		MySql = MySql & " SELECT "
		' The copied key is cut to its first 14 characters, the same prefix that TM_特性化係数選択1
		' compares against.
		MySql = MySql & " Left([特性化係数キー],14), "
		MySql = MySql & " コード1, "
		MySql = MySql & " コード2, "
		MySql = MySql & " コード3, "
		MySql = MySql & " シーケンスNO, "
		MySql = MySql & " 縦軸キー, "
		' The source シーケンスNO fills both シーケンスNO and 縦軸シーケンスNO.
		MySql = MySql & " シーケンスNO, "
		' 単位 is always written as 'kg', whatever the source row holds.
		MySql = MySql & " 'kg', "
		MySql = MySql & " 値"
		MySql = MySql & " FROM TM_特性化係数選択"
		MySql = MySql & " WHERE 縦軸キー = '" & Replace(WTokuKey, "'", "''") & "' And "
		' Copies every matching source row: no match inserts nothing, and two matches insert two
		' rows.
		MySql = MySql & " シーケンスNO = " & Val(WTokuSeqKey)

		EcoMDB.Conect.Execute(MySql)
	End Function

	''--------------------------------------------------------------------------------------------------------
	''       機能: インベントリ削除
	''     更新: 6/29/2006 new
	''--------------------------------------------------------------------------------------------------------
	Public Function TM_インベントリ削除(ByRef WKey As String, ByRef WCode() As Integer)
		Dim MySql As String
		' Removes only 区分 = 2 rows with this key and these three codes, matching what TM_インベントリ追加
		' wrote.
		MySql = "DELETE * "
		MySql = MySql & " From"
		MySql = MySql & " TM_インベントリ"
		MySql = MySql & " WHERE "
		MySql = MySql & " インベントリキー = '" & Replace(WKey, "'", "''") & "' And "
		MySql = MySql & " コード1 = " & WCode(0) & " And "
		MySql = MySql & " コード2 = " & WCode(1) & " And "
		MySql = MySql & " コード3 = " & WCode(2) & " And "
		MySql = MySql & " 区分 = 2"

		EcoMDB.Conect.Execute(MySql)
	End Function

	''--------------------------------------------------------------------------------------------------------
	''       機能:  特性化データの削除
	''     更新:  6/29/2006 new
	'''            4/16/2007
	''--------------------------------------------------------------------------------------------------------
	Public Function TM_特性化係数削除(ByRef WTokuKey As String, ByRef WTokuSeqKey As String)
		Dim MySql As String
		' Deletes by the same 縦軸キー and Val(シーケンスNO) pair that TM_特性化係数追加 used, so it undoes that
		' copy. If no row matches, nothing is deleted and no error is raised.
		MySql = " DELETE * "
		MySql = MySql & " FROM TM_特性化係数"
		MySql = MySql & " WHERE 縦軸キー = '" & Replace(WTokuKey, "'", "''") & "' And "
		MySql = MySql & " シーケンスNO = " & Val(WTokuSeqKey)

		EcoMDB.Conect.Execute(MySql)
	End Function


End Class
