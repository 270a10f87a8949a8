' Builds a five-level selection tree inside a TreeView supplied by the caller. The levels are a
' fixed root, product names, the parts of a product, six fixed category names, and the sheet names
' of a category. The product, part and sheet levels are read through ADODB recordsets when their
' parent is first expanded. Every node carries a backslash-terminated path key, and
' AddDirectoryNodes chooses what to load by counting the segments that key splits into. An
' unloaded node holds one dummy child so its plus sign shows: BeforeExpand replaces it with real
' children, and AfterCollapse puts it back, so each expansion queries again. Nothing appears until
' RootPath is set or Create is called; after that, selection and check changes report the current
' path through the Change event.
Imports ADODB
Public Class インポート製品選択
    ''' <summary>
    ''' TreeNode with an extra Key holding the full backslash-terminated path, while Text holds only
    ''' the last segment shown to the user. Every node this class adds is of this type, which the
    ''' For Each loops rely on when they type their loop variable as FolderTreeNode.
    ''' </summary>
    Private Class FolderTreeNode
        Inherits System.Windows.Forms.TreeNode

        ''' <summary>
        ''' ノードの識別キー
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Key() As String
            Get
                Return mKey
            End Get
            Set(ByVal Value As String)
                mKey = Value
            End Set
        End Property
        Private mKey As String

    End Class
#Region " 変数 "

    ''' <summary>
    ''' Created in the constructor with 32-bit colour depth and exposed through ImageList; the Path
    ''' setter returns early if it is Nothing.
    ''' </summary>
    Private WithEvents mctlImageList As System.Windows.Forms.ImageList
    ''' <summary>
    ''' Raised from AfterSelect and AfterCheck with mstrPath. For a check change this is the key of
    ''' the currently selected node, not of the node whose box was ticked.
    ''' </summary>
    Public Event Change(ByVal strPath As String)

    ''' <summary>
    ''' The control this class drives; WithEvents lets the handlers below respond to its expand,
    ''' collapse, select and check events.
    ''' </summary>
    Private WithEvents mctlTreeView As System.Windows.Forms.TreeView

    ''' <summary>
    ''' Text of the placeholder child that marks a node whose real children are not loaded yet.
    ''' BeforeExpand, the Path setter and GetCheckedNode all recognise the placeholder by comparing
    ''' against this text.
    ''' </summary>
    Private Const conDummyName As String = "\\DUMMY\\"

    ''' <summary>
    ''' Current path key, written both by the Path setter and by BeforeSelect, so after a selection
    ''' it equals the selected node's Key, backslash included.
    ''' </summary>
    Private mstrPath As String = String.Empty
    ''' <summary>
    ''' Only stored and returned; Create takes its root names from Topリスト作成, not from this value.
    ''' </summary>
    Private mstrRootPath As String = String.Empty
    Private mstrImageListKeys() As String

    ''' <summary>
    ''' Gate for ShowErrMsg so that a burst of failures shows one message. ShowErrMsg clears it
    ''' after showing, Create clears it while nodes are removed, and the select and check handlers
    ''' set it again.
    ''' </summary>
    Private mflgErrMsgShow As Boolean = False

#End Region

#Region " コンストラクタ "

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="TreeView">ブラウザに使用するTreeView</param>
    ''' <param name="Check_mode">CheckBoxesモード</param>
    ''' <remarks></remarks>
    Public Sub New(ByRef TreeView As System.Windows.Forms.TreeView, Optional ByVal Check_mode As Boolean = False)

        'フォルダツリーを構築
        Me.mctlTreeView = TreeView


        'CheckBoxes指定済
        mctlTreeView.Nodes.Clear()
        ' The tree is cleared and styled here but stays empty until RootPath is set or Create is
        ' called.
        With mctlTreeView
            .ShowLines = True            '表示
            .ShowPlusMinus = True
            .ShowRootLines = True
            .Indent = 16
            .LabelEdit = False
            .HideSelection = False       '非選択でも色を付ける
            ' Check boxes appear only in this mode; GetCheckedNode adds nothing to its list when
            ' they are off.
            .CheckBoxes = Check_mode
        End With

        'イメージリストを構築
        Me.mctlImageList = New System.Windows.Forms.ImageList
        With mctlImageList
            .ColorDepth = Windows.Forms.ColorDepth.Depth32Bit
        End With

        'エラーメッセージ表示を有効にする
        mflgErrMsgShow = True
    End Sub

#End Region

#Region " プロパティ "

    ''' <summary>
    ''' 関連付けられているTreeViewコントロール
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property TreeView() As TreeView
        Get
            Return mctlTreeView
        End Get
    End Property

    ''' <summary>
    ''' 関連付けられているImageListコントロール
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ImageList() As ImageList
        Get
            Return mctlImageList
        End Get
    End Property

    ''' <summary>
    ''' デフォルトパス
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Path() As String
        Get
            ' Reflects the last selection as well as the last assignment, because BeforeSelect
            ' overwrites mstrPath.
            Return mstrPath
        End Get
        Set(ByVal Value As String)
            Dim mNode As FolderTreeNode = Nothing
            Dim mNode2 As FolderTreeNode = Nothing
            Dim Node3 As FolderTreeNode = Nothing
            Dim elemText As String
            Dim element As String

            ' Walks the path one segment at a time from the root, loading each level on the way,
            ' and selects the node whose key equals the whole path. Example: "JEMAIデータ\A" becomes
            ' "JEMAIデータ\A\" and splits into JEMAIデータ, A and an empty segment. The first pass
            ' matches the root; the second loads the root's products and selects the one keyed
            ' "JEMAIデータ\A\"; the empty segment ends the loop. If a segment finds no match, mNode
            ' stays on the last match, no later segment can match, and the selection is left
            ' unchanged.
            Me.mctlTreeView.BeginUpdate()
            'TreeView存在チェック
            If Me.mctlTreeView Is Nothing Then Return
            If Me.mctlImageList Is Nothing Then Return

            ' Trimmed and backslash-terminated so it can equal a node key, since AddAllDriveNode
            ' and AddDirectoryNodes always end keys with a backslash.
            Value = Trim(Value)
            If Not Value.EndsWith("\") Then Value &= "\"
            '変数へセット
            Me.mstrPath = Value

            'Pathをディレクトリごとに分割し、順次ノードの選択を行う
            Dim dirs As String() = Split(Value, "\")
            elemText = ""

            For Each element In dirs
                ' The trailing backslash leaves an empty last segment, which ends the walk. An
                ' empty segment in the middle, such as one from a doubled backslash, ends it
                ' early.
                If element = String.Empty Then Exit For
                elemText &= element & "\"

                If mNode Is Nothing Then
                    'ルートレベルからの選択
                    '一致するものを検索してセット
                    For Each Node3 In Me.mctlTreeView.Nodes

                        ' Both sides are upper-cased, so matching ignores case. elemText is the
                        ' path accumulated so far, so it can only match a key at the same depth.
                        If Node3.Key.ToUpper() = elemText.ToUpper Then
                            '一致するものを検索してセット
                            mNode = Node3
                            ' Only the node whose key is the full path is selected; an
                            ' intermediate match just becomes the parent searched for the next
                            ' segment.
                            If Node3.Key.ToUpper() = Value.ToUpper() Then
                                Me.mctlTreeView.SelectedNode = Node3
                            End If
                            Exit For
                        End If
                    Next Node3
                Else
                    '下位階層の選択
                    'TreeNodeCollectionでは、GetNodeCountの結果が0にならない
                    If mNode.GetNodeCount(True) > 0 Then
                        'ダミーノードであれば、削除してからディレクトリを展開
                        If String.Compare(mNode.FirstNode.Text, conDummyName, True) = 0 Then
                            ' Loads the level the same way BeforeExpand does, so a path can be
                            ' selected in a branch the user has never opened.
                            mNode.Nodes.Clear()
                            AddDirectoryNodes(mNode, mNode.Key)
                        End If
                    End If

                    '一致するものを検索してセット
                    For Each mNode2 In mNode.Nodes
                        If mNode2.Key.ToUpper = elemText.ToUpper Then
                            '一致するものを検索してセット
                            mNode = mNode2
                            If mNode2.Key.ToUpper() = Value.ToUpper() Then
                                Me.mctlTreeView.SelectedNode = mNode2
                            End If
                            Exit For
                        End If
                    Next mNode2
                End If
            Next element

            Me.mctlTreeView.EndUpdate()
            Me.mctlTreeView.Update()
        End Set
    End Property

    ''' <summary>
    ''' ルートパス
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>ルートパスをセットした時点でフォルダツリーを生成する</remarks>
    Public Property RootPath() As String
        Get
            Return mstrRootPath
        End Get
        Set(ByVal Value As String)
            ' Stores the trimmed value and rebuilds the whole tree. Every loaded level and any
            ' check marks are discarded each time this is set.
            Value = Trim(Value)
            Me.mstrRootPath = Value
            Me.Create()
        End Set
    End Property
#End Region

#Region " チェックされている項目を返す　"
    ''' <summary>
    ''' Recursively appends to r the FullPath of every checked node under n, each parent before its
    ''' children. FullPath is built from node Text joined by the tree's PathSeparator, not from Key,
    ''' so it has no trailing backslash. Only loaded children are visited; because AfterCollapse
    ''' replaces the children of a collapsed node with a dummy, check marks inside a collapsed
    ''' branch are not reported.
    ''' </summary>
    Public Function GetCheckedNode(ByRef n As Windows.Forms.TreeNodeCollection, ByRef r As ArrayList)
        Dim chN As System.Windows.Forms.TreeNode
        Dim chNc As System.Windows.Forms.TreeNodeCollection
        If mctlTreeView.CheckBoxes = True Then
            For Each chN In n

                ' Placeholders are neither reported nor descended into.
                If chN.Text <> conDummyName Then

                    If chN.Checked = True Then

                        r.Add(chN.FullPath)

                    End If

                    If Not IsNothing(chN.Nodes) Then
                        chNc = chN.Nodes
                        GetCheckedNode(chNc, r)
                    End If

                End If

            Next
        End If
    End Function
#End Region

#Region " デバッグ "
    ''' <summary>
    ''' Expands nodes through the control, which raises BeforeExpand for each node it expands and so
    ''' loads that level from the database.
    ''' </summary>
    Public Function ExPandAll()
        mctlTreeView.BeginUpdate()
        mctlTreeView.ExpandAll()
        mctlTreeView.EndUpdate()

        If Not IsNothing(mctlTreeView.Nodes) Then
            mctlTreeView.SelectedNode = Nothing
            ' Clearing first makes the assignment a real change, so BeforeSelect and AfterSelect
            ' fire even when the first root was already selected. Item(0) raises an error on an
            ' empty tree.
            mctlTreeView.SelectedNode = mctlTreeView.Nodes.Item(0)
        End If
    End Function
#End Region

#Region " ルートパスのlistを取得する関数をここに作る "

    ''' <summary>
    ''' フォルダツリーを生成する
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Sub Create()

        'フォルダツリーを生成する
        If mctlTreeView Is Nothing Then Exit Sub

        'ツリービューを全ノードクリア
        '一時的にエラーメッセージの表示を抑止
        mflgErrMsgShow = False
        ' Keeps ShowErrMsg silent while the nodes are removed; the flag is turned back on straight
        ' after.
        mctlTreeView.Nodes.Clear()
        mflgErrMsgShow = True
        mctlTreeView.ShowRootLines = True


        ' Topリスト作成 returns one fixed name; each name becomes a root with its own dummy child.
        Dim arrRoot As String() = Topリスト作成()

        If Not IsNothing(arrRoot) Then
            'Topリストができている

            For Each pathName As String In arrRoot

                'Create時ルートパス全表示
                '全てのノードを追加
                AddAllDriveNode(pathName)
            Next

            Try
                ' Clear left nothing selected, so this selects the first root. That fires
                ' BeforeSelect and AfterSelect, setting mstrPath to the root key and raising
                ' Change. The Try swallows the error that Item(0) raises when no root was added.
                If Me.mctlTreeView.SelectedNode Is Nothing Then
                    'ノードの初期ポインタ設定
                    mctlTreeView.SelectedNode = mctlTreeView.Nodes.Item(0)
                End If

            Catch ex As Exception

            End Try

        End If

    End Sub


    ''' <summary>
    ''' 指定されたドライブノードを追加する
    ''' </summary>
    ''' <param name="strDrive"></param>
    ''' <remarks></remarks>
    ''' <history>2004/04/08 Create</history>
    Private Sub AddAllDriveNode(ByRef strDrive As String)

        ' Adds one root: Text is the name as given, and Key is the name with a trailing backslash,
        ' so "JEMAIデータ" gets "JEMAIデータ\", which splits into two segments and therefore loads
        ' products. color_knd is never assigned, so both image indexes are 0.
        Dim color_knd As Integer
        Dim mNode As FolderTreeNode
        mNode = New FolderTreeNode

        'ノードの画像を決める
        With mNode
            .Text = strDrive
            .Key = strDrive
            If Not .Key.EndsWith("\") Then .Key &= "\" 'キーの最後には必ず\をつける
            .ImageIndex = color_knd      'ノードの基本画像を指定
            .SelectedImageIndex = color_knd  'ノード選択時の画像を指定
        End With

        'ダミーノードの追加
        AddDummyNode(mNode, strDrive)
        'ツリービューにノード追加
        mctlTreeView.Nodes.Add(mNode)

    End Sub

    ''' <summary>
    ''' ルートノードを追加する
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>2004/04/02 add</history>
    Private Sub AddRootNode(ByVal strRootPathName As String)

        ' Builds a root exactly as AddAllDriveNode does: the same key rule, image index 0 and a
        ' dummy child.
        Dim color_knd As Integer
        Dim mNode As FolderTreeNode
        mNode = New FolderTreeNode

        'ノードの画像を決める
        With mNode
            .Text = strRootPathName
            .Key = strRootPathName
            If Not .Key.EndsWith("\") Then .Key &= "\" 'キーの最後には必ず\をつける
            .ImageIndex = color_knd      'ノードの基本画像を指定
            .SelectedImageIndex = color_knd  'ノード選択時の画像を指定

        End With

        'ダミーノードの追加
        AddDummyNode(mNode, strRootPathName)
        'ツリービューにノード追加
        mctlTreeView.Nodes.Add(mNode)

    End Sub

    ''' <summary>
    ''' ダミーノードを追加する
    ''' </summary>
    ''' <param name="treeNode"></param>
    ''' <param name="strPath"></param>
    ''' <remarks></remarks>
    ''' <history>2003/02/20</history>
    Private Sub AddDummyNode(ByRef treeNode As FolderTreeNode, ByRef strPath As String)
        ' Placeholder child that gives the node a plus sign before its children are loaded.
        ' BeforeExpand and the Path setter look only at the first child's Text, so the dummy must
        ' be the first child whenever it is present.
        Dim mcsDummyNode As New FolderTreeNode
        With mcsDummyNode
            .Text = conDummyName
            .Key = strPath & "\\DUMMY\\\"
        End With
        treeNode.Nodes.Add(mcsDummyNode)
    End Sub

    ''' <summary>
    ''' 指定されたパスの階層に該当する子ノードを追加する
    ''' </summary>
    ''' <param name="treeNode"></param>
    ''' <param name="strPathName"></param>
    ''' <remarks></remarks>
    ''' <history>2003/02/20 add</history>
    Private Sub AddDirectoryNodes(ByRef treeNode As FolderTreeNode, ByVal strPathName As String)
        Dim intImageIndex As Integer
        Dim intSelectedImageIndex As Integer

        Dim varBuffer As New ArrayList

        Dim strSplit As String = strPathName
        ' The segment count decides the level; because keys end with a backslash, the split always
        ' ends with one empty segment. "JEMAIデータ\" (2) loads products, "JEMAIデータ\P\" (3) loads the
        ' parts of product P, "JEMAIデータ\P\B\" (4) loads the six fixed categories, and
        ' "JEMAIデータ\P\B\製品用\" (5) loads that category's sheets.
        Dim Folder As String() = strSplit.Split("\")

        If Folder.Length() = 2 Then
            '製品名称選択時
            varBuffer = 製品リスト作成()

        ElseIf Folder.Length() = 3 Then
            '部位選択時
            varBuffer = 部組リスト作成(Folder(1))

        ElseIf Folder.Length() = 4 Then
            'ステージ選択時
            varBuffer.Add("製品用")
            varBuffer.Add("製造サイト用")
            varBuffer.Add("ステージ-物流")
            varBuffer.Add("ステージ-使用")
            varBuffer.Add("ステージ-廃棄")
            varBuffer.Add("ステージ-リサイクル")

        ElseIf Folder.Length() = 5 Then
            '部組（データシート名称）選択時
            If Folder(3) = "製品用" Then
                ' Folder(3) is the category chosen one level up, so these literals must stay
                ' identical to the names added for the category level; a name that matches none of
                ' them leaves the list empty.
                varBuffer = シートノード取得_製品用(strPathName)

            ElseIf Folder(3) = "製造サイト用" Then
                varBuffer = シートノード取得_サイト用(strPathName)

            ElseIf Folder(3) = "ステージ-物流" Then
                varBuffer = シートノード取得_物流(strPathName)

            ElseIf Folder(3) = "ステージ-使用" Then
                varBuffer = シートノード取得_使用(strPathName)

            ElseIf Folder(3) = "ステージ-廃棄" Then
                varBuffer = シートノード取得_廃棄(strPathName)

            ElseIf Folder(3) = "ステージ-リサイクル" Then
                varBuffer = シートノード取得_リサイクル(strPathName)
            End If

        ElseIf Folder.Length() = 6 Then
            'シート用データシート
            varBuffer.Clear()

        Else
            ' Sheet nodes, whose keys have six segments, and any deeper key get no children.
            varBuffer.Clear()
        End If

        ' The query helpers return Nothing when no rows come back, so that level simply gets no
        ' nodes.
        If Not IsNothing(varBuffer) Then
            Dim search As String
            For Each search In varBuffer

                ' Empty names are skipped, and an error while adding one item is swallowed so the
                ' remaining items still load.
                If search <> "" Then
                    Try
                        Dim tvText As String
                        Dim strPath As String
                        tvText = search
                        ' The child key is the parent key plus the name and a backslash:
                        ' "JEMAIデータ\" plus "P" gives "JEMAIデータ\P\". A name containing a backslash
                        ' adds extra segments and so changes which level its key maps to.
                        strPath = strPathName & search
                        If Not strPath.EndsWith("\") Then strPath &= "\"

                        '存在チェック
                        Dim flgAdd As Boolean = True
                        ' A key already present among the children is skipped, so a name returned
                        ' twice by a query adds only one node.
                        For Each elem As FolderTreeNode In treeNode.Nodes
                            If elem.Key = strPath Then
                                '既に追加済み
                                flgAdd = False
                                Exit For
                            End If
                        Next elem

                        ' Children created for keys of two to four segments get a dummy so they
                        ' can be expanded; sheet nodes, created when the key has five segments,
                        ' are leaves.
                        If flgAdd Then
                            Dim mNode As New FolderTreeNode
                            'フォルダノードを追加
                            With mNode
                                .Text = tvText
                                .Key = strPath
                                .ImageIndex = intImageIndex                      'ノードの基本画像を指定
                                .SelectedImageIndex = intSelectedImageIndex      'ノード選択時の画像を指定
                            End With

                            'ダミーノードの追加
                            If Folder.Length() < 5 Then AddDummyNode(mNode, strPath)
                            'ノードに追加
                            treeNode.Nodes.Add(mNode)
                        End If
                    Catch ex As Exception

                    End Try
                End If
            Next
        End If

    End Sub

#End Region

#Region " 改造して使って "

    ''' <summary>
    ''' ツリーのチェックボックス
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Tr_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles mctlTreeView.AfterCheck

        'エラーメッセージを許可
        mflgErrMsgShow = True

        'メインフォームに通知
        RaiseEvent Change(mstrPath)

    End Sub

    ''' <summary>
    ''' ノードが閉じた後に発生するイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mctlTreeView_AfterCollapse(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles mctlTreeView.AfterCollapse
        ' Collapsing discards the loaded children, and their check marks with them, and restores
        ' the dummy, so the next expand queries the database again.
        e.Node.Nodes.Clear()
        'ダミーノードの追加
        AddDummyNode(e.Node, CType(e.Node, FolderTreeNode).Key)
    End Sub

    ''' <summary>
    ''' ノードが展開される前に発生するイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mctlTreeView_BeforeExpand(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles mctlTreeView.BeforeExpand
        '表示を更新開始
        mctlTreeView.BeginUpdate()
        'マウスポインタをビジー状態にする
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor


        Dim mNode As FolderTreeNode
        ' Only a node whose first child is the dummy is loaded; an already loaded node keeps its
        ' children. The cast holds because every node the class adds is a FolderTreeNode.
        mNode = e.Node

        If mNode.GetNodeCount(True) > 0 Then
            If mNode.FirstNode.Text = conDummyName Then
                'ノードに子ノードがあり、そのテキストがconDummyNameの時の処理
                '一旦ノードの子ノードをすべて消去
                mNode.Nodes.Clear()
                'ディレクトリの追加
                AddDirectoryNodes(mNode, mNode.Key)
            End If
        End If

        'マウスポインタをビジー状態から元に戻す
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        '表示を更新再開
        mctlTreeView.EndUpdate()
        mctlTreeView.Update()
    End Sub

    ''' <summary>
    ''' ノードが選択される前に発生するイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mctlTreeView_BeforeSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles mctlTreeView.BeforeSelect
        '表示を更新開始
        mctlTreeView.BeginUpdate()
        'マウスポインタをビジー状態にする
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Dim mNode As FolderTreeNode
        ' Records the incoming node's key before the selection changes, so AfterSelect and Change
        ' report the new path. No children are loaded on selection.
        mNode = e.Node

        'ダミーノードへの対処
        '何もしない
        '展開したときに子ノードを取得する

        'マウスポインタをビジー状態から元に戻す
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        'カレントパスの設定
        '選択されたノードのキー値を記憶
        mstrPath = mNode.Key

        '表示を更新再開
        mctlTreeView.EndUpdate()
        mctlTreeView.Update()
    End Sub

    ''' <summary>
    ''' ノードが選択された後に発生するイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mctlTreeView_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles mctlTreeView.AfterSelect
        'エラーメッセージを許可
        mflgErrMsgShow = True

        'メインフォームに通知
        RaiseEvent Change(mstrPath)
    End Sub

    ''' <summary>
    ''' エラーメッセージを表示する
    ''' </summary>
    ''' <param name="mNode"></param>
    ''' <remarks></remarks>
    Private Sub ShowErrMsg(ByRef mNode As FolderTreeNode)
        ' One-shot: after a message the flag stays off until a selection or check change sets it
        ' again.
        If Not mflgErrMsgShow Then Exit Sub
        mflgErrMsgShow = False

        'エラーメッセージを表示
        If mNode.Key.Length = 3 Then
            ' A three-character key is treated as a drive root such as "D:\", and the message
            ' names only its first two characters, "D:".
            MsgBox(Mid(mNode.Key, 1, 2) & " にディスクを挿入してください。　　", MsgBoxStyle.Exclamation, "ディスクの挿入")
        Else
            MsgBox(mNode.Key & " にアクセスできません。　　", MsgBoxStyle.Exclamation, "アクセスエラー")
        End If

    End Sub

    ''' <summary>
    ''' ルートとして表示する名称を返す
    ''' </summary>
    ''' <returns>ルート名称をリストにして返す</returns>
    ''' <remarks>ここよりメンテナンス</remarks>
    Private Function Topリスト作成() As String()
        ' The only root name. AddDirectoryNodes expects this root's key to split into two
        ' segments, so the name must not contain a backslash.
        Return {"JEMAIデータ"}
    End Function

    ''' <summary>製品名称をリストにして返す　2004/04/15 add</summary>
    Private Function 製品リスト作成() As ArrayList
        Dim list As New ArrayList
        Dim i As Integer
        Dim int_item_num As Integer
        Dim rs As Recordset

        'クエリー作成
        Dim sql As String

        ' Product names in 製品分類NO order; their positions in the tree follow this order.
        sql = _
        " SELECT 製品形式日本語" & _
        " FROM TT_製品概要" & _
        " ORDER BY 製品分類NO"

        'クエリーオープン
        rs = New Recordset
        ' A static cursor makes RecordCount report the row count, which sets the loop bound below;
        ' EcoMDB.Conect supplies the connection.
        rs.Open(sql, EcoMDB.Conect, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        ' Highest row index, so an empty result gives -1 and takes the branch that returns
        ' Nothing.
        int_item_num = rs.RecordCount - 1
        If int_item_num > (-1) Then
            Dim view(int_item_num) As String

            If int_item_num > -1 Then
                rs.MoveFirst()
                For i = 0 To int_item_num
                    ' Each first-column value passes through Null_Check before being added.
                    list.Add(Null_Check(rs.Fields.Item(0)))
                    rs.MoveNext()
                Next i
            End If

            製品リスト作成 = list
        Else
            製品リスト作成 = Nothing
        End If

        ' Runs on both branches, after the return value has been assigned.
        rs.Close()

    End Function

    ''' <summary>指定された製品の部組名称をリストにして返す　2004/04/15 add</summary>
    Private Function 部組リスト作成(ByVal ProductName As String) As ArrayList
        Dim list As New ArrayList
        Dim i As Integer
        Dim int_item_num As Integer
        Dim rs As ADODB.Recordset

        Dim sql As String


        ' Parts of the product named by segment 1 of the key, joined to TT_製品概要 on 製品分類NO and
        ' ordered by 部組NO. The name passes through _Q before being placed between the quotes.
        sql = _
        " SELECT TT_部組管理.部組名称" & _
        " FROM TT_製品概要,TT_部組管理" & _
             " WHERE TT_製品概要.製品形式日本語='" & _Q(ProductName) & "'" & _
             " AND TT_製品概要.製品分類NO=TT_部組管理.製品分類No" & _
        " ORDER BY TT_部組管理.部組NO"


        rs = New Recordset
        rs.Open(sql, EcoMDB.Conect, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        ' Zero rows gives Nothing, which AddDirectoryNodes treats as a level with no children.
        int_item_num = rs.RecordCount - 1
        If int_item_num > (-1) Then

            If int_item_num > -1 Then
                rs.MoveFirst()
                For i = 0 To int_item_num
                    list.Add(Null_Check(rs.Fields(0)))

                    rs.MoveNext()
                Next i
            End If

            部組リスト作成 = list
        Else
            部組リスト作成 = Nothing
        End If

        rs.Close()
    End Function
#Region " 製品用 "
    ''' <summary>製品用シート名称をリストにして返す　2004/04/15 add</summary>
    Private Function シートノード取得_製品用(ByRef sel_path As String) As ArrayList
        Dim list As New ArrayList
        Dim i As Integer
        Dim int_item_num As Integer
        Dim rs As Recordset

        'パスのバラバラ
        Dim strSplit As String = sel_path
        ' sel_path is a five-segment key such as "JEMAIデータ\P\B\製品用\", so Folder(1) is the product
        ' and Folder(2) is the part.
        Dim Folder As String() = strSplit.Split("\")

        'クエリー作成

        Dim sql As String
        ' Sheets linked to that part through 部組No, in 製品用シート名称NO order; the product and part names
        ' pass through _Q before being quoted.
        sql = _
           " SELECT TT_製品用シート.製品用シート名称" & _
           "  FROM TT_製品概要, TT_部組管理, TT_製品用シート" & _
           " WHERE TT_製品概要.製品分類NO=TT_部組管理.製品分類No" & _
           "   AND TT_製品概要.製品形式日本語='" & _Q(Folder(1)) & "' " & _
           "   AND TT_部組管理.部組名称='" & _Q(Folder(2)) & "' " & _
           "   AND TT_製品用シート.部組No=TT_部組管理.部組NO" & _
           " ORDER BY TT_製品用シート.製品用シート名称NO"

        'クエリーオープン
        rs = New Recordset
        rs.Open(sql, EcoMDB.Conect, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)


        ' As in the other helpers, zero rows returns Nothing rather than an empty list.
        int_item_num = rs.RecordCount - 1
        If int_item_num > (-1) Then

            If int_item_num > -1 Then
                rs.MoveFirst()
                For i = 0 To int_item_num
                    list.Add(Null_Check(rs.Fields.Item(0)))
                    rs.MoveNext()
                Next i
            End If

            シートノード取得_製品用 = list
        Else
            シートノード取得_製品用 = Nothing
        End If

        rs.Close()
    End Function
#End Region
#Region " 製造サイト "
    ''' <summary>サイト用シート名称をリストにして返す　2004/04/15 add</summary>
    Private Function シートノード取得_サイト用(ByRef sel_path As String) As ArrayList
        Dim list As New ArrayList
        Dim i As Integer
        Dim int_item_num As Integer
        Dim rs As Recordset

        'パスのバラバラ
        Dim strSplit As String = sel_path
        ' Folder(1) and Folder(2) again give the product and the part from the five-segment key.
        Dim Folder As String() = strSplit.Split("\")

        'クエリー作成
        Dim sql As String
        ' The same product and part filter as the 製品用 query, reading TT_サイト用シート ordered by
        ' サイト用シート名称NO.
        sql = _
           " SELECT TT_サイト用シート.サイト用シート名称" & _
           "  FROM TT_製品概要, TT_部組管理, TT_サイト用シート" & _
           " WHERE TT_製品概要.製品分類NO=TT_部組管理.製品分類No" & _
           "   AND TT_製品概要.製品形式日本語='" & _Q(Folder(1)) & "' " & _
           "   AND TT_部組管理.部組名称='" & _Q(Folder(2)) & "' " & _
           "   AND TT_サイト用シート.部組No=TT_部組管理.部組NO" & _
           " ORDER BY TT_サイト用シート.サイト用シート名称NO"

        'クエリーオープン
        rs = New Recordset
        rs.Open(sql, EcoMDB.Conect, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)



        int_item_num = rs.RecordCount - 1
        If int_item_num > (-1) Then

            If int_item_num > -1 Then
                rs.MoveFirst()
                For i = 0 To int_item_num
                    list.Add(Null_Check(rs.Fields.Item(0)))
                    rs.MoveNext()
                Next i
            End If

            シートノード取得_サイト用 = list
        Else
            シートノード取得_サイト用 = Nothing
        End If

        rs.Close()
    End Function
#End Region
#Region " 物流 "
    ''' <summary>物流シート名称をリストにして返す　2004/04/15 add</summary>
    Private Function シートノード取得_物流(ByRef sel_path As String) As ArrayList
        Dim list As New ArrayList
        Dim i As Integer
        Dim int_item_num As Integer
        Dim rs As Recordset

        'パスのバラバラ
        Dim strSplit As String = sel_path
        ' Folder(1) and Folder(2) give the product and the part.
        Dim Folder As String() = strSplit.Split("\")

        'クエリー作成
        Dim sql As String
        ' The same filter applied to TT_物流シート, ordered by 物流シート名称NO.
        sql = _
           " SELECT TT_物流シート.物流シート名称" & _
           "  FROM TT_製品概要, TT_部組管理, TT_物流シート" & _
           " WHERE TT_製品概要.製品分類NO=TT_部組管理.製品分類No" & _
           "   AND TT_製品概要.製品形式日本語='" & _Q(Folder(1)) & "' " & _
           "   AND TT_部組管理.部組名称='" & _Q(Folder(2)) & "' " & _
           "   AND TT_物流シート.部組No=TT_部組管理.部組NO" & _
           " ORDER BY TT_物流シート.物流シート名称NO"

        'クエリーオープン
        rs = New Recordset
        rs.Open(sql, EcoMDB.Conect, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        int_item_num = rs.RecordCount - 1
        If int_item_num > (-1) Then

            If int_item_num > -1 Then
                rs.MoveFirst()
                For i = 0 To int_item_num
                    list.Add(Null_Check(rs.Fields.Item(0)))
                    rs.MoveNext()
                Next i
            End If

            シートノード取得_物流 = list
        Else
            シートノード取得_物流 = Nothing
        End If

        rs.Close()
    End Function
#End Region
#Region " 使用 "
    ''' <summary>使用シート名称をリストにして返す　2004/04/15 add</summary>
    Private Function シートノード取得_使用(ByRef sel_path As String) As ArrayList
        Dim list As New ArrayList
        Dim i As Integer
        Dim int_item_num As Integer
        Dim rs As Recordset

        'パスのバラバラ
        Dim strSplit As String = sel_path
        ' Folder(1) and Folder(2) give the product and the part.
        Dim Folder As String() = strSplit.Split("\")

        'クエリー作成
        Dim sql As String
        ' The same filter applied to TT_使用シート, ordered by 使用シート名称NO.
        sql = _
           " SELECT TT_使用シート.使用シート名称" & _
           "  FROM TT_製品概要, TT_部組管理, TT_使用シート" & _
           " WHERE TT_製品概要.製品分類NO=TT_部組管理.製品分類No" & _
           "   AND TT_製品概要.製品形式日本語='" & _Q(Folder(1)) & "' " & _
           "   AND TT_部組管理.部組名称='" & _Q(Folder(2)) & "' " & _
           "   AND TT_使用シート.部組No=TT_部組管理.部組NO" & _
           " ORDER BY TT_使用シート.使用シート名称NO"

        'クエリーオープン
        rs = New Recordset
        rs.Open(sql, EcoMDB.Conect, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)


        int_item_num = rs.RecordCount - 1
        If int_item_num > (-1) Then

            If int_item_num > -1 Then
                rs.MoveFirst()
                For i = 0 To int_item_num
                    list.Add(Null_Check(rs.Fields.Item(0)))
                    rs.MoveNext()
                Next i
            End If

            シートノード取得_使用 = list
        Else
            シートノード取得_使用 = Nothing
        End If

        rs.Close()
    End Function
#End Region
#Region " 廃棄 "
    ''' <summary>廃棄シート名称をリストにして返す　2004/04/15 add</summary>
    Private Function シートノード取得_廃棄(ByRef sel_path As String) As ArrayList
        Dim list As New ArrayList
        Dim i As Integer
        Dim int_item_num As Integer
        Dim rs As Recordset

        'パスのバラバラ
        Dim strSplit As String = sel_path
        ' Folder(1) and Folder(2) give the product and the part.
        Dim Folder As String() = strSplit.Split("\")

        'クエリー作成
        Dim sql As String

        ' The same filter applied to TT_廃棄シート, ordered by 廃棄シート名称NO.
        sql = _
           " SELECT TT_廃棄シート.廃棄シート名称" & _
           "  FROM TT_製品概要, TT_部組管理, TT_廃棄シート" & _
           " WHERE TT_製品概要.製品分類NO=TT_部組管理.製品分類No" & _
           "   AND TT_製品概要.製品形式日本語='" & _Q(Folder(1)) & "' " & _
           "   AND TT_部組管理.部組名称='" & _Q(Folder(2)) & "' " & _
           "   AND TT_廃棄シート.部組No=TT_部組管理.部組NO" & _
           " ORDER BY TT_廃棄シート.廃棄シート名称NO"

        'クエリーオープン
        rs = New Recordset
        rs.Open(sql, EcoMDB.Conect, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)


        int_item_num = rs.RecordCount - 1
        If int_item_num > (-1) Then

            If int_item_num > -1 Then
                rs.MoveFirst()
                For i = 0 To int_item_num
                    list.Add(Null_Check(rs.Fields.Item(0)))
                    rs.MoveNext()
                Next i
            End If

            シートノード取得_廃棄 = list
        Else
            シートノード取得_廃棄 = Nothing
        End If

        rs.Close()
    End Function
#End Region
#Region " リサイクル "
    ''' <summary>リサイクルシート名称をリストにして返す　2004/04/15 add</summary>
    Private Function シートノード取得_リサイクル(ByRef sel_path As String) As ArrayList
        Dim list As New ArrayList
        Dim i As Integer
        Dim int_item_num As Integer
        Dim rs As Recordset

        'パスのバラバラ
        Dim strSplit As String = sel_path
        ' Folder(1) and Folder(2) give the product and the part.
        Dim Folder As String() = strSplit.Split("\")

        'クエリー作成
        Dim sql As String

        ' The same filter applied to TT_リサイクルシート, ordered by リサイクルシート名称NO.
        sql = _
           " SELECT TT_リサイクルシート.リサイクルシート名称" & _
           "  FROM TT_製品概要, TT_部組管理, TT_リサイクルシート" & _
           " WHERE TT_製品概要.製品分類NO=TT_部組管理.製品分類No" & _
           "   AND TT_製品概要.製品形式日本語='" & _Q(Folder(1)) & "' " & _
           "   AND TT_部組管理.部組名称='" & _Q(Folder(2)) & "' " & _
           "   AND TT_リサイクルシート.部組No=TT_部組管理.部組NO" & _
           " ORDER BY TT_リサイクルシート.リサイクルシート名称NO"

        'クエリーオープン
        rs = New Recordset
        rs.Open(sql, EcoMDB.Conect, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)


        int_item_num = rs.RecordCount - 1
        If int_item_num > (-1) Then

            If int_item_num > -1 Then
                rs.MoveFirst()
                For i = 0 To int_item_num
                    list.Add(Null_Check(rs.Fields.Item(0)))
                    rs.MoveNext()
                Next i
            End If

            シートノード取得_リサイクル = list
        Else
            シートノード取得_リサイクル = Nothing
        End If

        rs.Close()
    End Function
#End Region
#End Region

End Class
