Partial Public Class C03_Csvデータ取込

    '#################################################################################################################
    '|
    '|      製造サイト用入力データチェック処理
    '|
    '#################################################################################################################
    ''' <summary>
    ''' 入力データをチェックして、エラーのセルをマーキングする
    ''' </summary>
    ''' <returns>True:構成エラー(報告済み、取込中止)　False:データ格納可</returns>
    ''' <remarks>
    ''' 構成：「１．同一サイトで生産される製品」の次の行に製品番号、その次の行に製品名称(2列目以降)。
    ''' 　　　以降「配分根拠」の行まで配分項目(1列目名称、2列目以降製品毎の値)。
    ''' 　　　「配分根拠」の3行後から「３．サイト排出物」まで消耗品、その2行後から最後まで排出物
    ''' 　　　(2:種類 3:名称 4:排出量 5:消費量 6:製品原単位 7:部品原単位 8:配分区分 10:投入排出区分)。
    ''' </remarks>
    Private Function 製造サイト用入力データチェック() As Boolean
        Dim i, j As Integer
        Dim Seihin_Row As Integer = 0
        Dim Haibun_Row As Integer = 0
        Dim Haisyutsu_Row As Integer = 0
        Dim Seihin_Cnt As Integer = 0

        ' Each structural check shows a message and returns True, which the caller takes as an
        ' already reported error that stops the import. Cell-level problems are only marked, and
        ' the function still ends in False.
        If Cell_Rows < 3 Then
            MsgBox("選択したファイルのデータが不正です。行数が不足しています。")
            Return True
        End If
        If Cell_Cols < 10 Then
            MsgBox("選択したファイルのデータが不正です。列数が不足しています。")
            Return True
        End If

        '見出し行の検索
        For j = 1 To Cell_Rows
            ' Only the first occurrence of each heading counts, and each must lie below the one
            ' before it: 配分根拠 is ignored until the product heading is found, and the emissions
            ' heading is ignored until 配分根拠 is found. Seihin_Row points one row past its heading,
            ' at the product numbers.
            Select Case CStr(Csv_data(j, 1))
                Case "１．同一サイトで生産される製品", "1.同一サイトで生産される製品"
                    If Seihin_Row = 0 Then Seihin_Row = j + 1
                Case "配分根拠"
                    If Seihin_Row <> 0 And Haibun_Row = 0 Then Haibun_Row = j
                Case "３．サイト排出物", "3.サイト排出物"
                    If Haibun_Row <> 0 And Haisyutsu_Row = 0 Then Haisyutsu_Row = j
            End Select
        Next
        ' Allocation items start two rows below Seihin_Row. For example, a product heading on row
        ' 2 gives Seihin_Row 3 and names on row 4, so 配分根拠 must be on row 5 or later. On row 5
        ' exactly, the item range is empty.
        If Seihin_Row = 0 Or Haibun_Row = 0 Or Haisyutsu_Row = 0 Or Haibun_Row < Seihin_Row + 2 Then
            MsgBox("選択したファイルのデータが不正です。見出し行が不足しています。")
            Return True
        End If

        ' The set step calls ToString on these cells, so a missing one becomes "" without a mark.
        ' The 配分根拠 row stays as it is: each of its present cells adds a column.
        For j = 1 To Cell_Rows
            If j <> Haibun_Row Then
                For i = 1 To Cell_Cols
                    If Csv_data(j, i) Is Nothing Then
                        Csv_data(j, i) = ""
                    End If
                Next
            End If
        Next

        '１．同一サイトで生産される製品(製品番号が空の列で終わる)
        For i = 2 To Cell_Cols
            ' The product count stops at the first empty product number and limits the value
            ' columns checked below. For example, numbers in columns 2 to 4 and an empty column 5
            ' give Seihin_Cnt 3.
            If Csv_data(Seihin_Row, i).ToString = "" Then Exit For
            Seihin_Cnt = Seihin_Cnt + 1
            If Csv_data(Seihin_Row + 1, i).ToString.Length > 30 Then
                エラーテーブル作成(Seihin_Row + 1, i, 5)
            End If
        Next

        '２．配分項目
        For j = Seihin_Row + 2 To Haibun_Row - 1
            ' An item name must be present and at most 30 characters long.
            If Csv_data(j, 1).ToString = "" Then
                エラーテーブル作成(j, 1, 1)
            ElseIf Csv_data(j, 1).ToString.Length > 30 Then
                エラーテーブル作成(j, 1, 5)
            End If
            For i = 2 To Seihin_Cnt + 1
                ' An empty value is allowed. A value that is present must pass IsNumeric, or the
                ' cell is marked.
                If Csv_data(j, i).ToString <> "" And IsNumeric(Csv_data(j, i)) = False Then
                    エラーテーブル作成(j, i, 3)
                End If
            Next
        Next

        '３．サイト消耗品・サイト排出物
        For j = Haibun_Row + 3 To Cell_Rows
            ' The rows between the consumables and the emissions are headings.
            If j = Haisyutsu_Row Or j = Haisyutsu_Row + 1 Then
                ' The emissions heading and the row after it are skipped, so emissions are checked
                ' from two rows below the heading with the same column rules as consumables.
                Continue For
            End If
            ' A name must be found in one of the three master tables.
            If Csv_data(j, 3).ToString <> "" Then
                ' A name is only looked up when present, so an empty name passes.
                If 名称単位存在ﾁｪｯｸ(Csv_data(j, 3)) = False Then
                    エラーテーブル作成(j, 3, 4)
                End If
            End If
            ' Columns 4 to 7 hold the quantities. Column 2 and the columns after 7 are not checked
            ' here.
            For i = 4 To 7
                If Csv_data(j, i).ToString <> "" And IsNumeric(Csv_data(j, i)) = False Then
                    エラーテーブル作成(j, i, 3)
                End If
            Next
        Next

        '戻り値False=データ格納可
        Return False
    End Function

    '#################################################################################################################
    '|
    '|      ステージ用入力データチェック処理(物流・使用・廃棄・リサイクル)
    '|
    '#################################################################################################################
    ''' <summary>
    ''' 入力データをチェックして、エラーのセルをマーキングする
    ''' </summary>
    ''' <returns>True:構成エラー(報告済み、取込中止)　False:データ格納可</returns>
    ''' <remarks>
    ''' 構成：先頭の「＃」行の次に見出し行、以降データ行
    ''' 　　　(2:データ区分 3:大項目 4:中項目 5:名称(「条件」行は輸送名称) 6:量 7:個別説明)。
    ''' </remarks>
    Private Function ステージ用入力データチェック() As Boolean
        Dim i, j As Integer
        Dim cmt_row As Integer = 0

        If Cell_Rows < 3 Then
            MsgBox("選択したファイルのデータが不正です。行数が不足しています。")
            Return True
        End If
        If Cell_Cols < 7 Then
            MsgBox("選択したファイルのデータが不正です。列数が不足しています。")
            Return True
        End If

        ' Counted as in ステージ用データセット: n comment rows put the first data row at n + 2.
        Do
            ' j starts at 0 here, so the scan begins on row 1. For example, two comment rows
            ' followed by the heading row give cmt_row 4, the first data row. An empty first cell
            ' also ends the scan.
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

        ' A comment mark on any row from the first data row onward rejects the whole file.
        For j = cmt_row To Cell_Rows
            If (Not Csv_data(j, 1) Is Nothing) Then
                If CStr(Csv_data(j, 1)).StartsWith("＃") Or CStr(Csv_data(j, 1)).StartsWith("#") Then
                    MsgBox("コメント行が混在しています。")
                    Return True
                End If
            End If

            ' Only the first seven columns are normalised and checked, and an empty cell is
            ' accepted in each of them.
            For i = 1 To 7
                If Csv_data(j, i) Is Nothing Then
                    ' The set step calls ToString on these cells, so a missing one becomes "".
                    Csv_data(j, i) = ""
                Else
                    Select Case i
                        Case 2
                            If Csv_data(j, 2).ToString <> "" Then
                                ' An empty code from the lookup means the data category was not
                                ' found.
                                If DataCheck.コード取得(Csv_data(j, 2).ToString, C03_Csvデータリスト情報チェック.取得種別.kubun) = "" Then
                                    エラーテーブル作成(j, 2, 4)
                                End If
                            End If
                        Case 3
                            ' Length limits for columns 3, 4 and 7 come from
                            ' EcoItemInfo.G_Stage_Len, not from the fixed 30 used for the site
                            ' sheet.
                            If Csv_data(j, 3).ToString.Length > EcoItemInfo.G_Stage_Len.Data.DaiKoumoku Then
                                エラーテーブル作成(j, 3, 5)
                            End If
                        Case 4
                            If Csv_data(j, 4).ToString.Length > EcoItemInfo.G_Stage_Len.Data.ChuKoumoku Then
                                エラーテーブル作成(j, 4, 5)
                            End If
                        Case 5
                            ' On a "条件" row the name is a transport; elsewhere it is a master name.
                            If Csv_data(j, 5).ToString <> "" Then
                                ' Columns are visited in order, so column 2 of the same row has
                                ' already been turned into a string by the time column 5 is
                                ' compared with 条件.
                                If Csv_data(j, 2).ToString = "条件" Then
                                    If DataCheck.コード取得(Csv_data(j, 5).ToString, C03_Csvデータリスト情報チェック.取得種別.yusou) = "" Then
                                        エラーテーブル作成(j, 5, 4)
                                    End If
                                ElseIf 名称単位存在ﾁｪｯｸ(Csv_data(j, 5)) = False Then
                                    エラーテーブル作成(j, 5, 4)
                                End If
                            End If
                        Case 6
                            If Csv_data(j, 6).ToString <> "" And IsNumeric(Csv_data(j, 6)) = False Then
                                エラーテーブル作成(j, 6, 3)
                            End If
                        Case 7
                            If Csv_data(j, 7).ToString.Length > EcoItemInfo.G_Stage_Len.Data.Kobetsu Then
                                エラーテーブル作成(j, 7, 5)
                            End If
                    End Select
                End If
            Next
        Next

        '戻り値False=データ格納可
        Return False
    End Function
End Class
