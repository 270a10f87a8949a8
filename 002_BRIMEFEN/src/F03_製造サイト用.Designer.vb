Partial Class F03_製造サイト用
    Inherits System.Windows.Forms.UserControl

    Public Event ScreenLock As ScreenLockEventHandler
    Public Event f14_名称単位選択入力 As f14_名称単位選択入力EventHandler
    Public Event 内訳Close As 内訳CloseEventHandler
    Public Event GetCsvData As GetCsvDataEventHandler
    Public Event SheetDelete As SheetDeleteEventHandler
    Public Event SheetAdd As SheetAddEventHandler

    Public Sub New(ByRef p As 製品概要画面情報)
        Me.New()
        Product_Data = p
    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub

    'UserControl0 はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

#Region "Windows フォーム デザイナー"

    Public WithEvents F03_Label_Hyoji_Seihin_N_4_製造サイト As System.Windows.Forms.Label
    Public WithEvents F03_Label_Hyoji_Haibun_S_1_製造サイト As System.Windows.Forms.Label
    Public WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Public WithEvents F03_PictureBox1_製造サイト As System.Windows.Forms.PictureBox
    Public WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Public WithEvents F03_Label_Hyoji_Haibun_S_製造サイト As System.Windows.Forms.Label
    Public WithEvents F04_Grid_Sehin_N_S_6 As C1.Win.C1FlexGrid.C1FlexGrid
    Public WithEvents F03_Picture_13_製造サイト As System.Windows.Forms.PictureBox
#End Region

    Public Product_Data As 製品概要画面情報
    Private C03製造サイト用 As C03_製造サイト用
    Private Sentaku_Row As Short
    Private Sentaku_Meisyou As String
    Private Sentaku_ListIndex As Integer
    Private TopRow_Chg_Flg As Boolean
    Private Bukumi_Index As Integer
    Private G_DBl_Resize_Flg As Boolean
    Private G_Shift_Start_Row As Short
    Private G_Select_Col As Short
    Private G_Etc_Flg As Boolean
    Private G_BeforeEdit_Meisyou As String
    Private G_BeforeEdit_MeisyouKubun As String
    Private G_BeforeEdit_MeisyouKey As String
    Private G_BeforeEdit_Data As String
    Private G_BeforeEdit_DataKubun As String
    Private G_Butsu_DataKubun_List As String
    Private G_Butsu_Gentani_List As String
    Private F03_Combo_影響_old_SelectedIndex As Integer
    Private _synchronizing As Boolean = False
    Private tb1 As System.Windows.Forms.TextBox
    Private tb2 As System.Windows.Forms.TextBox
    Private Grid_Color As C03_Grid_Color
    Public CLS_03_グリット属性 As C03_内訳データ入力_グリット
    Private mouse_cliks As Boolean
    Private _IsDisposed As Boolean = False
    Public Update_flg As Boolean
    Public Bukumi_Data() As String
    Private WCalc As Str_Calc
    Private Const CSHIN_COLUMN_N As Short = 9
    Private New_Meisyou As String
    Private Old_TopRow As Integer
    Private Old_TopRow_2 As Integer
    Private Old_TopRow_3 As Integer
    Private Old_LeftCol As Integer
    Private ValidateEdit_cancel As Boolean
    Private Text_Col4 As Integer
    Private Sentaku_Col As Integer
    Private Kijyo As String
    Private Const GRID_OFS As Integer = 6
    Private D_Flg As Integer
    Private Sro_Flg As Integer
    Private MRow As Integer
    Public G_N_S_2_Bunrui_List As String
    Public G_N_S_3_Bunrui_List As String
    Public G_N_S_2_Meisyou_List1 As String
    Public G_N_S_2_Meisyou_List2 As String
    Public G_N_S_3_Meisyou_List1 As String
    Public G_N_S_3_Meisyou_List2 As String
    Public G_N_S_3_Meisyou_List3 As String
    Private G_N_S_2_Haibun_List As String
    Private G_N_S_3_Haibun_List As String
    Private F04_TopRow_Chg_Flg As Boolean
    Private F04_Leftcol_Chg_Flg As Boolean
    Private F04_Grid_Sehin_N_S_MouseDown_Flg As Boolean
    Private G_Shift_Start_Col As Short
    Private G_Select_Row As Short
    Private F03_サイト消耗Grid_MouseDown_Flg As Boolean
    Private F03_サイト排出Grid_MouseDown_Flg As Boolean
    Private F04_Grid_製品一覧_MouseDown_Flg As Boolean
    Private Const F04_Grid_4_NonScroll_Width As Short = 10800
    Private Const F04_Grid_4_Scroll_Width As Short = 11070
    Private Const F04_Grid_6_NonScroll_Width As Short = 10800
    Private Const F04_Grid_6_Scroll_Width As Short = 11070
    Private Active_Grid_No As Short
    Private F04_Text_Flg As String
    Private F04_Text_WFlg As String
    Private WriteSW As Integer
    Public Const CMAX_ROWS As Short = 10000
    Private F04_New_Sheet_Flg As Boolean
    Public WSum(10000) As Double
    Private WSheet(1) As Integer
    Private WSheetNm As String
    Public F04_Combo_meisyou_NO As System.Windows.Forms.ComboBox
    Public F04_Combo_keijou_NO As System.Windows.Forms.ComboBox
    Private F03_List_Undisp4_製造サイト As System.Windows.Forms.ListBox
    Private F03_List_Undisp44_製造サイト As System.Windows.Forms.ListBox
    Private F03_List_Undisp444_製造サイト As System.Windows.Forms.ListBox
    Private F03_List_Undisp4444_製造サイト As System.Windows.Forms.ListBox
    Private F03_List_Undisp3_製造サイト As System.Windows.Forms.ListBox
    Private F03_List_Syori_製造サイト As System.Windows.Forms.ListBox
    Private F03_List_Undisp33_製造サイト As System.Windows.Forms.ListBox
    Private F03_List_Undisp333_製造サイト As System.Windows.Forms.ListBox
    Private F03_List_Undisp3333_製造サイト As System.Windows.Forms.ListBox
    Private F03_List_Keisanshiki_製造サイト As System.Windows.Forms.ListBox
    Private F03_List_Undisp11_製造サイト As System.Windows.Forms.ListBox
    Private F03_List_Keisanshiki2_製造サイト As System.Windows.Forms.ListBox
    Private F03_List_Undisp12_製造サイト As System.Windows.Forms.ListBox
    Private F03_List_Undisp21_製造サイト As System.Windows.Forms.ListBox
    Private F03_List_Undisp22_製造サイト As System.Windows.Forms.ListBox
    Private F03_List_Undisp23_製造サイト As System.Windows.Forms.ListBox
    Private F03_Text_Hidden_製造サイト As System.Windows.Forms.TextBox

End Class
