' Keeps four flex grids scrolling together, opens the recording-stage dialog, and runs the
' site-allocation item dialog. Grid 配分一覧, 製品一覧 and 製品合計 share a vertical position, while 製品一覧 and
' Sehin_N_S_6 share a horizontal one. The allocation dialog receives references to three grids and
' returns an item and code. These are written into the current row of 配分一覧, and filling the
' trailing blank row appends one new row to each of the three grids. The Disposed handler sets
' _IsDisposed, which IsAltF4 exposes.
#Region "インポート"
Imports BRIMEFEN.EXF03_設定入力
Imports BRIMEFEN.Dorriria
Imports JRO
Imports Microsoft.VisualBasic.Compatibility
Imports C1.Win.C1FlexGrid
#End Region

Partial Public Class F03_製造サイト用
    Inherits System.Windows.Forms.UserControl

#Region "構造体 F04_Tanka_Calc"

    ''' <summary>
    ''' Holds six X values, their six SX counterparts and a single A, all as Double.
    ''' </summary>
    Public Structure Str_Calc
        Public X0 As Double
        Public X1 As Double
        Public X2 As Double
        Public X3 As Double
        Public X4 As Double
        Public X5 As Double
        Public A As Double
        Public SX0 As Double
        Public SX1 As Double
        Public SX2 As Double
        Public SX3 As Double
        Public SX4 As Double
        Public SX5 As Double
    End Structure
#End Region

#Region "イベント"
    Public Delegate Sub 内訳CloseEventHandler()

    Public Delegate Sub ScreenLockEventHandler(ByVal EnableFlg As Boolean) '画面をロックする、しないを制御イベント
    Public Delegate Sub SheetAddEventHandler(ByVal NewSheetName As String)
    Public Delegate Sub SheetDeleteEventHandler(ByVal DelSheetName As String)
    Public Delegate Sub GetCsvDataEventHandler()
    Public Delegate Sub f14_名称単位選択入力EventHandler(ByVal Grid_Mei As String, ByVal Grid_Name As C1.Win.C1FlexGrid.C1FlexGrid)
#End Region

#Region "インスタンス変数"
#End Region

#Region "プロパティー"
    ''' <summary>
    ''' Despite its name, this returns _IsDisposed, which the Disposed handler below sets to True.
    ''' </summary>
    Public ReadOnly Property IsAltF4() As Boolean
        Get
            Return _IsDisposed
        End Get
    End Property
#End Region

    'カラー設定クラスを設定

#Region "スクロール制御 全体"

    ''' <summary>
    ''' All four grids route AfterScroll here. Redraw is switched off first and restored at the end,
    ''' so the grids repaint together after the positions are copied.
    ''' </summary>
    Private Sub _flex_AfterScroll(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles F04_Grid_製品一覧.AfterScroll, F04_Grid_配分一覧.AfterScroll, F04_Grid_製品合計.AfterScroll, F04_Grid_Sehin_N_S_6.AfterScroll
        Me.F04_Grid_配分一覧.Redraw = False
        Me.F04_Grid_製品一覧.Redraw = False
        Me.F04_Grid_製品合計.Redraw = False
        Me.F04_Grid_Sehin_N_S_6.Redraw = False
        ' prevent recursion
        If Not _synchronizing Then

            ' Setting ScrollPosition on another grid raises that grid's AfterScroll and re-enters
            ' this handler. The flag makes that nested call skip copying, so positions are not
            ' bounced back.
            _synchronizing = True
            ' synchronize scroll positions
            Dim flex As C1FlexGrid = CType(sender, C1FlexGrid)
            flex.Update()
            Dim pt As Point = flex.ScrollPosition

            ' Y is copied across the three listing grids, and X between 製品一覧 and Sehin_N_S_6. For
            ' example, scrolling 製品一覧 to (-40,-200) sets Y=-200 on 配分一覧 and 製品合計 and X=-40 on
            ' Sehin_N_S_6, each keeping its other axis.
            If flex.Equals(Me.F04_Grid_配分一覧) Then
                F04_Grid_製品一覧.ScrollPosition = New Point(F04_Grid_製品一覧.ScrollPosition.X, pt.Y)
                F04_Grid_製品合計.ScrollPosition = New Point(F04_Grid_製品合計.ScrollPosition.X, pt.Y)
            ElseIf flex.Equals(Me.F04_Grid_製品一覧) Then
                F04_Grid_配分一覧.ScrollPosition = New Point(F04_Grid_配分一覧.ScrollPosition.X, pt.Y)
                F04_Grid_製品合計.ScrollPosition = New Point(F04_Grid_製品合計.ScrollPosition.X, pt.Y)
                F04_Grid_Sehin_N_S_6.ScrollPosition = New Point(pt.X, F04_Grid_Sehin_N_S_6.ScrollPosition.Y)
            ElseIf flex.Equals(Me.F04_Grid_製品合計) Then
                F04_Grid_配分一覧.ScrollPosition = New Point(F04_Grid_配分一覧.ScrollPosition.X, pt.Y)
                F04_Grid_製品一覧.ScrollPosition = New Point(F04_Grid_製品一覧.ScrollPosition.X, pt.Y)
            ElseIf flex.Equals(Me.F04_Grid_Sehin_N_S_6) Then
                F04_Grid_製品一覧.ScrollPosition = New Point(pt.X, F04_Grid_製品一覧.ScrollPosition.Y)
            End If

            _synchronizing = False
        End If
        Me.F04_Grid_配分一覧.Redraw = True
        Me.F04_Grid_製品一覧.Redraw = True
        Me.F04_Grid_製品合計.Redraw = True
        Me.F04_Grid_Sehin_N_S_6.Redraw = True
    End Sub

#End Region

#Region "計上ステージ押したとき"
    ''' <summary>
    ''' Dialog is a fresh local, so a new dialog is created on every click. It is shown modally with
    ''' the fixed form name and the combo's current text, then disposed.
    ''' </summary>
    Private Sub F03_Label186_製造サイト_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F03_Button_計上ステージ.Click
        Dim Dialog As F03_計上ステージ表示
        If Dialog Is Nothing OrElse Dialog.IsDisposed Then
            Dialog = New F03_計上ステージ表示()
        End If
        Dialog.ステージ名称入力("製造サイト用", F03_Combo_計上ステージ.Text)
        Dialog.ShowDialog(Me)
        Dialog.Dispose()
        Dialog = Nothing
    End Sub
#End Region

#Region "サイト配分（製品詳細）項目選択ダイアログ"

    Private Sub F03_サイト配分項目ダイアログ()
        Dim buf As 内訳グリッド共通処理 = New 内訳グリッド共通処理
        Dim Dialog As F03_サイト用配分項目選択
        Dialog = New F03_サイト用配分項目選択
        Dialog.F04_Grid_配分一覧 = F04_Grid_配分一覧
        Dialog.F04_Grid_製品一覧 = F04_Grid_製品一覧
        Dialog.F04_Grid_製品合計 = F04_Grid_製品合計
        ' These are the columns that receive Result(0) and Result(1) below. The colour call
        ' hard-codes column 2, so it matches HColumnN(0) only while that value stays 2.
        Dialog.HColumnN(0) = 2
        Dialog.HColumnN(1) = 3

        Dialog.ShowDialog(Me)
        If Dialog.ResultStatus = "OK" Then

            ' A numeric code of 1 or 7 recalculates with mode 0, and other codes up to 7 pass
            ' themselves as the mode. For example, 3 gives F04_Calc_All_Requery(3,-1), while 8
            ' skips recalculation.
            If CDbl(Dialog.Result(1)) <= 7 Then
                If CInt(Dialog.Result(1)) = 1 Or CInt(Dialog.Result(1)) = 7 Then
                    F04_Calc_All_Requery(0, -1)
                Else
                    F04_Calc_All_Requery(CShort(CInt(Dialog.Result(1))), -1)
                End If
            End If

            '旧のがあれば、削除！
            F04_Haibun_Del(F04_Grid_配分一覧.GetData(F04_Grid_配分一覧.Row, Dialog.HColumnN(1)), -1)
            ' The old column-3 code was handed to F04_Haibun_Del above before being overwritten
            ' here. Swapping the order would delete using the new code.
            F04_Grid_配分一覧.SetData(F04_Grid_配分一覧.Row, Dialog.HColumnN(0), Dialog.Result(0))
            '項目 指定されている色味を設定
            CLS_03_グリット属性.Grid_属性変更(F04_Grid_配分一覧, F04_Grid_配分一覧.Row, 2, F04_Grid_配分一覧.Row, 2, "黄色Center", Grid_Color.Pr_Sentaku_Color)
            F04_Grid_配分一覧.SetData(F04_Grid_配分一覧.Row, Dialog.HColumnN(1), Dialog.Result(1))

            ' An empty column 0 marks the trailing blank row. It receives the number Row+1 (row 4
            ' shows 5), and the three grids grow by one row until 配分一覧 has 10000.
            If Len(F04_Grid_配分一覧.GetData(F04_Grid_配分一覧.Row, 0)) = 0 Then
                F04_Grid_配分一覧.SetData(F04_Grid_配分一覧.Row, 0, F04_Grid_配分一覧.Row + 1)
                If F04_Grid_配分一覧.Rows.Count <> 10000 Then

                    F04_Grid_配分一覧.Rows.Count = F04_Grid_配分一覧.Rows.Count + 1
                    F04_Grid_製品一覧.Rows.Count = F04_Grid_製品一覧.Rows.Count + 1
                    F04_Grid_製品合計.Rows.Count = F04_Grid_製品合計.Rows.Count + 1
                    buf.Row_Height_Change(F04_Grid_配分一覧, 20)
                    buf.Row_Height_Change(F04_Grid_製品合計, 20)
                End If
            End If

            F04_Grid_配分一覧.Focus()
            f04_Update_Flg_On()
            F04_Grid_HeightWidth_Set(1, 0, False, -1)
            F04_Grid_HeightWidth_Set(4, 0, False, -1)
            F04_Grid_HeightWidth_Set(5, 0, False, -1)

        End If
        Dialog.Dispose()
    End Sub
#End Region

#Region "Form_Unload"
    ''' <summary>
    ''' After this runs, IsAltF4 returns True.
    ''' </summary>
    Private Sub F03_製造サイト用_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        _IsDisposed = True
    End Sub
#End Region

End Class
