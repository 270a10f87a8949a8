' A user control for entering stage-use details. It checks the header text boxes and each row of a
' C1FlexGrid, and marks every failed field or cell red while returning False. A grid edit ends in
' F06_F14_End_Func, which keeps a blank entry row at the bottom, raises the update flag and
' enables the update button. It then recolors and rechecks every data row through F06_colors and
' F06_Grid_Data_Chk_Row. Grid rows 0 and 1 are headings, so row loops start at 2, and disposal is
' recorded so IsAltF4 can report it.
Option Strict Off
Option Explicit On
Imports ADODB
Partial Public Class F03_ステージ_使用
    Inherits System.Windows.Forms.UserControl

#Region "精算書取込処理"

    ''' <summary>
    ''' Database access object; F06_New_Sheet_UpData_Flg_Get reads sheet records through it.
    ''' </summary>
    Private C03ステージ使用 As C03_ステージ用_使用
    ''' <summary>
    ''' Supplies Pr_Sentaku_Color, the extra color passed with the "黄色" grid styles.
    ''' </summary>
    Private Grid_Color As C03_Grid_Color

    '一覧表
    Private CLS_03_グリット属性 As C03_内訳データ入力_グリット

    ''' <summary>
    ''' The entry grid. Rows 0 and 1 are headings, and the last row is kept blank for new input.
    ''' </summary>
    Public WithEvents F06_Grid_list As C1.Win.C1FlexGrid.C1FlexGrid
    ''' <summary>
    ''' Enabled by F06_F14_End_Func once a grid row has been edited.
    ''' </summary>
    Public WithEvents F03_Button_UpDate_使用 As System.Windows.Forms.Button

#End Region

#Region "画面ロック処理"
    '画面ロック処理()
    Public Delegate Sub GetCsvDataEventHandler()
    ''' <summary>
    ''' Signatures for handlers that screen lock, sheet add and delete, name and unit selection and
    ''' close events use.
    ''' </summary>
    Public Delegate Sub ScreenLockEventHandler(ByVal EnableFlg As Boolean)
    Public Delegate Sub SheetAddEventHandler(ByVal NewSheetName As String)
    Public Delegate Sub SheetDeleteEventHandler(ByVal DelSheetName As String)
    Public Delegate Sub f14_名称単位選択入力EventHandler(ByVal Grid_Mei As String, ByVal Grid_Name As C1.Win.C1FlexGrid.C1FlexGrid)
    Public Delegate Sub 内訳CloseEventHandler()

    ''' <summary>
    ''' True once the control has raised Disposed, because the Disposed handler at the end sets
    ''' _IsDisposed.
    ''' </summary>
    Public ReadOnly Property IsAltF4() As Boolean
        Get
            IsAltF4 = _IsDisposed
        End Get
    End Property
#End Region
#Region "入力チェック"
    ''' <summary>
    ''' Validates the header fields in a fixed order and returns True only if all pass. The
    ''' background color is the record of failure: OLE color &amp;HFF is red, because OLE stores
    ''' blue-green-red with red in the low byte, and &amp;HFFFFFF is white.
    ''' </summary>
    Function F06_Title_colos() As Boolean
        Dim F06_Return_Value As Boolean
        Dim Gl_Text As String
        F06_Return_Value = True

        ' Both month boxes are reset to white first, so a red left from an earlier failed order
        ' check cannot stop the order comparison below.
        F03_Text_終了月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
        F03_Text_開始月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)

        If F03_Text_実施者.Text = "" Then
            F03_Text_実施者.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
            F06_Return_Value = False
        Else
            Gl_Text = F03_Text_実施者.Text
            If EcoChrLimit.NG_Str_Check(Gl_Text) = False Then
                F03_Text_実施者.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                F06_Return_Value = False
            Else
                F03_Text_実施者.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
            End If
        End If

        ' The completion date and the two month boxes must pass IsDate2, while the text fields
        ' must be non-empty and pass NG_Str_Check.
        If IsDate2(F03_Text_記入完了日.Text) = False Then
            F03_Text_記入完了日.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
            F06_Return_Value = False
        Else
            F03_Text_記入完了日.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
        End If
        If F03_Text_報告場所.Text = "" Then
            F03_Text_報告場所.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
            F06_Return_Value = False
        Else
            Gl_Text = F03_Text_報告場所.Text
            If EcoChrLimit.NG_Str_Check(Gl_Text) = False Then
                F03_Text_報告場所.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                F06_Return_Value = False
            Else
                F03_Text_報告場所.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
            End If
        End If

        If F03_Text_調査年度.Text = "" Then
            F03_Text_調査年度.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
            F06_Return_Value = False
        Else
            Gl_Text = F03_Text_調査年度.Text
            If EcoChrLimit.NG_Str_Check(Gl_Text) = False Then
                F03_Text_調査年度.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                F06_Return_Value = False
            Else
                F03_Text_調査年度.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
            End If
        End If
        If IsDate2(F03_Text_開始月.Text) = False Then
            F03_Text_開始月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
            F06_Return_Value = False
        Else
            F03_Text_開始月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
        End If
        If IsDate2(F03_Text_終了月.Text) = False Then
            F03_Text_終了月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
            F06_Return_Value = False
        Else
            F03_Text_終了月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
        End If
        ' The order check runs only when both month boxes are still white after their own date
        ' checks. If the start month failed IsDate2, for example, it stays red and no comparison
        ' is made.
        If System.Drawing.ColorTranslator.ToOle(F03_Text_終了月.BackColor) <> &HFF And System.Drawing.ColorTranslator.ToOle(F03_Text_開始月.BackColor) <> &HFF Then
            ' Compares the two texts as strings. An end earlier than the start turns both boxes
            ' red.
            If F03_Text_終了月.Text < F03_Text_開始月.Text Then
                F03_Text_終了月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                F03_Text_開始月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                F06_Return_Value = False
            Else
                F03_Text_開始月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
                F03_Text_終了月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
            End If

        End If

        F06_Title_colos = F06_Return_Value

    End Function

    'データの更新処理をするかどうか？
    Private F06_Kousin_Flg As Boolean

    Function F06_Kousin_Flg_Get() As Boolean
        F06_Kousin_Flg_Get = F06_Kousin_Flg
    End Function

    ''' <summary>
    ''' Setting the update flag True also sets the new-sheet flag. Setting it False leaves the
    ''' new-sheet flag unchanged.
    ''' </summary>
    Function F06_Kousin_Flg_Set(ByRef F06_UP_Flg As Boolean)
        F06_Kousin_Flg = F06_UP_Flg
        If F06_Kousin_Flg = True Then
            F06_New_Sheet_Flg_Set(True)
        End If
    End Function

    'データの更新処理をするかどうか？
    Private F06_New_Sheet_Flg As Boolean

    Private Function F06_New_Sheet_Flg_Get() As Boolean
        F06_New_Sheet_Flg_Get = F06_New_Sheet_Flg
    End Function

    Private Function F06_New_Sheet_Flg_Set(ByRef F06_UP_Flg As Boolean)
        F06_New_Sheet_Flg = F06_UP_Flg
    End Function

    ''' <summary>
    ''' Looks up the given sheet number. It returns True only when the query returns at least one
    ''' record and the first field of the current record equals 1. The recordset is closed before
    ''' returning.
    ''' </summary>
    Private Function F06_New_Sheet_UpData_Flg_Get(ByRef Sheet_NO As Integer) As Boolean
        Dim Return_Rs As New Recordset
        F06_New_Sheet_UpData_Flg_Get = False
        Return_Rs = C03ステージ使用.TT_物流シートデータ検索(Sheet_NO)
        If Return_Rs.RecordCount <> 0 Then
            If Return_Rs.Fields(0).Value = 1 Then
                F06_New_Sheet_UpData_Flg_Get = True
            End If
        End If
        Return_Rs.Close()
    End Function


    ''' <summary>
    ''' Checks one grid row and returns False if any checked cell fails, recoloring each checked
    ''' cell. The last row is the blank entry row and is skipped, so it always returns True.
    ''' </summary>
    Function F06_Grid_Data_Chk_Row(ByRef Row_No As Integer) As Boolean
        Dim Retrun_V As Boolean
        Dim Col_No As Integer
        Dim VAlue1 As Object

        Retrun_V = True

        '行がある場合

        If F06_Grid_list.Rows.Count - 1 <> Row_No Then
            '文字の矛盾チェック
            For Col_No = 2 To 7
                ' Columns 2 to 7 go through NG_Str_Check, but only columns 3, 4 and 7 are colored
                ' in this loop. Columns 2, 5 and 6 get their colors from the required-value checks
                ' below.
                If EcoChrLimit.NG_Str_Check(F06_Grid_list.GetData(Row_No, Col_No)) = False Then
                    If Col_No = 3 Or Col_No = 4 Then
                        Retrun_V = False
                        CLS_03_グリット属性.Grid_属性変更(F06_Grid_list, Row_No, Col_No, Row_No, Col_No, "赤色Center")
                    ElseIf Col_No = 7 Then
                        Retrun_V = False
                        CLS_03_グリット属性.Grid_属性変更(F06_Grid_list, Row_No, Col_No, Row_No, Col_No, "赤色Left")
                    End If
                Else
                    If Col_No = 3 Or Col_No = 4 Then
                        CLS_03_グリット属性.Grid_属性変更(F06_Grid_list, Row_No, Col_No, Row_No, Col_No, "白色Center")
                    ElseIf Col_No = 7 Then
                        CLS_03_グリット属性.Grid_属性変更(F06_Grid_list, Row_No, Col_No, Row_No, Col_No, "白色Left")
                    End If

                End If

            Next

            ' Column 2 must not be empty. When it is filled it is reset to the yellow selection
            ' style instead of white.
            If F06_Grid_list.GetData(Row_No, 2) = "" Then
                Retrun_V = False
                CLS_03_グリット属性.Grid_属性変更(F06_Grid_list, Row_No, 2, Row_No, 2, "赤色Center")
            Else
                CLS_03_グリット属性.Grid_属性変更(F06_Grid_list, Row_No, 2, Row_No, 2, "黄色Center", Grid_Color.Pr_Sentaku_Color)
            End If
            '品名
            If F06_Grid_list.GetData(Row_No, 5) = "" Then
                Retrun_V = False
                CLS_03_グリット属性.Grid_属性変更(F06_Grid_list, Row_No, 5, Row_No, 5, "赤色Left")
            Else
                CLS_03_グリット属性.Grid_属性変更(F06_Grid_list, Row_No, 5, Row_No, 5, "黄色Left", Grid_Color.Pr_Sentaku_Color)
            End If
            ' Column 6 must be non-empty after Null_Check2 and numeric. For example, "12" passes
            ' and "abc" turns red.
            VAlue1 = F06_Grid_list.GetData(Row_No, 6)
            If Null_Check2(VAlue1) = "" Or IsNumeric(F06_Grid_list.GetData(Row_No, 6)) = False Then
                Retrun_V = False
                CLS_03_グリット属性.Grid_属性変更(F06_Grid_list, Row_No, 6, Row_No, 6, "赤色Center")
            Else
                CLS_03_グリット属性.Grid_属性変更(F06_Grid_list, Row_No, 6, Row_No, 6, "白色Center")
            End If

        End If
        F06_Grid_Data_Chk_Row = Retrun_V
    End Function

    ''' <summary>
    ''' The result is always True, so a caller sees no failure from this check.
    ''' </summary>
    Private Function F06_Update_Check() As Boolean
        Dim Retrun_V As Boolean
        '必須項目チェック
        Retrun_V = True
        F06_Update_Check = Retrun_V
    End Function

#End Region

#Region "計上ステージ操作"

    ''' <summary>
    ''' Runs after an edit ends in the given row. Editing the last, blank row adds a new blank row
    ''' below it, so there is always one free entry row.
    ''' </summary>
    Function F06_F14_End_Func(ByRef F06_List_Row1 As Integer)
        '最終行の場合行を追加します
        If F06_List_Row1 = F06_Grid_list.Rows.Count - 1 Then

            F06_Grid_list.Rows.Count = F06_Grid_list.Rows.Count + 1
        End If

        ' Marks the data as changed so that an update can be made, and enables the update button.
        F06_Kousin_Flg = True
        F03_Button_UpDate_使用.Enabled = True
        '見出し行の行幅変更
        F06_Grid_list.Rows(0).Height = 24
        ' Header heights are set again after the row count changes.
        F06_Grid_list.Rows(1).Height = 20

        '行の色を決める
        F06_colors()
        '行のナンバーを付ける
        F06_Numbered()

    End Function


#End Region

#Region "クラス再定義"

    ''' <summary>
    ''' Sets the default style for each data row, then runs the row check. The order matters: the
    ''' check must come second so its red marks override the defaults.
    ''' </summary>
    Private Function F06_colors()
        Dim i As Integer
        For i = 2 To F06_Grid_list.Rows.Count - 1
            ' 色データセット
            CLS_03_グリット属性.Grid_属性変更(F06_Grid_list, i, 2, i, 2, "黄色Center", Grid_Color.Pr_Sentaku_Color)

            CLS_03_グリット属性.Grid_属性変更(F06_Grid_list, i, 3, i, 3, "白色Center")
            CLS_03_グリット属性.Grid_属性変更(F06_Grid_list, i, 4, i, 4, "白色Center")
            CLS_03_グリット属性.Grid_属性変更(F06_Grid_list, i, 5, i, 5, "黄色Center", Grid_Color.Pr_Sentaku_Color)
            CLS_03_グリット属性.Grid_属性変更(F06_Grid_list, i, 6, i, 6, "白色Center")
            ' The return value is ignored here. The call is made only for the colors it applies to
            ' invalid cells.
            F06_Grid_Data_Chk_Row(i)
        Next i
    End Function


    ''' <summary>
    ''' Opens the recorded-stage dialog modally, owned by this control, after passing it a stage
    ''' label and the current combo text. The dialog is disposed once it closes.
    ''' </summary>
    Private Sub F03_Label181_使用_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F03_Button_計上ステージ.Click
        Dim F05F03 As F03_計上ステージ表示
        If F05F03 Is Nothing OrElse F05F03.IsDisposed Then
            F05F03 = New F03_計上ステージ表示
        End If
        F05F03.ステージ名称入力("ステ－ジ用(使用)", Me.F03_Combo_計上ステージ.Text)
        F05F03.ShowDialog(Me)
        F05F03.Dispose()
        F05F03 = Nothing
    End Sub
#End Region

    ''' <summary>
    ''' Records disposal for IsAltF4.
    ''' </summary>
    Private Sub F03_ステージ_使用_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        _IsDisposed = True
    End Sub
End Class
