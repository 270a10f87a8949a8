''' <summary>
'''   C07_共通処理:選択リスト作成等のデータ操作
''' </summary>
''' <remarks> 
''' 処理内容 製品、部組、内訳シート、計上ステージの選択リスト作成
''' </remarks>
Public Class C07_共通処理
    ''' <summary>
    ''' Nothing in this class reads or writes this field.
    ''' </summary>
    Public Product_Data As 製品概要画面情報                             '製品概要画面から取得したデータ
    ' 「02_LCA実施手順1」フォーム用

    '========================================================================================
    '機能      : 製品選択リスト作成
    '返り値    : 作成されたListPartItem配列、但しレコード無しはNothing
    '機能説明  : TT_製品概要のレコードから製品リストを作成する
    '備考      : 製品形式日本語を表示名称に、製品分類NOを値にセットする
    '========================================================================================
    Function F07_製品選択リスト作成() As ListPartItem()
        Dim i As Integer
        Dim SQL As String
        Dim RST As ADODB.Recordset
        ' Rows come back sorted by 製品分類NO, so the array order below follows the product class
        ' number.
        SQL = "SELECT 製品分類NO,製品形式日本語 FROM TT_製品概要 ORDER BY 製品分類NO"

        RST = New ADODB.Recordset
        ' A static cursor is used so that RecordCount returns the real row count, which sizes the
        ' array below.
        RST.Open(SQL, EcoMDB.Conect _
                        , ADODB.CursorTypeEnum.adOpenStatic _
                        , ADODB.LockTypeEnum.adLockReadOnly _
                        , ADODB.CommandTypeEnum.adCmdText)

        ' RecordCount minus one is the upper bound for a VB array; for example, 3 rows give 2, and
        ' w_list(2) then holds three items.
        Dim w_listcnt As Integer = RST.RecordCount - 1

        ' With no rows the bound is -1, so the recordset is closed and Nothing is returned;
        ' callers must test for Nothing rather than for an empty array.
        If w_listcnt < 0 Then
            RST.Close()
            Return Nothing
        End If

        ' The loop reads exactly RecordCount rows in cursor order, so item i holds the i-th row.
        Dim w_list(w_listcnt) As ListPartItem
        For i = 0 To w_listcnt
            w_list(i) = New ListPartItem
            w_list(i).Name = Null_Check(RST.Fields("製品形式日本語"))
            ' Value is sized to a single element, which carries the product class number as a
            ' string, converted through Null_Check.
            ReDim w_list(i).Value(0)
            w_list(i).Value(0) = Null_Check(RST.Fields("製品分類NO"))
            RST.MoveNext()
        Next i

        RST.Close()


        Return w_list
    End Function

    '========================================================================================
    '機能      : 部組選択リスト作成
    '返り値    : 作成されたListPartItem配列、但しレコード無しはNothing
    '機能説明  : 製品毎の部組選択用リストを作成する
    '            表示用に部組名称を表示の対象とするが、取り纏めは部組Noが用いられる
    '            TT_部組管理から製品分類NOをキーに部組レコードを取得する
    '            部組名称を表示名称に、部組Noを値にセットしたListPartItem配列として返す
    '備考      : 
    '========================================================================================
    Function F07_部組選択リスト作成(ByVal Product_no As Integer) As ListPartItem()  'F07_部組選択リスト作成
        Dim i As Integer
        Dim SQL As String
        Dim RST As ADODB.Recordset
        ' The integer product number is written into the SQL text, and rows are sorted by 部組No.
        SQL = "SELECT 製品分類No,部組No,部組名称 FROM TT_部組管理 WHERE 製品分類No = " & Product_no.ToString & " ORDER BY 部組No"

        RST = New ADODB.Recordset
        RST.Open(SQL, EcoMDB.Conect _
                        , ADODB.CursorTypeEnum.adOpenStatic _
                        , ADODB.LockTypeEnum.adLockReadOnly _
                        , ADODB.CommandTypeEnum.adCmdText)

        Dim w_listcnt As Integer = RST.RecordCount - 1

        If w_listcnt < 0 Then
            RST.Close()
            Return Nothing
        End If

        Dim w_list(w_listcnt) As ListPartItem
        For i = 0 To w_listcnt
            w_list(i) = New ListPartItem
            '表示の対象は部組名称とする。
            w_list(i).Name = Null_Check(RST.Fields("部組名称"))
            ' Value holds three entries: 0 is the item's position in the list as text ("0", "1",
            ' …), 1 is the product class number and 2 is 部組No. For example, the second row gets
            ' Value(0) = "1".
            ReDim w_list(i).Value(2)
            w_list(i).Value(0) = CStr(i)
            w_list(i).Value(1) = Null_Check(RST.Fields("製品分類NO"))
            w_list(i).Value(2) = Null_Check(RST.Fields("部組No"))
            RST.MoveNext()
        Next i

        RST.Close()


        Return w_list
    End Function

    '========================================================================================
    '機能      : 内訳コンボリスト作成
    '返り値    : 作成されたListPartItem配列、但しレコード無しはNothing
    '機能説明  : 製品分類NOをキーにTT_製品用シートから内訳コンボのコンボリストを作成する
    '             確定の処理では、この中から選択する。
    '            　計上番号から計上ステージを抽出して、ListPartItem配列として返す
    '備考      : 
    '========================================================================================
    Function 製品用内訳コンボ_リスト作成(ByVal ProductNo As String) As ListPartItem()
        Dim i As Integer
        Dim SQL As String
        Dim RST As ADODB.Recordset

        ' Str(Val(ProductNo)) turns the argument into a number before it goes into the SQL. Val
        ' reads only the leading numeric part, so "12" gives 12 and "abc" gives 0. Str puts a
        ' leading space before non-negative numbers, so the condition reads " 12" or " 0".
        SQL = "SELECT 製品用シート名称NO,製品用シート名称,計上ステージNO" & " FROM TT_製品用シート"
        SQL = SQL & " WHERE 製品分類NO = " & Str(Val(ProductNo))
        SQL = SQL & " ORDER BY 製品用シート名称NO"

        RST = New ADODB.Recordset
        ' A keyset cursor also reports RecordCount, which the empty check and the array size
        ' depend on.
        RST.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset _
                        , ADODB.LockTypeEnum.adLockOptimistic _
                        , ADODB.CommandTypeEnum.adCmdText)

        Dim w_listcnt As Integer = RST.RecordCount - 1

        If w_listcnt < 0 Then
            RST.Close()
            Return Nothing
        End If

        Dim w_list(w_listcnt) As ListPartItem
        For i = 0 To w_listcnt
            w_list(i) = New ListPartItem
            w_list(i).Name = Null_Check(RST.Fields("製品用シート名称"))
            ' Value(0) is the sheet name number, Value(1) the accounting stage number and Value(2)
            ' that stage's name.
            ReDim w_list(i).Value(2)
            w_list(i).Value(0) = Null_Check(RST.Fields("製品用シート名称NO"))
            w_list(i).Value(1) = Null_Check(RST.Fields("計上ステージNO"))
            '名称の取得
            w_list(i).Value(2) = 計上ステージ名称取得(w_list(i).Value(1))
            RST.MoveNext()
        Next i

        RST.Close()


        Return w_list
    End Function
    ''' <summary>
    ''' Builds the same three-value items as the product version, but reads TT_サイト用シート and its site
    ''' sheet name and number columns.
    ''' </summary>
    Function サイト用内訳コンボ_リスト作成(ByVal ProductNo As String) As ListPartItem()
        Dim i As Integer
        Dim SQL As String
        Dim RST As ADODB.Recordset

        SQL = "SELECT サイト用シート名称NO,サイト用シート名称,計上ステージNO" & " FROM TT_サイト用シート"
        SQL = SQL & " WHERE 製品分類NO = " & Str(Val(ProductNo))
        SQL = SQL & " ORDER BY サイト用シート名称NO"

        RST = New ADODB.Recordset
        RST.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset _
                        , ADODB.LockTypeEnum.adLockOptimistic _
                        , ADODB.CommandTypeEnum.adCmdText)

        Dim w_listcnt As Integer = RST.RecordCount - 1

        If w_listcnt < 0 Then
            RST.Close()
            Return Nothing
        End If

        Dim w_list(w_listcnt) As ListPartItem
        For i = 0 To w_listcnt
            w_list(i) = New ListPartItem
            w_list(i).Name = Null_Check(RST.Fields("サイト用シート名称"))
            ReDim w_list(i).Value(2)
            w_list(i).Value(0) = Null_Check(RST.Fields("サイト用シート名称NO"))
            w_list(i).Value(1) = Null_Check(RST.Fields("計上ステージNO"))
            '名称の取得
            w_list(i).Value(2) = 計上ステージ名称取得(w_list(i).Value(1))
            RST.MoveNext()
        Next i

        RST.Close()

        Return w_list
    End Function
    ''' <summary>
    ''' Looks up one stage name by stage number, converted through Str(Val()) so that "3" becomes "
    ''' 3". It returns Nothing when no row matches.
    ''' </summary>
    Function 計上ステージ名称取得(ByVal 計上番号 As String) As String
        Dim SQL As String
        Dim RST As ADODB.Recordset

        SQL = "SELECT 計上ステージ FROM TM_計上ステージ WHERE 計上ステージNO = " & Str(Val(計上番号))

        RST = New ADODB.Recordset
        RST.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset _
                        , ADODB.LockTypeEnum.adLockOptimistic _
                        , ADODB.CommandTypeEnum.adCmdText)

        Dim w_listcnt As Integer = RST.RecordCount - 1
        If w_listcnt < 0 Then
            RST.Close()
            Return Nothing
        End If
        ' Only the first column of the first matching row is read; any further matches are
        ' ignored.
        Dim w_retu As String = Null_Check(RST.Fields(0))

        RST.Close()
        Return w_retu
    End Function
    ' 「46_LCI実行」フォーム用（「55_確定処理」フォームでも利用）
    ' 「56_解析処理　品質表作成」フォーム用
    Function LCI_計上コンボリスト作成() As ListPartItem()
        Dim i As Integer
        ' Only indexes 1 to 5 are used, one per stage table; indexes 0 and 6 are never touched.
        Dim Sale_flg(6) As Boolean      '計上ステージ表示フラグ
        Dim Sale_hyouji As Integer      'リストに項目をセットするためのカウンタ

        For i = 1 To 5
            Sale_flg(i) = False
        Next i

        Dim SQL As String
        Dim RST As ADODB.Recordset
        Dim w_listcnt As Integer = -1
        For i = 1 To 5
            ' The table name is built from i, so i = 2 queries T522_LCI_原単位項目2.
            SQL = "SELECT 製品分類NO From T52" & i & "_LCI_原単位項目" & i
            RST = New ADODB.Recordset
            RST.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset _
                            , ADODB.LockTypeEnum.adLockOptimistic _
                            , ADODB.CommandTypeEnum.adCmdText)
            ' A table with any rows marks stage i as present and raises w_listcnt. For example, if
            ' only tables 1 and 3 have rows, flags 1 and 3 are set and w_listcnt ends at 1, giving
            ' a two-item array.
            If RST.RecordCount <> 0 Then
                Sale_flg(i) = True
                w_listcnt += 1
            End If
            RST.Close()
        Next

        ' No recordset is open at this point, because each check closes its own recordset inside
        ' the loop.
        If w_listcnt = -1 Then
            Return Nothing
        End If

        Dim w_list(w_listcnt) As ListPartItem

        ' Stage master rows are paired with the flags by their position in this ordered result
        ' (first row with flag 1, and so on), not by the value of 計上ステージNO.
        SQL = "SELECT 計上ステージNO,計上ステージ From TM_計上ステージ ORDER BY 計上ステージNO"
        RST = New ADODB.Recordset
        RST.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset _
                        , ADODB.LockTypeEnum.adLockOptimistic _
                        , ADODB.CommandTypeEnum.adCmdText)

        '新しいロジックに対応して再度、全面的に修正した。
        i = 1
        Sale_hyouji = 0
        ' Every master row is visited, but only flagged ones are added; Sale_hyouji is the next
        ' free slot. With flags 1 and 3, row 1 goes to w_list(0) and row 3 to w_list(1).
        Do Until RST.EOF
            If Sale_flg(i) = True Then
                w_list(Sale_hyouji) = New ListPartItem
                w_list(Sale_hyouji).Name = Null_Check(RST.Fields("計上ステージ"))
                ReDim w_list(Sale_hyouji).Value(0)
                w_list(Sale_hyouji).Value(0) = Null_Check(RST.Fields("計上ステージNO"))
                Sale_hyouji = Sale_hyouji + 1
            End If
            RST.MoveNext()
            i = i + 1
        Loop

        RST.Close()
        Return w_list
    End Function
    ''' <summary>
    ''' Works like LCI_計上コンボリスト作成, but a stage is present when its T62i_LCIA_LCI結果i table has rows.
    ''' </summary>
    Function LCIA_計上コンボリスト作成() As ListPartItem()
        Dim i As Integer
        Dim Sale_flg(6) As Boolean      '計上ステージ表示フラグ
        Dim Sale_hyouji As Integer      'リストに項目をセットするためのカウンタ

        For i = 1 To 5
            Sale_flg(i) = False
        Next i

        Dim SQL As String
        Dim RST As ADODB.Recordset
        Dim w_listcnt As Integer = -1
        For i = 1 To 5
            SQL = "SELECT 縦軸キー From T62" & i & "_LCIA_LCI結果" & i
            RST = New ADODB.Recordset
            RST.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset _
                            , ADODB.LockTypeEnum.adLockOptimistic _
                            , ADODB.CommandTypeEnum.adCmdText)
            If RST.RecordCount <> 0 Then
                Sale_flg(i) = True
                w_listcnt += 1
            End If
            RST.Close()
        Next

        If w_listcnt = -1 Then
            Return Nothing
        End If

        Dim w_list(w_listcnt) As ListPartItem

        SQL = "SELECT 計上ステージNO,計上ステージ From TM_計上ステージ ORDER BY 計上ステージNO"
        RST = New ADODB.Recordset
        RST.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset _
                        , ADODB.LockTypeEnum.adLockOptimistic _
                        , ADODB.CommandTypeEnum.adCmdText)

        '新しいロジックに対応して再度、全面的に修正した。
        i = 1
        Sale_hyouji = 0
        Do Until RST.EOF
            If Sale_flg(i) = True Then
                w_list(Sale_hyouji) = New ListPartItem
                w_list(Sale_hyouji).Name = Null_Check(RST.Fields("計上ステージ"))
                ReDim w_list(Sale_hyouji).Value(0)
                w_list(Sale_hyouji).Value(0) = Null_Check(RST.Fields("計上ステージNO"))
                Sale_hyouji = Sale_hyouji + 1
            End If
            RST.MoveNext()
            i = i + 1
        Loop

        RST.Close()
        Return w_list
    End Function
End Class
