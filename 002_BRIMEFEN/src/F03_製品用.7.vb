' Builds, resizes and validates a set of C1FlexGrid grids on the product breakdown input control.
' F03_Grid_SizeSet resets one grid, or all eight when given 0, and fixes each grid's row and
' column counts and its hidden rows and columns. The three SizeCheck routines pause drawing on the
' four linked grids. When a column in 材料分類質量 or 材料分類合計 is resized, they copy its width to the
' partner grids so the split grids stay aligned column by column, then let F03_ScrollBars_Disp
' choose between a horizontal scroll bar and a visible picture box. F03_Grid_SeihinDS_chek
' validates one column of the name and mass grids and returns 1 when it finds a problem.
Partial Public Class F03_製品用
    Inherits System.Windows.Forms.UserControl

#Region "製品用　内訳データ入力　グリット関係　処理"
    Function F03_Grid_SeihinDS_chek(ByRef Col_No As Object) As Short

        ' Starts at 0, meaning no error. Each failed check below sets 1 but does not exit, so
        ' every checked cell in the column still gets its style applied.
        F03_Grid_SeihinDS_chek = 0

        '---------------------------------------------------------------
        '列番号の範囲チェック
        '---------------------------------------------------------------
        If F03_Grid_材料分類名称.Cols.Count - 1 < Col_No Then
            ' A Col_No past the last column returns 1 at once without touching any cell; for
            ' example, Col_No 5 on a grid with 5 columns gives 4 < 5.
            F03_Grid_SeihinDS_chek = 1
            Exit Function
        End If

        ' Rows 0 and 3 are the rows of 材料分類名称 left visible by F03_Grid_SizeSet. An empty cell
        ' there gets the 赤色Center style, and a filled one gets 白色Center.
        If F03_Grid_材料分類名称.GetData(0, Col_No) = "" Then
            F03_Grid_SeihinDS_chek = 1
            Call CLS_03_グリット属性.Grid_属性変更( _
                                     F03_Grid_材料分類名称, 0, Col_No, 0, Col_No, "赤色Center", 0)
        Else
            Call CLS_03_グリット属性.Grid_属性変更( _
                                     F03_Grid_材料分類名称, 0, Col_No, 0, Col_No, "白色Center", 0)
        End If
        ''---------------------------------------------------------------'2005.04.26追記 
        ''＊＊3行目のチェック
        ''---------------------------------------------------------------'2005.04.26追記 
        If F03_Grid_材料分類名称.GetData(3, Col_No) = "" Then
            F03_Grid_SeihinDS_chek = 1
            Call CLS_03_グリット属性.Grid_属性変更( _
                                     F03_Grid_材料分類名称, 3, Col_No, 3, Col_No, "赤色Center", 0)

        Else
            Call CLS_03_グリット属性.Grid_属性変更( _
                                     F03_Grid_材料分類名称, 3, Col_No, 3, Col_No, "白色Center", 0)
        End If
        ''---------------------------------------------------------------'2005.04.26追記 
        '＊＊　材料分類名称の名称を削除した場合、削除項目と代入されるがその表示
        ''---------------------------------------------------------------'2005.04.26追記 
        If F03_Grid_材料分類質量.GetData(0, Col_No) = "(削除項目)" Then
            ' The literal (削除項目) in row 0 of 材料分類質量 counts as an error and gets 赤色Center. Unlike
            ' the two checks above, no 白色Center style is applied here when the text differs.
            F03_Grid_SeihinDS_chek = 1
            Call CLS_03_グリット属性.Grid_属性変更( _
                                     F03_Grid_材料分類質量, 0, Col_No, 0, Col_No, "赤色Center", 0)
        End If

    End Function

    '---------------------------------------------------------------------
    '  F03_ScrollBars_Disp：スクロールバー設定
    '---------------------------------------------------------------------
    Private Function F03_ScrollBars_Disp(ByRef fg As C1.Win.C1FlexGrid.C1FlexGrid, ByRef pic As PictureBox, ByRef pWidth As Long, ByRef pHeight As Long) As Integer
        Dim i As Integer
        Dim h As Integer
        Dim w As Integer

        ' スクロールバーサイズの取得
        w = System.Windows.Forms.SystemInformation.VerticalScrollBarWidth '垂直スクロールバーの幅
        h = System.Windows.Forms.SystemInformation.HorizontalScrollBarHeight '水平スクロールバーの高さ

        ' Gridの幅チェック
        Dim gWidth As Integer = 0
        ' Sums the displayed width of every column, including fixed ones, to compare against the
        ' available width pWidth.
        For i = 0 To fg.Cols.Count - 1
            gWidth = gWidth + fg.Cols(i).WidthDisplay
        Next i

        ' 水平スクロールバーの表示チェック
        If gWidth > pWidth Then
            ' When the columns are wider than pWidth, for example 500 against 450, the grid takes
            ' the full pHeight, shows a horizontal bar, and pic is hidden.
            fg.Height = CInt(pHeight)
            fg.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
            pic.Visible = False
        Else
            ' Otherwise pic is shown and the grid is shortened by the system horizontal scroll bar
            ' height h, so with pHeight 256 and h of 17 it becomes 239 high.
            pic.Visible = True
            fg.Height = CInt(pHeight - h)
            fg.ScrollBars = System.Windows.Forms.ScrollBars.None
        End If

        ' Always returns 0, and the calls in this class ignore the result.
        F03_ScrollBars_Disp = 0
    End Function

    '---------------------------------------------------------------------
    '  F03_Grid_構成部品情報_SizeCheck
    '---------------------------------------------------------------------
    Public Function F03_Grid_構成部品情報_SizeCheck(ByRef Row As Integer, ByRef Col As Integer) As Object
        'Grid設定を一時停止
        Me.F03_Grid_構成部品情報.Redraw = False
        '分割グリット連動のため
        Me.F03_Grid_材料分類質量.Redraw = False
        ' All four linked grids are frozen even though only 構成部品情報 is measured here, and all four
        ' are unfrozen together afterwards.
        Me.F03_Grid_材料分類合計.Redraw = False
        Me.F03_Grid_材料分類名称.Redraw = False

        '構成部品情報用　スクロールバーのチェック
        Me.F03_ScrollBars_Disp(Me.F03_Grid_構成部品情報, Me.F03_Picture_001_製品, 450, 256)

        'Grid設定を再開
        Me.F03_Grid_構成部品情報.Redraw = True
        Me.F03_Grid_材料分類質量.Redraw = True
        Me.F03_Grid_材料分類合計.Redraw = True
        Me.F03_Grid_材料分類名称.Redraw = True

    End Function

    '材料分類質量　サイズ変更時の処理
    Public Sub F03_Grid_材料分類質量_SizeCheck(ByRef Row As Integer, ByRef Col As Integer)
        'Grid設定を一時停止
        Me.F03_Grid_構成部品情報.Redraw = False
        '分割グリット連動のため
        Me.F03_Grid_材料分類質量.Redraw = False
        Me.F03_Grid_材料分類合計.Redraw = False
        Me.F03_Grid_材料分類名称.Redraw = False

        'colが一致した場合にその列を表示列幅にあわせる
        If Col <> -1 Then
            ' Col -1 means no particular column. Otherwise the partner grids take the displayed
            ' width of the resized 材料分類質量 column, so the column index must exist in all three
            ' grids or the Cols(Col) lookup fails.
            Me.F03_Grid_材料分類合計.Cols(Col).Width = Me.F03_Grid_材料分類質量.Cols(Col).WidthDisplay
            Me.F03_Grid_材料分類名称.Cols(Col).Width = Me.F03_Grid_材料分類質量.Cols(Col).WidthDisplay
        End If

        '材料分類質量用	
        Me.F03_ScrollBars_Disp(Me.F03_Grid_材料分類質量, Me.F03_Picture_002_製品, 420, 256)

        'Grid設定を再開
        Me.F03_Grid_構成部品情報.Redraw = True
        Me.F03_Grid_材料分類質量.Redraw = True
        Me.F03_Grid_材料分類合計.Redraw = True
        Me.F03_Grid_材料分類名称.Redraw = True

    End Sub

    '材料分類合計　サイズ変更時の処理
    Private Sub F03_Grid_材料分類合計_SizeCheck(ByRef Row As Integer, ByRef Col As Integer)
        'Grid設定を一時停止
        Me.F03_Grid_構成部品情報.Redraw = False
        '分割グリット連動のため
        Me.F03_Grid_材料分類質量.Redraw = False
        Me.F03_Grid_材料分類合計.Redraw = False
        Me.F03_Grid_材料分類名称.Redraw = False

        '列が一致した場合にその列を同期させる
        If Col <> -1 Then
            ' The stored Width of 材料分類合計 is copied here rather than WidthDisplay. The scroll bar
            ' check afterwards is still made on 材料分類質量 against a 420 by 256 area.
            Me.F03_Grid_材料分類質量.Cols(Col).Width = Me.F03_Grid_材料分類合計.Cols(Col).Width
            Me.F03_Grid_材料分類名称.Cols(Col).Width = Me.F03_Grid_材料分類合計.Cols(Col).Width

        End If

        '材料分類質量用	
        Me.F03_ScrollBars_Disp(Me.F03_Grid_材料分類質量, Me.F03_Picture_002_製品, 420, 256)


        'Grid設定を再開
        Me.F03_Grid_構成部品情報.Redraw = True
        Me.F03_Grid_材料分類質量.Redraw = True
        Me.F03_Grid_材料分類合計.Redraw = True
        Me.F03_Grid_材料分類名称.Redraw = True


    End Sub

    '---初期管理情報からグリットのクリア----------
    '---------------------------------------------------------------
    '---------------------------------------------------------------
    Private Sub F03_Grid_SizeSet(ByRef Grid_No As Short)
        'Grid設定を一時停止
        Me.F03_Grid_構成部品情報.Redraw = False
        Me.F03_Grid_材料分類質量.Redraw = False
        Me.F03_Grid_製品重量合計.Redraw = False
        Me.F03_Grid_材料分類合計.Redraw = False
        Me.F03_Grid_加工形態合計.Redraw = False
        Me.F03_Grid_組立形態合計.Redraw = False
        Me.F03_Grid_材料分類名称.Redraw = False
        Me.F03_Grid_製品総質量.Redraw = False
        '---------------------------------------------------------------
        '構成部品情報Grid_No=1
        '---------------------------------------------------------------
        If Grid_No = 0 Or Grid_No = 1 Then
            ' Grid_No 0 resets every grid, and 1 to 8 resets only the matching one. Any other
            ' value just toggles Redraw off and on.
            Me.F03_Grid_構成部品情報.Clear()
            Me.F03_Grid_構成部品情報.Rows.Count = 1
            ' Twelve columns: header texts go in columns 2 to 8, while columns 1, 9, 10 and 11 are
            ' hidden.
            Me.F03_Grid_構成部品情報.Cols.Count = 12
            Me.F03_Grid_構成部品情報.Cols(1).Visible = False
            ''''2005.03.26追記　隠し項目の追加
            Me.F03_Grid_構成部品情報.Cols(9).Visible = False
            Me.F03_Grid_構成部品情報.Cols(10).Visible = False
            Me.F03_Grid_構成部品情報.Cols(11).Visible = False
            Me.F03_Grid_構成部品情報.SetData(0, 2, "ﾕﾆｯﾄ名称")
            Me.F03_Grid_構成部品情報.SetData(0, 3, "部品名称")
            Me.F03_Grid_構成部品情報.SetData(0, 4, "部品形態")
            Me.F03_Grid_構成部品情報.SetData(0, 5, "材質")
            Me.F03_Grid_構成部品情報.SetData(0, 6, "質量")
            Me.F03_Grid_構成部品情報.SetData(0, 7, "代表加工" & vbCrLf & "形態")
            Me.F03_Grid_構成部品情報.SetData(0, 8, "組立形態")

            ' Merging is limited to fixed cells, and only header row 0 and column 0 may merge;
            ' both are centred.
            Me.F03_Grid_構成部品情報.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
            Me.F03_Grid_構成部品情報.Rows(0).AllowMerging = True
            Me.F03_Grid_構成部品情報.Rows(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            Me.F03_Grid_構成部品情報.Cols(0).AllowMerging = True
            Me.F03_Grid_構成部品情報.Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

            '2005.01.25　グリットの高さ、幅固定用
            Call Me.F03_Grid_HeightWidth_Set(1, 0, True)
        End If
        '---------------------------------------------------------------
        '材料分類質量Grid_No=2
        '---------------------------------------------------------------
        If Grid_No = 0 Or Grid_No = 2 Then

            ' Cleared to two rows and a single column that is hidden, so no visible column remains
            ' after the reset.
            Me.F03_Grid_材料分類質量.Clear()
            Me.F03_Grid_材料分類質量.Rows.Count = 2
            Me.F03_Grid_材料分類質量.Cols.Count = 1
            Me.F03_Grid_材料分類質量.Cols(0).Visible = False
            '2005.01.25　グリットの高さ、幅固定用
            Call Me.F03_Grid_HeightWidth_Set(2, 0, True)
        End If
        '---------------------------------------------------------------
        '製品重量合計Grid_No=3
        '---------------------------------------------------------------
        If Grid_No = 0 Or Grid_No = 3 Then
            ' Two rows and two columns, with row 0 and column 1 hidden.
            Me.F03_Grid_製品重量合計.Clear()
            Me.F03_Grid_製品重量合計.Rows.Count = 2
            Me.F03_Grid_製品重量合計.Cols.Count = 2
            Me.F03_Grid_製品重量合計.Rows(0).Visible = False
            ''''2005.03.26追記　隠し項目の追加
            Me.F03_Grid_製品重量合計.Cols(1).Visible = False
            '2005.01.25　グリットの高さ、幅固定用
            Call Me.F03_Grid_HeightWidth_Set(3, 0, True)
        End If
        '---------------------------------------------------------------
        '材料分類合計Grid_No=4
        '---------------------------------------------------------------
        If Grid_No = 0 Or Grid_No = 4 Then
            ' Three rows with row 2 hidden, and a single column.
            Me.F03_Grid_材料分類合計.Clear()
            Me.F03_Grid_材料分類合計.Rows.Count = 3
            Me.F03_Grid_材料分類合計.Cols.Count = 1
            Me.F03_Grid_材料分類合計.Rows(2).Visible = False

            '2005.01.25　グリットの高さ、幅固定用
            Call Me.F03_Grid_HeightWidth_Set(4, 0, True)
        End If
        '---------------------------------------------------------------
        '加工形態合計Grid_No=5
        '---------------------------------------------------------------
        If Grid_No = 0 Or Grid_No = 5 Then
            Me.F03_Grid_加工形態合計.Clear()
            Me.F03_Grid_加工形態合計.Rows.Count = 3
            ' Three rows and zero columns, the same reset as 組立形態合計 below.
            Me.F03_Grid_加工形態合計.Cols.Count = 0
            '2005.01.25　グリットの高さ、幅固定用
            Call Me.F03_Grid_HeightWidth_Set(5, 0, True)
        End If
        '---------------------------------------------------------------
        '組立形態合計Grid_No=6
        '---------------------------------------------------------------
        If Grid_No = 0 Or Grid_No = 6 Then
            Me.F03_Grid_組立形態合計.Clear()
            Me.F03_Grid_組立形態合計.Rows.Count = 3
            Me.F03_Grid_組立形態合計.Cols.Count = 0
            '2005.01.25　グリットの高さ、幅固定用
            Call Me.F03_Grid_HeightWidth_Set(6, 0, True)
        End If
        '---------------------------------------------------------------
        '材料分類名称Grid_No=7
        '---------------------------------------------------------------
        If Grid_No = 0 Or Grid_No = 7 Then
            Me.F03_Grid_材料分類名称.Clear()
            ' Four rows with rows 1 and 2 hidden, leaving rows 0 and 3, which are the rows
            ' F03_Grid_SeihinDS_chek checks. Column 0 is also hidden.
            Me.F03_Grid_材料分類名称.Rows.Count = 4
            Me.F03_Grid_材料分類名称.Cols.Count = 1
            Me.F03_Grid_材料分類名称.Cols(0).Visible = False
            Me.F03_Grid_材料分類名称.Rows(1).Visible = False
            Me.F03_Grid_材料分類名称.Rows(2).Visible = False
            '2005.01.25　グリットの高さ、幅固定用
            Call Me.F03_Grid_HeightWidth_Set(7, 0, True)
        End If
        '---------------------------------------------------------------
        '	製品総質量Grid_No=8
        '---------------------------------------------------------------
        If Grid_No = 0 Or Grid_No = 8 Then
            ' Two rows and one column, with nothing hidden.
            Me.F03_Grid_製品総質量.Clear()
            Me.F03_Grid_製品総質量.Rows.Count = 2
            Me.F03_Grid_製品総質量.Cols.Count = 1

            '2005.01.25　グリットの高さ、幅固定用
            Call Me.F03_Grid_HeightWidth_Set(8, 0, True)
        End If

        'Grid設定を再開
        Me.F03_Grid_構成部品情報.Redraw = True
        ' Redraw is restored on all eight grids, whichever Grid_No was given.
        Me.F03_Grid_材料分類質量.Redraw = True
        Me.F03_Grid_製品重量合計.Redraw = True
        Me.F03_Grid_材料分類合計.Redraw = True
        Me.F03_Grid_加工形態合計.Redraw = True
        Me.F03_Grid_組立形態合計.Redraw = True
        Me.F03_Grid_材料分類名称.Redraw = True
        Me.F03_Grid_製品総質量.Redraw = True

    End Sub
#End Region

End Class
