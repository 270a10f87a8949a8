' Imports a CSV file into whichever F03 form tab it belongs to: product composition, manufacturing
' site, or one of four stage grids (logistics, use, disposal, recycling). The marker in the first
' cell (row 1, column 1) picks the layout. Csvデータ取込_Main loads the file into Csv_data, checks that
' the marker matches the selected tab, and copies the values into an Excel range (Csv_data_Copy).
' The per-layout check then colours bad cells in that range through エラーテーブル作成, which also counts
' them in err_cnt and flags them in Err_Code. When errors exist, the F20 dialog lets the user
' cancel, load the data into the grids anyway, or export the coloured sheet. Loading calls the
' matching データセット routine, which writes Csv_data into the form grids and uses master-table lookups
' (TM_*) to fill hidden codes, sometimes inserting master rows.
Partial Public Class C03_Csvデータ取込

    '| フォーム
    ''' <summary>
    ''' F03_製品用
    ''' </summary>
    Public clsF03_製品用 As F03_製品用
    ''' <summary>
    ''' F03_ステージ_使用
    ''' </summary>
    Public clsF03_ステージ用_使用 As F03_ステージ_使用
    ''' <summary>
    ''' F03_製造サイト用
    ''' </summary>
    Public clsF03_製造サイト用 As F03_製造サイト用
    ''' <summary>
    ''' F03_ステージ用_物流
    ''' </summary>
    Public clsF03_ステージ用_物流 As F03_ステージ用_物流
    ''' <summary>
    ''' F03_ステージ用_廃棄
    ''' </summary>
    Public clsF03_ステージ用_廃棄 As F03_ステージ用_廃棄
    ''' <summary>
    ''' F03_ステージ用_リサイクル
    ''' </summary>
    Public clsF03_ステージ用_リサイクル As F03_ステージ用_リサイクル

    '| モジュール
    ''' <summary>
    ''' C03_Csvデータリスト情報チェック
    ''' </summary>
    Private DataCheck As New C03_Csvデータリスト情報チェック

    '| 内部変数
    ''' <summary>
    ''' CSV取得データ
    ''' </summary>
    Private Csv_data(,) As Object = Nothing
    ''' <summary>
    ''' CSV取得データ行数
    ''' </summary>
    Private Cell_Rows As Integer
    ''' <summary>
    ''' CSV取得データ列数
    ''' </summary>
    Private Cell_Cols As Integer
    ''' <summary>
    ''' 取得データのCopy
    ''' </summary>
    Private Csv_data_Copy As Excel.Range
    ''' <summary>
    ''' エラーデータテーブル
    ''' </summary>
    ''' <remarks>検索、置換、削除、追加、エラーなし</remarks>
    Private Err_data(,) As Integer
    ''' <summary>
    ''' エラー件数
    ''' </summary>
    Private err_cnt As Integer
    ''' <summary>
    ''' エラー表示配列
    ''' </summary>
    Private Err_Code(5) As Boolean
    ''' <summary>
    ''' 原単位区分
    ''' </summary>
    Private Grid_007_Kubun As String
    ''' <summary>
    ''' 原単位キー
    ''' </summary>
    Private Grid_007_Key As String
    ''' <summary>
    ''' インベントリーコード
    ''' </summary>
    Private kakushi_mesyo_code As String
    ''' <summary>
    ''' インベントリー区分
    ''' </summary>
    Private kakushi_kubun As String

    '#################################################################################################################
    '|
    '|  機能        Main処理
    '|
    '#################################################################################################################
    ''' <summary>
    ''' Csvデータ取込_Main処理
    ''' </summary>
    ''' <param name="SelectedTabName">取込タブ名称</param>
    ''' <param name="FileName">CSVファイル名称</param>
    Public Sub Csvデータ取込_Main(ByRef SelectedTabName As String, ByRef FileName As String)
        'CSVデータ取込
        Dim clsCSVIN As New C03_CSVインポート(FileName)

        ' Csv_data is indexed (row, column) from 1 up to these two counts. Every loop in this
        ' class relies on that. The importer is disposed right after the copy, so all later work
        ' uses this in-memory array.
        Cell_Rows = clsCSVIN.GetRows                                '- CSV総数の取得
        Cell_Cols = clsCSVIN.GetCols                                '- CSV総数の取得
        Csv_data = clsCSVIN.Getdata                                 '- CSVデータを移し変え(行列反転)
        clsCSVIN.Dispose()

        '選択タブチェック
        If Not 取込カテゴリチェック(SelectedTabName) Then
            ' The message ends the import before anything is cleaned, checked or written, so a
            ' file whose marker does not match the selected tab leaves the grids and the database
            ' untouched.
            EMsg.Eco_MsgBox_Cri("取込カテゴリが確認できません。" & vbLf & "インポートするCSVデータを確認してください。")
            Exit Sub
        End If

        ' Cell_Rows counts every CSV line, comment and header rows included, so this prompt
        ' appears from 1,000 lines upward even if fewer are data. Answering No stops before any
        ' conversion.
        If Not Cell_Rows <= 999 Then
            Dim Ret As DialogResult
            Ret = EMsg.Eco_MsgBox_Que("CSVデータが1,000件を超えています。" & vbLf _
                    & "1,000件以内に分散して取込することを推奨いたします。" & vbLf _
                    & "『はい』：続行、『いいえ』：中止")
            If Ret = DialogResult.No Then
                Exit Sub
            End If
        End If
        ' An empty first cell counts as the product layout here, in 取込カテゴリチェック and in both Select
        ' Case blocks below. For that layout the sheet's existing rows are taken as Rows.Count - 2
        ' and added to the CSV line count. For example, a 502-row grid plus a 600-line file gives
        ' 500 + 600 = 1,100, which is over 999, so the user is asked again.
        If (Csv_data(1, 1) = "＃製品用" Or Csv_data(1, 1) = "") Then
            If (clsF03_製品用.F03_Grid_構成部品情報.Rows.Count - 2) + Cell_Rows > 999 Then
                Dim Ret As DialogResult
                Ret = EMsg.Eco_MsgBox_Que("CSVデータを取込と、" _
                        & "シート内のデータが1,000件を超えてしまいます。" & vbLf _
                        & "又は既存データが1,000件を超えています。" & vbLf _
                        & " 別シートに分けて登録することを推奨いたします。" & vbLf _
                        & "『はい』：続行、『いいえ』：中止")
                If Ret = DialogResult.No Then
                    Exit Sub
                End If
            End If
        End If

        '特殊文字チェック
        禁止文字変換()

        ' The second importer, created with an empty file name, supplies an Excel range the size
        ' of the CSV, and the cleaned values are copied into it. It must exist before the check
        ' routines run, because エラーテーブル作成 colours its cells. It is also the sheet shown when the
        ' user chooses Excel output.
        Dim clsTotal As New C03_CSVインポート("")                       'Excel出力検証値用
        Csv_data_Copy = clsTotal.GetCellsRanges(Cell_Rows, Cell_Cols)
        Csv_data_Copy.Value2 = Csv_data

        'データチェック処理
        Select Case Csv_data(1, 1)
            ' Each check routine returns True only for a structural failure that makes the file
            ' unusable, and the import then ends. Cell-level problems return False. They only
            ' raise err_cnt and mark cells, and are handled by the dialog below.
            Case "＃製品用", ""                                 '製品用使用データ入力チェック処理

                If 製品用入力データチェック() = True Then                                                 '入力チェック処理
                    '入力データエラーの場合処理
                    clsTotal.Dispose()                          'Excel出力検証値用 解放

                    Exit Sub
                End If

            Case "＃製造サイト用"                            '製造サイト用使用データ入力チェック処理

                If 製造サイト用入力データチェック() = True Then
                    '入力データエラーの場合処理
                    clsTotal.Dispose()                          'Excel出力検証値用 解放

                    Exit Sub
                End If

            Case "＃ステージ用物流", "＃ステージ用使用", "＃ステージ用廃棄", "＃ステージ用リサイクル"

                If ステージ用入力データチェック() = True Then        'ステージ用入力データチェック
                    '入力データエラーの場合処理
                    clsTotal.Dispose()                          'Excel出力検証値用 解放

                    Exit Sub
                End If

        End Select

        ' Form20_Ret starts as "Form", so when no cell was marked the dialog is skipped and the
        ' data goes straight into the grids.
        Dim clsF20 As F20_入力データエラー
        Dim Form20_Ret As String = "Form"
        If err_cnt > 0 Then
            clsF20 = New F20_入力データエラー

            ' The dialog receives the count and the five kind flags built up by エラーテーブル作成.
            ' Form_Out_Flg is primed with 0 and afterwards holds the user's choice, which the
            ' Select Case below compares as text.
            clsF20.err_cnt = err_cnt
            clsF20.Err_Code = Err_Code

            clsF20.Form_Out_Flg = 0
            clsF20.ShowDialog()
            System.Windows.Forms.Application.DoEvents()    '画面再描写
            '戻り値受取
            Form20_Ret = clsF20.Form_Out_Flg
        End If


        '応答チェック処理
        '中止 =======================================================================================
        Select Case Form20_Ret
            ' Cancel only releases the Excel helper; no grid or database change has been made at
            ' this point.
            Case "CHANCEL"
                clsTotal.Dispose()                      'Excel出力検証値用 解放

                'エラー箇所のマーキングされたタブに表示 "Form" ==========================================
            Case "Form"
                ' Cells marked during checking were blanked in Csv_data, so on this path the grids
                ' receive empty text in those positions rather than the rejected values.
                clsTotal.Dispose()                      'Excel出力検証値用 解放
                Select Case Csv_data(1, 1)
                    Case "＃製品用", ""                     '製品用使用データ入力チェック処理
                        製品用入力データセット()

                    Case "＃製造サイト用"                   '製造サイト用使用データ入力チェック処理
                        製造サイト用入力データセット()

                    ' The numbers 1 to 4 passed to ステージ用データセット choose its per-row check and
                    ' finishing calls, so each must be paired with the grid of the same form, as
                    ' written here.
                    Case "＃ステージ用物流"
                        ステージ用データセット(1, clsF03_ステージ用_物流.F05_Grid_Buturyu)

                    Case "＃ステージ用使用"
                        ステージ用データセット(2, clsF03_ステージ用_使用.F06_Grid_list)

                    Case "＃ステージ用廃棄"
                        ステージ用データセット(3, clsF03_ステージ用_廃棄.F07_Grid_list)

                    Case "＃ステージ用リサイクル"
                        ステージ用データセット(4, clsF03_ステージ用_リサイクル.F08_Grid_list)

                End Select

            ' This path shows the coloured copy for the user to inspect or save; the grids are not
            ' changed.
            Case "Excel"
                EMsg.Eco_MsgBox_Inf("エラー箇所の詳細を表示致します。必要であれば保存してください。")
                clsTotal.Xls_Out()                      'Excel出力検証値用 Excel出力

        End Select

        ' clsF20 is only created when errors were found, so it stays Nothing otherwise.
        If Not clsF20 Is Nothing Then
            clsF20.Dispose()
        End If
    End Sub

    '#################################################################################################################
    '|
    '|  機能         タブチェック　処理
    '|
    '#################################################################################################################
    ''' <summary>
    ''' 選択タブチェック　処理
    ''' </summary>
    ''' <param name="Tab_Name">選択されたタブの名称</param>
    ''' <returns>True：選択カテゴリより始めるCSV
    '''          False：選択カテゴリャも始まるCSV</returns>
    Private Function 取込カテゴリチェック(ByRef Tab_Name As String) As Boolean
        ' With no data loaded, no tab can match.
        If IsNothing(Csv_data) = True Then Return False
        ' Each tab name accepts exactly one first-cell marker. The product tab is the only one
        ' that also accepts an empty cell. Any other tab name, or a marker that does not match,
        ' falls through to False.
        Select Case Tab_Name
            Case "F03_製品用_Page"
                If Csv_data(1, 1) = "＃製品用" Or Csv_data(1, 1) = "" Then
                    Return True
                End If
            Case "F03_製造サイト用_Page"
                If Csv_data(1, 1) = "＃製造サイト用" Then
                    Return True
                End If
            Case "F03_ステージ_物流_Page"
                If Csv_data(1, 1) = "＃ステージ用物流" Then
                    Return True
                End If
            Case "F03_ステージ_使用_Page"
                If Csv_data(1, 1) = "＃ステージ用使用" Then
                    Return True
                End If
            Case "F03_ステージ_廃棄_Page"
                If Csv_data(1, 1) = "＃ステージ用廃棄" Then
                    Return True
                End If
            Case "F03_ステージ_リサイクル_Page"
                If Csv_data(1, 1) = "＃ステージ用リサイクル" Then
                    Return True
                End If
        End Select
        Return False
    End Function

    '#################################################################################################################
    '|
    '|  機能        禁止文字列置換
    '|
    '#################################################################################################################
    ''' <summary>
    ''' CSVデータ中の禁止文字を変換する
    ''' </summary>
    Private Sub 禁止文字変換()
        Dim i As Integer
        Dim j As Integer

        ' Removes only the CR+LF pair inside each cell. For example, "ab" & vbCrLf & "cd" becomes
        ' "abcd", while a lone CR or LF stays. Cells that are Nothing are left as Nothing, and the
        ' check routines handle them.
        For i = 1 To Cell_Rows
            For j = 1 To Cell_Cols
                If Not Csv_data(i, j) Is Nothing Then
                    Csv_data(i, j) = Replace(Csv_data(i, j), vbCrLf, "") '復帰改行
                End If
            Next
        Next
    End Sub

    '#################################################################################################################
    '|
    '|      製品用入力データチェック処理
    '|
    '#################################################################################################################
    ''' <summary>
    ''' 入力データをチェックして
    ''' </summary>
    Private Function 製品用入力データチェック() As Boolean
        Dim i, j As Integer
        Dim cmt_row As Integer = 0
        Dim k As Integer = 0
        Dim hit As String = ""

        ' The minimum shape is three lines (two header rows and one data row when there is no
        ' comment row) and seven fixed columns; material columns start at column 8.
        If Cell_Rows < 3 Then
            MsgBox("選択したファイルのデータが不正です。行数が不足しています。")
            Return True
        End If
        If Cell_Cols < 7 Then
            MsgBox("選択したファイルのデータが不正です。列数が不足しています。")
            Return True
        End If

        'データチェック処理
        Do
            ' Scans the leading comment rows, which start with a full- or half-width "#", to find
            ' the first data row. Each comment row adds 1; the first other row adds 4 if any
            ' comment was seen, otherwise 3. Example: "＃製品用" in row 1 gives 1 + 4 = 5, so the
            ' header rows are 2, 3 and 4. With no comment row the result is 0 + 3 = 3, with header
            ' rows 1 and 2.
            j = j + 1
            If Not Csv_data(j, 1) Is Nothing Then
                If Csv_data(j, 1).StartsWith("＃") Or Csv_data(j, 1).StartsWith("#") Then
                    cmt_row = cmt_row + 1
                    hit = "新"
                Else

                    If hit = "新" Then
                        cmt_row = cmt_row + 4
                    Else
                        cmt_row = cmt_row + 3
                    End If

                    Exit Do
                End If
            Else

                If hit = "新" Then
                    cmt_row = cmt_row + 4
                Else
                    cmt_row = cmt_row + 3
                End If

                Exit Do
            End If
        Loop

        ''エラーの行毎取消
        For j = cmt_row To Cell_Rows
            ' A comment marker appearing again among the data rows is treated as a malformed file
            ' and stops the import.
            If (Not Csv_data(j, 1) Is Nothing) Then
                If CStr(Csv_data(j, 1)).StartsWith("＃") Or CStr(Csv_data(j, 1)).StartsWith("#") Then
                    MsgBox("コメント行が混在しています。")
                    Return True
                End If
            End If

            ' Columns 1 to 7 are the fixed part columns, and each is checked by its position.
            ' Because エラーテーブル作成 blanks every cell it marks, a column 3 flagged earlier in the row
            ' reads as "" in the column 6 and column 7 tests.
            For i = 1 To 7
                If (Not Csv_data(j, i) Is Nothing) Then

                    Select Case i
                        Case 1
                            ' Text longer than 30 characters in the name columns (1, 2 and 4) is
                            ' marked as over-length (kind 5).
                            If Csv_data(j, 1).ToString().Length > 30 Then
                                エラーテーブル作成(j, 1, 5)
                            End If
                        Case 2
                            If Csv_data(j, 2).ToString().Length > 30 Then
                                エラーテーブル作成(j, 2, 5)   '１ 0020．範囲指定
                            End If
                        Case 3
                            ' Column 3 must match an entry of the pipe-separated list held by the
                            ' form, compared after trimming; otherwise it is marked as kind 4.
                            If Not コンボ名称取得(clsF03_製品用.G_F03_BuhinKeitai_List, Csv_data(j, 3)) = True Then
                                エラーテーブル作成(j, 3, 4)
                            End If
                        Case 4
                            If Csv_data(j, 4).ToString().Length > 30 Then
                                エラーテーブル作成(j, 4, 5)
                            End If
                        Case 5
                            ' The quantity column must pass IsNumeric; a present but non-numeric
                            ' value is marked as kind 3.
                            If IsNumeric(Csv_data(j, i)) = False Then
                                エラーテーブル作成(j, i, 3)
                            End If
                        Case 6
                            ' When column 3 is exactly "部品等A", column 6 must be empty. Otherwise
                            ' both cells are marked as a combination error (kind 2). In all other
                            ' cases the text must resolve to a process code through DataCheck, and
                            ' an empty code is marked as kind 4.
                            If Csv_data(j, 3).ToString = "部品等A" And Not (Csv_data(j, 6).ToString = "") Then
                                エラーテーブル作成(j, 3, 2)

                                エラーテーブル作成(j, 6, 2)
                            Else
                                If DataCheck.コード取得(Csv_data(j, 6).ToString, C03_Csvデータリスト情報チェック.取得種別.kakou) = "" Then
                                    エラーテーブル作成(j, 6, 4)
                                End If
                            End If

                            ' A value that is not in the form's process list is cleared without
                            ' being marked, so it is dropped silently even if DataCheck resolved a
                            ' code for it.
                            If コンボ名称取得(clsF03_製品用.G_F03_KakouKeitai_List, Csv_data(j, 6)) = True Then
                            Else
                                Csv_data(j, 6) = ""
                            End If

                        Case 7
                            ' Same rule as column 6, applied to the assembly column and the
                            ' assembly code type.
                            If Csv_data(j, 3).ToString = "部品等A" And Not (Csv_data(j, 7).ToString = "") Then
                                エラーテーブル作成(j, 3, 2)
                                エラーテーブル作成(j, 7, 2)
                            Else
                                If DataCheck.コード取得(Csv_data(j, 7).ToString, C03_Csvデータリスト情報チェック.取得種別.kumitate) = "" Then
                                    エラーテーブル作成(j, 7, 4)
                                End If
                            End If

                            ' As for column 6, a value missing from the assembly list is emptied
                            ' without adding to err_cnt.
                            If コンボ名称取得(clsF03_製品用.G_F03_KumiKeitai_List, Csv_data(j, 7)) = True Then
                            Else
                                Csv_data(j, 7) = ""
                            End If
                    End Select
                Else
                    ' Nothing cells in the fixed columns become "", so the ToString calls here and
                    ' in 製品用入力データセット always have a value to work on.
                    Csv_data(j, i) = ""
                End If
            Next

        Next

        ' The row directly above the data holds one material name per column from 8 on. Each name
        ' must be non-empty and known to 名称単位存在ﾁｪｯｸ, which queries three master tables.
        j = cmt_row - 1
        For i = 8 To Cell_Cols
            If Csv_data(j, i) Is Nothing Then
                エラーテーブル作成(j, i, 1)
            ElseIf Csv_data(j, i).ToString() = "" Then
                エラーテーブル作成(j, i, 1)
            ElseIf 名称単位存在ﾁｪｯｸ(Csv_data(j, i)) = False Then
                エラーテーブル作成(j, i, 4)
            End If
        Next

        ' Material quantities must be numeric, but cells that are Nothing are allowed and leave
        ' that quantity unset.
        For j = cmt_row To Cell_Rows
            For i = 8 To Cell_Cols
                If Not Csv_data(j, i) Is Nothing Then
                    If IsNumeric(Csv_data(j, i)) = False Then
                        エラーテーブル作成(j, i, 3)
                    End If
                End If
            Next
        Next

        ' With comment rows there are two more header rows: item names at cmt_row - 3 and units at
        ' cmt_row - 2. For cmt_row 5 these are rows 2 and 3. Both must be non-empty and at most 30
        ' characters long.
        If hit = "新" Then
            j = cmt_row - 3
            For i = 8 To Cell_Cols
                If Csv_data(j, i) Is Nothing Then
                    エラーテーブル作成(j, i, 1)
                ElseIf Csv_data(j, i).ToString() = "" Then
                    エラーテーブル作成(j, i, 1)
                Else
                    If (Csv_data(j, i).ToString().Length) > 30 Then
                        エラーテーブル作成(j, i, 5)
                    End If
                End If
                If Csv_data(j + 1, i) Is Nothing Then
                    エラーテーブル作成(j + 1, i, 1)
                ElseIf Csv_data(j + 1, i).ToString() = "" Then
                    エラーテーブル作成(j + 1, i, 1)
                Else
                    If (Csv_data(j + 1, i).ToString().Length) > 30 Then
                        エラーテーブル作成(j + 1, i, 5)
                    End If
                End If
            Next
        Else
            ' Without comment rows only the name row exists, at cmt_row - 2. For cmt_row 3 that is
            ' row 1. No unit row is checked.
            j = cmt_row - 2
            For i = 8 To Cell_Cols
                If Csv_data(j, i) Is Nothing Then
                    エラーテーブル作成(j, i, 1)
                ElseIf Csv_data(j, i).ToString() = "" Then
                    エラーテーブル作成(j, i, 1)
                Else
                    If (Csv_data(j, i).ToString().Length) > 30 Then
                        エラーテーブル作成(j, i, 5)
                    End If
                End If
            Next
        End If

        '戻り値False=データ格納可　
        Return False

    End Function

    '#*************************************************************************************************************************************************
    '|
    '|      エラーテーブル作成（マーキング）
    '|
    '#*************************************************************************************************************************************************
    ''' <summary>
    ''' マーキングされるエラー内容よりカラー設定
    ''' </summary>
    ''' <param name="x">Y座標</param>
    ''' <param name="y">X座標</param>
    ''' <param name="Err_Code1">エラー内容</param>
    ''' <remarks>1=スペース
    ''' 　　　　　2=「部品等A」列区分の組み合わせがエラー
    ''' 　　　　　3=数字 Err_Code + Csv_data(i, k)が異なる場合
    ''' 　　　　　4=Errors_code + Csv_data(i, k)がエラーの場合
    ''' 　　　　　5=30byte over</remarks>
    Private Sub エラーテーブル作成(ByRef x As Integer, ByRef y As Integer, ByRef Err_Code1 As Integer)
        ' Every call counts as one error, even when the same cell is marked twice (a kind-2
        ' combination marks column 3 again for each of columns 6 and 7). The count goes to the
        ' dialog.
        err_cnt = err_cnt + 1
        ' x is the row and y is the column in both Csv_data_Copy and Csv_data. Each kind sets its
        ' own colour and Err_Code slot 1 to 5. A code outside 1 to 5 is still counted and blanked,
        ' but it is not coloured or flagged.
        Select Case Err_Code1
            Case 1
                Csv_data_Copy(x, y).Interior.ColorIndex = 3 '名称赤

                Err_Code(1) = True
            Case 2
                Csv_data_Copy(x, y).Interior.ColorIndex = 4 '片キー背景緑
                Err_Code(2) = True
            Case 3
                Csv_data_Copy(x, y).Interior.ColorIndex = 8 '水色
                Err_Code(3) = True
            Case 4
                Csv_data_Copy(x, y).Interior.ColorIndex = 6 '全キー背景黄 
                Err_Code(4) = True
            Case 5
                Csv_data_Copy(x, y).Interior.ColorIndex = 46 '薄オレンジ
                Err_Code(5) = True
        End Select
        ' Blanking the value means the grids receive "" in place of the rejected text if the user
        ' chooses to load anyway. Later checks in the same row also see the blank.
        Csv_data(x, y) = ""
    End Sub

    '#################################################################################################################
    '|
    '|  機能        工程入力区分に関わらず既存データを検索 HIT=True
    '|
    '#################################################################################################################
    ''' <summary>
    ''' コンボ名称チェック
    ''' </summary>
    ''' <param name="ComboList">コンボデータ検索配列</param>
    ''' <param name="Editor_Text">入力データ</param>
    ''' <returns>True：既存データにHIT
    '''          False：既存データにヒットせず</returns>
    Private Function コンボ名称取得(ByRef ComboList As String, ByRef Editor_Text As String) As Boolean
        Dim AryData() As String
        Dim i As Integer
        Dim hit As Boolean

        ' The list is a single string split on "|". For example, "A|B|C" checked against " B "
        ' gives True. Only the input is trimmed, so an entry with surrounding spaces in the list
        ' never matches.
        AryData = ComboList.Split("|")
        hit = False

        For i = 0 To (AryData.Length - 1)
            ' The first equal entry ends the scan. Duplicate entries in the list make no
            ' difference to the result.
            If AryData(i) = Editor_Text.Trim Then
                hit = True
                Exit For
            End If
        Next

        'データの値を移し変え
        Return hit
    End Function

    '#################################################################################################################
    '|
    '|  機能        SQL文字列変換
    '|
    '#################################################################################################################
    ''' <summary>
    ''' SQL文字列中の単一引用符をエスケープする
    ''' </summary>
    ''' <param name="Value">対象文字列</param>
    ''' <returns>エスケープ後の文字列</returns>
    Private Function SQL文字列変換(ByVal Value As String) As String
        ' Doubles each single quote so that a name can sit inside a quoted SQL literal. For
        ' example, a'b becomes a''b. Every query in this class that uses free text passes it
        ' through here.
        Return Replace(Value, "'", "''")
    End Function

    '#################################################################################################################
    '|
    '|  機能            (08)原材料（単位含む)検索・取得
    '|
    '#################################################################################################################
    ''' <summary>
    ''' (08)原材料（単位含む)検索・取得
    ''' </summary>
    ''' <param name="meisyou_j">検索 名称
    ''' </param>
    ''' <returns>True:原単位データ有で取得 
    '''          False:原単位データ無</returns>
    Private Function TM_原単位選択データ取得(ByRef meisyou_j As String) As Boolean
        Dim Sql_DS As New ADODB.Recordset
        Dim Sql_DS1 As New ADODB.Recordset

        Dim Sql As String                                  'DBSQL文
        Dim Key3 As String
        Dim Hit_Flg As Boolean
        Dim my_JName As String
        Dim my_EName As String
        Dim code(2) As Long
        Dim seq_no As Long
        '処理・・Mid()で切り出したKeyはString型に入れないとMatchしない
        Hit_Flg = True

        ' Both outputs are cleared first, so a name found nowhere leaves them empty and the
        ' function returns False.
        Grid_007_Kubun = ""
        Grid_007_Key = ""
        'マスタ原単位選択より取得
        Sql = "SELECT "
        Sql = Sql & " 原単位キー"
        Sql = Sql & " FROM "
        Sql = Sql & " TM_原単位選択"
        Sql = Sql & " WHERE "
        Sql = Sql & " 原単位名称日本語 = " & "'" & SQL文字列変換(meisyou_j) & "'"
        ' Step 1: a unit-master name match wins and is reported as kind "0" together with its key.
        Sql_DS.Open(Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)


        If Sql_DS.RecordCount <> 0 Then
            Grid_007_Kubun = "0"
            Grid_007_Key = Sql_DS.Fields(0).Value
            Sql_DS.Close()
        Else
            Sql_DS.Close()

            'マスタ特性化係数選択より取得
            Sql = "SELECT "
            Sql = Sql & " 縦軸キー, 特性化係数名称日本語, 特性化係数名称英語, シーケンスNO"
            Sql = Sql & " FROM "
            Sql = Sql & " TM_特性化係数選択"
            Sql = Sql & " WHERE "
            Sql = Sql & " 特性化係数名称日本語 = " & "'" & SQL文字列変換(meisyou_j) & "' And "
            Sql = Sql & " 選択区分 = 0"
            ' Step 2 only looks at coefficient selections not yet taken (選択区分 = 0), so a name
            ' taken by an earlier call falls through to step 3.
            Sql_DS.Open(Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            Dim item, number As String

            If Sql_DS.RecordCount <> 0 Then
                item = Null_Check(Sql_DS.Fields(0))
                my_JName = Null_Check(Sql_DS.Fields(1))
                my_EName = Null_Check(Sql_DS.Fields(2))
                number = Null_Check(Sql_DS.Fields(3))
                ' An empty 縦軸キー skips the inventory creation and falls through to the inventory
                ' lookup in step 3.
                If item <> "" Then
                    'マスタインベントリより取得
                    Sql = "SELECT Max(TM_インベントリ.シーケンスNO) AS シーケンスNOの最大"
                    Sql = Sql & " From TM_インベントリ"
                    Sql = Sql & " WHERE インベントリキー Like " & "'" & SQL文字列変換(item) & "%'"
                    ' The next sequence number is the highest one among inventory keys beginning
                    ' with item, plus 1.
                    Sql_DS1.Open(Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

                    ' Max always yields one row, so when no key matches, the Null_Check result is
                    ' "" and numbering starts at 1. Example: an existing maximum of 4 gives 5.
                    If Sql_DS1.RecordCount <> 0 Then                        'CSVデータのキー
                        '取得レコード数が1以上の場合(データ有)
                        If Null_Check(Sql_DS1.Fields(0)) = "" Then
                            seq_no = 1
                        Else
                            seq_no = Sql_DS1.Fields(0).Value + 1
                        End If
                    Else
                        seq_no = 1
                    End If
                    Sql_DS1.Close()

                    ' The new inventory key is item joined to the coefficient's own sequence
                    ' number. For example, item "0001-0002-0003" and number "7" give
                    ' "0001-0002-0003-7".
                    Key3 = item & "-" & number

                    ' item is read as three 4-character segments at positions 1, 6 and 11. With
                    ' "0001-0002-0003" the codes are 1, 2 and 3. Text that does not convert makes
                    ' CLng throw.
                    code(0) = CLng(Mid(item, 1, 4))
                    code(1) = CLng(Mid(item, 6, 4))

                    code(2) = CLng(Mid(item, 11, 4))

                    'インベントリテーブル登録処理
                    '区分1,2,3,4
                    Sql = "INSERT INTO TM_インベントリ ( "
                    Sql = Sql & " インベントリキー, "
                    Sql = Sql & " コード1, "
                    Sql = Sql & " コード2, "
                    Sql = Sql & " コード3, "
                    Sql = Sql & " シーケンスNO, "
                    Sql = Sql & " 区分, "
                    Sql = Sql & " インベントリ名称日本語, "
                    Sql = Sql & " インベントリ名称英語 "
                    Sql = Sql & " )"
                    Sql = Sql & " SELECT "
                    Sql = Sql & "'" & SQL文字列変換(Key3) & "', "                       'インベントリキー
                    Sql = Sql & CStr(code(0)) & ", "
                    Sql = Sql & CStr(code(1)) & ", "
                    Sql = Sql & CStr(code(2)) & ", "
                    Sql = Sql & CStr(seq_no) & ", "
                    Sql = Sql & "2, "                               '区分	1=製品	2=Ｃ	3=有価物	4=廃棄物	5=Ｗ	
                    Sql = Sql & "'" & SQL文字列変換(my_JName) & "', "              '日本語名称
                    Sql = Sql & "'" & SQL文字列変換(my_EName) & "'"                '英語名称

                    ' The three statements run one after another without a transaction, so a
                    ' failure partway leaves the earlier rows in place.
                    EcoMDB.Conect.Execute(Sql)

                    '特性化選択区分更新
                    Sql = "UPDATE TM_特性化係数選択 SET TM_特性化係数選択.選択区分 = 1"
                    Sql = Sql & " WHERE 特性化係数名称日本語 = '" & SQL文字列変換(meisyou_j) & "'"
                    EcoMDB.Conect.Execute(Sql)

                    '特性化係数テーブルコピー
                    Sql = "INSERT INTO TM_特性化係数 ( "
                    Sql = Sql & " 特性化係数キー, "
                    Sql = Sql & " コード1, "
                    Sql = Sql & " コード2, "
                    Sql = Sql & " コード3, "
                    Sql = Sql & " シーケンスNO, "
                    Sql = Sql & " 縦軸キー, "
                    Sql = Sql & " 縦軸シーケンスNO, "
                    Sql = Sql & " 単位, "
                    Sql = Sql & " 値 "
                    Sql = Sql & " )"
                    Sql = Sql & " SELECT "
                    ' Copies the selected coefficient rows, keeping the first 14 characters of
                    ' their key (the same span the Mid calls above read), and sets the unit to
                    ' 'kg'. The sequence number also fills 縦軸シーケンスNO.
                    Sql = Sql & " Left([特性化係数キー],14), "
                    Sql = Sql & " コード1, "
                    Sql = Sql & " コード2, "
                    Sql = Sql & " コード3, "
                    Sql = Sql & " シーケンスNO, "
                    Sql = Sql & " 縦軸キー, "
                    Sql = Sql & " シーケンスNO, "
                    Sql = Sql & " 'kg', "
                    Sql = Sql & " 値"
                    Sql = Sql & " FROM TM_特性化係数選択"
                    Sql = Sql & " WHERE 特性化係数名称日本語 = '" & SQL文字列変換(meisyou_j) & "'"

                    EcoMDB.Conect.Execute(Sql)

                    ' On this path the reported key is item (the 縦軸キー), not the new inventory key
                    ' Key3.
                    Grid_007_Kubun = "2"
                    Grid_007_Key = Null_Check(Sql_DS.Fields(0))
                    Sql_DS.Close()
                    Return Hit_Flg          'True
                End If
            End If
            ' This is reached when step 2 found no row or an empty 縦軸キー; its recordset is closed
            ' before step 3 reuses the object.
            Sql_DS.Close()      '20110324 追加
            'マスタインベントリより取得
            Sql = "SELECT "
            Sql = Sql & " インベントリキー"
            Sql = Sql & " FROM "
            Sql = Sql & " TM_インベントリ"
            Sql = Sql & " WHERE "
            Sql = Sql & " インベントリ名称日本語 = " & "'" & SQL文字列変換(meisyou_j) & "'"
            ' Step 3: an existing inventory row with this Japanese name is reported as kind "2".
            Sql_DS.Open(Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

            If Sql_DS.RecordCount <> 0 Then
                Grid_007_Kubun = "2"
                Grid_007_Key = Null_Check(Sql_DS.Fields(0))
                Sql_DS.Close()
            Else
                Sql_DS.Close()

                ' Nothing matched in any of the three tables; the outputs stay as the empty values
                ' set at the start.
                Hit_Flg = False
            End If
        End If

        Return Hit_Flg
    End Function

    '#################################################################################################################
    '|
    '|  機能            (08)原材料（単位含む)検索・取得ー名称
    '|
    '#################################################################################################################
    ''' <summary>
    ''' (08)原材料（単位含む)検索・取得
    ''' </summary>
    ''' <param name="meisyou_j">検索 名称
    ''' </param>
    ''' <returns>True:原単位データ有、他登録あり
    '''          False:すべて無し</returns>
    Public Function 名称単位存在ﾁｪｯｸ(ByRef meisyou_j As String) As Boolean
        ' Only tests whether the name exists, with no side effects. It tries the unit master, then
        ' every coefficient row regardless of 選択区分, then TM_インベントリ名称1, and stops at the first
        ' count above zero.
        Dim Sql_DS As New ADODB.Recordset
        Dim Sql As String                                  'DBSQL文
        Dim Hit_Flg As Boolean
        Hit_Flg = False
        'マスタ原単位選択より取得
        Sql = ""
        Sql = Sql & " SELECT count(*) "
        Sql = Sql & " FROM TM_原単位選択"
        Sql = Sql & " WHERE 原単位名称日本語 = '" & SQL文字列変換(meisyou_j) & "'"
        Sql_DS.Open(Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        ' count(*) always returns one row, so Fields(0) can be read without checking RecordCount.
        If Sql_DS.Fields(0).Value > 0 Then
            'データ有のとき
            Hit_Flg = True
            Sql_DS.Close()
        Else
            '無いとき
            Sql_DS.Close()

            'マスタ特性化係数選択より取得
            Sql = ""
            Sql = Sql & " SELECT count(*)"
            Sql = Sql & " FROM TM_特性化係数選択"
            Sql = Sql & " WHERE 特性化係数名称日本語 = '" & SQL文字列変換(meisyou_j) & "'"
            Sql_DS.Open(Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

            If Sql_DS.Fields(0).Value > 0 Then
                Hit_Flg = True
                Sql_DS.Close()
            Else
                '無いとき
                Sql_DS.Close()

                'マスタインベントリより取得
                Sql = ""
                Sql = Sql & " SELECT count(*)"
                ' The third lookup reads TM_インベントリ名称1 and its column 名称日本語, unlike TM_原単位選択データ取得,
                ' which reads TM_インベントリ.
                Sql = Sql & " FROM TM_インベントリ名称1"
                Sql = Sql & " WHERE 名称日本語 = '" & SQL文字列変換(meisyou_j) & "'"
                Sql_DS.Open(Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

                If Sql_DS.Fields(0).Value > 0 Then
                    Hit_Flg = True
                    Sql_DS.Close()
                Else
                    Sql_DS.Close()
                End If
            End If
        End If

        Return Hit_Flg
    End Function

    '#################################################################################################################
    '|
    '|      製品用入力データセット
    '|
    '#################################################################################################################
    ''' <summary>
    ''' F03_製品用Default
    ''' </summary>
    Private Sub 製品用入力データセット()
        Dim cmt_row As Integer = 0
        Dim i, j As Integer
        Dim y As Integer
        Dim v_item As Object
        Dim seihin_dt_g As Integer
        Dim buhin_dt_g As Integer
        Dim buhin_sum_g As Integer
        Dim k As Integer = 0
        Dim hit As String = ""
        Dim seihin_dt_h As Integer
        Dim buhin_dt_h As Integer

        'データチェック処理
        Do
            ' Repeats the header scan of 製品用入力データチェック, so both routines must treat comment rows
            ' the same way or the data and header rows will not line up.
            j = j + 1
            If Not Csv_data(j, 1) Is Nothing Then
                If Csv_data(j, 1).StartsWith("＃") Or Csv_data(j, 1).StartsWith("#") Then
                    cmt_row = cmt_row + 1
                    hit = "新"
                Else

                    If hit = "新" Then
                        cmt_row = cmt_row + 4
                    Else
                        cmt_row = cmt_row + 3
                    End If

                    Exit Do
                End If
            Else

                If hit = "新" Then
                    cmt_row = cmt_row + 4
                Else
                    cmt_row = cmt_row + 3
                End If

                Exit Do
            End If
        Loop

        'セットする行を検索
        seihin_dt_g = clsF03_製品用.F03_Grid_構成部品情報.Rows.Count - 1
        ' Writing starts at the grid's current last row index for the parts rows, and the same
        ' start row is used for the material quantities; buhin_sum_g keeps it for the row checks
        ' at the end.
        buhin_dt_g = clsF03_製品用.F03_Grid_構成部品情報.Rows.Count - 1

        buhin_sum_g = clsF03_製品用.F03_Grid_構成部品情報.Rows.Count - 1


        ' Adds one grid row per CSV data row. For example, a grid of 3 rows and data in CSV rows 5
        ' to 10 grows to 3 + 6 = 9 rows, filling indexes 2 to 7. The mass and weight-total grids
        ' are kept at the same row count.
        clsF03_製品用.F03_Grid_構成部品情報.Rows.Count = clsF03_製品用.F03_Grid_構成部品情報.Rows.Count + ((Cell_Rows - cmt_row) + 1)
        clsF03_製品用.F03_Grid_材料分類質量.Rows.Count = clsF03_製品用.F03_Grid_構成部品情報.Rows.Count
        clsF03_製品用.F03_Grid_製品重量合計.Rows.Count = clsF03_製品用.F03_Grid_構成部品情報.Rows.Count

        ' y keeps the first data row for the quantity loop, because j is reused in between.
        y = cmt_row
        For j = cmt_row To Cell_Rows

            ' Column 0 takes the row index as the item number, columns 2 to 8 take CSV columns 1
            ' to 7, and columns 9 to 11 take codes looked up from the text of CSV columns 3, 6 and
            ' 7.
            clsF03_製品用.F03_Grid_構成部品情報.SetData(seihin_dt_g, 0, seihin_dt_g)                '項No. 
            clsF03_製品用.F03_Grid_構成部品情報.SetData(seihin_dt_g, 2, Csv_data(j, 1).ToString)     '項目名称
            clsF03_製品用.F03_Grid_構成部品情報.SetData(seihin_dt_g, 3, Csv_data(j, 2).ToString)     '階層区分
            clsF03_製品用.F03_Grid_構成部品情報.SetData(seihin_dt_g, 4, Csv_data(j, 3).ToString)     '部品等Ａ区分
            clsF03_製品用.F03_Grid_構成部品情報.SetData(seihin_dt_g, 5, Csv_data(j, 4).ToString)     '部品等Ａ
            ' The check routine has already turned Nothing into "" in columns 1 to 7 of these
            ' rows, so the ToString in this non-short-circuit And has a value. The quantity is
            ' written only when it is non-empty.
            If Not Csv_data(j, 5) Is Nothing And Not Csv_data(j, 5).ToString() = "" Then
                clsF03_製品用.F03_Grid_構成部品情報.SetData(seihin_dt_g, 6, Csv_data(j, 5).ToString)     '点数
            End If

            clsF03_製品用.F03_Grid_構成部品情報.SetData(seihin_dt_g, 7, Csv_data(j, 6).ToString)     '工程形態
            clsF03_製品用.F03_Grid_構成部品情報.SetData(seihin_dt_g, 8, Csv_data(j, 7).ToString)     '組立形態

            clsF03_製品用.F03_Grid_構成部品情報.SetData(seihin_dt_g, 9, DataCheck.コード取得(Csv_data(j, 3).ToString, C03_Csvデータリスト情報チェック.取得種別.buhin))   '部品等Ａコード

            clsF03_製品用.F03_Grid_構成部品情報.SetData(seihin_dt_g, 10, DataCheck.コード取得(Csv_data(j, 6).ToString, C03_Csvデータリスト情報チェック.取得種別.kakou))  '工程形態コード
            clsF03_製品用.F03_Grid_構成部品情報.SetData(seihin_dt_g, 11, DataCheck.コード取得(Csv_data(j, 7).ToString, C03_Csvデータリスト情報チェック.取得種別.kumitate)) '組立形態コード

            seihin_dt_g += 1

        Next

        ' The size check runs before the column counts are read, so the new material columns are
        ' placed after whatever columns it settles on.
        clsF03_製品用.F03_Grid_構成部品情報_SizeCheck(-1, -1)

        clsF03_製品用.F03_Grid_材料分類質量_SizeCheck(-1, -1)

        ' The first new material column is kept in v_item. The quantity loop resets to it for each
        ' row, and buhin_dt_h walks the same columns for the name and unit rows.
        seihin_dt_h = clsF03_製品用.F03_Grid_材料分類質量.Cols.Count '列数
        buhin_dt_h = clsF03_製品用.F03_Grid_材料分類質量.Cols.Count '列数
        v_item = seihin_dt_h

        ' One column is added per CSV material column. For example, 12 CSV columns add 12 - 7 = 5.
        ' The total and name grids are given the same count so that columns line up across the
        ' three grids.
        clsF03_製品用.F03_Grid_材料分類質量.Cols.Count = clsF03_製品用.F03_Grid_材料分類質量.Cols.Count + (Cell_Cols - 7)
        clsF03_製品用.F03_Grid_材料分類合計.Cols.Count = clsF03_製品用.F03_Grid_材料分類質量.Cols.Count
        clsF03_製品用.F03_Grid_材料分類名称.Cols.Count = clsF03_製品用.F03_Grid_材料分類質量.Cols.Count

        ' The row just above the data holds the material names that are matched against the
        ' masters.
        j = cmt_row - 1

        For i = 8 To Cell_Cols
            If Csv_data(j, i) Is Nothing Then
                clsF03_製品用.F03_Grid_材料分類質量.SetData(0, seihin_dt_h, "(削除項目)")
                clsF03_製品用.F03_Grid_材料分類名称.SetData(1, seihin_dt_h, "0")
                clsF03_製品用.F03_Grid_材料分類名称.SetData(2, seihin_dt_h, "9999-9999-9999")

            Else
                ' Row 0 of the mass grid gets the header text. TM_原単位選択データ取得 may insert inventory
                ' and coefficient rows into the database while resolving it, and its kind and key
                ' go to rows 1 and 2 of the name grid.
                clsF03_製品用.F03_Grid_材料分類質量.SetData(0, seihin_dt_h, Csv_data(j, i).ToString)

                'インベントリ情報セット
                'code1, code2, code3 = 9999-9999-9999(仮)をセット
                If TM_原単位選択データ取得(Csv_data(j, i).ToString) = True Then
                    clsF03_製品用.F03_Grid_材料分類名称.SetData(1, seihin_dt_h, Grid_007_Kubun)
                    clsF03_製品用.F03_Grid_材料分類名称.SetData(2, seihin_dt_h, Grid_007_Key)
                Else
                    ' An unresolved name is shown as "(削除項目)" with kind "0" and the fixed key
                    ' string used for all such columns.
                    clsF03_製品用.F03_Grid_材料分類質量.SetData(0, seihin_dt_h, "(削除項目)")
                    clsF03_製品用.F03_Grid_材料分類名称.SetData(1, seihin_dt_h, "0")
                    clsF03_製品用.F03_Grid_材料分類名称.SetData(2, seihin_dt_h, "9999-9999-9999")
                End If

            End If

            seihin_dt_h += 1
        Next

        ' Copies each non-empty quantity into the mass grid at the matching parts row and material
        ' column. Empty cells leave the grid cell as it was.
        seihin_dt_h = v_item
        For j = y To Cell_Rows
            For i = 8 To Cell_Cols
                If Not Csv_data(j, i) Is Nothing Then
                    If Csv_data(j, i).ToString() <> "" Then
                        clsF03_製品用.F03_Grid_材料分類質量.SetData(buhin_dt_g, seihin_dt_h, Csv_data(j, i).ToString)
                    End If
                End If
                seihin_dt_h += 1
            Next
            buhin_dt_g += 1
            seihin_dt_h = v_item
        Next

        ' With comment rows, the item-name row and the unit row go to rows 0 and 3 of the name
        ' grid. Without them only names are written, from cmt_row - 2. The form's per-column check
        ' runs for every imported column.
        If hit = "新" Then
            j = cmt_row - 3
            For i = 8 To Cell_Cols
                If Not Csv_data(j, i) Is Nothing Then
                    clsF03_製品用.F03_Grid_材料分類名称.SetData(0, buhin_dt_h, Csv_data(j, i).ToString())   '項目名称
                End If

                If Not Csv_data(j + 1, i) Is Nothing Then
                    clsF03_製品用.F03_Grid_材料分類名称.SetData(3, buhin_dt_h, Csv_data(j + 1, i).ToString()) '単位
                End If

                clsF03_製品用.F03_Grid_SeihinDS_chek(buhin_dt_h)
                buhin_dt_h += 1
            Next
        Else
            j = cmt_row - 2
            For i = 8 To Cell_Cols
                If Not Csv_data(j, i) Is Nothing Then
                    clsF03_製品用.F03_Grid_材料分類名称.SetData(0, buhin_dt_h, Csv_data(j, i).ToString())   '項目名称
                End If

                clsF03_製品用.F03_Grid_SeihinDS_chek(buhin_dt_h)

                buhin_dt_h += 1
            Next

        End If

        ' The kg, process and assembly sums run before F03_Ans_Set recalculates, then each row
        ' from the first imported one to the end is checked.
        clsF03_製品用.F03_kgsum()    'Ｋｇ計算 
        clsF03_製品用.F03_kakou_sum()
        clsF03_製品用.F03_kumi_sum()

        clsF03_製品用.F03_Ans_Set(-1, -1, 1, "")  '再計算処理
        For k = buhin_sum_g To clsF03_製品用.F03_Grid_構成部品情報.Rows.Count - 1
            clsF03_製品用.F03_Grid_dt_chek(k)
        Next

        clsF03_製品用.F03_Grid_HeightWidth_Set(0, 0, True)

        ' Sets the form's update flag; the imported rows are not saved by this routine.
        clsF03_製品用.F03_update_flgon()

        clsF03_製品用.F03_Grid_構成部品情報_SizeCheck(-1, -1)

        clsF03_製品用.F03_Grid_材料分類質量_SizeCheck(-1, -1)

    End Sub

    '#################################################################################################################
    '|
    '|      製造サイト用入力データセット
    '|
    '#################################################################################################################
    ''' <summary>
    ''' F03_製造サイト用・F04　Detault
    ''' </summary>
    Private Sub 製造サイト用入力データセット()
        Dim i, j, k As Integer
        Dim y, x As Integer
        Dim flg_hit As Integer
        Dim seihin_dt_g As Integer
        Dim buhin_dt_g As Integer
        Dim seihin_row As Integer                       '製品一覧行位置
        Dim hpos As Integer                             '配分項目NO
        Dim flg_h As Boolean                           '存在フラグ

        '2011/02/21Ver.1.0.0.0➃ 追加
        Dim DT_Haibun_Kubun As String                   '配分区分
        Dim DT_Haibun_Keisan_Orthogonal As Integer      '計算直交
        Dim keisan_Flg As Short                         '原単位計算区分

        Dim AryData As New ListBox                      'サイト配分項目既存リスト
        Dim Select_Flg As Integer                       'ステージ入力タブ位置フラグ

        'サイト配分項目既存リスト作成
        '配分項目が増えていないことを前提　既存データＳヘット
        '必ず先頭行からと仮定　４ﾍｯﾀﾞｰ情報
        For j = 1 To Cell_Rows
            ' The section starts at the line whose first cell reads "１．同一サイトで生産される製品" in either
            ' full- or half-width digits; Select_Flg is set to the line after it. If no line
            ' matches, Select_Flg stays 0.
            If Csv_data(j, 1).ToString = "１．同一サイトで生産される製品" Or Csv_data(j, 1).ToString = "1.同一サイトで生産される製品" Then
                Select_Flg = j + 1
                Exit For
            End If
        Next

        ' The existing allocation item names (column 2 of every row except the last) are collected
        ' to decide whether each CSV allocation row updates an existing item or adds a new one.
        For i = 0 To clsF03_製造サイト用.F04_Grid_配分一覧.Rows.Count - 2
            AryData.Items.Add(clsF03_製造サイト用.F04_Grid_配分一覧.GetData(i, 2))
        Next
        'サイト配分項目既存リスト作成 END
        'サイト配分項目データセット
        '開始列
        flg_hit = clsF03_製造サイト用.F04_Grid_製品一覧.Cols.Count - 1

        ' New product columns start at the current last column of the product list; seihin_dt_g
        ' keeps that start so each pass can return to it.
        seihin_dt_g = flg_hit
        ' The first pass over row Select_Flg adds one numbered column per product and counts them
        ' in k. The second pass writes the names from row Select_Flg + 1 into grid row 5.
        For y = Select_Flg To Select_Flg + 1
            For x = 2 To Cell_Cols
                ' Both passes stop at the first empty cell of row Select_Flg, not of row y, so
                ' they always cover the same number of columns. For example, "P1", "P2", "" in
                ' columns 2 to 4 gives k = 2.
                If Not Csv_data(Select_Flg, x) Is Nothing Then
                    If Csv_data(Select_Flg, x).ToString = "" Then
                        Exit For
                    End If
                Else
                    Exit For
                End If

                Select Case y
                    Case Select_Flg
                        ' The column gets its own index as the number in row 0 and a centred,
                        ' uncoloured style. The grid grows by one column each time, so flg_hit
                        ' always points at a free column.
                        clsF03_製造サイト用.F04_Grid_製品一覧.SetData(0, flg_hit, flg_hit)
                        clsF03_製造サイト用.CLS_03_グリット属性.Grid_属性変更(clsF03_製造サイト用.F04_Grid_製品一覧, 0, flg_hit, 0, flg_hit, "無色Center", 0)
                        k = k + 1
                        clsF03_製造サイト用.F04_Grid_製品一覧.Cols.Count = clsF03_製造サイト用.F04_Grid_製品一覧.Cols.Count + 1
                    Case Select_Flg + 1
                        ' The second pass writes only the names; it does not add columns, since
                        ' the first pass already did.
                        clsF03_製造サイト用.F04_Grid_製品一覧.SetData(5, flg_hit, Csv_data(y, x).ToString)
                End Select
                flg_hit = flg_hit + 1
            Next
            ' Both passes must start from the same grid column so that header numbers and names
            ' share columns.
            flg_hit = seihin_dt_g
        Next

        'サイト配分項目データセット
        flg_hit = seihin_dt_g                                                       '横座標を初期位置へ

        '２．配分根拠 logセット
        For y = Select_Flg + 2 To Cell_Rows
            ' Allocation rows run until the line whose first cell is "配分根拠". Its row is kept in
            ' buhin_dt_g for the site-emission section, and stays 0 if no such line exists.
            If Csv_data(y, 1).ToString = "配分根拠" Then
                buhin_dt_g = y
                Exit For
            End If
            '配分行処理
            For x = 1 To k + 1

                Select Case x
                    'サイト配分項目既存リストに含まれているかのチェック
                    Case 1
                        ' From here on Select_Flg is reused as the row in the allocation list, no
                        ' longer the header row found above.
                        flg_h = False
                        For i = 0 To AryData.Items.Count - 1
                            If AryData.Items(i) = Csv_data(y, x) Then
                                flg_h = True
                                Select_Flg = i
                                ' Allocation item i shows its per-product values in product-list
                                ' row i + 7, the same offset used by the recompute loop from row
                                ' 7.
                                seihin_row = i + 7
                                Exit For
                            End If
                        Next
                        If Not flg_h = True Then    '配分項目の追加
                            ' A new name is appended as the last row of both grids and stored in
                            ' TM_サイト配分項目. It is not added to AryData, so a name repeated later in
                            ' the same file is added again.
                            Select_Flg = clsF03_製造サイト用.F04_Grid_配分一覧.Rows.Count - 1
                            seihin_row = clsF03_製造サイト用.F04_Grid_製品一覧.Rows.Count - 1
                            clsF03_製造サイト用.F04_Grid_配分一覧.Rows.Count = clsF03_製造サイト用.F04_Grid_配分一覧.Rows.Count + 1
                            clsF03_製造サイト用.F04_Grid_製品一覧.Rows.Count = clsF03_製造サイト用.F04_Grid_製品一覧.Rows.Count + 1
                            TM_サイト配分項目追加(Csv_data(y, 1).ToString)
                        End If
                        ' Column 0 gets the 1-based row number, column 2 the name, and column 3
                        ' the 配分項目NO read back from the master (0 when not found).
                        clsF03_製造サイト用.F04_Grid_配分一覧.SetData(Select_Flg, 0, Select_Flg + 1)
                        clsF03_製造サイト用.F04_Grid_配分一覧.SetData(Select_Flg, 2, Csv_data(y, 1).ToString)
                        hpos = TM_サイト配分項目検索(Csv_data(y, 1).ToString)
                        clsF03_製造サイト用.F04_Grid_配分一覧.SetData(Select_Flg, 3, hpos)

                    ' Columns 2 to k+1 are the per-product values. They are written to the item's
                    ' product-list row from the first new product column onward.
                    Case Else
                        clsF03_製造サイト用.F04_Grid_製品一覧.SetData(seihin_row, flg_hit, Csv_data(y, x).ToString)
                        flg_hit = flg_hit + 1
                End Select
            Next
            flg_hit = seihin_dt_g
        Next
        ' The totals grid is kept one row longer than the allocation list.
        clsF03_製造サイト用.F04_Grid_製品合計.Rows.Count = clsF03_製造サイト用.F04_Grid_配分一覧.Rows.Count + 1

        ' Recomputes every allocation row from 7 up to, but not including, the last product-list
        ' row.
        For i = 7 To clsF03_製造サイト用.F04_Grid_製品一覧.Rows.Count - 2                                          '配分情報再計算
            clsF03_製造サイト用.F04_DHDetail_Requery(i)
        Next
        'サイト配分項目データセットEND
        flg_hit = clsF03_製造サイト用.F04_Grid_Sehin_N_S_6.Cols.Count - 1

        '３．サイト排出物
        If buhin_dt_g > 0 Then
            ' The cells to the right of the "配分根拠" line fill row 1 of the site-emission product
            ' grid, which gains one column per non-Nothing cell.
            For x = 2 To Cell_Cols
                If Not Csv_data(buhin_dt_g, x) Is Nothing Then
                    clsF03_製造サイト用.F04_Grid_Sehin_N_S_6.SetData(1, flg_hit, Csv_data(buhin_dt_g, x).ToString)
                    flg_hit = flg_hit + 1
                    clsF03_製造サイト用.F04_Grid_Sehin_N_S_6.Cols.Count = clsF03_製造サイト用.F04_Grid_Sehin_N_S_6.Cols.Count + 1
                End If
            Next
        End If

        'F04_サイト排出物サイト消耗品データセット
        For k = 1 To 2
            Dim N_Grid As C1.Win.C1FlexGrid.C1FlexGrid

            ' The first pass fills the consumables grid, starting three lines after "配分根拠". The
            ' second fills the emissions grid, starting where the first pass stopped.
            Select Case k
                Case 1
                    N_Grid = clsF03_製造サイト用.F03_サイト消耗Grid
                    seihin_dt_g = clsF03_製造サイト用.F03_サイト消耗Grid.Rows.Count - 1
                    y = buhin_dt_g + 3
                Case 2
                    N_Grid = clsF03_製造サイト用.F03_サイト排出Grid
                    seihin_dt_g = clsF03_製造サイト用.F03_サイト排出Grid.Rows.Count - 1
            End Select

            '製品一覧Ｚ座標
            For j = y To Cell_Rows
                ' The "３．サイト排出物" line (full- or half-width) ends the consumables list. y is moved
                ' two lines past it, skipping the line that follows it, so the emissions pass
                ' starts there.
                If (Csv_data(j, 1).ToString = "３．サイト排出物") Or (Csv_data(j, 1).ToString = "3.サイト排出物") Then

                    flg_h = True
                    y = j + 2
                    Exit For
                End If

                ' Column 0 gets the row index as the item number. Rows are written from the grid's
                ' last row, which is then followed by a newly added row.
                N_Grid.SetData(seihin_dt_g, 0, seihin_dt_g)             '項目Ｎｏ(ゼロベース)

                N_Grid.SetData(seihin_dt_g, 2, Csv_data(j, 2).ToString)     '項目名称
                N_Grid.SetData(seihin_dt_g, 3, Csv_data(j, 3).ToString)     '単位
                '2011/02/21Ver.1.0.0.0➃ 変更
                N_Grid.SetData(seihin_dt_g, 4, Publication.Format_Number(Csv_data(j, 4).ToString))     '排出量
                N_Grid.SetData(seihin_dt_g, 5, Publication.Format_Number(Csv_data(j, 5).ToString))     '消費量
                If Csv_data(j, 6).ToString = "" Then
                    N_Grid.SetData(seihin_dt_g, 6, "")     '製品原単位
                Else
                    N_Grid.SetData(seihin_dt_g, 6, CDbl(Csv_data(j, 6)))     '製品原単位
                End If
                If Csv_data(j, 7).ToString = "" Then
                    N_Grid.SetData(seihin_dt_g, 7, "")     '部品原単位
                Else
                    N_Grid.SetData(seihin_dt_g, 7, CDbl(Csv_data(j, 7)))     '部品原単位
                End If

                N_Grid.SetData(seihin_dt_g, 8, Csv_data(j, 8).ToString)     '配分区分

                '2011/02/21Ver.1.0.0.0➃ 変更 START 20110309

                If Csv_data(j, 8).ToString = "" Then
                    N_Grid.SetData(seihin_dt_g, 9, "")
                Else
                    ' Column 9 gets the formula (計算式) stored for the allocation selection named in
                    ' column 8, or "" when the selection is unknown.
                    DT_Haibun_Kubun = TM_サイト配分項目検索1(2, Csv_data(j, 8).ToString)
                    N_Grid.SetData(seihin_dt_g, 9, CStr(DT_Haibun_Kubun))     '配分区分
                End If

                '2011/02/21Ver.1.0.0.0➃ 変更 E N D 20110309

                'CSVデータセット
                N_Grid.SetData(seihin_dt_g, 10, Csv_data(j, 10).ToString)     '投入排出区分

                '2011/02/21Ver.1.0.0.0➃ 追加 START 20110309
                If Csv_data(j, 2).ToString = "" Then
                    N_Grid.SetData(seihin_dt_g, 11, "")
                    N_Grid.SetData(seihin_dt_g, 12, "")
                Else
                    ' The hidden kind and code are cleared first, because 名称単位データ隠し情報取得 leaves
                    ' them unchanged when the name is found in none of its tables. The name looked
                    ' up is taken from CSV column 3.
                    kakushi_kubun = ""
                    kakushi_mesyo_code = ""
                    名称単位データ隠し情報取得(Csv_data(j, 3).ToString)

                    N_Grid.SetData(seihin_dt_g, 11, kakushi_kubun)     '隠し情報区分
                    N_Grid.SetData(seihin_dt_g, 12, kakushi_mesyo_code)     '隠し情報コード
                End If

                '2011/02/21Ver.1.0.0.0➃ 追加 E N D 20110309


                '2011/02/21Ver.1.0.0.0➃ 変更  START 20110309

                If Csv_data(j, 8).ToString = "" Then
                    N_Grid.SetData(seihin_dt_g, 13, "")
                Else
                    ' Column 13 gets the allocation item number linked to this selection, or 0
                    ' when there is none.
                    DT_Haibun_Keisan_Orthogonal = TM_サイト配分項目検索2(Csv_data(j, 8).ToString)
                    N_Grid.SetData(seihin_dt_g, 13, DT_Haibun_Keisan_Orthogonal)     '計算直交追加

                End If

                '2011/02/21Ver.1.0.0.0➃ 変更 E N D 20110309

                If Csv_data(j, 7).ToString = "" Then

                    N_Grid.SetData(seihin_dt_g, 14, "")

                Else
                    ' Column 14 holds the value returned by _StyleStage for Val of column 7. Val
                    ' reads the leading number, so text with trailing characters still converts.
                    N_Grid.SetData(seihin_dt_g, 14, _StyleStage(Val(Csv_data(j, 7))))     '製品原単位
                End If

                ' Column 6 is recomputed from the stored values as emission / consumption when
                ' both are numeric and non-zero. For example, 10 / 4 = 2.5. Flag 1 (a value
                ' missing or non-numeric) leaves it blank. Flag 2 (a zero, tested in order, so
                ' emission 0 with an empty consumption still counts) sets it to 0.
                keisan_Flg = 0
                If Len(N_Grid.GetData(seihin_dt_g, 4)) = 0 Then
                    keisan_Flg = 1
                ElseIf IsNumeric(N_Grid.GetData(seihin_dt_g, 4)) = False Then
                    keisan_Flg = 1
                ElseIf CDbl(N_Grid.GetData(seihin_dt_g, 4)) = 0 Then
                    keisan_Flg = 2
                ElseIf Len(N_Grid.GetData(seihin_dt_g, 5)) = 0 Then
                    keisan_Flg = 1
                ElseIf IsNumeric(N_Grid.GetData(seihin_dt_g, 5)) = False Then
                    keisan_Flg = 1
                ElseIf CDbl(N_Grid.GetData(seihin_dt_g, 5)) = 0 Then
                    keisan_Flg = 2
                End If

                Select Case keisan_Flg
                    Case 0
                        N_Grid.SetData(seihin_dt_g, 6, CDbl(N_Grid.GetData(seihin_dt_g, 4)) / CDbl(N_Grid.GetData(seihin_dt_g, 5)))
                    Case 1
                        N_Grid.SetData(seihin_dt_g, 6, "")
                    Case Else
                        N_Grid.SetData(seihin_dt_g, 6, 0)
                End Select

                ' F04_Calc_ValGet(0) runs before this row's recalculation and check. The grid then
                ' gains a row, so the next CSV line always lands on a fresh last row.
                clsF03_製造サイト用.F04_Calc_ValGet(0)

                clsF03_製造サイト用.F04_Calc_OneRow_Requery(N_Grid, seihin_dt_g)

                clsF03_製造サイト用.F04_SH_Grid_Chk(N_Grid, seihin_dt_g)

                seihin_dt_g = seihin_dt_g + 1
                N_Grid.Rows.Count = N_Grid.Rows.Count + 1
            Next
        Next

        clsF03_製造サイト用.F04_Grid_HeightWidth_Set(0, 0, True, -1)

        clsF03_製造サイト用.f04_Update_Flg_On()

    End Sub

    '#################################################################################################################
    '|
    '|  機能        F03_製造サイト用情報テーブル項目指定検索
    '|
    '#################################################################################################################
    ''' <summary>
    ''' F03_製造サイト用情報テーブル項目指定検索
    ''' </summary>
    ''' <param name="Haibun_mei">配分項目名称</param>
    ''' <returns>SQL返値
    '''          HIT-Ｔｏｐ=SQL項目値
    '''          HITなし=0</returns>
    Private Function TM_サイト配分項目検索(ByRef Haibun_mei As String) As Integer
        Dim Sql_DS As New ADODB.Recordset
        Dim Sql As String
        Dim Rst As Integer

        ' Returns the first matching 配分項目NO. Rst keeps its default of 0 when no row matches or
        ' reading fails, and failures are shown in a message box.
        Sql = "SELECT 配分項目NO FROM TM_サイト配分項目 WHERE 配分項目名称 = '" & SQL文字列変換(Haibun_mei) & "'"
        Sql_DS.Open(Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        Try
            If Sql_DS.RecordCount > 0 Then
                Rst = Sql_DS.Fields(0).Value
            End If
            Sql_DS.Close()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        Return (Rst)
    End Function

    '#################################################################################################################
    '|
    '|  機能          F03_製造サイト用情報テーブル項目につ保存処理
    '|
    '#################################################################################################################
    ''' <summary>
    ''' F03_製造サイト用情報テーブルに新項目追加
    ''' </summary>
    ''' <param name="haibun_text">追加項目情報</param>
    Private Sub TM_サイト配分項目追加(ByRef haibun_text As String)
        Dim Sql As String

        ' Items added from the CSV are stored with 区分 1. TM_サイト配分項目検索1 with kind 1 only joins
        ' items with 区分 0, so it does not see these.
        Sql = "INSERT INTO TM_サイト配分項目(区分,配分項目名称) VALUES("
        Sql = Sql & "1,"
        Sql = Sql & "'" & SQL文字列変換(haibun_text) & "')"
        EcoMDB.Conect.Execute(Sql)
    End Sub

    '#################################################################################################################
    '|
    '|      ステージ用入力データセット
    '|
    '#################################################################################################################
    ''' <summary>
    ''' ステージ系データセット
    ''' </summary>
    ''' <param name="Grid_No">　1=ステージ物流 
    '''   　　　　　             2=ステージ使用
    '''                          3=ステージ廃棄
    '''                          4=ステージリサイクル
    ''' </param>
    ''' <param name="Grid_name">対象グリット名</param>
    Private Sub ステージ用データセット(ByRef Grid_No As Integer, ByRef Grid_name As C1.Win.C1FlexGrid.C1FlexGrid)
        Dim Sql_DS As New ADODB.Recordset
        Dim j As Integer
        Dim y As Integer
        Dim cmt_row As Integer = 0

        Dim kanzan As String
        Dim Kei_Row As String
        Dim hit_flg As Boolean
        Dim k As Integer

        ' The stage logistics condition master, ordered by 条件NO, supplies columns 3 to 5 for
        ' condition groups; its cursor moves one record per group row.
        Sql_DS = TM_ステージ物流条件検索()

        ' One header line is assumed after the comment rows. Each comment adds 1 and the first
        ' other line adds 2. For example, "＃ステージ用物流" then a header line gives 1 + 2 = 3, the first
        ' data line.
        Do
            j = j + 1
            If Not Csv_data(j, 1) Is Nothing Then
                If CStr(Csv_data(j, 1)).StartsWith("＃") Or CStr(Csv_data(j, 1)).StartsWith("#") Then
                    cmt_row = cmt_row + 1
                Else
                    cmt_row = cmt_row + 2
                    Exit Do
                End If
            Else
                cmt_row = cmt_row + 2
                Exit Do
            End If
        Loop

        hit_flg = False

        k = 1
        ' A grid holding only fixed rows gets a new row, and writing starts there. Otherwise
        ' writing starts on its last row. Column 0 is the row index minus one.
        If Grid_name.Rows.Count = Grid_name.Rows.Fixed Then
            y = (Grid_name.Rows.Count)
            Grid_name.Rows.Count = Grid_name.Rows.Count + 1
        Else
            y = Grid_name.Rows.Count - 1
        End If

        For j = cmt_row To Cell_Rows
            Grid_name.SetData(y, 0, y - 1)

            ' A "条件" line starts a group of five lines. hit_flg keeps the following lines in the
            ' group, and they map in order onto master records 1 to 5.
            If Csv_data(j, 2) = "条件" Or hit_flg = True Then

                If Csv_data(j, 2) = "条件" Then
                    Grid_name.SetData(y, 2, Csv_data(j, 2))

                    ' An empty transport name in the group's first line is replaced by
                    ' DataCheck.輸送コード取得(0). kanzan then holds its transport code for every line of
                    ' the group, since it is only set on that first line.
                    If Csv_data(j, 5) = "" Then
                        Csv_data(j, 5) = DataCheck.輸送コード取得(0)
                    End If

                    Grid_name.SetData(y, 5, Csv_data(j, 5))
                    kanzan = DataCheck.コード取得(Csv_data(j, 5), C03_Csvデータリスト情報チェック.取得種別.yusou)
                Else
                    Grid_name.SetData(y, 2, "")
                    ' Lines after the first take their column 5 text from the master record, not
                    ' from the CSV.
                    Grid_name.SetData(y, 5, Null_Check(Sql_DS.Fields(2)))
                End If

                Grid_name.SetData(y, 3, Null_Check(Sql_DS.Fields(0)))
                Grid_name.SetData(y, 4, Null_Check(Sql_DS.Fields(1)))

                ' The fifth line gets the value of the second line times the third, divided by the
                ' fourth as a percentage. For example, 100, 50 and 80 give 100 × 50 / 0.8 = 6250.
                ' The result is 0 if any of the three is empty or "0".
                If k = 5 Then
                    If Csv_data(j - 1, 6).ToString = "" Or Csv_data(j - 2, 6).ToString = "" Or Csv_data(j - 3, 6).ToString = "" Then
                        Kei_Row = "0"
                    ElseIf Csv_data(j - 1, 6).ToString = "0" OrElse Csv_data(j - 2, 6).ToString = "0" OrElse Csv_data(j - 3, 6).ToString = "0" Then
                        Kei_Row = "0"
                    Else
                        Kei_Row = CDbl(Csv_data(j - 3, 6)) * CDbl(Csv_data(j - 2, 6)) / (CDbl(Csv_data(j - 1, 6)) / 100)
                    End If
                    Grid_name.SetData(y, 6, CDbl(Kei_Row))
                    ' Rewinding the master and resetting hit_flg and k lets the next "条件" line
                    ' start a new group from record 1.
                    Sql_DS.MoveFirst()
                    hit_flg = False
                    k = 1
                Else
                    If Csv_data(j, 6).ToString = "" Then
                        Grid_name.SetData(y, 6, "")
                    Else

                        Grid_name.SetData(y, 6, CDbl(Csv_data(j, 6)))
                    End If

                    Sql_DS.MoveNext()
                    hit_flg = True
                    k = k + 1
                End If
                Grid_name.SetData(y, 8, "0")                                                '隠し情報区分
                ' Condition lines always get hidden kind "0", the group's transport code, and the
                ' classification code of "条件".
                Grid_name.SetData(y, 9, kanzan)                                             '隠し情報コード

                Grid_name.SetData(y, 10, DataCheck.コード取得("条件", C03_Csvデータリスト情報チェック.取得種別.kubun))
            Else
                ' Any other line ends a group and is copied from CSV columns 2 to 5. Its hidden
                ' kind and code come from the master lookup of its column 5 name, or "0" and ""
                ' when that name is empty.
                k = 1
                Grid_name.SetData(y, 2, Csv_data(j, 2))
                Grid_name.SetData(y, 3, Csv_data(j, 3))
                Grid_name.SetData(y, 4, Csv_data(j, 4))
                Grid_name.SetData(y, 5, Csv_data(j, 5))

                If Not Csv_data(j, 6) Is Nothing And Not Csv_data(j, 6).ToString() = "" Then
                    Grid_name.SetData(y, 6, CDbl(Csv_data(j, 6)))
                End If

                If Csv_data(j, 5).ToString = "" Then
                    Grid_name.SetData(y, 8, "0")                       '隠し情報区分
                    Grid_name.SetData(y, 9, "")                        '隠し情報コード    
                Else
                    kakushi_kubun = ""
                    kakushi_mesyo_code = ""
                    名称単位データ隠し情報取得(Csv_data(j, 5).ToString)

                    Grid_name.SetData(y, 8, kakushi_kubun)                       '隠し情報区分
                    Grid_name.SetData(y, 9, kakushi_mesyo_code)                        '隠し情報コード
                End If

                Grid_name.SetData(y, 10, DataCheck.コード取得(Csv_data(j, 2), C03_Csvデータリスト情報チェック.取得種別.kubun))
            End If

            ' Column 7 is copied as is, and column 11 gets the _StyleStage value of column 6 when
            ' it is present. Both are written for condition and ordinary lines.
            Grid_name.SetData(y, 7, Csv_data(j, 7))

            If Csv_data(j, 6).ToString = "" Then
                Grid_name.SetData(y, 11, "")
            Else
                Grid_name.SetData(y, 11, _StyleStage(CDbl(Csv_data(j, 6))))                      '点数
            End If

            ' A row is added after each line, so y always points at a row that exists.
            Grid_name.Rows.Count = Grid_name.Rows.Count + 1

            Select Case Grid_No
                Case 1
                    ' For the logistics grid, k after this line decides which rows are checked.
                    ' The value 1 (an ordinary line or a finished group) checks row y. Values 2
                    ' and 3 check nothing. The value 4 checks the two rows above y. The value 5
                    ' checks row y.
                    Select Case k
                        Case 1
                            clsF03_ステージ用_物流.F05_Grid_Data_Chk_Row(y)

                        Case 2, 3
                        Case 4

                            clsF03_ステージ用_物流.F05_Grid_Data_Chk_Row(y - 1)
                            clsF03_ステージ用_物流.F05_Grid_Data_Chk_Row(y - 2)

                        Case Else
                            clsF03_ステージ用_物流.F05_Grid_Data_Chk_Row(y)
                    End Select

                Case 2
                    clsF03_ステージ用_使用.F06_Grid_Data_Chk_Row(y)
                Case 3
                    clsF03_ステージ用_廃棄.F07_Grid_Data_Chk_Row(y)
                Case 4
                    clsF03_ステージ用_リサイクル.F08_Grid_Data_Chk_Row(y)
            End Select

            y = y + 1
        Next

        ' The master cursor opened by TM_ステージ物流条件検索 is closed here by the caller.
        Sql_DS.Close()

        '物流関連・・・MenuStrip1_ItemClickedで処理していない。
        Select Case Grid_No
            ' Finishing steps: set row and column sizes, set the form's update flag, and enable
            ' its update button, so the imported rows are ready to be saved from the form.
            Case 1
                clsF03_ステージ用_物流.F05_Grid_HeightWidth_Set(0, True, -1)
                clsF03_ステージ用_物流.F05_Kousin_Flg_Set(True)
                clsF03_ステージ用_物流.F03_Button_UpDate_物流.Enabled = True
            Case 2
                clsF03_ステージ用_使用.F06_Grid_HeightWidth_Set(0, True, -1)
                clsF03_ステージ用_使用.F06_Kousin_Flg_Set(True)
                clsF03_ステージ用_使用.F03_Button_UpDate_使用.Enabled = True
            Case 3
                clsF03_ステージ用_廃棄.F07_Grid_HeightWidth_Set(0, True, -1)
                clsF03_ステージ用_廃棄.F07_Kousin_Flg_Set(True)
                clsF03_ステージ用_廃棄.F03_Button_UpDate_廃棄.Enabled = True
            Case 4
                clsF03_ステージ用_リサイクル.F08_Grid_HeightWidth_Set(0, True, -1)
                clsF03_ステージ用_リサイクル.F08_Kousin_Flg_Set(True)
                clsF03_ステージ用_リサイクル.F03_Button_UpDate_リサイクル.Enabled = True
        End Select
    End Sub

    '#################################################################################################################
    '|
    '|  機能        F03_ステージ_物流 項目指定検索 
    '|
    '#################################################################################################################
    ''' <summary>
    ''' F03_ステージ_物流 項目指定検索 
    ''' </summary>
    ''' <param name="kubun">0=条件データ
    '''                     1=単位
    '''                     2=計算式</param>
    ''' <param name="haibun_mei">検索Haibun_mei</param>
    ''' <returns>選択区分指定Top=SQL項目値
    '''                      HITなし=Empty</returns>
    Private Function TM_サイト配分項目検索1(ByRef kubun As Integer, ByRef haibun_mei As String) As String
        Dim Sql_DS As New ADODB.Recordset
        Dim Sql As String
        Dim Rst As String

        ' Kind 1 returns the selection name joined to an allocation item with 区分 0. Kind 2 returns
        ' the formula (計算式) of the selection with this name. Sql starts as Nothing, which
        ' concatenates as an empty string.
        Select Case kubun
            Case 1
                Sql = Sql & " SELECT t2.配分選択名称 "  'HIT ALL
                Sql = Sql & " From TM_サイト配分項目 as t1, TM_サイト配分選択 as t2"
                Sql = Sql & " where t1.配分項目名称 = '" & SQL文字列変換(haibun_mei) & "' AND"    '引数名称を条件
                Sql = Sql & " t1.区分 = 0 AND"    '固定
                Sql = Sql & " t1.配分項目NO = t2.配分選択NO"                   'INNER JOIN

            Case 2
                Sql = Sql & " SELECT 計算式 "  'HIT ALL
                Sql = Sql & " From  TM_サイト配分選択 "
                Sql = Sql & " where 配分選択名称 = '" & SQL文字列変換(haibun_mei) & "'" '引数名称を条件
        End Select

        Sql_DS.Open(Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        Try
            ' The first row's value is returned, or "" when there is no match.
            If Sql_DS.RecordCount > 0 Then
                'HIT=データ有
                Rst = Sql_DS.Fields(0).Value
            Else
                'HITせず=該当データ無
                Rst = ""
            End If
            Sql_DS.Close()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        Return (Rst)
    End Function

    '#################################################################################################################
    '|
    '|  機能        F03_ステージ_物流 項目指定検索 
    '|
    '#################################################################################################################
    ''' <summary>
    ''' F03_ステージ_物流 項目指定検索 
    ''' </summary>
    ''' <param name="haibun_mei">検索項目名称</param>
    ''' <returns>SQL返値
    '''          HIT-Ｔｏｐ=SQL項目値
    '''          HITなし=0</returns>
    Private Function TM_サイト配分項目検索2(ByRef haibun_mei As String) As Integer
        Dim Sql_DS As New ADODB.Recordset
        Dim Sql As String
        Dim Rst As Integer

        ' Finds the selection by name and returns the 配分項目NO of the allocation item whose number
        ' equals its 配分選択NO, or 0 when there is none.
        Sql = Sql & " SELECT t2.配分項目NO "
        Sql = Sql & " From TM_サイト配分選択 as t1, TM_サイト配分項目 as t2"
        Sql = Sql & " where t1.配分選択名称 = '" & SQL文字列変換(haibun_mei) & "' AND"     '引数名称を条件
        Sql = Sql & " t1.配分選択NO = t2.配分項目NO"    'INNER JOIN

        Sql_DS.Open(Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        Try
            If Sql_DS.RecordCount > 0 Then
                'HIT=データ有
                Rst = Sql_DS.Fields(0).Value
            End If
            Sql_DS.Close()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        Return (Rst)
    End Function

    '#################################################################################################################
    '|
    '|  機能        マスタステージ物流条件取得 
    '|
    '#################################################################################################################
    ''' <summary>
    ''' マスタステージ物流条件取得 
    ''' </summary>
    ''' <returns>ステージ物流条件マスターテーブルカーソル</returns>
    Private Function TM_ステージ物流条件検索() As ADODB.Recordset
        Dim Sql_DS As New ADODB.Recordset
        Dim Sql As String                                           'DBSQL文
        Sql = ""
        ' Callers read the fields by position: 0 is the major item, 1 the middle item, and 2 the
        ' unit name. The ORDER BY fixes which record belongs to which line of a condition group.
        Sql = Sql & " SELECT 大項目, 中項目, 名称単位, 名称単位英語"
        Sql = Sql & " From TM_ステージ物流条件"
        Sql = Sql & " ORDER BY 条件NO"

        Sql_DS.Open(Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        Try
            ' The recordset is returned open and positioned on its first record; the caller must
            ' close it.
            TM_ステージ物流条件検索 = Sql_DS
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        Return (TM_ステージ物流条件検索)
    End Function

    '#################################################################################################################
    '|
    '|  機能        F03_隠しパラメータテーブル項目指定検索 
    '|
    '#################################################################################################################
    ''' <summary>
    ''' F03_隠しパラメータテーブル項目指定検索 
    ''' </summary>
    ''' <param name="meisyo">日本語名称</param>
    ''' <returns>隠しパラメータ取得成否情報</returns>
    Private Function 名称単位データ隠し情報取得(ByRef meisyo As String) As Boolean
        Dim Sql_DS As New ADODB.Recordset
        Dim Sql As String                  'DBSQL文

        Dim Hit_Flg As Boolean

        Hit_Flg = False

        ' Both the stored name and the argument are trimmed before comparing, so surrounding
        ' spaces on either side do not prevent a match.
        Sql = ""
        Sql = Sql & " SELECT 原単位キー, 原単位名称日本語, 原単位名称英語 "
        Sql = Sql & " FROM TM_原単位選択"
        Sql = Sql & " where trim(原単位名称日本語) = '" & SQL文字列変換(meisyo.Trim()) & "'"
        Sql_DS.Open(Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        'マスタHIT? 未HIT
        If Sql_DS.RecordCount = 0 Then
            Sql_DS.Close()
            Sql = ""
            Sql = Sql & " SELECT 特性化係数キー"
            Sql = Sql & " FROM TM_特性化係数選択"
            Sql = Sql & " where trim(特性化係数名称日本語) = '" & SQL文字列変換(meisyo.Trim()) & "'"
            Sql_DS.Open(Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

            '此処でも無し
            If Sql_DS.RecordCount = 0 Then
                Sql_DS.Close()
                Sql = ""
                Sql = Sql & " SELECT インベントリキー"
                Sql = Sql & " FROM TM_インベントリ"
                Sql = Sql & " where trim(インベントリ名称日本語) = '" & SQL文字列変換(meisyo.Trim()) & "'"
                Sql_DS.Open(Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

                '此処でHIT
                If Sql_DS.RecordCount > 0 Then
                    kakushi_mesyo_code = Sql_DS.Fields(0).Value
                    kakushi_kubun = "2"
                    Sql_DS.Close()
                    Hit_Flg = True
                Else
                    Sql_DS.Close()
                End If
            Else
                kakushi_mesyo_code = Sql_DS.Fields(0).Value
                kakushi_kubun = "1"
                Sql_DS.Close()
                Hit_Flg = True
            End If
        Else
            kakushi_mesyo_code = Sql_DS.Fields(0).Value
            kakushi_kubun = "0"
            Sql_DS.Close()
            Hit_Flg = True
        End If

        ' Only kakushi_kubun and kakushi_mesyo_code carry the result. On a miss they keep whatever
        ' they held before, so callers set them to "" before calling.
        Return (Hit_Flg)
    End Function

End Class
