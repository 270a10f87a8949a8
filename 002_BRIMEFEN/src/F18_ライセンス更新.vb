' Lets the user pick a license update text file from a folder tree and file list, then hands it to
' C18_ライセンス更新 for processing. The public constructor stores the passed ライセンス更新情報 as shared state,
' removes Close from the window menu and attaches the tree's Change event. Load then sets the tree
' path, which fills the file list, and picking a list item fills the path box and enables the
' update button. The form closes only after bBackButtonPushed is set, either by cancel or by a
' successful update, which also closes the master database.
Option Strict Off
Option Explicit On
Imports System.IO

Public Class F18_ライセンス更新
    Inherits System.Windows.Forms.Form

#Region "プライベート変数"
    Private TreeFolderView As フォルダー選択                    'ライセンス更新ファイルのフォルダー選択用

    ''' <summary>
    ''' Stays 0 until Load runs, so tree Change events raised during construction are ignored by
    ''' フォルダ選択ツリー_Changed.
    ''' </summary>
    Private load_call_flg As Integer
#End Region

#Region "参照"
    ' メニューを使用不可にするための参照 ( この名前空間があらかじめつくられている ) 
    Private Declare Function GetSystemMenu Lib "USER32.DLL" (ByVal hWnd As IntPtr, ByVal bRevert As Integer) As IntPtr
    Private Declare Function RemoveMenu Lib "USER32.DLL" (ByVal hMenu As IntPtr, ByVal nPosition As Integer, ByVal wFlags As Integer) As Integer

    ' 定数
    Private Shared SC_CLOSE As Integer = &HF060
    Private Shared MF_BYCOMMAND As Integer = &H0
#End Region

#Region "メンバー変数定義(ビジネスロジック用)"
    Private LicenceProc As C18_ライセンス更新

#End Region

#Region "プロパティ定義(画面操作用)"
#End Region


    Public Sub New(ByRef p As ライセンス更新情報)
        Me.New()

        ' メニューを使用不可にする ( フォームのプロパティでBoderIconsのシスメニューをFalseにすると アイコンも消えてします )  

        Dim cMenu As IntPtr
        ' Removing the Close command keeps the window icon in place; the Closing handler blocks
        ' the other ways of closing.
        cMenu = GetSystemMenu(Me.Handle, 0)
        RemoveMenu(cMenu, SC_CLOSE, MF_BYCOMMAND)

        LicenceProc = New C18_ライセンス更新
        'データの読み込み
        LicenceProc.Licence_Data = p

        ' The tree is cleared and given an empty root before the handler is attached, and its
        ' events do nothing until Load sets load_call_flg.
        TreeFolderView = New フォルダー選択(Me.F18_フォルダ選択ツリー)
        Me.F18_フォルダ選択ツリー.Nodes.Clear()
        TreeFolderView.RootPath = ""
        AddHandler TreeFolderView.Change, AddressOf フォルダ選択ツリー_Changed

    End Sub

    Protected Sub New()
        MyBase.New()
        load_call_flg = 0
        bBackButtonPushed = False
        InitializeComponent()
    End Sub


#Region "ボタン・コントロールイベント"

    Private Sub F20_ライセンス更新_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        load_call_flg = 1
        ' load_call_flg is already 1 here, so any Change event this raises is handled and fills
        ' the file list from the stored folder.
        TreeFolderView.Path = LicenceProc.Licence_Data.SelectedFolder

        '更新ボタンの状態初期化
        F18_Button_update.Enabled = False
        F18_Text_Selected_File.BackColor = Color.FromArgb(192, 192, 192)
    End Sub

    Private Sub F02_Button_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F18_Button_cancel.Click
        If Me.Owner Is Nothing OrElse Me.Owner.IsDisposed Then
        Else
            Me.Owner.Show()
        End If

        ' This must be set before Close, otherwise the Closing handler cancels the close.
        bBackButtonPushed = True
        Me.Close()
    End Sub

    Private Sub F02_Button_update_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F18_Button_update.Click
        Dim Path As String
        Dim readPath As String
        Dim Result As Integer
        F18_EnableChange(False)
        Try
            'リストが選択されているか調べる
            If F18_Text_Selected_File.Text = "" Then
                EMsg.Eco_MsgBox_Cri("更新用ファイルが選択されていません。")
                F18_EnableChange(True)
                Exit Sub
            End If

            '更新ファイル名を取得
            Path = F18_Text_Selected_File.Text
            'ファイルが存在するディレクトリパスを取得
            readPath = BRIMEFEN_Dir(Path, 0)
            'ディレクトリが有効でない場合取り消し
            If readPath = "" Then
                ' An empty result from BRIMEFEN_Dir is treated as the file not existing.
                Path = Get_Path()
                EMsg.Eco_MsgBox_Cri("選択したファイルは存在しません｡")
                F18_EnableChange(True)
                Exit Sub
            End If

            ' Only a result of 0 counts as success; any other value leaves the form open with its
            ' controls re-enabled and no message from this method.
            Result = LicenceProc.ライセンス更新処理(Path, readPath)
            '正常終了した場合
            If 0 = Result Then
                'マスタデータベース切断
                EcoMDB.Close()
                'DBを終了処理した場合、EcoSnap領域を使用しているjwwファイルは
                '再作成し直す必要がある(ファイルの整合性のため)
                EcoSysInfo.F01_Restoration_Flg = True     'JWWデータを全てコンバートさせるためのフラグON
                bBackButtonPushed = True
                ' Setting DialogResult closes a modally shown form, and bBackButtonPushed lets
                ' that close pass the Closing handler.
                DialogResult = DialogResult.OK
            End If
            F18_EnableChange(True)

        Catch ex As Exception
            F18_EnableChange(True)
            EMsg.Eco_MsgBox_Cri(ex.ToString)
        End Try

    End Sub

    Public Sub フォルダ選択ツリー_Changed(ByVal SelectPath As String)
        ' Skips events that arrive before Load.
        If load_call_flg = 0 Then
            Exit Sub
        End If

        Dim Files As System.IO.FileInfo()
        Dim inti As Integer

        'フォルダをクリックした時とリストの再描画時に動作

        'テキストボックスにディレクトリパス表示
        F18_Text_Selected_File.Text = SelectPath

        'セレクトパスをLicence更新データに置き直す
        LicenceProc.Licence_Data.SelectedFolder = SelectPath

        ' The text box now holds only the folder, so the update button stays off until a file is
        ' picked.
        F18_ファイル選択リスト.Items.Clear()

        '更新ボタンの状態初期化
        F18_Button_update.Enabled = False

        '指定フォルダからリストデータを取得
        Files = TreeFolderView.FileListMk("*.txt")

        ' Only *.txt file names, without their folder, are listed; an empty folder leaves the list
        ' empty.
        For inti = 0 To Files.Length - 1
            'リストをセット
            F18_ファイル選択リスト.Items.Add(Files(inti).Name.Clone)
        Next

    End Sub

    Private Sub ファイル選択リスト_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles F18_ファイル選択リスト.SelectedIndexChanged
        Dim SelectPath As String

        'パス名称の作成
        SelectPath = LicenceProc.Licence_Data.SelectedFolder
        ' Adds a missing trailing backslash so folder and file name join correctly, e.g. C:\Lic
        ' plus a.txt gives C:\Lic\a.txt.
        If Not SelectPath.EndsWith("\") Then
            SelectPath = SelectPath & "\"
        End If

        'データクラスにファイル名をセットする
        LicenceProc.Licence_Data.SelectedFile = F18_ファイル選択リスト.SelectedItem
        'テキストボックスにファイル名を表示
        F18_Text_Selected_File.Text = SelectPath & LicenceProc.Licence_Data.SelectedFile

        '更新ボタンを有効にする
        F18_Button_update.Enabled = True

    End Sub


    ''' <summary>
    ''' Locks or unlocks all four inputs while an update runs, so it cannot be started again or
    ''' cancelled midway.
    ''' </summary>
    Private Sub F18_EnableChange(ByVal Flg As Boolean)
        F18_Button_update.Enabled = Flg
        F18_Button_cancel.Enabled = Flg
        F18_フォルダ選択ツリー.Enabled = Flg
        F18_ファイル選択リスト.Enabled = Flg

    End Sub

    Private bBackButtonPushed As Boolean


    Private Sub F18_ライセンス更新_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If Me.Owner Is Nothing OrElse Me.Owner.IsDisposed Then
        Else
            ' The owner stays hidden while this form is active and is shown again by cancel.
            Me.Owner.Hide()
            Me.TopMost = False
        End If
    End Sub

    Private Sub F18_ライセンス更新_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If bBackButtonPushed = False Then
            ' Any close attempted without the flag, such as Alt+F4, is cancelled.
            e.Cancel = True
        End If
    End Sub
#End Region
End Class
