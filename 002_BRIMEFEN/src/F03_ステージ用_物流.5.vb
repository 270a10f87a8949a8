' Handles mouse and edit events of the F05_Grid_Buturyu grid in this user control, managing
' right-click row selection and the enabled state of the F03_Button_LineIns_物流 and
' F03_Button_LineDel_物流 buttons. A right-button press on a data row stores the pressed row in
' G_Shift_Start_Row and the pressed column in G_Select_Col, and the matching release reads both to
' extend the selection, so MouseDown must run before MouseUp. A plain right press in the fixed
' columns selects that row and enables both buttons, while a press on an ordinary cell or a header
' row disables them. StartEdit copies a numeric value from column 11 into column 6, then blocks
' editing of fixed rows and of columns up to Cols.Fixed.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class F03_ステージ用_物流
    Inherits System.Windows.Forms.UserControl
#Region "F03_ステージ用_物流のメンバー変数"
#End Region

    Private Sub F05_Grid_Buturyu_MouseDownEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles F05_Grid_Buturyu.MouseDown
        Dim local_G_Select_Col As Short
        Dim local_G_Select_End_Row, local_G_Select_Start_Row As Short '選択開始、終了行設定用(FLXGRID)
        Dim ctrl_down As Integer
        ' ctrl_down becomes 1 with Shift and 2 with Control; Control is tested second, so with
        ' both keys held the press is treated as a Ctrl-click.
        If (System.Windows.Forms.Control.ModifierKeys And System.Windows.Forms.Keys.Shift) = System.Windows.Forms.Keys.Shift Then
            ctrl_down = 1
        End If
        If (System.Windows.Forms.Control.ModifierKeys And System.Windows.Forms.Keys.Control) = System.Windows.Forms.Keys.Control Then
            ctrl_down = 2
        End If

        ' Any button counts here, so a double-click on column 2 or 5 sets the mouse_cliks flag
        ' even before the right-button check.
        If eventArgs.Clicks >= 2 AndAlso (F05_Grid_Buturyu.MouseCol = 2 Or F05_Grid_Buturyu.MouseCol = 5) Then

            mouse_cliks = True

        End If

        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            ' A right press on a header row moves the cursor and selection to cell (0,0) and
            ' disables both line buttons, and G_Shift_Start_Row and G_Select_Col keep their
            ' earlier values.
            If F05_Grid_Buturyu.MouseRow < F05_Grid_Buturyu.Rows.Fixed Then
                F05_Grid_Buturyu.Redraw = False
                F05_Grid_Buturyu.Row = 0
                F05_Grid_Buturyu.RowSel = 0
                F05_Grid_Buturyu.Col = 0
                F05_Grid_Buturyu.ColSel = 0
                F05_Grid_Buturyu.Redraw = True
                F03_Button_LineIns_物流.Enabled = False
                F03_Button_LineDel_物流.Enabled = False

            Else
                local_G_Select_Col = -1
                local_G_Select_Start_Row = -1
                local_G_Select_End_Row = -1

                ' The -1 set just above is replaced at once by the anchor row from the previous
                ' right press, so local_G_Select_Col holds a row index, not a column, and stays -1
                ' only when G_Shift_Start_Row is -1.
                local_G_Select_Col = G_Shift_Start_Row
                '固定列がクリックされた場合の処理
                If F05_Grid_Buturyu.MouseCol < F05_Grid_Buturyu.Cols.Fixed Then
                    F05_Grid_Buturyu.Row = F05_Grid_Buturyu.MouseRow
                    F05_Grid_Buturyu.Col = 1
                    If ctrl_down = 1 Then
                        If local_G_Select_Col = -1 Then
                            local_G_Select_Start_Row = F05_Grid_Buturyu.MouseRow
                            local_G_Select_End_Row = F05_Grid_Buturyu.MouseRow
                        Else
                            ' The range is put in ascending order so the For loop runs; for
                            ' example, anchor 8 and clicked row 3 select rows 3 to 8.
                            If local_G_Select_Col < F05_Grid_Buturyu.MouseRow Then
                                local_G_Select_Start_Row = local_G_Select_Col
                                local_G_Select_End_Row = F05_Grid_Buturyu.MouseRow
                            Else
                                local_G_Select_Start_Row = F05_Grid_Buturyu.MouseRow
                                local_G_Select_End_Row = local_G_Select_Col
                            End If
                        End If
                        For i As Integer = local_G_Select_Start_Row To local_G_Select_End_Row
                            F05_Grid_Buturyu.Rows(i).Selected = True
                        Next
                    ElseIf ctrl_down = 2 Then
                        F05_Grid_Buturyu.Rows(F05_Grid_Buturyu.MouseRow).Selected = True

                    Else
                        ' A plain click clears the selection from row index 2 onward, then selects
                        ' only the clicked row.
                        For i As Integer = 2 To F05_Grid_Buturyu.Rows.Count - 1
                            F05_Grid_Buturyu.Rows(i).Selected = False
                        Next i
                        F05_Grid_Buturyu.Rows(F05_Grid_Buturyu.MouseRow).Selected = True
                        F03_Button_LineIns_物流.Enabled = True
                        F03_Button_LineDel_物流.Enabled = True
                    End If
                Else

                    For i As Integer = 2 To F05_Grid_Buturyu.Rows.Count - 1
                        F05_Grid_Buturyu.Rows(i).Selected = False
                    Next i
                    F03_Button_LineIns_物流.Enabled = False
                    F03_Button_LineDel_物流.Enabled = False
                End If

                ' The pressed row becomes the anchor for the next Shift-click and for MouseUp, and
                ' the pressed column decides whether MouseUp treats the press as a fixed-column
                ' press.
                G_Shift_Start_Row = F05_Grid_Buturyu.MouseRow
                G_Select_Col = F05_Grid_Buturyu.MouseCol
            End If
        End If

    End Sub

    Private Sub F05_Grid_Buturyu_MouseUpEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles F05_Grid_Buturyu.MouseUp

        Dim local_G_Select_End_Row, local_G_Select_Start_Row As Short '選択開始、終了行設定用(FLXGRID)
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            If F05_Grid_Buturyu.MouseRow >= F05_Grid_Buturyu.Rows.Fixed Then
                '固定列がクリックされた場合の処理
                If F05_Grid_Buturyu.MouseCol < F05_Grid_Buturyu.Cols.Fixed Then
                    ' Rows from the press row to the release row are selected; if the release row
                    ' is above the press row, the loop runs zero times.
                    For i As Integer = G_Shift_Start_Row To F05_Grid_Buturyu.MouseRow
                        F05_Grid_Buturyu.Rows(i).Selected = True
                    Next i

                End If

                ' A header-row press does not update G_Shift_Start_Row, so it can still hold a
                ' header row from an earlier press; in that case the grid is reset as in
                ' MouseDown.
                If G_Shift_Start_Row < F05_Grid_Buturyu.Rows.Fixed Then
                    F05_Grid_Buturyu.Redraw = False
                    F05_Grid_Buturyu.Row = 0
                    F05_Grid_Buturyu.RowSel = 0
                    F05_Grid_Buturyu.Col = 0
                    F05_Grid_Buturyu.ColSel = 0
                    F05_Grid_Buturyu.Redraw = True
                    F03_Button_LineIns_物流.Enabled = False
                    F03_Button_LineDel_物流.Enabled = False
                    Exit Sub
                End If
                '固定列以外がクリックされた場合の処理
                If G_Select_Col > F05_Grid_Buturyu.Cols.Fixed Then
                    ' Reached when the press column is greater than Cols.Fixed; the buttons are
                    ' disabled and the selection stays as it is.
                    F03_Button_LineIns_物流.Enabled = False
                    F03_Button_LineDel_物流.Enabled = False
                    Exit Sub

                End If
                ' Cursor and selection-end rows are put in ascending order; for example, Row 7 and
                ' RowSel 4 select rows 4 to 7.
                If F05_Grid_Buturyu.Row < F05_Grid_Buturyu.RowSel Then
                    local_G_Select_Start_Row = F05_Grid_Buturyu.Row
                    local_G_Select_End_Row = F05_Grid_Buturyu.RowSel
                Else
                    local_G_Select_Start_Row = F05_Grid_Buturyu.RowSel
                    local_G_Select_End_Row = F05_Grid_Buturyu.Row
                End If

                For i As Integer = local_G_Select_Start_Row To local_G_Select_End_Row
                    F05_Grid_Buturyu.Rows(i).Selected = True
                Next
                F03_Button_LineIns_物流.Enabled = True
                F03_Button_LineDel_物流.Enabled = True

            End If
        End If

    End Sub


    Private Sub F05_Grid_Buturyu_StartEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles F05_Grid_Buturyu.StartEdit
        ''ドラム、台車の蓋数に排出㎏を登録
        If eventArgs.Col = 6 Then
            ' Column 11 must be non-Nothing, non-empty and numeric before the copy, so a blank or
            ' non-numeric value leaves column 6 as it was; the raw object is written, not its
            ' text.
            If Not IsNothing(F05_Grid_Buturyu.GetData(eventArgs.Row, 11)) Then
                If F05_Grid_Buturyu.GetData(eventArgs.Row, 11).ToString <> "" Then
                    If IsNumeric(F05_Grid_Buturyu.GetData(eventArgs.Row, 11).ToString) Then
                        F05_Grid_Buturyu.SetData(eventArgs.Row, eventArgs.Col, F05_Grid_Buturyu.GetData(eventArgs.Row, 11))
                    End If
                End If
            End If
        End If
        ' The copy above runs before this check, and cells in fixed rows or in columns up to and
        ' including Cols.Fixed cannot be edited.
        If eventArgs.Row < F05_Grid_Buturyu.Rows.Fixed Or eventArgs.Col <= F05_Grid_Buturyu.Cols.Fixed Then
            eventArgs.Cancel = True

            Exit Sub
        End If
    End Sub

End Class
