' A user control for entering a manufacturing site's usage data. The load routine builds helper
' objects and borderless edit text boxes, fills the combo boxes from recordsets returned by
' C03_製造サイト用, and sets input length limits. The select-all button selects every row of the grid
' named by Active_Grid_No and stores which grid that was in F04_Text_Flg. The delete button reads
' F04_Text_Flg to pick the grid. For the allocation grid it removes matching rows from 配分一覧, 製品一覧
' (offset 7) and 製品合計 (offset 1) together, then renumbers, re-sizes and marks the data as updated.
Option Strict Off
Option Explicit On

Partial Public Class F03_製造サイト用
    Inherits System.Windows.Forms.UserControl

    '
    '**********************************************************
    '*    F03_製造サイト用.frm                                *
    '*                                                        *
    '*    機能：使用量用の各種データ入力画面の処理を行う      *
    '*                                                        *
    '**********************************************************

    '
    '------------------------------------------------------------------------
    ' 変数定義
    '------------------------------------------------------------------------
    '

    '--------------------------------------------
    '　変数宣言
    '--------------------------------------------

    '----------------------------------------
    '　製品名称 　集計方法No コンボボックス
    '----------------------------------------

    '******************************************************************
    '*機能：入力される値が数字及び"-"かどうかを判定する               *
    '******************************************************************
    Private Sub tb2_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Delegates the keystroke check to the shared numeric-item routine; it is attached to tb2
        ' only by the AddHandler call in the load routine.
        Call Text_Double_Item_Check_KeyPress(sender, e)
    End Sub

    ''' <summary>
    ''' Declared with no return type and no Return, so under Option Strict Off it returns Nothing as
    ''' Object. The control is disabled and all four grids stop redrawing until the whole setup
    ''' finishes; both are restored at the end.
    ''' </summary>
    Public Function F03_製造サイト用_Load()

        ' The data access object created here is the source of every recordset read below.
        C03製造サイト用 = New C03_製造サイト用

        'ここで計上ステージ名称を設定する

        Dim CmbData() As ComboDate保持
        Dim mCount As Integer
        Dim subIndex As Integer

        ' tb1 and tb2 are recreated on each load as borderless boxes; tb2 takes at most 15
        ' characters with the IME disabled, and its keystrokes go to tb2_KeyPress.
        mouse_cliks = False
        tb1 = New System.Windows.Forms.TextBox
        tb1.AutoSize = False
        tb1.BorderStyle = System.Windows.Forms.BorderStyle.None
        tb2 = New System.Windows.Forms.TextBox
        tb2.MaxLength = 15
        tb2.ImeMode = Windows.Forms.ImeMode.Disable
        tb2.AutoSize = False
        tb2.BorderStyle = System.Windows.Forms.BorderStyle.None
        AddHandler tb2.KeyPress, AddressOf tb2_KeyPress

        Grid_Color = New C03_Grid_Color
        CLS_03_グリット属性 = New C03_内訳データ入力_グリット
        F04_Combo_meisyou_NO = New System.Windows.Forms.ComboBox
        F04_Combo_keijou_NO = New System.Windows.Forms.ComboBox
        F03_List_Undisp4_製造サイト = New System.Windows.Forms.ListBox
        F03_List_Undisp44_製造サイト = New System.Windows.Forms.ListBox
        F03_List_Undisp444_製造サイト = New System.Windows.Forms.ListBox
        F03_List_Undisp4444_製造サイト = New System.Windows.Forms.ListBox
        F03_List_Undisp3_製造サイト = New System.Windows.Forms.ListBox
        F03_List_Syori_製造サイト = New System.Windows.Forms.ListBox
        F03_List_Undisp33_製造サイト = New System.Windows.Forms.ListBox
        F03_List_Undisp333_製造サイト = New System.Windows.Forms.ListBox
        F03_List_Undisp3333_製造サイト = New System.Windows.Forms.ListBox
        F03_List_Keisanshiki_製造サイト = New System.Windows.Forms.ListBox
        F03_List_Undisp11_製造サイト = New System.Windows.Forms.ListBox
        F03_List_Keisanshiki2_製造サイト = New System.Windows.Forms.ListBox
        F03_List_Undisp12_製造サイト = New System.Windows.Forms.ListBox
        F03_List_Undisp21_製造サイト = New System.Windows.Forms.ListBox
        F03_List_Undisp22_製造サイト = New System.Windows.Forms.ListBox
        F03_List_Undisp23_製造サイト = New System.Windows.Forms.ListBox
        F03_Text_Hidden_製造サイト = New System.Windows.Forms.TextBox

        F04_Grid_配分一覧.Redraw = False
        F04_Grid_製品一覧.Redraw = False
        F03_サイト消耗Grid.Redraw = False
        F03_サイト排出Grid.Redraw = False

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Me.Enabled = False

        ' -1 means no sub-assembly entry is selected yet.
        Bukumi_Index = -1

        '製品概要画面から受け渡されたデータを表示する

        F03_Label_製品分類.Text = Product_Data.bunrui_J
        F03_Label_製品型式.Text = Product_Data.katashiki_J


        Dim Rs As ADODB.Recordset

        ' Field 0 of each row goes to the visible stage combo and field 1 to the hidden
        ' F04_Combo_keijou_NO, so both lists share indexes and the stage at index n has its number
        ' at index n.
        Rs = C03製造サイト用.TM_計上ステージの検索()

        F03_Combo_計上ステージ.Items.Clear()
        F04_Combo_keijou_NO.Items.Clear()

        Do Until Rs.EOF
            F03_Combo_計上ステージ.Items.Add(Rs.Fields(0).Value)
            F04_Combo_keijou_NO.Items.Add(Rs.Fields(1).Value)
            Rs.MoveNext()
        Loop

        ' Closed before the variable is reused for the sub-assembly query.
        Rs.Close()

        '影響種別名称の設定
        CmbData = C03製造サイト用.TM_影響種別検索()

        F03_Combo_影響種別.Items.Clear()

        ' A Nothing result disables the impact-type combo and clears its selection instead of
        ' leaving it empty but enabled.
        If IsNothing(CmbData) Then
            F03_Combo_影響種別.Enabled = False
            F03_Combo_影響種別.SelectedIndex = -1
        Else
            F03_Combo_影響種別.Enabled = True
            F03_Combo_影響種別.Items.AddRange(CmbData)
        End If

        '【検索】
        '      TT_部組管理から検索する
        Rs = C03製造サイト用.TT_部組管理検索(Product_Data.Gai_No)

        Dim aantei() As String

        ' When the recordset has no rows, mCount is -1 and the combo is left untouched. ADO
        ' reports RecordCount as -1 when it cannot count, which makes mCount -2 and also skips the
        ' block.
        mCount = Rs.RecordCount - 1

        If mCount > -1 Then

            ' The combo text is the part after the first backslash in Product_Data.Bukumi, for
            ' example "X\Y" gives "Y". The value must contain a backslash, or index 1 does not
            ' exist.
            aantei = Split(Product_Data.Bukumi, "\")

            ' ReDim without Preserve allocates a fresh array; each entry is then a new ComboDate保持
            ' holding field 0 as Name and field 1 as Value.
            ReDim CmbData(mCount)

            For subIndex = 0 To mCount
                CmbData(subIndex) = New ComboDate保持
                CmbData(subIndex).Name = Publication.Null_Check(Rs.Fields(0))
                CmbData(subIndex).Value = Publication.Null_Check(Rs.Fields(1))
                Rs.MoveNext()
            Next

            F03_Combo_部組名称.Items.Clear()
            F03_Combo_部組名称.Items.AddRange(CmbData)
            F03_Combo_部組名称.Text = aantei(1)

        End If
        Rs.Close()

        ' Insert and delete stay disabled until the select-all button has selected rows.
        F03_Button_LineIns_製造サイト.Enabled = False          ' 行挿入ボタンを無効にする

        F03_Button_LineDel_製造サイト.Enabled = False          ' 行削除ボタンを無効にする

        '----------------------------------------
        '-- 文字数制限処理
        '----------------------------------------
        '-- 製造サイト
        F03_Text_実施者.MaxLength = EcoItemInfo.G_Site_Len.Title.Jisshi
        ' Title field limits come from the site length table in EcoItemInfo, so changing that
        ' table changes what users can type.
        F03_Text_記入完了日.MaxLength = EcoItemInfo.G_Site_Len.Title.Kinyu_Kan
        F03_Text_報告場所.MaxLength = EcoItemInfo.G_Site_Len.Title.Houkoku
        F03_Text_調査年度.MaxLength = EcoItemInfo.G_Site_Len.Title.Chousa
        F03_Text_開始月.MaxLength = EcoItemInfo.G_Site_Len.Title.Kaishi
        F03_Text_終了月.MaxLength = EcoItemInfo.G_Site_Len.Title.Syuryo

        '----------------------------------------
        '-- 文字数制限処理 終わり
        '----------------------------------------

        'カーソルをデフォルトにする
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        F04_Grid_配分一覧.Redraw = True
        F04_Grid_製品一覧.Redraw = True
        F03_サイト消耗Grid.Redraw = True
        F03_サイト排出Grid.Redraw = True

        ' Resets the shared grid state: no grid is active after loading, and the top-row and
        ' left-column change flags are raised.
        F04_TopRow_Chg_Flg = True
        F04_Leftcol_Chg_Flg = True
        Call Active_Grid_No_Set(-1)
        G_Etc_Flg = False

        Me.Enabled = True

    End Function

    ''' <summary>
    ''' Moving focus to this button clears the active grid; the delete button does the same, which
    ''' is why deletion relies on F04_Text_Flg rather than Active_Grid_No.
    ''' </summary>
    Private Sub F03_Button_戻る_製造サイト_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_戻る_製造サイト.Enter
        Call Active_Grid_No_Set(-1)
    End Sub

    Private Sub F03_Button_GuideIns_製造サイト_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_GuideIns_製造サイト.Enter
        Call Active_Grid_No_Set(-1)
    End Sub

    ''' <summary>
    ''' Does nothing unless a grid is active, so it depends on Active_Grid_No still being set when
    ''' the click arrives.
    ''' </summary>
    Private Sub F03_Button_LineChk_製造サイト_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_LineChk_製造サイト.Click
        '
        If Active_Grid_No = -1 Then Exit Sub
        Dim f04_Upd_Flg As Boolean
        Dim i As Integer

        f04_Upd_Flg = False
        Select Case Active_Grid_No
            ' Grids 1, 4 and 5 are treated as one unit: 配分一覧 row i is paired with 製品一覧 row i+7 and
            ' 製品合計 row i+1, so row 0 selects 製品一覧 row 7 and 製品合計 row 1.
            Case 1, 4, 5
                For i = 0 To (F04_Grid_配分一覧.Rows.Count - 1)
                    F04_Grid_配分一覧.Rows(i).Selected() = True
                    F04_Grid_製品一覧.Rows(i + 7).Selected() = True
                    F04_Grid_製品合計.Rows(i + 1).Selected() = True
                    f04_Upd_Flg = True
                Next
                ' The flag is raised only if the loop ran at least once, so an empty grid leaves
                ' the buttons disabled and F04_Text_Flg unchanged.
                If f04_Upd_Flg = True Then
                    F03_Button_LineIns_製造サイト.Enabled = True
                    F03_Button_LineDel_製造サイト.Enabled = True
                    F04_Text_Flg = "1"
                End If
            Case 2
                ' Starts at row 1, so row 0 is never selected; a grid that has only row 0 enables
                ' nothing.
                For i = 1 To (F03_サイト消耗Grid.Rows.Count - 1)
                    F03_サイト消耗Grid.Rows(i).Selected() = True
                    f04_Upd_Flg = True
                Next
                If f04_Upd_Flg = True Then
                    F03_Button_LineIns_製造サイト.Enabled = True
                    F03_Button_LineDel_製造サイト.Enabled = True
                    F04_Text_Flg = "2"
                End If
            Case 3
                For i = 1 To (F03_サイト排出Grid.Rows.Count - 1)
                    F03_サイト排出Grid.Rows(i).Selected() = True
                    f04_Upd_Flg = True
                Next
                If f04_Upd_Flg = True Then
                    F03_Button_LineIns_製造サイト.Enabled = True
                    F03_Button_LineDel_製造サイト.Enabled = True
                    F04_Text_Flg = "3"
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Selects columns 1 onward of 製品一覧 and F04_Grid_Sehin_N_S_6, then writes "1" into row 1 of
    ''' each of those 製品一覧 columns.
    ''' </summary>
    Private Sub F03_Button_LineChk_T_製造サイト_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_LineChk_T_製造サイト.Click
        '
        Dim i As Integer
        '
        For i = 1 To (F04_Grid_製品一覧.Cols.Count - 1)
            F04_Grid_製品一覧.Cols(i).Selected() = True
        Next i

        For i = 1 To (F04_Grid_Sehin_N_S_6.Cols.Count - 1)
            F04_Grid_Sehin_N_S_6.Cols(i).Selected() = True
        Next i


        Dim f04_Upd_Flg As Boolean

        f04_Upd_Flg = False
        For i = 1 To (F04_Grid_製品一覧.Cols.Count - 1)
            F04_Grid_製品一覧.SetData(1, i, "1")
            f04_Upd_Flg = True
        Next i

        ' Enables the column insert and delete buttons only when 製品一覧 has at least one column
        ' beyond column 0.
        If f04_Upd_Flg = True Then
            F03_Button_LineIns_T_製造サイト.Enabled = True
            F03_Button_LineDel_T_製造サイト.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' The grid to delete from is chosen by F04_Text_Flg as set by the select-all handler. Any
    ''' other value, including an unset flag, falls to the prompt in Case Else.
    ''' </summary>
    Private Sub F03_Button_Linedel_製造サイト_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_LineDel_製造サイト.Click
        Dim J, i As Integer
        '
        '製品一覧等行選択にてCHK処理
        Select Case F04_Text_Flg
            Case "1"
                ' Sentaku_Row becomes the first selected row, or stays -1 when nothing is
                ' selected.
                Sentaku_Row = -1
                For J = 0 To F04_Grid_配分一覧.Rows.Count - 1
                    If F04_Grid_配分一覧.Rows(J).Selected() = True Then
                        Sentaku_Row = J
                        Exit For
                    End If
                Next J


                'f04_Gridの最終行がチェックされている場合は、処理を終了
                If Sentaku_Row = (F04_Grid_配分一覧.Rows.Count - 1) Then
                    Exit Sub
                End If



                If Sentaku_Row = -1 Then
                    ' 選択無し
                    EMsg.Eco_MsgBox_Cri("削除する行を選択して下さい。")
                    Exit Sub
                End If

                If EMsg.Eco_MsgBox_QueOKCanDef2(Me, "選択された行を削除します。よろしいですか？") = Microsoft.VisualBasic.MsgBoxResult.Ok Then
                    F04_Grid_配分一覧.Redraw = False
                    F04_Grid_製品一覧.Redraw = False
                    F04_Grid_製品合計.Redraw = False
                    Dim DelText As String
                    i = 0
                    DelText = ""
                    ' Only rows 0 to Count-2 are visited, so the last row is never removed. After
                    ' a removal i is not advanced, because the next row moves into index i. Column
                    ' 3 of each deleted row is appended to DelText, for example "A,B,".
                    Do
                        If i > (F04_Grid_配分一覧.Rows.Count() - 2) Then
                            Exit Do
                        End If
                        If F04_Grid_配分一覧.Rows(i).Selected = True Then
                            DelText = DelText & F04_Grid_配分一覧.GetData(i, 3)
                            DelText = DelText & ","

                            F04_Grid_配分一覧.RemoveItem(i)
                            F04_Grid_製品一覧.RemoveItem(i + 7)
                            F04_Grid_製品合計.RemoveItem(i + 1)
                        Else
                            i = i + 1
                        End If
                    Loop
                    Dim jj As Integer
                    ' Renumbers column 0 as 1, 2, … for every row except the last.
                    For jj = 0 To F04_Grid_配分一覧.Rows.Count - 1
                        If jj <> F04_Grid_配分一覧.Rows.Count - 1 Then
                            F04_Grid_配分一覧.SetData(jj, 0, jj + 1)
                        End If
                    Next

                    ' Re-sizes the three grids, 1, 4 and 5, that the select-all handler groups
                    ' together.
                    Call F04_Grid_HeightWidth_Set(1, 1, False, -1)
                    Call F04_Grid_HeightWidth_Set(4, 1, False, -1)
                    Call F04_Grid_HeightWidth_Set(5, 1, False, -1)

                    ' 配分一覧削除時Flg更新
                    Call f04_Update_Flg_On()
                    ' Passes the comma-joined column 3 values of the deleted rows for further
                    ' allocation deletion.
                    Call F04_Haibun_Del(DelText, -1)
                    Call F04_Grid_Select_Release(0)

                    If Sentaku_Row > (F04_Grid_配分一覧.Rows.Count - 1) Then
                        F04_Grid_配分一覧.Rows(F04_Grid_配分一覧.Rows.Count - 1).Selected = True
                        F04_Grid_製品一覧.Rows(F04_Grid_配分一覧.Rows.Count + 7).Selected = True
                        F04_Grid_製品合計.Rows(F04_Grid_配分一覧.Rows.Count + 1).Selected = True
                    Else
                        ' Keeps the cursor at the first deleted position. For example, deleting
                        ' row 2 of 5 moves the old row 3 to index 2, and it is selected with 製品一覧
                        ' row 9 and 製品合計 row 3.
                        F04_Grid_配分一覧.Rows(Sentaku_Row).Selected = True
                        F04_Grid_製品一覧.Rows(Sentaku_Row + 7).Selected = True
                        F04_Grid_製品合計.Rows(Sentaku_Row + 1).Selected = True
                    End If
                    F04_Grid_配分一覧.Redraw = True
                    F04_Grid_製品一覧.Redraw = True
                    F04_Grid_製品合計.Redraw = True
                End If
                ' Runs outside the confirmation If, so the full recalculation happens even when
                ' the user cancels.
                Call F04_Calc_All_Requery(0, -1)
            Case "2"
                Sentaku_Row = -1
                ' The search starts at row 1, matching the rows the select-all handler marks in
                ' this grid.
                For J = 1 To F03_サイト消耗Grid.Rows.Count - 1
                    If F03_サイト消耗Grid.Rows(J).Selected() = True Then
                        Sentaku_Row = J
                        Exit For
                    End If
                Next J
                '
                If Sentaku_Row = (F03_サイト消耗Grid.Rows.Count - 1) Then
                    Exit Sub
                End If

                If Sentaku_Row = -1 Then
                    EMsg.Eco_MsgBox_Cri("削除する行を選択して下さい。")
                    Exit Sub
                End If

                If EMsg.Eco_MsgBox_QueOKCanDef2(Me, "選択された行を削除します。よろしいですか？") = Microsoft.VisualBasic.MsgBoxResult.Ok Then
                    F03_サイト消耗Grid.Redraw = False
                    i = 0
                    ' Same shift-aware removal as in the allocation grid: the last row is never
                    ' removed and i advances only past kept rows.
                    Do
                        If i > (F03_サイト消耗Grid.Rows.Count() - 2) Then
                            Exit Do
                        End If
                        If F03_サイト消耗Grid.Rows(i).Selected = True Then
                            F03_サイト消耗Grid.RemoveItem(i)
                        Else
                            i = i + 1
                        End If
                    Loop

                    Call F04_Grid_HeightWidth_Set(2, 1, False, -1)
                    '

                    For i = 1 To F03_サイト消耗Grid.Rows.Count - 2
                        F03_サイト消耗Grid.SetData(i, 0, i)
                    Next
                    Call F04_Grid_HeightWidth_Set(2, 1, False, -1)

                    ' Every remaining row is checked, including the last. This branch does no full
                    ' recalculation and collects no deleted keys.
                    For i = 1 To F03_サイト消耗Grid.Rows.Count - 1
                        Call F04_SH_Grid_Chk(F03_サイト消耗Grid, i)
                    Next i

                    'Update Flg On
                    Call f04_Update_Flg_On()
                    Call F04_Grid_Select_Release(0)

                    ' Reselects the row that now sits at the first deleted index, or the last row
                    ' if that index is past the end.
                    If Sentaku_Row > (F03_サイト消耗Grid.Rows.Count - 1) Then
                        F03_サイト消耗Grid.Rows(F03_サイト消耗Grid.Rows.Count - 1).Selected = True
                    Else
                        F03_サイト消耗Grid.Rows(Sentaku_Row).Selected = True
                    End If

                End If
            Case "3"
                '排出量
                Sentaku_Row = -1
                ' Mirrors the consumption branch for the emission grid: search from row 1, protect
                ' the last row, and confirm before removing.
                For J = 1 To F03_サイト排出Grid.Rows.Count - 1
                    If F03_サイト排出Grid.Rows(J).Selected() = True Then
                        Sentaku_Row = J
                        Exit For
                    End If
                Next J

                '
                If Sentaku_Row = (F03_サイト排出Grid.Rows.Count - 1) Then
                    Exit Sub
                End If

                If Sentaku_Row = -1 Then
                    EMsg.Eco_MsgBox_Cri("削除する行を選択して下さい。")
                    Exit Sub
                End If

                If EMsg.Eco_MsgBox_QueOKCanDef2(Me, "選択された行を削除します。よろしいですか？") = Microsoft.VisualBasic.MsgBoxResult.Ok Then
                    F03_サイト排出Grid.Redraw = False
                    i = 0
                    ' Removes the selected rows except the last one, advancing i only when the row
                    ' at i is kept.
                    Do
                        If i > (F03_サイト排出Grid.Rows.Count() - 2) Then
                            Exit Do
                        End If
                        If F03_サイト排出Grid.Rows(i).Selected = True Then
                            F03_サイト排出Grid.RemoveItem(i)
                        Else
                            i = i + 1
                        End If
                    Loop

                    Call F04_Grid_HeightWidth_Set(3, 1, False, -1)
                    '

                    For i = 1 To F03_サイト排出Grid.Rows.Count - 2
                        F03_サイト排出Grid.SetData(i, 0, i)
                    Next
                    Call F04_Grid_HeightWidth_Set(3, 1, False, -1)
                    For i = 1 To F03_サイト排出Grid.Rows.Count - 1
                        Call F04_SH_Grid_Chk(F03_サイト排出Grid, i)
                    Next i


                    'Update Flg On
                    Call f04_Update_Flg_On()
                    Call F04_Grid_Select_Release(0)


                    ' Reselects at the first deleted index, or the last row if that index is past
                    ' the end.
                    If Sentaku_Row > (F03_サイト排出Grid.Rows.Count - 1) Then
                        F03_サイト排出Grid.Rows(F03_サイト排出Grid.Rows.Count - 1).Selected = True
                    Else
                        F03_サイト排出Grid.Rows(Sentaku_Row).Selected = True
                    End If
                End If
            Case Else
                ' Reached when no select-all has set F04_Text_Flg to 1, 2 or 3.
                EMsg.Eco_MsgBox_Cri("削除する行を選択して下さい。")
        End Select

    End Sub
    ''' <summary>
    ''' Focus entering the delete button clears Active_Grid_No, so F04_Text_Flg is what still
    ''' identifies the grid when the click runs.
    ''' </summary>
    Private Sub F03_Button_Linedel_製造サイト_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_LineDel_製造サイト.Enter
        Call Active_Grid_No_Set(-1)
    End Sub
End Class
