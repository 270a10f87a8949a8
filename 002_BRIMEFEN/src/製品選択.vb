' Presents product data as a five-level tree in a TreeView supplied by the caller. The levels are
' products, their 部組 entries from the database, six fixed category names, the sheet names for that
' category, and nothing below that. Every node that has not been loaded carries one marker child
' whose text is conDummyName, so the control shows an expand sign. BeforeExpand swaps that marker
' for real children built by AddDirectoryNodes, and AfterCollapse throws the children away and
' restores the marker, so each expansion queries the database again. Each node's Key is its full
' path ending in "\", and the number of segments in that key decides which level AddDirectoryNodes
' builds. Setting RootPath or calling Create rebuilds the top level, setting Path walks the keys
' to select a node, and selection and check changes go out through the Change and ChangeCheck
' events.
Option Explicit On
Public Class 製品選択
    ''' <summary>
    ''' Tr_AfterCheck relays the control's AfterCheck here with the same sender and arguments, so
    ''' checks set in code by ChildCheckedChange arrive here too.
    ''' </summary>
    Public Event ChangeCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)
    ''' <summary>
    ''' Comes from the constructor; WithEvents lets the Handles clauses below hook its check,
    ''' collapse, expand and select events.
    ''' </summary>
    Private WithEvents mctlTreeView As System.Windows.Forms.TreeView
    ''' <summary>
    ''' mctlTreeView_AfterSelect raises this with the Key that BeforeSelect stored in mstrPath, for
    ''' example "Prod\Asm\", which always ends in a backslash.
    ''' </summary>
    Public Event Change(ByVal strPath As String)
    ''' <summary>
    ''' The constructor creates this with 32-bit colour and the ImageList property exposes it, but
    ''' every node built here leaves its image indexes at 0.
    ''' </summary>
    Private WithEvents mctlImageList As System.Windows.Forms.ImageList
    '****************************************************************************************************
    ' 定数
    '****************************************************************************************************
    '''' <summary>ダミーフォルダ名</summary>
    Private Const conDummyName As String = "\\DUMMY\\"
    '****************************************************************************************************
    ' 内部変数
    '****************************************************************************************************
    Private mstrPath As String = String.Empty           ' 選択フォルダパス
    ''' <summary>
    ''' The RootPath setter keeps this either empty or ending in "\"; when it is not empty, its
    ''' first segment names the single product that Create shows.
    ''' </summary>
    Private mstrRootPath As String = String.Empty       ' ルートフォルダパス
    '''' <summary>フォルダアイコン</summary>
    Private mstrImageListKeys() As String
    ''' <summary>
    ''' Gates ShowErrMsg: a message shows only while this is True, and showing one turns it off. The
    ''' constructor, Create, a check change or a selection turns it back on.
    ''' </summary>
    Private mflgErrMsgShow As Boolean = False
    '****************************************************************************************************
    ' コンストラクタ・デストラクタ
    '****************************************************************************************************
    Public Sub New(ByRef TreeView As System.Windows.Forms.TreeView, Optional ByVal Check_mode As Boolean = False)

        ' TreeView オブジェクト セット
        Me.mctlTreeView = TreeView
        ' 項目の削除
        Me.mctlTreeView.Nodes.Clear()
        ' TreeView 設定
        With Me.mctlTreeView
            ' Lines and plus/minus signs matter because an unloaded node's only child is the
            ' marker. Label editing stays off because each node's Key is copied from its text when
            ' the node is built and would not follow an edit.
            .ShowLines = True
            .ShowPlusMinus = True
            .ShowRootLines = True
            .Indent = 16
            .LabelEdit = False
            .HideSelection = False
            ' Check_mode decides whether check boxes appear; GetCheckedNode collects nothing
            ' unless this was True.
            .CheckBoxes = Check_mode
        End With
        ' ImageList オブジェクト作成
        Me.mctlImageList = New System.Windows.Forms.ImageList()
        With Me.mctlImageList
            ' The list starts empty; nodes built below never set an index other than 0.
            .ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        End With

        ' エラーメッセージ表示フラグON
        Me.mflgErrMsgShow = True

    End Sub
#Region "プロパティ"
    '****************************************************************************************************
    ' プロパティ宣言
    '****************************************************************************************************
    ''' <summary>TreeView オブジェクト</summary>
    Public ReadOnly Property TreeView() As System.Windows.Forms.TreeView
        Get
            ' The same control instance the caller passed in, now configured and filled by this
            ' class.
            Return Me.mctlTreeView
        End Get
    End Property
    ''' <summary>ImageList オブジェクト</summary>
    Public ReadOnly Property ImageList() As System.Windows.Forms.ImageList
        Get
            Return Me.mctlImageList
        End Get
    End Property
    ''' <summary>選択フォルダパス 選択されているノードが子ノードの場合</summary>
    Public Property Path() As String
        Get
            ' Holds either the last value given to this setter (trimmed, with a trailing "\") or
            ' the Key of the node last being selected, whichever happened later.
            Return Me.mstrPath
        End Get
        Set(ByVal value As String)

            ' ノードの分岐を行っているときに展開に時間がかかるため、
            ' フリーズ(描画しない) +　カーソルを変える 、で
            ' 描画速度を速くする
            ' .BeginUpdateから.EndUpdate

            ' ノードの更新を開始
            Me.mctlTreeView.BeginUpdate()
            ' Stays Nothing until a path segment matches a top-level node; after that it holds the
            ' deepest node matched so far.
            Dim oNode As FolderTreeNode             '#16ブックの複製 ノードオブジェクト
            ' tv_tree オブジェクトチェック
            If Me.mctlTreeView Is Nothing Then Exit Property
            ' il_image オブジェクトチェック
            If Me.mctlImageList Is Nothing Then Exit Property

            ' valueを取得する
            value = Trim(value)
            ' A trailing "\" makes the whole value comparable with node keys, which always end
            ' that way.
            If value.EndsWith("\") = False Then value &= "\"

            Dim MyPath() As String
            ' Example: "Prod\Asm" becomes "Prod\Asm\" and splits into "Prod", "Asm" and a final
            ' empty string; that empty string stops the walk below.
            MyPath = Split(value, "\")

            ' 変数にセット
            Me.mstrPath = value


            Dim i_line As String
            ' Grows by one segment per pass ("Prod\" then "Prod\Asm\"), so it can be compared with
            ' the Key of the node at that depth.
            Dim MYNODENAME As String = ""

            For Each i_line In MyPath
                ' The trailing empty segment ends the walk; an empty segment in the middle, as in
                ' "Prod\\Asm", stops it early.
                If i_line = String.Empty Then Exit For
                MYNODENAME &= i_line & "\"

                ' The first pass searches the top-level nodes; later passes search the children of
                ' the node matched last.
                If oNode Is Nothing Then
                    For Each oNode1 As FolderTreeNode In Me.mctlTreeView.Nodes
                        ' Both sides are upper-cased, so case is ignored. A node is selected only
                        ' when its key equals the whole path; otherwise the walk just descends
                        ' into it.
                        If oNode1.Key.ToUpper = MYNODENAME.ToUpper Then
                            oNode = oNode1
                            If oNode1.Key.ToUpper = value.ToUpper Then
                                Me.mctlTreeView.SelectedNode = oNode1
                                Exit For
                            Else
                                Exit For
                            End If
                        End If
                    Next
                Else
                    ' A node that has never been expanded still holds only the marker, so its
                    ' children are loaded here the same way BeforeExpand loads them before the
                    ' search.
                    If oNode.GetNodeCount(True) > 0 Then
                        ' 空のフォルダマーカーが追加されていることを確認
                        If String.Compare(oNode.FirstNode.Text, conDummyName, True) = 0 Then
                            ' ノードのクリア
                            oNode.Nodes.Clear()
                            '対象のパスのファイルとフォルダのノードを追加
                            Me.AddDirectoryNodes(oNode, oNode.Key)
                        End If
                    End If

                    ' If no child matches, oNode stays on the parent and the longer prefixes in
                    ' later passes cannot match either. Nothing is then selected, and mstrPath
                    ' keeps the requested value.
                    For Each oSubNode As FolderTreeNode In oNode.Nodes
                        If oSubNode.Key.ToUpper = MYNODENAME.ToUpper Then
                            oNode = oSubNode
                            If oSubNode.Key.ToUpper = value.ToUpper Then
                                Me.mctlTreeView.SelectedNode = oSubNode
                                Exit For
                            Else
                                Exit For
                            End If
                        End If
                    Next
                End If
            Next

            ' ノードの更新を解除
            Me.mctlTreeView.EndUpdate()
            ' Repaints at once after EndUpdate so the newly selected node shows immediately.
            Call Me.mctlTreeView.Update()
        End Set
    End Property
    ''' <summary>フォルダパス</summary>
    ''' <remarks>ルートから直接、製品フォルダをさがしていく</remarks>
    Public Property RootPath() As String
        Get
            ' Empty, or a path ending in "\", as normalised by the setter below.
            Return Me.mstrRootPath
        End Get
        Set(ByVal value As String)

            ' valueを取得する
            value = Trim(value)
            ' 末尾に"\"が無ければ付加する
            If value <> String.Empty Then
                ' Example: " Prod " becomes "Prod\". A bare "\" is cleared, so Create falls back
                ' to listing every product.
                If value.EndsWith("\") = False Then value &= "\"
                If value = "\" Then
                    ' ルート指定は無効化
                    value = String.Empty
                End If
            End If

            ' ルートパスの設定
            Me.mstrRootPath = value

            ' Setting the root always rebuilds the whole tree, discarding all expansion, selection
            ' and check state.
            Me.Create()

        End Set
    End Property
#End Region
    ''' <summary>
    ''' Recurses through loaded nodes and appends each checked node's FullPath (texts joined by the
    ''' control's path separator, with no trailing "\"), parents before children. Marker nodes and
    ''' everything under them are skipped. A collapsed branch holds only its marker, so nothing
    ''' below a collapsed node is reported. The function's own result is never set; callers read r.
    ''' </summary>
    Public Function GetCheckedNode(ByRef n As System.Windows.Forms.TreeNodeCollection, ByRef r As ArrayList) As Object
        If Me.mctlTreeView.CheckBoxes = True Then
            For Each tnode As System.Windows.Forms.TreeNode In n
                If tnode.Text <> conDummyName Then
                    If tnode.Checked Then
                        r.Add(tnode.FullPath)
                    End If
                    ' Descends into every child collection, so checked nodes at any depth are
                    ' found.
                    If IsNothing(tnode.Nodes) = False Then Me.GetCheckedNode(tnode.Nodes, r)
                End If
            Next
        End If
    End Function
    ''' <summary>
    ''' ExpandAll raises BeforeExpand for each node it opens, so markers are swapped for queried
    ''' children as it goes, while redrawing is suspended.
    ''' </summary>
    Public Function ExPandAll()
        With Me.mctlTreeView
            .BeginUpdate()
            .ExpandAll()
            .EndUpdate()
            If IsNothing(Me.mctlTreeView.Nodes) = False Then
                ' Clearing the selection first means the first top-level node ends up selected,
                ' whatever was selected before.
                Me.mctlTreeView.SelectedNode = Nothing
                If Me.mctlTreeView.Nodes.Count <> 0 Then Me.mctlTreeView.SelectedNode = Me.mctlTreeView.Nodes.Item(0)
            End If
        End With
    End Function
    '****************************************************************************************************
    '機能      :生成
    '返り値    :なし
    '機能説明  :
    '備考      :
    '****************************************************************************************************
    Public Sub Create()
        ' tvTreeオブジェクトの確認
        If Me.mctlTreeView Is Nothing Then Exit Sub

        ' エラーメッセージ表示フラグOFF
        Me.mflgErrMsgShow = False

        ' ノードの消去
        Me.mctlTreeView.Nodes.Clear()

        ' エラーメッセージ表示フラグON
        Me.mflgErrMsgShow = True

        ' Receives product names; it is Nothing when the query returned no rows, which leaves the
        ' tree empty.
        Dim RT_S() As String
        ' An empty root lists every product with root lines shown. A root path lists only the
        ' product named by its first segment, with root lines hidden.
        If Trim(Me.mstrRootPath) = String.Empty Then
            Me.mctlTreeView.ShowRootLines = True
            RT_S = 製品リスト作成()
        Else
            Me.mctlTreeView.ShowRootLines = False
            RT_S = 製品リスト作成_個別()
        End If
        If IsNothing(RT_S) = False Then
            For Each RTS_S1 As String In RT_S
                ' Each name becomes a top-level node with a marker child, so nothing deeper is
                ' queried until a node is expanded.
                Me.AddAllDriveNode(RTS_S1)
            Next
            Try
                ' Selecting node 0 raises BeforeSelect and AfterSelect, so a rebuild ends with
                ' mstrPath set to the first product's key and Change raised. Any exception from
                ' this step is swallowed.
                If Me.mctlTreeView.SelectedNode Is Nothing = True Then Me.mctlTreeView.SelectedNode = Me.mctlTreeView.Nodes.Item(0)
            Catch ex As Exception

            End Try
        End If


    End Sub
    '****************************************************************************************************
    '機能      :全てのドライブを追加
    '返り値    :なし
    '機能説明  :
    '備考      :
    '****************************************************************************************************
    Private Sub AddAllDriveNode(ByRef strDrive As String)
        ' Never assigned, so the node uses image index 0.
        Dim mIconIdx As Integer
        Dim mNode As FolderTreeNode                     ' ドライブノード
        '----------------------------------------------------------------------------------------------------
        ' ドライブノードの作成
        '----------------------------------------------------------------------------------------------------
        mNode = New FolderTreeNode
        With mNode
            ' Key is the name plus "\", for example "Prod\". AddDirectoryNodes splits this into
            ' two segments and so loads the 部組 level under it.
            .Text = strDrive
            .Key = strDrive
            If .Key.EndsWith("\") = False Then .Key &= "\"
            .ImageIndex = mIconIdx
            .SelectedImageIndex = mIconIdx
        End With

        ' The marker gives the new node an expand sign; expanding it replaces the marker with 部組
        ' nodes.
        Me.AddDummyNode(mNode, strDrive)

        '----------------------------------------------------------------------------------------------------
        ' ドライブノードをTreeViewに追加
        '----------------------------------------------------------------------------------------------------
        Me.mctlTreeView.Nodes.Add(mNode)

    End Sub
    ''' <summary>
    ''' Builds nodes the same way as AddAllDriveNode: a top-level node keyed by the name plus "\",
    ''' with a marker child.
    ''' </summary>
    Private Sub AddRootNode(ByVal strRootPathName As String)
        Dim mIconIdx As Integer
        Dim mNode As FolderTreeNode                     ' ドライブノード
        '----------------------------------------------------------------------------------------------------
        ' ドライブノードの作成
        '----------------------------------------------------------------------------------------------------
        mNode = New FolderTreeNode
        With mNode
            .Text = strRootPathName
            .Key = strRootPathName
            If .Key.EndsWith("\") = False Then .Key &= "\"
            .ImageIndex = mIconIdx
            .SelectedImageIndex = mIconIdx
        End With

        Me.AddDummyNode(mNode, strRootPathName)

        '----------------------------------------------------------------------------------------------------
        ' ドライブノードをTreeViewに追加
        '----------------------------------------------------------------------------------------------------
        Me.mctlTreeView.Nodes.Add(mNode)

    End Sub

    ''' <summary>
    ''' ドライブノードの子にダミーフォルダを追加
    ''' </summary>
    ''' <param name="treeNode"></param>
    ''' <param name="strPath"></param>
    ''' <remarks>
    ''' ドライブノードを展開したときに空のフォルダマーカーを追加して
    ''' 子フォルダがあることを示す
    ''' </remarks>
    Private Sub AddDummyNode(ByRef treeNode As FolderTreeNode, ByRef strPath As String)
        ' The marker's text, conDummyName, is what BeforeExpand, the Path setter and
        ' GetCheckedNode test to recognise it. Its key is the parent path followed by that name
        ' and "\".
        Dim dNode As FolderTreeNode
        dNode = New FolderTreeNode
        With dNode
            .Text = conDummyName
            .Key = strPath & conDummyName & "\"
        End With
        ' A node holding this marker as its first child counts as not yet loaded.
        treeNode.Nodes.Add(dNode)

    End Sub
    ''' <summary>
    ''' Chooses the children to build from the number of "\"-separated segments in strPathName; the
    ''' trailing "\" adds one empty segment. Two segments give 部組 names, three give six fixed
    ''' categories, four give sheet names, and five or more give none. Each new child gets a key one
    ''' segment longer plus its own marker.
    ''' </summary>
    Private Sub AddDirectoryNodes(ByRef treeNode As FolderTreeNode, ByVal strPathName As String)
        Dim fNode As FolderTreeNode
        Dim foundFlg As Boolean
        Dim as_r As New ArrayList
        Dim m_str As String = strPathName
        ' Example: "Prod\Asm\製品用\" splits into "Prod", "Asm", "製品用" and "", so its Length is 4.
        Dim tmp() As String = m_str.Split("\"c)


        '大項目を追加
        If tmp.Length = 2 Then
            ' A product node such as "Prod\": its children come from the 部組 rows linked to that
            ' product. The result is Nothing when there are none.
            as_r = 部組リスト作成(tmp(0))
        ElseIf tmp.Length = 3 Then
            ' A 部組 node such as "Prod\Asm\" always gets these same six category names, whatever
            ' the 部組 is.
            as_r.Add("製品用")
            as_r.Add("製造サイト用")
            as_r.Add("ステージ-物流")
            as_r.Add("ステージ-使用")
            as_r.Add("ステージ-廃棄")
            as_r.Add("ステージ-リサイクル")
        ElseIf tmp.Length = 4 Then
            ' A category node: tmp(2) chooses which sheet table to query. A category name not
            ' listed here leaves the list empty, so no children appear.
            If tmp(2) = "製品用" Then
                as_r = シートノード取得_製品用(strPathName)
            ElseIf tmp(2) = "製造サイト用" Then
                as_r = シートノード取得_サイト用(strPathName)
            ElseIf tmp(2) = "ステージ-物流" Then
                as_r = シートノード取得_物流(strPathName)
            ElseIf tmp(2) = "ステージ-使用" Then
                as_r = シートノード取得_使用(strPathName)
            ElseIf tmp(2) = "ステージ-廃棄" Then
                as_r = シートノード取得_廃棄(strPathName)
            ElseIf tmp(2) = "ステージ-リサイクル" Then
                as_r = シートノード取得_リサイクル(strPathName)
            Else

            End If
        ElseIf tmp.Length = 5 Then
            ' A sheet node such as "Prod\Asm\製品用\Sheet\": nothing lies below it, so expanding it
            ' only removes its marker.
            as_r.Clear()
        Else
            as_r.Clear()
        End If
        ' The query helpers return Nothing when no rows match; this check then adds no children.
        If IsNothing(as_r) = False Then
            For Each s1 As String In as_r
                ' NULL判断
                If s1 <> "" Then
                    Try
                        Dim mName As String
                        Dim mPath As String
                        Dim mIconIdx As Integer
                        Dim mIconIdx1 As Integer
                        mName = s1
                        ' The child key is the parent key, the name and "\", for example "Prod\"
                        ' plus "Asm" gives "Prod\Asm\".
                        mPath = strPathName & s1
                        If mPath.EndsWith("\") = False Then mPath &= "\"

                        ' 開かれているフォルダがないため、対象パスのフォルダノードを追加
                        ' ターゲットのパスのノードが既に存在するかを調べる
                        foundFlg = True
                        ' Compares keys with case respected; a name already present under the node
                        ' is skipped, so duplicate query rows produce one node.
                        For Each sNode As FolderTreeNode In treeNode.Nodes
                            If sNode.Key = mPath Then
                                ' 既に存在している
                                foundFlg = False
                                Exit For
                            End If
                        Next
                        ' 見つからない場合はノードを追加する
                        If foundFlg = True Then
                            ' フォルダに対応するフォルダノードの作成
                            fNode = New FolderTreeNode
                            With fNode
                                .Text = mName
                                .Key = mPath
                                ' mIconIdx and mIconIdx1 are never assigned, so both indexes are
                                ' 0.
                                .ImageIndex = mIconIdx
                                .SelectedImageIndex = mIconIdx1
                            End With
                            ' Every new child, sheet nodes included, gets its own marker so it can
                            ' be expanded in turn.
                            Me.AddDummyNode(fNode, mPath)
                            ' フォルダノードをTreeViewに追加
                            treeNode.Nodes.Add(fNode)
                        End If

                    Catch ex As Exception
                        '未処理のエラー発生時の処理

                    End Try
                End If
            Next
        End If
    End Sub


    ''' <summary>
    ''' Turns error messages back on and passes the check change to listeners unchanged.
    ''' </summary>
    Private Sub Tr_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles mctlTreeView.AfterCheck
        Me.mflgErrMsgShow = True
        RaiseEvent ChangeCheck(sender, e)
    End Sub
    ''' <summary>
    ''' Walks up from the node's parent to the top. Returns True as soon as any ancestor is checked,
    ''' and False for a top-level node or when no ancestor is checked.
    ''' </summary>
    Public Function ParentChecked(ByRef w_node As System.Windows.Forms.TreeNode) As Boolean
        Dim CheckEnd As Boolean = False
        Dim s_node As System.Windows.Forms.TreeNode = w_node.Parent
        Do Until IsNothing(s_node)
            If s_node.Checked = True Then
                CheckEnd = True
                Exit Do
            End If
            s_node = s_node.Parent
        Loop
        Return CheckEnd
    End Function
    ''' <summary>
    ''' Sets Checked to SetFlg on each node of w_tree and, deepest first, on every loaded
    ''' descendant, including marker nodes. Each assignment raises AfterCheck, and so ChangeCheck,
    ''' once per node. The return value is 0 in every case.
    ''' </summary>
    Public Function ChildCheckedChange(ByVal w_tree As System.Windows.Forms.TreeNodeCollection, ByRef SetFlg As Boolean) As Integer
        Dim i As Integer
        With w_tree
            Dim cntE As Integer = .Count - 1
            ' An empty collection ends the recursion.
            If cntE < 0 Then Return 0
            Dim cntI As Integer = 0
            For i = cntI To cntE
                If .Item(i).Nodes.Count > 0 Then
                    ' Children are handled before their parent's own Checked is set.
                    Me.ChildCheckedChange(.Item(i).Nodes, SetFlg)
                End If
                .Item(i).Checked = SetFlg
            Next
        End With
    End Function
    '****************************************************************************************************
    '機能      :折り畳みイベント
    '返り値    :なし
    '機能説明  :
    '備考      :
    '****************************************************************************************************
    Private Sub mctlTreeView_AfterCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles mctlTreeView.AfterCollapse

        ' ノードが折り畳まれすべての子ノードが削除されるため、
        ' 空のフォルダマーカーを追加して、まだ表示していない子フォルダがある
        ' ことを示す
        With e.Node
            ' ノードのクリア
            .Nodes.Clear()
            ' 空のフォルダマーカーノードの追加
            Me.AddDummyNode(e.Node, DirectCast(e.Node, FolderTreeNode).Key)
        End With
    End Sub
    '****************************************************************************************************
    '機能      :展開イベント
    '返り値    :なし
    '機能説明  :
    '備考      :
    '****************************************************************************************************
    Private Sub mctlTreeView_BeforeExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles mctlTreeView.BeforeExpand
        ' Redrawing is suspended and the wait cursor shown while the children may be loaded from
        ' the database.
        Me.mctlTreeView.BeginUpdate()
        ' シナリオ(&S)の待機状態を表すカーソル
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' 選択ノード
        Dim mNode As FolderTreeNode

        ' The cast holds because every node added to the control by this class is a
        ' FolderTreeNode. Since AfterCollapse always puts the marker back, each expansion finds a
        ' marker (compared here with case respected) and reloads the children.
        mNode = DirectCast(e.Node, FolderTreeNode)
        ' 子ノードが存在する場合
        If mNode.GetNodeCount(True) > 0 Then
            ' 空のフォルダマーカーが追加されていることを確認
            If mNode.FirstNode.Text = conDummyName Then
                ' ノードのクリア
                mNode.Nodes.Clear()
                '対象のパスのファイルとフォルダのノードを追加
                Me.AddDirectoryNodes(mNode, mNode.Key)
            End If
        End If
        ' Restores the cursor only after loading finishes; an exception thrown while loading would
        ' skip this and EndUpdate.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Me.mctlTreeView.EndUpdate()
        ' Forces an immediate repaint so the loaded children appear at once.
        Call Me.mctlTreeView.Update()
    End Sub
    '****************************************************************************************************
    '機能      :選択時のイベント
    '返り値    :なし
    '機能説明  :
    '備考      :
    '****************************************************************************************************
    Private Sub mctlTreeView_BeforeSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles mctlTreeView.BeforeSelect
        ' Runs for clicks and for selections set in code, such as those made by Create, ExPandAll
        ' and the Path setter.
        Me.mctlTreeView.BeginUpdate()
        ' シナリオ(&S)の待機状態を表すカーソル
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' 選択ノード
        Dim mNode As FolderTreeNode

        ' The node about to be selected; its Key is what the Change event will report.
        mNode = DirectCast(e.Node, FolderTreeNode)

        ' シナリオ(&S)の待機状態を表すカーソル
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ' 選択パスを設定
        Me.mstrPath = mNode.Key
        ' ノードの更新を解除
        Me.mctlTreeView.EndUpdate()
        ' mstrPath is already updated before AfterSelect raises Change with it.
        Call Me.mctlTreeView.Update()

    End Sub

    ''' <summary>
    ''' Always follows BeforeSelect, which has already stored the new node's Key in mstrPath.
    ''' </summary>
    Private Sub mctlTreeView_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles mctlTreeView.AfterSelect

        Me.mflgErrMsgShow = True

        ' Listeners receive the key with its trailing "\", for example "Prod\Asm\".
        RaiseEvent Change(Me.mstrPath)

    End Sub
    '****************************************************************************************************
    '機能      :エラーメッセージ表示
    '返り値    :なし
    '機能説明  :
    '備考      :
    '****************************************************************************************************
    Private Sub ShowErrMsg(ByRef mNode As FolderTreeNode)

        ' エラーメッセージを表示するかどうか
        If Me.mflgErrMsgShow = False Then Exit Sub
        ' Turned off at once so repeated failures show one message until something turns the flag
        ' back on.
        Me.mflgErrMsgShow = False

        ' A key of exactly three characters, such as "X:\", shows only its first two characters in
        ' the insert-disk message; any other key appears in full in the access-error message.
        If mNode.Key.Length = 3 Then
            MsgBox(Microsoft.VisualBasic.Mid(mNode.Key, 1, 2) & " にディスクを挿入してください。　　", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "ディスクの挿入")
        Else
            '　エラーメッセージを表示する
            MsgBox(mNode.Key & " にアクセスできません。　　", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "アクセスエラー")
        End If

    End Sub
    ''' <summary>
    ''' Returns every product name from TT_製品概要 in name order, or Nothing when the table has no
    ''' rows. A static cursor is opened so that RecordCount is known before reading.
    ''' </summary>
    Private Function 製品リスト作成() As String()
        Dim ListSql As String
        Dim ReadTABLE As New ADODB.Recordset
        Dim productNumb As Integer

        ListSql = " SELECT 製品形式日本語"
        ListSql = ListSql & " FROM TT_製品概要"
        ListSql = ListSql & " ORDER BY 製品形式日本語"
        ReadTABLE.Open(ListSql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        ' RecordCount - 1 is the last array index; -1 means there are no rows.
        productNumb = ReadTABLE.RecordCount - 1
        If productNumb > -1 Then
            Dim k As Integer
            ' The array is sized to the row count, so each row fills one slot in query order.
            Dim outsA(productNumb) As String
            If productNumb > -1 Then
                ReadTABLE.MoveFirst()
                For k = 0 To productNumb
                    ' Each value passes through Null_Check before it is stored.
                    outsA(k) = Null_Check(ReadTABLE.Fields(0))
                    ReadTABLE.MoveNext()
                Next
            End If

            製品リスト作成 = outsA
        Else
            製品リスト作成 = Nothing
        End If

        ' Closed on both the rows and no-rows paths.
        ReadTABLE.Close()

    End Function
    ''' <summary>
    ''' Like 製品リスト作成, but limited to the product named by the first segment of mstrRootPath. Create
    ''' calls this only when that path is not empty, so the IndexOf below finds a "\".
    ''' </summary>
    Private Function 製品リスト作成_個別() As String()
        Dim ListSql As String
        Dim ReadTABLE As New ADODB.Recordset
        Dim productNumb As Integer
        ' Example: "Prod\" gives "Prod"; for "Prod\Asm\" it is also "Prod", because only the first
        ' segment is used.
        Dim mstrRootPathN As String = mstrRootPath.Substring(0, mstrRootPath.IndexOf("\"c))

        ListSql = " SELECT 製品形式日本語"
        ListSql = ListSql & " FROM TT_製品概要"
        ' Only rows whose product name equals that segment are returned, so an unknown name yields
        ' Nothing and an empty tree.
        ListSql = ListSql & " WHERE 製品形式日本語='" & _Q(mstrRootPathN) & "'"
        ListSql = ListSql & " ORDER BY 製品形式日本語"
        ReadTABLE.Open(ListSql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        productNumb = ReadTABLE.RecordCount - 1
        If productNumb > -1 Then
            Dim k As Integer
            Dim outsA(productNumb) As String
            If productNumb > -1 Then
                ReadTABLE.MoveFirst()
                For k = 0 To productNumb
                    outsA(k) = Null_Check(ReadTABLE.Fields(0))
                    ReadTABLE.MoveNext()
                Next
            End If

            製品リスト作成_個別 = outsA
        Else
            製品リスト作成_個別 = Nothing
        End If

        ReadTABLE.Close()

    End Function
    ''' <summary>
    ''' Returns the 部組 names of one product, or Nothing when there are none.
    ''' </summary>
    Private Function 部組リスト作成(ByVal ProductName As String) As System.Collections.ArrayList      ' 製品分類のリスト作成
        Dim nsArr As New ArrayList
        Dim ListSql As String
        Dim ReadTABLE As New ADODB.Recordset
        Dim productNumb As Integer

        ListSql = " SELECT TT_部組管理.部組名称"
        ListSql = ListSql & " FROM TT_製品概要,TT_部組管理"
        ListSql = ListSql & " WHERE TT_製品概要.製品形式日本語='" & _Q(ProductName) & "'"
        ' Products link to 部組 rows through their shared 製品分類No, so every product in the same class
        ' gets the same 部組 list.
        ListSql = ListSql & " AND TT_製品概要.製品分類No=TT_部組管理.製品分類No"
        ' The order comes from 部組NO rather than the name, and AddDirectoryNodes keeps that order.
        ListSql = ListSql & " ORDER BY TT_部組管理.部組NO"
        ReadTABLE.Open(ListSql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        productNumb = ReadTABLE.RecordCount - 1
        If productNumb > -1 Then
            Dim k As Integer
            If productNumb > -1 Then
                ReadTABLE.MoveFirst()
                For k = 0 To productNumb
                    nsArr.Add(Null_Check(ReadTABLE.Fields(0)))
                    ReadTABLE.MoveNext()
                Next
            End If
            部組リスト作成 = nsArr
        Else
            部組リスト作成 = Nothing
        End If

        ReadTABLE.Close()

    End Function
    ''' <summary>
    ''' Returns the sheet names under the 製品用 category for one product and 部組, or Nothing when there
    ''' are none.
    ''' </summary>
    Private Function シートノード取得_製品用(ByRef sel_path As String) As System.Collections.ArrayList      ' 部組管理からのシート名を取得
        Dim nsArr As New ArrayList
        Dim ListSql As String
        Dim ReadTABLE As New ADODB.Recordset
        Dim productNumb As Integer
        Dim ItemW() As String
        ' Example: "Prod\Asm\製品用\" gives ItemW(0) "Prod" and ItemW(1) "Asm". The category segment
        ' is not read, because this function always uses the 製品用 sheet table.
        ItemW = sel_path.Split("\"c)
        ListSql = " SELECT TT_製品用シート.製品用シート名称"
        ListSql = ListSql & "  FROM TT_製品概要, TT_部組管理, TT_製品用シート"
        ListSql = ListSql & " WHERE TT_製品概要.製品分類NO=TT_部組管理.製品分類No"
        ListSql = ListSql & "   AND TT_製品概要.製品形式日本語='" & _Q(ItemW(0)) & "' "
        ListSql = ListSql & "   AND TT_部組管理.部組名称='" & _Q(ItemW(1)) & "' "
        ' Sheets are tied to the 部組 through 部組No, and the 部組 to the product through 製品分類No, so all
        ' three tables must agree on the path.
        ListSql = ListSql & "   AND TT_製品用シート.部組No=TT_部組管理.部組NO"
        ' Sheets are listed by their numeric order column, not by name.
        ListSql = ListSql & " ORDER BY TT_製品用シート.製品用シート名称NO"
        ReadTABLE.Open(ListSql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        productNumb = ReadTABLE.RecordCount - 1
        If productNumb > -1 Then
            Dim k As Integer
            If productNumb > -1 Then
                ReadTABLE.MoveFirst()
                For k = 0 To productNumb
                    nsArr.Add(Null_Check(ReadTABLE.Fields(0)))
                    ReadTABLE.MoveNext()
                Next
            End If
            シートノード取得_製品用 = nsArr
        Else
            シートノード取得_製品用 = Nothing
        End If

        ReadTABLE.Close()

    End Function
    ''' <summary>
    ''' Same query shape as シートノード取得_製品用, reading the site sheet table; the first two path segments
    ''' pick the product and 部組.
    ''' </summary>
    Private Function シートノード取得_サイト用(ByRef sel_path As String) As System.Collections.ArrayList      ' 部組管理からのシート名を取得
        Dim nsArr As New ArrayList
        Dim ListSql As String
        Dim ReadTABLE As New ADODB.Recordset
        Dim productNumb As Integer
        Dim ItemW() As String
        ItemW = sel_path.Split("\"c)
        ListSql = " SELECT TT_サイト用シート.サイト用シート名称"
        ListSql = ListSql & "  FROM TT_製品概要, TT_部組管理, TT_サイト用シート"
        ListSql = ListSql & " WHERE TT_製品概要.製品分類NO=TT_部組管理.製品分類No"
        ListSql = ListSql & "   AND TT_製品概要.製品形式日本語='" & _Q(ItemW(0)) & "' "
        ListSql = ListSql & "   AND TT_部組管理.部組名称='" & _Q(ItemW(1)) & "' "
        ListSql = ListSql & "   AND TT_サイト用シート.部組No=TT_部組管理.部組NO"
        ListSql = ListSql & " ORDER BY TT_サイト用シート.サイト用シート名称NO"
        ReadTABLE.Open(ListSql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        productNumb = ReadTABLE.RecordCount - 1
        If productNumb > -1 Then
            Dim k As Integer
            If productNumb > -1 Then
                ReadTABLE.MoveFirst()
                For k = 0 To productNumb
                    nsArr.Add(Null_Check(ReadTABLE.Fields(0)))
                    ReadTABLE.MoveNext()
                Next
            End If
            シートノード取得_サイト用 = nsArr
        Else
            シートノード取得_サイト用 = Nothing
        End If

        ReadTABLE.Close()

    End Function
    ''' <summary>
    ''' Same query shape as シートノード取得_製品用, reading the logistics sheet table for the ステージ-物流
    ''' category.
    ''' </summary>
    Private Function シートノード取得_物流(ByRef sel_path As String) As System.Collections.ArrayList

        Dim nsArr As New ArrayList
        Dim ListSql As String
        Dim ReadTABLE As New ADODB.Recordset
        Dim productNumb As Integer
        Dim ItemW() As String
        ItemW = sel_path.Split("\"c)
        ListSql = " SELECT TT_物流シート.物流シート名称"
        ListSql = ListSql & "  FROM TT_製品概要, TT_部組管理, TT_物流シート"
        ListSql = ListSql & " WHERE TT_製品概要.製品分類NO=TT_部組管理.製品分類No"
        ListSql = ListSql & "   AND TT_製品概要.製品形式日本語='" & _Q(ItemW(0)) & "' "
        ListSql = ListSql & "   AND TT_部組管理.部組名称='" & _Q(ItemW(1)) & "' "
        ListSql = ListSql & "   AND TT_物流シート.部組No=TT_部組管理.部組NO"
        ListSql = ListSql & " ORDER BY TT_物流シート.物流シート名称NO"
        ReadTABLE.Open(ListSql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        productNumb = ReadTABLE.RecordCount - 1
        If productNumb > -1 Then
            Dim k As Integer
            If productNumb > -1 Then
                ReadTABLE.MoveFirst()
                For k = 0 To productNumb
                    nsArr.Add(Null_Check(ReadTABLE.Fields(0)))
                    ReadTABLE.MoveNext()
                Next
            End If
            シートノード取得_物流 = nsArr
        Else
            シートノード取得_物流 = Nothing
        End If
        ReadTABLE.Close()
    End Function
    ''' <summary>
    ''' Same query shape as シートノード取得_製品用, reading the use sheet table for the ステージ-使用 category.
    ''' </summary>
    Private Function シートノード取得_使用(ByRef sel_path As String) As System.Collections.ArrayList      ' 部組管理からのシート名を取得
        Dim nsArr As New ArrayList
        Dim ListSql As String
        Dim ReadTABLE As New ADODB.Recordset
        Dim productNumb As Integer
        Dim ItemW() As String
        ItemW = sel_path.Split("\"c)
        ListSql = " SELECT TT_使用シート.使用シート名称"
        ListSql = ListSql & "  FROM TT_製品概要, TT_部組管理, TT_使用シート"
        ListSql = ListSql & " WHERE TT_製品概要.製品分類NO=TT_部組管理.製品分類No"
        ListSql = ListSql & "   AND TT_製品概要.製品形式日本語='" & _Q(ItemW(0)) & "' "
        ListSql = ListSql & "   AND TT_部組管理.部組名称='" & _Q(ItemW(1)) & "' "
        ListSql = ListSql & "   AND TT_使用シート.部組No=TT_部組管理.部組NO"
        ListSql = ListSql & " ORDER BY TT_使用シート.使用シート名称NO"
        ReadTABLE.Open(ListSql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        productNumb = ReadTABLE.RecordCount - 1
        If productNumb > -1 Then
            Dim k As Integer
            If productNumb > -1 Then
                ReadTABLE.MoveFirst()
                For k = 0 To productNumb
                    nsArr.Add(Null_Check(ReadTABLE.Fields(0)))
                    ReadTABLE.MoveNext()
                Next
            End If
            シートノード取得_使用 = nsArr
        Else
            シートノード取得_使用 = Nothing
        End If

        ReadTABLE.Close()

    End Function
    ''' <summary>
    ''' Same query shape as シートノード取得_製品用, reading the disposal sheet table for the ステージ-廃棄 category.
    ''' </summary>
    Private Function シートノード取得_廃棄(ByRef sel_path As String) As System.Collections.ArrayList      ' 部組管理からのシート名を取
        Dim nsArr As New ArrayList
        Dim ListSql As String
        Dim ReadTABLE As New ADODB.Recordset
        Dim productNumb As Integer
        Dim ItemW() As String
        ItemW = sel_path.Split("\"c)
        ListSql = " SELECT TT_廃棄シート.廃棄シート名称"
        ListSql = ListSql & "  FROM TT_製品概要, TT_部組管理, TT_廃棄シート"
        ListSql = ListSql & " WHERE TT_製品概要.製品分類NO=TT_部組管理.製品分類No"
        ListSql = ListSql & "   AND TT_製品概要.製品形式日本語='" & _Q(ItemW(0)) & "' "
        ListSql = ListSql & "   AND TT_部組管理.部組名称='" & _Q(ItemW(1)) & "' "
        ListSql = ListSql & "   AND TT_廃棄シート.部組No=TT_部組管理.部組NO"
        ListSql = ListSql & " ORDER BY TT_廃棄シート.廃棄シート名称NO"
        ReadTABLE.Open(ListSql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        productNumb = ReadTABLE.RecordCount - 1
        If productNumb > -1 Then
            Dim k As Integer
            If productNumb > -1 Then
                ReadTABLE.MoveFirst()
                For k = 0 To productNumb
                    nsArr.Add(Null_Check(ReadTABLE.Fields(0)))
                    ReadTABLE.MoveNext()
                Next
            End If
            シートノード取得_廃棄 = nsArr
        Else
            シートノード取得_廃棄 = Nothing
        End If

        ReadTABLE.Close()

    End Function
    ''' <summary>
    ''' Same query shape as シートノード取得_製品用, reading the recycling sheet table for the ステージ-リサイクル
    ''' category.
    ''' </summary>
    Private Function シートノード取得_リサイクル(ByRef sel_path As String) As System.Collections.ArrayList      ' 部組管理からのシート名を取
        Dim nsArr As New ArrayList
        Dim ListSql As String
        Dim ReadTABLE As New ADODB.Recordset
        Dim productNumb As Integer
        Dim ItemW() As String
        ItemW = sel_path.Split("\"c)
        ListSql = " SELECT TT_リサイクルシート.リサイクルシート名称"
        ListSql = ListSql & "  FROM TT_製品概要, TT_部組管理, TT_リサイクルシート"
        ListSql = ListSql & " WHERE TT_製品概要.製品分類NO=TT_部組管理.製品分類No"
        ListSql = ListSql & "   AND TT_製品概要.製品形式日本語='" & _Q(ItemW(0)) & "' "
        ListSql = ListSql & "   AND TT_部組管理.部組名称='" & _Q(ItemW(1)) & "' "
        ListSql = ListSql & "   AND TT_リサイクルシート.部組No=TT_部組管理.部組NO"
        ListSql = ListSql & " ORDER BY TT_リサイクルシート.リサイクルシート名称NO"
        ReadTABLE.Open(ListSql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        productNumb = ReadTABLE.RecordCount - 1
        If productNumb > -1 Then
            Dim k As Integer
            If productNumb > -1 Then
                ReadTABLE.MoveFirst()
                For k = 0 To productNumb
                    nsArr.Add(Null_Check(ReadTABLE.Fields(0)))
                    ReadTABLE.MoveNext()
                Next
            End If
            シートノード取得_リサイクル = nsArr
        Else
            シートノード取得_リサイクル = Nothing
        End If

        ReadTABLE.Close()

    End Function
    ''' <summary>
    ''' A tree node that also carries a Key, kept apart from the display Text. Every lookup and
    ''' level decision in this class goes through the Key.
    ''' </summary>
    Private Class FolderTreeNode
        Inherits System.Windows.Forms.TreeNode
        Private mKey As String
        ''' <summary>
        ''' The full path from the product down to this node, ending in "\", for example
        ''' "Prod\Asm\製品用\". Marker nodes get their parent's path plus the marker name.
        ''' </summary>
        Public Property Key() As String
            Get
                Return Me.mKey
            End Get
            Set(ByVal value As String)
                Me.mKey = value
            End Set
        End Property

        Public Sub New()
            MyBase.New()
        End Sub
    End Class
End Class
