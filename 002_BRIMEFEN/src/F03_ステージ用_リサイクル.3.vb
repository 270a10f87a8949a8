' Validates the recycling-stage input screen and reports the result by colouring controls. The
' header text boxes and the rows of F08_Grid_list are coloured red when invalid and white or the
' selection colour when valid, and the checks return False when anything failed. The update and
' new-sheet flags are read and set through accessor methods, and setting the update flag also
' raises the new-sheet flag. F08_F14_End_Func ends a grid edit: it may append a row, then
' re-colours and re-validates every data row through F08_colors, then renumbers the rows. The
' control also opens a modal stage display dialog and records its own disposal for IsAltF4.
Option Strict Off
Option Explicit On

Partial Public Class F03_ステージ用_リサイクル
	Inherits System.Windows.Forms.UserControl
#Region "クラス変数及び定数の定義"


#End Region

    Public Delegate Sub GetCsvDataEventHandler()
    Public Delegate Sub ScreenLockEventHandler(ByVal EnableFlg As Boolean)
    Public Delegate Sub SheetAddEventHandler(ByVal NewSheetName As String)
    Public Delegate Sub SheetDeleteEventHandler(ByVal DelSheetName As String)
    Public Delegate Sub f14_名称単位選択入力EventHandler(ByVal Grid_Mei As String, ByVal Grid_Name As C1.Win.C1FlexGrid.C1FlexGrid)
    Public Delegate Sub 内訳CloseEventHandler()

#Region "メンバー変数"

    ''' <summary>
    ''' Every check runs even after one fails, so all bad fields turn red at once. A failed field
    ''' gets red (&amp;HFF) and sets the result to False, and a passing field is set back to white,
    ''' so no red is left over from an earlier call.
    ''' </summary>
    Public Function F08_Title_colos() As Boolean   '画面上の必須項目の色をかえる
        Dim F08_Reference_Flg As Boolean
        F08_Reference_Flg = False
        Dim F08_Rtn_Flg As Boolean
        F08_Rtn_Flg = True
        F03_Text_終了月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
        F03_Text_開始月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
        If F03_Text_実施者.Text = "" Then
            F03_Text_実施者.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
            F08_Rtn_Flg = False     '色を変える
        Else
            ' A non-empty 実施者 must still pass NG_Str_Check, and a text that fails it is marked
            ' like an empty one.
            If Not EcoChrLimit.NG_Str_Check(F03_Text_実施者.Text) Then
                F03_Text_実施者.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                F08_Rtn_Flg = False     '色を変える
            Else
                F03_Text_実施者.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
            End If
        End If

        If Not IsDate2(F03_Text_記入完了日.Text) Then
            F03_Text_記入完了日.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
            F08_Rtn_Flg = False
        Else
            F03_Text_記入完了日.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
        End If

        If F03_Text_報告場所.Text = "" Then
            F03_Text_報告場所.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
            F08_Rtn_Flg = False     '色を変える
        Else
            If Not EcoChrLimit.NG_Str_Check(F03_Text_報告場所.Text) Then
                F03_Text_報告場所.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                F08_Rtn_Flg = False     '色を変える
            Else
                F03_Text_報告場所.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
            End If
        End If

        If F03_Text_調査年度.Text = "" Then
            F03_Text_調査年度.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
            F08_Rtn_Flg = False     '色を変える
        Else
            If Not EcoChrLimit.NG_Str_Check(F03_Text_調査年度.Text) Then
                F03_Text_調査年度.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                F08_Rtn_Flg = False     '色を変える
            Else
                F03_Text_調査年度.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
            End If
        End If

        If Not IsDate2(F03_Text_開始月.Text) Then
            F03_Text_開始月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
            F08_Rtn_Flg = False
        Else
            F03_Text_開始月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
        End If

        If Not IsDate2(F03_Text_終了月.Text) Then
            F03_Text_終了月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
            F08_Rtn_Flg = False
        Else
            F03_Text_終了月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
        End If

        ' Both months are compared only when neither was marked red above, so the colours set by
        ' the date checks act as pass or fail markers and those checks must run first. The
        ' comparison is between the texts converted to dates.
        If Not (System.Drawing.ColorTranslator.ToOle(F03_Text_終了月.BackColor) = &HFF) And Not (System.Drawing.ColorTranslator.ToOle(F03_Text_開始月.BackColor) = &HFF) Then
            ' The dates are compared only after both parsed. For example, if 終了月 converts to a
            ' date earlier than 開始月, both boxes turn red and the result is False. Equal or later
            ' dates set both boxes to white.
            If CDate(F03_Text_終了月.Text) < CDate(F03_Text_開始月.Text) Then
                F03_Text_終了月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                F03_Text_開始月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                F08_Rtn_Flg = False
            Else
                F03_Text_開始月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
                F03_Text_終了月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
            End If
        End If

        F08_Reference_Flg = F08_Rtn_Flg
        Return F08_Reference_Flg
    End Function

    Public Function F08_Kousin_Flg_Get() As Boolean
        Return F08_Kousin_Flg
    End Function
    ''' <summary>
    ''' Passing True also sets the new-sheet flag to True. Passing False clears only the update flag
    ''' and leaves the new-sheet flag as it was.
    ''' </summary>
    Public Sub F08_Kousin_Flg_Set(ByRef F08_UP_Flg As Boolean)
        F08_Kousin_Flg = F08_UP_Flg
        If F08_Kousin_Flg = True Then
            F08_New_Sheet_Flg_Set(True)
        End If
    End Sub

    Public Function F08_New_Sheet_Flg_Get() As Boolean
        Return F08_New_Sheet_Flg
    End Function
    Public Sub F08_New_Sheet_Flg_Set(ByRef F08_UP_Flg As Boolean)
        F08_New_Sheet_Flg = F08_UP_Flg
    End Sub

    ''' <summary>
    ''' Returns True only when the search for Sheet_NO returns at least one record and the first
    ''' field of the current record equals 1. An empty result gives False. The recordset is closed
    ''' before returning in both cases.
    ''' </summary>
    Public Function F08_New_Sheet_UpData_Flg_Get(ByRef Sheet_NO As Integer) As Boolean
        Dim F08_New_Sheet_UP_Flg As Boolean
        Dim F08_物流シートデータ検索 As New ADODB.Recordset
        F08_New_Sheet_UP_Flg = False
        F08_物流シートデータ検索 = CLS_03_ステージ用_リサイクル.TT_物流シートデータ検索(Sheet_NO)
        If F08_物流シートデータ検索.RecordCount <> 0 Then
            If F08_物流シートデータ検索.Fields(0).Value = 1 Then
                F08_New_Sheet_UP_Flg = True
            End If
        End If
        F08_物流シートデータ検索.Close()
        F08_New_Sheet_UpData_Flg_Get = F08_New_Sheet_UP_Flg
    End Function

#End Region

#Region "入力チェック "
    '行の入力チェック
    Public Function F08_Grid_Data_Chk_Row(ByRef Row_No As Integer) As Boolean
        ' When Row_No is the grid's last row, none of the checks below run and the function
        ' returns True.
        F08_Grid_Data_Chk_Row = True
        Dim Rtn_Flg As Boolean
        Rtn_Flg = True
        If F08_Grid_list.Rows.Count - 1 <> Row_No Then
            ' Columns 2 to 7 are tested with NG_Str_Check, but this loop colours and fails only
            ' columns 3, 4 and 7. Columns 2, 5 and 6 get their colour and pass or fail from the
            ' checks that follow the loop.
            For ii As Integer = 2 To 7
                If Not EcoChrLimit.NG_Str_Check(F08_Grid_list.GetData(Row_No, ii)) Then
                    If ii = 3 Or ii = 4 Then
                        Rtn_Flg = False
                        Call CLS_03_グリット属性.Grid_属性変更(F08_Grid_list, Row_No, ii, Row_No, ii, "赤色Center", 0)
                    ElseIf ii = 7 Then
                        Rtn_Flg = False
                        Call CLS_03_グリット属性.Grid_属性変更(F08_Grid_list, Row_No, ii, Row_No, ii, "赤色Left", 0)
                    End If
                Else
                    If ii = 3 Or ii = 4 Then
                        Call CLS_03_グリット属性.Grid_属性変更(F08_Grid_list, Row_No, ii, Row_No, ii, "白色Center", 0)
                    ElseIf ii = 7 Then
                        Call CLS_03_グリット属性.Grid_属性変更(F08_Grid_list, Row_No, ii, Row_No, ii, "白色Left", 0)
                    End If
                End If
            Next ii

            ' Columns 2 and 5 are required. An empty cell turns red, and a filled one gets the
            ' yellow style with Grid_Color.Pr_Sentaku_Color, the same look F08_colors gives these
            ' columns.
            If F08_Grid_list.GetData(Row_No, 2) = "" Then
                Rtn_Flg = False
                Call CLS_03_グリット属性.Grid_属性変更(F08_Grid_list, Row_No, 2, Row_No, 2, "赤色Center", 0)
            Else
                Call CLS_03_グリット属性.Grid_属性変更(F08_Grid_list, Row_No, 2, Row_No, 2, "黄色Center", Grid_Color.Pr_Sentaku_Color)
            End If

            If F08_Grid_list.GetData(Row_No, 5) = "" Then
                Rtn_Flg = False
                Call CLS_03_グリット属性.Grid_属性変更(F08_Grid_list, Row_No, 5, Row_No, 5, "赤色Left", 0)
            Else
                Call CLS_03_グリット属性.Grid_属性変更(F08_Grid_list, Row_No, 5, Row_No, 5, "黄色Left", Grid_Color.Pr_Sentaku_Color)
            End If

            Dim F08_Str_Data_6 As Object
            F08_Str_Data_6 = F08_Grid_list.GetData(Row_No, 6)
            ' Column 6 must be non-empty after Null_Check2 and must be numeric. For example, "12"
            ' turns the cell white, while "" or "abc" turns it red and fails the row.
            If Null_Check2(F08_Str_Data_6) = "" Or Not IsNumeric(F08_Grid_list.GetData(Row_No, 6)) Then
                Rtn_Flg = False
                Call CLS_03_グリット属性.Grid_属性変更(F08_Grid_list, Row_No, 6, Row_No, 6, "赤色Center", 0)
            Else
                Call CLS_03_グリット属性.Grid_属性変更(F08_Grid_list, Row_No, 6, Row_No, 6, "白色Center", 0)
            End If
            F08_Grid_Data_Chk_Row = Rtn_Flg
        End If
    End Function

    Public Function F08_Update_Check() As Boolean   '更新時の入力チェック
        F08_Update_Check = True
        Dim Rtn_Flg As Boolean
        Rtn_Flg = True


        F08_Update_Check = Rtn_Flg
    End Function

#End Region

#Region "F08終了処理"

    ''' <summary>
    ''' If the edited row is the last one, a row is appended so that a last row always follows the
    ''' edited rows, and the row check skips that last row. F08_colors must run before F08_Numbered
    ''' so that every row is styled and validated before numbering.
    ''' </summary>
    Public Sub F08_F14_End_Func(ByRef F08_List_Row1 As Integer)        '終了処理
        If F08_List_Row1 = F08_Grid_list.Rows.Count - 1 Then
            F08_Grid_list.Rows.Count = F08_Grid_list.Rows.Count + 1
        End If
        F03_Button_UpDate_リサイクル.Enabled = True
        ' Rows 0 and 1 are the header rows given fixed heights here, and F08_colors starts at row
        ' 2 for this reason.
        F08_Grid_list.Rows(0).Height = 24
        F08_Grid_list.Rows(1).Height = 20

        Call F08_colors()

        Call F08_Numbered()

    End Sub

#End Region

#Region "行属性設定"

    Public Sub F08_colors()            'リストの色変更処理
        Dim i As Integer
        Dim F08_Row_color_ii As Integer
        Dim F08_List_Color_Row_Ctl As Integer
        i = 2
        F08_Row_color_ii = F08_Grid_list.Rows.Count
        ' For each data row from 2 to the last, the default styles are applied first and then
        ' F08_Grid_Data_Chk_Row runs. Because of that order, red marks from validation override
        ' the defaults. The row check's return value is not used here.
        For F08_List_Color_Row_Ctl = i To F08_Row_color_ii - 1
            Call CLS_03_グリット属性.Grid_属性変更(F08_Grid_list, F08_List_Color_Row_Ctl, 2, F08_List_Color_Row_Ctl, 2, "黄色Center", Grid_Color.Pr_Sentaku_Color)
            Call CLS_03_グリット属性.Grid_属性変更(F08_Grid_list, F08_List_Color_Row_Ctl, 3, F08_List_Color_Row_Ctl, 3, "白色Center", 0)
            Call CLS_03_グリット属性.Grid_属性変更(F08_Grid_list, F08_List_Color_Row_Ctl, 4, F08_List_Color_Row_Ctl, 4, "白色Center", 0)
            Call CLS_03_グリット属性.Grid_属性変更(F08_Grid_list, F08_List_Color_Row_Ctl, 5, F08_List_Color_Row_Ctl, 5, "黄色Center", Grid_Color.Pr_Sentaku_Color)
            Call CLS_03_グリット属性.Grid_属性変更(F08_Grid_list, F08_List_Color_Row_Ctl, 6, F08_List_Color_Row_Ctl, 6, "白色Center", 0)

            F08_Grid_Data_Chk_Row(F08_List_Color_Row_Ctl)


        Next F08_List_Color_Row_Ctl
    End Sub

#End Region

#Region "計上ステージ表示"

    Private Sub F03_Label183_リサイクル_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F03_Button_計上ステージ.Click
        Dim F03_計上ステージ_Dsp As F03_計上ステージ表示 = Nothing
        ' The local variable is always Nothing at this point, so each click creates a new dialog.
        If F03_計上ステージ_Dsp Is Nothing OrElse F03_計上ステージ_Dsp.IsDisposed Then
            F03_計上ステージ_Dsp = New F03_計上ステージ表示
        End If
        ' The dialog receives the fixed screen name and the stage chosen in F03_Combo_計上ステージ. It
        ' is shown modally, owned by this control, and disposed once it closes.
        F03_計上ステージ_Dsp.ステージ名称入力("ステ－ジ用(リサイクル)", F03_Combo_計上ステージ.Text)
        F03_計上ステージ_Dsp.ShowDialog(Me)
        F03_計上ステージ_Dsp.Dispose()
        F03_計上ステージ_Dsp = Nothing

    End Sub

#End Region

    ''' <summary>
    ''' IsAltF4 returns this flag, so it reads True once the control has been disposed.
    ''' </summary>
    Private Sub F03_ステージ用_リサイクル_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        _IsDisposed = True
    End Sub
    Public ReadOnly Property IsAltF4() As Boolean
        Get
            Return _IsDisposed
        End Get
    End Property

End Class
