' Validates and lays out a data-entry control made of header text boxes and a C1FlexGrid list,
' marking bad input by painting it red and good input white. F07_Title_colos re-checks every
' header field each time one loses focus, and F07_Grid_SizeSet rebuilds the grid with two fixed
' header rows before F07_Grid_HeightWidth_Set sizes and styles the rows. After a grid row is
' edited, F07_F14_End_Func keeps a spare last row, recolours and revalidates every data row
' through F07_colors and F07_Grid_Data_Chk_Row, and renumbers them. Edits set the shared update
' flag, which also raises the new-sheet flag, and the Disposed handler records disposal for
' IsAltF4.
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Office.Interop
Imports ADODB
Partial Public Class F03_ステージ用_廃棄
    Inherits System.Windows.Forms.UserControl

#Region "コントロール"

#End Region

#Region "メンバー変数"

    ''' <summary>
    ''' Callback signatures for the host; the name-and-unit selection one carries a text value
    ''' together with the grid it refers to.
    ''' </summary>
    Public Delegate Sub GetCsvDataEventHandler()
    Public Delegate Sub ScreenLockEventHandler(ByVal EnableFlg As Boolean)
    Public Delegate Sub SheetAddEventHandler(ByVal NewSheetName As String)
    Public Delegate Sub SheetDeleteEventHandler(ByVal DelSheetName As String)
    Public Delegate Sub f14_名称単位選択入力EventHandler(ByVal Grid_Mei As String, ByVal Grid_Name As C1.Win.C1FlexGrid.C1FlexGrid)
    Public Delegate Sub 内訳CloseEventHandler()

    '******************************************* 
    '機能:     IsAltF4
    '処理内容：破棄済みかどうかを返す
    '*******************************************
    Public ReadOnly Property IsAltF4() As Boolean
        Get
            ' Set to True by the Disposed handler at the end of this class, so callers can tell
            ' that the control has already been torn down.
            Return Me._IsDisposed
        End Get
    End Property

    '******************************************* 
    'ｲﾍﾞﾝﾄ:   TextBox Leave（終了月）
    '処理内容：日付であれば背景色を戻し、必須項目をチェックする。
    '*******************************************
    Private Sub F03_Text_Syuryo_廃棄_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_終了月.Leave
        ' The colour set here is provisional, because F07_Title_colos below repaints every header
        ' field from its own checks.
        If IsDate(F03_Text_終了月.Text) Then
            F03_Text_終了月.BackColor = System.Drawing.SystemColors.Window
        End If
        ' Revalidates all required header fields, not just this one, so leaving any field
        ' refreshes the red marks on the others.
        Call F07_Title_colos()
    End Sub
    '******************************************* 
    'ｲﾍﾞﾝﾄ:   TextBox TextChanged（調査年度）
    '処理内容：更新フラグを立て、更新ボタンを有効にする。
    '*******************************************
    Private Sub F03_Text_Chousa_廃棄_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_調査年度.TextChanged

        ' Going through the setter rather than the field also raises the new-sheet flag.
        F07_Kousin_Flg_Set(True)                                    ' 2007/05/31 ***** 
        F03_Button_UpDate_廃棄.Enabled = True

    End Sub
    '******************************************* 
    'ｲﾍﾞﾝﾄ:   TextBox Enter（調査年度）
    '処理内容：ＩＭＥモードをオフにする。
    '*******************************************
    Private Sub F03_Text_Chousa_廃棄_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_調査年度.Enter
        F03_Text_調査年度.ImeMode = Windows.Forms.ImeMode.Off
    End Sub
    '******************************************* 
    'ｲﾍﾞﾝﾄ:   TextBox Leave（調査年度）
    '処理内容：数値であれば背景色を戻し、必須項目をチェックする。
    '*******************************************
    Private Sub F03_Text_Chousa_廃棄_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_調査年度.Leave
        ' Only a non-empty numeric year is whitened here; F07_Title_colos then applies the full
        ' rule, which checks for restricted characters rather than for a number.
        If F03_Text_調査年度.Text <> "" Then
            If IsNumeric(F03_Text_調査年度.Text) Then
                F03_Text_調査年度.BackColor = System.Drawing.SystemColors.Window
            End If
        End If
        Call F07_Title_colos()
    End Sub
    '******************************************* 
    'ｲﾍﾞﾝﾄ:   Control F07_Grid_SizeSet
    '処理内容：表示するセルの大きさ
    '*******************************************
    Private Function F07_Grid_SizeSet()

        ' 再描画ＯＦＦ
        Me.F07_Grid_list.Redraw = False
        '表示するセル数
        F07_Grid_list.Cols.MaxSize = F07_Grid_list.Width


        '廃棄
        Me.F07_Grid_list.Clear()
        ' Clear wipes all content, so this must run before any data is loaded; rows 0 and 1 are
        ' the two header rows and data starts at row 2.
        Me.F07_Grid_list.Rows.Count = 2
        Me.F07_Grid_list.Cols.Count = 12

        ' Columns 1 and 8 to 11 exist but stay hidden, leaving 0 and 2 to 7 visible.
        F07_Grid_list.Cols(1).Visible = False
        F07_Grid_list.Cols(8).Visible = False
        F07_Grid_list.Cols(9).Visible = False
        F07_Grid_list.Cols(10).Visible = False
        F07_Grid_list.Cols(11).Visible = False

        ' These calls style the header cells: rows 0 to 1 of columns 0 to 4 and column 6 are
        ' centred, and columns 5 and 7 are left-aligned.
        CLS_03_グリット属性.Grid_属性変更(Me.F07_Grid_list, 0, 0, 1, 4, "無色Center", 0)

        CLS_03_グリット属性.Grid_属性変更(Me.F07_Grid_list, 0, 6, 1, 6, "無色Center", 0)
        CLS_03_グリット属性.Grid_属性変更(Me.F07_Grid_list, 0, 5, 1, 5, "無色Left", 0)
        CLS_03_グリット属性.Grid_属性変更(Me.F07_Grid_list, 0, 7, 1, 7, "無色Left", 0)


        ' Identical texts in neighbouring header cells merge, so "No" spans both header rows of
        ' column 0 and "項目" spans columns 3 to 5 of row 0.
        F07_Grid_list.SetData(0, 0, "No")
        F07_Grid_list.SetData(1, 0, "No")
        F07_Grid_list.SetData(0, 2, "ﾃﾞｰﾀ区分" & vbCrLf & "(選択)")
        F07_Grid_list.SetData(1, 2, "ﾃﾞｰﾀ区分" & vbCrLf & "(選択)")
        F07_Grid_list.SetData(0, 3, "項目")
        F07_Grid_list.SetData(0, 4, "項目")
        F07_Grid_list.SetData(0, 5, "項目")
        F07_Grid_list.SetData(0, 6, "項目")
        F07_Grid_list.SetData(1, 3, "大項目")
        F07_Grid_list.SetData(1, 4, "中項目")
        F07_Grid_list.SetData(1, 5, "名称(単位)")
        ' This replaces the "項目" written to row 0, column 6 just above, so the quantity column's
        ' header reads "量" in both rows and merges vertically.
        F07_Grid_list.SetData(0, 6, "量")
        F07_Grid_list.SetData(1, 6, "量")
        F07_Grid_list.SetData(0, 7, "個別説明")
        F07_Grid_list.SetData(1, 7, "個別説明")

        ' Merging is limited to the fixed header cells, so equal values in data rows stay in
        ' separate cells.
        Me.F07_Grid_list.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly

        F07_Grid_list.Rows(0).AllowMerging = True
        F07_Grid_list.Cols(0).AllowMerging = True
        F07_Grid_list.Cols(2).AllowMerging = True
        F07_Grid_list.Cols(6).AllowMerging = True
        F07_Grid_list.Cols(7).AllowMerging = True
        ' The quantity is shown in scientific notation with three decimals, for example 0.00042 is
        ' displayed as 4.200E-04.
        F07_Grid_list.Cols(6).Format = "0.000E+00"


        ' Passing 0 sets both the row heights and the column widths.
        Call F07_Grid_HeightWidth_Set(0, True)


        '再描画ＯＮ
        Me.F07_Grid_list.Redraw = True

    End Function

    '******************************************* 
    '機能:F07_Grid_HeightWidth_Set
    'ｲﾍﾞﾝﾄ:   F07_Grid_HeightWidth_Set
    '処理内容：行高さ・列幅・セル属性の設定
    '引数 ：0　行高さ・列幅設定
    '    ：1  行高さ設定
    '    ：2  列幅設定
    '2007/10/29
    '*******************************************
    Public Function F07_Grid_HeightWidth_Set(ByRef FLG As Short, ByRef Alignment_Flg As Boolean, Optional ByRef Col_No As Integer = -1)
        ' FLG 0 applies both steps, 1 only the row heights, and 2 only the column widths; the
        ' per-row styling loop further down runs whatever FLG is.
        Dim i As Integer
        Dim TempRange As C1.Win.C1FlexGrid.CellRange

        '内訳グリッド共通処理
        Dim Grid内訳 As New 内訳グリッド共通処理

        ' 再描画ＯＦＦ
        Me.F07_Grid_list.Redraw = False

        '行の大きさ
        If FLG = 0 Or FLG = 1 Then
            ' All rows are first set from 26, then the two header rows are narrowed to 19.
            Grid内訳.Row_Height_Change(Me.F07_Grid_list, 26)
            Me.F07_Grid_list.Rows(0).Height = 19
            Me.F07_Grid_list.Rows(1).Height = 19


        End If

        If FLG = 0 Or FLG = 2 Then
            If Alignment_Flg = True Then
                ' Column widths are applied only when Alignment_Flg is True; otherwise FLG 2
                ' changes nothing in this block.
                Me.F07_Grid_list.AutoSizeCols(0, 0, 0)
                '列の大きさ  

                Me.F07_Grid_list.Cols(2).Width = 80
                Me.F07_Grid_list.Cols(3).Width = 80
                Me.F07_Grid_list.Cols(4).Width = 80
                Me.F07_Grid_list.Cols(5).Width = 120
                Me.F07_Grid_list.Cols(6).Width = 80
                Me.F07_Grid_list.Cols(7).Width = 420

            End If
        End If

        ' The loop needs at least one data row and column 7 to exist.
        If Me.F07_Grid_list.Rows.Count > 2 And Me.F07_Grid_list.Cols.Count > 7 Then
            For i = 2 To Me.F07_Grid_list.Rows.Count - 1
                TempRange = Me.F07_Grid_list.GetCellRange(i, 2)
                ' OLE colour &HFF is red. A cell already marked red by validation keeps its mark,
                ' while every other cell in columns 2, 5 and 6 gets its default style back.
                If TempRange.StyleNew.BackColor.Equals(System.Drawing.ColorTranslator.FromOle(&HFF)) = False Then
                    CLS_03_グリット属性.Grid_属性変更(Me.F07_Grid_list, i, 2, i, 2, "黄色Center", Grid_Color.Pr_Sentaku_Color)
                End If
                ' Columns 3 and 4 are reset to white unconditionally, so their red marks are
                ' cleared until the next row check runs.
                CLS_03_グリット属性.Grid_属性変更(Me.F07_Grid_list, i, 3, i, 3, "白色Center", 0)
                CLS_03_グリット属性.Grid_属性変更(Me.F07_Grid_list, i, 4, i, 4, "白色Center", 0)

                TempRange = Me.F07_Grid_list.GetCellRange(i, 5)
                If TempRange.StyleNew.BackColor.Equals(System.Drawing.ColorTranslator.FromOle(&HFF)) = False Then
                    CLS_03_グリット属性.Grid_属性変更(Me.F07_Grid_list, i, 5, i, 5, "黄色Left", Grid_Color.Pr_Sentaku_Color)
                End If

                TempRange = Me.F07_Grid_list.GetCellRange(i, 6)
                If TempRange.StyleNew.BackColor.Equals(System.Drawing.ColorTranslator.FromOle(&HFF)) = False Then
                    CLS_03_グリット属性.Grid_属性変更(Me.F07_Grid_list, i, 6, i, 6, "白色Center", 0)
                End If
                ' Wraps the description column and then recomputes the row height, passing the
                ' same 26 that was given to Row_Height_Change.
                Call Publication.fnSetWordwrap(Me.F07_Grid_list, i, 7)
                Call Publication.fnAutoRowHeight(Me.F07_Grid_list, i, 26)
            Next
        End If


        '再描画ＯＮ
        Me.F07_Grid_list.Redraw = True
    End Function
    '******************************************* 
    '機能:F07_Numbered
    '処理内容：行番号の更新
    ' 2007/10/29
    '*******************************************
    Private Function F07_Numbered()
        ' Numbers the data rows from 1 and blanks column 0 of the last row; with Rows.Count = 5,
        ' rows 2 and 3 get 1 and 2, and row 4 is emptied.
        Dim i As Integer
        For i = 2 To Me.F07_Grid_list.Rows.Count - 2
            F07_Grid_list.SetData(i, 0, i + 1 - 2)
        Next
        Me.F07_Grid_list.SetData(Me.F07_Grid_list.Rows.Count - 1, 0, "")
    End Function
    '******************************************* 
    '機能: F07_Title_colos
    '処理内容：必須項目の色代え
    ' 2007/10/29
    '*******************************************
    Private Function F07_Title_colos() As Boolean
        ' Every field is painted white (&HFFFFFF) when it passes and red (&HFF) when it fails; the
        ' result is False if any one check fails.
        Dim F14_OK_FLG As Boolean = False
        F07_Title_colos = True
        ' Both month fields start white so that a red mark left by an earlier end-before-start
        ' comparison does not linger.
        F03_Text_終了月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
        F03_Text_開始月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)

        ' The person, report-place and survey-year fields must be non-empty and must pass the
        ' restricted-character check.
        If F03_Text_実施者.Text = "" Then
            F03_Text_実施者.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
            F07_Title_colos = False
        Else
            '制限文字チェック
            If Publication.EcoChrLimit.NG_Str_Check(F03_Text_実施者.Text) = False Then
                F03_Text_実施者.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                F07_Title_colos = False
            Else
                F03_Text_実施者.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
            End If
        End If

        ' The completion date and both month fields are judged only by Publication.IsDate2.
        If Publication.IsDate2(F03_Text_記入完了日.Text) = False Then
            F03_Text_記入完了日.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
            F07_Title_colos = False
        Else
            F03_Text_記入完了日.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
        End If
        If F03_Text_報告場所.Text = "" Then
            F03_Text_報告場所.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
            F07_Title_colos = False
        Else
            '制限文字チェック
            If Publication.EcoChrLimit.NG_Str_Check(F03_Text_報告場所.Text) = False Then
                F03_Text_報告場所.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                F07_Title_colos = False
            Else
                F03_Text_報告場所.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
            End If
        End If

        If F03_Text_調査年度.Text = "" Then
            F03_Text_調査年度.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
            F07_Title_colos = False
        Else
            '制限文字チェック
            If Publication.EcoChrLimit.NG_Str_Check(F03_Text_調査年度.Text) = False Then
                F03_Text_調査年度.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                F07_Title_colos = False
            Else
                F03_Text_調査年度.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
            End If
        End If


        If Publication.IsDate2(F03_Text_開始月.Text) = False Then
            F03_Text_開始月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
            F07_Title_colos = False
        Else
            F03_Text_開始月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
        End If
        If Publication.IsDate2(F03_Text_終了月.Text) = False Then
            F03_Text_終了月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
            F07_Title_colos = False
        Else
            F03_Text_終了月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
        End If
        ' 255 equals &HFF (red), so the order comparison runs only when both months passed their
        ' own checks.
        If System.Drawing.ColorTranslator.ToOle(F03_Text_終了月.BackColor) <> 255 And _
           System.Drawing.ColorTranslator.ToOle(F03_Text_開始月.BackColor) <> 255 Then

            ' This compares the two texts as dates when both can be read as dates, and as strings
            ' otherwise. If the end is earlier than the start, both fields turn red.
            If If(IsDate(F03_Text_終了月.Text) AndAlso IsDate(F03_Text_開始月.Text), _
                  CDate(F03_Text_終了月.Text) < CDate(F03_Text_開始月.Text), _
                  F03_Text_終了月.Text < F03_Text_開始月.Text) Then
                F03_Text_終了月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                F03_Text_開始月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                F07_Title_colos = False
            Else
                F03_Text_開始月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
                F03_Text_終了月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
            End If
        End If
        F14_OK_FLG = F07_Title_colos
    End Function

#End Region

#Region "更新フラグ・新しいシートフラグ"
    '******************************************* 
    '機能：F07_Kousin_Flg　取得
    '戻り値：更新フラグ
    '機能説明：内訳更新でチェックするデータ
    '作成日：2007/5/8
    '*******************************************
    Public Function F07_Kousin_Flg_Get() As Boolean
        ' Read by the sheet-update logic to decide whether this control holds unsaved edits.
        F07_Kousin_Flg_Get = Me.F07_Kousin_Flg
    End Function

    '******************************************* 
    '機能：F07_Kousin_Flg 更新
    '引数:更新フラグ
    '機能説明：内訳更新でチェックするデータ
    '作成日：2007/5/8
    '*******************************************
    Public Function F07_Kousin_Flg_Set(ByRef F07_UP_Flg As Boolean)
        ' Setting True also raises the new-sheet flag, while setting False leaves that flag as it
        ' was.
        Me.F07_Kousin_Flg = F07_UP_Flg
        If Me.F07_Kousin_Flg = True Then
            Me.F07_New_Sheet_Flg_Set(True)                          ' 2007/05/31 *
        End If
    End Function

    '******************************************* 
    '機能:F07_New_Sheet_Flg　取得
    '戻り値：新しいシートフラグ
    '機能説明：内訳更新でチェックするデータ
    '作成日:2007/5/31
    '*******************************************
    Private Function F07_New_Sheet_Flg_Get() As Boolean
        F07_New_Sheet_Flg_Get = Me.F07_New_Sheet_Flg
    End Function
    '******************************************* 
    '機能:F07_New_Sheet_Flg 更新
    '引数:新しいシートフラグ
    '機能説明：内訳更新でチェックするデータ
    '作成日:2007/5/31
    '*******************************************
    Private Function F07_New_Sheet_Flg_Set(ByRef F07_UP_Flg As Boolean)
        Me.F07_New_Sheet_Flg = F07_UP_Flg
    End Function

    ''' <summary>
    ''' Queries by sheet number and returns True only when a record exists and its first field
    ''' equals 1; an empty result gives False.
    ''' </summary>
    Private Function F07_New_Sheet_UpData_Flg_Get(ByRef Sheet_NO As Integer) As Boolean
        Dim OBJ_Recordset As New ADODB.Recordset
        Dim RET As Boolean = False

        OBJ_Recordset = CLS_03_ステージ用_廃棄.TT_物流シートデータ検索(Sheet_NO)

        If OBJ_Recordset.RecordCount <> 0 Then
            If OBJ_Recordset.Fields(0).Value = 1 Then
                RET = True
            End If
        End If
        ' The recordset is closed before returning, whichever result is produced.
        OBJ_Recordset.Close()
        F07_New_Sheet_UpData_Flg_Get = RET
    End Function
#End Region

#Region "データチェック"
    '******************************************* 
    '機能:　F07_Grid_Data_Chk_Row
    '引数:行Ｎｏ
    '戻り値：成功：True 失敗：False
    '機能説明：Grid行データチェック
    '2007/05/08
    '*******************************************
    Public Function F07_Grid_Data_Chk_Row(ByRef Row_No As Integer) As Boolean

        Dim F14_OK_FLG As Boolean
        Dim i As Integer
        Dim Str1 As Object
        Dim TempRange As C1.Win.C1FlexGrid.CellRange


        ' The function starts at True and is turned False by each failing check, so every failing
        ' cell is marked, not just the first one.
        F07_Grid_Data_Chk_Row = True
        F14_OK_FLG = True

        '項目合計行
        If Me.F07_Grid_list.Rows.Count - 1 = Row_No Then
            ' The last row is the spare total row; it is never validated and always counts as
            ' valid.
            Exit Function
        End If

        ' Columns 2 to 7 go through the restricted-character check, but only columns 3, 4 and 7
        ' are recoloured or fail here; columns 2, 5 and 6 are judged by the checks that follow.
        For i = 2 To 7

            '制限文字チェック
            If Publication.EcoChrLimit.NG_Str_Check(Me.F07_Grid_list.GetData(Row_No, i)) = False Then


                If i = 3 Or i = 4 Then
                    F07_Grid_Data_Chk_Row = False
                    CLS_03_グリット属性.Grid_属性変更(Me.F07_Grid_list, Row_No, i, Row_No, i, "赤色Center", 0)
                ElseIf i = 7 Then
                    F07_Grid_Data_Chk_Row = False
                    CLS_03_グリット属性.Grid_属性変更(Me.F07_Grid_list, Row_No, i, Row_No, i, "赤色Left", 0)

                End If
            Else

                If i = 3 Or i = 4 Then
                    CLS_03_グリット属性.Grid_属性変更(Me.F07_Grid_list, Row_No, i, Row_No, i, "白色Center", 0)

                ElseIf i = 7 Then
                    CLS_03_グリット属性.Grid_属性変更(Me.F07_Grid_list, Row_No, i, Row_No, i, "白色Left", 0)
                End If
            End If

        Next i
        ' The data-kind selection cannot be empty; a filled cell gets back the yellow selection
        ' style.
        If Me.F07_Grid_list.GetData(Row_No, 2) = "" Then
            F07_Grid_Data_Chk_Row = False
            'データ区分
            CLS_03_グリット属性.Grid_属性変更(Me.F07_Grid_list, Row_No, 2, Row_No, 2, "赤色Center", 0)
        Else
            CLS_03_グリット属性.Grid_属性変更(Me.F07_Grid_list, Row_No, 2, Row_No, 2, "黄色Center", Grid_Color.Pr_Sentaku_Color)
        End If

        '項目

        If Me.F07_Grid_list.GetData(Row_No, 5) = "" Then
            F07_Grid_Data_Chk_Row = False
            CLS_03_グリット属性.Grid_属性変更(Me.F07_Grid_list, Row_No, 5, Row_No, 5, "赤色Left", 0)
        Else
            CLS_03_グリット属性.Grid_属性変更(Me.F07_Grid_list, Row_No, 5, Row_No, 5, "黄色Left", Grid_Color.Pr_Sentaku_Color)
        End If
        Str1 = Me.F07_Grid_list.GetData(Row_No, 6)
        ' The quantity must be non-empty after Null_Check2 and numeric, so "abc" and a blank cell
        ' both turn the cell red.
        If Publication.Null_Check2(Str1) = "" Or IsNumeric(Me.F07_Grid_list.GetData(Row_No, 6)) = False Then
            F07_Grid_Data_Chk_Row = False
            CLS_03_グリット属性.Grid_属性変更(Me.F07_Grid_list, Row_No, 6, Row_No, 6, "赤色Center", 0)
        Else
            CLS_03_グリット属性.Grid_属性変更(Me.F07_Grid_list, Row_No, 6, Row_No, 6, "白色Center", 0)
        End If

    End Function
#End Region


#Region "更新チェック"
    '******************************************* 
    '機能：Check
    '戻り値：成功：True 失敗：False
    '機能説明：内訳更新でチェックするデータ
    '作成日：2007/4/24
    '*******************************************
    Private Function F07_Update_Check() As Boolean

        ' Always returns True.
        F07_Update_Check = True

    End Function
#End Region

#Region "行　終了処理"
    '******************************************* 
    '機能：F07_F14_End_Func
    ' 機能説明：行の終了処理
    '*******************************************
    Public Function F07_F14_End_Func(ByRef F07_List_Row1 As Integer)
        '項目合計行
        If F07_List_Row1 = Me.F07_Grid_list.Rows.Count - 1 Then
            ' Editing the last row appends a new one, so there is always a trailing spare row
            ' after the data.
            Me.F07_Grid_list.Rows.Count = Me.F07_Grid_list.Rows.Count + 1
        End If


        ' This assigns the field directly, so unlike F07_Kousin_Flg_Set it does not also raise the
        ' new-sheet flag.
        Me.F07_Kousin_Flg = True
        '2007/05/31 ****
        F03_Button_UpDate_廃棄.Enabled = True

        '行の大きさ  
        Me.F07_Grid_list.Rows(0).Height = 24
        Me.F07_Grid_list.Rows(0).Height = 20

        ' Colouring runs before numbering; both cover rows 2 up to the last row, which the newly
        ' added row has just shifted down.
        Call F07_colors()
        Call F07_Numbered()

    End Function
    '******************************************* 
    '機能:F07_colors
    '処理内容：セルの色
    '2010/03/12 CO2対応
    ' 2007/10/29
    '*******************************************
    Private Function F07_colors()
        Dim i As Integer
        ' Each data row first gets its default styles and is then revalidated, so the red marks
        ' reflect the current contents.
        For i = 2 To Me.F07_Grid_list.Rows.Count - 1

            CLS_03_グリット属性.Grid_属性変更(Me.F07_Grid_list, i, 2, i, 2, "黄色Center", Grid_Color.Pr_Sentaku_Color)
            CLS_03_グリット属性.Grid_属性変更(Me.F07_Grid_list, i, 3, i, 3, "白色Center", 0)
            CLS_03_グリット属性.Grid_属性変更(Me.F07_Grid_list, i, 4, i, 4, "黄色Center", 0)
            CLS_03_グリット属性.Grid_属性変更(Me.F07_Grid_list, i, 5, i, 5, "黄色Center", Grid_Color.Pr_Sentaku_Color)
            CLS_03_グリット属性.Grid_属性変更(Me.F07_Grid_list, i, 6, i, 6, "白色Center", 0)

            ' This also reaches the last row, which F07_Grid_Data_Chk_Row skips, so that row keeps
            ' only its default styles.
            Call F07_Grid_Data_Chk_Row(i)
        Next i

    End Function

#End Region

#Region "イベント集約"
    ''' <summary>
    ''' Opens the stage-display dialog modally with this control as owner, passing a fixed stage
    ''' label and the selected combo text, and disposes it once the dialog closes.
    ''' </summary>
    Private Sub F03_Label182_廃棄_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F03_Button_計上ステージ.Click
        Dim 計上ステージ表示Form As F03_計上ステージ表示
        If 計上ステージ表示Form Is Nothing OrElse 計上ステージ表示Form.IsDisposed Then
            計上ステージ表示Form = New F03_計上ステージ表示
        End If
        計上ステージ表示Form.ステージ名称入力("ステ－ジ用(廃棄)", F03_Combo_計上ステージ.Text)
        計上ステージ表示Form.ShowDialog(Me)
        計上ステージ表示Form.Dispose()
        計上ステージ表示Form = Nothing
    End Sub
#End Region
    ' 2010/03/12 Add Start.
    ''' <summary>
    ''' This sets the flag read by IsAltF4.
    ''' </summary>
    Private Sub F03_ステージ用_廃棄_Disposed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' Runs on this control's own Disposed event, so IsAltF4 returns True from then on.
        _IsDisposed = True
    End Sub
    ' 2010/03/12 Add End.
End Class
