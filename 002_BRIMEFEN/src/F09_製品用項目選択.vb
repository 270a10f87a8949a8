' Windows Forms dialog whose controls are declared here as WithEvents fields, alongside lookup
' tables and helper objects for its work. Construction always runs the parameterless constructor,
' which builds the designer controls and removes Close from the window's system menu. The
' three-argument overload then stores the objects passed in from the caller. Dispose releases the
' designer component container before base disposal.
Partial Public Class F09_製品用項目選択
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only an explicit Dispose call releases the container; it stays Nothing when the designer
        ' registered no components.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Base disposal runs whether or not disposing is True, so the window handle is always
        ' released.
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, any handler declared with Handles on them attaches
    ''' automatically when the designer assigns the control.
    ''' </summary>
    Public WithEvents F09_Button_Irekae1 As System.Windows.Forms.Button
    Public WithEvents F09_Combo_Category1 As System.Windows.Forms.ComboBox
    Public WithEvents F09_Button_020 As System.Windows.Forms.Button
    Public WithEvents F09_Button_019 As System.Windows.Forms.Button
    Public WithEvents F09_Button_018 As System.Windows.Forms.Button
    Public WithEvents F09_Button_017 As System.Windows.Forms.Button
    Public WithEvents F09_List_002 As System.Windows.Forms.ListBox
    Public WithEvents F09_Button_016 As System.Windows.Forms.Button
    Public WithEvents F09_Button_015 As System.Windows.Forms.Button
    Public WithEvents F09_Combo_Category As System.Windows.Forms.ComboBox
    Public WithEvents F09_Button_014 As System.Windows.Forms.Button
    Public WithEvents F09_Combo_001 As System.Windows.Forms.ComboBox
    Public WithEvents F09_Button_013 As System.Windows.Forms.Button
    Public WithEvents F09_Button_012 As System.Windows.Forms.Button
    Public WithEvents F09_Button_011 As System.Windows.Forms.Button
    Public WithEvents F09_Button_010 As System.Windows.Forms.Button
    Public WithEvents F09_Button_009 As System.Windows.Forms.Button
    Public WithEvents F09_List_006 As System.Windows.Forms.ListBox
    Public WithEvents F09_List_005 As System.Windows.Forms.ListBox
    Public WithEvents F09_Button_008 As System.Windows.Forms.Button
    Public WithEvents F09_Button_007 As System.Windows.Forms.Button
    Public WithEvents F09_Button_006 As System.Windows.Forms.Button
    Public WithEvents F09_Button_005 As System.Windows.Forms.Button
    Public WithEvents F09_List_004 As System.Windows.Forms.ListBox
    Public WithEvents F09_List_003 As System.Windows.Forms.ListBox
    Public WithEvents F09_Button_004 As System.Windows.Forms.Button
    Public WithEvents F09_Button_003 As System.Windows.Forms.Button
    Public WithEvents F09_Button_002 As System.Windows.Forms.Button
    Public WithEvents F09_Button_001 As System.Windows.Forms.Button

    '初期設定項目（システムデフォルトでない設定項目）
    Private Product_Data As 製品概要画面情報
    Private FirstFlg As Short
    Private CLS_03_製品用項目選択 As New C03_製品用項目選択
    Private CF03_製品用 As F03_製品用
    Private Grid_Color As C03_Grid_Color
    '内訳グリッド属性クラス
    Private CLS_03_グリット属性 As New C03_内訳データ入力_グリット

    '投入物検索用テーブル
    Private TM_Inv_Data(,) As String
    Private TM_Inv_Data_Cnt As Integer

    '投入物内特寸用テーブル
    Private TM_TokuSen_Data(,) As String
    '特別区分用テーブル
    Private TM_Toku_Data(,) As String

    '列項目の最大数
    Private Const G_F03_colmax As Integer = 120

    Private Gen_Category1 As F09_List_Table
    Private Gen_List As F09_List_Table

    'マウスダウン状態の確認   0:ダウンされていない 1:ダウンされている
    Private Mouse_Down_flg As Short

#Region "  API定義 "
    Private Declare Function GetSystemMenu Lib "USER32.DLL" (ByVal hWnd As IntPtr, ByVal bRevert As Integer) As IntPtr
    Private Declare Function RemoveMenu Lib "USER32.DLL" (ByVal hMenu As IntPtr, ByVal nPosition As Integer, ByVal wFlags As Integer) As Integer
    ''' <summary>
    ''' SC_CLOSE is the Win32 system-command id of the Close menu item.
    ''' </summary>
    Private Shared SC_CLOSE As Integer = &HF060
    ''' <summary>
    ''' With MF_BYCOMMAND, RemoveMenu reads its position argument as a command id such as SC_CLOSE,
    ''' not as a menu index.
    ''' </summary>
    Private Shared MF_BYCOMMAND As Integer = &H0
#End Region

#Region "変数宣言"

    ''' <summary>
    ''' Delegating to MyClass.New first means the controls exist and Close is already removed before
    ''' the caller's objects are stored.
    ''' </summary>
    Public Sub New(ByRef s As F03_製品用, ByRef p As 製品概要画面情報, ByRef gc As C03_Grid_Color)
        MyClass.New()
        CF03_製品用 = s
        Product_Data = p
        Grid_Color = gc
    End Sub


    Public Sub New()
        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        'ｘボタン　使用禁止
        Dim hMenu As IntPtr
        ' Reading Me.Handle creates the window if needed. Passing 0 for bRevert returns the form's
        ' own copy of the system menu so it can be edited.
        hMenu = GetSystemMenu(Me.Handle, 0)
        RemoveMenu(hMenu, SC_CLOSE, MF_BYCOMMAND)

    End Sub

    ''' <summary>
    ''' These field initializers run at the start of construction, before InitializeComponent, so
    ''' the controls are never Nothing.
    ''' </summary>
    Private F09_List_dm1 As New ListBox
    Private F09_Combo_dm1 As New ComboBox

    ''' <summary>
    ''' Public, unlike the other dm controls, so code outside the form can reach it.
    ''' </summary>
    Public F09_List_dm2 As New ListBox

    Private F09_List_dm3 As New ListBox
    Private F09_List_dm4 As New ListBox
    Private F09_List_dm5 As New ListBox
    Private F09_List_dm6 As New ListBox

    Private F09_Combo_catkey As New ComboBox
    Private F09_List_001_ENGLISH As New ListBox

#End Region

End Class
