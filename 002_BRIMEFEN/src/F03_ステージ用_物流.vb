' Declares the fields of a UserControl that edits rows of data in a C1FlexGrid, with buttons for
' updating, cancelling, closing, row and sheet changes, and data import. The code here holds state
' and no logic: the control references, the selection and pre-edit values, flags, and two limit
' constants. Host code reaches this control through the public events it declares and through the
' public Product_Data and array fields.
Imports C1.Win.C1FlexGrid

Partial Public Class F03_ステージ用_物流
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Owned components are freed only on an explicit Dispose, and only if any were created;
        ' the base class is disposed on every path so its window resources are still released.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets event handlers attach to these controls with Handles clauses; the
    ''' non-WithEvents combo and list boxes need handlers added by code if events are wanted.
    ''' </summary>
    Public WithEvents F05_Grid_Buturyu As C1.Win.C1FlexGrid.C1FlexGrid           '物流データ:データＧｒｉｄ
    Public WithEvents F03_Button_戻る_物流 As System.Windows.Forms.Button               '物流データ:閉じる
    Public WithEvents F03_Button_Cancel_物流 As System.Windows.Forms.Button             '物流データ:キャンセル
    Public WithEvents F03_Button_UpDate_物流 As System.Windows.Forms.Button             '物流データ:更新
    Public WithEvents F03_Button_GuideIns_物流 As System.Windows.Forms.Button           '物流データ:操作ガイド
    Public WithEvents F03_Button18_物流 As System.Windows.Forms.Button
    Public WithEvents F03_Button19_物流 As System.Windows.Forms.Button
    Public WithEvents F03_Button_LineDel_物流 As System.Windows.Forms.Button            '物流データ:行削除
    Public WithEvents F03_Button_LineIns_物流 As System.Windows.Forms.Button            '物流データ:行挿入
    Public WithEvents F03_Button_LineChk_物流 As System.Windows.Forms.Button            '物流データ:行選択
    Public WithEvents F03_Button23_物流 As System.Windows.Forms.Button
    Public WithEvents F03_Button_SheetDel_物流 As System.Windows.Forms.Button           '物流データ:シート削除
    Public WithEvents F03_Button_SheetAdd_物流 As System.Windows.Forms.Button           '物流データ:シート追加
    Public WithEvents F03_Button_CADGet_物流 As System.Windows.Forms.Button             '物流データ:CADデータ取り込む

    Public F05_Combo_None1 As System.Windows.Forms.ComboBox                             'ＣｏｍｂｏＢｏｘ用
    Private F05_Combo_keijou_NO As System.Windows.Forms.ComboBox                        '計上ステージ用

    Private F05_List_ListKey As System.Windows.Forms.ListBox                            'ＬｉｓｔＢｏｘ:キー重複用
    Private F05_List_ListKubun As System.Windows.Forms.ListBox                          'ＬｉｓｔＢｏｘ:データ区分用

    Public WithEvents F03_Label1_部組 As System.Windows.Forms.Label
    Public WithEvents F03_Label165_物流 As System.Windows.Forms.Label
    Public WithEvents F03_Label166_物流 As System.Windows.Forms.Label
    Public WithEvents F03_Label167_物流 As System.Windows.Forms.Label
    Public WithEvents F03_Label168_物流 As System.Windows.Forms.Label
    Public WithEvents F03_Label240_物流 As System.Windows.Forms.Label

#Region " コンストラクタ メンバ　変数　宣言　など"
    ''' <summary>
    ''' The delegate types fix the argument lists that subscribers of these events receive.
    ''' </summary>
    Public Event SheetAdd As SheetAddEventHandler 'シート追加処理
    Public Event SheetDelete As SheetDeleteEventHandler 'シート削除処理
    Public Event GetCsvData As GetCsvDataEventHandler 'CSVファイルからの取り込み
    Private CLS_03_ステージ用_物流 As C03_ステージ用_物流
    ''' <summary>
    ''' A Short holds up to 32767, which covers the 10000-row limit per sheet given by
    ''' G_F05_Row_Max.
    ''' </summary>
    Private Sentaku_Row As Short
    Private Sentaku_Meisyou As String
    Private Sentaku_ListIndex As Integer
    Private Keijou_ListIndex As Integer
    Private TopRow_Chg_Flg As Boolean

    Private Bukumi_Index As Integer
    ''' <summary>
    ''' Also a Short, so any row number below the per-sheet limit fits without overflow.
    ''' </summary>
    Private G_Shift_Start_Row As Short
    Private G_Select_Col As Short
    Private G_Etc_Flg As Boolean

    ''' <summary>
    ''' These five strings hold a cell's name, key, data and their categories as they were before
    ''' editing, stored apart from the grid.
    ''' </summary>
    Private G_BeforeEdit_Meisyou As String                 '入力前;名称
    Private G_BeforeEdit_MeisyouKubun As String            '入力前;名称区分
    Private G_BeforeEdit_MeisyouKey As String              '入力前;名称キー
    Private G_BeforeEdit_Data As String           '入力前;実data
    Private G_BeforeEdit_DataKubun As String       '入力前;data区分

    Private G_Butsu_DataKubun_List As String             '物流；データ区分には【金額・個数】がある
    Private G_Butsu_Gentani_List As String             '物流；データ区分【空白、個数】には【単位】がある
    Private F03_Combo_影響_old_SelectedIndex As Integer
    Dim tb1 As TextBox
    Dim tb2 As TextBox

    Private Grid_Color As C03_Grid_Color                          'グリッドのデータ表示色制御クラス
    Private CLS_03_グリット属性 As C03_内訳データ入力_グリット
    Private mouse_cliks As Boolean

#End Region

#Region " Dispose処理 "
    Private _IsDisposed As Boolean = False
    Public Product_Data As 製品概要画面情報

    ''' <summary>
    ''' Me.New() runs first so that InitializeComponent has built the controls before Product_Data
    ''' is set; the ByRef parameter is only read here.
    ''' </summary>
    Public Sub New(ByRef p As 製品概要画面情報)
        Me.New()
        Me.Product_Data = p
    End Sub
    ''' <summary>
    ''' The parameterless constructor lets the control be created without product data; Product_Data
    ''' then stays Nothing until something assigns it.
    ''' </summary>
    Public Sub New()
        MyBase.New()


        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

#End Region

#Region "データグリットクリック"
    Public Bukumi_Data() As String

#End Region

#Region "グリットレイアウト 初期設定で使用する変数宣言"
    Private List_Row1 As Integer           '追加したリストボックスの行位置を設定する変数
    Private List_Col1 As Integer           '追加したリストボックスの列位置を設定する変数
#End Region

#Region "データグリットの関連する部分を探す処理（行数が多いため時間がかかるのを少しでも短くするため）"
    Private Yusou_Key() As String
    Public Yusou_Meisyou() As String
    Public Yusou_Meisyou_list As String

#End Region

#Region "F05.コントロールンバー クリック"
    Private Text_Data As String

#End Region

#Region " グリットのデータ表示色制御クラス"
    Private F05_Combo_meisyou_Click_Flg As Boolean   '名称区分がクリック状態なのかを　判定するフラグ
    Private F05_List_ListSet_Click_Flg As Boolean    'リスト選択状態を　判定するフラグ

    Private F05_Kousin_Flg As Boolean                'TFJデータとなった場合　データ更新用フラグ
    Private F05_New_Sheet_Flg As Boolean             '新規シート追加フラグ

    Private F05_New_Sheet_UpData_Flg As Boolean      '新規シートへの情報更新フラグ

    ''' <summary>
    ''' Being Public Const, these limits can be read through the class name without an instance;
    ''' together they bound the data at 1000 × 10000 = 10,000,000 grid rows.
    ''' </summary>
    Public Const G_F05_Sheet_Max As Integer = 1000   'シート数最大の定数
    Public Const G_F05_Row_Max As Integer = 10000    'データＧｒｉｄの１シートの最大行数定数


#End Region

#Region "F05 ツールバー･対比処理　呼び出し単位 【シート追加】　呼出元：F03_ステージ用_物流"
    ''' <summary>
    ''' Declared beside the sheet-add events so that subscribers can switch the toolbar and
    ''' comparison functions on and off.
    ''' </summary>
    Public Event ScreenLock As ScreenLockEventHandler 'ツールバー･対比処理有効化制御
    Public Event 内訳Close As 内訳CloseEventHandler

    Public Event f14_名称単位選択入力 As f14_名称単位選択入力EventHandler

#End Region

End Class
