' Checks and colors the rows of the F05_Grid_Buturyu grid according to a per-row value returned by
' buturyuget, painting failing cells red and the others with fixed styles through
' CLS_03_グリット属性.Grid_属性変更. After an edit, F05_F14_End_Func keeps a blank row at the bottom of the
' grid, enables the update button and resets row heights. It then calls F05_colors, which paints
' base styles and then validates every row, so that validation styles are applied last. A button
' opens a stage dialog, and the Disposed handler records disposal for IsAltF4.
Imports C1.Win.C1FlexGrid
Imports BRIMEFEN.General

Partial Public Class F03_ステージ用_物流
    Inherits System.Windows.Forms.UserControl

    Public Delegate Sub ScreenLockEventHandler(ByVal EnableFlg As Boolean)
    Public Delegate Sub GetCsvDataEventHandler()
    Public Delegate Sub SheetAddEventHandler(ByVal NewSheetName As String)
    Public Delegate Sub SheetDeleteEventHandler(ByVal DelSheetName As String)
    Public Delegate Sub f14_名称単位選択入力EventHandler(ByVal Grid_Mei As String, ByVal Grid_Name As C1.Win.C1FlexGrid.C1FlexGrid)
    Public Delegate Sub 内訳CloseEventHandler()

    ''' <summary>
    ''' Returns True when the row passes every check and False otherwise, and restyles the checked
    ''' cells in either case; Row_No is passed ByRef but is never changed.
    ''' </summary>
    Public Function F05_Grid_Data_Chk_Row(ByRef Row_No As Integer) As Boolean

        Dim Chk_Buf As String
        Dim Chk_Flg As Boolean
        Dim Col_No As Integer
        Dim Buturyu_Flg As Short

        Chk_Flg = True
        F05_Grid_Data_Chk_Row = True

        ' The highest index (Rows.Count - 1) is the blank trailing row kept by F05_F14_End_Func,
        ' so it is neither checked nor styled; with Rows.Count = 10, row 9 returns True at once.
        If F05_Grid_Buturyu.Rows.Count - 1 = Row_No Then
            Exit Function

        End If

        '範囲チェック
        For Col_No = 2 To 7 '範囲チェックを行う
            With Publication.EcoChrLimit
                Chk_Buf = F05_Grid_Buturyu.GetData(Row_No, Col_No)
                If .NG_Str_Check(Chk_Buf) = False Then
                    If Col_No = 3 Or Col_No = 4 Or Col_No = 7 Then '三項目に一つでもないとえこの文字列対象項目
                        Chk_Flg = False

                        Select Case Col_No

                            Case 7

                                CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, Row_No, Col_No, Row_No,
                                                           Col_No, "赤色Center")

                        End Select

                    End If

                Else

                    ' A passing column 3 or 4 is reset to an uncolored style, but the later flag
                    ' branches may paint it grey again.
                    If Col_No = 3 Or Col_No = 4 Then
                        CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, Row_No, Col_No, Row_No, Col_No, "無色Center")

                    ElseIf Col_No = 7 Then
                        CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, Row_No, Col_No, Row_No, Col_No, "無色Left")

                    End If   '文字が取得内容と一致した場合
                End If

            End With

        Next

        ' The value from buturyuget selects the checks: 5 and 0 require columns 2 and 5; 5 checks
        ' column 6 of the three following rows; every value but 1 and 5 checks column 6 of this
        ' row.
        Buturyu_Flg = buturyuget(Row_No)
        ' Assumes at least three rows exist below Row_No, because column 6 is read at Row_No+1, +2
        ' and +3 rather than on this row.
        If Buturyu_Flg = 5 Then

            If F05_Grid_Buturyu.GetData(Row_No, 2) = "" Then '税率
                Chk_Flg = False
                CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, Row_No, 2, Row_No, 2, "赤色Center")
            Else
                CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, Row_No, 2, Row_No, 2, "黄色Center", _
                                           Grid_Color.Pr_Sentaku_Color)

            End If

            If F05_Grid_Buturyu.GetData(Row_No, 5) = "" Then '税率
                Chk_Flg = False
                CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, Row_No, 5, Row_No, 5, "赤色Center")
            Else
                CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, Row_No, 5, Row_No, 5, "黄色Left", _
                                           Grid_Color.Pr_Sentaku_Color)

            End If
            ' Nothing is tested before ToString is called, because calling ToString on Nothing
            ' would throw.
            If F05_Grid_Buturyu.GetData(Row_No + 1, 6) Is Nothing Then
                Chk_Flg = False
                CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, Row_No + 1, 6, Row_No + 1, 6, "赤色Center")
            Else
                ' An empty or non-numeric value fails; for example "12.5" passes and is styled
                ' white, while "abc" is painted red.
                If F05_Grid_Buturyu.GetData(Row_No + 1, 6).ToString = "" _
                                        Or IsNumeric(F05_Grid_Buturyu.GetData(Row_No + 1, 6)) = False Then
                    Chk_Flg = False
                    CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, Row_No + 1, 6, Row_No + 1, 6, "赤色Center")
                Else
                    CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, Row_No + 1, 6, Row_No + 1, 6, "白色Center")

                End If

            End If
            If F05_Grid_Buturyu.GetData(Row_No + 2, 6) Is Nothing Then
                Chk_Flg = False
                CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, Row_No + 2, 6, Row_No + 2, 6, "赤色Center")
            Else
                If F05_Grid_Buturyu.GetData(Row_No + 2, 6).ToString = "" _
                                        Or IsNumeric(F05_Grid_Buturyu.GetData(Row_No + 2, 6)) = False Then
                    Chk_Flg = False
                    CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, Row_No + 2, 6, Row_No + 2, 6, "赤色Center")
                Else
                    CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, Row_No + 2, 6, Row_No + 2, 6, "白色Center")

                End If

            End If
            If F05_Grid_Buturyu.GetData(Row_No + 3, 6) Is Nothing Then
                Chk_Flg = False
                CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, Row_No + 3, 6, Row_No + 3, 6, "赤色Center")
            Else
                If F05_Grid_Buturyu.GetData(Row_No + 3, 6).ToString = "" _
                            Or IsNumeric(F05_Grid_Buturyu.GetData(Row_No + 3, 6)) = False Then
                    Chk_Flg = False
                    CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, Row_No + 3, 6, Row_No + 3, 6, "赤色Center")
                Else
                    CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, Row_No + 3, 6, Row_No + 3, 6, "白色Center")

                End If

            End If
            ' Columns 3 and 4 are greyed for value 5 regardless of how the range loop styled them.
            CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, Row_No, 3, Row_No, 3, "灰色Center")
            CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, Row_No, 4, Row_No, 4, "灰色Center")

        Else

            If Buturyu_Flg = 0 Then

                If F05_Grid_Buturyu.GetData(Row_No, 2) = "" Then '税率
                    Chk_Flg = False
                    CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, Row_No, 2, Row_No, 2, "赤色Center")
                Else
                    CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, Row_No, 2, Row_No, 2, "黄色Center", _
                                               Grid_Color.Pr_Sentaku_Color)

                End If

                If F05_Grid_Buturyu.GetData(Row_No, 5) = "" Then '税率
                    Chk_Flg = False
                    CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, Row_No, 5, Row_No, 5, "赤色Center")
                Else
                    CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, Row_No, 5, Row_No, 5, "黄色Left", _
                                               Grid_Color.Pr_Sentaku_Color)

                End If

            End If

            ' Value 1 skips the column 6 check; 0 and any value other than 1 and 5 require a
            ' numeric column 6 on this same row.
            If Buturyu_Flg <> 1 Then

                If F05_Grid_Buturyu.GetData(Row_No, 6) Is Nothing Then
                    Chk_Flg = False
                    CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, Row_No, 6, Row_No, 6, "赤色Center")
                Else
                    If F05_Grid_Buturyu.GetData(Row_No, 6).ToString = "" _
                                            Or IsNumeric(F05_Grid_Buturyu.GetData(Row_No, 6)) = False Then
                        Chk_Flg = False
                        CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, Row_No, 6, Row_No, 6, "赤色Center")
                    Else
                        CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, Row_No, 6, Row_No, 6, "白色Center")

                    End If

                End If

            End If

            ' Greys columns 3 and 4 for every value except 0, which leaves them editable.
            If Buturyu_Flg <> 0 Then
                CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, Row_No, 3, Row_No, 3, "灰色Center")
                CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, Row_No, 4, Row_No, 4, "灰色Center")

            End If

        End If

        ' One failed check is enough to return False, yet every check still runs, so all failing
        ' cells are marked in one pass.
        F05_Grid_Data_Chk_Row = Chk_Flg

    End Function

    '*****************************************************
    '　機能：更新時のチェック
    '*****************************************************
    Private Function F05_Update_Check() As Boolean

        ' Always returns True; no condition is examined.
        F05_Update_Check = True

        Exit Function


    End Function



    '*****************************************************
    '　機能：　終了処理
    '*****************************************************
    Public Function F05_F14_End_Func(ByRef F05_List_Row1 As Integer)

        ' When the edited row is the last one, one row is appended so a blank trailing row
        ' remains; with Rows.Count = 5 and row 4 edited, the count becomes 6.
        If (F05_List_Row1 = F05_Grid_Buturyu.Rows.Count - 1) Then
            F05_Grid_Buturyu.Rows.Count = F05_Grid_Buturyu.Rows.Count + 1

        End If

        ' Sets the flag and then enables the update button.
        F05_Kousin_Flg = True

        '更新ボタン使用可
        F03_Button_UpDate_物流.Enabled = True

        ' Resets rows 1 and 2 to a height of 20; row 1 is set twice.
        F05_Grid_Buturyu.Rows(1).Height = 20

        F05_Grid_Buturyu.Rows(1).Height = 20

        F05_Grid_Buturyu.Rows(2).Height = 20

        ' Recoloring and revalidation run before F05_Numbered. The function has no return type, so
        ' the caller gets Nothing.
        F05_colors()

        Call F05_Numbered()

    End Function
    ''' <summary>
    ''' Works in two passes: first a base style for each row by its buturyuget value, then
    ''' F05_Grid_Data_Chk_Row on every row. Reversing the passes would erase the red marks.
    ''' </summary>
    Private Function F05_colors()
        Dim Row_No As Integer
        Dim buturyu As Short
        ' Starts at row 2, so rows 0 and 1 keep their styles. The last row gets a base style but
        ' is skipped by the validation pass.
        For Row_No = 2 To F05_Grid_Buturyu.Rows.Count - 1

            buturyu = buturyuget(Row_No)


            If buturyu = 0 Then
                CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, Row_No, 2, Row_No, 2, "黄色Center", _
                                               Grid_Color.Pr_Sentaku_Color)
                CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, Row_No, 3, Row_No, 3, "白色Center")
                CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, Row_No, 4, Row_No, 4, "白色Center")
                CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, Row_No, 5, Row_No, 5, "黄色Center", _
                                               Grid_Color.Pr_Sentaku_Color)
                CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, Row_No, 6, Row_No, 6, "白色Center")


            ElseIf buturyu = 5 Then
                CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, Row_No, 2, Row_No, 2, "黄色Center", _
                                               Grid_Color.Pr_Sentaku_Color)
                CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, Row_No, 3, Row_No, 3, "灰色Center")
                CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, Row_No, 4, Row_No, 4, "灰色Center")
                CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, Row_No, 5, Row_No, 5, "黄色Center", _
                                               Grid_Color.Pr_Sentaku_Color)
                CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, Row_No, 6, Row_No, 6, "灰色Center")

            ElseIf buturyu = 1 Then
                CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, Row_No, 2, Row_No, 2, "灰色Center", _
                                               Grid_Color.Pr_Sentaku_Color)
                CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, Row_No, 3, Row_No, 3, "灰色Center")
                CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, Row_No, 4, Row_No, 4, "灰色Center")
                CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, Row_No, 5, Row_No, 5, "灰色Center")
                CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, Row_No, 6, Row_No, 6, "水色Center", _
                                               Grid_Color.Pr_Keisan_Color)


            Else
                CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, Row_No, 2, Row_No, 2, "灰色Center", _
                                               Grid_Color.Pr_Sentaku_Color)
                CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, Row_No, 3, Row_No, 3, "灰色Center")
                CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, Row_No, 4, Row_No, 4, "灰色Center")
                CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, Row_No, 5, Row_No, 5, "灰色Center")
                CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, Row_No, 6, Row_No, 6, "白色Center")
            End If
        Next
        ' The Boolean result is discarded; this pass is run only for the styling the check
        ' applies.
        For Row_No = 2 To F05_Grid_Buturyu.Rows.Count - 1
            F05_Grid_Data_Chk_Row(Row_No)
        Next
    End Function

    ''' <summary>
    ''' The local variable is always Nothing at the test, so each click builds a new dialog. It is
    ''' given a fixed caption and the combo text, shown modally with this control as owner, then
    ''' disposed.
    ''' </summary>
    Private Sub F03_Label180_物流_Click(sender As Object, e As EventArgs) Handles F03_Button_計上ステージ.Click

        Dim F03_計上ステージ表示 As F03_計上ステージ表示
        If F03_計上ステージ表示 Is Nothing OrElse F03_計上ステージ表示.IsDisposed Then
            F03_計上ステージ表示 = New F03_計上ステージ表示
        End If
        F03_計上ステージ表示.ステージ名称入力("ステ－ジ用(物流)", F03_Combo_計上ステージ.Text)

        F03_計上ステージ表示.ShowDialog(Me)
        F03_計上ステージ表示.Dispose()
        F03_計上ステージ表示 = Nothing

    End Sub

    '*************************************************
    '関数名：F03_ステージ用_物流_Disposed
    '機能　：画面破棄されたときの処理
    '*************************************************
    Private Sub F03_ステージ用_物流_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        ' Records disposal so that IsAltF4 can report it after the control is gone.
        _IsDisposed = True
    End Sub

    ''' <summary>
    ''' Returns True once the Disposed handler has run and False before that.
    ''' </summary>
    Public ReadOnly Property IsAltF4() As Boolean
        Get
            Return _IsDisposed

        End Get
    End Property

End Class
