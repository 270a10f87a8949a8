' Builds and drives a Windows Forms TreeView for picking import data from a comma-separated list
' file whose path is given as RootPath. Setting RootPath runs Create, which reads the file to make
' one root per top-level name and gives each root a placeholder child so that it shows a plus
' sign. BeforeExpand loads real children on demand by reading the file again, choosing rows by the
' node's depth (the number of backslash parts in its Key), and AfterCollapse throws those children
' away. Selection and check changes reach the owner through the Change and ChangeCheck events,
' with BeforeSelect capturing the node's Key before AfterSelect raises Change. A separate group of
' functions builds name lists from database tables through ADODB queries.
Option Strict Off
Option Explicit On 

Public Class インポートデータ選択
    Private WithEvents mctlTreeView As System.Windows.Forms.TreeView
    Private WithEvents mctlImageList As System.Windows.Forms.ImageList

    ''' <summary>
    ''' Text of every placeholder child. GetCheckedNode and BeforeExpand spot placeholders by
    ''' comparing a node's Text with this value, so a real item with exactly this text would be
    ''' skipped or treated as not yet loaded.
    ''' </summary>
    Private Const conDummyName As String = "\\DUMMY\\"

    ''' <summary>
    ''' Key of the node about to be selected. BeforeSelect sets it and AfterSelect passes it out
    ''' through the Change event.
    ''' </summary>
    Private mstrPath As String = String.Empty
    ''' <summary>
    ''' Path of the list file read by 製品リスト作成 and AddDirectoryNodes; 製品リスト作成_個別 also cuts it at its
    ''' first backslash.
    ''' </summary>
    Private mstrRootPath As String = String.Empty
    Private mstrRootPath_old As String = String.Empty

    Private mstrImageListKeys() As String
    ''' <summary>
    ''' Gate for ShowErrMsg. A message appears only while this is True, and ShowErrMsg lowers it, so
    ''' at most one message shows until a handler raises it again.
    ''' </summary>
    Private mflgErrMsgShow As Boolean = False
    ''' <summary>
    ''' Row kind used by AddDirectoryNodes. Each call resets it to "0" and then takes it from the
    ''' first field of the file's second line, so that one line decides which branch handles every
    ''' later row.
    ''' </summary>
    Private 確認Key As String

    ''' <summary>
    ''' Relays the TreeView's AfterCheck unchanged, including check changes made in code by
    ''' ChildCheckedChange.
    ''' </summary>
    Public Event ChangeCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)
    ''' <summary>
    ''' Carries the Key of the newly selected node, with its trailing backslash.
    ''' </summary>
    Public Event Change(ByVal strPath As String)

    ''' <summary>
    ''' Takes over the given TreeView: its nodes are wiped and its display options overwritten.
    ''' Check_mode decides whether check boxes appear, which in turn decides whether GetCheckedNode
    ''' reports anything. No nodes appear until RootPath is set.
    ''' </summary>
    Public Sub New(ByRef TreeView As Windows.Forms.TreeView, Optional Check_mode As Boolean = False)

        'TreeView を設定保存
        mctlTreeView = TreeView

        'コントロールを消去
        mctlTreeView.Nodes.Clear()

        'TreeView をセットアップ
        With mctlTreeView
            .ShowLines = True       'Node間を結ぶ線を表示
            .ShowPlusMinus = True   '+-マークを表示
            .ShowRootLines = True   'ルートノード間を結ぶ線を表示
            .Indent = 16            '子ノードのインデント
            .LabelEdit = False      '編集不可能
            .HideSelection = False  'フォーカスを失ってもハイライト表示のまま
            .CheckBoxes = Check_mode
        End With

        'ImageList を据える
        mctlImageList = New Windows.Forms.ImageList
        With mctlImageList
            ' 32-bit depth gives the list alpha support; no images are added here, and the owner
            ' can fill the list through the ImageList property.
            .ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        End With

        mflgErrMsgShow = True

    End Sub

    Public ReadOnly Property TreeView() As Windows.Forms.TreeView
        Get
            Return (mctlTreeView)
        End Get
    End Property
    Public ReadOnly Property ImageList() As Windows.Forms.ImageList
        Get
            Return (mctlImageList)
        End Get
    End Property
    ''' <summary>
    ''' Setting a non-blank value rebuilds the whole tree at once. A blank value is stored as an
    ''' empty string and leaves the current nodes in place.
    ''' </summary>
    Public Property RootPath() As String
        Get
            Return (mstrRootPath)
        End Get

        Set(ByVal Value As String)
            ' Trimming first means " x.csv " and "x.csv" name the same file, and a value made only
            ' of spaces counts as blank.
            Value = Trim(Value)
            mstrRootPath = Value
            If (mstrRootPath <> "") Then
                Create()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Walks n depth first and appends to r the FullPath of every checked node, each parent before
    ''' its descendants. FullPath joins node Text, not Key, using the TreeView's PathSeparator.
    ''' Nothing is added when check boxes are off. Only loaded nodes are visited, so the children of
    ''' a collapsed node, which holds just a placeholder, are never reported. The result is whatever
    ''' was added to r.
    ''' </summary>
    Public Function GetCheckedNode(ByRef n As TreeNodeCollection, ByRef r As ArrayList)
        Dim mNode As Windows.Forms.TreeNode
        If mctlTreeView.CheckBoxes = True Then
            For Each mNode In n
                ' Skips placeholders, along with their empty subtrees.
                If mNode.Text = conDummyName Then Continue For
                If mNode.Checked = True Then
                    r.Add(mNode.FullPath)
                End If
                ' The recursion also enters unchecked nodes, so a checked grandchild under an
                ' unchecked parent is still collected.
                If IsNothing(mNode.Nodes) = False Then
                    GetCheckedNode(mNode.Nodes, r)
                End If
            Next
        End If

    End Function

    ''' <summary>
    ''' Expands every node inside one BeginUpdate/EndUpdate pair; each node expanded this way passes
    ''' through BeforeExpand, which loads its children. The first root is then selected again.
    ''' </summary>
    Public Function ExPandAll()
        Dim mNodeCollection As TreeNodeCollection

        mctlTreeView.BeginUpdate()
        mctlTreeView.ExpandAll()
        mctlTreeView.EndUpdate()
        If mctlTreeView.Nodes.Count > 0 Then
            ' Clearing the selection first makes the next assignment a real change, so the select
            ' handlers run and Change is raised even when the first root was already selected.
            mctlTreeView.SelectedNode = Nothing
            mctlTreeView.SelectedNode = mctlTreeView.Nodes.Item(0)
        End If
    End Function

    ''' <summary>
    ''' Rebuilds the tree from the file at mstrRootPath. It wipes all nodes, asks 製品リスト作成 for the
    ''' top-level names, adds one root with a placeholder per name, and selects the first root if
    ''' nothing is selected. An empty name list leaves the tree empty. The method does nothing when
    ''' no TreeView is held.
    ''' </summary>
    Public Sub Create()
        Dim mstrBuff As String
        Dim maryList() As String


        If mctlTreeView Is Nothing Then Exit Sub

        ' The flag is False only across the Clear, so a ShowErrMsg call during it shows nothing;
        ' it is set back to True right after.
        mflgErrMsgShow = False
        mctlTreeView.Nodes.Clear()
        mflgErrMsgShow = True

        mctlTreeView.ShowRootLines = True

        ' Reads the whole list file. Nothing means no row matched, and then no roots and no
        ' selection are made.
        maryList = 製品リスト作成()
        If IsNothing(maryList) = False Then
            For Each mstrBuff In maryList
                ' Names that repeat out of order in the list become separate roots with equal
                ' keys, because no duplicate check is made here.
                AddAllDriveNode(mstrBuff)
            Next

            ' Any error from setting the selection, including one raised in the select handlers,
            ' is ignored.
            Try
                If mctlTreeView.SelectedNode Is Nothing = True Then
                    mctlTreeView.SelectedNode = mctlTreeView.Nodes.Item(0)
                End If
            Catch ex As Exception

            End Try
        End If


    End Sub

    ''' <summary>
    ''' Makes a root node for one name. Its Key is the name plus a trailing backslash, so "A"
    ''' becomes "A\". AddDirectoryNodes later splits that into two parts, "A" and an empty string,
    ''' which marks the node as top level.
    ''' </summary>
    Private Sub AddAllDriveNode(ByRef strDrive As String)
        Dim mTopNode As FolderTreeNode = New FolderTreeNode
        Dim mintImageIndex As Integer

        With mTopNode
            .Text = strDrive
            .Key = strDrive
            If Not .Key.EndsWith("\") Then .Key = .Key & "\"
            ' mintImageIndex is never assigned, so this is index 0.
            .ImageIndex = mintImageIndex
            .SelectedImageIndex = mintImageIndex
        End With

        ' The placeholder gives the node a plus sign without reading its children yet;
        ' BeforeExpand replaces it on the first expand.
        AddDummyNode(mTopNode, strDrive)

        mctlTreeView.Nodes.Add(mTopNode)
    End Sub
    ''' <summary>
    ''' Built the same way as AddAllDriveNode, but takes the name by value.
    ''' </summary>
    Private Sub AddRootNode(ByVal strRootPathName As String)
        Dim mTopNode As FolderTreeNode = New FolderTreeNode
        Dim mintImageIndex As Integer

        With mTopNode
            .Text = strRootPathName
            .Key = strRootPathName
            If Not .Key.EndsWith("\") Then .Key = .Key & "\"
            .ImageIndex = mintImageIndex
            .SelectedImageIndex = mintImageIndex
        End With

        AddDummyNode(mTopNode, strRootPathName)

        mctlTreeView.Nodes.Add(mTopNode)
    End Sub

    ''' <summary>
    ''' Adds one placeholder child whose Text is conDummyName and whose Key is strPath followed by a
    ''' fixed suffix. BeforeExpand checks the Text of a node's first child to decide whether its
    ''' real children still need loading.
    ''' </summary>
    Private Sub AddDummyNode(ByRef treeNode As FolderTreeNode, ByRef strPath As String)
        Dim mDummyNode As New FolderTreeNode
        With mDummyNode
            .Text = conDummyName
            .Key = (strPath & "\\DUMMY\\\")
        End With
        treeNode.Nodes.Add(mDummyNode)
    End Sub

    ''' <summary>
    ''' Loads the children of treeNode from the list file, choosing rows by the node's depth and by
    ''' the row kind in 確認Key. Depth is the part count of strPathName split on backslashes: "A\"
    ''' gives 2, "A\B\" gives 3, "A\B\C\" gives 4, and a 5-part key gets no children. Each distinct
    ''' non-empty name becomes a child with Key strPathName &amp; name &amp; "\" and its own
    ''' placeholder. Every row processed must have a comma, and enough backslash parts for its
    ''' branch, or the indexing throws out of this method.
    ''' </summary>
    Private Sub AddDirectoryNodes(ByRef treeNode As FolderTreeNode, ByVal strPathName As String)

        Dim imgc As Integer
        Dim mCurFolder As FolderTreeNode
        Dim myUP As Boolean
        Dim myintImageIndex As Integer
        Dim imgs As Integer
        Dim myFolder As FolderTreeNode
        Dim myNodes As New ArrayList
        Dim myfiles As New ArrayList
        Dim strFields() As String
        Dim ALLstrFields() As String
        Dim Path As String

        Dim menc As Integer
        Dim FileReader As IO.StreamReader
        Dim line As String

        Dim strFields2() As String
        Dim strFields3() As String
        Dim strFields4() As String

        Dim ss As Integer

        Dim addFolderName As String
        Dim addFolderKey As String


        Dim Fields() As String

        Dim mblnFind As Boolean

        Dim cnt As Integer
        ' For example, "A\B\" splits into "A", "B" and an empty last part, so Length is 3. On the
        ' first line (cnt 0) 確認Key is still "0", which matches no branch, so that line is never
        ' used here.
        strFields4 = strPathName.Split("\")
        cnt = 0
        確認Key = CStr(0)

        'folderAdほうほう 変更
        If strFields4.Length = 2 Then
            ' Top level. Kind "2" adds part 1 of every row's second field, so "2,R\Y\Z" adds "Y".
            ' Kind "3" adds the six fixed category names and stops reading. Kind "4" adds part 3
            ' of a four-part path, so "4,R\S\T\U" adds "U"; otherwise it adds part 2 unless that
            ' equals this node's name.
            Path = RootPath
            FileReader = New IO.StreamReader(Path, System.Text.Encoding.Default)
            Do While FileReader.Peek() > -1
                line = FileReader.ReadLine()
                Fields = line.Split(",")
                ' On the second line (cnt 1) the kind is read from its first field, and that same
                ' line is then processed in this pass.
                If cnt = 1 Then 確認Key = Fields(0)
                If 確認Key = CStr(2) Then
                    ALLstrFields = Fields(1).Split("\")
                    myfiles.Add(ALLstrFields(1))
                ElseIf 確認Key = CStr(3) Then
                    myfiles.Add("製品用")
                    myfiles.Add("製造サイト用")
                    myfiles.Add("ステージ-物流")
                    myfiles.Add("ステージ-使用")
                    myfiles.Add("ステージ-廃棄")
                    myfiles.Add("ステージ-リサイクル")
                    ' Stopping after the fixed list keeps later rows from adding to it.
                    Exit Do
                ElseIf 確認Key = CStr(4) Then
                    ALLstrFields = Fields(1).Split("\")

                    If ALLstrFields.Length = 4 Then
                        myfiles.Add(ALLstrFields(3))

                    Else
                        If ALLstrFields(2) <> strFields4(0) Then
                            myfiles.Add(ALLstrFields(2))
                        End If


                    End If


                End If

                cnt = cnt + 1

            Loop
            FileReader.Close()
        ElseIf strFields4.Length = 3 Then


            ' Second level. Kind "2" gives the six fixed categories. Kind "3" keeps rows whose own
            ' first field is "4" and whose part 2 equals this node's name, then adds part 3: under
            ' "A\製品用\", the row "4,R\S\製品用\K" adds "K". The row's parts 0 and 1 are not compared
            ' with the node's parent. Kind "4" adds nothing.
            Path = RootPath
            FileReader = New IO.StreamReader(Path, System.Text.Encoding.Default)
            Do While FileReader.Peek() > -1
                line = FileReader.ReadLine()
                Fields = line.Split(",")
                If cnt = 1 Then 確認Key = Fields(0)
                If 確認Key = CStr(2) Then

                    myfiles.Add("製品用")
                    myfiles.Add("製造サイト用")
                    myfiles.Add("ステージ-物流")
                    myfiles.Add("ステージ-使用")
                    myfiles.Add("ステージ-廃棄")
                    myfiles.Add("ステージ-リサイクル")
                    Exit Do
                ElseIf 確認Key = CStr(3) Then

                    ALLstrFields = Fields(1).Split("\")

                    ' The kind was fixed from line two, so this per-row field is what selects the
                    ' rows that count.
                    If Fields(0) = CStr(4) Then
                        If strFields4(1) = "製品用" Then

                            If ALLstrFields(2) = "製品用" Then
                                myfiles.Add(ALLstrFields(3))
                            End If
                        ElseIf strFields4(1) = "製造サイト用" Then

                            If ALLstrFields(2) = "製造サイト用" Then
                                myfiles.Add(ALLstrFields(3))
                            End If
                        ElseIf strFields4(1) = "ステージ-物流" Then

                            If ALLstrFields(2) = "ステージ-物流" Then
                                myfiles.Add(ALLstrFields(3))
                            End If
                        ElseIf strFields4(1) = "ステージ-使用" Then

                            If ALLstrFields(2) = "ステージ-使用" Then
                                myfiles.Add(ALLstrFields(3))
                            End If
                        ElseIf strFields4(1) = "ステージ-廃棄" Then

                            If ALLstrFields(2) = "ステージ-廃棄" Then
                                myfiles.Add(ALLstrFields(3))
                            End If
                        ElseIf strFields4(1) = "ステージ-リサイクル" Then
                            If ALLstrFields(2) = "ステージ-リサイクル" Then
                                myfiles.Add(ALLstrFields(3))
                            End If
                        End If
                    End If
                ElseIf 確認Key = CStr(4) Then
                    Exit Do
                End If
                cnt = cnt + 1
            Loop
            FileReader.Close()
        ElseIf strFields4.Length = 4 Then


            ' Third level, reading the same trimmed path that RootPath returns. Only kind "2"
            ' yields children: a row whose first field is "4", whose part 1 equals the parent's
            ' name and whose part 2 equals this node's name adds part 3. Under "A\B\製品用\", the row
            ' "4,R\B\製品用\S1" adds "S1". Kinds "3" and "4" stop at once.
            Path = mstrRootPath
            FileReader = New IO.StreamReader(Path, System.Text.Encoding.Default)
            Do While FileReader.Peek() > -1
                line = FileReader.ReadLine()
                Fields = line.Split(",")
                If cnt = 1 Then 確認Key = Fields(0)
                If 確認Key = CStr(2) Then

                    ALLstrFields = Fields(1).Split("\")
                    If Fields(0) = CStr(4) Then
                        If strFields4(2) = "製品用" Then

                            If ALLstrFields(1) = strFields4(1) Then
                                If ALLstrFields(2) = "製品用" Then
                                    myfiles.Add(ALLstrFields(3))
                                End If
                            End If

                        ElseIf strFields4(2) = "製造サイト用" Then
                            If ALLstrFields(1) = strFields4(1) Then
                                If ALLstrFields(2) = "製造サイト用" Then
                                    myfiles.Add(ALLstrFields(3))
                                End If
                            End If

                        ElseIf strFields4(2) = "ステージ-物流" Then
                            If ALLstrFields(1) = strFields4(1) Then
                                If ALLstrFields(2) = "ステージ-物流" Then
                                    myfiles.Add(ALLstrFields(3))
                                End If
                            End If
                        ElseIf strFields4(2) = "ステージ-使用" Then
                            If ALLstrFields(1) = strFields4(1) Then
                                If ALLstrFields(2) = "ステージ-使用" Then
                                    myfiles.Add(ALLstrFields(3))
                                End If
                            End If
                        ElseIf strFields4(2) = "ステージ-廃棄" Then
                            If ALLstrFields(1) = strFields4(1) Then
                                If ALLstrFields(2) = "ステージ-廃棄" Then
                                    myfiles.Add(ALLstrFields(3))
                                End If
                            End If
                        ElseIf strFields4(2) = "ステージ-リサイクル" Then
                            If ALLstrFields(1) = strFields4(1) Then
                                If ALLstrFields(2) = "ステージ-リサイクル" Then
                                    myfiles.Add(ALLstrFields(3))
                                End If
                            End If

                        End If
                    End If
                ElseIf 確認Key = CStr(3) Then
                    Exit Do
                ElseIf 確認Key = CStr(4) Then
                    Exit Do
                End If
                cnt = cnt + 1
            Loop
            FileReader.Close()
        ElseIf strFields4.Length = 5 Then
            ' Fourth-level nodes (five parts) get no children: once their placeholder is removed,
            ' they expand to nothing.
            myfiles.Clear()
        Else
            ' Any other depth only shows the part count in a message box and adds no children.
            MsgBox(strFields4.Length)
        End If


        ' myfiles is created where it is declared, so this test is always True.
        If IsNothing(myfiles) = False Then
            Dim strItem As String
            For Each strItem In myfiles
                ' Skips empty names, such as those produced by a trailing backslash in the file.
                If strItem <> "" Then
                    ' An error while adding one name is ignored, and the loop moves on to the next
                    ' name.
                    Try
                        addFolderName = strItem
                        ' For example, "A\" & "Y" gives "A\Y\" once the backslash below is added.
                        addFolderKey = strPathName & strItem

                        If Not addFolderKey.EndsWith("\") Then
                            addFolderKey &= "\"
                        End If

                        myUP = True

                        ' A name whose key is already present under treeNode is skipped, so
                        ' repeated rows give one child. The loop variable is typed FolderTreeNode,
                        ' so every child must be one.
                        For Each myFolder In treeNode.Nodes
                            If myFolder.Key = addFolderKey Then
                                myUP = False
                                Exit For
                            End If
                        Next

                        If myUP = True Then
                            mCurFolder = New FolderTreeNode
                            With mCurFolder
                                .Text = addFolderName
                                .Key = addFolderKey
                                ' imgc and imgs are never assigned, so both indexes are 0.
                                .ImageIndex = imgc
                                .SelectedImageIndex = imgs
                            End With

                            ' A placeholder under the new child lets it be expanded and loaded
                            ' later.
                            AddDummyNode(mCurFolder, addFolderKey)

                            treeNode.Nodes.Add(mCurFolder)
                        End If
                    Catch ex As Exception

                    End Try

                End If

            Next
        End If

    End Sub

    ''' <summary>
    ''' Forwards every AfterCheck, whether from a click or from code, and allows ShowErrMsg to show
    ''' again. A ChangeCheck handler that changes Checked itself will cause further ChangeCheck
    ''' events.
    ''' </summary>
    Private Sub Tr_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles mctlTreeView.AfterCheck
        mflgErrMsgShow = True
        RaiseEvent ChangeCheck(sender, e)

    End Sub

    ''' <summary>
    ''' Returns True when any ancestor of w_node is checked; w_node's own state is not looked at.
    ''' The walk follows Parent links up to the root, so a root node returns False.
    ''' </summary>
    Public Function ParentChecked(ByRef w_node As TreeNode) As Boolean
        Dim mNode As TreeNode
        Dim mblnFind As Boolean = False

        mNode = w_node.Parent
        Do While (Not (IsNothing(mNode)))
            If mNode.Checked = True Then
                mblnFind = True
                Exit Do
            End If
            mNode = mNode.Parent
        Loop

        ParentChecked = mblnFind

    End Function

    ''' <summary>
    ''' Sets Checked to SetFlg on every node in w_tree and on all their loaded descendants, depth
    ''' first, with each node's children set before the node itself. Each change goes through
    ''' AfterCheck and so ChangeCheck. The return value is 0 in every case, and SetFlg is only read.
    ''' </summary>
    Public Function ChildCheckedChange(ByVal w_tree As TreeNodeCollection, ByRef SetFlg As Boolean) As Integer
        Dim index As Integer
        Dim i As Integer

        index = w_tree.Count - 1

        ' An empty collection has nothing to set.
        If index < 0 Then
            ChildCheckedChange = 0
            Exit Function
        End If

        For i = 0 To index

            If w_tree.Item(i).Nodes.Count > 0 Then
                ChildCheckedChange(w_tree.Item(i).Nodes, SetFlg)
            End If

            w_tree.Item(i).Checked = SetFlg
        Next

        Exit Function

    End Function

    ''' <summary>
    ''' Drops the loaded children and restores a single placeholder. The next expand therefore reads
    ''' the file again, and any check marks on the dropped children are lost.
    ''' </summary>
    Private Sub mctlTreeView_AfterCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles mctlTreeView.AfterCollapse
        ' イベントリスナ: mctlTreeView が 折りたたまれた場合に発生
        'e.Node を必ず FolderTreeNode に変換

        e.Node.Nodes.Clear()        'ノードを克明に削除
        ' The cast requires e.Node to be a FolderTreeNode.
        AddDummyNode(e.Node, CType(e.Node, FolderTreeNode).Key)

    End Sub

    ''' <summary>
    ''' Loads children on demand. When the first child is the placeholder, it is removed and
    ''' AddDirectoryNodes fills the node from its Key. A node that is already loaded keeps its
    ''' children, and one with no children is left alone. Redrawing is suspended meanwhile.
    ''' </summary>
    Private Sub mctlTreeView_BeforeExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles mctlTreeView.BeforeExpand
        ' イベントリスナ: mctlTreeView がプラス記号をクリックして mctlTreeView が展開する前に発生

        mctlTreeView.BeginUpdate()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim mNode As FolderTreeNode = e.Node

        ' GetNodeCount(True) counts descendants at every level; a nonzero count guarantees that
        ' FirstNode exists.
        If mNode.GetNodeCount(True) > 0 Then
            If mNode.FirstNode.Text = conDummyName Then
                mNode.Nodes.Clear()
                AddDirectoryNodes(mNode, mNode.Key)

            End If
        End If

        System.Windows.Forms.Cursor.Current = Cursors.Default

        mctlTreeView.EndUpdate()
        ' Forces an immediate repaint once redrawing is allowed again.
        mctlTreeView.Update()
    End Sub

    ''' <summary>
    ''' Captures the Key of the node about to be selected into mstrPath. AfterSelect reads it once
    ''' the selection completes, so these two handlers work as a pair.
    ''' </summary>
    Private Sub mctlTreeView_BeforeSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles mctlTreeView.BeforeSelect
        ' イベントリスナ: mctlTreeView がクリックされ mctlTreeView がその項目を選択される前に発生
        ' カーソルをビジー表示に

        mctlTreeView.BeginUpdate()                          ' mctlTreeView の再描画を停止
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor    ' 砂時計にする

        Dim mNode As FolderTreeNode = e.Node

        System.Windows.Forms.Cursor.Current = Cursors.Default       ' 砂時計を解除する
        mstrPath = mNode.Key

        mctlTreeView.EndUpdate()                            ' mctlTreeView の再描画を再許可
        mctlTreeView.Update()
    End Sub

    ''' <summary>
    ''' Publishes the path captured in BeforeSelect and allows ShowErrMsg to show again.
    ''' </summary>
    Private Sub mctlTreeView_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles mctlTreeView.AfterSelect
        mflgErrMsgShow = True
        RaiseEvent Change(mstrPath)
    End Sub

    ''' <summary>
    ''' Shows at most one access message per raise of mflgErrMsgShow. A 3-character Key such as
    ''' "D:\" is treated as a drive, and the message uses its first two characters, "D:". Any other
    ''' key is named in full in an access-error message.
    ''' </summary>
    Private Sub ShowErrMsg(ByRef mNode As FolderTreeNode)
        If mflgErrMsgShow = False Then Exit Sub
        mflgErrMsgShow = False

        If mNode.Key.Length = 3 Then

            MsgBox(Mid(mNode.Key, 1, 2) & " にディスクを挿入してください。　　", vbExclamation, "ディスクの挿入")
        Else
            MsgBox(mNode.Key & " にアクセスできません。　　", vbExclamation, "アクセスエラー")
        End If

    End Sub


    ''' <summary>
    ''' TreeNode that carries a Key string. Every node built here is one, and the handlers cast
    ''' e.Node to it.
    ''' </summary>
    Private Class FolderTreeNode
        Inherits TreeNode
        ''' <summary>
        ''' Stays Nothing until assigned; each node built in this class assigns it.
        ''' </summary>
        Private mKey As String = Nothing   'フォルダ名

        ' コンストラクタ: インスタンスを生成する
        Public Sub New()
            'mKey は Nothing
        End Sub
        ''' <summary>
        ''' For real nodes, the node's path with a trailing backslash, such as "A\Y\"; for
        ''' placeholders, the parent path followed by a fixed suffix.
        ''' </summary>
        Public Property Key() As String
            'フォルダ名
            Get
                Return (mKey)
            End Get
            Set(ByVal Value As String)
                mKey = Value
            End Set
        End Property
    End Class

    '製品リスト作成
    Private Function 製品リスト作成() As String()
        ' Reads mstrRootPath once and returns the names for the top level. The first field of the
        ' first line fixes the level, and only rows with that same first field are used. Level 1
        ' takes the whole second field, level 2 its part 1, and level 3 its part 2 after splitting
        ' on backslashes. Returns Nothing when no name is found. A non-numeric first field throws
        ' from CInt or CDbl.
        Dim user_array As New ArrayList
        Dim FileReader As IO.StreamReader
        Dim line As String
        Dim Fields() As String
        Dim strFields() As String
        Dim listCount As Integer
        Dim mstr As String
        Dim cnt As Integer
        Dim Switch As Integer
        Dim sw As Integer


        '階層判断
        FileReader = New IO.StreamReader(mstrRootPath, System.Text.Encoding.Default)

        cnt = 0
        Dim workName As String = ""

        Do While FileReader.Peek() > -1
            line = FileReader.ReadLine()
            Fields = line.Split(",")
            ' Only the first line sets the level: a first line "2,..." makes every later "2,..."
            ' row count and skips rows starting with "3" or "4".
            If cnt = 0 Then Switch = CInt(Fields(0))
            If CDbl(Fields(0)) = Switch Then
                If Switch = CDbl("1") Then
                    ' workName holds the last name added, so only consecutive repeats are dropped:
                    ' "X", "X", "Y", "X" gives X, Y, X.
                    If Fields(1) <> workName Then
                        user_array.Add(Fields(1))
                        workName = Fields(1)
                    End If
                ElseIf Switch = CDbl("2") Then
                    ' For example, "2,R\Y\Z" adds "Y". The level 3 branch below needs at least
                    ' three parts in the second field.
                    strFields = Fields(1).Split("\")
                    If strFields(1) <> workName Then
                        user_array.Add(strFields(1))
                        workName = strFields(1)
                    End If
                ElseIf Switch = CDbl("3") Then
                    strFields = Fields(1).Split("\")
                    If strFields(2) <> workName Then
                        user_array.Add(strFields(2))
                        workName = strFields(2)
                    End If
                End If
            End If
            cnt = cnt + 1
        Loop

        listCount = user_array.Count - 1
        Dim list() As String
        Dim maryList() As String

        ' Copies the ArrayList into a String array in the same order.
        If listCount > -1 Then
            ReDim list(listCount)
            sw = 0
            For Each mstr In user_array
                list(sw) = mstr
                sw = sw + 1
            Next
            maryList = list    '取得した製品型式リストを配列に格納
        Else
            ' No matches, including an empty file where Switch stays 0, gives Nothing, which
            ' Create treats as no roots.
            maryList = Nothing
        End If

        FileReader.Close()

        Return maryList

    End Function

    ''' <summary>
    ''' Returns the 製品形式日本語 values of TT_製品概要 rows whose name equals the part of mstrRootPath before
    ''' its first backslash, in 製品分類NO order. Returns Nothing when none match. mstrRootPath must
    ''' contain a backslash, or Substring throws.
    ''' </summary>
    Private Function 製品リスト作成_個別() As String()
        Dim mstrBuff As String
        Dim maryList() As String
        Dim listCount As Integer
        Dim i As Integer
        Dim DRs As ADODB.Recordset
        Dim strBack As String

        'ユーザーに応じた製品リストを作成
        Dim subName As String   'SWITCH_ALL
        Dim sql As String

        ' For example, "ABC\list.csv" gives "ABC".
        subName = mstrRootPath.Substring(0, mstrRootPath.IndexOf("\"))  'SWITCH_ALL

        'SWITCH-3
        sql = " SELECT 製品形式日本語"

        sql &= " FROM TT_製品概要"
        sql &= " WHERE 製品形式日本語='" & _Q(subName) & "'"
        sql &= " ORDER BY 製品分類NO"

        DRs = New ADODB.Recordset
        ' A static cursor makes RecordCount give the real row count, which the loop below depends
        ' on.
        DRs.Open(sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        ' RecordCount - 1 is the last array index; zero rows gives -1, which leads to the Nothing
        ' branch.
        listCount = DRs.RecordCount - 1
        If listCount > -1 Then
            ReDim maryList(listCount)
            If listCount > -1 Then
                DRs.MoveFirst()
                For i = 0 To listCount
                    maryList(i) = Null_Check(DRs.Fields(0))
                    DRs.MoveNext()
                Next
            End If
            DRs.Close()
            Return maryList
        Else
            Return Nothing
        End If

    End Function

    '部組リスト作成
    Private Function 部組リスト作成(ByVal ProductName As String) As ArrayList
        ' Returns the 部組名称 values for ProductName, joined through 製品分類No and ordered by 部組NO.
        ' Returns Nothing when the product has none.
        Dim imgc As Integer
        Dim mCurFolder As FolderTreeNode
        Dim myUP As Boolean
        Dim myintImageIndex As Integer
        Dim imgs As Integer
        Dim icnt As Integer
        Dim myFolder As FolderTreeNode

        Dim DRs As ADODB.Recordset
        Dim mstr As String
        Dim listCount As Integer
        Dim i As Integer

        Dim KitList As New ArrayList

        mstr = " SELECT TT_部組管理.部組名称"
        mstr &= " FROM TT_製品概要,TT_部組管理"
        mstr &= " WHERE TT_製品概要.製品形式日本語='" & _Q(ProductName) & "'"
        mstr &= " AND TT_製品概要.製品分類No=TT_部組管理.製品分類No"
        mstr &= " ORDER BY TT_部組管理.部組NO"

        DRs = New ADODB.Recordset
        DRs.Open(mstr, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        ' As above, the static cursor lets RecordCount size the loop; zero rows returns Nothing
        ' rather than an empty list.
        listCount = DRs.RecordCount - 1

        If listCount > -1 Then
            If listCount > -1 Then
                DRs.MoveFirst()
                For icnt = 0 To listCount
                    KitList.Add(Null_Check(DRs.Fields(0)))
                    DRs.MoveNext()
                Next
            End If
            DRs.Close()
            Return KitList
        Else
            Return Nothing
        End If

    End Function

    'シートノード取得
    '製品用
    Private Function シートノード取得_製品用(ByRef sel_path As String) As ArrayList
        ' Returns the 製品用 sheet names for the product and 部組 named in sel_path, in 製品用シート名称NO
        ' order, or Nothing when there are none. Part 0 of sel_path is the product name and part 1
        ' the 部組 name, so it needs at least two backslash-separated parts.
        Dim FolderName As ArrayList = New ArrayList
        Dim mstr As String
        Dim strFields() As String
        Dim listCount As Integer

        Dim i As Integer

        Dim ListView As String
        Dim DRs As ADODB.Recordset


        ' For example, "P\K\" splits into "P", "K" and an empty part; only the first two are used.
        strFields = sel_path.Split("\")

        'SWITCH-4
        ListView = " SELECT TT_製品用シート.製品用シート名称"
        ListView &= "  FROM TT_製品概要, TT_部組管理, TT_製品用シート"
        ListView &= " WHERE TT_製品概要.製品分類NO=TT_部組管理.製品分類No"
        ListView &= "   AND TT_製品概要.製品形式日本語='" & _Q(strFields(0)) & "' "
        ListView &= "   AND TT_部組管理.部組名称='" & _Q(strFields(1)) & "' "
        ListView &= "   AND TT_製品用シート.部組No=TT_部組管理.部組NO"
        ListView &= " ORDER BY TT_製品用シート.製品用シート名称NO"


        DRs = New ADODB.Recordset
        DRs.Open(ListView, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        ' Zero rows gives -1 here and the function returns Nothing instead of the empty FolderName
        ' list.
        listCount = DRs.RecordCount - 1

        If listCount > -1 Then
            If listCount > -1 Then
                DRs.MoveFirst()
                For i = 0 To listCount
                    FolderName.Add(Null_Check(DRs.Fields(0)))
                    DRs.MoveNext()
                Next
            End If
            DRs.Close()
            Return FolderName
        Else
            Return Nothing
        End If


    End Function
    'サイト用
    Private Function シートノード取得_サイト用(ByRef sel_path As String) As ArrayList
        ' Works like シートノード取得_製品用, but reads TT_サイト用シート names in サイト用シート名称NO order; sel_path parts
        ' 0 and 1 are again the product and 部組 names.
        Dim FolderName As ArrayList = New ArrayList
        Dim mstr As String
        Dim strFields() As String
        Dim listCount As Integer

        Dim i As Integer

        Dim ListView As String
        Dim DRs As ADODB.Recordset


        strFields = sel_path.Split("\")

        'SWITCH-4
        ListView = " SELECT TT_サイト用シート.サイト用シート名称"
        ListView &= "  FROM TT_製品概要, TT_部組管理, TT_サイト用シート"
        ListView &= " WHERE TT_製品概要.製品分類NO=TT_部組管理.製品分類No"
        ListView &= "   AND TT_製品概要.製品形式日本語='" & _Q(strFields(0)) & "' "
        ListView &= "   AND TT_部組管理.部組名称='" & _Q(strFields(1)) & "' "
        ListView &= "   AND TT_サイト用シート.部組No=TT_部組管理.部組NO"
        ListView &= " ORDER BY TT_サイト用シート.サイト用シート名称NO"


        DRs = New ADODB.Recordset
        DRs.Open(ListView, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        ' Zero rows returns Nothing, so callers must test for it before iterating.
        listCount = DRs.RecordCount - 1

        If listCount > -1 Then
            If listCount > -1 Then
                DRs.MoveFirst()
                For i = 0 To listCount
                    FolderName.Add(Null_Check(DRs.Fields(0)))
                    DRs.MoveNext()
                Next
            End If
            DRs.Close()
            Return FolderName
        Else
            Return Nothing
        End If


    End Function

    '物流
    Private Function シートノード取得_物流(ByRef sel_path As String) As ArrayList
        ' Works like シートノード取得_製品用, but reads TT_物流シート names in 物流シート名称NO order.
        Dim FolderName As ArrayList = New ArrayList
        Dim mstr As String
        Dim strFields() As String
        Dim listCount As Integer

        Dim i As Integer

        Dim ListView As String
        Dim DRs As ADODB.Recordset


        strFields = sel_path.Split("\")

        'SWITCH-4
        ListView = " SELECT TT_物流シート.物流シート名称"
        ListView &= "  FROM TT_製品概要, TT_部組管理, TT_物流シート"
        ListView &= " WHERE TT_製品概要.製品分類NO=TT_部組管理.製品分類No"
        ListView &= "   AND TT_製品概要.製品形式日本語='" & _Q(strFields(0)) & "' "
        ListView &= "   AND TT_部組管理.部組名称='" & _Q(strFields(1)) & "' "
        ListView &= "   AND TT_物流シート.部組No=TT_部組管理.部組NO"
        ListView &= " ORDER BY TT_物流シート.物流シート名称NO"


        DRs = New ADODB.Recordset
        DRs.Open(ListView, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        listCount = DRs.RecordCount - 1

        If listCount > -1 Then
            If listCount > -1 Then
                DRs.MoveFirst()
                For i = 0 To listCount
                    FolderName.Add(Null_Check(DRs.Fields(0)))
                    DRs.MoveNext()
                Next
            End If
            DRs.Close()
            Return FolderName
        Else
            Return Nothing
        End If


    End Function

    '使用
    Private Function シートノード取得_使用(ByRef sel_path As String) As ArrayList
        ' Works like シートノード取得_製品用, but reads TT_使用シート names in 使用シート名称NO order.
        Dim FolderName As ArrayList = New ArrayList
        Dim mstr As String
        Dim strFields() As String
        Dim listCount As Integer
        Dim i As Integer
        Dim ListView As String
        Dim DRs As ADODB.Recordset

        strFields = sel_path.Split("\")

        'SWITCH-4
        ListView = " SELECT TT_使用シート.使用シート名称"
        ListView &= "  FROM TT_製品概要, TT_部組管理, TT_使用シート"
        ListView &= " WHERE TT_製品概要.製品分類NO=TT_部組管理.製品分類No"
        ListView &= "   AND TT_製品概要.製品形式日本語='" & _Q(strFields(0)) & "' "
        ListView &= "   AND TT_部組管理.部組名称='" & _Q(strFields(1)) & "' "
        ListView &= "   AND TT_使用シート.部組No=TT_部組管理.部組NO"
        ListView &= " ORDER BY TT_使用シート.使用シート名称NO"


        DRs = New ADODB.Recordset
        DRs.Open(ListView, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        listCount = DRs.RecordCount - 1

        If listCount > -1 Then
            If listCount > -1 Then
                DRs.MoveFirst()
                For i = 0 To listCount
                    FolderName.Add(Null_Check(DRs.Fields(0)))
                    DRs.MoveNext()
                Next
            End If
            DRs.Close()
            Return FolderName
        Else
            Return Nothing
        End If

    End Function

    '廃棄
    Private Function シートノード取得_廃棄(ByRef sel_path As String) As ArrayList
        ' Works like シートノード取得_製品用, but reads TT_廃棄シート names in 廃棄シート名称NO order.
        Dim FolderName As ArrayList = New ArrayList
        Dim mstr As String
        Dim strFields() As String
        Dim listCount As Integer

        Dim i As Integer

        Dim ListView As String
        Dim DRs As ADODB.Recordset


        strFields = sel_path.Split("\")

        'SWITCH-4
        ListView = " SELECT TT_廃棄シート.廃棄シート名称"
        ListView &= "  FROM TT_製品概要, TT_部組管理, TT_廃棄シート"
        ListView &= " WHERE TT_製品概要.製品分類NO=TT_部組管理.製品分類No"
        ListView &= "   AND TT_製品概要.製品形式日本語='" & _Q(strFields(0)) & "' "
        ListView &= "   AND TT_部組管理.部組名称='" & _Q(strFields(1)) & "' "
        ListView &= "   AND TT_廃棄シート.部組No=TT_部組管理.部組NO"
        ListView &= " ORDER BY TT_廃棄シート.廃棄シート名称NO"


        DRs = New ADODB.Recordset
        DRs.Open(ListView, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        listCount = DRs.RecordCount - 1

        If listCount > -1 Then
            If listCount > -1 Then
                DRs.MoveFirst()
                For i = 0 To listCount
                    FolderName.Add(Null_Check(DRs.Fields(0)))
                    DRs.MoveNext()
                Next
            End If
            DRs.Close()
            Return FolderName
        Else
            Return Nothing
        End If

    End Function

    'リサイクル
    Private Function シートノード取得_リサイクル(ByRef sel_path As String) As ArrayList
        ' Works like シートノード取得_製品用, but reads TT_リサイクルシート names in リサイクルシート名称NO order.
        Dim FolderName As ArrayList = New ArrayList
        Dim mstr As String
        Dim strFields() As String
        Dim listCount As Integer

        Dim i As Integer

        Dim ListView As String
        Dim DRs As ADODB.Recordset


        strFields = sel_path.Split("\")

        'SWITCH-4
        ListView = " SELECT TT_リサイクルシート.リサイクルシート名称"
        ListView &= "  FROM TT_製品概要, TT_部組管理, TT_リサイクルシート"
        ListView &= " WHERE TT_製品概要.製品分類NO=TT_部組管理.製品分類No"
        ListView &= "   AND TT_製品概要.製品形式日本語='" & _Q(strFields(0)) & "' "
        ListView &= "   AND TT_部組管理.部組名称='" & _Q(strFields(1)) & "' "
        ListView &= "   AND TT_リサイクルシート.部組No=TT_部組管理.部組NO"
        ListView &= " ORDER BY TT_リサイクルシート.リサイクルシート名称NO"


        DRs = New ADODB.Recordset
        DRs.Open(ListView, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        ' As in the other sheet lookups, the static cursor lets RecordCount drive the loop, and
        ' zero rows returns Nothing.
        listCount = DRs.RecordCount - 1

        If listCount > -1 Then
            If listCount > -1 Then
                DRs.MoveFirst()
                For i = 0 To listCount
                    FolderName.Add(Null_Check(DRs.Fields(0)))
                    DRs.MoveNext()
                Next
            End If
            DRs.Close()
            Return FolderName
        Else
            Return Nothing
        End If

    End Function


End Class
