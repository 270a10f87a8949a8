' Fills the product, consumable and emission grids of the site sheet and checks the title inputs,
' all for the sheet chosen in F03_Combo_シート名称 and the current Product_Data.Gai_No. Each loader
' reads a recordset from C03製造サイト用, writes its fields into fixed grid cells by field position, and
' closes the recordset. Grid_cel_2 sizes F04_Grid_製品一覧 from the row count of F04_Grid_配分一覧, so
' that grid must already be filled, and ends by calling F04_DHDetail_Requery for the detail rows.
' F04_Grid_Sehin_N_S_6 is kept as wide as F04_Grid_製品一覧 so their column indices match. Kisei_Title
' paints failing title fields red and returns False if any check fails.
Partial Public Class F03_製造サイト用
    Inherits System.Windows.Forms.UserControl

    '-------グリッド項目データ-------

#Region "F04_製品配分一覧グリッド作成"
    '******************************************************************
    '*　機能：F04_製品配分一覧作成関連
    '*  Grid_cel_2()      :製品一覧
    '             Colは可変
    '*　戻値：なし
    '******************************************************************
    Private Function Grid_cel_2()
        Dim Row As Integer
        Dim vColcnt As Integer

        Dim C03_Data As ADODB.Recordset
        Dim C03_合計Data As ADODB.Recordset
        Dim i As Integer
        Dim Gyou As Integer
        Dim Col As Integer

        ' The allocation grid's row count drives both sizes: with 3 rows, the product list gets 10
        ' rows (rows 0 to 6 are headings) and the totals grid gets 4.
        Row = F04_Grid_配分一覧.Rows.Count

        vColcnt = C03製造サイト用.Retu_cnt(F04_Combo_meisyou_NO.Items(F03_Combo_シート名称.SelectedIndex), Product_Data.Gai_No)

        '配分一覧の行数に合わせ、ｸﾞﾘｯﾄの行数を調整

        F04_Grid_製品一覧.Rows.Count = Row + 7 '見出しふくむ
        F04_Grid_製品合計.Rows.Count = Row + 1 '見出しふくむ

        '表示可能一覧の列数に合わせ、ｸﾞﾘｯﾄの列数を調整
        F04_Grid_製品一覧.Cols.Count = vColcnt + 1
        ' Given the same width as the product list so that a product's column number addresses the
        ' same column in both grids.
        F04_Grid_Sehin_N_S_6.Cols.Count = vColcnt + 1

        '	F04_Grid_配分一覧　　の行数
        C03_Data = C03製造サイト用.TM_サイト用シート_製品名検索(F04_Combo_meisyou_NO.Items(F03_Combo_シート名称.SelectedIndex), Product_Data.Gai_No)

        '	F04_Grid_製品一覧　　の明細データ用
        C03_合計Data = C03製造サイト用.TT_サイト用シート_同一サイト検索(F04_Combo_meisyou_NO.Items(F03_Combo_シート名称.SelectedIndex), Product_Data.Gai_No)

        i = 0
        '表示グリット、一覧に格納
        Do Until C03_Data.EOF
            With F04_Grid_製品一覧
                ' Fields(2) is the product's column number; it becomes that column's heading, row
                ' 5 receives Fields(0) and row 1 of F04_Grid_Sehin_N_S_6 receives Fields(1).
                .SetData(0, C03_Data.Fields(2).Value, C03_Data.Fields(2).Value)
            End With
            CLS_03_グリット属性.Grid_属性変更(F04_Grid_製品一覧, 0, C03_Data.Fields(2).Value, 0, C03_Data.Fields(2).Value, "無色Center")
            With F04_Grid_製品一覧
                F04_Grid_製品一覧.SetData(5, C03_Data.Fields(2).Value, Null_Check(C03_Data.Fields(0)))
            End With
            With F04_Grid_Sehin_N_S_6
                F04_Grid_Sehin_N_S_6.SetData(1, C03_Data.Fields(2).Value, Null_Check(C03_Data.Fields(1)))
            End With
            C03_Data.MoveNext()
        Loop


        ' Example: vColcnt 4 gives 5 columns, so headings 1 to 3 are numbered here and column 4
        ' gets a heading only if a product record named it.
        For Col = 1 To F04_Grid_製品一覧.Cols.Count - 2 '前回の最終列が次の項目として最終列に追加されるため、-2に設定
            F04_Grid_製品一覧.SetData(0, Col, Col)
            CLS_03_グリット属性.Grid_属性変更(F04_Grid_製品一覧, 0, Col, 0, Col, "無色Center")
        Next

        C03_Data.Close()
        i = 0
        ' WSum is cleared first; because i advances on every record, slot i+1 receives the value
        ' of the i-th total record in recordset order.
        Array.Clear(WSum, 0, WSum.Length)
        Do Until C03_合計Data.EOF
            With F04_Grid_製品一覧
                ' Each total lands at row Fields(1)+6 and column Fields(2), so Fields(1) = 1
                ' writes to row 7, the first row below the headings.
                F04_Grid_製品一覧.SetData(C03_合計Data.Fields(1).Value + 6, C03_合計Data.Fields(2).Value, Format_Number(CStr(C03_合計Data.Fields(0).Value)))
            End With
            WSum((i) + 1) = WSum((i) + 1) + C03_合計Data.Fields(0).Value
            i = i + 1
            C03_合計Data.MoveNext()
        Loop
        C03_合計Data.Close()

        ' Requeries rows 7 to Rows.Count-2; with 10 rows that is rows 7 and 8, and the last row is
        ' left as it is.
        For Gyou = 7 To F04_Grid_製品一覧.Rows.Count - 2
            F04_DHDetail_Requery(Gyou)
        Next

    End Function
#End Region

#Region "Grid_cel_5消耗品一覧"
    '******************************************************************
    '*　機能：F03_Grid_消耗_代入
    '*  Grid_cel_5()      :消耗品一覧
    '                     Rowは可変
    '                     Colは固定
    '*　戻値：なし
    '******************************************************************
    Private Function Grid_cel_5()
        Dim Row As Integer
        Dim ma5_Data As ADODB.Recordset
        Dim count As Integer '取得データ件数格納

        ' Uses the same sheet and Gai_No key as the product queries, so these rows belong to the
        ' sheet shown in the combo.
        ma5_Data = C03製造サイト用.消耗品データを取得(F04_Combo_meisyou_NO.Items(F03_Combo_シート名称.SelectedIndex), Product_Data.Gai_No)
        With ma5_Data
            ' Even with no records the grid keeps 2 rows, a heading row and one empty row.
            If .RecordCount = 0 Then
                count = 0
                F03_サイト消耗Grid.Rows.Count = count + 2
            Else
                ' Moving to the last record before reading RecordCount makes the count cover every
                ' record; MoveFirst returns to the start for the fill loop.
                .MoveLast()
                count = .RecordCount
                .MoveFirst()


                ' Row 0 is the heading, rows 1 to count hold records, and one spare row follows.
                F03_サイト消耗Grid.Rows.Count = count + 2
                Row = 1
                Do Until .EOF
                    F03_サイト消耗Grid.SetData(Row, 0, Row)
                    F03_サイト消耗Grid.SetData(Row, 2, Null_Check(.Fields(0)))
                    ' The source field is chosen by the value of Fields(9): a value of 1 reads
                    ' Fields(13), so Fields(9) must be numeric and the sum within the field count.
                    F03_サイト消耗Grid.SetData(Row, 3, Null_Check(.Fields(.Fields(9).Value + 12)))
                    F03_サイト消耗Grid.SetData(Row, 4, Format_Number(Null_Check(.Fields(2))))
                    F03_サイト消耗Grid.SetData(Row, 5, Null_Check(.Fields(3)))
                    ' Columns 6 and 7 are written only when the field is not empty, as a Double of
                    ' the _StyleStage result, while column 14 always gets the unconverted
                    ' _StyleStage of Fields(5).
                    If Null_Check(.Fields(4)) <> "" Then
                        F03_サイト消耗Grid.SetData(Row, 6, CDbl(_StyleStage(.Fields(4).Value)))
                    End If
                    If Null_Check(.Fields(5)) <> "" Then
                        F03_サイト消耗Grid.SetData(Row, 7, CDbl(_StyleStage(.Fields(5).Value)))
                    End If
                    F03_サイト消耗Grid.SetData(Row, 8, Null_Check(.Fields(6)))
                    F03_サイト消耗Grid.SetData(Row, 9, Null_Check(.Fields(7)))
                    F03_サイト消耗Grid.SetData(Row, 10, Null_Check(.Fields(8)))
                    F03_サイト消耗Grid.SetData(Row, 11, Null_Check(.Fields(9)))
                    F03_サイト消耗Grid.SetData(Row, 12, Null_Check(.Fields(10)))
                    F03_サイト消耗Grid.SetData(Row, 13, Null_Check(.Fields(11)))
                    F03_サイト消耗Grid.SetData(Row, 14, _StyleStage(.Fields(5).Value))
                    .MoveNext()
                    Row = Row + 1
                Loop
            End If
        End With
        ma5_Data.Close()
    End Function
#End Region

#Region "Grid_cel_6排出物一覧のグリッド作成　　Rowは可変"
    '******************************************************************
    '*　機能：F03_Grid_排出物_代入
    '*  Grid_cel_6()      :排出物一覧
    '                     Rowは可変
    '                     Colは固定
    '*　戻値：なし
    '******************************************************************
    Private Function Grid_cel_6()
        Dim Row As Integer
        Dim ma6_Data As ADODB.Recordset
        Dim count As Integer '取得データ件数格納

        ' Same row sizing and field-to-column mapping as Grid_cel_5, applied to the emission
        ' recordset and F03_サイト排出Grid.
        ma6_Data = C03製造サイト用.排出物データを取得(F04_Combo_meisyou_NO.Items(F03_Combo_シート名称.SelectedIndex), Product_Data.Gai_No)

        With ma6_Data
            If .RecordCount = 0 Then
                count = 0
                F03_サイト排出Grid.Rows.Count = count + 2
            Else
                .MoveLast()
                count = .RecordCount
                .MoveFirst()

                F03_サイト排出Grid.Rows.Count = count + 2
                Row = 1
                Do Until .EOF
                    F03_サイト排出Grid.SetData(Row, 0, Row)
                    F03_サイト排出Grid.SetData(Row, 2, Null_Check(.Fields(0)))
                    ' Same computed field index as in Grid_cel_5: the value of Fields(9) plus 12.
                    F03_サイト排出Grid.SetData(Row, 3, Null_Check(.Fields(.Fields(9).Value + 12)))
                    F03_サイト排出Grid.SetData(Row, 4, Format_Number(Null_Check(.Fields(2))))
                    F03_サイト排出Grid.SetData(Row, 5, Null_Check(.Fields(3)))
                    If Null_Check(.Fields(4)) <> "" Then
                        F03_サイト排出Grid.SetData(Row, 6, CDbl(_StyleStage(.Fields(4).Value)))
                    End If
                    If Null_Check(.Fields(5)) <> "" Then
                        F03_サイト排出Grid.SetData(Row, 7, CDbl(_StyleStage(.Fields(5).Value)))
                    End If
                    F03_サイト排出Grid.SetData(Row, 8, Null_Check(.Fields(6)))
                    F03_サイト排出Grid.SetData(Row, 9, Null_Check(.Fields(7)))
                    F03_サイト排出Grid.SetData(Row, 10, Null_Check(.Fields(8)))
                    F03_サイト排出Grid.SetData(Row, 11, Null_Check(.Fields(9)))
                    F03_サイト排出Grid.SetData(Row, 12, Null_Check(.Fields(10)))
                    F03_サイト排出Grid.SetData(Row, 13, Null_Check(.Fields(11)))
                    F03_サイト排出Grid.SetData(Row, 14, _StyleStage(.Fields(5).Value))
                    .MoveNext()
                    Row = Row + 1
                Loop
            End If
        End With
        ma6_Data.Close()
    End Function
#End Region

#Region "グリットへの列の追加"
    ''' <summary>
    ''' Renumbers headings 1 to Cols.Count-1, then adds one column; with 5 columns, headings 1 to 4
    ''' are set, the grid grows to 6 and heading cells 0 to 4 are restyled.
    ''' </summary>
    Private Function Int_Col(ByRef Hyoji_Grid As C1.Win.C1FlexGrid.C1FlexGrid)
        Dim Col As Integer
        For Col = 0 To Hyoji_Grid.Cols.Count - 2
            Hyoji_Grid.SetData(0, Col + 1, Col + 1)
        Next
        Hyoji_Grid.Cols.Count = Hyoji_Grid.Cols.Count + 1
        ' Keeps F04_Grid_Sehin_N_S_6 as wide as the grid passed in, so it stays aligned with the
        ' product list.
        F04_Grid_Sehin_N_S_6.Cols.Count = Hyoji_Grid.Cols.Count
        For Col = 0 To Hyoji_Grid.Cols.Count - 2
            CLS_03_グリット属性.Grid_属性変更(Hyoji_Grid, 0, Col, 0, Col, "無色Center")
        Next
        ' The whole F04_Grid_Sehin_N_S_6 is restyled because its width just changed.
        CLS_03_グリット属性.Grid_属性変更(F04_Grid_Sehin_N_S_6, 0, 0, F04_Grid_Sehin_N_S_6.Rows.Count - 1, F04_Grid_Sehin_N_S_6.Cols.Count - 1, "無色Center")
    End Function
#End Region

#Region "F04_製品配分に明細の数値はあるか？"
    ''' <summary>
    ''' Scans columns 3 to 10 of the row and stops at the first cell holding text; if col 5 has a
    ''' value, the loop exits with col 5 and the result stays True.
    ''' </summary>
    Private Function F04_Meisyo_Chk(ByRef WGrid As C1.Win.C1FlexGrid.C1FlexGrid, ByRef Row As Integer) As Boolean
        Dim col As Integer '列
        F04_Meisyo_Chk = True
        For col = 3 To 10
            If Len(WGrid.GetData(Row, col)) > 0 Then Exit For
        Next
        ' col reaches 11 only when the loop ran to its end, meaning every cell from 3 to 10 was
        ' empty.
        If col >= 11 Then
            '入力されていなかった場合は明細は削除
            F04_Meisyo_Chk = False
        End If

    End Function
#End Region

#Region "タイトル情報のチェック"
    ''' <summary>
    ''' Every check runs even after one fails, so all bad fields are painted at once and the result
    ''' is False if any failed.
    ''' </summary>
    Private Function Kisei_Title() As Boolean
        Kisei_Title = True
        '報告者が入力されているか？

        If IsDBNull(F03_Text_実施者.Text) = True Or F03_Text_実施者.Text.Length = 0 Then
            ' FromOle reads BGR order, so &HFF is red (the error mark) and &HFFFFFF is white
            ' (valid).
            F03_Text_実施者.BackColor = ColorTranslator.FromOle(&HFF)
            Kisei_Title = False
        ElseIf EcoChrLimit.ReserveWord_Chk(F03_Text_実施者.Text) = False Then
            F03_Text_実施者.BackColor = ColorTranslator.FromOle(&HFF)
            Kisei_Title = False
        Else
            F03_Text_実施者.BackColor = ColorTranslator.FromOle(&HFFFFFF)
        End If
        If IsDBNull(F03_Text_調査年度.Text) = True Or F03_Text_調査年度.Text.Length = 0 Then
            F03_Text_調査年度.BackColor = ColorTranslator.FromOle(&HFF)
            Kisei_Title = False
        Else
            F03_Text_調査年度.BackColor = ColorTranslator.FromOle(&HFFFFFF)
        End If
        ' Both dates must pass IsDate2; the same holds for the start and end months below.
        If IsDate2(F03_Text_記入完了日.Text) = False Then
            F03_Text_記入完了日.BackColor = ColorTranslator.FromOle(&HFF)
            Kisei_Title = False
        Else
            F03_Text_記入完了日.BackColor = ColorTranslator.FromOle(&HFFFFFF)
        End If
        If IsDate2(F03_Text_開始月.Text) = False Then
            F03_Text_開始月.BackColor = ColorTranslator.FromOle(&HFF)
            Kisei_Title = False
        Else
            F03_Text_開始月.BackColor = ColorTranslator.FromOle(&HFFFFFF)
        End If
        '・確認報告場所|報告件数
        If (IsDBNull(F03_Text_報告場所.Text) = True Or F03_Text_報告場所.Text.Length = 0) Then
            F03_Text_報告場所.BackColor = ColorTranslator.FromOle(&HFF)
            Kisei_Title = False
        ElseIf EcoChrLimit.ReserveWord_Chk(F03_Text_報告場所.Text) = False Then
            F03_Text_報告場所.BackColor = ColorTranslator.FromOle(&HFF)
            Kisei_Title = False
        Else
            F03_Text_報告場所.BackColor = ColorTranslator.FromOle(&HFFFFFF)
        End If
        If IsDate2(F03_Text_終了月.Text) = False Then
            F03_Text_終了月.BackColor = ColorTranslator.FromOle(&HFF)
            Kisei_Title = False
        Else
            F03_Text_終了月.BackColor = ColorTranslator.FromOle(&HFFFFFF)
        End If
        ' The order check runs only when neither month was already painted red, so a month that
        ' failed its own check is never compared.
        If ColorTranslator.ToOle(F03_Text_終了月.BackColor) <> &HFF And ColorTranslator.ToOle(F03_Text_開始月.BackColor) <> &HFF Then
            ' The two texts are compared as strings, character by character, not as dates; when
            ' the end sorts before the start, both fields turn red.
            If F03_Text_終了月.Text < F03_Text_開始月.Text Then
                F03_Text_終了月.BackColor = ColorTranslator.FromOle(&HFF)
                F03_Text_開始月.BackColor = ColorTranslator.FromOle(&HFF)
                Kisei_Title = False
            Else
                F03_Text_終了月.BackColor = ColorTranslator.FromOle(&HFFFFFF)
                F03_Text_開始月.BackColor = ColorTranslator.FromOle(&HFFFFFF)
            End If
        End If
    End Function
#End Region
End Class
