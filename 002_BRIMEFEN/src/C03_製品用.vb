' Reads and writes the product sheet data for one product. Most functions build an SQL string,
' open an ADODB Recordset on EcoMDB.Conect and return it still open for the caller to read. If the
' query fails they show the error in a message box and return Nothing. F03_update saves the sheet
' shown on an F03_製品用 form by deleting and then rewriting its rows in six tables: TT_製品用シート and
' its _構成部品, _重量, _製品DS項目, _加工項目 and _組立項目 tables, all keyed by 製品分類NO plus 製品用シート名称NO. シート削除
' removes the same six sets of rows, and シート合計 fills the form's two totals grids from what has
' been saved for the product.
Option Explicit On 

Imports ADODB

Public Class C03_製品用
    Inherits BRIMEFEN.C03_内訳データ入力共通

    'テーブル
    Private TM_TokuSen_Data(,) As String        '特性化係数選択データ格納
    ''' <summary>
    ''' Like the other two array fields, this is read and written only through its matching
    ''' property; the getter and setter pass the array reference itself, so both sides share one
    ''' array.
    ''' </summary>
    Private TM_Toku_Data(,) As String           '特定物質格納
    Private TM_Inv_Data(,) As String            'インベントリ選択データ格納
    ''' <summary>
    ''' Short, so it holds counts up to 32767.
    ''' </summary>
    Private TM_Inv_Data_Cnt As Short            'インベントリ選択データ数格納

    ''' <summary>
    ''' F03_update and シート削除 take their own sno_idx parameter, which hides this field inside those
    ''' methods.
    ''' </summary>
    Private sno_idx As Short                    'シートコンボボックスのIndex保存


    ''' <summary>
    ''' Plain pass-through to TM_Inv_Data_Cnt with no range check.
    ''' </summary>
    Property Pr_TM_Inv_Data_Cnt() As Short
        Get
            Pr_TM_Inv_Data_Cnt = TM_Inv_Data_Cnt                 'インベントリ選択データ数格納
        End Get
        Set(ByVal Value As Short)
            TM_Inv_Data_Cnt = Value
        End Set
    End Property

    ''' <summary>
    ''' Get hands out the stored array itself, so changes the caller makes to its elements show up
    ''' here too.
    ''' </summary>
    Property Pr_TM_Toku_Data() As String(,)
        Get
            Pr_TM_Toku_Data = TM_Toku_Data                      '特定物質格納
        End Get
        Set(ByVal Value As String(,))
            TM_Toku_Data = Value
        End Set
    End Property

    Property Pr_TM_Inv_Data() As String(,)
        Get
            Pr_TM_Inv_Data = TM_Inv_Data                        'インベントリ選択データ格納
        End Get
        Set(ByVal Value As String(,))
            TM_Inv_Data = Value
        End Set
    End Property

    Property Pr_TM_TokuSen_Data() As String(,)
        Get
            Pr_TM_TokuSen_Data = TM_TokuSen_Data                '特性化係数選択データ格納
        End Get
        Set(ByVal Value As String(,))
            TM_TokuSen_Data = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the sheets of one product and 部組, ordered by sheet number so the caller sees them in
    ''' number order.
    ''' </summary>
    Public Function TT_製品用シート検索(ByRef Pr_Gai_No As String, ByRef Bukumi As String) As Recordset
        'データベースをオープン
        Dim str As String
        str = "SELECT 製品用シート名称,製品用シート名称NO,中間保存フラグ From TT_製品用シート"
        str = str & " WHERE"
        ' CShort runs before the Try block, so a Pr_Gai_No that is not a number raises its
        ' conversion error to the caller instead of reaching the message box.
        str = str & " 製品分類NO = " & CShort(Pr_Gai_No)
        ' Bukumi is pasted into the SQL unconverted and unquoted, so it must already be numeric
        ' text.
        str = str & " AND 部組NO = " & Bukumi
        str = str & " ORDER BY 製品用シート名称NO ASC"

        Dim RecordSet As New ADODB.RecordSet
        Try
            ' Keyset cursor with optimistic locking, so the caller can move in both directions and
            ' read RecordCount.
            RecordSet.Open(str, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            TT_製品用シート検索 = RecordSet
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Returns every part form with its number, ordered by number, with no filter.
    ''' </summary>
    Public Function TM_部品形態検索() As Recordset
        'データベースをオープン
        Dim str As String
        Dim RecordSet As New ADODB.RecordSet
        str = "SELECT 部品形態,部品形態NO FROM TM_部品形態 ORDER BY 部品形態NO"

        Try
            RecordSet.Open(str, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            TM_部品形態検索 = RecordSet
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Returns the header row of one named sheet, joined to its product overview and its stage
    ''' name.
    ''' </summary>
    Public Function 登録済み製品用データの検索(ByRef Pr_Gai_No As String, ByRef SheetName As String, ByRef bukumi_no As Integer) As Recordset
        'データベースをオープン
        Dim RecordSet As New ADODB.RecordSet
        'sql文作成
        Dim str As String
        str = "SELECT B.製品分類NO,B.製品用シート名称NO,B.製品用シート名称,C.計上ステージ,B.実施者名,B.記入完了日,B.報告場所名,B.調査期間,B.開始月,B.終了月,C.計上ステージNO,B.影響種別"
        str = str & " From TT_製品概要 A, TT_製品用シート B, TM_計上ステージ C"
        str = str & " WHERE"
        ' The WHERE clause joins the three tables, so a sheet whose 計上ステージNO has no row in
        ' TM_計上ステージ is not returned at all.
        str = str & " A.製品分類NO = " & CShort(Pr_Gai_No) & " AND "
        str = str & " A.製品分類NO = B.製品分類NO and "
        ' Single quotes in the sheet name are doubled so the name can sit inside the SQL string
        ' literal.
        str = str & " B.製品用シート名称 = '" & Replace(SheetName, "'", "''") & "' AND "
        str = str & " B.計上ステージNO = C.計上ステージNO AND"
        str = str & " B.部組NO = " & bukumi_no
        Try
            RecordSet.Open(str, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            登録済み製品用データの検索 = RecordSet
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Returns the process-form names and keys saved for one sheet, in the order F03_update wrote
    ''' them.
    ''' </summary>
    Public Function 加工形態リストデータを取得(ByRef Seihin_NO As String, ByRef Sheet_NO As String) As Recordset
        'データベースをオープン
        'sql文作成
        Dim RecordSet As New ADODB.RecordSet
        Dim str As String
        str = "SELECT TM_原単位選択.原単位名称日本語,TM_原単位選択.原単位キー "
        str = str & " From TT_製品用シート_加工項目, TM_原単位選択 "
        str = str & " WHERE "
        str = str & " TT_製品用シート_加工項目.製品分類NO = " & Seihin_NO & " and "
        str = str & " TT_製品用シート_加工項目.製品用シート名称NO = " & Sheet_NO & " and "
        ' This is an inner join, and 製品用フラグ must be 1, so a saved key that has no flagged row in
        ' TM_原単位選択 does not appear in the list.
        str = str & " TT_製品用シート_加工項目.代表加工形態キー = TM_原単位選択.原単位キー"
        str = str & " And TM_原単位選択.製品用フラグ = 1 "
        str = str & " ORDER BY TT_製品用シート_加工項目.シーケンスNO ASC"


        Try
            ' Forward-only, read-only cursor: the caller can only step forward once and cannot
            ' edit the rows.
            RecordSet.Open(str, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
            加工形態リストデータを取得 = RecordSet
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Same as the process-form list, but for assembly forms, and it takes the key from the sheet
    ''' table instead of the master table.
    ''' </summary>
    Public Function 組立形態リストデータを取得(ByRef Seihin_NO As String, ByRef Sheet_NO As String) As Recordset
        'データベースをオープン
        'sql文作成
        Dim str As String
        Dim RecordSet As New ADODB.RecordSet
        str = " SELECT TM_原単位選択.原単位名称日本語,TT_製品用シート_組立項目.組立形態キー"
        str = str & " From TT_製品用シート_組立項目, TM_原単位選択 "
        str = str & " WHERE "
        str = str & " TT_製品用シート_組立項目.製品分類NO = " & Seihin_NO & " and "
        str = str & " TT_製品用シート_組立項目.製品用シート名称NO = " & Sheet_NO & " and "
        str = str & " TT_製品用シート_組立項目.組立形態キー = TM_原単位選択.原単位キー"
        str = str & " And TM_原単位選択.製品用フラグ = 1 "
        str = str & " ORDER BY TT_製品用シート_組立項目.シーケンスNO ASC"

        Try
            ' Keyset cursor here, unlike the forward-only cursor used for the process-form list.
            RecordSet.Open(str, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            組立形態リストデータを取得 = RecordSet
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function


    ''' <summary>
    ''' Returns every component row of one sheet, with display names resolved from two master
    ''' tables.
    ''' </summary>
    Public Function 構成部品データを取得(ByRef Seihin_NO As String, ByRef Sheet_NO As String) As Recordset
        'データベースをオープン
        'sql文作成
        Dim str As String
        Dim RecordSet As New ADODB.RecordSet
        str = "SELECT "
        str = str & " TT_製品用シート_構成部品.製品用シート名称NO,TT_製品用シート_構成部品.構成部品NO,TT_製品用シート_構成部品.行番号,TT_製品用シート_構成部品.ユニット名称,"
        str = str & " TT_製品用シート_構成部品.部品名称,TM_部品形態.部品形態,TT_製品用シート_構成部品.材質,TT_製品用シート_構成部品.質量, "
        ' TM_原単位選択 is joined twice under two aliases: once for the representative process key and
        ' once, as TM_原単位選択_1, for the assembly key.
        str = str & " TM_原単位選択.原単位名称日本語 AS 代表加工形態,TM_原単位選択_1.原単位名称日本語 AS 部品形態,TT_製品用シート_構成部品.部品形態NO,TT_製品用シート_構成部品.代表加工形態キー,"
        str = str & " TT_製品用シート_構成部品.組立形態キー"
        ' LEFT JOINs keep a component even when a key has no master row; the resolved name columns
        ' are then Null.
        str = str & " FROM ((TT_製品用シート_構成部品 LEFT JOIN TM_原単位選択 ON TT_製品用シート_構成部品.代表加工形態キー = TM_原単位選択.原単位キー) LEFT JOIN TM_原単位選択 AS TM_原単位選択_1 ON TT_製品用シート_構成部品.組立形態キー = TM_原単位選択_1.原単位キー) LEFT JOIN TM_部品形態 ON TT_製品用シート_構成部品.部品形態NO = TM_部品形態.部品形態NO "
        str = str & " WHERE"
        str = str & " TT_製品用シート_構成部品.製品分類NO = " & Seihin_NO & " and "
        str = str & " TT_製品用シート_構成部品.製品用シート名称NO = " & Sheet_NO

        ' 行番号 is the grid row number F03_update stored, so this order rebuilds the grid rows in
        ' their saved order.
        str = str & " ORDER BY TT_製品用シート_構成部品.行番号 ASC"

        Try
            RecordSet.Open(str, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
            構成部品データを取得 = RecordSet
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Counts the rows 構成部品データを取得 would return, using the same FROM and WHERE clauses.
    ''' </summary>
    Public Function 構成部品データを取得_RecordCount(ByRef Seihin_NO As String, ByRef Sheet_NO As String) As Integer
        'データベースをオープン
        'sql文作成
        Dim str As String
        Dim RecordSet As New ADODB.RecordSet
        構成部品データを取得_RecordCount = 0
        ' COUNT(*) always yields exactly one row, so the 数 field can be read without an EOF check.
        str = "SELECT COUNT(*) AS 数"
        str = str & " FROM ((TT_製品用シート_構成部品 LEFT JOIN TM_原単位選択 ON TT_製品用シート_構成部品.代表加工形態キー = TM_原単位選択.原単位キー) LEFT JOIN TM_原単位選択 AS TM_原単位選択_1 ON TT_製品用シート_構成部品.組立形態キー = TM_原単位選択_1.原単位キー) LEFT JOIN TM_部品形態 ON TT_製品用シート_構成部品.部品形態NO = TM_部品形態.部品形態NO "
        str = str & " WHERE"
        str = str & " TT_製品用シート_構成部品.製品分類NO = " & Seihin_NO & " and "
        str = str & " TT_製品用シート_構成部品.製品用シート名称NO = " & Sheet_NO

        Try
            RecordSet.Open(str, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

            構成部品データを取得_RecordCount = RecordSet.Fields("数").Value

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        RecordSet.Close()
    End Function

    ''' <summary>
    ''' Returns the material-category items of one sheet, ordered by シーケンスNO, which F03_update sets
    ''' to the grid column index.
    ''' </summary>
    Public Function 製品DS項目データを取得(ByRef Seihin_NO As String, ByRef Sheet_NO As String) As Recordset
        'データベースをオープン
        'sql文作成
        Dim str As String
        Dim RecordSet As New ADODB.RecordSet
        str = "SELECT 区分,製品DS項目キー,製品DS項目日本語,製品DS項目英語 "
        str = str & " FROM TT_製品用シート_製品DS項目"
        str = str & " WHERE"
        str = str & " 製品分類NO = " & Seihin_NO & " and "
        str = str & " 製品用シート名称NO = " & Sheet_NO

        str = str & " ORDER BY シーケンスNO ASC"

        Try
            RecordSet.Open(str, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

            製品DS項目データを取得 = RecordSet

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Counts the material-category items of one sheet, for sizing before reading them.
    ''' </summary>
    Public Function 製品DS項目データを取得_RecordCount(ByRef Seihin_NO As String, ByRef Sheet_NO As String) As Integer
        'データベースをオープン
        'sql文作成
        Dim str As String
        Dim RecordSet As New ADODB.RecordSet
        製品DS項目データを取得_RecordCount = 0
        str = "SELECT COUNT(*) AS 数 "
        str = str & " FROM TT_製品用シート_製品DS項目"
        str = str & " WHERE"
        str = str & " 製品分類NO = " & Seihin_NO & " and "
        str = str & " 製品用シート名称NO = " & Sheet_NO


        Try
            ' This variant closes the recordset inside the Try block, after it has read the count.
            RecordSet.Open(str, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
            製品DS項目データを取得_RecordCount = RecordSet.Fields("数").Value
            RecordSet.Close()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Looks up the Japanese name for one 原単位キー; the recordset is empty when no row has that key.
    ''' </summary>
    Public Function TM_原単位選択データを取得(ByRef Fields As String) As Recordset
        'データベースをオープン
        'sql文作成
        Dim str As String
        Dim RecordSet As New ADODB.RecordSet
        ' The key is wrapped in quotes with its own quotes doubled, so it is compared as text.
        str = "SELECT 原単位名称日本語 FROM TM_原単位選択 WHERE 原単位キー = '" & Replace(Fields, "'", "''") & "'"
        Try
            RecordSet.Open(str, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

            TM_原単位選択データを取得 = RecordSet
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Looks up the Japanese name for one 特性化係数キー; the quoting works the same as in the 原単位 lookup.
    ''' </summary>
    Public Function TM_特性化係数選択データを取得(ByRef Fields As String) As Recordset
        'データベースをオープン
        'sql文作成
        Dim str As String
        Dim RecordSet As New ADODB.RecordSet
        ' An unknown key gives an empty recordset, not an error.
        str = "SELECT 特性化係数名称日本語 FROM TM_特性化係数選択 WHERE 特性化係数キー = '" & Replace(Fields, "'", "''") & "'"
        Try
            RecordSet.Open(str, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            TM_特性化係数選択データを取得 = RecordSet
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Looks up the Japanese name for one インベントリキー.
    ''' </summary>
    Public Function TM_インベントリデータを取得(ByRef Fields As String) As Recordset
        'データベースをオープン
        'sql文作成
        Dim str As String
        Dim RecordSet As New ADODB.RecordSet
        ' Quotes in the key are doubled before the key goes into the string literal.
        str = "SELECT TM_インベントリ.インベントリ名称日本語 FROM TM_インベントリ WHERE インベントリキー = '" & Replace(Fields, "'", "''") & "'"
        Try
            RecordSet.Open(str, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            TM_インベントリデータを取得 = RecordSet
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function


    ''' <summary>
    ''' Returns the weight cells of one sheet as a flat list.
    ''' </summary>
    Public Function 重量データを取得(ByRef Seihin_NO As String, ByRef Sheet_NO As String) As Recordset
        Dim str As String
        str = "SELECT 重量,構成部品NO,製品DS項目NO From TT_製品用シート_重量"
        str = str & " WHERE "
        str = str & " 製品分類NO = " & Seihin_NO & " AND "
        str = str & " 製品用シート名称NO = " & Sheet_NO
        ' Ordered by component then item, matching how F03_update writes the cells: row 1 with
        ' items 1, 2, … comes first, then row 2 and so on.
        str = str & " ORDER BY 構成部品NO,製品DS項目NO"

        Dim Rec As New ADODB.RecordSet
        Try
            Rec.Open(str, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
            重量データを取得 = Rec
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Returns a one-row, one-column recordset holding the highest component number stored in the
    ''' weight table for the sheet.
    ''' </summary>
    Public Function 行列の最大数取得1(ByRef Seihin_NO As String, ByRef Sheet_NO As String) As Recordset
        Dim str As String
        ' On an empty sheet MAX gives Null, not 0.
        str = "SELECT MAX(構成部品NO) From TT_製品用シート_重量 WHERE 製品分類NO = " & Seihin_NO & " AND 製品用シート名称NO = " & Sheet_NO
        Dim Rec As New ADODB.RecordSet
        Try
            Rec.Open(str, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
            行列の最大数取得1 = Rec
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Same as 行列の最大数取得1, but for the highest 製品DS項目NO, which is the width of the weight matrix.
    ''' </summary>
    Public Function 行列の最大数取得2(ByRef Seihin_NO As String, ByRef Sheet_NO As String) As Recordset
        Dim str As String
        ' Reading this together with 行列の最大数取得1 gives both dimensions of the matrix.
        str = "SELECT MAX(製品DS項目NO) From TT_製品用シート_重量 WHERE 製品分類NO = " & Seihin_NO & " AND 製品用シート名称NO = " & Sheet_NO
        Dim Rec As New ADODB.RecordSet
        Try
            Rec.Open(str, EcoMDB.Conect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
            行列の最大数取得2 = Rec
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function

    'UPDATE処理
    Public Function F03_update(ByRef 製品用画面 As F03_製品用, ByRef sno_idx As Integer, ByRef F03_Combo_Stage_no As ArrayList)
        ' Saves the sheet: for each of the six tables it first deletes the sheet's rows and then
        ' inserts the form's current contents.
        Dim str As String
        Dim i As Integer
        Dim line As Integer

        ' Starts at 1 and is set to 0 by any failed check below; it is stored in 中間保存フラグ.
        Dim F03_Insert As Short = 1                                 'チェックエラーチェック用

        Dim Max_y As Integer
        Dim Max_x As Integer

        Dim j As Integer

        Dim RecordSet As Recordset

        ' A nonzero value from the form's title check means the header fields did not pass.
        If 製品用画面.F03_Title_dt_chek <> 0 Then
            F03_Insert = 0
        End If


        ' Checks component rows 1 to Rows.Count-1; row 0 is skipped by every grid loop in this
        ' method.
        For i = 1 To 製品用画面.F03_Grid_構成部品情報.Rows.Count - 1        '構成部品情報配列フィールドチェック
            If 製品用画面.F03_Grid_dt_chek(i) <> 0 Then
                F03_Insert = 0
            End If
        Next

        ' The material-category check runs per grid column, from 1 to Cols.Count-1.
        For i = 1 To 製品用画面.F03_Grid_材料分類名称.Cols.Count - 1       '材料分類名称→材質,製造方法,特性化係数キー,インベントリキー フィールドチェック
            If 製品用画面.F03_Grid_SeihinDS_chek(i) <> 0 Then
                F03_Insert = 0
            End If
        Next

        ' With fewer than 2 rows there is no row past row 0, so an empty component or weight grid
        ' also sets the flag to 0.
        If 製品用画面.F03_Grid_構成部品情報.Rows.Count < 2 Or 製品用画面.F03_Grid_材料分類質量.Rows.Count < 2 Then
            F03_Insert = 0
        End If

        '既存データを削除 TT_製品用シート
        str = "DELETE *"
        ' Removes the old header row so the INSERT below cannot duplicate it.
        str = str & " FROM TT_製品用シート"
        str = str & " WHERE"
        str = str & " 製品分類NO = " & CShort(製品用画面.Product_Data.Gai_No) & " and "
        ' The sheet number comes from F03_Combo_Sheet_no at position sno_idx; every statement in
        ' this method uses that same value.
        str = str & " 製品用シート名称NO = " & 製品用画面.F03_Combo_Sheet_no.Items(sno_idx)

        EcoMDB.Conect.Execute(str)

        '新規追加　 TT_製品用シート
        str = "INSERT INTO TT_製品用シート"
        ' The VALUES below follow this column order exactly, so adding a column means changing
        ' both lists in step.
        str = str & " (製品分類NO,製品用シート名称NO,製品用シート名称,部組NO,計上ステージNO,実施者名,記入完了日,報告場所名,調査期間,開始月,終了月,新規シートフラグ,中間保存フラグ,影響種別,PC名,更新日時) VALUES ("
        str = str & CShort(製品用画面.Product_Data.Gai_No) & ","
        str = str & 製品用画面.F03_Combo_Sheet_no.Items(sno_idx) & ",'"
        str = str & _Q(製品用画面.F03_Combo_シート名称.Text) & "','"
        ' The 部組 value is written inside quotes.
        str = str & 製品用画面.F03_Combo_部組名称.SelectedItem.Value & "',"

        ' F03_Combo_Stage_no must run parallel to the stage combo: SelectedIndex 2 takes
        ' F03_Combo_Stage_no(2). An index of -1, with nothing selected, makes the ArrayList throw.
        str = str & F03_Combo_Stage_no(製品用画面.F03_Combo_計上ステージ.SelectedIndex) & ",'"
        str = str & _Q(製品用画面.F03_Text_実施者.Text) & "',"
        ' The result of _Y is written without quotes.
        str = str & _Y(製品用画面.F03_Text_記入完了日.Text) & ",'"

        str = str & _Q(製品用画面.F03_Text_報告場所.Text) & "','"
        str = str & _Q(製品用画面.F03_Text_調査年度.Text) & "',"

        str = str & CStr(_Y(製品用画面.F03_Text_開始月.Text)) & ","
        str = str & CStr(_Y(製品用画面.F03_Text_終了月.Text)) & ","
        ' 新規シートフラグ is always written as 1.
        str = str & " 1,"
        ' 1 only when all four checks above passed.
        str = str & CStr(F03_Insert) & ","

        ' Quotes in the impact-type text are doubled inside the literal.
        str = str & "'" & Replace(製品用画面.F03_Combo_影響種別.Text, "'", "''") & "',"
        ' Records the value of GetComputerName in PC名.
        str = str & "'" & GetComputerName() & "',"
        ' The invariant culture keeps the "/" and ":" separators fixed whatever the regional
        ' settings are.
        str = str & "'" & Now().ToString("yyyy/MM/dd HH:mm:ss", System.Globalization.DateTimeFormatInfo.InvariantInfo) & "') "

        EcoMDB.Conect.Execute(str)


        '既存データを削除 TT_製品用シート_構成部品
        str = "DELETE *"
        ' Component rows are deleted before the grid is written back, so rows removed in the grid
        ' vanish from the table.
        str = str & " FROM TT_製品用シート_構成部品"
        str = str & " WHERE"
        str = str & " 製品分類NO = " & CShort(製品用画面.Product_Data.Gai_No) & " and "
        str = str & " 製品用シート名称NO = " & 製品用画面.F03_Combo_Sheet_no.Items(sno_idx)

        EcoMDB.Conect.Execute(str)

        '新規追加　 TT_製品用シート_構成部品
        RecordSet = New ADODB.Recordset
        ' The table is opened by name with a keyset, optimistic cursor so that AddNew and Update
        ' can add rows.
        RecordSet.Open("TT_製品用シート_構成部品", EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

        ' Saves rows 1 to Rows.Count-2, leaving out row 0 and the last row: with Rows.Count 5,
        ' rows 1–3 are saved. With Rows.Count 2 nothing is saved.
        For line = 1 To 製品用画面.F03_Grid_構成部品情報.Rows.Count - 2
            RecordSet.AddNew()
            RecordSet.Fields("製品分類NO").Value = CShort(製品用画面.Product_Data.Gai_No)
            RecordSet.Fields("製品用シート名称NO").Value = CShort(製品用画面.F03_Combo_Sheet_no.Items(sno_idx))
            ' The grid row number becomes 行番号, which the component query sorts on.
            RecordSet.Fields("行番号").Value = line
            ' Grid columns map to fields: 2 unit name, 3 part name, 5 material, 6 mass, 9
            ' part-form number, 10 process key and 11 assembly key.
            RecordSet.Fields("ユニット名称").Value = _Q2(製品用画面.F03_Grid_構成部品情報.GetData(line, 2))
            RecordSet.Fields("部品名称").Value = _Q2(製品用画面.F03_Grid_構成部品情報.GetData(line, 3))
            ' An empty part-form cell is stored as 0. A cell with non-numeric text would make
            ' CShort throw.
            If 製品用画面.F03_Grid_構成部品情報.GetData(line, 9) = "" Then
                RecordSet.Fields("部品形態NO").Value = CShort(0)
            Else
                RecordSet.Fields("部品形態NO").Value = CShort(製品用画面.F03_Grid_構成部品情報.GetData(line, 9))
            End If
            RecordSet.Fields("材質").Value = _Q2(製品用画面.F03_Grid_構成部品情報.GetData(line, 5))
            ' A mass that is not numeric, including an empty one, is stored as Null instead of
            ' failing the update.
            If IsNumeric(製品用画面.F03_Grid_構成部品情報.GetData(line, 6)) Then
                RecordSet.Fields("質量").Value = 製品用画面.F03_Grid_構成部品情報.GetData(line, 6)
            Else
                RecordSet.Fields("質量").Value = System.DBNull.Value
            End If
            ' Keys are written whether or not they match a master row; the LEFT JOINs on read
            ' handle keys that do not.
            RecordSet.Fields("代表加工形態キー").Value = _Q2(製品用画面.F03_Grid_構成部品情報.GetData(line, 10))
            RecordSet.Fields("組立形態キー").Value = _Q2(製品用画面.F03_Grid_構成部品情報.GetData(line, 11))

            RecordSet.Update()
        Next

        RecordSet.Close()
        '既存データを削除 TT_製品用シート_重量
        str = "DELETE *"
        ' The weight matrix is replaced as a whole.
        str = str & " FROM TT_製品用シート_重量"
        str = str & " WHERE"
        str = str & " 製品分類NO = " & CShort(製品用画面.Product_Data.Gai_No) & " and "
        str = str & " 製品用シート名称NO = " & 製品用画面.F03_Combo_Sheet_no.Items(sno_idx)

        EcoMDB.Conect.Execute(str)

        '新規追加　 TT_製品用シート_重量
        RecordSet = New ADODB.Recordset
        RecordSet.Open("TT_製品用シート_重量", EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

        ' Rows 1 to Rows.Count-2 and columns 1 to Cols.Count-1 are saved. With 4 rows and 3
        ' columns, Max_y = 2 and Max_x = 1, giving 2×2 = 4 records.
        Max_y = 製品用画面.F03_Grid_材料分類質量.Rows.Count - 2
        Max_x = 製品用画面.F03_Grid_材料分類質量.Cols.Count - 2

        For line = 1 To Max_y
            ' j starts at 0 but reads grid column j+1, so column 0 is never saved as a weight.
            For j = 0 To Max_x

                RecordSet.AddNew()
                RecordSet.Fields("製品分類NO").Value = CShort(製品用画面.Product_Data.Gai_No)
                ' This assignment uses the combo item without the CShort conversion used for the
                ' component rows.
                RecordSet.Fields("製品用シート名称NO").Value = 製品用画面.F03_Combo_Sheet_no.Items(sno_idx)
                RecordSet.Fields("構成部品NO").Value = line
                ' Item numbers start at 1, the same as the シーケンスNO given to the material-category
                ' column of the same index.
                RecordSet.Fields("製品DS項目NO").Value = j + 1
                ' A non-numeric cell leaves 重量 unassigned, but the record is still added so the
                ' matrix has no gaps in its numbering.
                If IsNumeric(製品用画面.F03_Grid_材料分類質量.GetData(line, j + 1)) Then
                    RecordSet.Fields("重量").Value = 製品用画面.F03_Grid_材料分類質量.GetData(line, j + 1)
                End If

                RecordSet.Update()

            Next
        Next

        RecordSet.Close()

        '既存データを削除 TT_製品用シート_製品DS項目
        str = "DELETE *"
        ' Items are rewritten from the material-category grid's columns, one INSERT per column.
        str = str & " FROM TT_製品用シート_製品DS項目"
        str = str & " WHERE"
        str = str & " 製品分類NO = " & CShort(製品用画面.Product_Data.Gai_No) & " and "
        str = str & " 製品用シート名称NO = " & 製品用画面.F03_Combo_Sheet_no.Items(sno_idx)

        EcoMDB.Conect.Execute(str)


        '新規追加　 TT_製品用シート_製品DS項目


        For line = 1 To 製品用画面.F03_Grid_材料分類名称.Cols.Count - 1

            ' Each grid column becomes one row. Row 0 gives the Japanese name, row 3 the English
            ' name, row 1 the numeric 区分 and row 2 the key; シーケンスNO is the column index.
            str = "INSERT INTO TT_製品用シート_製品DS項目 (製品分類NO,製品用シート名称NO,シーケンスNO,製品DS項目日本語,製品DS項目英語,区分,製品DS項目キー) values ("
            str = str & CShort(製品用画面.Product_Data.Gai_No) & ","
            str = str & 製品用画面.F03_Combo_Sheet_no.Items(sno_idx) & ","
            str = str & CStr(line) & ",'"
            str = str & _Q(製品用画面.F03_Grid_材料分類名称.GetData(0, line)) & "','"
            str = str & _Q(製品用画面.F03_Grid_材料分類名称.GetData(3, line)) & "',"
            ' 区分 goes through CShort and is written unquoted, so row 1 must hold a number.
            str = str & CShort(製品用画面.F03_Grid_材料分類名称.GetData(1, line)) & ",'"
            str = str & _Q(製品用画面.F03_Grid_材料分類名称.GetData(2, line)) & "')"

            EcoMDB.Conect.Execute(str)

        Next

        '既存データを削除 TT_製品用シート_加工項目
        str = "DELETE *"
        ' Process-form items are rebuilt from the process totals grid.
        str = str & " FROM TT_製品用シート_加工項目"
        str = str & " WHERE"
        str = str & " 製品分類NO = " & CShort(製品用画面.Product_Data.Gai_No) & " and "
        str = str & " 製品用シート名称NO = " & 製品用画面.F03_Combo_Sheet_no.Items(sno_idx)

        EcoMDB.Conect.Execute(str)

        '新規追加　 TT_製品用シート_加工項目
        For i = 0 To 製品用画面.F03_Grid_加工形態合計.Cols.Count - 1

            ' Unlike the other grids, this loop starts at column 0; シーケンスNO is i+1, and the key is
            ' read from row 2.
            str = "INSERT INTO TT_製品用シート_加工項目 (製品分類NO,製品用シート名称NO,シーケンスNO,代表加工形態キー) values ("
            str = str & CShort(製品用画面.Product_Data.Gai_No) & ","
            str = str & 製品用画面.F03_Combo_Sheet_no.Items(sno_idx) & ","
            str = str & CStr(i + 1) & ",'"
            str = str & _Q(製品用画面.F03_Grid_加工形態合計.GetData(2, i)) & "')"

            EcoMDB.Conect.Execute(str)
        Next

        ' Lets pending window messages run between the process and assembly steps of the save.
        Application.DoEvents()

        '既存データを削除 TT_製品用シート_組立項目

        str = "DELETE *"
        ' Assembly-form items are rebuilt from the assembly totals grid.
        str = str & " FROM TT_製品用シート_組立項目"
        str = str & " WHERE"
        str = str & " 製品分類NO = " & CShort(製品用画面.Product_Data.Gai_No) & " and "
        str = str & " 製品用シート名称NO = " & 製品用画面.F03_Combo_Sheet_no.Items(sno_idx)

        EcoMDB.Conect.Execute(str)

        '新規追加　 TT_製品用シート_組立項目


        For i = 0 To 製品用画面.F03_Grid_組立形態合計.Cols.Count - 1

            ' Same layout as the process items: column i becomes シーケンスNO i+1, with the key from
            ' row 2.
            str = "INSERT INTO TT_製品用シート_組立項目 (製品分類NO,製品用シート名称NO,シーケンスNO,組立形態キー) values ("
            str = str & CShort(製品用画面.Product_Data.Gai_No) & ","
            str = str & 製品用画面.F03_Combo_Sheet_no.Items(sno_idx) & ","
            str = str & CStr(i + 1) & ",'"
            str = str & _Q(製品用画面.F03_Grid_組立形態合計.GetData(2, i)) & "')"
            EcoMDB.Conect.Execute(str)
        Next

            ' When the global product number equals this product's number, it is reset to -1.
            If EcoSysInfo.G_Keisan_Seihin_NO = CShort(製品用画面.Product_Data.Gai_No) Then
                EcoSysInfo.G_Keisan_Seihin_NO = -1
            End If

    End Function

    Public Function シート合計(ByRef 製品用画面 As F03_製品用)

        ' One recordset object is reused for all four queries; each query is closed before the
        ' next opens.
        Dim Rec As New ADODB.Recordset
        Dim str As String
        Dim i As Integer

        '---加工形態合計 ---
        str = "SELECT TM_原単位選択.原単位名称日本語,TM_原単位選択.原単位キー" _
        & " From TT_製品用シート_加工項目, TM_原単位選択 "
        str = str & " WHERE "
        ' Filters only on 製品分類NO, so the totals cover every sheet of the product, not just the
        ' open one.
        str = str & " TT_製品用シート_加工項目.製品分類NO = " & CShort(製品用画面.Product_Data.Gai_No) & " and "
        str = str & " TT_製品用シート_加工項目.代表加工形態キー = TM_原単位選択.原単位キー"
        str = str & " And TM_原単位選択.製品用フラグ = 1 "
        ' GROUP BY leaves each key once, even when several sheets or sequence numbers list it.
        str = str & " GROUP BY TM_原単位選択.原単位名称日本語,"
        str = str & " TM_原単位選択.原単位キー"
        str = str & " ORDER BY TM_原単位選択.原単位キー"

        Rec.Open(str, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        i = 0
        ' Each result adds one column and fills column i from 0. Rows land in columns 0, 1, 2…
        ' whatever column count the grid started with. Row 0 holds the name and row 2 the key.
        While Not Rec.EOF
            製品用画面.F03_Grid_加工形態合計.Cols.Count = 製品用画面.F03_Grid_加工形態合計.Cols.Count + 1
            製品用画面.F03_Grid_加工形態合計.SetData(0, i, Null_Check(Rec.Fields(0)))
            製品用画面.F03_Grid_加工形態合計.SetData(2, i, Null_Check(Rec.Fields(1)))
            Rec.MoveNext()
            i = i + 1
        End While
        Rec.Close()

        '---組立形態合計 ---
        str = "SELECT TM_原単位選択.原単位名称日本語,TM_原単位選択.原単位キー" _
        & " From TT_製品用シート_組立項目, TM_原単位選択 "
        str = str & " WHERE "
        ' Same build as the process totals, for assembly keys.
        str = str & " TT_製品用シート_組立項目.製品分類NO = " & CShort(製品用画面.Product_Data.Gai_No) & " and "
        str = str & " TT_製品用シート_組立項目.組立形態キー = TM_原単位選択.原単位キー"
        str = str & " And TM_原単位選択.製品用フラグ = 1 "
        str = str & " GROUP BY TM_原単位選択.原単位名称日本語,"
        str = str & " TM_原単位選択.原単位キー"
        str = str & " ORDER BY TM_原単位選択.原単位キー"

        Rec.Open(str, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        i = 0
        While Not Rec.EOF
            製品用画面.F03_Grid_組立形態合計.Cols.Count = 製品用画面.F03_Grid_組立形態合計.Cols.Count + 1
            製品用画面.F03_Grid_組立形態合計.SetData(0, i, Null_Check(Rec.Fields(0)))
            製品用画面.F03_Grid_組立形態合計.SetData(2, i, Null_Check(Rec.Fields(1)))
            i = i + 1

            Rec.MoveNext()
        End While
        Rec.Close()

        '---代表加工形態を作る
        str = "SELECT Sum(TT_製品用シート_構成部品.質量) AS 質量の合計, TT_製品用シート_構成部品.代表加工形態キー"
        str = str & " FROM TT_製品用シート_構成部品"
        str = str & " Where (TT_製品用シート_構成部品.製品分類NO) = " & CShort(製品用画面.Product_Data.Gai_No)
        str = str & " GROUP BY TT_製品用シート_構成部品.代表加工形態キー"
        str = str & " ORDER BY TT_製品用シート_構成部品.代表加工形態キー"

        Rec.Open(str, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        'データを入れる

        While Not Rec.EOF
            ' Searches the columns for one whose row 2 holds this group's key. Only the first
            ' match is filled; keys with no column are dropped.
            i = 0
            Do While i <= 製品用画面.F03_Grid_加工形態合計.Cols.Count - 1
                If Null_Check(Rec.Fields(1)) = 製品用画面.F03_Grid_加工形態合計.GetData(2, i) Then
                    ' A group whose masses are all Null sums to Null, and its row 1 cell is left
                    ' as it was. For example, a sum of 12.5 for the key found in column 1 goes,
                    ' formatted, into row 1 of column 1.
                    If Not IsDBNull(Rec.Fields(0).Value) Then
                        製品用画面.F03_Grid_加工形態合計.SetData(1, i, Format_Number(CStr(Rec.Fields(0).Value)))
                    End If
                    Exit Do
                End If
                i = i + 1
            Loop
            Rec.MoveNext()
        End While
        Rec.Close()

        '---組立形態を作る
        str = "SELECT Sum(TT_製品用シート_構成部品.質量) AS 質量の合計, TT_製品用シート_構成部品.組立形態キー"
        str = str & " FROM TT_製品用シート_構成部品"
        str = str & " Where (TT_製品用シート_構成部品.製品分類NO) = " & CShort(製品用画面.Product_Data.Gai_No)
        str = str & " GROUP BY TT_製品用シート_構成部品.組立形態キー"
        str = str & " ORDER BY TT_製品用シート_構成部品.組立形態キー"

        Rec.Open(str, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        'データを入れる

        While Not Rec.EOF
            i = 0
            Do While i <= 製品用画面.F03_Grid_組立形態合計.Cols.Count - 1
                If Null_Check(Rec.Fields(1)) = 製品用画面.F03_Grid_組立形態合計.GetData(2, i) Then
                    ' Null sums are skipped here as well.
                    If Not IsDBNull(Rec.Fields(0).Value) Then
                        製品用画面.F03_Grid_組立形態合計.SetData(1, i, Format_Number(CStr(Rec.Fields(0).Value)))
                    End If
                    Exit Do
                End If
                i = i + 1
            Loop
            Rec.MoveNext()
        End While
        Rec.Close()



    End Function

    'シート削除
    Public Function シート削除(ByRef sno_idx As Integer, ByRef p As 製品概要画面情報, ByRef c As ComboBox)

        ' Deletes every row of one sheet from the same six tables F03_update writes, keyed by
        ' p.Gai_No and the combo item at sno_idx.
        Dim str As String
        Dim RecordSet As New ADODB.Recordset
        str = "delete * from TT_製品用シート"
        str = str & " where"
        str = str & " 製品分類NO = " & CShort(p.Gai_No) & " and "
        ' The sheet number is concatenated straight from the combo item, so the item must be
        ' numeric text.
        str = str & " 製品用シート名称NO = " & c.Items(sno_idx)

        EcoMDB.Conect.Execute(str)

        ' Each DELETE runs on its own; the six statements do not depend on each other's order.
        str = "delete * from TT_製品用シート_構成部品"
        str = str & " where"
        str = str & " 製品分類NO = " & CShort(p.Gai_No) & " and "
        str = str & " 製品用シート名称NO = " & c.Items(sno_idx)

        EcoMDB.Conect.Execute(str)

        str = "delete * from TT_製品用シート_製品DS項目"
        str = str & " where"
        str = str & " 製品分類NO = " & CShort(p.Gai_No) & " and "
        str = str & " 製品用シート名称NO = " & c.Items(sno_idx)

        EcoMDB.Conect.Execute(str)

        ' Clears the weight matrix for the sheet.
        str = "delete * from TT_製品用シート_重量"
        str = str & " where"
        str = str & " 製品分類NO = " & CShort(p.Gai_No) & " and "
        str = str & " 製品用シート名称NO = " & c.Items(sno_idx)

        EcoMDB.Conect.Execute(str)

        str = "delete * from TT_製品用シート_加工項目"
        str = str & " where"
        str = str & " 製品分類NO = " & CShort(p.Gai_No) & " and "
        str = str & " 製品用シート名称NO = " & c.Items(sno_idx)

        EcoMDB.Conect.Execute(str)

        ' Assembly items are the last of the six tables.
        str = "delete * from TT_製品用シート_組立項目"
        str = str & " where"
        str = str & " 製品分類NO = " & CShort(p.Gai_No) & " and "
        str = str & " 製品用シート名称NO = " & c.Items(sno_idx)

        EcoMDB.Conect.Execute(str)

    End Function
End Class
