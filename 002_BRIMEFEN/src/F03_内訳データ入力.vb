' Hosts the breakdown-data entry window, whose tab control holds a 部組 tree page and six category
' pages (製品用, 製造サイト用 and four ステージ pages) that are created on first visit. The shared Product_Data
' carries the current backslash-separated path in Bukumi; the tree handler, the buttons and every
' page read it to decide what to act on. Tab changes pass through 更新フラグチェック and then
' 内訳データ入力_Tab_Change, which rewrites the category segment of Bukumi and reloads the chosen page.
' Sheet add, copy, rename and delete run through dialogs and then refresh the tree. The window can
' only be closed through 各画面からの閉じる処理, which sets bBackButtonPushed before calling Close.
Imports System.Runtime.InteropServices
Imports VB = Microsoft.VisualBasic

''' <summary>
'''F03_内訳データ入力 の概要の説明です。
''' </summary>
Public Class F03_内訳データ入力
#Region " In プロパティー定義 "
    Public CBukumi As New C03_内訳データ入力_部組操作         '内訳データ部組操作クラス

#End Region

#Region " In - Private メンバー定義 "
    ''' <summary>
    ''' Passed by reference into every page control's constructor and into the sheet dialog, so its
    ''' Bukumi path is shared state: the tree handler writes it and the tab change and button
    ''' handlers split it on "\" to find the product, 部組, category and sheet segments.
    ''' </summary>
    Private Product_Data As 製品概要画面情報                            '製品基本情報(製品No、製品名称等を管理)
    ''' <summary>
    ''' Re-entrancy guard for the tab change handler: setting SelectedTab from inside that handler
    ''' raises SelectedIndexChanged again, and the nested call does nothing while this is True.
    ''' </summary>
    Private BlnTabCheck As Boolean = False
    ''' <summary>
    ''' Key of the last page shown, read by 更新フラグチェック; its values must match that method's Case
    ''' strings, which for the ステージ pages differ from the real page names.
    ''' </summary>
    Private Tab_index_Zenkai As String
    ''' <summary>
    ''' 0 lets a tab change load the chosen category page; 1 forces the user back to the 部組 tab.
    ''' 部組操作_Load sets it to 1, and the tree handler sets it to 0 only once the path has more than
    ''' two segments.
    ''' </summary>
    Private Page_Change_flg As Integer = 0
    ''' <summary>
    ''' Page controls are created lazily on the first visit to their tab, rebuilt when IsAltF4 is
    ''' set, and disposed in Closing; WithEvents lets the handlers below receive their SheetAdd,
    ''' SheetDelete, GetCsvData, ScreenLock and 内訳Close events.
    ''' </summary>
    Private WithEvents F03_UC製品用 As F03_製品用 = Nothing
    Private WithEvents F03_UCステージ用_使用 As F03_ステージ_使用 = Nothing
    Private WithEvents F03_UC製造サイト用 As F03_製造サイト用 = Nothing
    Private WithEvents F03_UCステージ用_物流 As F03_ステージ用_物流 = Nothing
    Private WithEvents F03_UCステージ用_廃棄 As F03_ステージ用_廃棄 = Nothing
    Private WithEvents F03_UCステージ用_リサイクル As F03_ステージ用_リサイクル = Nothing
    ''' <summary>
    ''' Created once by F03_部組操作_Load over F03_TreeView_部組; setting its RootPath and Path refreshes
    ''' the tree and reports the selection through its Change event.
    ''' </summary>
    Public TreeFolderView_部組 As 製品選択 = Nothing
    Private load_call_flg_部組 As Integer = 0
    Private clsDeleteData As New C16_データ保守_削除                    'データ保守削除クラス

    ''' <summary>
    ''' 画面閉じる処理で呼出された時、TRUE
    ''' </summary>
    ''' <remarks></remarks>
    Private bBackButtonPushed As Boolean = False
#End Region

#Region " Windows フォーム デザイナ生成コード "
    ''' <summary>
    ''' Win32 imports used by the constructor to remove the Close entry from the window's system
    ''' menu.
    ''' </summary>
    <DllImport("USER32.DLL")> _
    Private Shared Function GetSystemMenu(ByVal hWnd As IntPtr, ByVal bRevert As Int32) As IntPtr
    End Function
    <DllImport("USER32.DLL")> _
    Private Shared Function RemoveMenu(ByVal hMenu As IntPtr, ByVal nPosition As Int32, ByVal wFlags As Int32) As Int32
    End Function
    ''' <summary>
    ''' Win32 system-menu command for Close; MF_BYCOMMAND makes RemoveMenu treat its position
    ''' argument as that command ID instead of a menu index.
    ''' </summary>
    Private Shared SC_CLOSE As Int32 = &HF060
    Private Shared MF_BYCOMMAND As Int32 = &H0

    ''' <summary>
    ''' Stores the product info the pages and dialogs work on; the parameterless constructor runs
    ''' first, so the system menu has already been changed when Product_Data is set.
    ''' </summary>
    Public Sub New(ByRef p As 製品概要画面情報)
        Me.New()
        Product_Data = p
    End Sub

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        ' Reading Me.Handle forces the window handle to exist, so the system menu can be edited
        ' inside the constructor.
        Dim hMenu As IntPtr

        hMenu = GetSystemMenu(Me.Handle, 0)

        RemoveMenu(hMenu, SC_CLOSE, MF_BYCOMMAND)
    End Sub
#End Region


#Region " In Public メソッド "
    ''' <summary>
    ''' Loads whichever tab starts selected through the same routine as a tab change.
    ''' </summary>
    Private Sub F03_内訳データ入力_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        内訳データ入力_Tab_Change()
        ' KeyPreview lets the form's KeyDown see Alt+F4 before a focused child control does.
        Me.KeyPreview = True

        'TextBoxコントロールは編集不可であるため、色を設定しておく（グレー）
        Me.F03_TextBox_Katashiki_部組.BackColor = Color.FromArgb(192, 192, 192)
    End Sub

    ''' <summary>
    ''' The message check runs first and may switch the tab back to a page with unsaved edits; the
    ''' page load then runs for whatever tab is selected afterwards.
    ''' </summary>
    Public Sub 内訳データ入力_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles F03_内訳データ入力_Tab.SelectedIndexChanged

        'システム側に処理のチャンスを与える
        Application.DoEvents()

        'Tabキー　重複動作制御：解除
        If Me.BlnTabCheck = False Then
            ' Set before the checks so the SelectedTab assignments made inside them do not run
            ' this handler a second time.
            Me.BlnTabCheck = True
            更新フラグチェック()
            内訳データ入力_Tab_Change()
            ' Cleared afterwards so the next user tab click is handled again.
            Me.BlnTabCheck = False
        End If
    End Sub

    ''' <summary>
    ''' Checks the page being left, named by Tab_index_Zenkai, for unsaved edits: the 製品用 and 製造サイト用
    ''' pages expose Update_flg, the ステージ pages an F0x_Kousin_Flg_Get getter. If edits are pending
    ''' it shows a message and selects that page again.
    ''' </summary>
    Private Sub 更新フラグチェック()
        ' An empty or unknown key, as on the first change from the 部組 tab, falls to Case Else and
        ' allows the change.
        Select Case Tab_index_Zenkai
            Case "F03_製品用_Page"
                If F03_UC製品用.Update_flg Then
                    EMsg.Eco_MsgBox_Inf(Me, "データが更新されている為、画面の切替ができません。" & vbCr & _
                                           "「更新」又は「ｷｬﾝｾﾙ」ボタン操作後、再実行してください。")
                    Me.F03_内訳データ入力_Tab.SelectedTab = Me.F03_製品用_Page
                    Return
                End If
            Case "F03_製造サイト用_Page"
                If F03_UC製造サイト用.Update_flg Then
                    EMsg.Eco_MsgBox_Inf(Me, "データが更新されている為、画面の切替ができません。" & vbCr & _
                                           "「更新」又は「ｷｬﾝｾﾙ」ボタン操作後、再実行してください。")
                    Me.F03_内訳データ入力_Tab.SelectedTab = Me.F03_製造サイト用_Page
                    Return
                End If
            Case "F03_ステージ用物流_Page"
                If F03_UCステージ用_物流.F05_Kousin_Flg_Get() Then
                    EMsg.Eco_MsgBox_Inf(Me, "データが更新されている為、画面の切替ができません。" & vbCr & _
                                           "「更新」又は「ｷｬﾝｾﾙ」ボタン操作後、再実行してください。")
                    Me.F03_内訳データ入力_Tab.SelectedTab = Me.F03_ステージ_物流_Page
                    Return
                End If
            Case "F03_ステージ用使用_Page"
                If F03_UCステージ用_使用.F06_Kousin_Flg_Get Then
                    EMsg.Eco_MsgBox_Inf(Me, "データが更新されている為、画面の切替ができません。" & vbCr & _
                                           "「更新」又は「ｷｬﾝｾﾙ」ボタン操作後、再実行してください。")
                    Me.F03_内訳データ入力_Tab.SelectedTab = Me.F03_ステージ_使用_Page
                    Return
                End If
            Case "F03_ステージ用廃棄_Page"
                If F03_UCステージ用_廃棄.F07_Kousin_Flg_Get Then
                    EMsg.Eco_MsgBox_Inf(Me, "データが更新されている為、画面の切替ができません。" & vbCr & _
                                           "「更新」又は「ｷｬﾝｾﾙ」ボタン操作後、再実行してください。")
                    Me.F03_内訳データ入力_Tab.SelectedTab = Me.F03_ステージ_廃棄_Page
                    Return
                End If
            Case "F03_ステージ用リサイクル_Page"
                If F03_UCステージ用_リサイクル.F08_Kousin_Flg_Get Then
                    EMsg.Eco_MsgBox_Inf(Me, "データが更新されている為、画面の切替ができません。" & vbCr & _
                                           "「更新」又は「ｷｬﾝｾﾙ」ボタン操作後、再実行してください。")
                    Me.F03_内訳データ入力_Tab.SelectedTab = Me.F03_ステージ_リサイクル_Page
                    Return
                End If
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Loads the newly selected tab when Page_Change_flg is 0, or sends the user back to the 部組 tab
    ''' when it is 1. Always returns 0, and the form is disabled while it runs.
    ''' </summary>
    Private Function 内訳データ入力_Tab_Change() As Integer
        Dim strBukumi_Data_Sep1(), strBukumi_Data_Sep2() As String
        Dim strBukumi_Data_Sep3() As String
        Dim strBukumi_Data_Sep4() As String
        Dim strBukumi_Data_Sep5() As String
        Dim strBukumi_Data_Sep6() As String
        Dim asplt() As Char = {"\"c}

        'アクティブにならない様、コントロールを不活性化する
        Me.Enabled = False

        'F03_部組操作_Pageからの変更
        If Page_Change_flg = 0 Then
            ' The 部組 tab is rebuilt on every visit; the other branches follow one pattern: create
            ' or rebuild the page, force segment 2 of Bukumi to the page's category, reload the
            ' page if it has no pending edits, then record the page key.
            If "F03_部組操作_Page" = Me.F03_内訳データ入力_Tab.SelectedTab.Name Then
                Call F03_部組操作_Load()
            ElseIf "F03_製品用_Page" = Me.F03_内訳データ入力_Tab.SelectedTab.Name Then
                ' A page flagged IsAltF4 is disposed, detached and rebuilt with Product_Data;
                ' otherwise the existing instance and its state are reused.
                If IsNothing(F03_UC製品用) Then
                    F03_UC製品用 = New F03_製品用(Product_Data)
                    F03_UC製品用.Parent = Me.F03_製品用_Page
                Else
                    If F03_UC製品用.IsAltF4 Then
                        F03_UC製品用.Dispose()
                        F03_UC製品用.Parent = Nothing

                        F03_UC製品用 = New F03_製品用(Product_Data)
                        F03_UC製品用.Parent = Me.F03_製品用_Page
                    End If
                End If
                ' Bukumi needs at least three segments here, or index 2 throws. For example
                ' "A\B\製造サイト用\" splits into {"A","B","製造サイト用",""} and is rewritten as "A\B\製品用\";
                ' the rebuild keeps only segments 0–2, so a sheet segment after them is dropped.
                strBukumi_Data_Sep1 = Product_Data.Bukumi.Split(asplt)
                If "製品用" <> strBukumi_Data_Sep1(2) Then
                    strBukumi_Data_Sep1(2) = "製品用"
                    Product_Data.Bukumi = strBukumi_Data_Sep1(0) & "\" & strBukumi_Data_Sep1(1) & "\" & strBukumi_Data_Sep1(2) & "\"
                End If
                ' Data is reloaded only if the page has no pending edits, so returning to a page
                ' keeps what was typed there.
                If Not F03_UC製品用.Update_flg Then
                    F03_UC製品用.Bukumi_Data = strBukumi_Data_Sep1
                    Call F03_UC製品用.F03_製品用_Load()
                End If
                ' This key must match the Case in 更新フラグチェック, which checks this page when the user
                ' leaves it.
                Tab_index_Zenkai = "F03_製品用_Page"
            ElseIf "F03_製造サイト用_Page" = Me.F03_内訳データ入力_Tab.SelectedTab.Name Then
                If IsNothing(F03_UC製造サイト用) Then
                    F03_UC製造サイト用 = New F03_製造サイト用(Product_Data)
                    F03_UC製造サイト用.Parent = Me.F03_製造サイト用_Page
                Else
                    If F03_UC製造サイト用.IsAltF4 Then
                        F03_UC製造サイト用.Dispose()
                        F03_UC製造サイト用.Parent = Nothing

                        F03_UC製造サイト用 = New F03_製造サイト用(Product_Data)
                        F03_UC製造サイト用.Parent = Me.F03_製造サイト用_Page
                    End If
                End If
                strBukumi_Data_Sep2 = Product_Data.Bukumi.Split(asplt)
                If "製造サイト用" <> strBukumi_Data_Sep2(2) Then
                    strBukumi_Data_Sep2(2) = "製造サイト用"
                    Product_Data.Bukumi = strBukumi_Data_Sep2(0) & "\" & strBukumi_Data_Sep2(1) & "\" & strBukumi_Data_Sep2(2) & "\"
                End If
                If Not F03_UC製造サイト用.Update_flg Then
                    F03_UC製造サイト用.Bukumi_Data = strBukumi_Data_Sep2
                    Call F03_UC製造サイト用.F03_製造サイト用_Load()
                End If
                Tab_index_Zenkai = "F03_製造サイト用_Page"
            ElseIf "F03_ステージ_物流_Page" = Me.F03_内訳データ入力_Tab.SelectedTab.Name Then
                If IsNothing(F03_UCステージ用_物流) Then
                    F03_UCステージ用_物流 = New F03_ステージ用_物流(Product_Data)
                    F03_UCステージ用_物流.Parent = Me.F03_ステージ_物流_Page
                Else
                    If F03_UCステージ用_物流.IsAltF4 Then
                        F03_UCステージ用_物流.Dispose()
                        F03_UCステージ用_物流.Parent = Nothing

                        F03_UCステージ用_物流 = New F03_ステージ用_物流(Product_Data)
                        F03_UCステージ用_物流.Parent = Me.F03_ステージ_物流_Page
                    End If
                End If
                strBukumi_Data_Sep3 = Product_Data.Bukumi.Split(asplt)
                If "ステージ-物流" <> strBukumi_Data_Sep3(2) Then
                    strBukumi_Data_Sep3(2) = "ステージ-物流"
                    Product_Data.Bukumi = strBukumi_Data_Sep3(0) & "\" & strBukumi_Data_Sep3(1) & "\" & strBukumi_Data_Sep3(2) & "\"
                End If
                If Not F03_UCステージ用_物流.F05_Kousin_Flg_Get Then
                    F03_UCステージ用_物流.Bukumi_Data = strBukumi_Data_Sep3
                    Call F03_UCステージ用_物流.F03_ステージ用物流_Load()
                End If
                ' The key differs from the page name F03_ステージ_物流_Page; it only has to match the
                ' Case text in 更新フラグチェック.
                Tab_index_Zenkai = "F03_ステージ用物流_Page"
            ElseIf "F03_ステージ_使用_Page" = Me.F03_内訳データ入力_Tab.SelectedTab.Name Then
                If IsNothing(F03_UCステージ用_使用) Then
                    F03_UCステージ用_使用 = New F03_ステージ_使用(Product_Data)
                    F03_UCステージ用_使用.Parent = Me.F03_ステージ_使用_Page
                Else
                    If F03_UCステージ用_使用.IsAltF4 Then
                        F03_UCステージ用_使用.Dispose()
                        F03_UCステージ用_使用.Parent = Nothing

                        F03_UCステージ用_使用 = New F03_ステージ_使用(Product_Data)
                        F03_UCステージ用_使用.Parent = Me.F03_ステージ_使用_Page
                    End If
                End If
                strBukumi_Data_Sep4 = Product_Data.Bukumi.Split(asplt)
                If "ステージ-使用" <> strBukumi_Data_Sep4(2) Then
                    strBukumi_Data_Sep4(2) = "ステージ-使用"
                    Product_Data.Bukumi = strBukumi_Data_Sep4(0) & "\" & strBukumi_Data_Sep4(1) & "\" & strBukumi_Data_Sep4(2) & "\"
                End If
                If Not F03_UCステージ用_使用.F06_Kousin_Flg_Get Then
                    F03_UCステージ用_使用.Bukumi_Data = strBukumi_Data_Sep4
                    Call F03_UCステージ用_使用.F03_ステージ用使用_Load()
                End If
                Tab_index_Zenkai = "F03_ステージ用使用_Page"
            ElseIf "F03_ステージ_廃棄_Page" = Me.F03_内訳データ入力_Tab.SelectedTab.Name Then
                ' Here the path is split before the page is created rather than after, which is
                ' harmless because page construction does not change Bukumi in this code.
                strBukumi_Data_Sep5 = Product_Data.Bukumi.Split(asplt)
                If IsNothing(F03_UCステージ用_廃棄) Then
                    F03_UCステージ用_廃棄 = New F03_ステージ用_廃棄(Product_Data)
                    F03_UCステージ用_廃棄.Parent = Me.F03_ステージ_廃棄_Page
                Else
                    If F03_UCステージ用_廃棄.IsAltF4 Then
                        F03_UCステージ用_廃棄.Dispose()
                        F03_UCステージ用_廃棄.Parent = Nothing

                        F03_UCステージ用_廃棄 = New F03_ステージ用_廃棄(Product_Data)
                        F03_UCステージ用_廃棄.Parent = Me.F03_ステージ_廃棄_Page
                    End If
                End If
                If "ステージ-廃棄" <> strBukumi_Data_Sep5(2) Then
                    strBukumi_Data_Sep5(2) = "ステージ-廃棄"
                    Product_Data.Bukumi = strBukumi_Data_Sep5(0) & "\" & strBukumi_Data_Sep5(1) & "\" & strBukumi_Data_Sep5(2) & "\"
                End If
                If Not F03_UCステージ用_廃棄.F07_Kousin_Flg_Get Then
                    F03_UCステージ用_廃棄.Bukumi_Data = strBukumi_Data_Sep5
                    Call F03_UCステージ用_廃棄.F03_ステージ用廃棄_Load()
                End If
                Tab_index_Zenkai = "F03_ステージ用廃棄_Page"
            ElseIf "F03_ステージ_リサイクル_Page" = Me.F03_内訳データ入力_Tab.SelectedTab.Name Then
                If IsNothing(F03_UCステージ用_リサイクル) Then
                    F03_UCステージ用_リサイクル = New F03_ステージ用_リサイクル(Product_Data)
                    F03_UCステージ用_リサイクル.Parent = Me.F03_ステージ_リサイクル_Page
                Else
                    If F03_UCステージ用_リサイクル.IsAltF4 Then
                        F03_UCステージ用_リサイクル.Dispose()
                        F03_UCステージ用_リサイクル.Parent = Nothing

                        F03_UCステージ用_リサイクル = New F03_ステージ用_リサイクル(Product_Data)
                        F03_UCステージ用_リサイクル.Parent = Me.F03_ステージ_リサイクル_Page
                    End If
                End If
                strBukumi_Data_Sep6 = Product_Data.Bukumi.Split(asplt)
                If "ステージ-リサイクル" <> strBukumi_Data_Sep6(2) Then
                    strBukumi_Data_Sep6(2) = "ステージ-リサイクル"
                    Product_Data.Bukumi = strBukumi_Data_Sep6(0) & "\" & strBukumi_Data_Sep6(1) & "\" & strBukumi_Data_Sep6(2) & "\"
                End If
                If Not F03_UCステージ用_リサイクル.F08_Kousin_Flg_Get Then
                    F03_UCステージ用_リサイクル.Bukumi_Data = strBukumi_Data_Sep6
                    Call F03_UCステージ用_リサイクル.F03_ステージ用リサイクル_Load()
                End If
                Tab_index_Zenkai = "F03_ステージ用リサイクル_Page"
            End If
        ElseIf Page_Change_flg = 1 Then
            ' With flag 1 no 部組 has been chosen, so only the 部組 tab is allowed; switching back
            ' raises SelectedIndexChanged again, and that inner call is absorbed by BlnTabCheck.
            If Me.F03_内訳データ入力_Tab.SelectedTab.Name = Me.F03_部組操作_Page.Name Then
            Else
                EMsg.Eco_MsgBox_Cri("操作する部組が指定されていません部組を選択してください。")
                Me.F03_内訳データ入力_Tab.SelectedTab = Me.F03_部組操作_Page
            End If
        End If

        'コントロールをアクティブにする
        Me.Enabled = True

        内訳データ入力_Tab_Change = 0
    End Function

    ''' <summary>
    ''' Goes through the same close routine as the pages' 内訳Close event, so bBackButtonPushed is set
    ''' and Closing lets the form close.
    ''' </summary>
    Private Sub F03_Button_戻る_部組_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F03_Button_戻る_部組.Click
        Call 各画面からの閉じる処理()
    End Sub

    ''' <summary>
    ''' Rebuilds the 部組 tree from the product number, resets the buttons to the two-segment state,
    ''' sets Page_Change_flg to 1 and selects the first child node. Also called after a 部組 is
    ''' deleted. Returns 0.
    ''' </summary>
    Private Function F03_部組操作_Load() As Integer
        Dim kenn_Node As System.Windows.Forms.TreeNode
        Dim bukumi_path As String
        Dim asplt() As Char = {"\"c}

        ' The Change handler is removed before the tree is rebuilt and added back afterwards, so
        ' repeat loads never attach it twice and the rebuild itself does not fire it.
        If IsNothing(TreeFolderView_部組) Then
            TreeFolderView_部組 = New 製品選択(Me.F03_TreeView_部組, False)
        Else
            RemoveHandler TreeFolderView_部組.Change, AddressOf TreeFolderView_部組_Changed
        End If

        '''           処理その2
        '''           画面項目へ部組を表示
        Me.F03_TreeView_部組.Nodes.Clear()
        ' Setting RootPath repopulates the cleared TreeView with this product's nodes.
        TreeFolderView_部組.RootPath = Product_Data.Product_No
        TreeFolderView_部組.ExPandAll()
        AddHandler TreeFolderView_部組.Change, AddressOf TreeFolderView_部組_Changed

        Me.load_call_flg_部組 = 1

        '''           処理その2
        '''           ボタンコントロール
        Me.F03_TextBox_Katashiki_部組.Text = Product_Data.Product_No

        'パスの深さを返す
        Dim Length As Integer = Product_Data.Bukumi.Split(asplt).Length
        'ボタン制御
        Me.F03_Button_追加_部組.Enabled = True
        Me.F03_Button_Copy_部組.Enabled = False
        Me.F03_Button_SheetAdd_部組.Enabled = False
        Me.F03_Button_SheetDel_部組.Enabled = False
        Me.F03_Button_名称変更_部組.Enabled = False
        Me.F03_Button_Delete_部組.Enabled = False
        ' Until a deeper node is chosen, the category tabs are locked; the tree handler clears
        ' this flag for paths longer than two segments.
        Me.Page_Change_flg = 1

        'ﾂﾘｰﾋﾞｭｰコントロールの最初のノードパスを取得
        kenn_Node = F03_TreeView_部組.SelectedNode.FirstNode
        If Not IsNothing(kenn_Node) Then
            bukumi_path = kenn_Node.FullPath
            TreeFolderView_部組.Path = bukumi_path
        End If

        Return 0
    End Function

    ''' <summary>
    ''' Called by the tree on every selection: stores the path in Product_Data.Bukumi and sets the
    ''' six buttons by segment count. With 2 segments only add is enabled; with 3, add, copy, rename
    ''' and delete; with 4, only sheet add; any other count enables sheet delete and rename.
    ''' </summary>
    Public Sub TreeFolderView_部組_Changed(ByVal SelectPath As String)

        Dim shere As String = SelectPath
        Dim Cel() As String

        Dim asplt() As Char = {"\"c}

        ' A trailing separator adds an empty segment, e.g. "A\B\C\" splits into 4 elements, not 3.
        Cel = shere.Split(asplt)
        ''''サブルーチンへ投げる前にプロパティ更新
        Product_Data.Bukumi = SelectPath


        If Cel.Length = 2 Then
            Me.F03_Button_追加_部組.Enabled = True
            Me.F03_Button_Copy_部組.Enabled = False
            Me.F03_Button_SheetAdd_部組.Enabled = False
            Me.F03_Button_SheetDel_部組.Enabled = False
            Me.F03_Button_名称変更_部組.Enabled = False
            Me.F03_Button_Delete_部組.Enabled = False
        ElseIf Cel.Length = 3 Then
            Me.F03_Button_追加_部組.Enabled = True
            Me.F03_Button_Copy_部組.Enabled = True
            Me.F03_Button_SheetAdd_部組.Enabled = False
            Me.F03_Button_SheetDel_部組.Enabled = False
            Me.F03_Button_名称変更_部組.Enabled = True
            Me.F03_Button_Delete_部組.Enabled = True
        ElseIf Cel.Length = 4 Then
            Me.F03_Button_追加_部組.Enabled = False
            Me.F03_Button_Copy_部組.Enabled = False
            Me.F03_Button_SheetAdd_部組.Enabled = True
            Me.F03_Button_SheetDel_部組.Enabled = False
            Me.F03_Button_名称変更_部組.Enabled = False
            Me.F03_Button_Delete_部組.Enabled = False
        Else
            Me.F03_Button_追加_部組.Enabled = False
            Me.F03_Button_Copy_部組.Enabled = False
            Me.F03_Button_SheetAdd_部組.Enabled = False
            Me.F03_Button_SheetDel_部組.Enabled = True
            Me.F03_Button_名称変更_部組.Enabled = True
            Me.F03_Button_Delete_部組.Enabled = False

        End If
        ' Paths of three or more segments unlock the category tabs; "A\B" gives 2 and keeps them
        ' locked.
        If 2 < Cel.Length Then
            Page_Change_flg = 0
        Else
            Page_Change_flg = 1
        End If

        If Cel.Length <> 2 AndAlso Cel.Length <> 3 AndAlso Cel.Length <> 4 AndAlso Cel.Length <> 5 Then
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Asks for a new 部組 name and adds it for the current product, reopening the dialog with the
    ''' typed name whenever 新規部組追加 returns non-zero, until it returns 0 or the dialog is closed
    ''' another way.
    ''' </summary>
    Private Sub F03_Button_追加_部組_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F03_Button_追加_部組.Click
        'クリティカルセクション
        Dim Messagein As F131_部組名称入力

        Try
            ' Messagein is a fresh local, so this test always creates a new dialog.
            If Messagein Is Nothing OrElse Messagein.IsDisposed Then
                Messagein = New F131_部組名称入力
            End If
            While 1

                Call Messagein.ShowDialog(Me)

                If "Ok_Button" = Messagein.Close_Type Then

                    ' Only a return of 0 counts as success; the tree is then rebuilt and the new
                    ' node selected, which fires Change and updates Bukumi.
                    If 0 = CBukumi.新規部組追加(Product_Data.Product_No, Messagein.F131_Text_1.Text) Then
                        TreeFolderView_部組.RootPath = Product_Data.Product_No
                        TreeFolderView_部組.ExPandAll()
                        TreeFolderView_部組.Path = Product_Data.Product_No & "\" & Messagein.F131_Text_1.Text

                        Exit While
                    End If

                Else
                    Exit While
                End If
            End While

            Messagein.Dispose()

        Catch ex As Exception
            ' Any exception is shown with its full text and then ends this thread's message loop,
            ' which closes the application's windows on this thread.
            Publication.EMsg.Eco_MsgBox_Cri(ex.ToString)
            System.Windows.Forms.Application.ExitThread()
        End Try
    End Sub

    ''' <summary>
    ''' Copies the selected 部組 under a new name. The dialog is prefilled with segment 1 of Bukumi,
    ''' which is also the source passed to 新規部組複写, so this depends on the three-segment selection
    ''' that enables the button.
    ''' </summary>
    Private Sub F03_Button_複写_部組_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F03_Button_Copy_部組.Click
        'クリティカルセクション
        Dim Messagein As F133_部組名称入力

        Dim strBukumi_Data() As String
        Dim asplt() As Char = {"\"c}

        strBukumi_Data = Product_Data.Bukumi.Split(asplt)

        Try
            If Messagein Is Nothing OrElse Messagein.IsDisposed Then
                Messagein = New F133_部組名称入力
                Messagein.F133_Text_1.Text = strBukumi_Data(1)
            End If
            While 1

                Call Messagein.ShowDialog(Me)


                If "Ok_Button" = Messagein.Close_Type Then
                    ''データベース処理
                    If 0 = CBukumi.新規部組複写(Product_Data.Product_No, Messagein.F133_Text_1.Text, strBukumi_Data(1)) Then
                        TreeFolderView_部組.RootPath = Product_Data.Product_No
                        TreeFolderView_部組.ExPandAll()
                        TreeFolderView_部組.Path = Product_Data.Product_No & "\" & Messagein.F133_Text_1.Text

                        Exit While
                    End If
                Else
                    Exit While
                End If
            End While

            Messagein.Dispose()

        Catch ex As Exception
            Publication.EMsg.Eco_MsgBox_Cri(ex.ToString)
            System.Windows.Forms.Application.ExitThread()
        End Try
    End Sub


    ''' <summary>
    ''' Renames a 部組 (3 segments) or a sheet (5 segments). The button is enabled only for 3-segment
    ''' paths and for paths outside 2–4 segments, so a 4-segment path is not expected here.
    ''' </summary>
    Private Sub F03_Button_名称変更_部組_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F03_Button_名称変更_部組.Click

        'クリティカルセクション
        Dim Messagein As F132_変更名称入力
        Dim kind As String
        Dim asplt() As Char = {"\"c}
        Dim strBukumi_Data() As String = Product_Data.Bukumi.Split(asplt)
        ' Segment count decides the target: with 3 segments, index 1 is the 部組 name; with 5, index
        ' 3 is the sheet name.
        Dim sLevel As Integer = strBukumi_Data.Length
        If sLevel = 3 Then
            kind = "変更後の部組名称を入力してください。"
        ElseIf strBukumi_Data.Length = 4 Then
        ElseIf strBukumi_Data.Length = 5 Then
            kind = "変更後のシート名称を入力してください。"
        End If
        Try
            If Messagein Is Nothing OrElse Messagein.IsDisposed() Then
                Messagein = New F132_変更名称入力
            End If

            ' For counts other than 3 and 5 kind is never assigned, so the label is cleared.
            Messagein.F132_Label_1.Text = kind
            If sLevel = 3 Then
                Messagein.F132_Text_1.Text = strBukumi_Data(1)
            ElseIf strBukumi_Data.Length = 5 Then
                Messagein.F132_Text_1.Text = strBukumi_Data(3)
            End If

            While 1
                Call Messagein.ShowDialog(Me)
                If Messagein.Close_Type = "Ok_Button" Then

                    ''データベース処理

                    Select Case sLevel
                        Case 3
                            ' Passes the new name and the current name in segment 1; on 0 the tree
                            ' is rebuilt and the renamed 部組 node at Product_No\newname is
                            ' selected.
                            If 0 = CBukumi.部組名称変更(Product_Data.Product_No, Messagein.F132_Text_1.Text, strBukumi_Data(1)) Then
                                TreeFolderView_部組.RootPath = Product_Data.Product_No
                                TreeFolderView_部組.ExPandAll()
                                TreeFolderView_部組.Path = Product_Data.Product_No & "\" & Messagein.F132_Text_1.Text

                                Exit While
                            End If
                        Case 5
                            ' The whole split path goes to シート名称変更; on success the node is
                            ' selected again under its new name, keeping segments 0–2.
                            If 0 = CBukumi.シート名称変更(strBukumi_Data, Messagein.F132_Text_1.Text) Then
                                TreeFolderView_部組.RootPath = Product_Data.Product_No
                                TreeFolderView_部組.ExPandAll()
                                TreeFolderView_部組.Path = strBukumi_Data(0) & "\" & strBukumi_Data(1) & "\" & strBukumi_Data(2) & "\" & Messagein.F132_Text_1.Text
                                Exit While
                            End If
                    End Select

                Else
                    Exit While
                End If
            End While

            Messagein.Dispose()

        Catch ex As Exception
            Publication.EMsg.Eco_MsgBox_Cri(ex.ToString)
            System.Windows.Forms.Application.ExitThread()
        End Try


    End Sub

    ''' <summary>
    ''' Adds a sheet under the category node selected in the tree; segment 2 of Bukumi gives the
    ''' category number for the dialog.
    ''' </summary>
    Private Sub F03_Button_SheetAdd_部組_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F03_Button_SheetAdd_部組.Click
        Dim Sheet_meisyou As String
        Dim strBukumi_Data() As String
        Dim asplt() As Char = {"\"c}
        strBukumi_Data = Product_Data.Bukumi.Split(asplt)
        Dim res As Integer = -1

        Dim sSeat As Integer
        sSeat = CBukumi.Get_シートカテゴリー番号(strBukumi_Data(2))

        ' シート追加処理 returns -1 when the dialog is cancelled and the new sheet number otherwise, and
        ' fills Sheet_meisyou through ByRef, so a result above -1 means a sheet was made and can
        ' be selected.
        If res < シート追加処理(sSeat, Sheet_meisyou) Then
            TreeFolderView_部組.RootPath = Product_Data.Product_No
            TreeFolderView_部組.ExPandAll()
            TreeFolderView_部組.Path = strBukumi_Data(0) & "\" & strBukumi_Data(1) & "\" & strBukumi_Data(2) & "\" & Sheet_meisyou

        End If


    End Sub


    ''' <summary>
    ''' Deletes the selected sheet after two confirmations, dispatching on the category number from
    ''' segment 2 to the matching Product_Data delete method, then selects the parent category node.
    ''' </summary>
    Private Sub F03_Button_SheetDel_部組_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F03_Button_SheetDel_部組.Click

        Dim strBukumi_Data() As String
        Dim asplt() As Char = {"\"c}

        Dim strBNo As String
        Dim strSNo As String
        Dim strKNo As String

        '''           処理その1
        '''           現在の部組選択ポインターから必要なリスト番号を投げ(分解し)取得
        strBukumi_Data = Product_Data.Bukumi.Split(asplt)
        ' Every category uses the sheet number; only the 製品用 delete also needs the product
        ' classification number from segment 0.
        strKNo = Product_Data.Get_製品分類No(strBukumi_Data(0))
        strBNo = Product_Data.Get_部組番号(Product_Data.Bukumi)
        strSNo = CBukumi.Get_シートNo(Product_Data.Bukumi)
        'シートカテゴリー番号取得 

        Dim sSeat As Integer
        sSeat = CBukumi.Get_シートカテゴリー番号(strBukumi_Data(2))

        ' The first prompt shows the sheet name from segment 3; a category number outside 1–6
        ' matches no Case, and the tree is still refreshed.
        If EMsg.Eco_MsgBox_QueOKCanDef2(Me, "名称[" & strBukumi_Data(3) & "]のデータを削除します。") = MsgBoxResult.Ok Then
            If EMsg.Eco_MsgBox_Que(Me, "データが削除されます。よろしいですか？") = MsgBoxResult.Yes Then
                Select Case sSeat
                    Case 1          '製品用
                        Product_Data.製品用シート削除(strKNo, strSNo)
                    Case 2          '製造サイト
                        Product_Data.サイト用シート削除(strSNo)
                    Case 3          'ｽﾃｰｼﾞー物流
                        Product_Data.物流シート削除(strSNo)
                    Case 4          'ｽﾃｰｼﾞー使用
                        Product_Data.使用シート削除(strSNo)
                    Case 5          'ｽﾃｰｼﾞー廃棄
                        Product_Data.廃棄シート削除(strSNo)
                    Case 6          'ｽﾃｰｼﾞーリサイクル
                        Product_Data.リサイクルシート削除(strSNo)
                End Select
                TreeFolderView_部組.RootPath = Product_Data.Product_No
                TreeFolderView_部組.ExPandAll()
                ' Reselecting the three-segment category path fires Change and resets the buttons
                ' to that level.
                TreeFolderView_部組.Path = strBukumi_Data(0) & "\" & strBukumi_Data(1) & "\" & strBukumi_Data(2)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Deletes a whole 部組 after two confirmations, only when Bukumi has exactly three segments,
    ''' passing segments 0 and 1; it then reloads the tree, which also relocks the category tabs.
    ''' </summary>
    Private Sub F03_Button_Delete_部組_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F03_Button_Delete_部組.Click
        Dim strBukumi_Data() As String
        Dim asplt() As Char = {"\"c}
        Dim mBoxRslt As MsgBoxResult
        strBukumi_Data = Product_Data.Bukumi.Split(asplt)
        If strBukumi_Data.Length = 3 Then
            If EMsg.Eco_MsgBox_QueOKCan(Me, "選択されている部組以下のデータを削除します。") = MsgBoxResult.Ok Then
                If EMsg.Eco_MsgBox_Que(Me, "データが削除されます。よろしいですか？") = MsgBoxResult.Yes Then
                    clsDeleteData.部組データ_削除(strBukumi_Data(0), strBukumi_Data(1))
                    F03_部組操作_Load()
                    '処理が完了した場合①
                    mBoxRslt = EMsg.Eco_MsgBox_Inf(Me, "部組を削除しました。")
                End If
            End If
        Else
            '処理が完了した場合①
            mBoxRslt = EMsg.Eco_MsgBox_Cri("削除する部組が選択されていません。")
        End If
    End Sub

    ''' <summary>
    ''' Raised by any page after it deletes a sheet; reselecting the category node keeps the tree
    ''' and Bukumi at that level.
    ''' </summary>
    Private Sub 各ページからのシート削除イベント処理(ByVal NewSheetName As String) Handles F03_UC製品用.SheetDelete, F03_UC製造サイト用.SheetDelete, F03_UCステージ用_使用.SheetDelete, F03_UCステージ用_物流.SheetDelete, F03_UCステージ用_廃棄.SheetDelete, F03_UCステージ用_リサイクル.SheetDelete
        Dim strBukumi_Data() As String
        Dim asplt() As Char = {"\"c}

        strBukumi_Data = Product_Data.Bukumi.Split(asplt)
        TreeFolderView_部組.RootPath = Product_Data.Product_No
        TreeFolderView_部組.ExPandAll()
        TreeFolderView_部組.Path = strBukumi_Data(0) & "\" & strBukumi_Data(1) & "\" & strBukumi_Data(2)
    End Sub

    ''' <summary>
    ''' Raised by any page to add a sheet through the same dialog as the sheet add button; the
    ''' argument is overwritten by the dialog through ByRef, and the new sheet is then selected.
    ''' </summary>
    Private Sub 各ページからのシート追加イベント処理(ByVal NewSheetName As String) Handles F03_UC製品用.SheetAdd, F03_UC製造サイト用.SheetAdd, F03_UCステージ用_使用.SheetAdd, F03_UCステージ用_物流.SheetAdd, F03_UCステージ用_廃棄.SheetAdd, F03_UCステージ用_リサイクル.SheetAdd
        Dim strBukumi_Data() As String
        Dim asplt() As Char = {"\"c}

        strBukumi_Data = Product_Data.Bukumi.Split(asplt)
        Dim res As Integer = -1

        Dim sSeat As Integer
        sSeat = CBukumi.Get_シートカテゴリー番号(strBukumi_Data(2))

        If res < シート追加処理(sSeat, NewSheetName) Then
            TreeFolderView_部組.RootPath = Product_Data.Product_No
            TreeFolderView_部組.ExPandAll()
            TreeFolderView_部組.Path = strBukumi_Data(0) & "\" & strBukumi_Data(1) & "\" & strBukumi_Data(2) & "\" & NewSheetName

        End If
    End Sub

    ''' <summary>
    ''' Shows the sheet creation dialog for the category and returns the new sheet number, or -1 if
    ''' it is cancelled. It writes the chosen name back through NewSheetName and, while a category
    ''' page is showing, also adds the name and number to that page's combo boxes.
    ''' </summary>
    Private Function シート追加処理(ByRef Current_Cat As Integer, ByRef NewSheetName As String) As Integer
        Dim res As Integer = -1

        'クリティカルセクション
        Dim Messagein As F03_名称計上ステージ入力

        Messagein = New F03_名称計上ステージ入力(Current_Cat, Product_Data)

        Try
            While True
                Call Messagein.ShowDialog(Me)

                ' Lets pending paint and events run after the modal dialog closes, before the
                ' database work starts.
                Application.DoEvents()

                If "Ok_Button" <> Messagein.Close_Type Then
                    Exit While
                End If

                ' The dialog's 新規追加 tab creates an empty sheet; any other tab copies an existing
                ' one chosen by name.
                If "新規追加_Tab" = Messagein.F03_シート作成_TabControl.SelectedTab.Name Then

                    NewSheetName = Messagein.F03_Text_meisyou_名称.Text

                    ' The stage combo text is turned into a stage number through the dialog's
                    ' 計上ステージNo_Combo_List lookup.
                    res = シート新規追加(Current_Cat, NewSheetName, Messagein.計上ステージNo_Combo_List.Item(Messagein.F03_Combo_keijou_名称.Text), Messagein.F03_Combo_影響範囲1.Text)

                    ' On the 部組 tab the tree is refreshed by the caller; on a category page its
                    ' sheet name and number combos get the new entry, added in the same order so
                    ' their indexes stay paired.
                    If Not "F03_部組操作_Page" = Me.F03_内訳データ入力_Tab.SelectedTab.Name Then
                        Select Case Current_Cat
                            Case 1
                                Call F03_UC製品用.F03_Combo_シート名称.Items.Add(Messagein.F03_Text_meisyou_名称.Text)
                                Call F03_UC製品用.F03_Combo_Sheet_no.Items.Add(res)
                                F03_UC製品用.F03_Combo_シート名称.Text = Messagein.F03_Text_meisyou_名称.Text
                            Case 2
                                Call F03_UC製造サイト用.F03_Combo_シート名称.Items.Add(Messagein.F03_Text_meisyou_名称.Text)
                                Call F03_UC製造サイト用.F04_Combo_meisyou_NO.Items.Add(res)
                                F03_UC製造サイト用.F03_Combo_シート名称.Text = Messagein.F03_Text_meisyou_名称.Text
                            Case 3
                                Call F03_UCステージ用_物流.F03_Combo_シート名称.Items.Add(Messagein.F03_Text_meisyou_名称.Text)
                                Call F03_UCステージ用_物流.F05_Combo_None1.Items.Add(res)
                                F03_UCステージ用_物流.F03_Combo_シート名称.Text = Messagein.F03_Text_meisyou_名称.Text
                            Case 4
                                Call F03_UCステージ用_使用.F03_Combo_シート名称.Items.Add(Messagein.F03_Text_meisyou_名称.Text)
                                Call F03_UCステージ用_使用.F06_Combo_sheetnameNO.Items.Add(res)
                                F03_UCステージ用_使用.F03_Combo_シート名称.Text = Messagein.F03_Text_meisyou_名称.Text
                            Case 5
                                Call F03_UCステージ用_廃棄.F03_Combo_シート名称.Items.Add(Messagein.F03_Text_meisyou_名称.Text)
                                Call F03_UCステージ用_廃棄.F07_Combo_sheetnameNO.Items.Add(res)
                                F03_UCステージ用_廃棄.F03_Combo_シート名称.Text = Messagein.F03_Text_meisyou_名称.Text
                            Case 6
                                Call F03_UCステージ用_リサイクル.F03_Combo_シート名称.Items.Add(Messagein.F03_Text_meisyou_名称.Text)
                                Call F03_UCステージ用_リサイクル.F08_Combo_sheetnameNO.Items.Add(res)
                                F03_UCステージ用_リサイクル.F03_Combo_シート名称.Text = Messagein.F03_Text_meisyou_名称.Text
                        End Select
                    End If
                Else

                    NewSheetName = Messagein.F03_Text_meisyou2_名称.Text

                    ' The copy source is turned from its display name into a sheet number through
                    ' the dialog's コピー元SheetNo lookup.
                    res = シート複写追加(Current_Cat, Messagein.コピー元SheetNo.Item(Messagein.F03_Combo_copy_名称.Text), NewSheetName, Messagein.計上ステージNo_Combo_List.Item(Messagein.F03_Combo_keijou2_名称.Text), Messagein.F03_Combo_影響範囲2.Text)
                    If Not "F03_部組操作_Page" = Me.F03_内訳データ入力_Tab.SelectedTab.Name Then
                        Select Case Current_Cat
                            Case 1
                                Call F03_UC製品用.F03_Combo_シート名称.Items.Add(Messagein.F03_Text_meisyou2_名称.Text)
                                Call F03_UC製品用.F03_Combo_Sheet_no.Items.Add(res)
                                F03_UC製品用.F03_Combo_シート名称.Text = Messagein.F03_Text_meisyou2_名称.Text
                            Case 2
                                Call F03_UC製造サイト用.F03_Combo_シート名称.Items.Add(Messagein.F03_Text_meisyou2_名称.Text)
                                Call F03_UC製造サイト用.F04_Combo_meisyou_NO.Items.Add(res)
                                F03_UC製造サイト用.F03_Combo_シート名称.Text = Messagein.F03_Text_meisyou2_名称.Text
                            Case 3
                                Call F03_UCステージ用_物流.F03_Combo_シート名称.Items.Add(Messagein.F03_Text_meisyou2_名称.Text)
                                Call F03_UCステージ用_物流.F05_Combo_None1.Items.Add(res)
                                F03_UCステージ用_物流.F03_Combo_シート名称.Text = Messagein.F03_Text_meisyou2_名称.Text
                            Case 4
                                Call F03_UCステージ用_使用.F03_Combo_シート名称.Items.Add(Messagein.F03_Text_meisyou2_名称.Text)
                                Call F03_UCステージ用_使用.F06_Combo_sheetnameNO.Items.Add(res)
                                F03_UCステージ用_使用.F03_Combo_シート名称.Text = Messagein.F03_Text_meisyou2_名称.Text
                            Case 5
                                Call F03_UCステージ用_廃棄.F03_Combo_シート名称.Items.Add(Messagein.F03_Text_meisyou2_名称.Text)
                                Call F03_UCステージ用_廃棄.F07_Combo_sheetnameNO.Items.Add(res)
                                F03_UCステージ用_廃棄.F03_Combo_シート名称.Text = Messagein.F03_Text_meisyou2_名称.Text
                            Case 6
                                Call F03_UCステージ用_リサイクル.F03_Combo_シート名称.Items.Add(Messagein.F03_Text_meisyou2_名称.Text)
                                Call F03_UCステージ用_リサイクル.F08_Combo_sheetnameNO.Items.Add(res)
                                F03_UCステージ用_リサイクル.F03_Combo_シート名称.Text = Messagein.F03_Text_meisyou2_名称.Text
                        End Select
                    End If
                End If

                ' Leaves the loop once a sheet number has been made; otherwise the dialog is shown
                ' again with its previous input.
                If -1 < res Then
                    Exit While
                End If
            End While

        Catch ex As Exception
            Publication.EMsg.Eco_MsgBox_Cri(ex.ToString)
            System.Windows.Forms.Application.ExitThread()
        End Try
        ' Sits after the Try, so it also runs when an exception was caught.
        Messagein.Dispose()

        Return res
    End Function

    ''' <summary>
    ''' Creates an empty sheet for the current 部組 and returns its new number. The category number
    ''' selects the work table and the column prefix, e.g. 3 gives table "TT_物流シート" and number
    ''' column "物流シート名称NO".
    ''' </summary>
    Public Function シート新規追加(ByVal カテゴリNo As Integer, ByVal 新規名称 As String, ByVal 計上ステージ As String, ByVal 影響種別 As String) As Integer
        Dim Nena As Integer = -1
        Dim strSheetCateNm As String
        Dim strTName As String

        ''処理
        ''①製品分類番号
        ''②部組番号
        Dim strBukumi_Data() As String
        Dim asplt() As Char = {"\"c}
        strBukumi_Data = Product_Data.Bukumi.Split(asplt) '"E\1\2\"

        Dim strSeihinBunrui As Integer
        Dim strBukumiNo As Integer
        ' The classification number comes from segment 0 of Bukumi, and the 部組 number from the
        ' whole path.
        strSeihinBunrui = Product_Data.Get_製品分類No(strBukumi_Data(0))
        strBukumiNo = Product_Data.Get_部組番号(Product_Data.Bukumi)

        Select Case カテゴリNo

            Case 1 '製品用
                strTName = "TT_製品用シート"
                strSheetCateNm = "製品用"
            Case 2 '製造サイト用
                strTName = "TT_サイト用シート"
                strSheetCateNm = "サイト用"
            Case 3 'ステージー物流
                strTName = "TT_物流シート"
                strSheetCateNm = "物流"
            Case 4 'ステージー使用
                strTName = "TT_使用シート"
                strSheetCateNm = "使用"
            Case 5 'ステージー廃棄
                strTName = "TT_廃棄シート"
                strSheetCateNm = "廃棄"
            Case 6 'ステージーリサイクル
                strTName = "TT_リサイクルシート"
                strSheetCateNm = "リサイクル"
        End Select

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Creation must come before F08_SSNo_Rtn, which reads the new sheet's number from the same
        ' table and column.
        Call Product_Data.F08_ShtCrt_New(strSeihinBunrui, strBukumiNo, strTName, strSheetCateNm, 新規名称, 計上ステージ, 影響種別)
        Nena = Product_Data.F08_SSNo_Rtn(strTName, strSheetCateNm & "シート名称NO")

        ' Records the update for the new sheet name within this classification and 部組.
        Call Product_Data.G_Update_Date_Up(strTName, strSheetCateNm & "シート名称", 新規名称, strSeihinBunrui, strBukumiNo)

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        Return Nena
    End Function

    ''' <summary>
    ''' Like シート新規追加, but the new sheet is created from the source sheet and then gets the source's
    ''' detail data copied under its new number.
    ''' </summary>
    Public Function シート複写追加(ByVal カテゴリNo As Integer, ByVal コピーシートNo As String, ByVal 新規名称 As String, ByVal 計上ステージ As String, ByVal 影響種別 As String) As Integer
        Dim Nena As Integer
        Dim strTName As String
        Dim strSheetCateNm As String

        Dim strBukumi_Data() As String
        Dim asplt() As Char = {"\"c}
        strBukumi_Data = Product_Data.Bukumi.Split(asplt) '"E\1\2\"

        Dim strSeihinBunrui As Integer
        Dim strBukumiNo As Integer
        strSeihinBunrui = Product_Data.Get_製品分類No(strBukumi_Data(0))
        strBukumiNo = Product_Data.Get_部組番号(Product_Data.Bukumi)


        Select Case カテゴリNo
            Case 1
                strTName = "TT_製品用シート"
                strSheetCateNm = "製品用"
            Case 2
                strTName = "TT_サイト用シート"
                strSheetCateNm = "サイト用"
            Case 3 'ステージー物流
                strTName = "TT_物流シート"
                strSheetCateNm = "物流"
            Case 4 'ステージー使用
                strTName = "TT_使用シート"
                strSheetCateNm = "使用"
            Case 5 'ステージー廃棄
                strTName = "TT_廃棄シート"
                strSheetCateNm = "廃棄"
            Case 6 'ステージーリサイクル
                strTName = "TT_リサイクルシート"
                strSheetCateNm = "リサイクル"
        End Select

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        '①新規シート作成 
        Call Product_Data.F08_ShtCrt_CopyNew(カテゴリNo, strSeihinBunrui, strBukumiNo, strTName, strSheetCateNm, 新規名称, コピーシートNo, 計上ステージ, 影響種別)
        ' The new number must be known before the data copy, which writes the copied rows under
        ' it.
        Nena = Product_Data.F08_SSNo_Rtn(strTName, strSheetCateNm & "シート名称NO")

        '②個別シートデータを複写
        Call Product_Data.F08_TData_Copy(コピーシートNo, カテゴリNo, Nena)

        Call Product_Data.G_Update_Date_Up(strTName, strSheetCateNm & "シート名称", 新規名称, strSeihinBunrui, strBukumiNo)

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        Return Nena
    End Function



    ''' <summary>
    ''' Any close request without bBackButtonPushed is cancelled, so the form leaves only through
    ''' 各画面からの閉じる処理.
    ''' </summary>
    Private Sub F03_内訳データ入力_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If bBackButtonPushed = False Then
            'アルト＋Ｆ４では閉じる処理をしない
            e.Cancel = True
            Return
        End If
        ' Page controls are disposed only when the close goes ahead.
        If Not (IsNothing(F03_UCステージ用_リサイクル)) Then
            F03_UCステージ用_リサイクル.Dispose()
            F03_UCステージ用_リサイクル.Parent = Nothing
        End If
        If Not (IsNothing(F03_UCステージ用_廃棄)) Then
            F03_UCステージ用_廃棄.Dispose()
            F03_UCステージ用_廃棄.Parent = Nothing
        End If
        If Not (IsNothing(F03_UCステージ用_物流)) Then
            F03_UCステージ用_物流.Dispose()
            F03_UCステージ用_物流.Parent = Nothing
        End If
        If Not (IsNothing(F03_UC製造サイト用)) Then
            F03_UC製造サイト用.Dispose()
            F03_UC製造サイト用.Parent = Nothing
        End If
        If Not (IsNothing(F03_UCステージ用_使用)) Then
            F03_UCステージ用_使用.Dispose()
            F03_UCステージ用_使用.Parent = Nothing
        End If
        If Not (IsNothing(F03_UC製品用)) Then
            F03_UC製品用.Dispose()
            F03_UC製品用.Parent = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Hides the owner while this form is in use; 各画面からの閉じる処理 shows it again. Toggling TopMost
    ''' brings this window to the front without keeping it above other windows.
    ''' </summary>
    Private Sub F03_内訳データ入力_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If Not Owner Is Nothing Then
            If Not Owner.IsDisposed Then
                Owner.Hide()
            End If
        End If
        Me.TopMost = True
        Application.DoEvents()
        Me.TopMost = False
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Works with KeyPreview to swallow Alt+F4 as a keystroke; Closing blocks any other close
    ''' request.
    ''' </summary>
    Private Sub F03_内訳データ入力_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If (e.Modifiers And Keys.Alt) = Keys.Alt Then
            'ALT+F4は処理を許さない
            If e.KeyCode = Keys.F4 Then e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Opens the name and unit picker for a grid on any page except 製品用. The form is disabled and
    ''' the dialog gets this form, every stage and site page and the grid, so it can write the
    ''' choice back.
    ''' </summary>
    Public Sub f14_名称単位選択入力(ByVal Grid_Mei As String, ByVal Grid_Name As C1.Win.C1FlexGrid.C1FlexGrid) Handles F03_UC製造サイト用.f14_名称単位選択入力, F03_UCステージ用_使用.f14_名称単位選択入力, F03_UCステージ用_物流.f14_名称単位選択入力, F03_UCステージ用_廃棄.f14_名称単位選択入力, F03_UCステージ用_リサイクル.f14_名称単位選択入力
        'フォームの操作を不可
        Me.Enabled = False

        Dim F03Clss As New F14_名称単位選択入力

        F03Clss.f03 = Me
        F03Clss.clsF03_ステージ用_使用 = F03_UCステージ用_使用
        F03Clss.clsF03_製造サイト用 = F03_UC製造サイト用
        F03Clss.clsF03_ステージ用_物流 = Me.F03_UCステージ用_物流
        F03Clss.clsF03_ステージ用_廃棄 = Me.F03_UCステージ用_廃棄
        F03Clss.clsF03_ステージ用_リサイクル = F03_UCステージ用_リサイクル
        F03Clss.Grid_Name = Grid_Name

        '金額・数量欄の固定2005.6.9
        Select Case Grid_Mei
            ' Fixes three grid columns per grid type: "製造サイト" uses 3, 11 and 12; "ステージ用" uses 5, 8
            ' and 9; other names leave HColumnN unchanged.
            Case "製造サイト"
                F03Clss.HColumnN(0) = 3
                F03Clss.HColumnN(1) = 11
                F03Clss.HColumnN(2) = 12
            Case "ステージ用"
                F03Clss.HColumnN(0) = 5
                F03Clss.HColumnN(1) = 8
                F03Clss.HColumnN(2) = 9
        End Select

        F03Clss.ShowDialog(Me)

        F03Clss.Dispose()
    End Sub

    ''' <summary>
    ''' Asks for a CSV file and hands it, with every page control and the selected tab's name, to
    ''' C03_Csvデータ取込 for import. The form is disabled for the duration; a path not ending in ".csv"
    ''' only shows a message.
    ''' </summary>
    Public Sub CSVデータ取込み処理() Handles F03_UC製品用.GetCsvData, F03_UC製造サイト用.GetCsvData, F03_UCステージ用_使用.GetCsvData, F03_UCステージ用_物流.GetCsvData, F03_UCステージ用_廃棄.GetCsvData, F03_UCステージ用_リサイクル.GetCsvData
        Dim strFilePath As String
        Dim fp As New OpenFileDialog
        fp.InitialDirectory = Publication.Home_Path
        fp.Filter = "csv files (*.csv)|*.csv"
        fp.FilterIndex = 1
        fp.RestoreDirectory = True

        If fp.ShowDialog(Me) = DialogResult.OK Then
            strFilePath = fp.FileName
            fp.Dispose()
            Application.DoEvents()
            Dim wk_str As String

            ' Lowercased so ".CSV" also passes the extension check.
            wk_str = StrConv(strFilePath, VbStrConv.Lowercase)

            If wk_str.EndsWith(".csv") = True Then
                各画面からの画面活性＿不活性切替処理(False)

                Dim Struk As New C03_Csvデータ取込
                Struk.clsF03_製品用 = F03_UC製品用
                Struk.clsF03_製造サイト用 = F03_UC製造サイト用
                Struk.clsF03_ステージ用_物流 = F03_UCステージ用_物流
                Struk.clsF03_ステージ用_使用 = F03_UCステージ用_使用
                Struk.clsF03_ステージ用_廃棄 = F03_UCステージ用_廃棄
                Struk.clsF03_ステージ用_リサイクル = F03_UCステージ用_リサイクル
                Struk.Csvデータ取込_Main(Me.F03_内訳データ入力_Tab.SelectedTab.Name, strFilePath)
                各画面からの画面活性＿不活性切替処理(True)
            Else
                MsgBox("拡張子は「.csv」を指定してください。")
            End If
        Else
            fp.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Raised by pages to lock or unlock the whole form during long work; DoEvents lets the enabled
    ''' state repaint at once.
    ''' </summary>
    Private Sub 各画面からの画面活性＿不活性切替処理(ByVal EnableFlg As Boolean) Handles F03_UC製品用.ScreenLock, F03_UC製造サイト用.ScreenLock, F03_UCステージ用_使用.ScreenLock, F03_UCステージ用_物流.ScreenLock, F03_UCステージ用_廃棄.ScreenLock, F03_UCステージ用_リサイクル.ScreenLock

        ' フォームの操作を不可とし、デフォルトの待機Ｃｕｒｓｏｒに切り替える
        Me.Enabled = EnableFlg

        ' キューにあるイベント処理（アニメーション等）を実行する
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' The only path that closes the form: it shows and activates the owner if it is still alive,
    ''' then sets bBackButtonPushed so Closing lets the close through and disposes the pages.
    ''' </summary>
    Private Sub 各画面からの閉じる処理() Handles F03_UC製品用.内訳Close, F03_UC製造サイト用.内訳Close, F03_UCステージ用_使用.内訳Close, F03_UCステージ用_物流.内訳Close, F03_UCステージ用_廃棄.内訳Close, F03_UCステージ用_リサイクル.内訳Close
        If Not Me.Owner Is Nothing Then
            If Not Me.Owner.IsDisposed Then
                Me.Owner.Show()
                Me.Owner.Activate()
            End If
        End If

        Me.bBackButtonPushed = True
        Me.Close()

    End Sub
#End Region
End Class
