Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
''' <summary>
''' Every routine here reads or writes the recycle-sheet tables by concatenating SQL text and
''' running it on EcoMDB.Conect. The form instance passed as p supplies the field values. No
''' transaction is opened here, so each Execute stands alone.
''' </summary>
Public Class C03_ステージ用_リサイクル
	Inherits C03_内訳データ入力共通
    '----------------------------------------------------------------------
    ' 機能      : リサイクルデータ入力フォーム用 概要追加処理
    '
    ' 返り値    : なし
    '
    ' 機能説明  : 概要の追加をする
    '
    ' 備考      :
    '----------------------------------------------------------------------	
    Public Function TT_ステージ用内訳概要追加(ByRef c_T_flg As String, ByRef p As F03_ステージ用_リサイクル)
        ' Uses INSERT ... SELECT with a bare value list and no FROM, so the eight values appended
        ' below must stay in exactly this column order. Text columns are quoted after passing
        ' through Publication._Q, while the three date or month fields go through Publication._Y
        ' unquoted.
        Dim SQL As String = "INSERT INTO TT_ステージ用内訳概要 ( 製品分類NO, 実施者名, 記入完了日, 報告場所名, 調査期間, 開始月, 終了月,中間保存フラグ )"

        SQL = SQL & " SELECT "
        ' CShort throws if Gai_No is not numeric or falls outside -32768 to 32767, and then
        ' nothing is inserted.
        SQL = SQL & CShort(p.Product_Data.Gai_No) & ","
        SQL = SQL & "'" & Publication._Q(p.F03_Text_実施者.Text) & "',"
        'パスによりコードが異なる
        SQL = SQL & Publication._Y(p.F03_Text_記入完了日.Text) & ","
        SQL = SQL & "'" & Publication._Q(p.F03_Text_報告場所.Text) & "',"
        SQL = SQL & "'" & Publication._Q(p.F03_Text_調査年度.Text) & "',"
        SQL = SQL & Publication._Y(p.F03_Text_開始月.Text) & ","
        SQL = SQL & Publication._Y(p.F03_Text_終了月.Text) & ","
        ' The flag is appended verbatim as the last value with no comma or quotes, so the caller
        ' must pass text that is a valid numeric literal such as 0 or 1.
        SQL = SQL & c_T_flg

        EcoMDB.Conect.Execute(SQL)
    End Function

    '----------------------------------------------------------------------
    ' 機能      : リサイクルデータ入力フォーム用 概要更新処理
    '
    ' 返り値    : なし
    '
    ' 機能説明  : 概要の更新を行う
    '
    ' 備考      :
    '----------------------------------------------------------------------	
    Public Function TT_ステージ用内訳概要更新(ByRef C_T_flg As String, ByRef p As F03_ステージ用_リサイクル)
        '概要テーブル
        Dim strSQL As String = "UPDATE TT_ステージ用内訳概要"

        ' Every summary field except the key is overwritten from the form's current text,
        ' including the intermediate-save flag.
        strSQL = strSQL & " set 実施者名 = '" & Publication._Q(p.F03_Text_実施者.Text) & "',"
        strSQL = strSQL & "記入完了日 = " & Publication._Y(p.F03_Text_記入完了日.Text) & ","
        strSQL = strSQL & "報告場所名 = '" & Publication._Q(p.F03_Text_報告場所.Text) & "',"

        strSQL = strSQL & "調査期間 = '" & Publication._Q(p.F03_Text_調査年度.Text) & "',"
        strSQL = strSQL & "開始月 = " & Publication._Y(p.F03_Text_開始月.Text) & ","
        strSQL = strSQL & "終了月 = " & Publication._Y(p.F03_Text_終了月.Text) & ","
        strSQL = strSQL & "中間保存フラグ = " & C_T_flg

        strSQL = strSQL & " where"
        ' Rows are matched only by 製品分類NO. If no row has this number, the statement changes
        ' nothing and raises no error here, so the first row must be created by TT_ステージ用内訳概要追加.
        strSQL = strSQL & " 製品分類NO = " & CShort(p.Product_Data.Gai_No)

        EcoMDB.Conect.Execute(strSQL)

    End Function

    '----------------------------------------------------------------------------------
    ' 機能      : リサイクルデータ入力フォーム用 TT_リサイクルシートテーブル更新処理
    '
    ' 返り値    : なし
    '
    ' 機能説明  : 計上ステージ、シート名の更新
    '
    ' 備考      :
    '----------------------------------------------------------------------------------
 
    Public Function TT_リサイクルシートテーブル更新(ByRef keijou_NO As String, ByRef sheet_name As String, ByRef sheet_no As Integer, ByRef C_Flg As String, ByRef p As F03_ステージ用_リサイクル)
        Dim SQL As String

        SQL = "UPDATE TT_リサイクルシート SET "
        SQL = SQL & " リサイクルシート名称 = '" & Publication._Q(sheet_name) & "',"
        ' keijou_NO and C_Flg are concatenated without quotes, so both must already be numeric
        ' text.
        SQL = SQL & " 計上ステージNO = " & keijou_NO & ","
        ' The new-sheet flag is set to 1 on every update, whatever its previous value.
        SQL = SQL & " 新規シートフラグ = 1,"
        SQL = SQL & " 中間保存フラグ = " & C_Flg & ","

        ' The selected combo item's Value is stored as quoted text.
        SQL = SQL & " 部組NO = '" & Publication._Q(CStr(p.F03_Combo_部組名称.SelectedItem.Value)) & "',"

        '総量規制　20080502
        SQL = SQL & " 影響種別 = '" & Publication._Q((p.F03_Combo_影響種別.Text)) & "',"
        'PC名
        SQL = SQL & " PC名 = '" & GetComputerName() & "',"
        '更新日時　現在の時刻を格納
        SQL = SQL & " 更新日時 = '" & Now.ToString("yyyy/MM/dd HH:mm:ss", System.Globalization.DateTimeFormatInfo.InvariantInfo) & "'"

        ' sheet_no is an Integer, so the WHERE clause always receives a plain number and only the
        ' sheet with that number is updated.
        SQL = SQL & " WHERE リサイクルシート名称NO = " & sheet_no

        EcoMDB.Conect.Execute(SQL)

    End Function

    '----------------------------------------------------------------------------------
    ' 機能      : リサイクルデータ入力フォーム用 TT_リサイクルシート_リサイクルデータ削除処理
    '
    ' 返り値    : なし
    '
    ' 機能説明  : リサイクルシートの削除
    '
    ' 備考      :
    '----------------------------------------------------------------------------------
    Public Function TT_リサイクルシート_リサイクルデータ削除(ByRef Sheet_NO As String)
        Dim strSQL As String

        ' Removes every data row for the sheet. TT_リサイクルシート_リサイクルデータ追加 inserts without deleting,
        ' so re-saving a sheet needs this to run first; otherwise each grid row is stored twice.
        strSQL = "DELETE *"
        strSQL = strSQL & " from TT_リサイクルシート_リサイクルデータ"
        strSQL = strSQL & " where"
        strSQL = strSQL & " リサイクルシート名称NO = " & Sheet_NO
        EcoMDB.Conect.Execute(strSQL)

    End Function

    '----------------------------------------------------------------------------------
    ' 機能      : リサイクルデータ入力フォーム用 TT_リサイクルシート_リサイクルデータ追加処理
    '
    ' 返り値    : なし
    '
    ' 機能説明  : リサイクルシート リサイクルデータの追加
    '
    ' 備考      :
    '----------------------------------------------------------------------------------
    Public Function TT_リサイクルシート_リサイクルデータ追加(ByRef Sheet_NO As String, ByRef p As F03_ステージ用_リサイクル)

        Dim StrSQL As String

        Dim k As Integer

        ' Grid rows 0 and 1 and the final row are skipped. With Rows.Count = 10 the loop runs k =
        ' 2 to 8, giving seven inserts; with Rows.Count below 4 it inserts nothing.
        For k = 2 To p.F08_Grid_list.Rows.Count - 2


            StrSQL = "INSERT INTO TT_リサイクルシート_リサイクルデータ"
            StrSQL = StrSQL & " (製品分類NO,リサイクルシート名称NO,行番号,データ区分NO,大項目,中項目,区分,名称項目キー,量,個別説明)"
            StrSQL = StrSQL & " VALUES ("

            StrSQL = StrSQL & CShort(p.Product_Data.Gai_No) & ","

            StrSQL = StrSQL & Sheet_NO & ","

            ' The stored row number is k + 1, so the first data row is saved as 3.
            ' TT_リサイクルシート_リサイクルデータ検索 sorts by this value to return rows in grid order.
            StrSQL = StrSQL & k + 1 & ","

            'ブランクの場合0とする
            If p.F08_Grid_list.GetData(k, 10) = "" Then
                StrSQL = StrSQL & "0,"
            Else
                StrSQL = StrSQL & 数値文字列(p.F08_Grid_list.GetData(k, 10)) & ","
            End If

            ' Columns 3 and 4 become 大項目 and 中項目.
            StrSQL = StrSQL & "'" & Publication._Q(p.F08_Grid_list.GetData(k, 3)) & "',"
            StrSQL = StrSQL & "'" & Publication._Q(p.F08_Grid_list.GetData(k, 4)) & "',"
            '空文字でないかどうかチェック
            If p.F08_Grid_list.GetData(k, 8) Is Nothing = False Then
                If p.F08_Grid_list.GetData(k, 8).ToString() = "" Then
                    StrSQL = StrSQL & "0,"
                Else
                    StrSQL = StrSQL & 数値文字列(p.F08_Grid_list.GetData(k, 8)) & ","
                End If
            Else
                StrSQL = StrSQL & "0,"
            End If
            ' Column 9 becomes 名称項目キー, column 6 is converted by Publication._StyleStage and then
            ' Publication._I into 量, and column 7 becomes 個別説明.
            StrSQL = StrSQL & "'" & Publication._Q(CStr(p.F08_Grid_list.GetData(k, 9))) & "',"
            StrSQL = StrSQL & Publication._I(Publication._StyleStage(p.F08_Grid_list.GetData(k, 6))) & ","
            StrSQL = StrSQL & "'" & Publication._Q(p.F08_Grid_list.GetData(k, 7)) & "')"

            ' Each row runs as its own statement. If a later row throws, for example from a
            ' non-numeric cell in 数値文字列, the rows already inserted remain.
            EcoMDB.Conect.Execute(StrSQL)
        Next
    End Function

    'セルの値を数値として解釈し、SQL用の数値表記に変換する
    Private Shared Function 数値文字列(ByVal value As Object) As String
        ' Parses with the user's current culture, accepting thousands separators and exponents,
        ' then writes the number back with "R" in the invariant culture so the SQL always uses "."
        ' as the decimal point. Under a culture with "," for thousands, "1,234.5" becomes
        ' "1234.5". Non-numeric text makes Double.Parse throw FormatException.
        Dim d As Double = Double.Parse(CStr(value), System.Globalization.NumberStyles.Float Or System.Globalization.NumberStyles.AllowThousands, System.Globalization.CultureInfo.CurrentCulture)
        Return d.ToString("R", System.Globalization.CultureInfo.InvariantCulture)
    End Function

    '----------------------------------------------------------------------------------
    ' 機能      : リサイクルデータ入力フォーム用 TT_リサイクルシート削除処理
    '
    ' 返り値    : なし
    '
    ' 機能説明  : リサイクルシート削除
    '
    ' 備考      :
    '----------------------------------------------------------------------------------
    Public Function TT_リサイクルシート削除(ByRef sheetnameNO As String)
        Dim SQL As String

        ' Deletes only the sheet rows with this number. Their data rows live in
        ' TT_リサイクルシート_リサイクルデータ and are removed separately by TT_リサイクルシート_リサイクルデータ削除.
        SQL = "DELETE *"
        SQL = SQL & " FROM TT_リサイクルシート"
        SQL = SQL & " WHERE"
        SQL = SQL & " リサイクルシート名称NO = " & sheetnameNO


        EcoMDB.Conect.Execute(SQL)
    End Function

    '----------------------------------------------------------------------------------
    ' 機能      : リサイクルデータ入力フォーム用 登録済みリサイクル用データ検索処理
    '
    ' 返り値    : Recordset
    '
    ' 機能説明  : と　リサイクルシートより計上ステージNOを取得する
    '
    ' 備考      :
    '----------------------------------------------------------------------------------
    Public Function 登録済みリサイクル用データ検索(ByRef sheetnameNO As Integer, ByRef Gai_No As String) As ADODB.Recordset
        Dim rs As New ADODB.Recordset

        Dim SQL As String

        ' The inner join to TM_計上ステージ means a sheet whose 計上ステージNO has no master row yields an
        ' empty recordset even though the sheet exists. Only columns from TT_リサイクルシート are
        ' returned.
        SQL = "SELECT"
        SQL = SQL & " TT_リサイクルシート.計上ステージNO,TT_リサイクルシート.ステージ説明"
        SQL = SQL & " FROM TM_計上ステージ,TT_リサイクルシート"
        SQL = SQL & " WHERE"
        SQL = SQL & " TT_リサイクルシート.製品分類NO = " & CShort(Gai_No) & " and"
        SQL = SQL & " TT_リサイクルシート.リサイクルシート名称NO = " & sheetnameNO & " and"
        'リサイクルシートテーブルの取得方法 2006.12.18
        SQL = SQL & " TT_リサイクルシート.計上ステージNO = TM_計上ステージ.計上ステージNO "

        ' A keyset cursor with optimistic locking gives an updatable recordset on the shared
        ' connection, and it is handed to the caller still open.
        rs.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        Try
            Return rs
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function

    '----------------------------------------------------------------------------------
    ' 機能      : リサイクルデータ入力フォーム用 TT_リサイクルシート_リサイクルデータ検索処理
    '
    ' 返り値    : Recordset
    '
    ' 機能説明  : リサイクルシートリサイクルデータの取得
    '
    ' 備考      :
    '----------------------------------------------------------------------------------
    Public Function TT_リサイクルシート_リサイクルデータ検索(ByRef sheetnameNO As Integer, ByRef Gai_No As String) As ADODB.Recordset
        Dim rs As New ADODB.Recordset
        Dim SQL As String

        ' データ区分NO appears both first and last in the column list, so field indexes 0 and 7 hold
        ' the same value.
        SQL = "SELECT "
        SQL = SQL & " データ区分NO,"
        SQL = SQL & " 大項目,"
        SQL = SQL & " 中項目,"
        SQL = SQL & " 区分,"
        SQL = SQL & " 名称項目キー,"
        SQL = SQL & " 量,"
        SQL = SQL & " 個別説明,データ区分NO"
        SQL = SQL & " From "
        SQL = SQL & " TT_リサイクルシート_リサイクルデータ"
        SQL = SQL & " WHERE"
        SQL = SQL & " 製品分類NO = " & CShort(Gai_No) & " AND "
        'リサイクルシート_リサイクルデータテーブルの取得方法 2006.12.18
        SQL = SQL & " リサイクルシート名称NO = " & sheetnameNO
        ' Ordering by 行番号 returns rows in the order they were written from the grid.
        SQL = SQL & " ORDER BY 行番号"

        rs.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        Try
            Return rs
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function

    '----------------------------------------------------------------------------------
    ' 機能      : リサイクルデータ入力フォーム用 TT_リサイクルシート検索処理
    '
    ' 返り値    : Recordset
    '
    ' 機能説明  : リサイクルシートの取得
    '
    ' 備考      :
    '----------------------------------------------------------------------------------
    Public Function TT_リサイクルシート検索(ByRef Gai_No As String, ByRef Bukumi As String) As ADODB.Recordset
        Dim rs As New ADODB.Recordset
        Dim StrSQL As String

        ' Returns every sheet for the product and assembly, sorted by sheet number, together with
        ' each sheet's intermediate-save flag.
        StrSQL = "SELECT"
        StrSQL = StrSQL & " リサイクルシート名称,リサイクルシート名称NO,中間保存フラグ"
        StrSQL = StrSQL & " From TT_リサイクルシート"
        StrSQL = StrSQL & " WHERE"
        StrSQL = StrSQL & " 製品分類NO = " & CShort(Gai_No)
        ' Bukumi is appended without quotes, so it must already be in the literal form the column
        ' expects.
        StrSQL = StrSQL & " AND 部組NO = " & Bukumi
        StrSQL = StrSQL & " ORDER BY リサイクルシート名称NO"
        rs.Open(StrSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        Try
            Return rs
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function
    '----------------------------------------------------------------------------------
    '12月度修正　20080507追加
    ' 機能      : リサイクルデータ入力フォーム用 TT_リサイクルシート検索1処理
    '
    ' 返り値    : Recordset
    '
    ' 機能説明  : リサイクルシートの取得
    '
    ' 備考      :
    '10月度不具合報告No24の修正 20080422
    '----------------------------------------------------------------------------------
    Public Function TT_リサイクルシート検索1(ByRef sheet_no As Integer) As ADODB.Recordset
        Dim rs As New ADODB.Recordset
        Dim StrSQL As String

        ' Reads back, for the single sheet number given, the 影響種別 text that TT_リサイクルシートテーブル更新
        ' stores from the impact-type combo.
        StrSQL = "SELECT"
        StrSQL = StrSQL & " 影響種別"
        StrSQL = StrSQL & " From TT_リサイクルシート"
        StrSQL = StrSQL & " WHERE"
        StrSQL = StrSQL & " リサイクルシート名称NO = " & sheet_no
        rs.Open(StrSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        Try
            Return rs
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function
End Class
