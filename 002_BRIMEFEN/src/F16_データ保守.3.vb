' Runs the export side of the maintenance form and keeps its folder trees in sync. An export takes
' the checked product nodes, prunes them by their backslash-separated segments and asks for
' confirmation. When the pre-check finds name clashes it also asks for overwrite permission, then
' runs the export behind a wait dialog. Afterwards the export folder view is pointed at the target
' and the backup, restore and import views are rebuilt. Each rebuild detaches the view's handler,
' clears its nodes and root, reattaches the handler, then sets Path. Closing is refused until
' bBackButtonPushed is True.
Partial Public Class F16_データ保守
    Inherits System.Windows.Forms.Form

    '保守メニューコントロールのプロパティ文字列

    Public WithEvents F16_Tree_File_Select2 As System.Windows.Forms.TreeView
    Public WithEvents F16_Tree_File_Select3 As System.Windows.Forms.TreeView
    Public WithEvents F16_Tree_File_Select4 As System.Windows.Forms.TreeView
    ''' <summary>
    ''' Node tree cleared by Refresh_TVNodesImport when the import destination view is reset.
    ''' </summary>
    Public WithEvents F16_Tree_インポート2_Select As System.Windows.Forms.TreeView
    ''' <summary>
    ''' Node tree cleared whenever the export folder view is reset, both here and in
    ''' Refresh_TVFolderExport.
    ''' </summary>
    Public WithEvents F16_Tree_File_Select5 As System.Windows.Forms.TreeView
    ''' <summary>
    ''' Tree whose checked nodes, read through TreeFolderView_エクスポート_元, decide what is exported.
    ''' </summary>
    Public WithEvents F16_Tree_エクスポート_Select As System.Windows.Forms.TreeView


    ''' <summary>
    ''' Opens the new-folder dialog seeded with the export directory, creates the chosen folder on
    ''' OK, points the export folder view at it and rebuilds the other three folder views.
    ''' </summary>
    Private Sub F16新規_エクスポート_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F16新規_エクスポート_Button.Click

        Dim 新規_F As New F16_新規フォルダ作成

        ' The form stays disabled for the whole dialog round trip and is re-enabled only at the
        ' end.
        Me.Enabled = False

        ' Makes the seed path directory-shaped, e.g. "D:\out" becomes "D:\out\"; the stored value
        ' itself is changed, so later exports see the trailing separator too.
        If ExportData.Export_Directryname.EndsWith("\") = False Then
            ExportData.Export_Directryname = ExportData.Export_Directryname & "\"
        End If

        新規_F.now_folder = ExportData.Export_Directryname
        新規_F.ShowDialog(Me)
        If 新規_F.Button_kind = "Ok_Button" Then
            ' CreateDirectory also creates any missing parent folders and does nothing if the
            ' folder already exists.
            System.IO.Directory.CreateDirectory(新規_F.結果フォルダ名称)
            EMsg.Eco_MsgBox_Inf(Me, "フォルダを作成しました。")

            'イベントハンドラーを削除する
            RemoveHandler TreeFolderView_エクスポート.Change, AddressOf TreeFolderView_エクスポート_Changed
            F16_Tree_File_Select5.Nodes.Clear()
            TreeFolderView_エクスポート.RootPath = ""

            'イベントハンドラーを追加する
            AddHandler TreeFolderView_エクスポート.Change, AddressOf TreeFolderView_エクスポート_Changed

            ' Set only after the handler is reattached, so the handler can react to this
            ' navigation.
            TreeFolderView_エクスポート.Path = 新規_F.結果フォルダ名称

            Refresh_TVFolderBackup()
            Refresh_TVFolderRestore()
            Refresh_TVFolderImport()
        End If
        ' Runs on the cancel path too, so the text box receives whatever 結果フォルダ名称 holds then.
        F16_Select_File_エクスポート.Text = 新規_F.結果フォルダ名称
        新規_F.Dispose()
        新規_F = Nothing
        Me.Enabled = True

    End Sub

    ''' <summary>
    ''' Export flow: collect the checked nodes, validate them, prune them with チェック項目データ_厳選,
    ''' confirm, pre-check for name clashes, run the export, report, then reset the export view to
    ''' the export directory and rebuild the other views.
    ''' </summary>
    Private Sub F16_開始_エクスポート_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F16_開始_エクスポート_Button.Click
        Dim ret As Integer
        Dim WaitDialog2 As New WaitDialog2

        Dim WaitDialog_Flg As Boolean = True
        Me.Enabled = False
        データチェック = New C16_データ保守_Excチェック
        '製品を選択
        Dim チェック項目list As New ArrayList

        If ExportData.Export_Directryname.EndsWith("\") = False Then
            ExportData.Export_Directryname = ExportData.Export_Directryname & "\"
        End If


        '選択された子ノードを取得する
        Me.TreeFolderView_エクスポート_元.GetCheckedNode(Me.F16_Tree_エクスポート_Select.Nodes, チェック項目list)

        ' Every early exit below re-enables the form itself, because the enable at the end is
        ' never reached.
        If チェック項目list.Count = 0 Then
            EMsg.Eco_MsgBox_Cri("エクスポートする製品を選択してください。")
            Me.Enabled = True
            Exit Sub
        End If

        If F16_Select_File_エクスポート.Text = "" Then
            EMsg.Eco_MsgBox_Cri("フォルダを選択してください。")
            Me.Enabled = True
            Exit Sub
        End If

        チェック項目データ_厳選(チェック項目list)

        ' Pruning has already rewritten the list, so cancelling here discards that work with no
        ' side effects on disk.
        If EMsg.Eco_MsgBox_QueOKCan(Me, "エクスポート処理を行います。") <> DialogResult.OK Then
            Me.Enabled = True
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor

        ' The pre-check's result picks the branch: 0 means no clash, 1 means one same-named item
        ' and any other value means several. The same value is then passed into the export call.
        ret = データチェック.エクスポート_項目別処理(チェック項目list, ExportData.Export_Directryname)

        If ret = 0 Then
            WaitDialog2.Text = "エクスポート実行中"
            WaitDialog2.表示.Text = "エクスポート処理を行っております・・・・"
            WaitDialog2.Show()
            ' Lets the wait dialog paint before the blocking export call starts.
            Application.DoEvents()
            WaitDialog_Flg = ExportData.エクスポート_項目別処理(チェック項目list, ExportData.Export_Directryname, ret)
        ElseIf ret = 1 Then
            If EMsg.Eco_MsgBox_QueOKCan(Me, "同じ名称のデータが１件見つかりました。上書きしますか？") = DialogResult.OK Then
                WaitDialog2.Text = "エクスポート実行中"
                WaitDialog2.表示.Text = "エクスポート処理を行っております・・・・"
                WaitDialog2.Show()
                Application.DoEvents()
                WaitDialog_Flg = ExportData.エクスポート_項目別処理(チェック項目list, ExportData.Export_Directryname, ret)
            Else
                EMsg.Eco_MsgBox_Inf(Me, "出力先ファイルを変更してください。")
                Me.Enabled = True
                Exit Sub
            End If

        Else
            ' Reached for every ret other than 0 and 1.
            If EMsg.Eco_MsgBox_QueOKCan(Me, "同じ名称のデータが複数件見つかりました。上書きしますか？") = DialogResult.OK Then
                WaitDialog2.Text = "エクスポート実行中"
                WaitDialog2.表示.Text = "エクスポート処理を行っております・・・・"
                WaitDialog2.Show()
                Application.DoEvents()
                WaitDialog_Flg = ExportData.エクスポート_項目別処理(チェック項目list, ExportData.Export_Directryname, ret)
            Else
                EMsg.Eco_MsgBox_Inf(Me, "出力先ファイルを変更してください。")
                Me.Enabled = True
                Exit Sub
            End If

        End If

        WaitDialog2.Hide()
        WaitDialog2.Dispose()
        Application.DoEvents()
        ' Brings this form back to the front after the modeless wait dialog is closed.
        Activate()
        Cursor.Current = Cursors.Default

        ' WaitDialog_Flg holds the export result on every path that runs the export, including a
        ' plain export (ret = 0).
        If WaitDialog_Flg = True Then
            EMsg.Eco_MsgBox_Inf(Me, "エクスポート処理が正常終了しました。")
        End If


        'イベントハンドラーを削除する
        RemoveHandler TreeFolderView_エクスポート.Change, AddressOf TreeFolderView_エクスポート_Changed
        ' Same reset sequence as Refresh_TVFolderExport, but it navigates to Export_Directryname
        ' instead of ExportStr.
        F16_Tree_File_Select5.Nodes.Clear()
        TreeFolderView_エクスポート.RootPath = ""

        'イベントハンドラーを追加する
        AddHandler TreeFolderView_エクスポート.Change, AddressOf TreeFolderView_エクスポート_Changed

        TreeFolderView_エクスポート.Path = ExportData.Export_Directryname

        Refresh_TVFolderBackup()
        Refresh_TVFolderRestore()
        Refresh_TVFolderImport()

        Me.Enabled = True

    End Sub

    ''' <summary>
    ''' Rebuilds the caller's list in place. First it groups the items by their first segment, then
    ''' it keeps a subset of each group. For example, a group holding only "B\X", "B\X\Y", "B\Z" and
    ''' "B\X\Y\W", in sorted order, keeps "B\X", then "B\X\Y" (its third segment differs from the
    ''' empty ikeystr), then "B\Z" (new second segment). "B\X\Y\W" is dropped because both of its
    ''' middle segments equal the last ones seen.
    ''' </summary>
    Private Sub チェック項目データ_厳選(ByRef チェック項目list As ArrayList)
        Dim i, ii, ct As Integer
        Dim keystr, ikeystr As String
        Dim list As ArrayList
        Dim strArr() As String

        Dim Ht As New Hashtable
        Dim SubList As ArrayList
        Dim sLevel_Max As Integer
        Dim keystr2, ikeystr2 As String

        ''注の項目作成
        For i = 0 To チェック項目list.Count - 1
            ' The first pass only fixes the set of first-segment keys; the values it stores are
            ' replaced in the second pass.
            strArr = Split(チェック項目list(i), "\")
            'キーを基に、データの追加
            Ht.Item(strArr(0)) = チェック項目list(i)
        Next

        ' Keys is a live view of the table, but later writes only replace values of existing keys,
        ' so the key set stays the same.
        Dim Keys As ICollection = Ht.Keys

        チェック項目list.Sort()

        ' Sorting makes items with the same first segment adjacent, which the group switch below
        ' relies on, since it compares only with the previous key.
        For i = 0 To チェック項目list.Count - 1

            strArr = Split(チェック項目list(i), "\")
            Ht.Item(strArr(0)) = SubList

            If keystr2 <> strArr(0) Then
                SubList = New ArrayList
                SubList.Add(チェック項目list(i))
                Ht.Item(strArr(0)) = SubList
                keystr2 = strArr(0)
            Else
                SubList.Add(チェック項目list(i))
            End If


        Next
        チェック項目list.Clear()

        Dim k As String
        ' Groups are visited in Hashtable key order, not in sorted order.
        For Each k In Keys
            SubList = New ArrayList
            SubList = Ht.Item(k)

            sLevel_Max = 5
            ikeystr = ""
            keystr = ""
            ct = 0
            For ii = 0 To SubList.Count - 1

                strArr = Split(SubList(ii), "\")


                ' A lone key such as "A" sorts ahead of "A\..." entries, so checking it keeps only
                ' "A" and skips the rest of that group.
                If strArr.Length = CDbl("1") Then

                    'キーが異なればList作成

                    チェック項目list.Add(SubList(ii))
                    Exit For

                Else
                    If strArr.Length = CDbl("2") Then
                        'キーが異なればList作成
                        If keystr <> strArr(1) Then
                            チェック項目list.Add(SubList(ii))
                            ' keystr is updated only for two-segment items, and ikeystr only for
                            ' three-segment items.
                            keystr = strArr(1)
                            strArr = Split(チェック項目list(ct), "\")  '一つ前のキーに戻す
                            sLevel_Max = strArr.Length
                            ct = ct + 1
                        End If
                    ElseIf strArr.Length = CDbl("3") Then
                        'キーが異なればList作成
                        If keystr <> strArr(1) Or ikeystr <> strArr(2) Then
                            チェック項目list.Add(SubList(ii))
                            ikeystr = strArr(2)
                            strArr = Split(チェック項目list(ct), "\")
                            sLevel_Max = strArr.Length
                            ct = ct + 1
                        End If
                    ElseIf strArr.Length = CDbl("4") Then
                        'キーが異なればList作成
                        If keystr <> strArr(1) And ikeystr <> strArr(2) Then
                            チェック項目list.Add(SubList(ii))
                            strArr = Split(チェック項目list(ct), "\")
                            sLevel_Max = strArr.Length
                            ct = ct + 1
                        End If
                    End If
                End If

            Next
        Next



    End Sub

    ''' <summary>
    ''' Shows the help dialog modally and disposes it once it is closed.
    ''' </summary>
    Private Sub BTN_HELP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_HELP.Click
        Dim Dlg As F16_インポートHELP = Nothing

        If Dlg Is Nothing OrElse Dlg.IsDisposed Then
            Dlg = New F16_インポートHELP
        End If

        Dlg.ShowDialog(Me)
        Dlg.Dispose()
        Dlg = Nothing
    End Sub

#Region "ツリーリフレッシュメソッド"


    ''' <summary>
    ''' Rebuilds the backup folder view. If the stored backup directory no longer exists, it is
    ''' first replaced with its nearest existing ancestor and written back, so later refreshes start
    ''' from there.
    ''' </summary>
    Private Sub Refresh_TVFolderBackup()
        If IsNothing(TreeFolderView_バックアップ) Then Exit Sub

        'イベントハンドラーを削除する
        RemoveHandler TreeFolderView_バックアップ.Change, AddressOf TreeFolderView_バックアップ_Changed
        F16_Tree_File_Select.Nodes.Clear()
        TreeFolderView_バックアップ.RootPath = ""

        'イベントハンドラーを追加する
        AddHandler TreeFolderView_バックアップ.Change, AddressOf TreeFolderView_バックアップ_Changed

        ' For example, with "D:\bk\old\" missing and "D:\bk" present, BackUp_Directryname becomes
        ' "D:\bk\".
        If System.IO.Directory.Exists(BackupData.BackUp_Directryname) = False Then
            BackupData.BackUp_Directryname = SearchExistsDir(BackupData.BackUp_Directryname)
        End If
        TreeFolderView_バックアップ.Path = BackupData.BackUp_Directryname

    End Sub

    ''' <summary>
    ''' Same rebuild for the restore view, with Restorestr as the remembered path.
    ''' </summary>
    Private Sub Refresh_TVFolderRestore()
        If IsNothing(TreeFolderView_リストア) Then Exit Sub

        'イベントハンドラーを削除する
        RemoveHandler TreeFolderView_リストア.Change, AddressOf TreeFolderView_リストア_Changed
        F16_Tree_File_Select2.Nodes.Clear()
        TreeFolderView_リストア.RootPath = ""

        'イベントハンドラーを追加する
        AddHandler TreeFolderView_リストア.Change, AddressOf TreeFolderView_リストア_Changed

        If System.IO.Directory.Exists(Restorestr) = False Then
            Restorestr = SearchExistsDir(Restorestr)
        End If
        TreeFolderView_リストア.Path = Restorestr

    End Sub

    ''' <summary>
    ''' Same rebuild for the import folder view, with ImportStr as the remembered path.
    ''' </summary>
    Private Sub Refresh_TVFolderImport()

        If IsNothing(TreeFolderView_インポート) Then Exit Sub

        'イベントハンドラーを削除する
        RemoveHandler TreeFolderView_インポート.Change, AddressOf TreeFolderView_インポート_Changed
        F16_Tree_File_Select4.Nodes.Clear()
        TreeFolderView_インポート.RootPath = ""

        'イベントハンドラーを追加する
        AddHandler TreeFolderView_インポート.Change, AddressOf TreeFolderView_インポート_Changed

        If System.IO.Directory.Exists(ImportStr) = False Then
            ImportStr = SearchExistsDir(ImportStr)
        End If
        TreeFolderView_インポート.Path = ImportStr

    End Sub


    ''' <summary>
    ''' Same rebuild for the export folder view, with ExportStr as the remembered path.
    ''' </summary>
    Private Sub Refresh_TVFolderExport()

        If IsNothing(TreeFolderView_エクスポート) Then Exit Sub

        'イベントハンドラーを削除する
        RemoveHandler TreeFolderView_エクスポート.Change, AddressOf TreeFolderView_エクスポート_Changed
        F16_Tree_File_Select5.Nodes.Clear()
        TreeFolderView_エクスポート.RootPath = ""

        'イベントハンドラーを追加する
        AddHandler TreeFolderView_エクスポート.Change, AddressOf TreeFolderView_エクスポート_Changed


        If System.IO.Directory.Exists(ExportStr) = False Then
            ExportStr = SearchExistsDir(ExportStr)
        End If

        TreeFolderView_エクスポート.Path = ExportStr
    End Sub
    ''' <summary>
    ''' Returns sPath if it exists, otherwise the nearest existing prefix with a trailing separator.
    ''' Example: "C:\a\b\" with b missing splits into 4 parts, the loop starts at n = 3, and the
    ''' result is "C:\a\". If no prefix exists, the root of the startup drive is returned.
    ''' </summary>
    Private Function SearchExistsDir(ByVal sPath As String) As String
        Dim strSeparator As Char = System.IO.Path.DirectorySeparatorChar
        Dim strArr() As String = sPath.Split(strSeparator)

        '初期指定されたパスが存在している場合、それを返す
        If System.IO.Directory.Exists(sPath) = True Then
            Return sPath
        End If


        '初期指定されたパスが存在していない場合
        For n As Integer = strArr.Length - 1 To 0 Step -1

            ' Joins only the first n parts, so each pass drops one more trailing segment.
            Dim strTmp As String = String.Join(strSeparator, strArr, 0, n)

            If System.IO.Directory.Exists(strTmp) = True Then
                Return strTmp & strSeparator
            End If
        Next

        '親フォルダを確定できない(ドライブ直下のファイル?)場合
        Return System.IO.Path.GetPathRoot(System.Windows.Forms.Application.StartupPath)
    End Function

    ''' <summary>
    ''' Reset-only refreshes like this one clear the view and its root but never set a Path.
    ''' </summary>
    Private Sub Refresh_TVNodesDeleted()

        If IsNothing(TreeFolderView_削除) Then Exit Sub

        'イベントハンドラーを削除する
        RemoveHandler TreeFolderView_削除.Change, AddressOf TreeFolderView_削除_Changed
        F16_Tree_File_Select3.Nodes.Clear()
        TreeFolderView_削除.RootPath = ""

        'イベントハンドラーを追加する
        AddHandler TreeFolderView_削除.Change, AddressOf TreeFolderView_削除_Changed

    End Sub


    Private Sub Refresh_TVNodesImport()

        If IsNothing(TreeFolderView_インポート_先) Then Exit Sub

        'イベントハンドラーを削除する
        RemoveHandler TreeFolderView_インポート_先.Change, AddressOf TreeFolderView_インポート_先_Changed
        F16_Tree_インポート2_Select.Nodes.Clear()
        TreeFolderView_インポート_先.RootPath = ""
        ' Expands the view right after its root is cleared, while the handler is still detached.
        TreeFolderView_インポート_先.ExPandAll()

        'イベントハンドラーを追加する
        AddHandler TreeFolderView_インポート_先.Change, AddressOf TreeFolderView_インポート_先_Changed

    End Sub

    ''' <summary>
    ''' Reattaches a ChangeCheck handler rather than a Change handler, because this tree is driven
    ''' by check state.
    ''' </summary>
    Private Sub Refresh_TVNodesExport()

        If IsNothing(TreeFolderView_エクスポート_元) Then Exit Sub

        'イベントハンドラーを削除する
        RemoveHandler TreeFolderView_エクスポート_元.ChangeCheck, AddressOf TreeFolderView_エクスポート_元_ChangeCheck
        F16_Tree_エクスポート_Select.Nodes.Clear()
        TreeFolderView_エクスポート_元.RootPath = ""

        'イベントハンドラーを追加する
        AddHandler TreeFolderView_エクスポート_元.ChangeCheck, AddressOf TreeFolderView_エクスポート_元_ChangeCheck
    End Sub


#End Region


    ''' <summary>
    ''' Compares items as strings in reverse, so a sort with it puts "b" before "a".
    ''' </summary>
    Private Class ListComparer
        Inherits Object
        Implements IComparer

        'ソートに使われる IComparer インターフェイス
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
                Implements IComparer.Compare

            If CStr(x) > CStr(y) Then
                Return -1
            ElseIf CStr(x) < CStr(y) Then
                Return 1
            Else
                Return 0
            End If
        End Function

    End Class
    '----------------------------------------------------------------------------------------------------
    '   概要    @保守のすべてに共通している最後のボタン終了操作不良対策
    '   備考    F16_データ保守が閉じる前のイベントを使用してBAckButtonPushedフラグが立っていなければ終了操作をキャンセルする。
    '----------------------------------------------------------------------------------------------------
    Private Sub F16_データ保守_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' The flag is only read here, so once it is True every later close goes through.
        If bBackButtonPushed = False Then e.Cancel = True
    End Sub
End Class
