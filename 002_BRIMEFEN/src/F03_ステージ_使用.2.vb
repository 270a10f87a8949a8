' Declares one part of a Windows Forms user control: its child buttons and labels, its selection
' and pre-edit state, and the events it exposes to a host. The parameterized constructor chains to
' the parameterless one, which builds the controls through InitializeComponent, and only then
' stores the product data it was given. Dispose releases the designer's component container before
' handing off to the base class. The fields here are shared state for the control's other members,
' and the events let the hosting form react to requests from the control.
Option Explicit On

Imports ADODB
Imports System.Math
Imports JRO
Imports ADOX

Imports Microsoft.Office.Interop
Imports C1.Win.C1FlexGrid
Partial Public Class F03_ステージ_使用
    Inherits System.Windows.Forms.UserControl

#Region "Windows フォーム デザイナで生成されたコード "
    ''' <summary>
    ''' Holds the object passed to the parameterized constructor; it stays Nothing when the
    ''' parameterless constructor is used.
    ''' </summary>
    Public Product_Data As 製品概要画面情報
    Public Sub New(ByRef p As 製品概要画面情報)
        ' Chaining here runs InitializeComponent first, so every child control exists before
        ' Product_Data is assigned.
        Me.New()
        Product_Data = p

    End Sub
    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    'UserControl は、コンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is disposed only when disposing is True (an explicit Dispose call, not
        ' finalization) and only if one was created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base class is disposed on every path, whether or not the container was released.
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handler methods attach to these buttons and labels through Handles clauses.
    ''' </summary>
    Public WithEvents F03_Button_戻る_使用 As System.Windows.Forms.Button
    Public WithEvents F03_Button_Cancel_使用 As System.Windows.Forms.Button
    Public WithEvents F03_Label_itemEN1_使用 As System.Windows.Forms.Label
    Public WithEvents F03_Label_Stname2_使用 As System.Windows.Forms.Label
    Public WithEvents F03_Label_itemEN2_使用 As System.Windows.Forms.Label
    Public WithEvents F03_Button_GuideIns_使用 As System.Windows.Forms.Button
    Public WithEvents F03_Label_Stname1_使用 As System.Windows.Forms.Label
    Public WithEvents F03_Button31_使用 As System.Windows.Forms.Button
    Public WithEvents F03_Button32_使用 As System.Windows.Forms.Button
    Public WithEvents F03_Button_LineDel_使用 As System.Windows.Forms.Button
    Public WithEvents F03_Label1_部組 As System.Windows.Forms.Label
    Public WithEvents F03_Label241_使用 As System.Windows.Forms.Label
    Public WithEvents F03_Button_CADGet_使用 As System.Windows.Forms.Button
    Public WithEvents F03_Button_LineIns_使用 As System.Windows.Forms.Button
    Public WithEvents F03_Label1_製品分類名 As System.Windows.Forms.Label
    Public WithEvents F03_Button_LineChk_使用 As System.Windows.Forms.Button
    Public WithEvents F03_Button36_使用 As System.Windows.Forms.Button
    Public WithEvents F03_Button_SheetAdd_使用 As System.Windows.Forms.Button
    Public WithEvents F03_Button_SheetDel_使用 As System.Windows.Forms.Button

#End Region
    Public Bukumi_Data() As String
    Private Sentaku_Row As Short
    Private Sentaku_Meisyou As String
    Private Sentaku_ListIndex As Integer
    Private Keijou_ListIndex As Integer
    Private TopRow_Chg_Flg As Boolean
    Private Bukumi_Index As Integer
    Private G_Shift_Start_Row As Short
    ''--データ操作中の列
    Private G_Select_Col As Short
    ''--その他保留フラグ
    Private G_Etc_Flg As Boolean
    ''--更新前保存用変数
    Private G_BeforeEdit_Meisyou As String      ''--変更前　名称保存
    Private G_BeforeEdit_MeisyouKubun As String ''--変更前　名称区分
    Private G_BeforeEdit_MeisyouKey As String   ''--変更前　名称キー
    Private G_BeforeEdit_Data As String         ''--変更前　データー
    Private G_BeforeEdit_DataKubun As String    ''--変更前　データ区分「入力、保留」
    Private G_Butsu_DataKubun_List As String
    Private G_Butsu_Gentani_List As String
    Private F03_Combo_影響_old_SelectedIndex As Integer
    Private tb1 As System.Windows.Forms.TextBox
    Private tb2 As System.Windows.Forms.TextBox

    Private mouse_cliks As Boolean
    Private _IsDisposed As Boolean = False

    Private F06_Combo_sheetname_Click_Flg As Boolean

    Private F06_List_ListSet_Click_Flg As Boolean

    Private F06_New_Sheet_UpData_Flg As Boolean
    ''' <summary>
    ''' Both values are within Short's upper bound of 32767, so they can be compared directly with
    ''' Short row variables such as Sentaku_Row.
    ''' </summary>
    Private Const G_F06_Sheet_Max As Short = 1000
    Private Const G_F06_Row_Max As Short = 10000
    Public F06_Combo_sheetnameNO As System.Windows.Forms.ComboBox
    Public F06_Combo_keijouNO As System.Windows.Forms.ComboBox
    Private F06_Text_Hidden As System.Windows.Forms.TextBox              '隠れテキストボックス
    Private F06_List_ListKey As System.Windows.Forms.ListBox
    Private F06_List_ListKubun As System.Windows.Forms.ListBox


    ''' <summary>
    ''' If no handler is attached when one of these events is raised, RaiseEvent does nothing and no
    ''' error is thrown.
    ''' </summary>
    Public Event SheetAdd As SheetAddEventHandler
    Public Event SheetDelete As SheetDeleteEventHandler
    Public Event GetCsvData As GetCsvDataEventHandler
    Public Event 内訳Close As 内訳CloseEventHandler
    Public Event f14_名称単位選択入力 As f14_名称単位選択入力EventHandler

    Public Event ScreenLock As ScreenLockEventHandler

End Class
