' Declares the public buttons and labels, the two constructors, disposal, and the selection,
' edit-start and flag state of a Windows Forms user control. The constructor that takes screen
' data chains to the parameterless one, so InitializeComponent builds the controls before
' Product_Data is set. Class-level fields hold the chosen row, column, name and list indexes,
' values captured when an edit begins, and sheet flags. The control also exposes events and fixed
' sheet and row limits.
Imports C1.Win.C1FlexGrid
Imports System.Data.SqlTypes
Imports System.Drawing.Drawing2D
Imports System.Runtime
Imports RF = BRIMEFEN.F04_B_SeihinHyoukaKekka
Imports BRIMEFEN.Form_Base
Imports BRIMEFEN.General
Imports ExcelWrap

Partial Public Class F03_ステージ用_リサイクル
    Inherits System.Windows.Forms.UserControl

    Public WithEvents F03_Button_戻る_リサイクル As System.Windows.Forms.Button
    Public WithEvents F03_Button_Cancel_リサイクル As System.Windows.Forms.Button
    Public WithEvents F03_Button_GuideIns_リサイクル As System.Windows.Forms.Button
    Public WithEvents F03_Button57_リサイクル As System.Windows.Forms.Button
    Public WithEvents F03_Button58_リサイクル As System.Windows.Forms.Button
    Public WithEvents F03_Button_LineDel_リサイクル As System.Windows.Forms.Button
    Public WithEvents F03_Button_LineIns_リサイクル As System.Windows.Forms.Button
    Public WithEvents F03_Button_LineChk_リサイクル As System.Windows.Forms.Button
    Public WithEvents F03_Button_SheetSum_リサイクル As System.Windows.Forms.Button
    Public WithEvents F03_Button_SheetDel_リサイクル As System.Windows.Forms.Button
    Public WithEvents F03_Button_SheetAdd_リサイクル As System.Windows.Forms.Button
    Public WithEvents F03_Button_CADGet_リサイクル As System.Windows.Forms.Button
    Public WithEvents F03_Label238_リサイクル As System.Windows.Forms.Label
    Public WithEvents F03_Label52_リサイクル As System.Windows.Forms.Label
    Public WithEvents F03_Label221_リサイクル As System.Windows.Forms.Label
    Public WithEvents F03_Label222_リサイクル As System.Windows.Forms.Label
    Public WithEvents F03_Label223_リサイクル As System.Windows.Forms.Label
    Public WithEvents F03_Label224_リサイクル As System.Windows.Forms.Label

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

#Region " Windows フォーム デザイナで生成されたコード "


    ''' <summary>
    ''' The argument is never reassigned here, so ByRef changes nothing visible; the field holds the
    ''' same object reference the caller passed.
    ''' </summary>
    Public Sub New(ByRef p As BRIMEFEN.製品概要画面情報)
        Me.New()
        Product_Data = p

    End Sub

    ''' <summary>
    ''' MyBase.New must finish before InitializeComponent creates and adds child controls to this
    ''' UserControl.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        ' この呼び出しは Windows フォームデザイナで必要です。
        InitializeComponent()

    End Sub

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose call (disposing True), not on the
        ' finalizer path. The null check covers a container that was never created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region
    ''' <summary>
    ''' Stays Nothing when the control is built with the parameterless constructor, so readers must
    ''' handle that case.
    ''' </summary>
    Public Product_Data As 製品概要画面情報

    ''' <summary>
    ''' Short caps the row index at 32767, which still covers G_F08_Row_Max of 10000.
    ''' </summary>
    Private Sentaku_Row As Short         '入力シート選択された行(Rowindex)
    Private Sentaku_Meisyou As String    '選択された部品・線名名称
    Private Sentaku_ListIndex As Integer    '選択された部品・線名インデックス

    Private Keijou_ListIndex As Integer    '選択された計上ステージインデックス

    Private Bukumi_Index As Integer      '選択されたグローバル部組
    Public Bukumi_Data() As String    ' 部組情報
    '-------------------------------------------
    'リサイクル画面用　 2004/05/25-
    '-------------------------------------------
    Dim G_Shift_Start_Row As Short              '単一行か複数行選択かの判別用
    Dim G_Select_Col As Short                  '選択されたColindex
    Dim G_Etc_Flg As Boolean                    'ETCフラグ
    Dim G_BeforeEdit_MeisyouKubun As String     ' 開始時のデータ
    Dim G_BeforeEdit_MeisyouKey As String
    Dim G_BeforeEdit_DataKubun As String        ' 開始時のデータ
    Dim G_Butsu_DataKubun_List As String        ' 物取得用区分リスト
    Dim G_Butsu_Gentani_List As String              ' 物取得用原単位リスト

    ''' <summary>
    ''' Starts at 0, not -1, until code assigns a remembered index.
    ''' </summary>
    Dim F03_Combo_影響_old_SelectedIndex As Integer
    '作成中のため
    Private tb1 As System.Windows.Forms.TextBox
    Private tb2 As System.Windows.Forms.TextBox

    Private mouse_cliks As Boolean

    Public Event ScreenLock As ScreenLockEventHandler

    Public Event f14_名称単位選択入力 As f14_名称単位選択入力EventHandler '選択された３０模擬のセル行を知らせるイベント

    Public Event 内訳Close As 内訳CloseEventHandler  'CSVデータグリットに入力するイベント
    Public Event GetCsvData As GetCsvDataEventHandler   'CSVデータを開くイベント
    Public Event SheetDelete As SheetDeleteEventHandler   'シート名を削除するイベント
    Public Event SheetAdd As SheetAddEventHandler   'シート名を追加するイベント


    ''' <summary>
    ''' Starts False and is not changed by the Dispose override shown above.
    ''' </summary>
    Private _IsDisposed As Boolean = False
#Region " (DORRIRIA)DO NOT MODIFY MANUALLY "

    Public F08_Combo_sheetnameNO As System.Windows.Forms.ComboBox

    Private F08_Combo_keijou_NO As System.Windows.Forms.ComboBox

#End Region

    ''' <summary>
    ''' These Boolean flags all start False until set.
    ''' </summary>
    Dim F08_Combo_sheetname_Click_Flg As Boolean
    Dim F08_Kousin_Flg As Boolean
    Dim F08_New_Sheet_Flg As Boolean
    Dim F08_New_Sheet_UpData_Flg As Boolean

    ''' <summary>
    ''' Both limits are Short constants, so comparisons against Short row and sheet counters need no
    ''' widening.
    ''' </summary>
    Private Const G_F08_Sheet_Max As Short = 1000

    Private Const G_F08_Row_Max As Short = 10000

End Class
