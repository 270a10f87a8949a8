Imports System.io
Imports VB = Microsoft.VisualBasic
Imports BRIMEFEN.BRIMEFEN_CLS.FileDirectory
Imports BRIMEFEN.BRIMEFEN_CLS.kinou2

''' <summary>
''' F03_製品用.vb 製品用画面クラス
''' </summary>
Partial Public Class F03_製品用
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Public fields such as this one can be reached from outside the assembly, while the Friend
    ''' ones cannot. Renaming or narrowing a Public control can break code in another assembly that
    ''' refers to it.
    ''' </summary>
    Public WithEvents F03_Label_012_製品 As System.Windows.Forms.Label
    Public WithEvents F03_Label_066_製品 As System.Windows.Forms.Label
    Public WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Public WithEvents F03_Label_014_製品 As System.Windows.Forms.Label
    Public WithEvents F03_Picture8_製品 As System.Windows.Forms.PictureBox
    Public WithEvents F03_Picture3_製品 As System.Windows.Forms.PictureBox
    Public WithEvents F03_Picture14_製品 As System.Windows.Forms.PictureBox
    Public WithEvents F03_Picture9_製品 As System.Windows.Forms.PictureBox
    Public WithEvents F03_Picture_001_製品 As System.Windows.Forms.PictureBox
    Public WithEvents F03_Picture_002_製品 As System.Windows.Forms.PictureBox
    Public WithEvents F03_Picture11_製品 As System.Windows.Forms.PictureBox
    Public WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Public WithEvents F03_Picture_003_製品 As System.Windows.Forms.PictureBox
    Public WithEvents F03_Label_L01_製品 As System.Windows.Forms.Label
    Public WithEvents F03_Picture12_製品 As System.Windows.Forms.PictureBox
    Public WithEvents F03_Picture28_製品 As System.Windows.Forms.PictureBox
    Public WithEvents F03_Picture15_製品 As System.Windows.Forms.PictureBox
    Public WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Public WithEvents F03_Picture13_製品 As System.Windows.Forms.PictureBox
    Public WithEvents F03_Label_010_製品 As System.Windows.Forms.Label

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="p">製品概要画面情報</param>
    ''' <remarks></remarks>
    Public Sub New(ByRef p As 製品概要画面情報)
        ' Visual Basic requires the call to Me.New to be the first statement in a constructor.
        ' InitializeComponent has therefore built every control before Product_Data is stored, so
        ' any control event handler that runs during initialization sees Product_Data at its
        ' default value.
        Me.New()
        ' When the parameterless constructor is used on its own, Product_Data stays at its default
        ' value until a caller assigns the public field.
        Product_Data = p

    End Sub

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components can be Nothing, so it is checked first. It is also skipped when disposing is
        ' False, because other managed objects must not be touched on the finalizer path.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base class is disposed on every path, including when disposing is False, so the
        ' UserControl always releases its own resources.
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' 製品概要画面情報
    ''' </summary>
    Public Product_Data As 製品概要画面情報

    ''' <summary>
    ''' シート名称コンボボックス
    ''' </summary>
    Public F03_Combo_Sheet_no As New ComboBox

    ''' <summary>
    ''' 個別計算シートクラス
    ''' </summary>
    Dim CLS_03_製品用 As C03_製品用

    ''' <summary>
    ''' マウスクリック
    ''' </summary>
    Dim mouse_cliks As Boolean

    ''' <summary>
    ''' 選択行(OLD)
    ''' </summary>
    Dim Sentaku_Row As Short

    ''' <summary>
    ''' 選択項目(OLD)
    ''' </summary>
    Dim Sentaku_Meisyou As String

    ''' <summary>
    ''' コンボボックス(OLD)
    ''' </summary>
    Dim Sentaku_ListIndex As Integer

    ''' <summary>
    ''' TOP行変更フラグ
    ''' </summary>
    Dim TopRow_Chg_Flg As Boolean

    ''' <summary>
    ''' 部組み数
    ''' </summary>
    Dim Bukumi_Index As Integer

    ''' <summary>
    ''' リサイズフラグ
    ''' </summary>
    Dim G_DBl_Resize_Flg As Boolean

    ''' <summary>
    ''' シフト開始行
    ''' </summary>
    Dim G_Shift_Start_Row As Short

    ''' <summary>
    ''' 選択列
    ''' </summary>
    Dim G_Select_Col As Short

    ''' <summary>
    ''' その他設定フラグ
    ''' </summary>
    ''' <remarks>
    ''' その他項目で貼り付けした場合に「False」とする</remarks>
    Dim G_Etc_Flg As Boolean

    ''' <summary>
    ''' コンボボックス編集前選択項目(見出し)
    ''' </summary>
    Dim G_BeforeEdit_Meisyou As String

    ''' <summary>
    ''' コンボボックス編集前選択項目(見出し区分)
    ''' </summary>
    Dim G_BeforeEdit_MeisyouKubun As String

    ''' <summary>
    ''' コンボボックス編集前選択項目(見出しキー)
    ''' </summary>
    Dim G_BeforeEdit_MeisyouKey As String

    ''' <summary>
    ''' コンボボックス編集前選択項目(データ)
    ''' </summary>
    Dim G_BeforeEdit_Data As String

    ''' <summary>
    ''' コンボボックス編集前選択項目(データ区分)
    ''' </summary>
    Dim G_BeforeEdit_DataKubun As String

    ''' <summary>
    ''' 部品データ区分リスト
    ''' </summary>
    Dim G_Butsu_DataKubun_List As String

    ''' <summary>
    ''' 部品原単位リスト
    ''' </summary>
    Dim G_Butsu_Gentani_List As String

    ''' <summary>
    ''' Until it is assigned, this holds 0. That is a valid index for the first item, not -1, the
    ''' value ComboBox.SelectedIndex uses for no selection.
    ''' </summary>
    Dim F03_Combo_影響_old_SelectedIndex As Integer

    ''' <summary>
    ''' 正常終了フラグ
    ''' </summary>
    Dim _synchronizing As Boolean = False

    ''' <summary>
    ''' コンボボックス編集用TextBox
    ''' </summary>
    ''' <remarks></remarks>
    Dim tb1 As TextBox

    ''' <summary>
    ''' コンボボックス編集用TextBox
    ''' </summary>
    ''' <remarks></remarks>
    Dim tb2 As TextBox

    ''' <summary>
    ''' 製品型式リストボックス
    ''' </summary>
    Dim F03_List_011_製品 As ListBox

    ''' <summary>
    ''' 製品の型式に対応した部品名称
    ''' </summary>
    Public F03_List_022_製品 As ListBox

    ''' <summary>
    ''' 製品型式に対応した部品番号
    ''' </summary>
    Public F03_List_033_製品 As ListBox

    ''' <summary>
    ''' 製品型式テキストボックス
    ''' </summary>
    Dim F03_Combo_Stage_no As ArrayList

    ''' <summary>
    ''' リソースファイルを破棄されているかどうか
    ''' </summary>
    ''' <remarks></remarks>
    Dim _IsDisposed As Boolean = False

    ''' <summary>
    ''' パイプで保存時 True
    ''' </summary>
    Public Update_flg As Boolean

    ''' <summary>
    ''' シート名称
    ''' </summary>
    ''' <remarks>
    ''' [0]項目名
    ''' [1]項目名区分
    ''' [2]項目キー
    ''' [3]データ
    ''' [4]データ区分</remarks>
    Public Bukumi_Data() As String

    ''' <summary>
    ''' 一覧用接続配列
    ''' </summary>
    ''' <remarks></remarks>
    Dim Buhin_List As List_Table

    ''' <summary>
    ''' 構成部品情報グリットデータクラス
    ''' </summary>
    Dim Seihin As Seihin_Table

    ''' <summary>
    ''' 製品の代表情報の更新用、
    ''' 下記項目が追加される
    ''' 見出し:MB/SB
    ''' 見出しKey:MB_SB_Sel
    ''' データ区分: "202"   ※TreePadにおけるRev
    ''' </summary>
    ''' <remarks></remarks>
    Private DS As DS_Table

    ''' <summary>
    ''' 製品の主原料ファイル保存用
    ''' </summary>
    ''' <remarks></remarks>
    Private Juryo As Juryo_Table

    ''' <summary>
    ''' The three row and column pairs below start at 0. Because they are public, they can be
    ''' changed from outside this control at any time.
    ''' </summary>
    Public Text_Row1 As Integer
    Public Text_Col1 As Integer
    Public Text_Row2 As Integer
    Public Text_Col2 As Integer
    Public Text_Row3 As Integer
    Public Text_Col3 As Integer

    Private m_blnSelectingMo As Boolean
    Private m_blnSelectingKb As Boolean
    ''' <summary>
    ''' Row and column are held as Short, so a grid index above 32767 cannot be stored here; the
    ''' narrowing conversion from Integer throws OverflowException.
    ''' </summary>
    Private m_nRow As Short
    Private m_nCol As Short

    ''' <summary>
    ''' Tree個別計算シート表示シート番号
    ''' </summary>
    ''' <remarks></remarks>
    Public sno_idx As Short

    ''' <summary>
    ''' Tree個別計算シート表示シート名
    ''' </summary>
    ''' <remarks></remarks>
    Private sname_idx As Short
    ''' <summary>
    ''' サブシートの個数
    ''' </summary>
    ''' <remarks></remarks>
    Private sname_max As Short
    ''' <summary>
    ''' クリックされる前のシート番号
    ''' </summary>
    ''' <remarks></remarks>
    Private sheet_oldidx As Short
    ''' <summary>
    ''' マウスダウンされた位置
    ''' </summary>
    ''' <remarks></remarks>
    Private mouse_x As Single
    ''' <summary>
    ''' マウスダウンされた位置
    ''' </summary>
    ''' <remarks></remarks>
    Private mouse_y As Single

    ''' <summary>
    ''' リッチテキストボックスの行数を取得するためのペニー
    ''' </summary>
    ''' <remarks></remarks>
    Private Const EM_GETLINECOUNT As Short = 186

    ''' <summary>
    ''' 新規シート作成時 True
    ''' </summary>
    ''' <remarks></remarks>
    Dim F03_New_Sheet_Flg As Boolean

    ''' <summary>
    ''' F03 構成部品情報グリット リサイズオン時基準幅
    ''' </summary>
    Const F03_Grid001_NonScroll_Width As Short = 450

    ''' <summary>
    ''' F03 構成部品情報グリット リサイズオン時基準高
    ''' </summary>
    Const F03_Grid001_NonScroll_Height As Short = 256

    ''' <summary>
    ''' F03 計上ステージ毎情報グリット リサイズオン時基準幅
    ''' </summary>
    Const F03_Grid002_NonScroll_Width As Short = 420

    ''' <summary>
    ''' F03 計上ステージ毎情報グリット リサイズオン時基準高
    ''' </summary>
    Const F03_Grid002_NonScroll_Height As Short = 256

    ''' <summary>
    ''' F03 コンボボックス(部品形態リスト)用配列
    ''' </summary>
    Public G_F03_BuhinKeitai_List As String

    ''' <summary>
    ''' F04 構成部品グリット クリックオン
    ''' </summary>
    Dim F03_Grid_構成部品情報_MouseDown_Flg As Boolean
    ''' <summary>
    ''' F04 TopRow
    ''' </summary>
    Dim F03_TopRow_Chg_Flg As Boolean
    ''' <summary>
    ''' F03 Leftcol
    ''' </summary>
    Dim F03_Leftcol_Chg_Flg As Boolean
    ''' <summary>
    ''' F03 スクロール
    ''' </summary>
    Dim Scroll_flg As Boolean

    ''' <summary>
    ''' マウスホイール押され?
    ''' </summary>
    Dim MouseButtons_Middle As Boolean

    ''' <summary>
    ''' コンボボックス位置関連
    ''' </summary>
    Dim IntCmbSeihinListChangeOld As Integer = 0

    ' ↓  2015.09.17 id 111CH020
    Dim IntCmbSeihinListChangeNew As Integer = 0

    ''' <summary>
    ''' Long is a 64-bit type in Visual Basic .NET. Passing this value to an Integer property or
    ''' parameter is a narrowing conversion, which needs an explicit CInt under Option Strict On.
    ''' </summary>
    Dim lngHeightStandard As Long = 255
    ' ↑  2015.09.17 id 111CH020

    ''' <summary>
    ''' 部組み用
    ''' </summary>
    ''' <remarks></remarks>
    Public Event SheetAdd As SheetAddEventHandler
    ''' <summary>
    ''' 内訳画面Close
    ''' </summary>
    ''' <remarks></remarks>
    Public Event 内訳Close As 内訳CloseEventHandler
    ''' <summary>
    ''' 読込ボタン押下時
    ''' </summary>
    ''' <remarks></remarks>
    Public Event GetCsvData As GetCsvDataEventHandler
    ''' <summary>
    ''' 部組み削除ボタン押し
    ''' </summary>
    ''' <remarks></remarks>
    Public Event SheetDelete As SheetDeleteEventHandler
    ''' <summary>
    ''' 更新ボタン押下時
    ''' </summary>
    ''' <remarks></remarks>
    Public Event ScreenLock As ScreenLockEventHandler

End Class
