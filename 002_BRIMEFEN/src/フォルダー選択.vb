' Turns a Windows Forms TreeView into a folder picker that reads each folder from disk only when
' it is needed. The top-level nodes are either the desktop folder, the personal documents folder
' and the logical drives, or one chosen root. Every node carries its folder's full path as its
' Key. An unread folder holds a single placeholder child with the dummy text, so the tree still
' draws an expand button. Icons and display names come from the shell's SHGetFileInfo, and each
' distinct system icon index is copied once into a shared ImageList whose keys are kept in a
' parallel string array. Create, called directly or through RootPath, must run before Path is set,
' because the Path setter walks the existing nodes, lists placeholder levels on the way and
' selects the matching folder; the selection events then keep the current path and raise Change.
Option Explicit On 

Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports System.ComponentModel

Public Class フォルダー選択

    '*** シェルで使用するAPIと関連する定数/構造体 ***

    'シェルで使用するAPI
    ' The path is passed in only (LPStr). Without it VB copies the string back after the call, which
    ' Mono cuts at the character count and so fails on a path with Japanese letters.
    Private Declare Function SHGetFileInfo Lib "shell32.dll" _
        (<MarshalAs(UnmanagedType.LPStr)> ByVal pszPath As String, ByVal dwFileAttributes As Integer, _
         ByRef psfi As SHFILEINFO, ByVal cbFileInfo As Integer, ByVal uFlags As Integer) As IntPtr
    ''' <summary>
    ''' Bound to the ANSI entry point; callers pass a string pre-filled with 256 NUL characters as
    ''' the output buffer and cut the result at the first NUL afterwards.
    ''' </summary>
    Public Declare Function SHGetSpecialFolderPath Lib "shell32.dll" Alias "SHGetSpecialFolderPathA" _
        (ByVal hwndOwner As Integer, ByVal lpszPath As String, ByVal nFolder As Integer, _
         ByVal fCreate As Integer) As Integer

    ''' <summary>
    ''' Every icon handle obtained through SHGetFileInfo with SHGFI_ICON is passed here, whether its
    ''' image was just cloned into the list or was already cached.
    ''' </summary>
    Private Declare Function DestroyIcon Lib "User32.dll" (ByVal hIcon As IntPtr) As Integer

    'SHGetFileInfoの取得情報構造体
    Private Structure SHFILEINFO
        ''' <summary>
        ''' Filled only when SHGFI_ICON is among the flags; the code releases it with DestroyIcon
        ''' after use.
        ''' </summary>
        Public hIcon As IntPtr                      'アイコンのハンドル
        ''' <summary>
        ''' Index in the system image list; prefixed with "ICON:" it becomes the cache key that
        ''' decides whether the icon is already in the ImageList.
        ''' </summary>
        Public iIcon As Integer                     'アイコンインデックス
        Public dwAttributes As Integer              'SFGAO_フラグ
        ''' <summary>
        ''' Fixed sizes give the structure the marshalled layout the shell fills in; Marshal.SizeOf
        ''' of this structure is passed as cbFileInfo.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValTStr, sizeconst:=260)> Public szDisplayName As String  '表示名
        <MarshalAs(UnmanagedType.ByValTStr, sizeconst:=80)> Public szTypeName As String      'ファイルの種類
    End Structure

    'SHGetFileInfoの定数
    Public Const CSIDL_ALTSTARTUP As Integer = &H1D         ' All Users\スタートアップ
    Public Const CSIDL_APPDATA As Integer = &H1A            ' アプリケーションデータ用ディレクトリ(c:\windows\application data)
    Public Const CSIDL_BITBUCKET As Integer = &HA           ' ごみ箱
    Public Const CSIDL_COMMON_ALTSTARTUP As Integer = &H1E  ' 全てのユーザーのスタートアップグループのディレクトリ
    Public Const CSIDL_COMMON_DESKTOPDIRECTORY As Integer = &H19 'デスクトップに格納されているファイルのオブジェクトのディレクトリ
    Public Const CSIDL_COMMON_FAVORITES As Integer = &H1F   '全てのユーザーのお気に入りのシェルフォルダディレクトリ。Windows 95 では認識されません。
    Public Const CSIDL_COMMON_PROGRAMS As Integer = &H17     ' 全てのユーザのスタートメニュー
    Public Const CSIDL_COMMON_STARTMENU As Integer = &H16   ' 全てのユーザーのスタートメニューのディレクトリ
    Public Const CSIDL_COMMON_STARTUP As Integer = &H18     '全てのユーザーのスタートメニュー/スタートアップグループのディレクトリ
    Public Const CSIDL_CONTROLS As Integer = &H3            ' コントロールパネル
    Public Const CSIDL_DESKTOP As Integer = &H0             ' デスクトップ
    Public Const CSIDL_DESKTOPDIRECTORY As Integer = &H10   ' ユーザーが選択したデスクトップ ディレクトリの物理的なパス
    Public Const CSIDL_DRIVES As Integer = &H11             ' マイコンピュータ
    Public Const CSIDL_FAVORITIES As Integer = &H6          ' ユーザのお気に入り
    Public Const CSIDL_FONTS As Integer = &H14              ' フォントフォルダ (c:\windows\fonts)
    Public Const CSIDL_HISTORY As Integer = &H22            ' ユーザのインターネットURL履歴
    Public Const CSIDL_INTERNET As Integer = &H1            ' インターネット
    Public Const CSIDL_INTERNET_CACHE As Integer = &H20     ' インターネット一時ファイル(ユーザ毎)
    Public Const CSIDL_NETHOOD As Integer = &H13            ' ネットワークの位置のリンクを格納し、デスクトップ上のフォルダまたは カスタマイズされたフォルダの内容を構成する仮想フォルダのシェル データ
    Public Const CSIDL_NETWORK As Integer = &H12            ' ネットワークコンピュータやネットワーク上の共有 フォルダへのアクセス
    Public Const CSIDL_PERSONAL As Integer = &H5            ' マイドキュメント
    Public Const CSIDL_PRINTERS As Integer = &H4            ' プリンタ
    Public Const CSIDL_PRINTERHOOD As Integer = &H1B        ' ユーザーのプリンタを格納する仮想フォルダ
    Public Const CSIDL_PROGRAMS As Integer = &H2            ' ユーザーのプログラムグループディレクトリの物理的なパス
    Public Const CSIDL_RECENT As Integer = &H8              ' ユーザーの最近使ったファイル
    Public Const CSIDL_SENDTO As Integer = &H9              ' ファイルの[送る]メニューアイテムに格納 されているショートカットのディレクトリの物理的なパス
    Public Const CSIDL_STARTMENU As Integer = &HB           ' ユーザの[スタートメニュー] フォルダ
    Public Const CSIDL_STARTUP As Integer = &H7             ' ユーザーのスタートアップグループのディレクトリの物理的なパスを指定します 。ユーザースタートアップグループを参照してください。
    Public Const CSIDL_TEMPLATES As Integer = &H15          ' テンプレートフォルダ

    ''' <summary>
    ''' The SHGFI_ values are bit flags combined with Or: SHGFI_ICON with SHGFI_SMALLICON returns
    ''' the small icon, SHGFI_DISPLAYNAME fills szDisplayName, and SHGFI_OPENICON asks for the
    ''' open-folder variant.
    ''' </summary>
    Private Const SHGFI_SMALLICON As Integer = 1
    Private Const SHGFI_LARGEICON As Integer = 0
    Private Const SHGFI_DISPLAYNAME As Integer = &H200
    Private Const SHGFI_ICON As Integer = &H100
    Private Const SHGFI_TYPENAME As Integer = &H400
    Private Const SHGFI_OPENICON As Integer = 2

    '*** Declare ***

    Private Class FolderTreeNode
        Inherits System.Windows.Forms.TreeNode
        ''' <summary>
        ''' Full path of the node's folder. Subfolder keys are given a trailing "\", and a
        ''' placeholder child gets a derived key instead.
        ''' </summary>
        Private mKey As String
        Public Property Key() As String
            Set(ByVal Value As String)
                mKey = Value
            End Set
            Get
                Key = mKey
            End Get
        End Property

    End Class

    '*** Property ***
    Private WithEvents mctlTreeView As System.Windows.Forms.TreeView
    ''' <summary>
    ''' Created in the constructor but attached to the tree only in Create; its images are shared by
    ''' every node and are only ever appended, never removed.
    ''' </summary>
    Private WithEvents mctlImageList As System.Windows.Forms.ImageList
    ''' <summary>
    ''' Text of the placeholder child. Loaders recognise a folder that has not been read yet by its
    ''' first child's Text, not by that child's Key.
    ''' </summary>
    Private Const conDummyName As String = "\\DUMMY\\"
    ''' <summary>
    ''' Raised from AfterSelect with mstrPath, which BeforeSelect has just set to the selected
    ''' node's key.
    ''' </summary>
    Public Event Change(ByVal strPath As String)
    ''' <summary>
    ''' Set by the Path setter to the trimmed value with "\" appended, then overwritten with a
    ''' node's Key whenever BeforeSelect accepts a selection.
    ''' </summary>
    Private mstrPath As String = String.Empty
    ''' <summary>
    ''' Empty means the full set of roots; otherwise Create shows only this folder as a single root.
    ''' </summary>
    Private mstrRootPath As String = String.Empty
    ''' <summary>
    ''' Parallel to mctlImageList.Images: element i holds the "ICON:n" key of image i. It is Nothing
    ''' until the first icon is added; the search loops run only up to Images.Count - 1, so they do
    ''' not read it while the list is empty.
    ''' </summary>
    Private mstrImageListKeys() As String
    ''' <summary>
    ''' Gate for ShowErrMsg: it lets one message through and stays closed until AfterSelect, Create
    ''' or a cancelled selection in BeforeSelect opens it again.
    ''' </summary>
    Private mflgErrMsgShow As Boolean = False

    '*** New ***
    Public Sub New(ByRef TreeView As System.Windows.Forms.TreeView)
        ' The caller's tree is emptied and styled here, but it gets nodes only when Create runs.
        mctlTreeView = TreeView

        mctlTreeView.Nodes.Clear()
        With mctlTreeView
            .ShowLines = True       'ノード間を結ぶ線を表示するかどうかを示す値を取得または設定します。
            .ShowPlusMinus = True   '親ノードの左側に展開/折り畳みボタンを表示するかどうかを取得または設定します。
            .ShowRootLines = True   'ルートのノード間を結ぶ線を表示するかどうかを取得または設定します。
            .Indent = 16            'ノードの子ノードが親ノードに対してインデントされる長さを取得または設定します。
            .LabelEdit = False      'テキストラベル編集を有効/無効にする値を取得または設定します。
            .HideSelection = False  'フォーカスがコントロールから外れた場合に、選択されたノードを強調表示するかどうかを取得または設定します。
            'コントロールにフォーカスがある場合でも、選択されているノードを己違うに表示するには 、このプロパティを false に設定します。
        End With

        mctlImageList = New System.Windows.Forms.ImageList
        With mctlImageList
            ' Depth32Bit keeps the alpha channel of the shell icons cloned into this list.
            .ColorDepth = ColorDepth.Depth32Bit
        End With

        mflgErrMsgShow = True
    End Sub

    Public ReadOnly Property TreeView() As System.Windows.Forms.TreeView
        Get
            TreeView = mctlTreeView
        End Get
    End Property

    Public ReadOnly Property ImageList() As System.Windows.Forms.ImageList
        Get
            ImageList = mctlImageList
        End Get
    End Property

    '*** Property ***
    Public Property Path() As String
        Set(ByVal Value As String)
            Dim objMNode As FolderTreeNode
            Dim objMNodeSub As FolderTreeNode
            Dim strMKey As String
            Dim MKeys As String()
            Dim MKey As String

            mctlTreeView.BeginUpdate()
            If (mctlTreeView Is Nothing) Then
                Exit Property
            End If
            If (mctlImageList Is Nothing) Then
                Exit Property
            End If
            ' Example: "c:\work" becomes "c:\work\", so the split below yields "c:", "work" and a
            ' final empty part.
            Value = Trim(Value)
            If Not (Value.EndsWith("\")) Then
                Value = Value & "\"
            End If
            ' The stored value keeps the caller's form, and only the working copy has "/" turned
            ' into "\". Selecting a node afterwards replaces mstrPath with that node's Key through
            ' BeforeSelect.
            mstrPath = Value

            ' Under Mono the keys below "/" are Linux paths ("/tmp\", "/tmp/a\"), so both sides are
            ' compared with "\" alone, and the "/" node matches the first (empty) part.
            Value = Value.Replace("/", "\")
            'パスを"\"で分割
            MKeys = Split(Value, "\")

            strMKey = ""
            For Each MKey In MKeys
                ' Because Value always ends with "\", Split leaves an empty last element, and the
                ' loop stops there. A path starting with "\" stops at once; one starting with "/" goes on from the "/" root.
                If (MKey = String.Empty) And Not (strMKey = "" And mstrPath.StartsWith("/")) Then
                    Exit For
                End If

                ' The key grows by one folder per pass, for example "c:\" and then "c:\work\".
                ' Each form is compared with node keys at the current level, ignoring case.
                strMKey = strMKey & MKey & "\"

                ' Until some root matches, the search runs over the top-level nodes; after a match
                ' it descends into objMNode's children. If a part matches nothing, the later and
                ' longer keys are still compared with the same node's children, so no deeper node
                ' is selected.
                If (objMNode Is Nothing) Then
                    '最上位のノードから該当キー（パス）を検索
                    For Each objMNodeSub In mctlTreeView.Nodes
                        If (objMNodeSub.Key.Replace("/", "\").ToUpper = strMKey.ToUpper) Then
                            objMNode = objMNodeSub
                            ' Only the node whose key equals the whole path is selected;
                            ' intermediate matches just become the level searched next.
                            If (objMNodeSub.Key.Replace("/", "\").ToUpper = Value.ToUpper) Then   '探しているキー（パス）と一致するなら
                                mctlTreeView.SelectedNode = objMNodeSub         'フォルダをフォーカス状態にする
                            End If
                            Exit For
                        End If
                    Next
                Else
                    ' A level that still holds only the placeholder is listed from disk now, so
                    ' the walk can reach folders the user never expanded. Errors from listing that
                    ' folder are not caught in this setter.
                    If (objMNode.GetNodeCount(True) > 0) Then
                        ' String.Compare with True ignores case and returns 0 on a match, so the
                        ' result is tested against 0.
                        If (String.Compare(objMNode.FirstNode.Text, conDummyName, True)) = 0 Then
                            objMNode.Nodes.Clear()
                            Call AddDirectoryNodes(objMNode, objMNode.Key)
                        End If
                    End If

                    For Each objMNodeSub In objMNode.Nodes
                        If (objMNodeSub.Key.Replace("/", "\").ToUpper = strMKey.ToUpper) Then
                            objMNode = objMNodeSub
                            If (objMNodeSub.Key.Replace("/", "\").ToUpper = Value.ToUpper) Then
                                mctlTreeView.SelectedNode = objMNodeSub
                            End If
                            Exit For
                        End If
                    Next
                End If

            Next

            ' Pairs with the BeginUpdate at the top, so the tree repaints once after all levels
            ' are loaded.
            mctlTreeView.EndUpdate()
            mctlTreeView.Update()

        End Set

        Get
            Path = mstrPath

        End Get
    End Property

    Public Property RootPath() As String

        Set(ByVal Value As String)
            ' Examples: "d:\data" becomes "d:\data\", and "\" alone becomes empty, which selects
            ' the full set of roots. A folder that does not exist shows a message and leaves the
            ' old root and tree untouched.
            Value = Trim(Value)
            If (Value <> String.Empty) Then
                If Not (Value.EndsWith("\")) Then
                    Value = Value & "\"
                End If

                If (Value = "\") Then
                    Value = String.Empty
                End If

                If (Value <> String.Empty) AndAlso Not (Directory.Exists(Value)) Then
                    MsgBox("無効なパスが指定されました。")
                    Exit Property
                End If
            End If

            '初期化
            mstrRootPath = Value

            ' Every accepted value, the empty one included, rebuilds the tree from scratch.
            Me.Create()

        End Set

        Get
            RootPath = mstrRootPath

        End Get
    End Property

    '*** Method ***

    '全ての I:\ などのノードを追加
    Public Sub Create()
        If (mctlTreeView Is Nothing) Then
            Exit Sub
        End If
        If (mctlImageList Is Nothing) Then
            Exit Sub
        End If

        ' Attaching the list here, before any node is added, makes the ImageIndex values stored on
        ' the nodes refer to this list.
        mctlTreeView.ImageList = mctlImageList

        ' The gate is closed while the old nodes are cleared, so ShowErrMsg shows nothing if it is
        ' reached during the clear. It is reopened before new nodes are added.
        mflgErrMsgShow = False

        mctlTreeView.Nodes.Clear()

        mflgErrMsgShow = True

        Dim MAllDrive As String()
        Dim MAllDriveSub As String
        Dim MDriveSub As String
        Dim MRootKeys As String()
        Dim MRootKeysSub As String

        ' With an empty root, the roots are added in this order: the desktop folder, the personal
        ' documents folder, then every logical drive except A:.
        If (Trim(mstrRootPath) = String.Empty) Then
            Me.mctlTreeView.ShowRootLines = True
            ' The buffer starts as 256 NUL characters, and after the call the text before the
            ' first NUL is the path. If the call writes nothing, the first character is NUL, the
            ' length is 0 and no node is added.
            MDriveSub = New _
                String(Chr(0), 256)
            SHGetSpecialFolderPath(Me.mctlTreeView.Handle.ToInt32, MDriveSub, CSIDL_DESKTOP, 0)
            With MDriveSub
                .Trim(Chr(0))
            End With
            MDriveSub = MDriveSub.Substring(0, MDriveSub.IndexOf(Chr(0)))
            ' A path containing "\\", such as a network path "\\server\share", is not added as a
            ' root, and neither is an empty one.
            If (MDriveSub.IndexOf("\\") = -1) And (MDriveSub.Length > 0) Then
                AddRootNode(MDriveSub)
            End If

            MDriveSub = New _
                String(Chr(0), 256)
            SHGetSpecialFolderPath(Me.mctlTreeView.Handle.ToInt32, MDriveSub, CSIDL_PERSONAL, 0)
            With MDriveSub
                .Trim(Chr(0))
            End With
            MDriveSub = MDriveSub.Substring(0, MDriveSub.IndexOf(Chr(0)))
            If (MDriveSub.IndexOf("\\") = -1) And (MDriveSub.Length > 0) Then
                AddRootNode(MDriveSub)
            End If

            '全てのドライブに対して
            MAllDrive = System.Environment.GetLogicalDrives()

            ' Drives are added in the order GetLogicalDrives returns them. Each gets a placeholder
            ' child without its folders being listed, so a drive's contents are read only on
            ' expansion.
            For Each MAllDriveSub In MAllDrive
                'フロッピの初アクセスはやめる
                If MAllDriveSub.StartsWith("A:\") Then

                Else

                    AddAllDriveNode(MAllDriveSub)
                End If

            Next

            ' Setting SelectedNode raises BeforeSelect and AfterSelect, so mstrPath and Change
            ' reflect the first root. The Try covers the case where no root was added and Nodes(0)
            ' does not exist.
            Try
                If (mctlTreeView.SelectedNode Is Nothing) Then
                    mctlTreeView.SelectedNode = mctlTreeView.Nodes(0)
                End If
            Catch ex As Exception

            End Try

        Else
            Me.mctlTreeView.ShowRootLines = False
            ' If the root equals a logical drive, ignoring case, it is upper-cased to the drive
            ' list's form ("c:\" becomes "C:\"); other folders keep their case.
            MRootKeys = System.Environment.GetLogicalDrives()
            For Each MRootKeysSub In MRootKeys
                If (MRootKeysSub.ToUpper = mstrRootPath.ToUpper) Then
                    mstrRootPath = mstrRootPath.ToUpper
                    Exit For
                End If
            Next
            ' A single root is shown without root lines, and it is expanded straight away so that
            ' its subfolders appear.
            AddRootNode(mstrRootPath)

            Try
                If (mctlTreeView.SelectedNode Is Nothing) Then
                    mctlTreeView.SelectedNode = mctlTreeView.Nodes(0)
                End If
                mctlTreeView.Nodes.Item(0).Expand()
            Catch ex As Exception

            End Try
        End If
    End Sub

    '全てのドライブに対して
    Private Sub AddAllDriveNode(ByRef strDrive As String)
        ' Drive keys therefore always take the form "C:\". The parameter is ByRef, so the caller's
        ' string is upper-cased as well.
        strDrive = strDrive.ToUpper

        Dim lngRetVal As IntPtr
        Dim lngBufIconIndex As Integer
        Dim Udt_FileInfo As SHFILEINFO
        Dim blnFileImageFound As Boolean
        Dim strBufImageKey As String
        Dim imgTempIcon As Icon
        Dim strBufDisplayName As String
        Dim objMNode As FolderTreeNode
        Dim i As Integer

        'ファイルイメージの取得
        lngRetVal = SHGetFileInfo(strDrive, 0, Udt_FileInfo, _
                Marshal.SizeOf(Udt_FileInfo), SHGFI_DISPLAYNAME Or SHGFI_ICON Or SHGFI_SMALLICON)

        '該当するイメージキーが既にImageListに追加されているか?
        strBufImageKey = "ICON:" & CStr(Udt_FileInfo.iIcon)
        ' blnFileImageFound stays True when no cached key matches, which is the case that copies
        ' the icon in; a match sets it False and reuses index i. Example: the first drive with
        ' iIcon 8 adds "ICON:8" as image 0, and a second drive with iIcon 8 reuses image 0.
        blnFileImageFound = True
        For i = 0 To mctlImageList.Images.Count - 1
            If (mstrImageListKeys(i) = strBufImageKey) Then
                lngBufIconIndex = i
                blnFileImageFound = False
                Exit For
            End If
        Next i
        If (blnFileImageFound) Then
            'Iconography 支援サイトでは、Icon.FromHandle の１行だけが記述されているのだが、
            'このままではリソース解放の関係でエラーになってしまうため、以下のように変更
            imgTempIcon = Icon.FromHandle(Udt_FileInfo.hIcon).Clone

            'GDI オブジェクトの解放は必ず行わないと後でエラーになる
            DestroyIcon(Udt_FileInfo.hIcon)

            mctlImageList.Images.Add(imgTempIcon)
            ' Image count and key array grow together: ReDim Preserve resizes the key array to the
            ' new image count, and the key goes in the last slot, matching the image just added.
            ReDim Preserve mstrImageListKeys(mctlImageList.Images.Count - 1)
            mstrImageListKeys(mctlImageList.Images.Count - 1) = strBufImageKey
            lngBufIconIndex = mctlImageList.Images.Count - 1
        Else
            ' The handle is released even when the cached copy is reused, so each SHGetFileInfo
            ' call frees the handle it returned.
            DestroyIcon(Udt_FileInfo.hIcon)
        End If

        '表示名の取得
        strBufDisplayName = Udt_FileInfo.szDisplayName

        '新しいノードの作成
        objMNode = New FolderTreeNode
        With objMNode
            .Text = strBufDisplayName
            'ノードの処理をするためにキーとしてファイルやフォルダのフルパスを設定する
            .Key = strDrive
            ' A root uses the same image for the normal and the selected state.
            .ImageIndex = lngBufIconIndex
            .SelectedImageIndex = lngBufIconIndex
        End With

        '新しいノードの作成
        Call AddDummyNode(objMNode, strDrive)

        'ノードの追加
        mctlTreeView.Nodes.Add(CType(objMNode, System.Windows.Forms.TreeNode))

    End Sub


    ''' <summary>
    ''' Same steps as AddAllDriveNode, but the path is kept exactly as given for the key. It is used
    ''' for the special folders and for the single chosen root.
    ''' </summary>
    Private Sub AddRootNode(ByVal strRootPathName As String)

        Dim lngRetVal As IntPtr
        Dim intIconIndex As Integer
        Dim Udt_FileInfo As SHFILEINFO
        Dim blnFileImageFound As Boolean
        Dim strImageKey As String
        Dim imgTempIcon As Icon
        Dim strDisplayName As String
        Dim objMNode As FolderTreeNode
        Dim i As Integer

        'ファイルイメージの取得
        lngRetVal = SHGetFileInfo(String.Copy(strRootPathName), 0, Udt_FileInfo, _
                Marshal.SizeOf(Udt_FileInfo), SHGFI_DISPLAYNAME Or SHGFI_ICON Or SHGFI_SMALLICON)

        '該当するイメージキーが既にImageListに追加されているか?
        strImageKey = "ICON:" & CStr(Udt_FileInfo.iIcon)
        blnFileImageFound = True
        For i = 0 To mctlImageList.Images.Count - 1
            If (mstrImageListKeys(i) = strImageKey) Then
                intIconIndex = i
                blnFileImageFound = False
                Exit For
            End If
        Next i
        If (blnFileImageFound) Then
            'Iconography 支援サイトでは、Icon.FromHandle の１行だけが記述されているのだが、
            'このままではリソース解放の関係でエラーになってしまうため、以下のように変更
            imgTempIcon = Icon.FromHandle(Udt_FileInfo.hIcon).Clone
            'GDI オブジェクトの解放は必ず行わないと後でエラーになる
            DestroyIcon(Udt_FileInfo.hIcon)
            mctlImageList.Images.Add(imgTempIcon)
            ReDim Preserve mstrImageListKeys(mctlImageList.Images.Count - 1)
            mstrImageListKeys(mctlImageList.Images.Count - 1) = strImageKey
            intIconIndex = mctlImageList.Images.Count - 1
        Else
            DestroyIcon(Udt_FileInfo.hIcon)
        End If

        '表示名の取得
        strDisplayName = Udt_FileInfo.szDisplayName

        '新しいノードの作成
        objMNode = New FolderTreeNode
        With objMNode
            .Text = strDisplayName
            'ノードの処理をするためにキーとしてファイルやフォルダのフルパスを設定する
            .Key = strRootPathName
            .ImageIndex = intIconIndex
            .SelectedImageIndex = intIconIndex
        End With

        '新しいノードの作成
        Call AddDummyNode(objMNode, strRootPathName)

        'ノードの追加
        mctlTreeView.Nodes.Add(objMNode)

    End Sub

    ''' <summary>
    ''' Adds one placeholder child, so the tree draws an expand button before the folder is read.
    ''' BeforeExpand and the Path setter look for it as the first child, and AfterCollapse puts it
    ''' back.
    ''' </summary>
    Private Sub AddDummyNode(ByRef treeNode As フォルダー選択.FolderTreeNode, ByRef strPath As String)
        Dim dumNode As FolderTreeNode

        '下位ディレクトリの存在確認の為のダミーノードを登録
        dumNode = New FolderTreeNode
        With dumNode
            .Text = conDummyName 'ダミーフォルダ名
            ' Nothing in this class matches on this key; the Text is what marks the node as a
            ' placeholder.
            .Key = strPath & "\\DUMMY\\\" 'キー  本来なら衝突を回避するためにユニークな値を設定すべき
        End With

        treeNode.Nodes.Add(CType(dumNode, System.Windows.Forms.TreeNode))
    End Sub

    '指定パスのサブフォルダノードを登録する処理
    Private Sub AddDirectoryNodes(ByRef treeNode As フォルダー選択.FolderTreeNode, ByVal strPathName As String)
        '登録するフォルダノードをを保持しておくための変数
        Dim NewMNode As フォルダー選択.FolderTreeNode

        '指定パスの情報を変数に保持
        Dim nodeDirInfo As New IO.DirectoryInfo(strPathName)

        'フォルダ内のファイルとサブフォルダの情報を配列に保持
        '※以降　ファイルに関しては無視
        Dim arrDirInfo As System.IO.DirectoryInfo() = nodeDirInfo.GetDirectories()
        ' Windows lists folders by name; Mono gives them in directory order, so they are sorted here.
        Array.Sort(arrDirInfo, Function(x, y) String.Compare(x.Name, y.Name, True))
        Dim strName As String
        Dim strPath As String
        Dim dirInfo As System.IO.DirectoryInfo
        Dim flgAdd As Boolean
        Dim nodeMNode As FolderTreeNode
        Dim lngBufOpenIconIndex As Integer
        Dim lngBufCloseIconIndex As Integer
        Dim dirInfoSub As System.IO.DirectoryInfo

        'サブフォルダ情報の配列を１つずつ取り出す
        For Each dirInfo In arrDirInfo
            ' An error on one subfolder, such as a refused listing of its own subfolders, skips
            ' only that folder. An error from listing strPathName itself, above this loop, reaches
            ' the caller.
            Try
                'フォルダ名
                strName = dirInfo.Name
                'フォルダパス
                strPath = dirInfo.FullName
                ' DirectoryInfo.FullName has no trailing "\", so one is added to match the key
                ' form the Path setter builds: "C:\Work" becomes "C:\Work\".
                If Not (strPath.EndsWith("\")) Then
                    strPath = strPath & "\"
                End If

                ' Gets both icon indexes before the node is built: the closed icon is used for the
                ' normal state and the open icon for the selected state.
                Call AddImageListItem(strPath, lngBufOpenIconIndex, lngBufCloseIconIndex)

                '該当ノードが無ければ新規に追加するための検索処理
                flgAdd = True
                ' Compared case-sensitively with the children already present. Both callers clear
                ' the children first, so this check normally finds nothing.
                For Each nodeMNode In treeNode.Nodes
                    If (nodeMNode.Key = strPath) Then
                        '該当ノードが存在すれば新規追加フラグをオフにして処理を中断
                        flgAdd = False
                        Exit For
                    End If
                Next

                '新規追加フラグがオンであればノードに追加する
                If flgAdd Then
                    '新しいノードの作成
                    NewMNode = New フォルダー選択.FolderTreeNode
                    With NewMNode
                        .Text = strName   '表示設定
                        .Key = strPath    'キーを設定
                        .ImageIndex() = lngBufCloseIconIndex
                        .SelectedImageIndex() = lngBufOpenIconIndex
                    End With
                    '下位ディレクトリの存在確認の為のダミーノードを登録

                    '配列内のサブフォルダの存在確認と下位ディレクトリ存在確認
                    For Each dirInfoSub In dirInfo.GetDirectories()
                        ' The loop body runs at most once: the placeholder is added only when the
                        ' subfolder has at least one folder of its own, so leaf folders show no
                        ' expand button. If that listing throws, the folder is skipped and never
                        ' added.
                        Call AddDummyNode(NewMNode, strPath)
                        Exit For
                    Next

                    treeNode.Nodes.Add(CType(NewMNode, System.Windows.Forms.TreeNode))
                End If
            Catch ex As Exception
            End Try
        Next
    End Sub

    'ファイルを表示するsubを新規で作成
    Private Sub AddImageListItem(ByVal strPathName As String, ByRef intOpenIconIndex As Integer, ByRef intCloseIconIndex As Integer)
        ' Looks up the closed and then the open folder icon for strPathName and returns their
        ' ImageList indexes through the ByRef parameters, caching each one by its iIcon key.
        Dim lngRetVal As IntPtr
        Dim strImageKey As String
        Dim Udt_FileInfo As SHFILEINFO
        Dim blnFileImageFound As Boolean
        Dim imgTempIcon As Icon
        Dim i As Integer


        'ファイルイメージの取得 - フォルダが開かれていない時のアイコン情報を取得
        lngRetVal = SHGetFileInfo(strPathName, 0, Udt_FileInfo, Marshal.SizeOf(Udt_FileInfo), _
                             SHGFI_ICON Or SHGFI_SMALLICON)

        '該当するイメージキーが既にImageListに追加されているか?

        strImageKey = "ICON:" & CStr(Udt_FileInfo.iIcon)
        blnFileImageFound = True
        For i = 0 To mctlImageList.Images.Count - 1
            If (mstrImageListKeys(i) = strImageKey) Then
                intCloseIconIndex = i
                blnFileImageFound = False
                Exit For
            End If
        Next i
        If (blnFileImageFound) Then
            'Icon の解放を忘れてはいけない

            imgTempIcon = Icon.FromHandle(Udt_FileInfo.hIcon).Clone

            'GDI オブジェクトの解放は必ず行う
            DestroyIcon(Udt_FileInfo.hIcon)


            mctlImageList.Images.Add(imgTempIcon)
            ReDim Preserve mstrImageListKeys(mctlImageList.Images.Count - 1)
            mstrImageListKeys(mctlImageList.Images.Count - 1) = strImageKey
            intCloseIconIndex = mctlImageList.Images.Count - 1
        Else
            DestroyIcon(Udt_FileInfo.hIcon)
        End If

        'ファイルイメージの取得 - フォルダが開かれている時のアイコン情報を取得
        lngRetVal = SHGetFileInfo(strPathName, 0, Udt_FileInfo, Marshal.SizeOf(Udt_FileInfo), _
                                  SHGFI_ICON Or SHGFI_SMALLICON Or SHGFI_OPENICON)

        '該当するイメージキーが既にImageListに追加されているか?
        Dim lngBufIconIndex As Integer
        Dim strImageKey2 As String
        ' The open icon is cached under its own iIcon. If the shell reports the same index as for
        ' the closed icon, both returned indexes end up equal.
        strImageKey2 = "ICON:" & CStr(Udt_FileInfo.iIcon)
        blnFileImageFound = True
        For i = 0 To mctlImageList.Images.Count - 1
            If (mstrImageListKeys(i) = strImageKey2) Then
                lngBufIconIndex = i
                blnFileImageFound = False
                Exit For
            End If
        Next i
        If (blnFileImageFound) Then
            imgTempIcon = Icon.FromHandle(Udt_FileInfo.hIcon).Clone
            DestroyIcon(Udt_FileInfo.hIcon)
            mctlImageList.Images.Add(imgTempIcon)
            ReDim Preserve mstrImageListKeys(mctlImageList.Images.Count - 1)
            mstrImageListKeys(mctlImageList.Images.Count - 1) = strImageKey2
            lngBufIconIndex = mctlImageList.Images.Count - 1
        Else
            DestroyIcon(Udt_FileInfo.hIcon)
        End If
        intOpenIconIndex = lngBufIconIndex


    End Sub

    '*** Envent ***
    Private Sub mctlTreeView_AfterCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles mctlTreeView.AfterCollapse
        'そのノードの子ノードを削除します。
        e.Node.Nodes.Clear()

        'ダミーノードを追加します（AfterExpand()でシステムがExpandボタンを表示しないため）
        AddDummyNode(CType(e.Node, FolderTreeNode), CType(e.Node, FolderTreeNode).Key)
    End Sub

    ''' <summary>
    ''' A missing or unreadable folder has its children removed and the expansion cancelled. A node
    ''' whose first child is the placeholder gets its subfolders listed now, while a node that has
    ''' already been listed opens as it is. Every exit calls EndUpdate to match the BeginUpdate
    ''' below.
    ''' </summary>
    Private Sub mctlTreeView_BeforeExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles mctlTreeView.BeforeExpand
        'タイミングによって一時的に実体がないフォルダを示しているノードもあるため, ここで実体があるかどうか気にしておく必要がある
        mctlTreeView.BeginUpdate()

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor   'カーソル変更

        Dim objMNode As FolderTreeNode = e.Node

        'ノードに含まれているディレクトリの存在をディレクトリオブジェクトから確認。ダメならそこで処理打ち切り。
        Try
            If Not System.IO.Directory.Exists(objMNode.Key) Then
                'ノードが表しているフォルダが存在しないため展開をしない
                objMNode.Nodes.Clear()
                Cursor.Current = Cursors.Default        'カーソル戻し

                e.Cancel = True 'ノードの展開をキャンセル
                mctlTreeView.EndUpdate()
                mctlTreeView.Update()
                Exit Sub
            End If
        Catch ex As Exception
            ' FloppyDiskを開こうとしても,ディスクがIN してなければ例外が発生する
            ' 開かれているツリーノードを挿入されている事を確認する時点で例外が発生するため, その時点で処理を終了する
            objMNode.Nodes.Clear()
            Cursor.Current = Cursors.Default        'カーソル戻し

            e.Cancel = True 'ノードの展開をキャンセル
            mctlTreeView.EndUpdate()
            mctlTreeView.Update()
            Exit Sub
        End Try

        'それから, 今開こうとしているノードにぶら下がっているノード数を調査して, ダミーノードかどうかを調べる
        If objMNode.GetNodeCount(True) > 0 Then
            ' This check is case-sensitive, unlike the one in the Path setter; the placeholder's
            ' Text is exactly conDummyName, so both match it.
            If objMNode.FirstNode.Text = conDummyName Then
                'それがダミーノードなら全てのノードは捨てる
                objMNode.Nodes.Clear()

                ' A failure listing the expanded folder cancels the expansion, as above.
                Try
                    Call AddDirectoryNodes(objMNode, objMNode.Key)
                Catch ex As Exception
                    e.Cancel = True 'ノードの展開をキャンセル
                End Try
            End If
        End If
        'リセット
        Cursor.Current = Cursors.Default        'カーソル戻し
        mctlTreeView.EndUpdate()
        mctlTreeView.Update()

    End Sub

    ''' <summary>
    ''' A selection is accepted only if the folder exists, and then its key becomes mstrPath for the
    ''' Change event that AfterSelect raises. For a missing folder the user sees at most one
    ''' message. If another node is already selected, the change is cancelled and that node kept in
    ''' view; with no current selection, the missing folder is still accepted as the path.
    ''' </summary>
    Private Sub mctlTreeView_BeforeSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles mctlTreeView.BeforeSelect
        'タイミングによって一時的に実体がないフォルダを示しているノードもあるため, ここで実体があるかどうか気にしておく必要がある
        Dim nodDirInfo As System.IO.DirectoryInfo
        mctlTreeView.BeginUpdate()

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor   'カーソル変更

        Dim objMNode As FolderTreeNode = e.Node


        nodDirInfo = New DirectoryInfo(objMNode.Key)
        If Not nodDirInfo.Exists Then
            'ノードが表しているフォルダが存在しないため展開をしない
            objMNode.Nodes.Clear()
            Cursor.Current = Cursors.Default        'カーソル戻し
            Call ShowErrMsg(objMNode)
            If (CType(sender, System.Windows.Forms.TreeView).SelectedNode Is Nothing = False) Then
                ' Reopening the gate here means the next failed selection shows its message again.
                mflgErrMsgShow = True
                CType(sender, System.Windows.Forms.TreeView).SelectedNode.EnsureVisible()
                e.Cancel = True 'ノードの展開をキャンセル
            Else
                mstrPath = objMNode.Key
            End If
            mctlTreeView.EndUpdate()
            mctlTreeView.Update()
            Exit Sub
        End If


        'リセット
        Cursor.Current = Cursors.Default        'カーソル戻し
        mstrPath = objMNode.Key
        mctlTreeView.EndUpdate()
        mctlTreeView.Update()


    End Sub

    Private Sub mctlTreeView_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles mctlTreeView.AfterSelect
        ' Reopens the message gate after each successful selection and reports the path that
        ' BeforeSelect stored.
        mflgErrMsgShow = True
        RaiseEvent Change(mstrPath)
    End Sub

    Private Sub ShowErrMsg(ByRef mNode As フォルダー選択.FolderTreeNode)
        If Not (mflgErrMsgShow) Then
            Exit Sub
        End If
        mflgErrMsgShow = False

        ' A three-character key is treated as a drive root: "E:\" asks for a disk in "E:". Any
        ' other key gets an access-error message with the full path.
        If mNode.Key.Length = 3 Then
            MsgBox(Mid(mNode.Key, 1, 2) & " にディスクを挿入してください。" & "　　", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "ディスクの挿入")
        Else
            MsgBox(mNode.Key & " にアクセスできません。" & "　　", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "アクセスエラー")
        End If
    End Sub

    Public Function FileListMk(ByRef ext As String) As System.IO.FileInfo()
        ' Returns the files directly inside Path that match a wildcard pattern such as "*.txt";
        ' subfolders are not searched.
        Dim dirInfo As New System.IO.DirectoryInfo(Me.Path)
        FileListMk = dirInfo.GetFiles(ext)
    End Function

    Public Function FileListMk_All(ByVal ext As String) As System.IO.FileSystemInfo()
        Dim strPath As String
        ' The trailing "\" is removed first, so "C:\Data\" becomes "C:\Data". The matching
        ' subfolders come back as DirectoryInfo items in a FileSystemInfo array.
        If Me.Path.EndsWith("\") Then
            strPath = Me.Path.Substring(0, Me.Path.Length - 1)
        Else
            strPath = Me.Path
        End If
        Dim dirInfo As New System.IO.DirectoryInfo(strPath)
        FileListMk_All = dirInfo.GetDirectories(ext)
    End Function

End Class
