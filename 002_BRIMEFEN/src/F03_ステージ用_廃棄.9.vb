' Declares the buttons, labels, FlexGrid grid and six public events of a UserControl partial
' class, along with the flags, indexes and saved grid values that editing code shares between
' calls. The parameterized constructor first runs the parameterless one, so InitializeComponent
' has built the controls before the product data is stored. Dispose releases the designer
' component container and then the base control.
Imports C1.Win.C1FlexGrid

Partial Public Class F03_ステージ用_廃棄
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Declaring these fields WithEvents lets Handles clauses attach handlers to them, and
    ''' assigning a new control to a field moves those handlers to it.
    ''' </summary>
    Public WithEvents F03_Button45_廃棄 As System.Windows.Forms.Button
    Public WithEvents F03_Button_Cancel_廃棄 As System.Windows.Forms.Button
    Public WithEvents F03_Button_戻る_廃棄 As System.Windows.Forms.Button
    Public WithEvents F07_Grid_list As C1.Win.C1FlexGrid.C1FlexGrid
    Public WithEvents F03_Button_LineIns_廃棄 As System.Windows.Forms.Button
    Public WithEvents F03_Button_UpDate_廃棄 As System.Windows.Forms.Button
    Public WithEvents F03_Button_GuideIns_廃棄 As System.Windows.Forms.Button
    Public WithEvents F03_Button44_廃棄 As System.Windows.Forms.Button
    Public WithEvents F03_Button_LineChk_廃棄 As System.Windows.Forms.Button
    Public WithEvents F03_Button49_廃棄 As System.Windows.Forms.Button
    Public WithEvents F03_Button_SheetDel_廃棄 As System.Windows.Forms.Button
    Public WithEvents F03_Button_SheetAdd_廃棄 As System.Windows.Forms.Button
    Public WithEvents F03_Button_CADGet_廃棄 As System.Windows.Forms.Button
    Public WithEvents F03_Label242_廃棄 As System.Windows.Forms.Label
    Public WithEvents F03_Label40_廃棄 As System.Windows.Forms.Label
    Public WithEvents F03_Label147_リサイクル As System.Windows.Forms.Label
    Public WithEvents F03_Label145_廃棄 As System.Windows.Forms.Label
    Public WithEvents F03_Label146_リサイクル As System.Windows.Forms.Label
    Public WithEvents F03_Label148_リサイクル As System.Windows.Forms.Label
    Public WithEvents F03_Button_LineDel_廃棄 As System.Windows.Forms.Button

    ''' <summary>
    ''' These events let the control pass requests to its host, which must subscribe with a handler
    ''' of the matching delegate type; raising one with no subscriber does nothing.
    ''' </summary>
    Public Event ScreenLock As ScreenLockEventHandler
    Public Event f14_名称単位選択入力 As f14_名称単位選択入力EventHandler
    Public Event 内訳Close As 内訳CloseEventHandler
    Public Event GetCsvData As GetCsvDataEventHandler
    Public Event SheetDelete As SheetDeleteEventHandler
    Public Event SheetAdd As SheetAddEventHandler

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Only the parameterized constructor sets this, so it stays Nothing when the control is built
    ''' with the parameterless one.
    ''' </summary>
    Public Product_Data As 製品概要画面情報
    Private CLS_03_ステージ用_廃棄 As C03_ステージ用_廃棄

    'データグリットグリックしたときの選択肢と属性IDx.y
    'コンボボックス(F07_Combo_Grid_Items_1)のインデックス番号
    Private Sentaku_Row As Short
    'コンボボックス(F07_Combo_Grid_Items_1)の名称
    Private Sentaku_Meisyou As String
    'コンボボックス(F07_Combo_Grid_Items_1)の登録番号
    Private Sentaku_ListIndex As Integer
    Private Keijou_ListIndex As Integer
    Private TopRow_Chg_Flg As Boolean

    '部組インデックス
    Private Bukumi_Index As Integer

    'グリッドタイトル、データリスト表示時、F03_Combo_Grid_Items_1.Enter指定行の位置に移動(最終行)
    Private G_Shift_Start_Row As Short
    '信号の色をリセット
    Private G_Select_Col As Short


    'データグリッドの編集時、一般文字、数字、日付入力ならTrue
    'F07_Grid_list.Text依存イベントの排他制御(コンボを変更するとTextの依存するイベントが走る)
    Private G_Etc_Flg As Boolean

    '変更時に、データグリッドにBeforeEdit前に戻す時利用。
    Private G_BeforeEdit_Meisyou As String
    Private G_BeforeEdit_MeisyouKubun As String
    Private G_BeforeEdit_MeisyouKey As String
    Private G_BeforeEdit_Data As String
    Private G_BeforeEdit_DataKubun As String

    Private G_Butsu_DataKubun_List As String
    Private G_Butsu_Gentani_List As String

    ''' <summary>
    ''' At class level Dim declares a Private field, the same as the Private fields around it.
    ''' </summary>
    Dim F03_Combo_影響_old_SelectedIndex As Integer
    Private tb1 As TextBox
    Private tb2 As TextBox

    Private Grid_Color As C03_Grid_Color
    Private CLS_03_グリット属性 As C03_内訳データ入力_グリット

    Private _IsDisposed As Boolean = False


    '部組選択肢用配列
    Public Bukumi_Data() As String

    ''' <summary>
    ''' Both limits fit within Short, whose maximum is 32767.
    ''' </summary>
    Private Const G_F07_Sheet_Max As Short = 1000  'パーソナルに記録するシート数の最大(S1,S2・・・S1000)
    Private Const G_F07_Row_Max As Short = 10000   'パーソナルに記録するの最大行数
    'Ｆ07_内訳入力_カード
    'sheet タイトルNo
    'Combo//Excel 配列0からのケースは単純に「F07_Combo_Grid_Items_1」参照で良い。
    Public F07_Combo_sheetnameNO As ComboBox
    '計上ステージNO--> ListBox列 作成
    '--＞この時の列落番の処理は、内訳データが先だが、キーとなる項目No
    '計上ステージの計上列構成はあくまで、項目リスト(リスト・名称区分)--＞内訳データ(項目NO、項目名称名区分、項目種類.値)
    Public F07_Combo_keijou_NO As ComboBox '計上ステージNO--> ListBox列 作成

    'KEY(名称区分、項目No)-（項目名称名前）TBL  Form表示長(項目名称)、CSV出力する　ListBox
    'Combo//Excel 配列0から
    Public F07_Text_Hidden As TextBox   'Hiddenリストの内容＆'内訳データ計画データ「製品内訳」にもんと。
    Public F07_Text_item As TextBox  '項目グリットリスト表示用<=　F07_Combo_Grid_Items_1　リストより収集
    'F07_Text_Hidden.item => KEY( 名称区分= Left/Right)＆（項目No= 000_00_0均一数）
    'F07_Text_item.Text => KEYに対応する項目名称)=>

    Public F07_List_ListKey As ListBox
    'F07_List_ListKey.Add　KEY( 名称区分= Left/Right)＆（項目No= 001_01_0均一数）＆対応の項目名称　表示　連続書き

    'F07_List_ListKey.Add　KEY( 名称区分= Left/Right)＆（項目No= 001_01_0均一数）　表示　連続書き
    Public F07_List_ListKubun As ListBox

    'グリットリスト表示データ用　F07_Text_item.Text　はコンボリストを兼用
    Public F07_List_item As ListBox
    '=> F07_Grid_list.Text　にデータセット

    Private F07_Combo_sheetname_Click_Flg As Boolean  'キーコンボにフラグ
    ''' <summary>
    ''' These Boolean flags start as False until code sets them.
    ''' </summary>
    Private F07_Kousin_Flg As Boolean
    Private F07_New_Sheet_Flg As Boolean
    Private F07_New_Sheet_UpData_Flg As Boolean
    Private mouse_cliks As Boolean

    ''' <summary>
    ''' The Me.New() call must be the first statement in the constructor, so the controls exist
    ''' before Product_Data is assigned.
    ''' </summary>
    Public Sub New(ByRef p As 製品概要画面情報)
        Me.New()
        ' Only the reference passed in is stored; ByRef would let the constructor reassign the
        ' caller's variable, but it is only read here.
        Product_Data = p
    End Sub

    ''' <summary>
    ''' InitializeComponent creates and lays out the declared controls, so it must run before any
    ''' code touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'UserControl は dispose をオーバーライドして、コンポーネント一覧をクリーンアップします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' AndAlso skips the second test when disposing is False, and the Nothing check avoids
        ' disposing a container that was never created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on every path, including when disposing is False, so the base control
        ' always releases its own resources.
        MyBase.Dispose(disposing)
    End Sub

End Class
