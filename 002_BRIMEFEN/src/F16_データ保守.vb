' Declares the data maintenance form's controls and its per-task state for backup, restore,
' delete, import and export, each with its own tree selector fields, a load flag and a handler
' object. The constructor builds the controls and then removes Close from the window's system
' menu. Dispose releases the component container before the base form.
Imports ADODB
Imports ADOX
Imports System.Data.OleDb
Imports C1.Win.C1FlexGrid

Partial Public Class F16_データ保守
    Inherits System.Windows.Forms.Form

    Public WithEvents F16_Button47 As System.Windows.Forms.Button
    Public WithEvents F16_Select_File_BackUp As System.Windows.Forms.TextBox
    Public WithEvents F16_Select_File_インポート As System.Windows.Forms.TextBox
    Public WithEvents F16_Select_File_エクスポート As System.Windows.Forms.TextBox
    Public WithEvents F16_戻る_BackUp_Botton As System.Windows.Forms.Button
    Public WithEvents F16_開始_BackUp_Botton As System.Windows.Forms.Button
    Public WithEvents F16_新規_BackUp_Botton As System.Windows.Forms.Button
    Public WithEvents F16_戻る_削除_Button As System.Windows.Forms.Button
    Public WithEvents F16_開始_削除_Button As System.Windows.Forms.Button
    Public WithEvents F16_戻る_インポート_Button As System.Windows.Forms.Button
    Public WithEvents F16_開始_インポート_Button As System.Windows.Forms.Button
    Public WithEvents F16_戻る_エクスポート_Button As System.Windows.Forms.Button
    Public WithEvents F16_開始_エクスポート_Button As System.Windows.Forms.Button
    Public WithEvents F16_Button10 As System.Windows.Forms.Button

    Public WithEvents F16_Line_001 As System.Windows.Forms.Label
    Public WithEvents F16_TabPage_BackUp As System.Windows.Forms.TabPage
    Public WithEvents F16_Tree_File_Select As System.Windows.Forms.TreeView
    Public WithEvents F16_Button45 As System.Windows.Forms.Button
    Public WithEvents F16_Button46 As System.Windows.Forms.Button
    Public WithEvents F16_Button48 As System.Windows.Forms.Button
    Public WithEvents F16_Button49 As System.Windows.Forms.Button
    Public WithEvents F16_Button50 As System.Windows.Forms.Button

    ''' <summary>
    ''' These four public strings have no initial value, so they stay Nothing until other code
    ''' assigns them.
    ''' </summary>
    Public Backstr As String
    Public Restorestr As String
    Public ImportStr As String
    Public ExportStr As String

    Public Product_Data As 製品概要画面情報

    Public BackupData As C16_データ保守_バックアップ
    Public RestoreData As C16_データ保守_リストア
    Public DeleteData As C16_データ保守_削除
    Public ImportData As C16_データ保守_インポート
    Public Imp_共通 As C16_データ保守_インポート共通
    Public ExportData As C16_データ保守_エクスポート

    Public データチェック As C16_データ保守_Excチェック

    ''' <summary>
    ''' Each task has tree selector fields that start as Nothing and a load flag that starts at 0.
    ''' </summary>
    Private TreeFolderView_バックアップ As フォルダー選択 = Nothing
    Private load_call_flg_バックアップ As Integer = 0

    Private TreeFolderView_リストア As フォルダー選択 = Nothing
    Private load_call_flg_リストア As Integer = 0

    Private TreeFolderView_削除 As 製品選択 = Nothing
    Private load_call_flg_削除 As Integer = 0

    Private TreeFolderView_インポート As フォルダー選択 = Nothing
    ''' <summary>
    ''' Import is the only task with two extra selectors, one of type インポート製品選択 and one of type
    ''' インポートデータ選択.
    ''' </summary>
    Private TreeFolderView_インポート_先 As インポート製品選択 = Nothing
    Private TreeFolderView_インポート_元 As インポートデータ選択 = Nothing
    Private load_call_flg_インポート As Integer = 0

    Private TreeFolderView_エクスポート_元 As 製品選択 = Nothing
    Private TreeFolderView_エクスポート As フォルダー選択 = Nothing
    Private load_call_flg_エクスポート As Integer = 0

    ''' <summary>
    ''' With no initializer, ImportKey starts at 0.
    ''' </summary>
    Private ImportKey As Integer

    Private bBackButtonPushed As Boolean = False

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The Win32 USER32 functions are declared here so the constructor can edit the window's system
    ''' menu.
    ''' </summary>
    Private Declare Function GetSystemMenu Lib "USER32.DLL" (ByVal hWnd As IntPtr, ByVal bRevert As Integer) As IntPtr
    Private Declare Function RemoveMenu Lib "USER32.DLL" (ByVal hMenu As IntPtr, ByVal nPosition As Integer, ByVal wFlags As Integer) As Integer
    ''' <summary>
    ''' &amp;HF060 is the standard Win32 SC_CLOSE command ID, and MF_BYCOMMAND (0) tells RemoveMenu
    ''' to treat its position argument as a command ID.
    ''' </summary>
    Private Shared SC_CLOSE As Integer = &HF060
    Private Shared MF_BYCOMMAND As Integer = &H0

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Dim menu As IntPtr
        ' Reading Me.Handle here needs InitializeComponent to have run first. Passing 0 for
        ' bRevert returns the window's own menu so it can be changed, and removing SC_CLOSE also
        ' disables the title bar close button.
        menu = GetSystemMenu(Me.Handle, 0)
        RemoveMenu(menu, SC_CLOSE, MF_BYCOMMAND)

    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components may be Nothing, so it is disposed only when disposing is True and the
        ' container exists.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
