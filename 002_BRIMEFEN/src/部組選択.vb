' Shows a product's sub-assemblies (部組) in a caller-supplied TreeView and loads deeper levels from
' the database only when a node is expanded. Roots come from 製品リスト作成 or 製品リスト作成_個別, chosen by
' RootPath. Below each root sit six fixed category nodes, and below those the sheet names returned
' by the matching シートノード取得_ query. Every node is a FolderTreeNode whose Key is a cumulative path
' ending in "\". A node not yet loaded holds one placeholder child: BeforeExpand swaps it for real
' children, and AfterCollapse puts it back. Selection stores the node's Key in mstrPath and raises
' Change; the constructor leaves the tree empty until Create or RootPath runs.
Option Strict Off
Option Explicit On

Public Class 部組選択

    '==========================================================================
    '================ 共通モジュールの機能 ===================================
    '==========================================================================

    '!!!ＯＬＥオートメーションの cMenuTreeView クラスをコンポジションにて !!!
    '!!!モジュール内に限り、"mctlTreeView" または "mctlImageList" にて参照 !!!
    Event Change(ByVal strPath As String)

    ''' <summary>
    ''' The caller's TreeView, declared WithEvents so the handlers at the end of the class receive
    ''' its check, expand, collapse and select events.
    ''' </summary>
    Private WithEvents mctlTreeView As TreeView
    ''' <summary>
    ''' Built in the constructor with 32-bit colour, exposed through the ImageList property, and
    ''' required to be non-Nothing before the Path setter does any work.
    ''' </summary>
    Private WithEvents mctlImageList As ImageList

    ''' <summary>
    ''' Text of the placeholder child. A node whose FirstNode.Text equals this has not loaded its
    ''' children yet, and GetCheckedNode skips nodes with this text.
    ''' </summary>
    Private Const conDummyName As String = "\\DUMMY\\"

    ''' <summary>
    ''' Product form name from the constructor. It filters the root queries and is put in front of
    ''' node keys before those keys reach the sheet queries.
    ''' </summary>
    Private Product_Name As String

    ''' <summary>
    ''' Current path, reported by Change. The Path setter stores it with a trailing "\", and
    ''' BeforeSelect overwrites it with the Key of the node being selected.
    ''' </summary>
    Private mstrPath As String = String.Empty
    ''' <summary>
    ''' Either empty or ending in "\" (the RootPath setter enforces this). Create uses it to decide
    ''' which root query runs.
    ''' </summary>
    Private mstrRootPath As String = String.Empty

    Private mstrImageListKeys As String()
    ''' <summary>
    ''' Gate used by ShowErrMsg. The check and select handlers reset it to True, so one message can
    ''' appear after each user action.
    ''' </summary>
    Private mflgErrMsgShow As Boolean = False

    ''' <summary>
    ''' TreeNode with a path Key, such as "部組A\" for a root or "部組A\製品用\" for a category. Every node
    ''' this class adds is of this type, and the handlers and Path setter cast or assign e.Node to
    ''' it on that basis.
    ''' </summary>
    Private Class FolderTreeNode
        Inherits TreeNode

        Private mKey As String
        Public Property Key() As String
            Get
                Key = mKey
            End Get
            Set(ByVal Value As String)
                mKey = Value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Attaches to an existing TreeView, clears it and applies display settings. Check_mode turns
    ''' on check boxes, which GetCheckedNode needs. No nodes are added here, so Create or the
    ''' RootPath setter must run afterwards.
    ''' </summary>
    Public Sub New(ByRef TreeView As TreeView, ByVal proc As String, Optional ByVal Check_mode As Boolean = False)
        MyBase.New()
        mctlTreeView = TreeView
        mctlTreeView.Nodes.Clear()

        Product_Name = proc

        With mctlTreeView
            'Treeの表示設定
            .ShowLines = True 'ノードを線で結ぶ
            .ShowPlusMinus = True '[+][-]を表示する
            .ShowRootLines = True '[ルートのみ]を線で結べるようにする
            .Indent = 16 'ノードのインデント幅
            .LabelEdit = False '編集機能はオフ
            .HideSelection = False 'ツリービューが非フォーカスの時にノード選択を表示する
            .CheckBoxes = Check_mode
        End With

        'Imageの設定
        mctlImageList = New ImageList
        With mctlImageList
            .ColorDepth = ColorDepth.Depth32Bit
        End With

        ' Starts with messages enabled.
        mflgErrMsgShow = True

    End Sub

    '：TreeView操作、取得・設定
    Public ReadOnly Property TreeView() As TreeView
        Get
            TreeView = mctlTreeView
        End Get
    End Property

    '：ImageList操作、取得・設定
    Public ReadOnly Property ImageList() As ImageList
        Get
            ImageList = mctlImageList
        End Get
    End Property

    '：カレントパス登録・指定
    Public Property Path() As String
        Get
            Path = mstrPath
        End Get
        Set(ByVal value As String)
            ' The setter walks value one segment at a time. Example: "部組A\製品用" becomes "部組A\製品用\",
            ' and lstrPath grows to "部組A\" and then to "部組A\製品用\". At each step the child whose
            ' Key matches case-insensitively becomes mNode. Unloaded children are loaded on the
            ' way. The node whose Key equals the full value is selected.
            Dim mStrings As String
            Dim mNode As FolderTreeNode
            Dim tNode As FolderTreeNode
            Dim lstrPath As String

            ' At start transaction pars
            mctlTreeView.BeginUpdate()

            If mctlTreeView Is Nothing Then Exit Property
            If mctlImageList Is Nothing Then Exit Property

            'パス名の最後の文字を"\"にする (用途:先頭一致²重起動を防ぐ)
            value = Trim(value)
            ' Every Key ends in "\", so this lets each prefix compare equal to a Key. It also
            ' makes the last element of Split empty, which ends the loop below.
            If value.EndsWith("\") = False Then value = value & "\"
            mstrPath = value

            Dim ary_mstr As String() = Split(value, "\")
            lstrPath = ""
            For Each mStrings In ary_mstr
                ' An empty element also appears for a doubled "\" inside the path, and the walk
                ' stops there.
                If mStrings = String.Empty Then Exit For
                lstrPath = lstrPath & mStrings & "\"

                ' ルート・ノード
                If mNode Is Nothing Then
                    For Each tNode In mctlTreeView.Nodes
                        If tNode.Key.ToUpper = lstrPath.ToUpper Then
                            mNode = tNode
                            If tNode.Key.ToUpper <> value.ToUpper Then
                                Exit For
                            Else
                                ' Setting SelectedNode fires BeforeSelect and AfterSelect, which
                                ' copy this node's Key into mstrPath and raise Change.
                                mctlTreeView.SelectedNode = tNode
                                Exit For
                            End If
                        End If
                    Next
                Else
                    ' GroupNode
                    If mNode.GetNodeCount(True) > 0 Then
                        ' Same placeholder test as BeforeExpand. The real children are loaded so
                        ' the search can find them, but the node is not expanded on screen.
                        If String.Compare(mNode.FirstNode.Text, conDummyName, True) = 0 Then
                            mNode.Nodes.Clear()
                            Call AddDirectoryNodes(mNode, mNode.Key)
                        End If
                    End If

                    For Each tNode In mNode.Nodes
                        If tNode.Key.ToUpper = lstrPath.ToUpper Then
                            mNode = tNode
                            If tNode.Key.ToUpper <> value.ToUpper Then
                                Exit For
                            Else
                                mctlTreeView.SelectedNode = tNode
                                Exit For
                            End If
                        End If
                    Next
                End If
            Next

            ' At end transaction pars
            mctlTreeView.EndUpdate()
            ' Forces an immediate repaint once updates are enabled again.
            mctlTreeView.Update()
        End Set
    End Property

    '： Root設定(2012)  
    Public Property RootPath() As String
        Get
            RootPath = mstrRootPath
        End Get
        Set(ByVal value As String)
            ' Normalisation examples: "  " becomes empty, "12" becomes "12\", and a lone "\"
            ' becomes empty. The setter then calls Create, so every assignment rebuilds the whole
            ' tree.
            value = Trim(value)
            If value <> String.Empty Then
                If value.EndsWith("\") = False Then value = value & "\"
                If value = "\" Then value = String.Empty
            End If
            mstrRootPath = value
            Create()
        End Set
    End Property

    ''' <summary>
    ''' Adds the FullPath of each checked node to r, depth first and in tree order, descending into
    ''' children. It does nothing when check boxes are off. FullPath is built from node Text, not
    ''' Key. A node still holding only its placeholder contributes no descendants, because
    ''' placeholders and their subtrees are skipped.
    ''' </summary>
    Function GetCheckedNode(ByRef n As TreeNodeCollection, ByRef r As ArrayList) 'チェックボックス＝Trueの時、選択された部組を取得'
        Dim m As TreeNode
        If mctlTreeView.CheckBoxes = True Then
            For Each m In n
                If m.Text <> conDummyName Then
                    If m.Checked = True Then r.Add(m.FullPath)
                    If IsNothing(m.Nodes) = False Then
                        GetCheckedNode(m.Nodes, r)
                    End If
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' ExpandAll raises BeforeExpand for the nodes it expands, so placeholders are replaced with
    ''' database results along the way. Clearing SelectedNode before choosing the first root makes
    ''' AfterSelect fire, and Change be raised, even if that root was already selected.
    ''' </summary>
    Public Function ExPandAll()
        mctlTreeView.BeginUpdate()
        mctlTreeView.ExpandAll()
        mctlTreeView.EndUpdate()
        If mctlTreeView.Nodes.Count > 0 Then
            mctlTreeView.SelectedNode() = Nothing
            mctlTreeView.SelectedNode() = mctlTreeView.Nodes(0)
        End If
    End Function

    '==========================================================================
    '================ 共通モジュールの内部処理 ===============================
    '==========================================================================

    Public Sub Create()
        '：初期化実行
        If mctlTreeView Is Nothing Then Exit Sub '未実行追加 060911

        ' The flag is held False while the nodes are cleared and then set True, so it ends enabled
        ' whatever its earlier state was.
        mflgErrMsgShow = False
        mctlTreeView.Nodes.Clear()
        mflgErrMsgShow = True

        Dim strDriveList As String()

        ' With no root path, the product-wide sub-assembly list is used and root lines are shown.
        ' Otherwise the list filtered by the root path's first segment is used and root lines are
        ' hidden.
        If Trim(mstrRootPath) = String.Empty Then
            mctlTreeView.ShowRootLines = True
            strDriveList = 製品リスト作成()
        Else
            mctlTreeView.ShowRootLines = False
            strDriveList = 製品リスト作成_個別()
        End If

        ' LOGICAL DRIVE一覧の格納されたストリングからノード・リスト作成
        If IsNothing(strDriveList) = False Then
            Dim lstrNodeKey As String
            For Each lstrNodeKey In strDriveList
                '    Release 1.38:2002/03/13(Wed) Start 'コメント
                Call AddAllDriveNode(lstrNodeKey)
                '    Release 1.38:2002/03/13(Wed) End
            Next

            '2001/09/28 選択ノードの無い場合にエラー対処追加
            Try
                ' Selecting the first root fires the select handlers, so Change is raised with
                ' that root's Key. The Try covers the case where no root exists.
                If mctlTreeView.SelectedNode Is Nothing = True Then
                    mctlTreeView.SelectedNode = mctlTreeView.Nodes(0)
                End If
            Catch ex As Exception

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Builds a root node: Text is the name, Key is the name with "\" appended (for example "部組A"
    ''' gives "部組A\"), and both image indexes are 0. The placeholder child makes the "+" appear
    ''' without running any query.
    ''' </summary>
    Private Sub AddAllDriveNode(ByRef strDrive As String)
        '：LOGICAL DRIVEの情報をノード・リストに追加

        Dim iIcon As Integer
        Dim mNode As New FolderTreeNode

        ' ドライブならルートのアイコンを割り当てる
        iIcon = 0

        With mNode
            .Text = strDrive 'ドライブ名
            .Key = strDrive
            If .Key.EndsWith("\") = False Then .Key &= "\"
            .ImageIndex = iIcon
            .SelectedImageIndex = iIcon
        End With

        '2001/09/28 ダミーを追加し、開かれるイベントで加える(フォルダ階層探索を行わない)
        Call AddDummyNode(mNode, strDrive) 'ダミーノードを追加。

        mctlTreeView.Nodes.Add(mNode)
    End Sub

    ''' <summary>
    ''' Builds a root node exactly as AddAllDriveNode does, from the given name.
    ''' </summary>
    Private Sub AddRootNode(ByVal strRootPathName As String)
        '：LOGICAL DRIVEの情報をノード・リストに追加

        Dim iIcon As Integer
        Dim mNode As New FolderTreeNode

        ' ドライブならルートのアイコンを割り当てる
        iIcon = 0

        With mNode
            .Text = strRootPathName 'ドライブ名
            .Key = strRootPathName
            If .Key.EndsWith("\") = False Then .Key &= "\"
            .ImageIndex = iIcon
            .SelectedImageIndex = iIcon
        End With

        '2001/09/28 ダミーを追加し、開かれるイベントで加える(フォルダ階層探索を行わない)
        Call AddDummyNode(mNode, strRootPathName) 'ダミーノードを追加。

        mctlTreeView.Nodes.Add(mNode)
    End Sub

    ''' <summary>
    ''' Adds the placeholder child that makes the TreeView draw "+". Nodes recognise it by its Text
    ''' only.
    ''' </summary>
    Private Sub AddDummyNode(ByRef treeNode As FolderTreeNode, ByRef strPath As String)
        '：フォルダー・ノードをすべて削除した後で[Dummy]ノードを追加する

        '「＋」を表示するためだけのサブ・ノードを追加する
        Dim mNode As New FolderTreeNode

        With mNode
            .Text = conDummyName
            .Key = strPath & "\\DUMMY\\\"
        End With
        treeNode.Nodes.Add(mNode)
    End Sub

    ''' <summary>
    ''' Chooses children by the depth of the parent Key. Splitting a Key that ends in "\" gives one
    ''' more element than it has segments. "部組A\" splits into 2 elements and gets the six fixed
    ''' categories. "部組A\製品用\" splits into 3 elements and gets sheet names from the query for
    ''' category strPaths(1). Deeper keys get no children, so expanding a sheet node just removes
    ''' its placeholder.
    ''' </summary>
    Private Sub AddDirectoryNodes(ByRef treeNode As FolderTreeNode, ByVal strPathName As String)
        Dim iNormalIcon As Integer
        Dim iSelectIcon As Integer
        Dim _o As New ArrayList
        Dim str_path As String = strPathName

        Dim mNode As FolderTreeNode
        Dim bExist As Boolean

        Dim strPaths As String()
        strPaths = str_path.Split("\"c)

        If strPaths.Length = 2 Then
            _o.Add("製品用")
            _o.Add("製造サイト用")
            _o.Add("ステージ-物流")
            _o.Add("ステージ-使用")
            _o.Add("ステージ-廃棄")
            _o.Add("ステージ-リサイクル")
        ElseIf strPaths.Length = 3 Then
            If strPaths(1) = "製品用" Then
                ' The product name is put in front so that kaisou(0) in the query function is
                ' Product_Name. The sheet query filters on that product and sub-assembly.
                _o = シートノード取得_製品用(Product_Name & "\" & strPathName)
            ElseIf strPaths(1) = "製造サイト用" Then
                _o = シートノード取得_サイト用(Product_Name & "\" & strPathName)
            ElseIf strPaths(1) = "ステージ-物流" Then
                _o = シートノード取得_物流(Product_Name & "\" & strPathName)
            ElseIf strPaths(1) = "ステージ-使用" Then
                _o = シートノード取得_使用(Product_Name & "\" & strPathName)
            ElseIf strPaths(1) = "ステージ-廃棄" Then
                _o = シートノード取得_廃棄(Product_Name & "\" & strPathName)
            ElseIf strPaths(1) = "ステージ-リサイクル" Then
                _o = シートノード取得_リサイクル(Product_Name & "\" & strPathName)
            End If
        ElseIf strPaths.Length = 4 Then
            _o.Clear()
        Else
            _o.Clear()
        End If

        ' The sheet queries return Nothing when they find no rows, which this guard handles.
        If IsNothing(_o) = False Then
            For Each Name_d As String In _o
                If (Name_d <> "") Then
                    Dim NewNode As String = Name_d
                    Try
                        ' Example: parent Key "部組A\製品用\" and name "S1" give the child Key
                        ' "部組A\製品用\S1\".
                        Dim strNewPathName As String = strPathName & Name_d
                        If (strNewPathName.EndsWith("\") = False) Then strNewPathName &= "\"

                        ' 該当のノードが存在するかどうか、多分不要
                        bExist = True
                        For Each mNode In treeNode.Nodes
                            If (mNode.Key = strNewPathName) Then
                                bExist = False
                                Exit For
                            End If
                        Next

                        If bExist = True Then
                            mNode = New FolderTreeNode
                            With mNode
                                .Text = NewNode
                                .Key = strNewPathName
                                ' Neither icon variable is ever assigned, so both indexes are 0.
                                .ImageIndex = iNormalIcon
                                .SelectedImageIndex = iSelectIcon
                            End With

                            ' Dummyを追加し、開かれるイベントにて追加する(階層探索は行わない)
                            Call AddDummyNode(mNode, strNewPathName)

                            treeNode.Nodes.Add(mNode) ' メイン・ツリーに追加
                        End If
                    Catch ex As Exception
                    End Try
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Raises Change with the current mstrPath, not the path of the node whose check changed.
    ''' </summary>
    Private Sub Tr_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles mctlTreeView.AfterCheck
        mflgErrMsgShow = True
        RaiseEvent Change(mstrPath)
    End Sub

    ''' <summary>
    ''' Throws away the loaded children and puts a placeholder back, so the next expand queries the
    ''' database again and the children's check states are lost. The cast requires e.Node to be a
    ''' FolderTreeNode.
    ''' </summary>
    Private Sub mctlTreeView_AfterCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles mctlTreeView.AfterCollapse
        e.Node.Nodes.Clear()

        Call AddDummyNode(e.Node, CType(e.Node, FolderTreeNode).Key)
    End Sub

    ''' <summary>
    ''' Loads a node's children on its first expand after creation or collapse, replacing the
    ''' placeholder. The node already has real children only if the Path setter loaded them earlier.
    ''' </summary>
    Private Sub mctlTreeView_BeforeExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles mctlTreeView.BeforeExpand
        Dim mNode As FolderTreeNode

        ' At start transaction pars
        mctlTreeView.BeginUpdate()
        Cursor.Current = Cursors.WaitCursor

        ' Assigning a TreeNode to a FolderTreeNode compiles because of Option Strict Off. It
        ' succeeds at run time because this class adds only FolderTreeNode instances.
        mNode = e.Node
        If mNode.GetNodeCount(True) > 0 Then
            If mNode.FirstNode.Text = conDummyName Then
                mNode.Nodes.Clear()
                AddDirectoryNodes(mNode, mNode.Key)
            End If
        End If

        ' At end transaction pars
        Cursor.Current = Cursors.Default
        mctlTreeView.EndUpdate()
        mctlTreeView.Update()
    End Sub

    ''' <summary>
    ''' Records the new node's Key before AfterSelect runs, so Change carries the path of the node
    ''' being selected.
    ''' </summary>
    Private Sub mctlTreeView_BeforeSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles mctlTreeView.BeforeSelect
        Dim mNode As FolderTreeNode

        ' At start transaction pars
        mctlTreeView.BeginUpdate()
        Cursor.Current = Cursors.WaitCursor

        mNode = e.Node
        Cursor.Current = Cursors.Default
        mstrPath = mNode.Key

        ' At end transaction pars
        mctlTreeView.EndUpdate()
        mctlTreeView.Update()
    End Sub

    ''' <summary>
    ''' Reached after BeforeSelect has updated mstrPath, and raises Change with that value.
    ''' </summary>
    Private Sub mctlTreeView_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles mctlTreeView.AfterSelect
        mflgErrMsgShow = True
        RaiseEvent Change(mstrPath)
    End Sub

    ''' <summary>
    ''' Shows at most one message while the flag is True, then clears the flag. A 3-character Key
    ''' such as "D:\" gets the insert-disk message using its first two characters; any other Key
    ''' gets the access message.
    ''' </summary>
    Private Sub ShowErrMsg(ByRef mNode As FolderTreeNode)
        If mflgErrMsgShow = False Then Exit Sub
        mflgErrMsgShow = False

        If mNode.Key.Length = 3 Then
            MsgBox(Mid(mNode.Key, 1, 2) & " にディスクを挿入してください。　　", MsgBoxStyle.Exclamation, "ディスクの挿入")
        Else
            MsgBox(mNode.Key & " にアクセスできません。　　", MsgBoxStyle.Exclamation, "アクセスエラー")
        End If
    End Sub

    ''' <summary>
    ''' Returns the sub-assembly names for Product_Name, joined through the product classification
    ''' number and ordered by sub-assembly number. It returns Nothing when there are no rows.
    ''' </summary>
    Private Function 製品リスト作成() As String()
        'マスターより部組番号順で取得
        Dim i As Integer
        Dim rc As Integer

        Dim RS As ADODB.Recordset
        Dim SqlStr As String

        'SQL文
        SqlStr = " SELECT TT_部組管理.部組名称"
        SqlStr = SqlStr & " FROM  TT_製品概要,TT_部組管理"
        SqlStr = SqlStr & " WHERE TT_製品概要.製品形式日本語 =" & "'" & _Q(Product_Name) & "'"
        SqlStr = SqlStr & "   AND TT_製品概要.製品分類No = TT_部組管理.製品分類No"
        SqlStr = SqlStr & " ORDER BY TT_部組管理.部組No"

        'データカウント数
        RS = New ADODB.Recordset
        ' A static cursor is opened, and RecordCount is used below to size the array.
        RS.Open(SqlStr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Try
            rc = RS.RecordCount - 1

            If rc > -1 Then
                ' rc is the last index. For example, 3 rows give rc = 2 and an array with indexes
                ' 0 to 2.
                Dim s(rc) As String
                If rc > -1 Then
                    RS.MoveFirst()
                    For i = 0 To rc
                        s(i) = Null_Check(RS.Fields(0))
                        RS.MoveNext()
                    Next
                End If
                製品リスト作成 = s
            Else
                製品リスト作成 = Nothing
            End If
        Finally
            ' Closes the recordset even if reading fails. Open sits before the Try, so an error
            ' while opening propagates without reaching this Close.
            RS.Close()
        End Try
    End Function
    ''' <summary>
    ''' Same result shape as 製品リスト作成, with the extra condition that the classification number equals
    ''' pro_cd. It is called only when mstrRootPath is non-empty, and that value always ends in "\".
    ''' </summary>
    Private Function 製品リスト作成_個別() As String()
        'マスターより部組番号順で取得
        Dim i As Integer
        Dim rc As Integer
        Dim RS As ADODB.Recordset
        Dim SqlStr As String

        ' Text before the first "\", so a root path of "12\" gives "12". IndexOf cannot return -1
        ' here because of the trailing "\".
        Dim pro_cd As String = mstrRootPath.Substring(0, mstrRootPath.IndexOf("\"c))

        'SQL文
        SqlStr = " SELECT 製品形式日本語"
        SqlStr = SqlStr & " FROM TT_製品概要"
        SqlStr = SqlStr & " WHERE 製品形式日本語=" & "'" & _Q(pro_cd) & "'"
        SqlStr = SqlStr & " ORDER BY 製品分類NO"

        SqlStr = " SELECT TT_部組管理.部組名称"
        SqlStr = SqlStr & " FROM  TT_製品概要,TT_部組管理"
        SqlStr = SqlStr & " WHERE TT_製品概要.製品形式日本語 =" & "'" & _Q(Product_Name) & "'"
        SqlStr = SqlStr & "   AND TT_製品概要.製品分類No = TT_部組管理.製品分類No"
        ' This condition is what separates this query from the one in 製品リスト作成.
        SqlStr = SqlStr & "   AND TT_部組管理.製品分類No ='" & _Q(pro_cd) & "'"
        SqlStr = SqlStr & " ORDER BY TT_部組管理.部組No"

        RS = New ADODB.Recordset
        RS.Open(SqlStr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Try
            rc = RS.RecordCount - 1

            If rc > -1 Then
                Dim s(rc) As String
                If rc > -1 Then
                    RS.MoveFirst()
                    For i = 0 To rc
                        s(i) = Null_Check(RS.Fields(0))
                        RS.MoveNext()
                    Next
                End If
                製品リスト作成_個別 = s
            Else
                製品リスト作成_個別 = Nothing
            End If
        Finally
            RS.Close()
        End Try
    End Function

    ''' <summary>
    ''' Same query as 製品リスト作成, but for the product passed in, and the result is returned as an
    ''' ArrayList, or Nothing when there are no rows.
    ''' </summary>
    Private Function 部組リスト作成(ByVal ProductName As String) As ArrayList
        Dim i As Integer
        Dim rc As Integer

        Dim _RS As ADODB.Recordset
        Dim _SQL As String
        Dim _ar As New ArrayList
        'SQL文

        _SQL = " SELECT TT_部組管理.部組名称"
        _SQL &= " FROM TT_製品概要,TT_部組管理"
        _SQL &= " WHERE TT_製品概要.製品形式日本語=" & "'" & _Q(ProductName) & "'"
        _SQL &= " AND TT_製品概要.製品分類No=TT_部組管理.製品分類No"
        _SQL &= " ORDER BY TT_部組管理.部組NO"
        'データカウント数
        _RS = New ADODB.Recordset
        _RS.Open(_SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Try
            rc = _RS.RecordCount - 1

            If rc > -1 Then
                If rc > -1 Then
                    _RS.MoveFirst()
                    For i = 0 To rc
                        _ar.Add(Null_Check(_RS.Fields(0)))
                        _RS.MoveNext()
                    Next
                End If
                部組リスト作成 = _ar
            Else
                部組リスト作成 = Nothing
            End If
        Finally
            _RS.Close()
        End Try

    End Function

    '    Release 1.38:2002/03/13(Wed) Start

    Private Function シートノード取得_製品用(ByRef sel_path As String) As ArrayList
        ' Receives "product\sub-assembly\category\" and returns the product-use sheet names for
        ' that sub-assembly, ordered by sheet number, or Nothing when there are no rows.
        Dim _ary As New ArrayList
        Dim ph As String = sel_path '(2009.11.27)
        ' Example: "P1\部組A\製品用\" gives kaisou(0) = "P1" and kaisou(1) = "部組A". Only these two
        ' elements reach the SQL.
        Dim kaisou() As String = ph.Split("\"c)
        Dim i As Integer
        Dim rc As Integer
        Dim _RS As ADODB.Recordset
        Dim _SQL As String

        _SQL = " SELECT TT_製品用シート.製品用シート名称"
        _SQL = _SQL & "  FROM TT_製品概要, TT_部組管理, TT_製品用シート"
        _SQL = _SQL & " WHERE TT_製品概要.製品分類NO=TT_部組管理.製品分類No"
        _SQL = _SQL & "   AND TT_製品概要.製品形式日本語=" & "'" & _Q(kaisou(0)) & "' "
        _SQL = _SQL & "   AND TT_製品用シート.部組No=TT_部組管理.部組NO"
        _SQL = _SQL & "   AND TT_部組管理.部組名称=" & "'" & _Q(kaisou(1)) & "' "
        _SQL = _SQL & " ORDER BY TT_製品用シート.製品用シート名称NO"
        'データカウント数
        _RS = New ADODB.Recordset
        _RS.Open(_SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Try
            ' Zero rows give rc = -1, which selects the Nothing return.
            rc = _RS.RecordCount - 1

            If rc > -1 Then
                If rc > -1 Then
                    _RS.MoveFirst()
                    For i = 0 To rc
                        _ary.Add(Null_Check(_RS.Fields(0)))
                        _RS.MoveNext()
                    Next
                End If
                シートノード取得_製品用 = _ary
            Else
                シートノード取得_製品用 = Nothing
            End If
        Finally
            _RS.Close()
        End Try
    End Function

    ''' <summary>
    ''' Same path parsing and row handling as シートノード取得_製品用, reading the site-use sheet table.
    ''' </summary>
    Private Function シートノード取得_サイト用(ByRef sel_path As String) As ArrayList
        Dim _ary As New ArrayList
        Dim ph As String = sel_path '(2009.11.27)
        Dim kaisou() As String = ph.Split("\"c)
        Dim i As Integer
        Dim rc As Integer
        Dim _RS As ADODB.Recordset
        Dim _SQL As String

        _SQL = " SELECT TT_サイト用シート.サイト用シート名称"
        _SQL = _SQL & "  FROM TT_製品概要, TT_部組管理, TT_サイト用シート"
        _SQL = _SQL & " WHERE TT_製品概要.製品分類NO=TT_部組管理.製品分類No"
        _SQL = _SQL & "   AND TT_製品概要.製品形式日本語=" & "'" & _Q(kaisou(0)) & "' "
        _SQL = _SQL & "   AND TT_サイト用シート.部組No=TT_部組管理.部組NO"
        _SQL = _SQL & "   AND TT_部組管理.部組名称=" & "'" & _Q(kaisou(1)) & "' "
        _SQL = _SQL & " ORDER BY TT_サイト用シート.サイト用シート名称NO"
        'データカウント数
        _RS = New ADODB.Recordset
        _RS.Open(_SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Try
            rc = _RS.RecordCount - 1

            If rc > -1 Then
                If rc > -1 Then
                    _RS.MoveFirst()
                    For i = 0 To rc
                        _ary.Add(Null_Check(_RS.Fields(0)))
                        _RS.MoveNext()
                    Next
                End If
                シートノード取得_サイト用 = _ary
            Else
                シートノード取得_サイト用 = Nothing
            End If
        Finally
            _RS.Close()
        End Try
    End Function

    ''' <summary>
    ''' Same pattern as シートノード取得_製品用, reading the logistics-stage sheet table.
    ''' </summary>
    Private Function シートノード取得_物流(ByRef sel_path As String) As ArrayList
        Dim _ary As New ArrayList
        Dim ph As String = sel_path '(2009.11.27)
        Dim kaisou() As String = ph.Split("\"c)
        Dim i As Integer
        Dim rc As Integer
        Dim _RS As ADODB.Recordset
        Dim _SQL As String

        _SQL = " SELECT TT_物流シート.物流シート名称"
        _SQL = _SQL & "  FROM TT_製品概要, TT_部組管理, TT_物流シート"
        _SQL = _SQL & " WHERE TT_製品概要.製品分類NO=TT_部組管理.製品分類No"
        _SQL = _SQL & "   AND TT_製品概要.製品形式日本語=" & "'" & _Q(kaisou(0)) & "' "
        _SQL = _SQL & "   AND TT_物流シート.部組No=TT_部組管理.部組NO"
        _SQL = _SQL & "   AND TT_部組管理.部組名称=" & "'" & _Q(kaisou(1)) & "' "
        _SQL = _SQL & " ORDER BY TT_物流シート.物流シート名称NO"
        'データカウント数
        _RS = New ADODB.Recordset
        _RS.Open(_SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Try
            rc = _RS.RecordCount - 1

            If rc > -1 Then
                If rc > -1 Then
                    _RS.MoveFirst()
                    For i = 0 To rc
                        _ary.Add(Null_Check(_RS.Fields(0)))
                        _RS.MoveNext()
                    Next
                End If
                シートノード取得_物流 = _ary
            Else
                シートノード取得_物流 = Nothing
            End If
        Finally
            _RS.Close()
        End Try
    End Function

    ''' <summary>
    ''' Same pattern as シートノード取得_製品用, reading the use-stage sheet table.
    ''' </summary>
    Private Function シートノード取得_使用(ByRef sel_path As String) As ArrayList
        Dim _ary As New ArrayList
        Dim ph As String = sel_path '(2009.11.27)
        Dim kaisou() As String = ph.Split("\"c)
        Dim i As Integer
        Dim rc As Integer
        Dim _RS As ADODB.Recordset
        Dim _SQL As String

        _SQL = " SELECT TT_使用シート.使用シート名称"
        _SQL = _SQL & "  FROM TT_製品概要, TT_部組管理, TT_使用シート"
        _SQL = _SQL & " WHERE TT_製品概要.製品分類NO=TT_部組管理.製品分類No"
        _SQL = _SQL & "   AND TT_製品概要.製品形式日本語=" & "'" & _Q(kaisou(0)) & "' "
        _SQL = _SQL & "   AND TT_使用シート.部組No=TT_部組管理.部組NO"
        _SQL = _SQL & "   AND TT_部組管理.部組名称=" & "'" & _Q(kaisou(1)) & "' "
        _SQL = _SQL & " ORDER BY TT_使用シート.使用シート名称NO"
        'データカウント数
        _RS = New ADODB.Recordset
        _RS.Open(_SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Try
            rc = _RS.RecordCount - 1

            If rc > -1 Then
                If rc > -1 Then
                    _RS.MoveFirst()
                    For i = 0 To rc
                        _ary.Add(Null_Check(_RS.Fields(0)))
                        _RS.MoveNext()
                    Next
                End If
                シートノード取得_使用 = _ary
            Else
                シートノード取得_使用 = Nothing
            End If
        Finally
            _RS.Close()
        End Try
    End Function

    ''' <summary>
    ''' Same pattern as シートノード取得_製品用, reading the disposal-stage sheet table.
    ''' </summary>
    Private Function シートノード取得_廃棄(ByRef sel_path As String) As ArrayList
        Dim _ary As New ArrayList
        Dim ph As String = sel_path '(2009.11.27)
        Dim kaisou() As String = ph.Split("\"c)
        Dim i As Integer
        Dim rc As Integer
        Dim _RS As ADODB.Recordset
        Dim _SQL As String

        _SQL = " SELECT TT_廃棄シート.廃棄シート名称"
        _SQL = _SQL & "  FROM TT_製品概要, TT_部組管理, TT_廃棄シート"
        _SQL = _SQL & " WHERE TT_製品概要.製品分類NO=TT_部組管理.製品分類No"
        _SQL = _SQL & "   AND TT_製品概要.製品形式日本語=" & "'" & _Q(kaisou(0)) & "' "
        _SQL = _SQL & "   AND TT_廃棄シート.部組No=TT_部組管理.部組NO"
        _SQL = _SQL & "   AND TT_部組管理.部組名称=" & "'" & _Q(kaisou(1)) & "' "
        _SQL = _SQL & " ORDER BY TT_廃棄シート.廃棄シート名称NO"
        'データカウント数
        _RS = New ADODB.Recordset
        _RS.Open(_SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Try
            rc = _RS.RecordCount - 1

            If rc > -1 Then
                If rc > -1 Then
                    _RS.MoveFirst()
                    For i = 0 To rc
                        _ary.Add(Null_Check(_RS.Fields(0)))
                        _RS.MoveNext()
                    Next
                End If
                シートノード取得_廃棄 = _ary
            Else
                シートノード取得_廃棄 = Nothing
            End If
        Finally
            _RS.Close()
        End Try
    End Function

    ''' <summary>
    ''' Same pattern as シートノード取得_製品用, reading the recycling-stage sheet table.
    ''' </summary>
    Private Function シートノード取得_リサイクル(ByRef sel_path As String) As ArrayList
        Dim _ary As New ArrayList
        Dim ph As String = sel_path '(2009.11.27)
        Dim kaisou() As String = ph.Split("\"c)
        Dim i As Integer
        Dim rc As Integer
        Dim _RS As ADODB.Recordset
        Dim _SQL As String

        _SQL = " SELECT TT_リサイクルシート.リサイクルシート名称"
        _SQL = _SQL & "  FROM TT_製品概要, TT_部組管理, TT_リサイクルシート"
        _SQL = _SQL & " WHERE TT_製品概要.製品分類NO=TT_部組管理.製品分類No"
        _SQL = _SQL & "   AND TT_製品概要.製品形式日本語=" & "'" & _Q(kaisou(0)) & "' "
        _SQL = _SQL & "   AND TT_リサイクルシート.部組No=TT_部組管理.部組NO"
        _SQL = _SQL & "   AND TT_部組管理.部組名称=" & "'" & _Q(kaisou(1)) & "' "
        _SQL = _SQL & " ORDER BY TT_リサイクルシート.リサイクルシート名称NO"
        'データカウント数
        _RS = New ADODB.Recordset
        _RS.Open(_SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Try
            rc = _RS.RecordCount - 1

            If rc > -1 Then
                If rc > -1 Then
                    _RS.MoveFirst()
                    For i = 0 To rc
                        _ary.Add(Null_Check(_RS.Fields(0)))
                        _RS.MoveNext()
                    Next
                End If
                シートノード取得_リサイクル = _ary
            Else
                シートノード取得_リサイクル = Nothing
            End If
        Finally
            ' As in the other queries, the recordset is closed whether or not reading succeeded.
            _RS.Close()
        End Try
    End Function

End Class
