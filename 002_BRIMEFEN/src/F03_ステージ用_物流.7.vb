' Lays out, styles and calculates the F05_Grid_Buturyu worksheet grid, and checks the heading text
' boxes of this form. F05_Grid_SizeSet rebuilds an empty grid with two header rows and ends by
' calling F05_Grid_HeightWidth_Set. That method colors every data row by where it sits in a 条件
' block. The block is five consecutive rows: the 条件 row, three input rows and a result row.
' buturyuget is the shared classifier: it finds that position, both for styling and for
' F05_Ryou_Keisan, which writes the result row from the inputs held in hidden column 11. The
' update flag and the new-sheet flag are fields shared by the flag accessors, and setting the
' update flag can raise the new-sheet flag.
Option Explicit On 

Imports C1.Win.C1FlexGrid
Imports BRIMEFEN.CLASS_BRIMEFEN
Imports ADODB
Imports Microsoft.Office.Interop

Partial Public Class F03_ステージ用_物流
    Inherits System.Windows.Forms.UserControl

    ''↓↓2014/05/22 ADD BEGIN
    ''' <summary>
    ''' Fills the result row of a 条件 block from its three input rows in hidden column 11: bags times
    ''' amount divided by the ratio as a percentage. Example: 3 bags, amount 2.5 and ratio 50 give 3
    ''' * 2.5 / 0.5 = 15.
    ''' </summary>
    Private Function F05_Ryou_Keisan(ByRef Row As Integer, ByRef Col As Integer)
        Dim W_Type As Short '物量調査種別
        Dim Hind_Wk As Short
        Dim W_Str As String
        Dim W_Ryou_Row As String
        Dim W_Ratio_Row As String
        Dim W_Fukuro_Row As String

        ' buturyuget gives Row's position in its 条件 block, and only 2, 3 and 4 mark an input row.
        ' An edit on the 条件 row (5), on the result row (1) or outside any block (0) returns with
        ' nothing written.
        W_Type = buturyuget(Row)
        Select Case W_Type
            Case 2, 3, 4
            Case Else
                Exit Function
        End Select

        ' Each branch resolves the same rows: the 条件 row is Row - (5 - W_Type), the inputs are one
        ' to three rows below it and the result is four below. Example: W_Type 3 at Row 10 puts 条件
        ' at 8, the inputs at 9, 10 and 11, and the result at 12.
        If W_Type = 4 Then
            W_Fukuro_Row = F05_Grid_Buturyu.GetData(Row, 11)
            W_Ryou_Row = F05_Grid_Buturyu.GetData(Row + 1, 11)
            W_Ratio_Row = F05_Grid_Buturyu.GetData(Row + 2, 11)
            Hind_Wk = Row + 3
        ElseIf W_Type = 3 Then
            W_Fukuro_Row = F05_Grid_Buturyu.GetData(Row - 1, 11)
            W_Ryou_Row = F05_Grid_Buturyu.GetData(Row, 11)
            W_Ratio_Row = F05_Grid_Buturyu.GetData(Row + 1, 11)
            Hind_Wk = Row + 2
        ElseIf W_Type = 2 Then
            W_Fukuro_Row = F05_Grid_Buturyu.GetData(Row - 2, 11)
            W_Ryou_Row = F05_Grid_Buturyu.GetData(Row - 1, 11)
            W_Ratio_Row = F05_Grid_Buturyu.GetData(Row, 11)
            Hind_Wk = Row + 1
        End If
        ' A blank W_Fukuro_Row or W_Ryou_Row counts as 0, so a partly filled block gives 0 instead
        ' of reaching CDbl with empty text.
        If Trim(W_Fukuro_Row) = "" Then
            W_Fukuro_Row = 0
        End If
        If Trim(W_Ryou_Row) = "" Then
            W_Ryou_Row = 0
        End If
        ' A blank or zero ratio would divide by zero. Both the visible cell and hidden column 11
        ' of the result row are therefore set to 0, and the selection and coloring below are
        ' skipped.
        If W_Ratio_Row = "" Then
            F05_Grid_Buturyu.SetData(Hind_Wk, Col, Val(0))
            F05_Grid_Buturyu.SetData(Hind_Wk, 11, Val(0))
            Exit Function
        ElseIf CDbl(W_Ratio_Row) = 0 Then
            F05_Grid_Buturyu.SetData(Hind_Wk, Col, Val(0))
            F05_Grid_Buturyu.SetData(Hind_Wk, 11, Val(0))
            Exit Function
        End If

        ' The ratio is a percentage and is divided by 100 first. W_Str holds the number as text
        ' and is turned back into a number for the two target cells.
        W_Str = CDbl(W_Fukuro_Row) * CDbl(W_Ryou_Row) / (CDbl(W_Ratio_Row) / 100)

        ' The result goes to the edited column Col for display and to hidden column 11, the same
        ' column the inputs were read from above.
        F05_Grid_Buturyu.SetData(Hind_Wk, Col, CDbl(W_Str))
        F05_Grid_Buturyu.SetData(Hind_Wk, 11, Val(W_Str))
        ' Select moves the grid's current selection to the result cell, so the selection no longer
        ' sits on the edited cell. The new style then gives that cell Pr_Keisan_Color.
        F05_Grid_Buturyu.Select(Hind_Wk, Col)
        F05_Grid_Buturyu.Selection.StyleNew.BackColor = System.Drawing.ColorTranslator.FromOle(Grid_Color.Pr_Keisan_Color)
    End Function

    '''<summary>
    '''列幅サイズ設定処理
    '''</summary>
    Private Function F05_Grid_SizeSet()
        ' F05_Grid_HeightWidth_Set, called at the end, also turns Redraw back on when it finishes,
        ' so painting resumes during that call.
        F05_Grid_Buturyu.Redraw = False 'Redraw中止
        F05_Grid_Buturyu.Cols.MaxSize = F05_Grid_Buturyu.Width '最大幅制限

        F05_Grid_Buturyu.Clear() '初期化

        ' The two rows are the header, and data rows start at index 2. buturyuget, F05_Numbered
        ' and the styling loop all rely on this.
        F05_Grid_Buturyu.Rows.Count = 2 '行数設定
        F05_Grid_Buturyu.Cols.Count = 12 '列数設定

        ' Columns 1 and 8 to 11 are hidden. Column 11 carries the numeric values that
        ' F05_Ryou_Keisan reads and writes.
        F05_Grid_Buturyu.Cols(1).Visible = False
        F05_Grid_Buturyu.Cols(8).Visible = False
        F05_Grid_Buturyu.Cols(9).Visible = False
        F05_Grid_Buturyu.Cols(10).Visible = False
        F05_Grid_Buturyu.Cols(11).Visible = False
        CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, 0, 0, 1, 4, "無色Center", 0)
        CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, 0, 6, 1, 6, "無色Center", 0)
        CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, 0, 5, 1, 5, "無色Left", 0)
        CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, 0, 7, 1, 7, "無色Left", 0)

        ' Rows 0 and 1 carry the same text in columns 0, 2, 6 and 7, so merging joins each pair
        ' into one tall header cell. Columns 3 to 5 share 項目 in row 0 and get their own captions
        ' in row 1.
        F05_Grid_Buturyu.SetData(0, 0, "No")
        F05_Grid_Buturyu.SetData(1, 0, "No")
        F05_Grid_Buturyu.SetData(0, 2, "ﾃﾞｰﾀ区分" & vbNewLine & "(選択)")
        F05_Grid_Buturyu.SetData(1, 2, "ﾃﾞｰﾀ区分" & vbNewLine & "(選択)")
        F05_Grid_Buturyu.SetData(0, 3, "項目")
        F05_Grid_Buturyu.SetData(0, 4, "項目")
        F05_Grid_Buturyu.SetData(0, 5, "項目")
        F05_Grid_Buturyu.SetData(0, 6, "項目")
        F05_Grid_Buturyu.SetData(1, 3, "大項目")
        F05_Grid_Buturyu.SetData(1, 4, "中項目")
        F05_Grid_Buturyu.SetData(1, 5, "名称(単位)")
        F05_Grid_Buturyu.SetData(0, 6, "量")
        F05_Grid_Buturyu.SetData(1, 6, "量")
        F05_Grid_Buturyu.SetData(0, 7, "個別説明")
        F05_Grid_Buturyu.SetData(1, 7, "個別説明")

        '結合
        F05_Grid_Buturyu.AllowMerging = AllowMergingEnum.FixedOnly
        ' Merging is limited to fixed cells, and only row 0 plus columns 0, 2, 6 and 7 take part.
        ' This produces the header layout set above.
        F05_Grid_Buturyu.Rows(0).AllowMerging = True
        F05_Grid_Buturyu.Cols(0).AllowMerging = True
        F05_Grid_Buturyu.Cols(2).AllowMerging = True
        F05_Grid_Buturyu.Cols(6).AllowMerging = True
        F05_Grid_Buturyu.Cols(7).AllowMerging = True

        ' Column 6 shows values in scientific notation with three decimals; for example, 15 is
        ' shown as 1.500E+01.
        F05_Grid_Buturyu.Cols(6).Format = "0.000E+00"

        ' With only the two header rows present, the per-row styling loop in
        ' F05_Grid_HeightWidth_Set is skipped. Only heights and widths are applied.
        F05_Grid_HeightWidth_Set(0, True)

        F05_Grid_Buturyu.Redraw = True

    End Function

    ''' <summary>
    ''' FLG 0 applies row heights and column widths, 1 only heights and 2 only widths, and widths
    ''' also need Alignment_Flg True. Every call then restyles all data rows by their position in a
    ''' 条件 block.
    ''' </summary>
    Public Function F05_Grid_HeightWidth_Set(ByRef FLG As Short, ByRef Alignment_Flg As Boolean, Optional ByRef Col_No As Integer = -1)
        Dim N_Type As Short
        Dim CR As CellRange
        Dim Grid_CLS_KYOTU As 内訳グリッド共通処理
        Grid_CLS_KYOTU = New 内訳グリッド共通処理

        F05_Grid_Buturyu.Redraw = False 'Redraw中止
        If FLG = 0 Or FLG = 1 Then
            ' Every row first gets height 26 from the common class, then the two header rows are
            ' set back to 19. Reversing these steps would leave the headers at 26.
            Grid_CLS_KYOTU.Row_Height_Change(F05_Grid_Buturyu, 26) 'グリッド行の高さを設定する
            F05_Grid_Buturyu.Rows(0).Height = 19 '行幅
            F05_Grid_Buturyu.Rows(1).Height = 19 '行幅
        End If

        If FLG = 0 Or FLG = 2 Then
            If Alignment_Flg = True Then
                F05_Grid_Buturyu.AutoSizeCols(0, 0, 0) '列幅自動調整
                F05_Grid_Buturyu.Cols(2).Width = 80 '列幅設定
                F05_Grid_Buturyu.Cols(3).Width = 80 '列幅設定
                F05_Grid_Buturyu.Cols(4).Width = 80 '列幅設定
                F05_Grid_Buturyu.Cols(5).Width = 120 '列幅設定
                F05_Grid_Buturyu.Cols(6).Width = 80 '列幅設定
                F05_Grid_Buturyu.Cols(7).Width = 420 '列幅設定
            End If
        End If

        ' Each data row is classed by buturyuget: 0 outside any block, 5 the 条件 row, 2 to 4 the
        ' input rows and 1 the result row. Column 6 is white on plain and input rows, takes
        ' Pr_Keisan_Color on the result row and is grey on the 条件 row.
        If F05_Grid_Buturyu.Rows.Count > 2 And F05_Grid_Buturyu.Cols.Count > 7 Then
            For r As Integer = 2 To F05_Grid_Buturyu.Rows.Count - 1
                N_Type = buturyuget(r)
                If N_Type = 0 Then
                    CR = F05_Grid_Buturyu.GetCellRange(r, 2)
                    ' A back color of OLE 255 is red, the same value F05_Title_colos uses for
                    ' invalid fields. Such cells keep their style instead of being restyled, and
                    ' the same test guards the other cells below.
                    If CR.StyleNew.BackColor.Equals(System.Drawing.ColorTranslator.FromOle(255)) Then
                    Else
                        CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, r, 2, r, 2, "黄色Center", Grid_Color.Pr_Sentaku_Color)
                    End If
                    For cc As Integer = 3 To 4
                        CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, r, cc, r, cc, "白色Center", 0)
                    Next
                    CR = F05_Grid_Buturyu.GetCellRange(r, 5)
                    If CR.StyleNew.BackColor.Equals(System.Drawing.ColorTranslator.FromOle(255)) Then
                    Else
                        CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, r, 5, r, 5, "黄色Left", Grid_Color.Pr_Sentaku_Color)
                    End If
                    CR = F05_Grid_Buturyu.GetCellRange(r, 6)
                    If CR.StyleNew.BackColor.Equals(System.Drawing.ColorTranslator.FromOle(255)) Then
                    Else
                        CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, r, 6, r, 6, "白色Center", 0)
                    End If
                ElseIf N_Type = 1 Then
                    For cc As Integer = 2 To 4
                        CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, r, cc, r, cc, "灰色Center", 0)
                    Next
                    CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, r, 5, r, 5, "灰色Left", 0)
                    CR = F05_Grid_Buturyu.GetCellRange(r, 6)
                    If CR.StyleNew.BackColor.Equals(System.Drawing.ColorTranslator.FromOle(255)) Then
                    Else
                        CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, r, 6, r, 6, "水色Center", Grid_Color.Pr_Keisan_Color)
                    End If
                ElseIf N_Type = 5 Then
                    CR = F05_Grid_Buturyu.GetCellRange(r, 2)
                    If CR.StyleNew.BackColor.Equals(System.Drawing.ColorTranslator.FromOle(255)) Then
                    Else
                        CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, r, 2, r, 2, "黄色Center", Grid_Color.Pr_Sentaku_Color)
                    End If
                    For cc As Integer = 3 To 4
                        CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, r, cc, r, cc, "灰色Center", 0)
                    Next
                    CR = F05_Grid_Buturyu.GetCellRange(r, 5)
                    If CR.StyleNew.BackColor.Equals(System.Drawing.ColorTranslator.FromOle(255)) Then
                    Else
                        CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, r, 5, r, 5, "黄色Left", Grid_Color.Pr_Sentaku_Color)
                    End If
                    ' On the 条件 row, column 6 is set grey without the red check.
                    CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, r, 6, r, 6, "灰色Center", 0)
                Else
                    ' Rows at positions 2, 3 and 4 of a block land here: columns 2 to 5 turn grey
                    ' and column 6 white unless it is already red.
                    For cc As Integer = 2 To 4
                        CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, r, cc, r, cc, "灰色Center", 0)
                    Next
                    CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, r, 5, r, 5, "灰色Left", 0)
                    CR = F05_Grid_Buturyu.GetCellRange(r, 6)
                    If CR.StyleNew.BackColor.Equals(System.Drawing.ColorTranslator.FromOle(255)) Then
                    Else
                        CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, r, 6, r, 6, "白色Center", 0)
                    End If
                End If
                ' After the styles are set, column 7 is made to wrap and the row height is
                ' adjusted through fnAutoRowHeight with 26.
                Call fnSetWordwrap(F05_Grid_Buturyu, r, 7)
                Call fnAutoRowHeight(F05_Grid_Buturyu, r, 26)
            Next
        End If

        F05_Grid_Buturyu.Redraw = True 'Redraw再開

    End Function

    '''<summary>
    ''' グリッドの項目No連番
    '''</summary>
    Public Function F05_Numbered()
        ' Numbering runs from row 2 to the second-to-last row, giving 1, 2, 3 and so on. Example:
        ' with 6 rows, rows 2, 3 and 4 get 1, 2 and 3, and row 5 is blanked below.
        Dim i As Integer
        '項目No設定
        For i = 2 To F05_Grid_Buturyu.Rows.Count - 2
            F05_Grid_Buturyu.SetData(i, 0, (i + 1) - 2)
        Next
        ' 項目Noは使用しないので空白で出力
        F05_Grid_Buturyu.SetData(F05_Grid_Buturyu.Rows.Count - 1, 0, "")
    End Function
    ''' <summary>
    ''' Paints each heading text box red (OLE &amp;HFF) when invalid and white (&amp;HFFFFFF)
    ''' otherwise, and returns False if any box failed. The month boxes are reset to white first, so
    ''' red left from an earlier call does not carry over.
    ''' </summary>
    Private Function F05_Title_colos() As Boolean
        Dim W_Flg As Boolean
        W_Flg = False
        F05_Title_colos = True

        '終了月
        F03_Text_終了月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
        '開始月
        F03_Text_開始月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)

        ' 実施者, 報告場所 and 調査年度 fail when empty or when EcoChrLimit.NG_Str_Check returns False. 記入完了日
        ' and both months fail when IsDate2 returns False.
        If F03_Text_実施者.Text = "" Then
            F03_Text_実施者.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
            F05_Title_colos = False
        Else
            If Not (EcoChrLimit.NG_Str_Check(F03_Text_実施者.Text)) Then
                F03_Text_実施者.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                F05_Title_colos = False
            Else
                F03_Text_実施者.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
            End If

        End If
        '記入完了日
        If Not (IsDate2(F03_Text_記入完了日.Text)) Then
            F03_Text_記入完了日.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
            F05_Title_colos = False
        Else
            F03_Text_記入完了日.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
        End If
        '報告場所
        If F03_Text_報告場所.Text = "" Then
            F03_Text_報告場所.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
            F05_Title_colos = False
        Else
            If Not (EcoChrLimit.NG_Str_Check(F03_Text_報告場所.Text)) Then
                F03_Text_報告場所.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                F05_Title_colos = False
            Else
                F03_Text_報告場所.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
            End If

        End If
        '調査年度
        If F03_Text_調査年度.Text = "" Then
            F03_Text_調査年度.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
            F05_Title_colos = False
        Else
            If Not (EcoChrLimit.NG_Str_Check(F03_Text_調査年度.Text)) Then
                F03_Text_調査年度.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                F05_Title_colos = False
            Else
                F03_Text_調査年度.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
            End If
        End If

        '開始月
        If Not (IsDate2(F03_Text_開始月.Text)) Then
            F03_Text_開始月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
            F05_Title_colos = False
        Else
            F03_Text_開始月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
        End If
        '終了月
        If Not (IsDate2(F03_Text_終了月.Text)) Then
            F03_Text_終了月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
            F05_Title_colos = False
        Else
            F03_Text_終了月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
        End If

        ' The colors just set act as the pass/fail record: the order check runs only when both
        ' months passed IsDate2.
        If System.Drawing.ColorTranslator.ToOle(F03_Text_終了月.BackColor) <> &HFF Then
            If System.Drawing.ColorTranslator.ToOle(F03_Text_開始月.BackColor) <> &HFF Then
                ' The Text values are compared as strings, not as dates, so the order matches the
                ' calendar only when both use one fixed-width format. An end before the start
                ' marks both boxes red.
                If F03_Text_終了月.Text < F03_Text_開始月.Text Then
                    F03_Text_終了月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                    F03_Text_開始月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                    F05_Title_colos = False
                Else
                    F03_Text_開始月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
                    F03_Text_終了月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
                End If
            End If
        End If

        W_Flg = F05_Title_colos


    End Function

    '上の行へさかのぼり、データ区分を得る
    Private Function buturyuget(ByRef GYO_NOW As Integer) As Integer
        '上の行へさかのぼり、データ区分を得る
        Dim Iti As Integer = 0
        ' Scans at most five rows, from GYO_NOW upward, for 条件 in column 2, never above row 2.
        ' KOZYO_P drops by one per row, so the result is 5 minus the distance. Example: GYO_NOW 12
        ' with 条件 at 9 stops at Iti 3 and returns 2; no 条件 within reach returns 0.
        Dim KOZYO_P As Integer
        Dim SW_Flg As Boolean

        KOZYO_P = 5
        SW_Flg = False
        Do Until Iti = 5
            ' Near the top of the grid the row limit ends the scan early, so fewer than five rows
            ' are checked and header rows are never read.
            If Iti = 5 Or GYO_NOW - Iti < 2 Then
                Exit Do
            Else
                If F05_Grid_Buturyu.GetData(GYO_NOW - Iti, 2) = "条件" Then
                    SW_Flg = True
                    Exit Do
                End If
            End If
            Iti = Iti + 1
            KOZYO_P = KOZYO_P - 1
        Loop

        If SW_Flg = True Then
            buturyuget = KOZYO_P
        Else
            buturyuget = 0
        End If

    End Function
    ''' <summary>
    '''更新フラグ取得/設定 
    ''' </summary>
    Public Function F05_Kousin_Flg_Get() As Boolean
        ' Returns F05_Kousin_Flg as last stored by F05_Kousin_Flg_Set.
        F05_Kousin_Flg_Get = F05_Kousin_Flg
    End Function
    ''' <summary>
    ''' Setting the update flag to True also sets F05_New_Sheet_Flg to True. Setting it to False
    ''' leaves F05_New_Sheet_Flg unchanged, so only F05_New_Sheet_Flg_Set(False) clears it.
    ''' </summary>
    Public Function F05_Kousin_Flg_Set(ByRef F05_UP_Flg As Boolean)
        F05_Kousin_Flg = F05_UP_Flg
        If F05_Kousin_Flg = True Then
            Call F05_New_Sheet_Flg_Set(True)

        End If
    End Function
    Private Function F05_New_Sheet_Flg_Get() As Boolean
        F05_New_Sheet_Flg_Get = F05_New_Sheet_Flg
    End Function
    Private Function F05_New_Sheet_Flg_Set(ByRef F05_UP_Flg As Boolean)
        F05_New_Sheet_Flg = F05_UP_Flg
    End Function
    ''' <summary>
    ''' Returns True only when the search for Sheet_NO returns at least one record and the first
    ''' field of the current record equals 1. The local F05_New_Sheet_Flg hides the field of the
    ''' same name, so this method leaves the flag read by F05_New_Sheet_Flg_Get untouched.
    ''' </summary>
    Private Function F05_New_Sheet_UpData_Flg_Get(ByRef Sheet_NO As Integer) As Boolean
        'データあり：True
        'データ無し：False
        Dim F05_New_Sheet_Flg As Boolean
        Dim TT_SYORI_RS As ADODB.Recordset
        F05_New_Sheet_Flg = False
        TT_SYORI_RS = CLS_03_ステージ用_物流.TT_物流シートデータ検索(Sheet_NO)
        If TT_SYORI_RS.RecordCount <> 0 Then
            If TT_SYORI_RS(0).Value = 1 Then
                F05_New_Sheet_Flg = True
            End If
        End If
        ' The recordset is closed before returning, whether or not a record was found.
        TT_SYORI_RS.Close()
        F05_New_Sheet_UpData_Flg_Get = F05_New_Sheet_Flg
    End Function


    ''↑↑2014/05/22 ADD E N D

End Class
