' Drives a three-tab window for importing Excel-based data. The unit-data tab and the
' characterization-factor tab each let the user browse to a folder, pick an .xls file from a list
' and start an import. The data-sheet tab imports from a chosen folder instead of a file. Each
' tab's folder tree wrapper is built the first time its tab is shown, and its Change callback
' copies the chosen folder into the matching InpData holder and text box. The window can only be
' closed through a back button, which shows the owner menu again.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System
Imports System.IO
Imports System.ComponentModel


Public Class F17_JEMAI提供データ取込
	Inherits System.Windows.Forms.Form

    '原単位情報
    Public InpData_Gentani As New JEMAI提供データ取込情報
    '特性化係数情報
    Public InpData_Tokuseika As New JEMAI提供データ取込情報

    ''' <summary>
    ''' Win32 calls the constructor uses to remove the Close item from the window menu, which also
    ''' disables the title-bar X button.
    ''' </summary>
    Private Declare Function GetSystemMenu Lib "USER32.DLL" (ByVal hWnd As IntPtr, ByVal bRevert As Integer) As IntPtr
    Private Declare Function RemoveMenu Lib "USER32.DLL" (ByVal hMenu As IntPtr, ByVal nPosition As Integer, ByVal wFlags As Integer) As Integer
    ''' <summary>
    ''' Command ID of the window menu's Close item. With MF_BYCOMMAND (0), RemoveMenu reads
    ''' nPosition as this ID rather than as a menu position.
    ''' </summary>
    Private Shared SC_CLOSE As Integer = &HF060
    Private Shared MF_BYCOMMAND As Integer = &H0
    ''' <summary>
    ''' 閉じるボタン禁止
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        'コンストラクタの呼び出し以降で行う
        Dim windowHandle As IntPtr = GetSystemMenu(Me.Handle, 0)
        ' With bRevert 0, GetSystemMenu returns the form's own modifiable menu. Reading Me.Handle
        ' creates the window handle, so this has to come after InitializeComponent.
        RemoveMenu(windowHandle, SC_CLOSE, MF_BYCOMMAND)
    End Sub

    ''' <summary>
    ''' Holds the data-sheet import state. Its InpData.SelectedFolder gives the data-sheet tree its
    ''' first folder and receives the folder chosen there.
    ''' </summary>
    Public InputSheet As New C17_JEMAI提供データ取込_データシート取込

    ''' <summary>
    ''' There is one tree wrapper and one flag per tab. The wrapper stays Nothing until its tab is
    ''' first selected. The flag stays 0 until setup reaches the Path assignment, so the matching
    ''' Changed handler ignores any Change raised before then.
    ''' </summary>
    Private TreeFolderView_原単位 As フォルダー選択 = Nothing
    Private load_call_flg_原単位 As Integer = 0
    Private TreeFolderView_特性化 As フォルダー選択 = Nothing
    Private load_call_flg_特性化 As Integer = 0
    Private TreeFolderView_シート As フォルダー選択 = Nothing
    Private load_call_flg_シート As Integer = 0

	''' <summary>
	''' Only the tree for the tab selected at load is built here; the other trees are built when the
	''' tab changes.
	''' </summary>
	Private Sub F17_JEMAI提供データ取込_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'データシートフォルダーの設定
        F17_Folder_Class_Set()

		'エコリーフ原単位、特性化係数、データシートのボタン情報の設定
        F17_データシート_開始_Button.Enabled = False
        ' Start buttons stay disabled until a file (or, for data sheets, a folder) is chosen.
        F17_原単位_開始_Button.Enabled = False
        F17_特性化_開始_Button.Enabled = False

        ' Gives the three path boxes a gray (192,192,192) background.
        F17_Text_Gentani.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        F17_Text_Tokuseika.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        F17_Text_Datasheet.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
    End Sub

	Private Sub F17_JEMAI提供データ取込_Activated(sender As System.Object, e As System.EventArgs) Handles MyBase.Activated
        'メニュー画面を非表示にする。
        If Not Owner Is Nothing AndAlso Not Owner.IsDisposed Then
            Owner.Hide()
            ' Runs on every activation, so the menu is hidden again whenever this form regains
            ' focus.
            Me.TopMost = False
        End If
    End Sub

    Private Sub F17_JEMAI提供データ取込_Closing(sender As Object, e As CancelEventArgs) Handles MyBase.Closing
        ' Only the back buttons set this flag, so any close request made before that is cancelled,
        ' including Alt+F4.
        If Me.bBackButtonPushed = False Then
            '[x]ボタンでは閉じない
            e.Cancel = True
        End If
    End Sub

    Private Sub F17_JEMAI提供_TabControl_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles F17_JEMAI提供_TabControl.SelectedIndexChanged
        'タブを切り替えたらＦｏｌｄｅｒClassを変更する。
        F17_Folder_Class_Set()
    End Sub

    ''' <summary>
    ''' Tabs are matched by page Name, so renaming a TabPage in the designer stops its tree from
    ''' being built. The result is always 0.
    ''' </summary>
    Private Function F17_Folder_Class_Set() As Integer
        F17_Folder_Class_Set = 0
        'タブを切り替えたらＦｏｌｄｅｒClassを変更する。
        If F17_JEMAI提供_TabControl.SelectedTab.Name = "F17_原単位_TabPage" Then
            If IsNothing(TreeFolderView_原単位) = True Then
                ' Only the first visit creates the wrapper; later visits keep the tree and the
                ' folder already chosen.
                TreeFolderView_原単位 = New フォルダー選択(F17_Tree_File_原単位)
                F17_Tree_File_原単位.Nodes.Clear()
                TreeFolderView_原単位.RootPath = ""
                AddHandler TreeFolderView_原単位.Change, AddressOf TreeFolderView_原単位_Changed
                ' The flag is raised just before Path is assigned, so a Change from this
                ' assignment or later reaches the handler.
                load_call_flg_原単位 = 1
                ' Opens the folder saved in InpData_Gentani, so an earlier choice is shown again.
                TreeFolderView_原単位.Path = InpData_Gentani.SelectedFolder
            End If
        ElseIf F17_JEMAI提供_TabControl.SelectedTab.Name = "F17_特性化_TabPage" Then
            If IsNothing(TreeFolderView_特性化) = True Then
                TreeFolderView_特性化 = New フォルダー選択(F17_Tree_File_特性化)
                F17_Tree_File_特性化.Nodes.Clear()
                TreeFolderView_特性化.RootPath = ""
                AddHandler TreeFolderView_特性化.Change, AddressOf TreeFolderView_特性化_Changed
                load_call_flg_特性化 = 1
                TreeFolderView_特性化.Path = InpData_Tokuseika.SelectedFolder
            End If
        ElseIf F17_JEMAI提供_TabControl.SelectedTab.Name = "F17_データシート取込_TabPage" Then
            If IsNothing(TreeFolderView_シート) = True Then
                TreeFolderView_シート = New フォルダー選択(F17_Tree_File_シート)
                F17_Tree_File_シート.Nodes.Clear()
                TreeFolderView_シート.RootPath = ""
                AddHandler TreeFolderView_シート.Change, AddressOf TreeFolderView_シート_Changed
                load_call_flg_シート = 1
                TreeFolderView_シート.Path = InputSheet.InpData.SelectedFolder
            End If
        End If
    End Function

    Public Sub TreeFolderView_原単位_Changed(ByVal SelectPath As String)
        ' Ignores Change calls that arrive before the tree setup is finished.
        If load_call_flg_原単位 = 0 Then Exit Sub
        ' The trailing backslash lets the file-list handler append a name directly. For example,
        ' "C:\data" becomes "C:\data\", and picking a.xls then gives "C:\data\a.xls".
        If SelectPath.EndsWith("\") = False Then SelectPath &= "\"
        F17_Text_Gentani.Text = SelectPath
        InpData_Gentani.SelectedFolder = SelectPath
        F17_原単位_ファイル選択リスト.Items.Clear()
        Dim flistinfo() As System.IO.FileInfo
        ' Shows only the names of files that match *.xls; the folder part is kept in
        ' SelectedFolder.
        flistinfo = TreeFolderView_原単位.FileListMk("*.xls")
        Dim i As Integer
        For i = 0 To flistinfo.Length - 1
            F17_原単位_ファイル選択リスト.Items.Add(flistinfo(i).Name.Clone)
        Next i
        ' A new folder voids any earlier file choice, so start waits for a new list selection.
        ' Until then the text box holds only the folder.
        F17_原単位_開始_Button.Enabled = False
    End Sub


    ''' <summary>
    ''' Same flow as the unit-data handler, applied to the characterization tab and
    ''' InpData_Tokuseika.
    ''' </summary>
    Public Sub TreeFolderView_特性化_Changed(ByVal SelectPath As String)
        If load_call_flg_特性化 = 0 Then Exit Sub
        If SelectPath.EndsWith("\") = False Then SelectPath &= "\"
        F17_Text_Tokuseika.Text = SelectPath
        InpData_Tokuseika.SelectedFolder = SelectPath
        F17_特性化_ファイル選択リスト.Items.Clear()
        Dim flistinfo() As System.IO.FileInfo
        flistinfo = TreeFolderView_特性化.FileListMk("*.xls")
        Dim i As Integer
        For i = 0 To flistinfo.Length - 1
            F17_特性化_ファイル選択リスト.Items.Add(flistinfo(i).Name.Clone)
        Next i
        F17_特性化_開始_Button.Enabled = False
    End Sub


    Public Sub TreeFolderView_シート_Changed(ByVal SelectPath As String)
        If load_call_flg_シート = 0 Then Exit Sub
        If SelectPath.EndsWith("\") = False Then SelectPath &= "\"
        F17_Text_Datasheet.Text = SelectPath
        InputSheet.InpData.SelectedFolder = SelectPath
        ' Data-sheet import works on a whole folder, so start is enabled as soon as a folder is
        ' chosen.
        F17_データシート_開始_Button.Enabled = True
    End Sub

    '戻るボタンが押下されたか
    Private bBackButtonPushed As Boolean = False
    '-----------------------------------------------------------
    '       戻る　ボタン押下時　イベント
    '-----------------------------------------------------------
    Private Sub F17_原単位_戻る_Button_Click(sender As System.Object, e As System.EventArgs) Handles F17_原単位_戻る_Button.Click
        'メニュー画面を表示する。
        If Not Owner Is Nothing AndAlso Not Owner.IsDisposed Then
            Owner.Show()
        End If
        ' Must be set before Close, or the Closing handler cancels the close.
        bBackButtonPushed = True
        Me.Close()
    End Sub
    '-----------------------------------------------------------
    '       開始　ボタン押下時　イベント
    '-----------------------------------------------------------
    Private Sub F17_原単位_開始_Button_Click(sender As System.Object, e As System.EventArgs) Handles F17_原単位_開始_Button.Click
        ' A new import object is created on each click, so no state carries over between runs.
        Dim EcoleafTorikomi_Class As New BRIMEFEN.C17_JEMAI提供データ取込_原単位取込
        ' The import runs on the UI thread. Disabling the tab control keeps tabs and buttons
        ' unusable until it returns, and the wait cursor signals the same.
        F17_JEMAI提供_TabControl.Enabled = False
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' Makes this form the owner of the import object's Prog.
        EcoleafTorikomi_Class.Prog.Owner = Me
        ' Here the text box holds the folder plus the file name, because only a list selection
        ' enables this button.
        EcoleafTorikomi_Class.MAIN_EXCEL_原単位(F17_Text_Gentani.Text)
        System.Windows.Forms.Cursor.Current = Cursors.Default
        F17_JEMAI提供_TabControl.Enabled = True
    End Sub
    '------------------------------------------------------------
    ' EXCELファイル選択リスト クリック イベント
    '------------------------------------------------------------
    Private Sub F17_原単位_ファイル選択リスト_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles F17_原単位_ファイル選択リスト.SelectedIndexChanged
        'クラスにＥＸＣＥＬファイル名を保存
        InpData_Gentani.SelectedFile = F17_原単位_ファイル選択リスト.SelectedItem
        'エコリーフ対象ＥＸＣＥＬファイルテキストに表示
        F17_Text_Gentani.Text = InpData_Gentani.SelectedFolder & InpData_Gentani.SelectedFile
        '開始ボタンを有効化
        F17_原単位_開始_Button.Enabled = True
    End Sub
    '-----------------------------------------------------------
    '       戻る　ボタン押下時　イベント
    '-----------------------------------------------------------
    Private Sub F17_戻る_特性化_Button_Click(sender As System.Object, e As System.EventArgs) Handles F17_戻る_特性化_Button.Click
        'メニュー画面を表示する。
        If Not Owner Is Nothing AndAlso Not Owner.IsDisposed Then
            Owner.Show()
        End If
        ' Same close sequence as the unit-data back button.
        bBackButtonPushed = True
        Me.Close()
    End Sub
    '-----------------------------------------------------------
    '       開始　ボタン押下時　イベント
    '-----------------------------------------------------------
    Private Sub F17_特性化_開始_Button_Click(sender As System.Object, e As System.EventArgs) Handles F17_特性化_開始_Button.Click
        ' Same sequence as the unit-data start, but with the characterization import class.
        Dim EcoleafTorikomi_Class As New BRIMEFEN.C17_JEMAI提供データ取込_特性化係数取込
        F17_JEMAI提供_TabControl.Enabled = False
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        EcoleafTorikomi_Class.Prog.Owner = Me
        EcoleafTorikomi_Class.MAIN_EXCEL_特性化(F17_Text_Tokuseika.Text)
        System.Windows.Forms.Cursor.Current = Cursors.Default
        F17_JEMAI提供_TabControl.Enabled = True
    End Sub
    '------------------------------------------------------------
    ' EXCELファイル選択リスト クリック イベント
    '------------------------------------------------------------
    Private Sub F17_特性化_ファイル選択リスト_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles F17_特性化_ファイル選択リスト.SelectedIndexChanged
        'クラスにＥＸＣＥＬファイル名を保存
        InpData_Tokuseika.SelectedFile = F17_特性化_ファイル選択リスト.SelectedItem
        'エコリーフ対象ＥＸＣＥＬファイルテキストに表示
        F17_Text_Tokuseika.Text = InpData_Tokuseika.SelectedFolder & InpData_Tokuseika.SelectedFile
        '開始ボタンを有効化
        F17_特性化_開始_Button.Enabled = True
    End Sub
    '-----------------------------------------------------------
    '       戻る　ボタン押下時　イベント
    '-----------------------------------------------------------
    Private Sub F17_データシート_戻る_Button_Click(sender As System.Object, e As System.EventArgs) Handles F17_データシート_戻る_Button.Click
        'メニュー画面を表示する。
        If Not Owner Is Nothing AndAlso Not Owner.IsDisposed Then
            Owner.Show()
        End If
        ' Same close sequence as the other back buttons.
        bBackButtonPushed = True
        Me.Close()
    End Sub
    '-----------------------------------------------------------
    '       開始　ボタン押下時　イベント
    '-----------------------------------------------------------
    Private Sub F17_データシート_開始_Button_Click(sender As System.Object, e As System.EventArgs) Handles F17_データシート_開始_Button.Click
        F17_JEMAI提供_TabControl.Enabled = False
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' Passes the folder path and reuses the form-level InputSheet, whose InpData already holds
        ' that folder.
        InputSheet.MAIN_EXCEL_データシート(F17_Text_Datasheet.Text)
        System.Windows.Forms.Cursor.Current = Cursors.Default
        F17_JEMAI提供_TabControl.Enabled = True
    End Sub

End Class
