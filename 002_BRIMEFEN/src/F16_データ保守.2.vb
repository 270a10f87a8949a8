' Runs a data maintenance window with backup, restore, delete, import and export tabs. Each tab is
' set up the first time it is shown: F16_Folder_Class_Set creates that tab's C16_データ保守_* worker
' object and tree helpers, attaches their Change/ChangeCheck handlers, and sets the tab's
' load_call_flg to 1 so those handlers start acting. The handlers copy the chosen folder or node
' into a text box, the worker object and a path variable (Backstr, Restorestr, ImportStr,
' ExportStr), and enable the tab's start button. Each start handler disables the form, calls the
' worker, and rebuilds the affected trees: it detaches the handler, clears the nodes, resets
' RootPath and reattaches the handler. Activated hides the owner form; every back button shows the
' owner again, sets bBackButtonPushed and closes.
Partial Public Class F16_データ保守
    Inherits System.Windows.Forms.Form

    ' フォームLoad処理 
    Private Sub F16_データ保守_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Builds the trees for whichever tab is selected when the form opens. The other tabs are
        ' built later by the SelectedIndexChanged handler.
        F16_Folder_Class_Set()                                                      '各Viewセット

        '製品選択コレクション初期設定
        TreeFolderView_インポート_元 = New インポートデータ選択(F16_Tree_インポート1_Select, True)
        ' The import source tree is created here in Load, not in the import branch of
        ' F16_Folder_Class_Set. It therefore already exists whenever TreeFolderView_インポート_Changed
        ' or the import start handler refers to it.
        TreeFolderView_インポート_元.RootPath = ""
        ' ImportKey 1 selects the index-file ("new") import mode and 0 selects the .txt/.csv list
        ' ("old") mode. F16_新旧_インポート_Button_Click switches between the two, and the import
        ' handlers branch on the value.
        ImportKey = 1

        ' The three start buttons stay disabled until a selection handler on their tab enables
        ' them. The import start button is enabled or disabled only by
        ' TreeFolderView_インポート_Changed.
        F16_開始_BackUp_Botton.Enabled = False                                      'バックアップ開始ボタン使用不可
        F16_開始_Restore_Botton.Enabled = False                                     'リストア開始ボタン使用不可
        F16_開始_削除_Button.Enabled = False                                        '削除開始ボタン使用不可

        '*****************　リストア　***********************************
        F16_開始_Restore_Botton.Enabled = False                                     'リストア開始ボタン使用不可

        'フォームの項目無効色設定
        F16_Select_File_BackUp.BackColor = Color.FromArgb(CType(192, Byte), CType(192, Byte), CType(192, Byte))
        F16_Select_File_Restore.BackColor = Color.FromArgb(CType(192, Byte), CType(192, Byte), CType(192, Byte))
        F16_Select_File_インポート.BackColor = Color.FromArgb(CType(192, Byte), CType(192, Byte), CType(192, Byte))
        F16_Select_File_エクスポート.BackColor = Color.FromArgb(CType(192, Byte), CType(192, Byte), CType(192, Byte))

        '**********************************************************************************************


    End Sub
    '*****************************************************************************************************
    '   処理名  :   Activated(F16_データ保守_Activated)
    '   機能    :   アクティブになったときに呼ばれる
    '   返り値  :   なし
    '*****************************************************************************************************
    Private Sub F16_データ保守_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
        'Me.Owner使用のため、当サブルーチン呼び出し後、当フォームでユーザ操作し、親フォームをMe.Ownerで操作した場合に
        '当フォームをOwnerコレクションから削除する必要あり。（当フォームのVisibleがTrueで、Activated発生する状態とする）

        If Not (Me.Owner Is Nothing) Then
            If Not (Me.Owner.IsDisposed) Then                   'Disposeされてない
                ' The owner is hidden on every activation, and a disposed owner is skipped. The
                ' back buttons undo this by calling Owner.Show before Close.
                Me.Owner.Hide()
                Me.TopMost = False
            End If
        End If

    End Sub

    ' タブコントロールでTabが変わる時のイベント
    Private Sub F16_Tab_データ保守_TabControl_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles F16_Tab_データ保守_TabControl.SelectedIndexChanged
        ' Runs on every tab switch, but each branch of F16_Folder_Class_Set checks its tree field
        ' for Nothing first. That makes the work a one-time step per tab.
        F16_Folder_Class_Set()
    End Sub

    ' フォルダビュー画面の処理（各Tabごとに1回実施）
    Private Function F16_Folder_Class_Set() As Integer
        ' 選択されたタブで各画面のフォルダビューを設定する
        If F16_Tab_データ保守_TabControl.SelectedTab.Name = "F16_TabPage_BackUp" Then     ' バックアップの場合
            '初回処理
            If IsNothing(TreeFolderView_バックアップ) Then                                      '初回処理(262B)
                ' The worker is created and given Backstr before the tree exists. BeginUpdate and
                ' EndUpdate around the setup suspend repainting of the tree control.
                BackupData = New C16_データ保守_バックアップ                                    'クラスの宣言
                BackupData.BackUp_Directryname = Backstr
                F16_Tree_File_Select.BeginUpdate()
                TreeFolderView_バックアップ = New フォルダー選択(F16_Tree_File_Select)         '関数の宣言
                F16_Tree_File_Select.Nodes.Clear()

                TreeFolderView_バックアップ.RootPath = ""

                ' The handler is attached and load_call_flg_バックアップ is set to 1 before Path is
                ' assigned. If assigning Path raises Change, the handler then copies Backstr into
                ' the text box and enables the start button.
                AddHandler TreeFolderView_バックアップ.Change, AddressOf TreeFolderView_バックアップ_Changed

                '選択ボットン用制御フラグセット 
                load_call_flg_バックアップ = 1

                '制御がここを通るとここが起点の為選択フォルダ以降が表示される
                TreeFolderView_バックアップ.Path = Backstr

                F16_Tree_File_Select.EndUpdate()
            End If
        ElseIf F16_Tab_データ保守_TabControl.SelectedTab.Name = "F16_TabPage_Restore" Then
            '初回処理
            If IsNothing(TreeFolderView_リストア) Then                                      '初回処理(262B)
                ' Mirrors the backup branch, using Restorestr and the second tree control.
                RestoreData = New C16_データ保守_リストア                                       'クラスの宣言
                RestoreData.Restore_Directryname = Restorestr

                F16_Tree_File_Select2.BeginUpdate()
                TreeFolderView_リストア = New フォルダー選択(F16_Tree_File_Select2)                     '関数の宣言
                F16_Tree_File_Select2.Nodes.Clear()

                TreeFolderView_リストア.RootPath = ""

                F16_Tree_File_Select2.EndUpdate()

                ' Same order as in the backup branch: handler, then flag, then Path. A Change
                ' raised by the Path assignment therefore fills the restore file list and the
                ' start button state.
                AddHandler TreeFolderView_リストア.Change, AddressOf TreeFolderView_リストア_Changed

                '選択ボットン用制御フラグセット 
                load_call_flg_リストア = 1

                '制御がここを通るとここが起点の為選択フォルダ以降が表示される
                TreeFolderView_リストア.Path = Restorestr

            End If
        ElseIf F16_Tab_データ保守_TabControl.SelectedTab.Name = "F16_TabPage_削除" Then
            '初回処理
            If IsNothing(TreeFolderView_削除) Then                                      '初回処理(262B)
                ' The delete tab uses 製品選択 instead of フォルダー選択. Its node paths are split on
                ' backslashes in the delete start handler, and no folder Path is assigned here.
                DeleteData = New C16_データ保守_削除                                    'クラスの宣言
                TreeFolderView_削除 = New 製品選択(F16_Tree_File_Select3, True)         '関数の宣言
                F16_Tree_File_Select3.Nodes.Clear()

                TreeFolderView_削除.RootPath = ""
                ' ChangeCheck enforces the parent/child check rules, and Change only enables the
                ' delete button.
                AddHandler TreeFolderView_削除.ChangeCheck, AddressOf TreeFolderView_削除_ChangeCheck    '２３番

                AddHandler TreeFolderView_削除.Change, AddressOf TreeFolderView_削除_Changed  '２４番

                ' No Path is set here, so the delete button stays disabled until the user checks
                ' or selects a node.
                load_call_flg_削除 = 1
            End If
        ElseIf F16_Tab_データ保守_TabControl.SelectedTab.Name = "F16_TabPage_インポート" Then
            '初回処理
            If IsNothing(TreeFolderView_インポート) Then                                        '初回処理(262B)
                ' The import tab uses three trees: this folder tree for choosing the import
                ' folder, the destination tree created below, and the source tree already built in
                ' Load.
                ImportData = New C16_データ保守_インポート                                      'クラスの宣言
                ImportData.Import_Directryname = ImportStr
                TreeFolderView_インポート = New フォルダー選択(F16_Tree_File_Select4)           '関数の宣言
                F16_Tree_File_Select4.Nodes.Clear()

                TreeFolderView_インポート.RootPath = ""

                AddHandler TreeFolderView_インポート.Change, AddressOf TreeFolderView_インポート_Changed

                ' The destination tree passes False as its second argument, whereas the source
                ' tree passes True. Its Change handler stores the chosen path in
                ' ImportData.Import先_Path.
                TreeFolderView_インポート_先 = New インポート製品選択(F16_Tree_インポート2_Select, False)         '関数の宣言
                F16_Tree_インポート2_Select.Nodes.Clear()

                TreeFolderView_インポート_先.RootPath = ""
                AddHandler TreeFolderView_インポート_先.Change, AddressOf TreeFolderView_インポート_先_Changed

                '選択ボットン用制御フラグセット 
                load_call_flg_インポート = 1

                '制御がここを通るとここが起点の為選択フォルダ以降が表示される
                TreeFolderView_インポート.Path = ImportStr
            End If
        ElseIf F16_Tab_データ保守_TabControl.SelectedTab.Name = "F16_TabPage_エクスポート" Then
            '初回処理
            If IsNothing(TreeFolderView_エクスポート_元) Then                                      '初回処理(262B)
                ' The export tab pairs a checkable source tree (製品選択) with a folder tree for the
                ' output folder. Both trees start with RootPath reset and their handlers attached.
                ExportData = New C16_データ保守_エクスポート                                    'クラスの宣言
                ExportData.Export_Directryname = ExportStr
                TreeFolderView_エクスポート_元 = New 製品選択(F16_Tree_エクスポート_Select, True)         '関数の宣言
                F16_Tree_エクスポート_Select.Nodes.Clear()

                TreeFolderView_エクスポート_元.RootPath = ""

                AddHandler TreeFolderView_エクスポート_元.ChangeCheck, AddressOf TreeFolderView_エクスポート_元_ChangeCheck    '２３番

                AddHandler TreeFolderView_エクスポート_元.Change, AddressOf TreeFolderView_エクスポート_元_Changed '２４番

                ' The destination folder tree is set up like the backup tree. Its Change handler
                ' writes the chosen folder into ExportData and ExportStr.
                TreeFolderView_エクスポート = New フォルダー選択(F16_Tree_File_Select5)           '関数の宣言
                F16_Tree_File_Select5.Nodes.Clear()

                TreeFolderView_エクスポート.RootPath = ""

                AddHandler TreeFolderView_エクスポート.Change, AddressOf TreeFolderView_エクスポート_Changed  '２３番

                '選択ボットン用制御フラグセット 
                load_call_flg_エクスポート = 1

                '制御がここを通るとここが起点の為選択フォルダ以降が表示される
                TreeFolderView_エクスポート.Path = ExportStr

            End If
        End If
    End Function

#Region "バックアップ処理"
    ' バックアップ内のフォルダビューの選択
    Public Sub TreeFolderView_バックアップ_Changed(ByVal SelectPath As String)
        '選択ボタン制御フラグが１の場合のみ実施 
        If load_call_flg_バックアップ = 0 Then
            ' Events are ignored while load_call_flg_バックアップ is 0. It becomes 1 only in the backup
            ' branch of F16_Folder_Class_Set.
            Exit Sub
        End If
        ' A trailing backslash is added if missing, so "C:\Data" becomes "C:\Data\". The same rule
        ' in the other handlers lets a file name be appended directly to a stored path.
        If SelectPath.EndsWith("\") = False Then
            SelectPath = SelectPath & "\"
        End If

        '表示用としてテキストボックスにファイルパスを設定します。
        F16_Select_File_BackUp.Text = SelectPath

        'クラスにフォルダパスを設定
        BackupData.BackUp_Directryname = SelectPath
        ' Backstr is the value that F16_Folder_Class_Set uses to seed the backup worker and tree.
        Backstr = SelectPath

        '開始ボタンを押せる状態にする
        F16_開始_BackUp_Botton.Enabled = True
    End Sub

    '*************************************************************************************************
    '   処理名  :   Click(F16_戻る_BackUp_Botton_Click)
    '   機能    :   バックアップ処理前の画面に戻る
    '   返り値  :   なし
    '   機能説明：
    '*************************************************************************************************
    Private Sub F16_戻る_BackUp_Botton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F16_戻る_BackUp_Botton.Click
        '360B menu処理へ戻る
        If Not (Me.Owner Is Nothing) Then
            ' The owner was hidden in Activated, so it is shown again before this form closes.
            If Not (Me.Owner.IsDisposed) Then                   'Disposeされてない
                Me.Owner.Show()
            End If
        End If

        ' Set before Close, so the flag is already true while the form is closing.
        bBackButtonPushed = True

        Me.Close()
    End Sub
    ' 保存開始ボタンクリック時の処理
    Private Sub F16_開始_BackUp_Botton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F16_開始_BackUp_Botton.Click
        Dim Ret As Boolean

        'フォームに備わっている全てのコントロールが一時的に無効化される 
        Me.Enabled = False                          '禁止
        'ファイルフォルダー選択チェック
        Ret = BackupData.データ保守_BackUpファイルチェック(BackupData.BackUp_Directryname)
        ' If the folder check fails, the form is re-enabled and focus returns to the path box. No
        ' backup is started.
        If Ret = False Then
            Me.Enabled = True
            F16_Select_File_BackUp.Focus()
            Exit Sub
        End If
        BackupData.Start(Me.Handle)           'バックアップ開始
        ' If the restoration flag is set after the backup, the form ends with DialogResult OK.
        ' With ShowDialog this closes it, so the tree rebuild and re-enable below are skipped.
        If EcoSysInfo.F01_Restoration_Flg = True Then
            bBackButtonPushed = True
            Me.DialogResult = System.Windows.Forms.DialogResult.OK                                          'Formを閉じて終了する
            Exit Sub
        End If
        'バックアップ処理で変更されてしまったフォルダビューを再セット
        RemoveHandler TreeFolderView_バックアップ.Change, AddressOf TreeFolderView_バックアップ_Changed        ' 24番
        ' The Change handler is detached while the tree is cleared and RootPath is reset. That
        ' keeps the rebuild from writing intermediate paths into Backstr or the text box. The
        ' handler is reattached before Path is assigned, so the final path goes through it.
        F16_Tree_File_Select.Nodes.Clear()
        TreeFolderView_バックアップ.RootPath = ""
        AddHandler TreeFolderView_バックアップ.Change, AddressOf TreeFolderView_バックアップ_Changed          ' 24番

        TreeFolderView_バックアップ.Path = BackupData.BackUp_Directryname
        '各ビューのリフレッシュ
        Refresh_TVFolderRestore()
        ' The restore, import and export folder trees are refreshed too, since a backup may change
        ' the folders they show.
        Refresh_TVFolderImport()
        Refresh_TVFolderExport()
        'フォームに備わっている全てのコントロールが一時的に無効化されていたものを有効化する
        Me.Enabled = True
    End Sub
    'バックアップ内のフォルダビューの新規作成
    Private Sub F16_新規_BackUp_Botton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F16_新規_BackUp_Botton.Click
        ' The dialog receives the current backup folder as now_folder. A directory is created only
        ' when it reports Button_kind "Ok_Button".
        Dim フォルダ作成 As New F16_新規フォルダ作成

        'カレント編集フォルダを設定します。
        フォルダ作成.now_folder = BackupData.BackUp_Directryname
        Call フォルダ作成.ShowDialog(Me)
        If フォルダ作成.Button_kind = "Ok_Button" Then
            'フォルダ作成処理を行います。
            System.IO.Directory.CreateDirectory(フォルダ作成.結果フォルダ名称)
            ' After creation the backup tree is rebuilt the same way as after a backup. It then
            ' moves to the new folder, and the other tabs' folder trees are refreshed.
            Publication.EMsg.Eco_MsgBox_Inf(Me, "フォルダを作成しました。")
            'フォルダビューに追加
            RemoveHandler TreeFolderView_バックアップ.Change, AddressOf TreeFolderView_バックアップ_Changed        ' 24番
            F16_Tree_File_Select.Nodes.Clear()
            TreeFolderView_バックアップ.RootPath = ""
            AddHandler TreeFolderView_バックアップ.Change, AddressOf TreeFolderView_バックアップ_Changed

            ' Assigning the new folder as Path, with the handler attached, lets
            ' TreeFolderView_バックアップ_Changed update Backstr and the worker to that folder.
            TreeFolderView_バックアップ.Path = フォルダ作成.結果フォルダ名称
            Refresh_TVFolderRestore()
            Refresh_TVFolderImport()
            Refresh_TVFolderExport()
        End If
        'テキストボックスにフォルダパスを設定
        F16_Select_File_BackUp.Text = フォルダ作成.結果フォルダ名称
        フォルダ作成.Dispose()
        フォルダ作成 = Nothing
    End Sub
#End Region
#Region "リストア処理"
    'フォルダビュー選択時の処理
    Public Sub TreeFolderView_リストア_Changed(ByVal SelectPath As String)

        '選択ボタン制御フラグが１の場合のみ実施 
        If load_call_flg_リストア = 0 Then
            ' Ignored until the restore tab has been set up.
            Exit Sub
        End If
        If SelectPath.EndsWith("\") = False Then
            SelectPath = SelectPath & "\"
        End If
        '表示用としてテキストボックスにファイルパスを設定します。
        F16_Select_File_Restore.Text = SelectPath

        'クラスにフォルダパスを設定
        RestoreData.Restore_Directryname = SelectPath

        ' Restorestr is kept so the restore branch of F16_Folder_Class_Set can reopen this folder.
        Restorestr = SelectPath

        'Indexファイルが存在しない場合は開始ボタンを使用不可
        Dim strPath As String = RestoreData.Restore_Directryname
        ' Restore is possible only when the folder holds BackupIndex.txt. For example, "D:\Bk\" is
        ' checked as "D:\Bk\BackupIndex.txt", which works because of the trailing backslash added
        ' above.
        If System.IO.File.Exists(strPath + "BackupIndex.txt") = False Then
            F16_開始_Restore_Botton.Enabled = False
        Else
            F16_開始_Restore_Botton.Enabled = True
        End If
        'リストアエリアの製品ファイル一覧表示
        F16_リストア_MDBファイル選択.Items.Clear()
        ' Sorting is turned off while names are added, then switched on once at the end so the
        ' whole list is sorted in one pass.
        F16_リストア_MDBファイル選択.Sorted = False
        ' Names come from two helper calls, FileListMk then FileListMk_All, both with the pattern
        ' "*". An empty array adds nothing.
        Dim Fs() As System.IO.FileInfo = _
        TreeFolderView_リストア.FileListMk("*")
        Dim Ds() As System.IO.FileSystemInfo
        Dim i As Integer
        For i = 0 To Fs.Length - 1
            F16_リストア_MDBファイル選択.Items.Add(Fs(i).Name.Clone)
        Next i
        Ds = TreeFolderView_リストア.FileListMk_All("*")

        For i = 0 To Ds.Length - 1
            F16_リストア_MDBファイル選択.Items.Add(Ds(i).Name.Clone)
        Next i
        F16_リストア_MDBファイル選択.Sorted = True
    End Sub

    ' リストア内のフォルダビューの戻るボタンが押された場合の処理
    '*************************************************************************************************
    '   処理名  :   Click(F16_戻る_Restore_Botton_Click)
    '   機能    :   メニューに戻る
    '   返り値  :   なし
    '   機能説明：
    '*************************************************************************************************
    Private Sub F16_戻る_Restore_Botton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F16_戻る_Restore_Botton.Click
        If Not (Me.Owner Is Nothing) Then
            If Not (Me.Owner.IsDisposed) Then                   'Disposeされてない
                Me.Owner.Show()
            End If
        End If

        bBackButtonPushed = True

        Me.Close()

    End Sub
    ' 復元開始ボタンクリック　処理分類による各処理へ
    '*************************************************************************************************
    '   処理名  :   Click(F16_開始_Restore_Botton_Click)
    '   機能    :   リストア処理
    '   返り値  :
    '*************************************************************************************************

    Private Sub F16_開始_Restore_Botton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F16_開始_Restore_Botton.Click
        Dim Ret As Boolean

        'フォームに備わっている全てのコントロールが一時的に無効化される 
        Me.Enabled = False

        ' The guard checks the text box rather than RestoreData, and it re-enables the form before
        ' leaving.
        If F16_Select_File_Restore.Text = "" Then
            Publication.EMsg.Eco_MsgBox_Cri("リストアするフォルダが選択されていません。")
            Me.Enabled = True
            Exit Sub
        End If
        ' On success the restoration flag is raised and the form ends with DialogResult OK. On
        ' failure it stays open and is re-enabled.
        Ret = RestoreData.データ保守_リストア(Me.Handle, F16_Select_File_Restore.Text)
        If Ret = True Then
            Publication.EcoSysInfo.F01_Restoration_Flg = True
            bBackButtonPushed = True
            Me.DialogResult = System.Windows.Forms.DialogResult.OK                                          'Formを閉じて終了する
        End If

        'フォームに備わっている全てのコントロールが一時的に無効化されていたものを有効化する
        Me.Enabled = True
    End Sub
#End Region
#Region "削除処理"
    Public Sub TreeFolderView_削除_ChangeCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)
        '選択ボタン制御フラグが１の場合のみ実施 
        If load_call_flg_削除 = 0 Then
            ' Ignored until the delete tab has been set up.
            Exit Sub
        End If
        '選択されたノードのイベントが再度発生しない様にイベントを削除する。
        RemoveHandler TreeFolderView_削除.ChangeCheck, AddressOf TreeFolderView_削除_ChangeCheck
        ' Any check change enables the delete button, including an uncheck. The start handler then
        ' reports an empty selection when nothing is checked.
        F16_開始_削除_Button.Enabled = True
        ' The handler was detached just above because setting e.Node.Checked here would raise
        ' ChangeCheck again. If ParentChecked reports the parent as checked, the new check is
        ' undone. Otherwise, checking a node calls ChildCheckedChange on its children with False.
        If TreeFolderView_削除.ParentChecked(e.Node) = True Then                        '親が選択されていた場合
            e.Node.Checked = False
        Else
            If e.Node.Checked = True Then
                TreeFolderView_削除.ChildCheckedChange(e.Node.Nodes, False)
            End If
        End If
        'イベント追加
        AddHandler TreeFolderView_削除.ChangeCheck, AddressOf TreeFolderView_削除_ChangeCheck
        '選択されたノードのPath取得
        TreeFolderView_削除.Path = e.Node.FullPath
        '再表示
        F16_Tree_File_Select3.Update()
    End Sub

    Public Sub TreeFolderView_削除_Changed(ByVal SelectPath As String)

        '選択ボタン制御フラグが１の場合のみ実施 
        If load_call_flg_削除 = 0 Then
            ' Ignored until the delete tab has been set up.
            Exit Sub
        End If
        '削除開始ボタンを押せる状態にする
        F16_開始_削除_Button.Enabled = True
    End Sub
    Private Sub F16_戻る_削除_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F16_戻る_削除_Button.Click
        If Not (Me.Owner Is Nothing) Then
            If Not (Me.Owner.IsDisposed) Then                   'Disposeされてない
                Me.Owner.Show()
            End If
        End If

        bBackButtonPushed = True
        Me.Close()

    End Sub
    ''' <summary>
    ''' Deletion is driven by the checked node paths of the delete tree, not by a folder.
    ''' </summary>
    Private Sub F16_開始_削除_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F16_開始_削除_Button.Click
        Dim SelectPath As String
        Dim ComparIf As ListComparer
        Dim ArrayGet As New ArrayList
        ' ListComparer sets the order in which the checked paths are deleted.
        ComparIf = New F16_データ保守.ListComparer
        Dim ary() As String
        Dim Result As Boolean
        Dim TagDt As Object
        Result = False
        '選択された削除パスを取得
        TreeFolderView_削除.GetCheckedNode(F16_Tree_File_Select3.Nodes, ArrayGet)
        ' Deletion needs two confirmations, OK and then Yes. Cancelling either one leaves the data
        ' and the tree unchanged.
        If ArrayGet.Count > 0 Then
            If Publication.EMsg.Eco_MsgBox_QueOKCan(Me, "選択されている製品形式データを削除します。") = System.Windows.Forms.DialogResult.OK Then
                If Publication.EMsg.Eco_MsgBox_Que(Me, "データが削除されます。よろしいですか？") = System.Windows.Forms.DialogResult.Yes Then    '初期値はNoを選択
                    ArrayGet.Sort(ComparIf)

                    ' Each path is split on backslashes, and the number of parts selects the
                    ' level. For example, "P1" deletes a product, "P1\U2" calls
                    ' 部組データ_削除("P1","U2"), and four parts reach シート個別_削除. Any other count shows a
                    ' message and the loop goes on.
                    For Each TagDt In ArrayGet
                        SelectPath = TagDt
                        '選択ノードで区別
                        ary = SelectPath.Split("\"c)   '選択されたパスを分解
                        If ary.Length = 1 Then          '製品レベル
                            DeleteData.製品データ_削除(ary(0))
                        ElseIf ary.Length = 2 Then      '部組レベル
                            DeleteData.部組データ_削除(ary(0), ary(1))
                        ElseIf ary.Length = 3 Then      'シート種別レベル
                            DeleteData.シート種別_削除(ary(0), ary(1), ary(2))
                        ElseIf ary.Length = 4 Then      'シート個別レベル
                            DeleteData.シート個別_削除(ary(0), ary(1), ary(2), ary(3))
                        Else
                            Publication.EMsg.Eco_MsgBox_Cri("該当するデータ無し。")
                        End If
                    Next
                    'フォルダビューに追加
                    RemoveHandler TreeFolderView_削除.Change, AddressOf TreeFolderView_削除_Changed

                    ' Only the Change handler is detached during the rebuild; ChangeCheck stays
                    ' attached.
                    F16_Tree_File_Select3.Nodes.Clear()
                    TreeFolderView_削除.RootPath = ""
                    AddHandler TreeFolderView_削除.Change, AddressOf TreeFolderView_削除_Changed

                    ' The import and export product trees are refreshed so the deleted data no
                    ' longer appear in them.
                    Refresh_TVNodesImport()
                    Refresh_TVNodesExport()
                    Publication.EMsg.Eco_MsgBox_Inf(Me, "削除しました。")

                    ' If ProductDateChk returns False for the product number held in Product_Data,
                    ' that number is cleared.
                    Result = DeleteData.ProductDateChk(Product_Data.Product_No)
                    If Result = False Then
                        Product_Data.Product_No = ""
                    End If
                End If
            End If
        Else
            ' Shown when no node is checked, for example after a check was undone by the parent
            ' rule.
            Publication.EMsg.Eco_MsgBox_Cri("削除する製品形式が選択されていません。")
        End If
    End Sub
#End Region
#Region "インポート処理"
    'フォルダビューのチェックが変化（押された）した場合
    Public Sub TreeFolderView_インポート_元_ChangeCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)
        '選択ボタン制御フラグが１の場合のみ実施 
        If load_call_flg_インポート = 0 Then
            ' Ignored until the import tab has been set up.
            Exit Sub
        End If
        '選択されたノードのイベントが再度発生しない様にイベントを削除する。

        RemoveHandler TreeFolderView_インポート_元.ChangeCheck, AddressOf TreeFolderView_インポート_元_ChangeCheck
        ' Same check rule as the delete tree, with the handler detached for the same reason.
        ' Instead of setting Path, the changed node becomes the tree's selected node.
        If TreeFolderView_インポート_元.ParentChecked(e.Node) = True Then                        '親が選択されていた場合
            e.Node.Checked = False
        Else
            If e.Node.Checked = True Then
                TreeFolderView_インポート_元.ChildCheckedChange(e.Node.Nodes, False)
            End If
        End If
        'イベント追加
        AddHandler TreeFolderView_インポート_元.ChangeCheck, AddressOf TreeFolderView_インポート_元_ChangeCheck

        '選択されたノードを設定
        Me.F16_Tree_インポート1_Select.SelectedNode = e.Node
        '再表示
        F16_Tree_インポート1_Select.Update()
    End Sub
    'フォルダビューの選択変更時の処理（DBのデータではなく）
    Public Sub TreeFolderView_インポート_Changed(ByVal SelectPath As String)
        Dim i_Lp As Integer

        ' The trailing backslash lets "index.txt" be appended below.
        If SelectPath.EndsWith("\") = False Then
            SelectPath = SelectPath & "\"
        End If
        '新処理
        If ImportKey = 1 Then
            '選択ボタン制御フラグが１の場合のみ実施 
            If load_call_flg_インポート <> 0 Then
                '表示用としてテキストボックスにファイルパスを設定します。
                F16_Select_File_インポート.Text = SelectPath
                'クラスにフォルダパスを設定
                ImportData.Import_Directryname = SelectPath
                ' In new mode the folder is stored only when the flag is set. The index check
                ' below runs whether or not the flag is set.
                ImportStr = SelectPath
            End If
            ' For example, "E:\Imp\" becomes "E:\Imp\index.txt".
            Dim strPath As String = SelectPath
            'Indexファイルの検索はフォルダに対してではなく、インデックステキストファイルに対して行う。
            strPath = strPath + "index.txt"
            'Indexファイルが存在した場合
            If System.IO.File.Exists(strPath) = True Then
                ' Only the first line is read, using the system default encoding, and the reader
                ' is closed straight away.
                Dim sr As New System.IO.StreamReader(strPath, System.Text.Encoding.Default)
                Dim str As String
                str = sr.ReadLine() '１行読み込み
                sr.Close()
                ' The first line passes when its second character is a comma, so "1,..." passes
                ' and "12,..." or "1" fails. A failing line leaves the source tree and the button
                ' unchanged.
                If str IsNot Nothing AndAlso str.Length >= 2 AndAlso str.Substring(1, 1) = "," Then           'DBIDがレベルを表すので、2バイト目にカンマがあれば、正式なインデックスファイルであると判断可能
                    ' Both source-tree handlers are detached while RootPath is set to the index
                    ' file and the tree is expanded. The check rules therefore do not run during
                    ' loading.
                    RemoveHandler TreeFolderView_インポート_元.ChangeCheck, AddressOf TreeFolderView_インポート_元_ChangeCheck
                    RemoveHandler TreeFolderView_インポート_元.Change, AddressOf TreeFolderView_インポート_元_Changed
                    TreeFolderView_インポート_元.RootPath = strPath
                    TreeFolderView_インポート_元.ExPandAll()
                    AddHandler TreeFolderView_インポート_元.Change, AddressOf TreeFolderView_インポート_元_Changed
                    AddHandler TreeFolderView_インポート_元.ChangeCheck, AddressOf TreeFolderView_インポート_元_ChangeCheck
                    F16_開始_インポート_Button.Enabled = True
                End If
            Else
                ' Without an index file the source tree is emptied and import is disabled.
                F16_Tree_インポート1_Select.Nodes.Clear()
                F16_開始_インポート_Button.Enabled = False
            End If
            '旧処理
        ElseIf ImportKey = 0 Then
            '選択ボタン制御フラグが１の場合のみ実施 
            If load_call_flg_インポート = 0 Then
                ' Old mode does nothing until the import tab has been set up.
                Exit Sub
            End If

            '表示用としてテキストボックスにファイルパスを設定します。
            F16_Select_File_インポート.Text = SelectPath

            'クラスにフォルダパスを設定
            ImportData.Import_Directryname = SelectPath

            ImportStr = SelectPath

            'インポートエリアの　インポート　元ファイル選択リストの表示
            F16_Import_旧データ_List.Items.Clear()

            ' Lists .txt files and then .csv files from the chosen folder. If both lists are
            ' empty, the start button is disabled.
            Dim fs() As System.IO.FileInfo = _
            TreeFolderView_インポート.FileListMk("*.txt")
            Dim fs2() As System.IO.FileInfo = _
            TreeFolderView_インポート.FileListMk("*.csv")


            If fs.Length <> 0 Or fs2.Length <> 0 Then

                F16_Import_旧データ_List.Sorted = False

                If fs.Length <> 0 Then
                    For i_Lp = 0 To fs.Length - 1
                        F16_Import_旧データ_List.Items.Add(fs(i_Lp).Name.Clone)
                    Next
                End If


                If fs2.Length <> 0 Then
                    For i_Lp = 0 To fs2.Length - 1
                        F16_Import_旧データ_List.Items.Add(fs2(i_Lp).Name.Clone)
                    Next
                End If


                F16_Import_旧データ_List.Sorted = True
                F16_開始_インポート_Button.Enabled = True

            Else
                F16_開始_インポート_Button.Enabled = False
            End If


        End If
    End Sub
    'フォルダビューのノードにチェックが付いている場合
    '*************************************************************************************************
    '   処理名  :   TreeFolderView_インポート_元_Changed
    '   機能    :   
    '   返り値  :   なし
    '*************************************************************************************************
    Public Sub TreeFolderView_インポート_元_Changed(ByVal SelectPath As String)
        '選択ボタン制御フラグが１の場合のみ実施 
        If load_call_flg_インポート = 0 Then
            ' Apart from the flag check this handler does nothing. It is still detached and
            ' reattached around source-tree reloads.
            Exit Sub
        End If
    End Sub
    'タグの付く場所の産出とタグを付ける処理
    Public Sub TreeFolderView_インポート_先_Changed(ByVal SelectPath As String)
        Dim StrSet As String
        Dim id_array() As String
        Dim StrSet_DataYYMMDD As String
        Dim StrSet_Product As String
        Dim StrSet_ProductNo As String
        Dim StrSet_Version As String

        ' Only a path of exactly six parts moves the tree. Its first four parts are joined with a
        ' trailing backslash, so "a\b\c\d\e\f" gives "a\b\c\d\". This runs before the flag check.
        id_array = SelectPath.Split("\"c)
        If id_array.Length = 6 Then
            StrSet_DataYYMMDD = id_array(0)
            StrSet_Product = id_array(1)
            StrSet_ProductNo = id_array(2)
            StrSet_Version = id_array(3)
            StrSet = StrSet_DataYYMMDD + "\" + StrSet_Product + "\" + StrSet_ProductNo + "\" + StrSet_Version + "\"
            SetTree(StrSet)
        End If

        'タグモードの時に選ばれたフォルダのIDを入手し格納処理を行う
        If load_call_flg_インポート = 0 Then
            Exit Sub
        End If

        'クラスにフォルダパスを設定
        ImportData.Import先_Path = SelectPath
    End Sub
    'Indexファイルからツリーの開きを制御
    Private Sub SetTree(ByVal SetData As String)
        ' The Change handler is detached while Path is set, so setting Path does not re-enter
        ' TreeFolderView_インポート_先_Changed. Any exception is shown in a message box.
        Try
            RemoveHandler TreeFolderView_インポート_先.Change, AddressOf TreeFolderView_インポート_先_Changed
            TreeFolderView_インポート_先.Path = SetData
            AddHandler TreeFolderView_インポート_先.Change, AddressOf TreeFolderView_インポート_先_Changed
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    '*************************************************************************************************
    '   処理名  :   Click(F16_戻る_インポート_Button_Click)
    '   機能    :   メニューへ戻る
    '   返り値  :   なし
    '*************************************************************************************************
    Private Sub F16_戻る_インポート_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F16_戻る_インポート_Button.Click
        If Not (Me.Owner Is Nothing) Then
            If Not (Me.Owner.IsDisposed) Then                   'Disposeされてない
                Me.Owner.Show()
            End If
        End If

        bBackButtonPushed = True

        Me.Close()
    End Sub
    '新旧チェック処理
    Private Sub F16_新旧_インポート_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F16_新旧_インポート_Button.Click


        '旧　=>　新
        If ImportKey = 0 Then

            'インポートエリアの　新インポート
            ImportKey = 1
            ' Switches to new mode: the checkable tree is shown in place of the file list. The
            ' button caption names the mode it would switch back to.
            F16_Tree_インポート1_Select.Visible = True
            F16_Import_旧データ_List.Visible = False
            F16_新旧_インポート_Button.Text = "旧処理"

            F16_インポート製品選択_ラベル.Text = "インポートする製品選択"


            '新　=>　旧
        ElseIf ImportKey = 1 Then

            'インポートエリアの　旧インポート
            ImportKey = 0
            ' Switches to old mode: the file list replaces the tree, and the label asks for a file
            ' instead of a product.
            F16_Tree_インポート1_Select.Visible = False
            F16_Import_旧データ_List.Visible = True
            F16_新旧_インポート_Button.Text = "新処理"

            F16_インポート製品選択_ラベル.Text = "インポートするファイルを選択"
        End If
    End Sub
    ' インポート開始ボタンクリック　処理分類による各処理へ
    Private Sub F16_開始_インポート_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F16_開始_インポート_Button.Click

        Dim NodeArray As New ArrayList

        'フォームに備わっている全てのコントロールが一時的に無効化される 
        Me.Enabled = False

        ' Declining the confirmation re-enables the form and nothing is imported.
        If Publication.EMsg.Eco_MsgBox_QueOKCan(Me, "インポート処理を実行します。" & vbCr & "よろしいですか？") <> System.Windows.Forms.DialogResult.OK Then
            Me.Enabled = True
            Exit Sub
        End If
        ' A new C16_データ保守_インポート共通 is assigned to Imp_共通 on every start.
        Imp_共通 = New C16_データ保守_インポート共通

        'インポートUNDO_チェックされたものの配列生成
        TreeFolderView_インポート_元.GetCheckedNode(F16_Tree_インポート1_Select.Nodes, NodeArray)

        ' New mode passes the checked source nodes and the form. Old mode passes only the selected
        ' list item, which is Nothing when no item is selected. On success the destination tree is
        ' rebuilt with its handler detached.
        If ImportKey = 1 Then
            If ImportData.新Import設定(NodeArray, Me) = True Then
                RemoveHandler TreeFolderView_インポート_先.Change, AddressOf TreeFolderView_インポート_先_Changed
                F16_Tree_インポート2_Select.Nodes.Clear()
                TreeFolderView_インポート_先.RootPath = ""
                TreeFolderView_インポート_先.ExPandAll()
                AddHandler TreeFolderView_インポート_先.Change, AddressOf TreeFolderView_インポート_先_Changed
            End If
        ElseIf ImportKey = 0 Then
            If ImportData.旧Import設定(F16_Import_旧データ_List.SelectedItem) = True Then
                RemoveHandler TreeFolderView_インポート_先.Change, AddressOf TreeFolderView_インポート_先_Changed
                F16_Tree_インポート2_Select.Nodes.Clear()
                TreeFolderView_インポート_先.RootPath = ""
                TreeFolderView_インポート_先.ExPandAll()
                AddHandler TreeFolderView_インポート_先.Change, AddressOf TreeFolderView_インポート_先_Changed
                ' After an old-mode import the destination path is set to this fixed string, not
                ' to a tree selection.
                ImportData.Import先_Path = "JEMAIデ－タ"
            End If
        End If

        'フォルダビューに追加
        Refresh_TVNodesDeleted()

        ' The delete and export trees are refreshed whether or not the import succeeded.
        Refresh_TVNodesExport()
        'フォームに備わっている全てのコントロールが一時的に無効化されていたものを有効化する
        Me.Enabled = True
    End Sub
#End Region
#Region "エクスポート処理"
    'フォルダビューのチェックが変化（押された）した場合
    Public Sub TreeFolderView_エクスポート_元_ChangeCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)
        '選択ボタン制御フラグが１の場合のみ実施 
        If load_call_flg_エクスポート = 0 Then
            ' Ignored until the export tab has been set up.
            Exit Sub
        End If
        '選択されたノードのイベントが再度発生しない様にイベントを削除する。
        RemoveHandler TreeFolderView_エクスポート_元.ChangeCheck, AddressOf TreeFolderView_エクスポート_元_ChangeCheck
        ' Same check rule as the delete tree. Afterwards Path follows the changed node's FullPath.
        If TreeFolderView_エクスポート_元.ParentChecked(e.Node) = True Then                        '親が選択されていた場合
            e.Node.Checked = False
        Else
            If e.Node.Checked = True Then
                TreeFolderView_エクスポート_元.ChildCheckedChange(e.Node.Nodes, False)
            End If
        End If
        'イベント追加
        AddHandler TreeFolderView_エクスポート_元.ChangeCheck, AddressOf TreeFolderView_エクスポート_元_ChangeCheck

        '選択されたノードのPath取得
        TreeFolderView_エクスポート_元.Path = e.Node.FullPath
        '再表示
        F16_Tree_エクスポート_Select.Update()

    End Sub
    Public Sub TreeFolderView_エクスポート_元_Changed(ByVal SelectPath As String)
        '選択ボタン制御フラグが１の場合のみ実施 
        If load_call_flg_エクスポート <> 1 Then
            ' Continues only when the flag equals 1, and then does nothing further.
            Exit Sub
        End If
    End Sub
    'フォルダビュー_先の選択
    Public Sub TreeFolderView_エクスポート_Changed(ByVal SelectPath As String)
        '選択ボタン制御フラグが１の場合のみ実施 
        If load_call_flg_エクスポート = 0 Then
            ' Ignored until the export tab has been set up.
            Exit Sub
        End If

        ' The trailing backslash keeps ExportStr in the same form as the other stored folder
        ' paths.
        If SelectPath.EndsWith("\") = False Then
            SelectPath = SelectPath & "\"
        End If

        '表示用としてテキストボックスにファイルパスを設定します。
        F16_Select_File_エクスポート.Text = SelectPath

        'クラスにフォルダパスを設定
        ExportData.Export_Directryname = SelectPath
        ' ExportStr seeds the export worker and tree the next time the export tab is set up.
        ExportStr = SelectPath
    End Sub

    '*************************************************************************************************
    '   処理名  :   Click(F16_戻る_エクスポート_Button_Click)
    '   機能    :   戻るボタンクリック
    '   返り値  :   なし
    '*************************************************************************************************
    Private Sub F16_戻る_エクスポート_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F16_戻る_エクスポート_Button.Click
        If Not (Me.Owner Is Nothing) Then
            If Not (Me.Owner.IsDisposed) Then                   'Disposeされてない
                Me.Owner.Show()
            End If
        End If

        bBackButtonPushed = True

        Me.Close()
    End Sub

#End Region
End Class
