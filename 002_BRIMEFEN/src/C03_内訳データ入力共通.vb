' Shared helpers for the breakdown data entry screens. Most methods build SQL text by
' concatenation, open an ADODB recordset on the shared EcoMDB.Conect connection, and return it
' still open, so the caller reads the fields and closes it. The write paths are the sheet rename
' and the two flag setters. The rename checks a combo box entry, rebuilds the combo list and
' updates one of five sheet tables chosen by a flag. The flag setters rewrite 計算フラグ or EXCELフラグ on
' TT_製品概要. The rest is UI logic: finding a name in a '|' list, finding the first selected grid
' row, and deciding whether Enter acts as Tab.
Imports C1.Win.C1FlexGrid
Imports System.Windows.Forms

Public Class C03_内訳データ入力共通
    ''' <summary>
    ''' Supplies the duplicate-name lookup used by G_Sheet_Name_Change before any rename is written.
    ''' </summary>
    Private Product_Data As New 製品概要画面情報
    Private 画面共通 As New C03_画面共通

    ''' <summary>原単位選択マスターの検索処理</summary>
    ''' <param name="kubun">(I/ )機能区分　1:選択 2:検索（旧：物流用）</param>
    ''' <returns>原単位選択マスターのレコードセット</returns>
    ''' <remarks></remarks>
    Public Function TM_原単位選択検索(ByRef kubun As Short, ByVal Flg_Meisyo As String) As ADODB.Recordset

        Dim Rs As New ADODB.Recordset
        Dim SQL As String

        'SQL定義
        Select Case kubun
            ' kubun 1 filters on a column whose name is passed in Flg_Meisyo, not on a value, so
            ' the caller must name an existing flag column; only rows where that column equals 1
            ' are returned.
            Case 1      '選択
                SQL = ""
                SQL = SQL & " SELECT 原単位キー, 原単位名称日本語"
                SQL = SQL & " From TM_原単位選択"
                SQL = SQL & " WHERE " & Flg_Meisyo & " = 1"
                SQL = SQL & " ORDER BY コード1, コード2, コード3"
            ' kubun 2 ignores Flg_Meisyo and uses a fixed transport filter, ordered by シーケンスNO
            ' instead of the three code columns.
            Case 2      '検索（旧：物流用）
                SQL = ""
                SQL = SQL & " SELECT 原単位キー, 原単位名称日本語"
                SQL = SQL & " From TM_原単位選択"
                SQL = SQL & " WHERE 小分類1 = '輸送' And 物流フラグ = 1"
                SQL = SQL & " ORDER BY シーケンスNO"
        End Select

        'SQL実行
        Rs.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        'レコードセットを返す
        Try
            ' The recordset is handed back open with a keyset cursor and optimistic lock; closing
            ' it is the caller's job.
            Return Rs
        Catch Err As Exception
            MsgBox(Err.ToString)
        End Try

    End Function

    ''' <summary>データ区分マスターの検索処理</summary>
    ''' <param name="w_name">(I) データ区分名称 -> シート名称</param>
    ''' <returns>内訳製造データのレコードセット</returns>
    ''' <remarks></remarks>
    Public Function TM_データ区分検索(ByVal w_name As String) As ADODB.Recordset

        Dim Rs As New ADODB.Recordset
        Dim SQL As String

        'SQL定義
        SQL = ""
        SQL = SQL & " SELECT データ区分NO, データ区分"
        SQL = SQL & " From TM_データ区分"
        ' The flag column name is assembled from w_name, e.g. w_name "製造" gives "ステージ用製造フラグ = 1",
        ' so w_name must match part of a real column name.
        SQL = SQL & " WHERE ステージ用" & w_name & "フラグ = 1"
        SQL = SQL & " ORDER BY データ区分NO"

        'SQL実行
        Rs.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        'レコードセットを返す
        Try
            Return Rs
        Catch Err As Exception
            MsgBox(Err.ToString)
        End Try

    End Function

    ''' <summary>ステージ用内訳概要のテーブルのレコード数を検索する</summary>
    ''' <param name="Gai_No">(I) 製品分類番号</param>
    ''' <returns>レコード数のレコードセット</returns>
    ''' <remarks>部組選択画面で使う 2008/08/05</remarks>
    Public Function TT_ステージ用内訳概要cunt(ByRef Gai_No As String) As ADODB.Recordset

        Dim Rs As New ADODB.Recordset
        Dim SQL As String

        'SQL定義
        SQL = ""
        ' Returns a single row with one unnamed field holding the count; read it as Fields(0).
        SQL = SQL & " SELECT COUNT(*) "
        SQL = SQL & " FROM "
        SQL = SQL & " TT_ステージ用内訳概要 "
        SQL = SQL & " WHERE"
        ' CShort runs before the query, so a Gai_No that is not numeric or is outside the Short
        ' range throws here and no query is sent.
        SQL = SQL & " 製品分類NO = " & CShort(Gai_No)

        'SQL実行
        Rs.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        'レコードセットを返す
        Try
            Return Rs
        Catch Err As Exception
            MsgBox(Err.ToString)
        End Try

    End Function


    ''' <summary>シート名の編集中に変更処理を行う</summary>
    ''' <param name="FLG">(I)  製品用シートテーブルは１</param>
    ''' <param name="Combo_Name">(IO) シートコンボボックス</param>
    ''' <param name="Combo_Sheet_NO">(I) シートNOコンボボックス</param>
    ''' <param name="Old_Sheet_Name">(I) 更新前　呼び出し元の"Combo_Name_Leave時に退避した値"</param>
    ''' <param name="Sheet_Len">(I/ )シートの文字数MAX</param>
    ''' <param name="Gai_No">(I)  製品分類番号</param>
    ''' <returns>変更後のシート名</returns>
    ''' <remarks>新規追加と同時に新シートの作成を行う</remarks>
    Public Function G_Sheet_Name_Change(ByRef FLG As Short, ByRef Combo_Name As ComboBox, _
                                        ByRef Combo_Sheet_NO As ComboBox, _
                                        ByRef Old_Sheet_Name As String, ByRef Sheet_Len As Short, _
                                        ByRef Gai_No As String) As Short
        ' Rename runs in this order: unchanged check, blank, length, forbidden characters,
        ' sheet-name rule, duplicate, user confirmation, list rebuild, DB update. Each failed step
        ' returns the index captured at entry.
        Dim i As Integer
        Dim Sheet_Cnt As Short

        '現在のシート数とシート名を待避
        Dim temp_Sheet_Name_List() As String
        Dim temp_Sheet_Name As String
        Dim Sheet_No As Short

        '名称（コンボボックス内でEnterキーのみの場合）
        G_Sheet_Name_Change = Combo_Name.SelectedIndex
        ' Text equal to the saved old name means Enter was pressed with no edit, so nothing is
        ' validated or written.
        If Combo_Name.Text = Old_Sheet_Name Then
            Exit Function
        End If

        '空白の場合
        If Trim(Combo_Name.Text) = "" Then
            EMsg.Eco_MsgBox_Cri("名称が入力されていません。")
            Combo_Name.Focus()
            Exit Function
        End If

        '名称  文字数チェック

        If Combo_Name.Text.Length > Sheet_Len Then
            ' Length is counted in .NET characters, so a Sheet_Len of 31 allows 31 characters
            ' whatever their width.
            EMsg.Eco_MsgBox_Cri("シート名称が長すぎます。MAXは " & CStr(Sheet_Len) & " 文字です。")
            Combo_Name.Focus()
            Exit Function
        End If

        '禁止文字入力
        If EcoChrLimit.NG_Str_Check(Combo_Name.Text) = False Then
            EMsg.Eco_MsgBox_Cri("禁止文字が入力されています。")
            Combo_Name.Focus()
            Exit Function
        End If
        If EcoChrLimit.Sheet_Name_Check(Combo_Name.Text) = False Then
            ' No message is shown by this method for this check; it only returns focus to the
            ' combo.
            Combo_Name.Focus()
            Exit Function
        End If

        '同名存在チェック
        If Product_Data.G_Sheet_Name_Check(0, Combo_Name.Text, CShort(Gai_No)) = True Then
            ' Only the duplicate and cancel paths put the old name back; on the earlier failures
            ' the invalid text stays in the combo for the user to correct.
            EMsg.Eco_MsgBox_Cri("入力した名称は既に登録されています。")
            Combo_Name.Text = Old_Sheet_Name
            Combo_Name.Focus()
            Exit Function
        End If

        'OKCANCEL
        If EMsg.Eco_MsgBox_QueOKCanDef2("名称を変更します。よろしいですか？") <> MsgBoxResult.Ok Then
            Combo_Name.Text = Old_Sheet_Name
            Exit Function
        End If

        ' The array is sized Count+1 and filled from index 1, leaving slot 0 unused. Example:
        ' items {A, B, C} with B renamed to D gives [_, A, D, C] and Sheet_No = 1.
        ReDim temp_Sheet_Name_List(Combo_Name.Items.Count)   ' シート数確定
        For i = 0 To Combo_Name.Items.Count - 1
            If Combo_Name.Items.Item(i) = Old_Sheet_Name Then
                temp_Sheet_Name_List(i + 1) = Combo_Name.Text
                Sheet_No = i
            Else
                temp_Sheet_Name_List(i + 1) = Combo_Name.Items.Item(i)
            End If
        Next

        ' The item count is kept before Clear so the refill loop still knows how many names to add
        ' back.
        Sheet_Cnt = Combo_Name.Items.Count
        Combo_Name.Items.Clear()

        For i = 0 To Sheet_Cnt - 1
            ' Items are re-added in their original order, so Sheet_No still points at the renamed
            ' entry and still lines up with the same position in Combo_Sheet_NO.
            Combo_Name.Items.Add(temp_Sheet_Name_List(i + 1))
        Next
        'DBに保存するためのSQL
        If FLG = 1 Then
            ' FLG selects the table: 1 product, 2 site, 3 logistics, 4 use, 5 disposal. With any
            ' other value the combo is renamed but no UPDATE runs. Single quotes in the new name
            ' are doubled for the SQL literal. The sheet number comes from Combo_Sheet_NO at the
            ' same index, so both combos must list sheets in the same order.
            temp_Sheet_Name = "UPDATE TT_製品用シート SET 製品用シート名称 = '" & Replace(Combo_Name.Items(Sheet_No), "'", "''") & "' "
            temp_Sheet_Name = temp_Sheet_Name & "WHERE 製品分類NO = " & Gai_No & " And "
            temp_Sheet_Name = temp_Sheet_Name & " 製品用シート名称NO = " & Combo_Sheet_NO.Items(Sheet_No)
            EcoMDB.Conect.Execute(temp_Sheet_Name)
        ElseIf FLG = 2 Then
            temp_Sheet_Name = "UPDATE TT_サイト用シート SET サイト用シート名称 = '" & Replace(Combo_Name.Items(Sheet_No), "'", "''") & "' "
            temp_Sheet_Name = temp_Sheet_Name & "WHERE 製品分類NO = " & Gai_No & " And "
            temp_Sheet_Name = temp_Sheet_Name & " サイト用シート名称NO = " & Combo_Sheet_NO.Items(Sheet_No)
            EcoMDB.Conect.Execute(temp_Sheet_Name)
        ElseIf FLG = 3 Then
            temp_Sheet_Name = "UPDATE TT_物流シート SET 物流シート名称 = '" & Replace(Combo_Name.Items(Sheet_No), "'", "''") & "' "
            temp_Sheet_Name = temp_Sheet_Name & "WHERE 製品分類NO = " & Gai_No & " And "
            temp_Sheet_Name = temp_Sheet_Name & " 物流シート名称NO = " & Combo_Sheet_NO.Items(Sheet_No)
            EcoMDB.Conect.Execute(temp_Sheet_Name)
        ElseIf FLG = 4 Then
            temp_Sheet_Name = "UPDATE TT_使用シート SET 使用シート名称 = '" & Replace(Combo_Name.Items(Sheet_No), "'", "''") & "' "
            temp_Sheet_Name = temp_Sheet_Name & "WHERE 製品分類NO = " & Gai_No & " And "
            temp_Sheet_Name = temp_Sheet_Name & " 使用シート名称NO = " & Combo_Sheet_NO.Items(Sheet_No)
            EcoMDB.Conect.Execute(temp_Sheet_Name)
        ElseIf FLG = 5 Then
            temp_Sheet_Name = "UPDATE TT_廃棄シート SET 廃棄シート名称 = '" & Replace(Combo_Name.Items(Sheet_No), "'", "''") & "' "
            temp_Sheet_Name = temp_Sheet_Name & "WHERE 製品分類NO = " & Gai_No & " And "
            temp_Sheet_Name = temp_Sheet_Name & " 廃棄シート名称NO = " & Combo_Sheet_NO.Items(Sheet_No)
            EcoMDB.Conect.Execute(temp_Sheet_Name)
        End If


        ' Text and selection are set again after the list rebuild, because Items.Clear reset them.
        Combo_Name.Text = Combo_Name.Items(Sheet_No)
        Combo_Name.SelectedIndex = Sheet_No
        ' If the renamed product is the one recorded in G_Keisan_Seihin_NO, that value is set to
        ' -1, so it no longer matches this product.
        If EcoSysInfo.G_Keisan_Seihin_NO = CShort(Gai_No) Then
            EcoSysInfo.G_Keisan_Seihin_NO = -1
        End If

        '変更後のデータを変更前に移す
        Old_Sheet_Name = Combo_Name.Text
        ' Old_Sheet_Name is ByRef, so the caller's saved name now holds the new name and the next
        ' call compares against it. The result is the renamed item's index.
        G_Sheet_Name_Change = Combo_Name.SelectedIndex

    End Function


    ''' <summary>カンマで区切られたテキストの指定位置の項目値を返す</summary>
    ''' <param name="ComboList">(I)カンマ区切りデータ</param>
    ''' <param name="Editor_Text">(I)検索するテキスト</param>
    ''' <returns>検索したテキストの位置</returns>
    ''' <remarks></remarks>
    Public Function combo_index_get(ByRef ComboList As String, ByRef Editor_Text As String) As Integer
        '2008/07/01 計算ボタンの所でシートコンボのインデックス番号を正しく取得できない為
        '関数を作成
        Dim i As Integer
        Dim buf As String
        Dim Use_BufAry() As String

        buf = ComboList
        ' The list is split on '|', not on commas. Example: "A|B|C" with "C" returns 2.
        Use_BufAry = buf.Split("|")
        ' The first match wins. With no match the function returns the Integer default 0, the same
        ' as a match on the first item.
        For i = 0 To Use_BufAry.Length - 1
            If Use_BufAry(i) = Editor_Text Then
                '位置を返す
                combo_index_get = i
                Exit For
            End If
        Next
    End Function

    ''' <summary>選択された物流シートがすでに作られている物かをチェック</summary>
    ''' <param name="Sheet_NO">(I) シート名称NO</param>
    ''' <returns>新規シートフラグ Rs.Fields("新規シートフラグ").Value 1:新シート</returns>
    ''' <remarks></remarks>
    Public Function TT_物流シートデータ検索(ByRef Sheet_NO As Integer) As ADODB.Recordset

        Dim Rs As New ADODB.Recordset
        Dim SQL As String

        'SQL定義
        SQL = ""
        SQL = SQL & " SELECT 新規シートフラグ "
        SQL = SQL & " FROM "
        SQL = SQL & " TT_物流シート "
        SQL = SQL & " WHERE"
        ' Filters only by sheet name number, without a product number, so the number must identify
        ' the sheet on its own.
        SQL = SQL & " 物流シート名称NO = " & Sheet_NO

        '実行
        Rs.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        'レコードセットを返す
        Try
            Return Rs
        Catch Err As Exception
            MsgBox(Err.ToString)
        End Try

    End Function

    ''' <summary>マスター用コンボボックス選択処理(NOも読み込み)-> 計上ステージNO, 計上ステージ</summary>
    ''' <returns>コンボボックス選択のレコードセット</returns>
    ''' <remarks></remarks>
    Public Function TM_計上ステージ検索() As ADODB.Recordset

        Dim Rs As New ADODB.Recordset
        Dim SQL As String

        'SQL定義
        SQL = ""
        ' Every stage row is returned, ordered by number, for filling a combo with both number and
        ' name.
        SQL = SQL & " SELECT 計上ステージNO, 計上ステージ"
        SQL = SQL & " From TM_計上ステージ"
        SQL = SQL & " ORDER BY 計上ステージNO"

        'SQL実行
        Rs.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        'レコードセットを返す
        Try
            Return Rs
        Catch Err As Exception
            MsgBox(Err.ToString)
        End Try

    End Function

    ''' <summary>キー値 その１と名称１テーブルより選択された名称に変換</summary>
    ''' <param name="kname">(I)キーフィールド名</param>
    ''' <param name="tname">(I)選択テーブル名</param>
    ''' <param name="where_sql">(I)検索条件</param>
    ''' <returns>選択された名称</returns>
    ''' <remarks>計上名称等を出す時などのWhereだけ自由に設定する </remarks>
    Public Function data_code_chg(ByRef kname As String, ByRef tname As String, ByRef where_sql As String) As String
        Dim SEL As String
        Dim sel_str As String

        Dim AdoR As New ADODB.Recordset '汎用ADO

        ' Field, table and condition are inserted as raw text; where_sql is passed without the
        ' WHERE keyword. Example: kname "計上ステージ", tname "TM_計上ステージ", where_sql "計上ステージNO = 1".
        sel_str = "select " & kname & " from " & tname & " where " & where_sql

        AdoR.Open(sel_str, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        ' Only the first field of the first row is used; an empty result gives "".
        If AdoR.EOF <> True Then
            SEL = Null_Check(AdoR.Fields(0))
        Else
            SEL = ""
        End If

        ' Unlike the other lookups here, this one closes its own recordset, because only a string
        ' is returned.
        AdoR.Close()

        data_code_chg = SEL
    End Function

    ''' <summary>新規ボタン用</summary>
    ''' <param name="Chk_Grid">(I) チェック対象のグリッド</param>
    ''' <param name="Start_Row">(I) 開始行</param>
    ''' <param name="End_Row">(I) 終了行</param>
    ''' <returns>キーが入力されていた場合の行番号（戻り値が-1の場合入力なし）</returns>
    ''' <remarks>行列入れ替え対応</remarks>
    Public Function G_Grid_IsSelected_All(ByRef Chk_Grid As C1.Win.C1FlexGrid.C1FlexGrid, _
                                          ByRef Start_Row As Object, _
                                          ByRef End_Row As Object) As Short
        Dim i As Integer

        ' Repainting is suspended while rows are scanned and turned back on afterwards.
        Chk_Grid.Redraw = False

        ' -1 is the result when no row in the range is selected, including when Start_Row is
        ' greater than End_Row and the loop never runs.
        G_Grid_IsSelected_All = -1
        ' Both bounds are inclusive row indexes. Example: rows 3 to 10 with rows 5 and 7 selected
        ' returns 5.
        For i = CInt(Start_Row) To CInt(End_Row)
            If Chk_Grid.Rows(i).Selected Then
                G_Grid_IsSelected_All = CShort(i)
                Exit For
            End If
        Next

        Chk_Grid.Redraw = True

    End Function

    ''' <summary>エンター移動(データグリッドをエンター押下時チェックする処理=エンターをTAB扱いにする)</summary>
    ''' <param name="Key">(I) キーコード</param>
    ''' <param name="Shift">(I) シフトコード</param>
    ''' <returns>True: 処理, False: 処理無し</returns>
    ''' <remarks></remarks>
    Public Function G_Enter_Check(ByRef Key As Short, ByRef Shift As Short) As Boolean
        ' True for every key except Enter (13) pressed with any modifier. Example: Key 13, Shift 1
        ' gives False; Key 13, Shift 0 gives True; Key 9, Shift 1 gives True.
        G_Enter_Check = True

        'なんらかの理由でエンターをTAB扱いしない場合-> false
        If Key = 13 And Shift <> 0 Then G_Enter_Check = False     'シフトエンター無効

    End Function

    ''' <summary>ステージ用内訳概要の検索</summary>
    ''' <param name="kubun">1: 画面項目読込み, 2: 前サイトデータコピー時データ読込み</param>
    ''' <param name="Gai_No">(I) 製品分類No</param>
    ''' <returns>取得した内容のレコードセット</returns>
    ''' <remarks></remarks>
    Public Function TT_ステージ用内訳概要検索(ByRef kubun As Integer, ByRef Gai_No As String) As ADODB.Recordset

        Dim Rs As New ADODB.Recordset
        Dim SQL As String

        'SQL定義
        Select Case kubun
            ' Screen loading also reads 中間保存フラグ.
            Case 1      '画面項目読込み
                SQL = ""
                SQL = SQL & "SELECT"
                SQL = SQL & " 実施者名,記入完了日,報告場所名,調査期間,開始月,終了月,中間保存フラグ"
                SQL = SQL & " From TT_ステージ用内訳概要"
                SQL = SQL & " WHERE"
                SQL = SQL & " 製品分類NO = " & CShort(Gai_No)
            ' The copy path reads the same fields without 中間保存フラグ.
            Case 2      '前サイトデータコピー時データ読込み
                SQL = ""
                SQL = SQL & "SELECT"
                SQL = SQL & " 実施者名,記入完了日,報告場所名,調査期間,開始月,終了月"
                SQL = SQL & " From TT_ステージ用内訳概要"
                SQL = SQL & " WHERE"
                SQL = SQL & " 製品分類NO = " & CShort(Gai_No)
        End Select

        'SQL実行
        Rs.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        'レコードセットを返す
        Try
            Return Rs
        Catch Err As Exception
            MsgBox(Err.ToString)
        End Try
    End Function

    ''' <summary>データ区分マスターの検索処理</summary>
    ''' <param name="no">(I) 対象データ区分No</param>
    ''' <returns>データ区分のレコードセット</returns>
    Public Function TM_データ区分検索1(ByRef no As String) As ADODB.Recordset

        Dim Rs As New ADODB.Recordset
        Dim SQL As String

        'SQL定義
        SQL = ""
        SQL = SQL & " SELECT "
        SQL = SQL & " データ区分"
        SQL = SQL & " From "
        SQL = SQL & " TM_データ区分"
        SQL = SQL & " WHERE "
        ' no is inserted unquoted, so it must be a numeric string.
        SQL = SQL & " データ区分NO = " & no

        'SQL実行
        Rs.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        'レコードセットを返す
        Try
            Return Rs
        Catch Err As Exception
            MsgBox(Err.ToString)
        End Try

    End Function

    ''' <summary>原単位選択マスターの検索処理</summary>
    ''' <param name="jyuken">(I) キー１ 原単位キー</param>
    ''' <returns>原単位の登録してある名称や単位</returns>
    Public Function TM_原単位選択検索1(ByRef jyuken As ADODB.Field) As ADODB.Recordset

        Dim Rs As New ADODB.Recordset
        Dim SQL As String

        'SQL定義
        SQL = ""
        ' The field value goes through Null_Check, its single quotes are doubled, and it is
        ' matched as a text key. The result holds the name and the unit.
        SQL = SQL & " SELECT 原単位名称日本語, 単位" & " From TM_原単位選択" _
          & " WHERE 原単位キー = '" & Replace(Null_Check(jyuken), "'", "''") & "'"

        'SQL実行
        Rs.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        'レコードセットを返す
        Try
            Return Rs
        Catch Err As Exception
            MsgBox(Err.ToString)
        End Try

    End Function

    ''' <summary>特性化係数マスターの検索処理</summary>
    ''' <param name="jyuken">(I) キー１ 特性化係数キー</param>
    ''' <returns>特性化係数名称</returns>
    Public Function TM_特性化係数選択(ByRef jyuken As ADODB.Field) As ADODB.Recordset

        Dim Rs As New ADODB.Recordset
        Dim SQL As String

        'SQL定義
        SQL = ""
        ' Same text-key handling as the 原単位 lookup, but only the Japanese name is selected.
        SQL = SQL & " SELECT 特性化係数名称日本語 From TM_特性化係数選択" _
          & " WHERE 特性化係数キー = '" & Replace(Null_Check(jyuken), "'", "''") & "'"

        'SQL実行
        Rs.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        'レコードセットを返す
        Try
            Return Rs
        Catch Err As Exception
            MsgBox(Err.ToString)
        End Try

    End Function

    ''' <summary>インベントリの検索処理</summary>
    ''' <param name="jyuken">(I) キー１ インベントリキー</param>
    ''' <returns>インベントリ名称</returns>
    Public Function TM_インベントリ(ByRef jyuken As ADODB.Field) As ADODB.Recordset

        Dim Rs As New ADODB.Recordset
        Dim SQL As String

        'SQL定義
        SQL = ""
        ' Same text-key handling, returning the inventory's Japanese name.
        SQL = SQL & " SELECT インベントリ名称日本語 From TM_インベントリ" _
          & " WHERE インベントリキー = '" & Replace(Null_Check(jyuken), "'", "''") & "'"

        'SQL実行
        Rs.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        'レコードセットを返す
        Try
            Return Rs
        Catch Err As Exception
            MsgBox(Err.ToString)
        End Try

    End Function

    ''' <summary>部組管理データからデータを取得する</summary>
    ''' <param name="Pr_Gai_No">(I) 製品分類No</param>
    ''' <returns>部組名称、部組Noのレコードセット</returns>
    ''' <remarks></remarks>
    Public Function TT_部組管理検索(ByRef Pr_Gai_No As String) As ADODB.Recordset

        Dim Rss As ADODB.Recordset
        Dim SQL As String

        ' The join on 製品分類No means a product with 部組 rows but no TT_製品概要 row returns nothing. Rows
        ' come back in 部組NO order.
        SQL = " SELECT TT_部組管理.部組名称, TT_部組管理.部組No"
        SQL = SQL & " FROM TT_製品概要,TT_部組管理"
        SQL = SQL & " WHERE TT_製品概要.製品分類NO=" & Pr_Gai_No
        SQL = SQL & " AND TT_製品概要.製品分類No=TT_部組管理.製品分類No"
        SQL = SQL & " ORDER BY TT_部組管理.部組NO"

        '実行
        Rss = New ADODB.Recordset
        ' Opened with a static cursor, unlike the keyset cursors used elsewhere in this class.
        Rss.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        'レコードセットを返す
        Try
            Return Rss
        Catch Err As Exception
            MsgBox(Err.ToString)
        End Try
    End Function

    ''' <summary>計算実施フラグ値を変更する  2: 変更未反映</summary>
    ''' <param name="Keisan_Flg">(I) 計算フラグ値</param>
    ''' <param name="Gai_No">(I) 製品分類No</param>
    ''' <remarks></remarks>
    Public Sub Keisan_Flg_Change(ByRef Keisan_Flg As Short, ByRef Gai_No As String)
        Dim SQL As String

        'SQL定義
        SQL = ""
        ' Writes one product's 計算フラグ; the summary gives 2 as "change not yet applied". CShort on
        ' Gai_No throws for non-numeric input before Execute.
        SQL = SQL & " UPDATE TT_製品概要 SET 計算フラグ = " & CStr(Keisan_Flg)
        SQL = SQL & " WHERE 製品分類NO = " & CShort(Gai_No)

        'SQL実行
        EcoMDB.Conect.Execute(SQL)

        If Keisan_Flg Then
        End If
    End Sub

    ''' <summary>Excel出力済フラグ値を変更する  1: 起動に出力済</summary>
    ''' <param name="Excel_Flg">(I) Excel出力済フラグ</param>
    ''' <param name="Gai_No">(I) 製品分類No</param>
    ''' <remarks></remarks>
    Public Sub Excel_Flg_Change(ByRef Excel_Flg As Short, ByRef Gai_No As String)
        Dim SQL As String

        'SQL定義
        SQL = ""
        ' Same pattern as Keisan_Flg_Change, but for EXCELフラグ; the summary gives 1 as "already
        ' output".
        SQL = SQL & " UPDATE TT_製品概要 SET EXCELフラグ = " & CStr(Excel_Flg)
        SQL = SQL & " WHERE 製品分類NO = " & CShort(Gai_No)

        'SQL実行
        EcoMDB.Conect.Execute(SQL)

        If Excel_Flg Then
        End If
    End Sub

    ''' <summary>影響種別マスター検索</summary>
    ''' <returns>影響種別レコードセット->ComboDate保持</returns>
    ''' <remarks></remarks>
    Public Function TM_影響種別検索() As ComboDate保持()
        Dim SQL As String
        Dim Rs As ADODB.Recordset
        Dim i, Max_R As Integer
        Dim 種別() As ComboDate保持
        SQL = "SELECT 種別,番号 "
        SQL = SQL & "FROM TM_影響種別 "
        SQL = SQL & "ORDER BY 番号 ASC"
        Rs = New ADODB.Recordset
        ' The static cursor provides the RecordCount that sizes the result array below.
        Rs.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Max_R = Rs.RecordCount - 1
        ' An empty table returns Nothing rather than an empty array, so callers must test for
        ' Nothing before indexing.
        If Max_R < 0 Then
            TM_影響種別検索 = Nothing
        Else
            ' One entry per row in 番号 order: Name from 種別, Value from 番号, both passed through
            ' Null_Check.
            ReDim 種別(Max_R)
            For i = 0 To Max_R
                種別(i) = New ComboDate保持
                種別(i).Name = Null_Check(Rs.Fields("種別"))
                種別(i).Value = Null_Check(Rs.Fields("番号"))
                Rs.MoveNext()
            Next i
            TM_影響種別検索 = 種別
        End If
        ' The recordset is closed in both the empty and the filled branch; the array does not
        ' depend on it after the loop.
        Rs.Close()
    End Function
End Class
