''' <summary>
''' Reads and writes the logistics-sheet tables of the stage input screen through the shared
''' connection Publication.EcoMDB.Conect, building each SQL statement by string concatenation. The
''' search functions return recordsets opened keyset and optimistic, and the write functions run
''' Execute directly. Values for inserts and updates come from the controls and the F05_Grid_Buturyu
''' grid of the F03_ステージ用_物流 form passed in as p. Text goes through Publication._Q inside single
''' quotes, and numbers go through 数値リテラル so they are written with a '.' decimal separator. Each
''' grid row is saved with a group code, which buturyuget_class works out by scanning the rows above
''' it.
''' </summary>
Public Class C03_ステージ用_物流
    Inherits C03_内訳データ入力共通
    '---------------------------------------------------
    'ステージ用SELECT処理分（TT_物流シート）
    '---------------------------------------------------
#Region "TT_物流シート検索"
    ''' <summary>
    ''' Filters on the product class number and on 部組NO, and returns rows in 物流シート名称NO order. Gai_No
    ''' passes through CShort, so a non-numeric value or one outside the Short range throws before
    ''' any query is built.
    ''' </summary>
    Public Function TT_物流シート検索(ByRef Gai_No As String, ByRef Bukumi As String) As ADODB.Recordset
        Dim strSQL As String
        TT_物流シート検索 = New ADODB.Recordset
        'SQL文の作成(物流シートの検索)
        strSQL = "SELECT"
        strSQL = strSQL & " 物流シート名称,物流シート名称NO,中間保存フラグ"
        strSQL = strSQL & " FROM TT_物流シート"
        strSQL = strSQL & " WHERE"
        ' For example, a Gai_No of "12" becomes the unquoted literal 12.
        strSQL = strSQL & " 製品分類NO = " & CShort(Gai_No)
        strSQL = strSQL & " AND 部組NO = " & 数値リテラル(Bukumi)
        strSQL = strSQL & " ORDER BY 物流シート名称NO"

        'Recordset オブジェクトの生成
        TT_物流シート検索.Open(strSQL, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        Try
            TT_物流シート検索 = TT_物流シート検索

        Catch e As Exception
            MsgBox(e.ToString)
        End Try
    End Function

#End Region

#Region "TT_物流シート検索1(物流シート名称NOがある場合)"
    ''' <summary>
    ''' Returns only 影響種別 for one sheet number. There is no ORDER BY, so if several rows match,
    ''' their order is not fixed.
    ''' </summary>
    Public Function TT_物流シート検索1(ByRef Sheet_No As Integer) As ADODB.Recordset
        Dim strSQL As String
        TT_物流シート検索1 = New ADODB.Recordset
        'SQL文の作成(物流シートの検索)
        strSQL = "SELECT"
        strSQL = strSQL & " 影響種別 "
        strSQL = strSQL & " FROM TT_物流シート"
        strSQL = strSQL & " WHERE"
        strSQL = strSQL & " 物流シート名称NO = " & Sheet_No

        'Recordset オブジェクトの生成
        TT_物流シート検索1.Open(strSQL, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        Try
            TT_物流シート検索1 = TT_物流シート検索1

        Catch e As Exception
            MsgBox(e.ToString)
        End Try
    End Function

#End Region

#Region "条件テーブルの検索"
    ''' <summary>
    ''' Looks up a single condition row by 条件NO. TM_ステージ物流条件検索 below returns every row of the same
    ''' table in 条件NO order instead.
    ''' </summary>
    Function TM_ステージ物流条件(ByRef Jouken_Row As Integer) As ADODB.Recordset
        TM_ステージ物流条件 = New ADODB.Recordset
        Dim strSQL As String

        strSQL = "SELECT 大項目, 中項目, 名称単位"
        strSQL = strSQL & " FROM TM_ステージ物流条件"
        strSQL = strSQL & " WHERE 条件NO = " & Jouken_Row
        TM_ステージ物流条件.Open(strSQL, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        Try
            TM_ステージ物流条件 = TM_ステージ物流条件

        Catch e As Exception
            MsgBox(e.ToString)
        End Try
    End Function
#End Region

#Region "TM_ステージ物流条件検索 "
    ''----------------------------------------------------------------------------------------
    ''機能      :TM_ステージ物流条件検索処理
    ''
    ''返り値    :Recordset
    ''
    ''機能説明  :データベースを検索する。
    ''            
    ''備考      :なし
    ''
    ''----------------------------------------------------------------------------------------
    Function TM_ステージ物流条件検索() As ADODB.Recordset
        TM_ステージ物流条件検索 = New ADODB.Recordset
        Dim strSQL As String

        strSQL = " SELECT 大項目, 中項目, 名称単位"
        strSQL = strSQL & " FROM TM_ステージ物流条件"
        strSQL = strSQL & " ORDER BY 条件NO"

        TM_ステージ物流条件検索.Open(strSQL, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        Try
            TM_ステージ物流条件検索 = TM_ステージ物流条件検索

        Catch e As Exception
            MsgBox(e.ToString)
        End Try
    End Function
#End Region

#Region "登録済み物流用データ検索(TT_物流シート)"
    ''' <summary>
    ''' Inner join on 計上ステージNO, so a sheet whose stage number has no row in TM_計上ステージ returns no
    ''' record.
    ''' </summary>
    Public Function 登録済み物流用データ検索(ByRef Combo_None1 As Integer, ByRef Gai_No As String) As ADODB.Recordset
        登録済み物流用データ検索 = New ADODB.Recordset
        Dim strSQL As String
        'SQL文の作成
        strSQL = "SELECT"
        strSQL = strSQL & " TT_物流シート.計上ステージNO,TT_物流シート.ステージ説明"
        strSQL = strSQL & " From TM_計上ステージ,TT_物流シート"
        strSQL = strSQL & " WHERE"
        strSQL = strSQL & " TT_物流シート.製品分類NO = " & CShort(Gai_No) & " and"
        strSQL = strSQL & " TT_物流シート.物流シート名称NO = " & Combo_None1 & " and"
        strSQL = strSQL & " TT_物流シート.計上ステージNO = TM_計上ステージ.計上ステージNO "

        登録済み物流用データ検索.Open(strSQL, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        Try
            登録済み物流用データ検索 = 登録済み物流用データ検索

        Catch e As Exception
            MsgBox(e.ToString)
        End Try
    End Function
#End Region

#Region "TT_物流シート_物流データ検索"
    ''' <summary>
    ''' Returns the stored grid rows of one sheet ordered by 行番号. TT_物流シート_物流データ追加 writes 行番号 as
    ''' grid row index + 1, so this order follows the grid.
    ''' </summary>
    Public Function TT_物流シート_物流データ検索(ByRef Combo_None1 As Integer, ByRef Gai_No As String) As ADODB.Recordset
        Dim strSQL As String
        TT_物流シート_物流データ検索 = New ADODB.Recordset
        'SQL文の作成(物流データの検索)
        strSQL = " SELECT "
        strSQL = strSQL & " データ区分NO,"
        strSQL = strSQL & " 大項目,"
        strSQL = strSQL & " 中項目,"
        strSQL = strSQL & " 区分,"
        strSQL = strSQL & " 名称項目キー,"
        strSQL = strSQL & " 量,"
        strSQL = strSQL & " 個別説明,データ区分NO"
        strSQL = strSQL & " From "
        strSQL = strSQL & " TT_物流シート_物流データ"
        strSQL = strSQL & " WHERE"
        strSQL = strSQL & " 製品分類NO = " & CShort(Gai_No) & " AND "
        strSQL = strSQL & " 物流シート名称NO = " & Combo_None1
        strSQL = strSQL & " ORDER BY 行番号"

        'Recordset オブジェクトの生成
        TT_物流シート_物流データ検索.Open(strSQL, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        Try
            TT_物流シート_物流データ検索 = TT_物流シート_物流データ検索

        Catch e As Exception
            MsgBox(e.ToString)
        End Try
    End Function

#End Region

#Region "TT_ステージ用内訳概要 追加処理"
    Function TT_ステージ用内訳概要追加(ByRef c_T_flg As String, ByRef p As F03_ステージ用_物流)
        Dim strSQL As String

        ' The SELECT lists only literal values and has no FROM, so exactly one row is inserted.
        ' Date and month fields go through Publication._Y with no surrounding quotes, so _Y must
        ' produce the whole literal itself.
        strSQL = "INSERT INTO TT_ステージ用内訳概要 ( 製品分類NO, 実施者名, 記入完了日, 報告場所名, 調査期間, 開始月, 終了月,中間保存フラグ )"
        strSQL = strSQL & " SELECT "
        strSQL = strSQL & CStr(CShort(p.Product_Data.Gai_No)) & ","
        strSQL = strSQL & "'" & Publication._Q(p.F03_Text_実施者.Text) & "',"
        strSQL = strSQL & Publication._Y(p.F03_Text_記入完了日.Text) & ","
        strSQL = strSQL & "'" & Publication._Q(p.F03_Text_報告場所.Text) & "',"
        strSQL = strSQL & "'" & Publication._Q(p.F03_Text_調査年度.Text) & "',"
        strSQL = strSQL & Publication._Y(p.F03_Text_開始月.Text) & ","
        strSQL = strSQL & Publication._Y(p.F03_Text_終了月.Text) & ","
        ' The flag arrives as a string and is converted by 数値リテラル. Non-numeric text throws there.
        strSQL = strSQL & 数値リテラル(c_T_flg)

        Publication.EcoMDB.Conect.Execute(strSQL)

    End Function
#End Region

#Region "T_ステージ用内訳概要更新処理"
    '----------------------------------------------------------------------------------------
    '機能       T_ステージ用内訳概要 更新処理
    '               更新内容
    '                    実施者名              = 画面の調査実施者
    '                    記入完了日            = 画面の記入完了日
    '                    報告場所名            = 画面の報告場所
    '                    調査期間              = 画面の調査年度
    '                    開始月                = 画面の開始月
    '                    終了月                = 画面の終了月
    '                    中間保存フラグ        = 引数の中間保存フラグ
    '              
    '引数       C_T_flg : 中間保存フラグ
    '           p       : 入力画面
    '備考       なし
    '----------------------------------------------------------------------------------------

    Function TT_ステージ用内訳概要更新(ByRef C_T_flg As Integer, ByRef p As F03_ステージ用_物流)

        ' Fills the same columns as TT_ステージ用内訳概要追加, from the same controls.
        Dim strSQL As String

        strSQL = "UPDATE TT_ステージ用内訳概要"
        strSQL = strSQL & " SET 実施者名 = '" & Publication._Q(p.F03_Text_実施者.Text) & "',"
        strSQL = strSQL & " 記入完了日 = " & Publication._Y(p.F03_Text_記入完了日.Text) & ","
        strSQL = strSQL & " 報告場所名 = '" & Publication._Q(p.F03_Text_報告場所.Text) & "',"
        strSQL = strSQL & " 調査期間 = '" & Publication._Q(p.F03_Text_調査年度.Text) & "',"
        strSQL = strSQL & " 開始月 = " & Publication._Y(p.F03_Text_開始月.Text) & ","
        strSQL = strSQL & " 終了月 = " & Publication._Y(p.F03_Text_終了月.Text) & ","
        ' Here the flag is an Integer and is concatenated without conversion.
        strSQL = strSQL & " 中間保存フラグ = " & C_T_flg
        strSQL = strSQL & " WHERE"
        ' The WHERE clause uses only the product class, so every row of that product is updated.
        strSQL = strSQL & " 製品分類NO = " & CStr(CShort(p.Product_Data.Gai_No))

        Publication.EcoMDB.Conect.Execute(strSQL)


    End Function
#End Region

#Region "TT_物流シート更新"
    '----------------------------------------------------------------------------------------
    '機能       物流シート 更新処理
    '               更新内容
    '                   
    '                    物流シート名          = 引数の物流シート名
    '                    計上ステージ          = 引数の計上ステージNO
    '                    部組                  = 画面の部組
    '                    影響種別              = 画面の影響種別
    '                    PC名　　              = 暫定的にコンピューター名を設定する
    '                    更新日時　　          = 現在の日時を設定
    '              
    '引数       p : 入力画面
    '備考       なし
    '----------------------------------------------------------------------------------------
    Function TT_物流シート更新(ByRef Sheet_NO As Integer, ByRef C_flg As Integer, ByRef Sheet_Name As String, ByRef keijou_no As Integer, ByRef p As F03_ステージ用_物流)

        ' Only the row with the given sheet number changes. Its new name and stage number come
        ' from the arguments, and its 部組 and 影響種別 come from the form.
        Dim strSQL As String
        strSQL = "UPDATE TT_物流シート SET "
        strSQL = strSQL & " 物流シート名称 = '" & Publication._Q(Sheet_Name) & "',"
        strSQL = strSQL & " 計上ステージNO = " & keijou_no & ","
        ' Every call through this method sets 新規シートフラグ to 1.
        strSQL = strSQL & " 新規シートフラグ = 1,"
        strSQL = strSQL & " 中間保存フラグ = " & C_flg & ","
        ' Reads SelectedItem.Value, so a 部組 must be selected in the combo; if none is,
        ' SelectedItem is Nothing and this line throws.
        strSQL = strSQL & " 部組NO = '" & Publication._Q(CStr(p.F03_Combo_部組名称.SelectedItem.Value)) & "',"
        strSQL = strSQL & " 影響種別 = '" & Publication._Q(CStr(p.F03_Combo_影響種別.Text)) & "',"
        strSQL = strSQL & " PC名 = '" & Publication.GetComputerName() & "',"
        ' The invariant culture keeps '/' and ':' as separators whatever the machine locale. The
        ' value is stored as quoted text.
        strSQL = strSQL & " 更新日時 = '" & Now.ToString("yyyy/MM/dd HH:mm:ss", System.Globalization.DateTimeFormatInfo.InvariantInfo) & "'"
        strSQL = strSQL & " WHERE 物流シート名称NO = " & Sheet_NO

        Publication.EcoMDB.Conect.Execute(strSQL)


    End Function

#End Region

#Region "TT_物流シート_物流データ削除"
    ''' <summary>
    ''' Removes every grid row stored for the sheet. TT_物流シート_物流データ追加 inserts without removing
    ''' existing rows, so clearing a sheet's old rows is left to this method.
    ''' </summary>
    Public Function TT_物流シート_物流データ削除(ByRef Sheet_NO As Integer)
        Dim strSQL As String
        strSQL = "DELETE *"
        strSQL = strSQL & " FROM TT_物流シート_物流データ"
        strSQL = strSQL & " WHERE"
        strSQL = strSQL & " 物流シート名称NO = " & Sheet_NO
        Publication.EcoMDB.Conect.Execute(strSQL)

    End Function
#End Region

#Region "TT_物流シート_物流データ追加処理"
    Public Function TT_物流シート_物流データ追加(ByRef Sheet_NO As Integer, ByRef p As F03_ステージ用_物流)
        Dim gyou As Integer
        Dim strSQL As String
        ' Skips rows 0 and 1 and the last row. For example, a Count of 10 saves rows 2 through 8,
        ' and a Count of 3 or less saves nothing.
        For gyou = 2 To p.F05_Grid_Buturyu.Rows.Count - 2
            'データ追加処理
            strSQL = "INSERT INTO TT_物流シート_物流データ"
            strSQL = strSQL & " (製品分類NO,物流シート名称NO,グループコード,行番号,データ区分NO,大項目,中項目,区分,名称項目キー,量,個別説明)"
            strSQL = strSQL & " VALUES ("
            strSQL = strSQL & CStr(CShort(p.Product_Data.Gai_No)) & ","
            strSQL = strSQL & CStr(Sheet_NO) & ","
            ' buturyuget_class returns 0 to 5. The group code is 1 when no 条件 row appears within
            ' the current row and the four above it (result 0), or when one sits exactly four rows
            ' above (result 1). Every other result gives 0.
            If (buturyuget_class(gyou, p) = 1) Or (buturyuget_class(gyou, p) = 0) Then
                strSQL = strSQL & "1" & ","
            Else
                strSQL = strSQL & "0" & ","
            End If
            ' 行番号 is stored one higher than the grid index, so grid row 2 is stored as 3.
            strSQL = strSQL & CStr(gyou + 1) & ","
            ' Column 10 maps to データ区分NO, and an empty cell is stored as 0. Columns 3 and 4 map to
            ' 大項目 and 中項目. Column 8 maps to 区分, again with empty stored as 0, and column 9 maps to
            ' 名称項目キー.
            If (p.F05_Grid_Buturyu.GetData(gyou, 10) = "") Then
                strSQL = strSQL & "0" & ","
            Else
                strSQL = strSQL & 数値リテラル(p.F05_Grid_Buturyu.GetData(gyou, 10)) & ","
            End If
            strSQL = strSQL & "'" & Publication._Q(CStr(p.F05_Grid_Buturyu.GetData(gyou, 3))) & "',"
            strSQL = strSQL & "'" & Publication._Q(CStr(p.F05_Grid_Buturyu.GetData(gyou, 4))) & "',"
            If (p.F05_Grid_Buturyu.GetData(gyou, 8) = "") Then
                strSQL = strSQL & "0" & ","
            Else
                strSQL = strSQL & 数値リテラル(p.F05_Grid_Buturyu.GetData(gyou, 8)) & ","
            End If
            strSQL = strSQL & "'" & Publication._Q(CStr(p.F05_Grid_Buturyu.GetData(gyou, 9))) & "',"
            ' The amount in column 6 is passed through Publication._StyleStage and then _I, and is
            ' written unquoted. Column 7 supplies 個別説明.
            strSQL = strSQL & Publication._I(Publication._StyleStage(p.F05_Grid_Buturyu.GetData(gyou, 6))) & ","
            strSQL = strSQL & "'" & Publication._Q(CStr(p.F05_Grid_Buturyu.GetData(gyou, 7))) & "')"

            Publication.EcoMDB.Conect.Execute(strSQL)
        Next


    End Function
#End Region

#Region "データ区分取得処理"
    ''' <summary>
    ''' Scans upward from GYO_NOW, checking at most five rows (GYO_NOW down to GYO_NOW-4) for "条件"
    ''' in column 2. It returns 5 minus the distance to that row, or 0 if none is found. For
    ''' example, with GYO_NOW 9 and 条件 at row 7, i is 2 and the result is 3.
    ''' </summary>
    Function buturyuget_class(ByRef GYO_NOW As Integer, ByRef p As F03_ステージ用_物流) As Integer
        Dim i As Integer = 0
        Dim GYOBAN_MAX As Integer = 5
        Dim flg As Boolean = False
        While True
            ' Also stops before looking above row 2, the first row the insert loop saves. So at
            ' GYO_NOW 3, only rows 3 and 2 are checked.
            If i = 5 Or (GYO_NOW - i) < 2 Then
                Exit While

            End If
            If (p.F05_Grid_Buturyu.GetData(GYO_NOW - i, 2)) = "条件" Then
                flg = True
                Exit While

            End If
            i = i + 1
            GYOBAN_MAX = GYOBAN_MAX - 1

        End While
        If flg = True Then
            Return GYOBAN_MAX
        Else
            Return 0
        End If
    End Function
#End Region

#Region "TT_物流シート削除"
    ''' <summary>
    ''' Deletes only the sheet's header row in TT_物流シート. Its grid rows are removed by
    ''' TT_物流シート_物流データ削除. The string key must be numeric, or 数値リテラル throws.
    ''' </summary>
    Function TT_物流シート削除(ByRef Combo_None1 As String)
        Dim strSQL As String
        strSQL = "DELETE *"
        strSQL = strSQL & " FROM TT_物流シート"
        strSQL = strSQL & " WHERE"
        strSQL = strSQL & " 物流シート名称NO = " & 数値リテラル(Combo_None1)
        Publication.EcoMDB.Conect.Execute(strSQL)

    End Function
#End Region

#Region "数値リテラル変換"
    ''' <summary>
    ''' Parses with the current culture and prints with the invariant one, so under a comma-decimal
    ''' culture "1,5" becomes "1.5". A Nothing value gives "0", while empty or non-numeric text
    ''' throws FormatException.
    ''' </summary>
    Private Function 数値リテラル(ByVal value As Object) As String
        Return Convert.ToDecimal(value, System.Globalization.CultureInfo.CurrentCulture).ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function
#End Region

End Class
