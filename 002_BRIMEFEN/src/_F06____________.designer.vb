Imports System.Runtime.InteropServices

Partial Class F06_ラベル作成用データ表示
    Inherits System.Windows.Forms.Form

    Private load_call_flg As Boolean = False
    Private CLabelMK As C06_ラベル作成用データ表示 = New C06_ラベル作成用データ表示()
    Private CRecycleMK As C06_リサイクル用データ表示 = New C06_リサイクル用データ表示()
    Private Product_Data As 製品概要画面情報
    Private 一括処理_TreeTreeView As 製品選択 = Nothing
    Private 一括処理_load_call_flg As Integer = 0
    Private リサイクル_TreeTreeView As 製品選択 = Nothing
    Private リサイクル_load_call_flg As Integer = 0
    Private Prog As WaitDialog
    Private C06Public As C06_共通処理 = New C06_共通処理()
    Private loading_flg As Boolean = True
    Private bBackButtonPushed As Boolean = False
    Private F06_形式_Text_Text_Bak As String = ""

    <DllImport("USER32.DLL", EntryPoint:="GetSystemMenu")>
    Private Shared Function GetSystemMenu(ByVal hWnd As IntPtr, ByVal bRevert As Integer) As IntPtr
    End Function

    <DllImport("USER32.DLL", EntryPoint:="RemoveMenu")>
    Private Shared Function RemoveMenu(ByVal hMenu As IntPtr, ByVal nPosition As Integer, ByVal wFlags As Integer) As Integer
    End Function

    Private Shared SC_CLOSE As Integer = 61536
    Private Shared MF_BYCOMMAND As Integer = 0

    Public Sub New(ByRef p As 製品概要画面情報)
        Me.New()
        Dim c As IntPtr = GetSystemMenu(Me.Handle, 0)
        RemoveMenu(c, SC_CLOSE, MF_BYCOMMAND)
        Product_Data = p
    End Sub

    Protected Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer
    Public WithEvents F06_形式_Text As System.Windows.Forms.TextBox
    Public WithEvents F06_Button_sei_disp_E As System.Windows.Forms.Button
    Public WithEvents F06_Button_peids_disp_E As System.Windows.Forms.Button
    Public WithEvents F06_Button_pead_disp_E As System.Windows.Forms.Button
    Public WithEvents F06_Button_pead_disp_J As System.Windows.Forms.Button
    Public WithEvents F06_Button_peids_disp_J As System.Windows.Forms.Button
    Public WithEvents F06_Button_sei_disp_J As System.Windows.Forms.Button
    Public WithEvents F06_更新履歴管理_Button As System.Windows.Forms.Button
    Public WithEvents F06_JEMAI提出_J_Button As System.Windows.Forms.Button
    Public WithEvents F06_JEMAI提出_E_Button As System.Windows.Forms.Button
    Public WithEvents F06_LCIA計算書表示_Button As System.Windows.Forms.Button
    Public WithEvents F06_LCI計算書表示_Button As System.Windows.Forms.Button
    Public WithEvents F06_ステージ表示_Button As System.Windows.Forms.Button
    Public WithEvents F06_製造サイト表示_Button As System.Windows.Forms.Button
    Public WithEvents F06_製品表示_Button As System.Windows.Forms.Button
    Public WithEvents F06_戻る_Button As System.Windows.Forms.Button
End Class
