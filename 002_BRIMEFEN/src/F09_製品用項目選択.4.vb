' Lets the user add and reorder the item columns shown on the CF03_製品用 form, keeping this dialog's
' lists, that form's lists and its grids in step. Each move button first checks the selection,
' then moves the item in its list and its partner list (dm2, dm4 or dm6). It then swaps the two
' neighbouring grid columns on CF03_製品用 and ends by calling F03_update_flgon. Items in List_002
' sit one column to the right of their list index, while items in List_004 and List_006 use the
' same index as the column. Button_002 appends items up to G_F03_colmax, and Button_013
' recalculates sums and grid layout on CF03_製品用 before closing.
Partial Public Class F09_製品用項目選択
    Inherits System.Windows.Forms.Form

    '=========================================================================================
    '　処理概要：画面項目定義
    '　処理説明：本画面で使用するコントロールの定義を行う
    '=========================================================================================
#Region "クラスの定義"

#End Region

#Region "ﾌｨｰﾙﾄﾞの定義"

#End Region

#Region "項目クリック処理：F09_Button_013"
    '================================================================================
    'バイト数     :32 
    'コード作成日 : 3.9.15     修正日 : 
    '================================================================================
    Private Sub F09_Button_013_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F09_Button_013.Click

        ' Before closing, the list settings and the three total attributes on CF03_製品用 are
        ' refreshed first, and only then is the grid layout recalculated.
        CF03_製品用.F03_List_Set()

        CF03_製品用.F03_kgsum()  '保有重量合計属性再設定

        CF03_製品用.F03_kakou_sum()  '加工形態別質量記入合計属性再設定

        CF03_製品用.F03_kumi_sum()  '組立形態別質量記入合計属性再設定

        ' Layout is recalculated three times: before attributes are copied, with one extra column
        ' on 材料分類名称, and after that column is removed, so the last pass matches the real column
        ' count.
        With CF03_製品用
            '列が追加されるため一度再計算
            .F03_Grid_HeightWidth_Set(0, 0, False)

            'グリットの質量記入エリア　行数設定
            .F03_Grid_構成部品情報_SizeCheck(-1, -1)
            .F03_Grid_材料分類質量_SizeCheck(-1, -1)

            'グリットの質量記入エリアに属性の一部を複写
            For ii As Integer = 1 To (.F03_Grid_構成部品情報.Rows.Count - 1)
                ' The loop starts at 1, so row 0 of 構成部品情報 is skipped; with 5 rows,
                ' F03_Grid_dt_chek is called for rows 1 to 4.
                CF03_製品用.F03_Grid_dt_chek(ii)
            Next

            '制御項目を記入する空列を追加
            .F03_Grid_材料分類名称.Cols.Count += 1

            '列が追加されるため再計算
            .F03_Grid_HeightWidth_Set(0, 0, False)
            .F03_Grid_構成部品情報_SizeCheck(-1, -1)
            .F03_Grid_材料分類質量_SizeCheck(-1, -1)

            '制御項目を記入する空列を削除
            .F03_Grid_材料分類名称.Cols.Count -= 1

            '列が削除されるため再計算
            .F03_Grid_HeightWidth_Set(0, 0, False)
            .F03_Grid_構成部品情報_SizeCheck(-1, -1)
            .F03_Grid_材料分類質量_SizeCheck(-1, -1)
        End With

        ' The dialog closes only after every recalculation on CF03_製品用 has run.
        Me.Close()

    End Sub
#End Region

#Region "材料分類名称移動処理：F09_Button_015"
    '================================================================================
    'バイト数     :35 
    'コード作成日 : 3.9.15     修正日 : 
    '================================================================================
    Private Sub F09_Button_015_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F09_Button_015.Click
        Dim wstr As String

        Dim l_info_002 As Short

        ' With nothing selected (-1) there is nothing to move down.
        If F09_List_002.SelectedIndex = -1 Then
            Exit Sub
        End If
        ' The column of a List_002 item is its list index plus one, so selecting index 2 gives
        ' l_info_002 = 3, and the swaps below exchange columns 3 and 4.
        l_info_002 = CType(F09_List_002.SelectedIndex + 1, Short)
        ' The partner list dm2 is selected at the same index so that both lists move the same row.
        F09_List_dm2.SelectedIndex = l_info_002 - 1

        Select_List_Down(F09_List_002)
        Select_List_Down(F09_List_dm2)

        '         *** 表示項目 ***
        '  項目名称  *****

        For ii As Integer = 0 To CF03_製品用.F03_Grid_材料分類名称.Rows.Count - 1
            ' Every row of 材料分類名称 has its cells in columns l_info_002 and l_info_002+1 exchanged,
            ' using wstr as the temporary value.
            wstr = CType(CF03_製品用.F03_Grid_材料分類名称.GetData(ii, l_info_002 + 1), String)
            CF03_製品用.F03_Grid_材料分類名称.SetData(ii, l_info_002 + 1, CF03_製品用.F03_Grid_材料分類名称.GetData(ii, l_info_002))
            CF03_製品用.F03_Grid_材料分類名称.SetData(ii, l_info_002, wstr)
        Next

        ' Colours are reset only on every third row (0, 3, 6, ...), for both swapped columns: an
        ' empty name cell gets 赤色Center and a filled one gets 白色Center, so the colour follows the
        ' moved text.
        For ii As Integer = 0 To CF03_製品用.F03_Grid_材料分類名称.Rows.Count - 1 Step 3
            'カラーリセット
            If CF03_製品用.F03_Grid_材料分類名称.GetData(ii, l_info_002).ToString = "" Then
                '色設定
                '属性変更
                CLS_03_グリット属性.Grid_属性変更(CF03_製品用.F03_Grid_材料分類名称, ii, l_info_002, ii, l_info_002, "赤色Center", 0)
            Else
                '属性変更
                CLS_03_グリット属性.Grid_属性変更(CF03_製品用.F03_Grid_材料分類名称, ii, l_info_002, ii, l_info_002, "白色Center", 0)
            End If

            If CF03_製品用.F03_Grid_材料分類名称.GetData(ii, l_info_002 + 1).ToString = "" Then
                '色設定
                '属性変更
                CLS_03_グリット属性.Grid_属性変更(CF03_製品用.F03_Grid_材料分類名称, ii, l_info_002 + 1, ii, l_info_002 + 1, "赤色Center", 0)
            Else
                '属性変更
                CLS_03_グリット属性.Grid_属性変更(CF03_製品用.F03_Grid_材料分類名称, ii, l_info_002 + 1, ii, l_info_002 + 1, "白色Center", 0)
            End If
        Next

        '         *** データ入力エリア ***
        '　　　　　カレンダー表示行
        wstr = CType(CF03_製品用.F03_Grid_材料分類合計.GetData(1, l_info_002 + 1), String)
        ' Only row 1 of 材料分類合計 is swapped, so that the per-column value in that row follows the
        ' moved item.
        CF03_製品用.F03_Grid_材料分類合計.SetData(1, l_info_002 + 1, CF03_製品用.F03_Grid_材料分類合計.GetData(1, l_info_002))
        CF03_製品用.F03_Grid_材料分類合計.SetData(1, l_info_002, wstr)

        '         *** 質量記入エリア ***

        For ii As Integer = 0 To CF03_製品用.F03_Grid_材料分類質量.Rows.Count - 2
            ' The loop stops at Count-2, so the last row of 材料分類質量 is not swapped; with 6 rows,
            ' rows 0 to 4 are exchanged.
            wstr = CType(CF03_製品用.F03_Grid_材料分類質量.GetData(ii, l_info_002 + 1), String)
            CF03_製品用.F03_Grid_材料分類質量.SetData(ii, l_info_002 + 1, CF03_製品用.F03_Grid_材料分類質量.GetData(ii, l_info_002))
            CF03_製品用.F03_Grid_材料分類質量.SetData(ii, l_info_002, wstr)
        Next

        ' Called after the lists and all three grids have been changed.
        CF03_製品用.F03_update_flgon()

    End Sub
#End Region

#Region "材料分類名称移動処理：F09_Button_016"
    '================================================================================
    'バイト数     :41 
    'コード作成日 : 3.9.15     修正日 : 
    '================================================================================
    Private Sub F09_Button_016_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F09_Button_016.Click
        Dim wstr As String

        Dim l_info_002 As Short

        ' The check is <= 0 because the top item (index 0) cannot move up and -1 means nothing is
        ' selected.
        If F09_List_002.SelectedIndex <= 0 Then
            Exit Sub
        End If
        ' No +1 is added here, so l_info_002 is the column above the item's own column: index 2
        ' sits in column 3, and the swap exchanges columns 2 and 3.
        l_info_002 = CType(F09_List_002.SelectedIndex, Short)
        F09_List_dm2.SelectedIndex = l_info_002

        Select_List_Up(F09_List_002)
        Select_List_Up(F09_List_dm2)

        '           *** フォーム表示エリア ***

        '         *** 表示項目 ***
        '  項目名称  *****

        For ii As Integer = 0 To CF03_製品用.F03_Grid_材料分類名称.Rows.Count - 1
            ' This is the same swap and recolour sequence as the move-down handler, with the
            ' column pair shifted one to the left.
            wstr = CType(CF03_製品用.F03_Grid_材料分類名称.GetData(ii, l_info_002 + 1), String)
            CF03_製品用.F03_Grid_材料分類名称.SetData(ii, l_info_002 + 1, CF03_製品用.F03_Grid_材料分類名称.GetData(ii, l_info_002))
            CF03_製品用.F03_Grid_材料分類名称.SetData(ii, l_info_002, wstr)
        Next

        For ii As Integer = 0 To CF03_製品用.F03_Grid_材料分類名称.Rows.Count - 1 Step 3
            'カラーリセット
            If CF03_製品用.F03_Grid_材料分類名称.GetData(ii, l_info_002).ToString = "" Then
                '色設定
                '属性変更
                CLS_03_グリット属性.Grid_属性変更(CF03_製品用.F03_Grid_材料分類名称, ii, l_info_002, ii, l_info_002, "赤色Center", 0)
            Else
                '属性変更
                CLS_03_グリット属性.Grid_属性変更(CF03_製品用.F03_Grid_材料分類名称, ii, l_info_002, ii, l_info_002, "白色Center", 0)
            End If

            If CF03_製品用.F03_Grid_材料分類名称.GetData(ii, l_info_002 + 1).ToString = "" Then
                '色設定
                '属性変更
                CLS_03_グリット属性.Grid_属性変更(CF03_製品用.F03_Grid_材料分類名称, ii, l_info_002 + 1, ii, l_info_002 + 1, "赤色Center", 0)
            Else
                '属性変更
                CLS_03_グリット属性.Grid_属性変更(CF03_製品用.F03_Grid_材料分類名称, ii, l_info_002 + 1, ii, l_info_002 + 1, "白色Center", 0)
            End If
        Next

        '         *** データ入力エリア ***
        '　　　　　カレンダー表示行
        wstr = CType(CF03_製品用.F03_Grid_材料分類合計.GetData(1, l_info_002 + 1), String)
        CF03_製品用.F03_Grid_材料分類合計.SetData(1, l_info_002 + 1, CF03_製品用.F03_Grid_材料分類合計.GetData(1, l_info_002))
        CF03_製品用.F03_Grid_材料分類合計.SetData(1, l_info_002, wstr)


        '         *** 質量記入エリア ***

        For ii As Integer = 0 To CF03_製品用.F03_Grid_材料分類質量.Rows.Count - 2
            ' As in the move-down handler, the last row of 材料分類質量 is left in place.
            wstr = CType(CF03_製品用.F03_Grid_材料分類質量.GetData(ii, l_info_002 + 1), String)
            CF03_製品用.F03_Grid_材料分類質量.SetData(ii, l_info_002 + 1, CF03_製品用.F03_Grid_材料分類質量.GetData(ii, l_info_002))
            CF03_製品用.F03_Grid_材料分類質量.SetData(ii, l_info_002, wstr)
        Next
        CF03_製品用.F03_update_flgon()

    End Sub
#End Region

#Region "材料分類名称移動処理：F09_Button_017"
    '================================================================================
    'バイト数     :35 
    'コード作成日 : 3.9.15     修正日 : 
    '================================================================================
    Private Sub F09_Button_017_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F09_Button_017.Click
        Dim wstr As String

        Dim l_info_004 As Short

        ' The top item cannot move up, and nothing selected is -1.
        If F09_List_004.SelectedIndex <= 0 Then
            Exit Sub
        End If
        ' In 加工形態合計 the column equals the list index, so index 3 swaps columns 2 and 3.
        l_info_004 = CType(F09_List_004.SelectedIndex, Short)
        F09_List_dm4.SelectedIndex = l_info_004
        ' The two processing lists on CF03_製品用 are selected at the same index and moved as well,
        ' keeping four lists aligned with the grid columns.
        CF03_製品用.F03_List_002_製品.SelectedIndex = l_info_004
        CF03_製品用.F03_List_022_製品.SelectedIndex = l_info_004

        Select_List_Up(F09_List_004)
        Select_List_Up(F09_List_dm4)

        Select_List_Up((CF03_製品用.F03_List_002_製品))
        Select_List_Up((CF03_製品用.F03_List_022_製品))

        ' Unlike 材料分類質量, every row of 加工形態合計 is swapped, including the last.
        For ii As Integer = 0 To CF03_製品用.F03_Grid_加工形態合計.Rows.Count - 1
            wstr = CType(CF03_製品用.F03_Grid_加工形態合計.GetData(ii, l_info_004 - 1), String)
            CF03_製品用.F03_Grid_加工形態合計.SetData(ii, l_info_004 - 1, CF03_製品用.F03_Grid_加工形態合計.GetData(ii, l_info_004))
            CF03_製品用.F03_Grid_加工形態合計.SetData(ii, l_info_004, wstr)
        Next

        CF03_製品用.F03_update_flgon()

    End Sub
#End Region

#Region "材料分類名称移動処理：F09_Button_018"
    '================================================================================
    'バイト数     :35 
    'コード作成日 : 3.9.15     修正日 : 
    '================================================================================
    Private Sub F09_Button_018_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F09_Button_018.Click
        Dim wstr As String

        Dim l_info_004 As Short

        If F09_List_004.SelectedIndex = -1 Then
            Exit Sub
        End If
        ' Moving down uses the selected index and the one after it, so index 3 swaps columns 3 and
        ' 4 of 加工形態合計.
        l_info_004 = CType(F09_List_004.SelectedIndex, Short)
        F09_List_dm4.SelectedIndex = l_info_004
        CF03_製品用.F03_List_002_製品.SelectedIndex = l_info_004
        CF03_製品用.F03_List_022_製品.SelectedIndex = l_info_004

        ' The order of the four list moves matches the move-up handler, so all of them stay on the
        ' same index.
        Select_List_Down(F09_List_004)
        Select_List_Down(F09_List_dm4)

        Select_List_Down(CF03_製品用.F03_List_002_製品)
        Select_List_Down(CF03_製品用.F03_List_022_製品)

        For ii As Integer = 0 To CF03_製品用.F03_Grid_加工形態合計.Rows.Count - 1
            wstr = CType(CF03_製品用.F03_Grid_加工形態合計.GetData(ii, l_info_004 + 1), String)
            CF03_製品用.F03_Grid_加工形態合計.SetData(ii, l_info_004 + 1, CF03_製品用.F03_Grid_加工形態合計.GetData(ii, l_info_004))
            CF03_製品用.F03_Grid_加工形態合計.SetData(ii, l_info_004, wstr)
        Next

        CF03_製品用.F03_update_flgon()

    End Sub
#End Region

#Region "材料分類名称移動処理：F09_Button_019"
    '================================================================================
    'バイト数     :35 
    'コード作成日 : 3.9.15     修正日 : 
    '================================================================================
    Private Sub F09_Button_019_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F09_Button_019.Click
        Dim wstr As String

        Dim l_info_006 As Short

        ' Same guard as the processing move-up: the top item (index 0) and no selection (-1) both
        ' exit.
        If F09_List_006.SelectedIndex <= 0 Then
            Exit Sub
        End If
        l_info_006 = CType(F09_List_006.SelectedIndex, Short)
        F09_List_dm6.SelectedIndex = l_info_006
        ' The assembly lists on CF03_製品用 are kept on the same index as List_006 and dm6.
        CF03_製品用.F03_List_003_製品.SelectedIndex = l_info_006
        CF03_製品用.F03_List_033_製品.SelectedIndex = l_info_006

        Select_List_Up(F09_List_006)
        Select_List_Up(F09_List_dm6)

        Select_List_Up(CF03_製品用.F03_List_003_製品)
        Select_List_Up(CF03_製品用.F03_List_033_製品)

        For ii As Integer = 0 To CF03_製品用.F03_Grid_組立形態合計.Rows.Count - 1
            ' The 組立形態合計 column equals the list index, so index 3 swaps columns 2 and 3 on every
            ' row.
            wstr = CType(CF03_製品用.F03_Grid_組立形態合計.GetData(ii, l_info_006 - 1), String)
            CF03_製品用.F03_Grid_組立形態合計.SetData(ii, l_info_006 - 1, CF03_製品用.F03_Grid_組立形態合計.GetData(ii, l_info_006))
            CF03_製品用.F03_Grid_組立形態合計.SetData(ii, l_info_006, wstr)
        Next

        CF03_製品用.F03_update_flgon()

    End Sub
#End Region

#Region "項目追加処理：F09_Button_002"
    '================================================================================
    'バイト数     :115 
    'コード作成日 : 3.9.15     修正日 : 
    '================================================================================
    Private Sub F09_Button_002_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F09_Button_002.Click
        Dim ii As Integer
        Dim lint_i As Integer

        '   リストに項目がある
        If F09_List_001.Items.Count = 0 Then
            Exit Sub
        End If

        '   リストに項目がある
        If F09_List_001.Items.Count <= G_F03_colmax - F09_List_002.Items.Count Then
            For ii = 0 To F09_List_001.Items.Count - 1
                '追加
                F09_List_002.Items.Add(F09_List_001.Items.Item(ii))
                ' List_001 stays unchanged; dm1 items are copied into dm2 so that dm2 stays
                ' parallel to List_002.
                F09_List_dm2.Items.Add(F09_List_dm1.Items.Item(ii))

                '         *** データ入力エリア ***
                '　　　　　カレンダー表示行
                grid_dt_set(ii)
            Next
        Else
            '   列上限を超える
            For ii = 0 To G_F03_colmax - 1 - F09_List_002.Items.Count
                '追加
                F09_List_002.Items.Add(F09_List_001.Items.Item(ii))
                ' The loop limit is fixed when the loop starts: with colmax 10, 7 items already in
                ' List_002 and 5 offered, items 0 to 2 are added and then the message is shown. If
                ' List_002 is already full, the loop runs zero times and only the message appears.
                F09_List_dm2.Items.Add(F09_List_dm1.Items.Item(ii))

                '         *** データ入力エリア ***
                '　　　　　カレンダー表示行
                grid_dt_set(ii)
            Next
            '列上限　を超えたメッセージ
            Call Publication.EMsg.Eco_MsgBox_Cri("項目数がMAXを超えました。")
        End If
        'グリット空行制限
        CF03_製品用.F03_Grid_材料分類質量.Rows.Count = (CF03_製品用.F03_Grid_構成部品情報.Rows.Count)
        ' 材料分類質量 is given the same row count as 構成部品情報, and every row is set to height 26.
        For lint_i = 0 To CF03_製品用.F03_Grid_材料分類質量.Rows.Count - 1
            CF03_製品用.F03_Grid_材料分類質量.Rows.Item(lint_i).Height = 26
        Next

        ' 製品重量合計 also gets the 構成部品情報 row count, with every row at height 21.
        CF03_製品用.F03_Grid_製品重量合計.Rows.Count = (CF03_製品用.F03_Grid_構成部品情報.Rows.Count)
        For lint_i = 0 To CF03_製品用.F03_Grid_製品重量合計.Rows.Count - 1
            CF03_製品用.F03_Grid_製品重量合計.Rows.Item(lint_i).Height = 21
        Next

        ' Called once after all additions, not once per item.
        CF03_製品用.F03_update_flgon()

    End Sub
#End Region

#Region "材料分類名称移動処理：F09_Button_020"
    '================================================================================
    'バイト数     :35 
    'コード作成日 : 3.9.15     修正日 : 
    '================================================================================
    Private Sub F09_Button_020_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F09_Button_020.Click
        Dim wstr As String

        Dim l_info_006 As Short

        ' Only -1 exits here; index 0 can move down.
        If F09_List_006.SelectedIndex = -1 Then
            Exit Sub
        End If
        ' Index 3 swaps columns 3 and 4 of 組立形態合計, mirroring the processing move-down.
        l_info_006 = CType(F09_List_006.SelectedIndex, Short)
        F09_List_dm6.SelectedIndex = l_info_006
        CF03_製品用.F03_List_003_製品.SelectedIndex = l_info_006
        CF03_製品用.F03_List_033_製品.SelectedIndex = l_info_006

        Select_List_Down(F09_List_006)
        Select_List_Down(F09_List_dm6)

        Select_List_Down(CF03_製品用.F03_List_003_製品)
        Select_List_Down(CF03_製品用.F03_List_033_製品)

        For ii As Integer = 0 To CF03_製品用.F03_Grid_組立形態合計.Rows.Count - 1
            wstr = CType(CF03_製品用.F03_Grid_組立形態合計.GetData(ii, l_info_006 + 1), String)
            CF03_製品用.F03_Grid_組立形態合計.SetData(ii, l_info_006 + 1, CF03_製品用.F03_Grid_組立形態合計.GetData(ii, l_info_006))
            CF03_製品用.F03_Grid_組立形態合計.SetData(ii, l_info_006, wstr)
        Next

        ' F03_update_flgon is called here as in every other handler that changes the lists.
        CF03_製品用.F03_update_flgon()

    End Sub
#End Region

End Class
