Imports System.Reflection
Imports C1.Win.C1FlexGrid

''' <summary>
''' Breakdown data entry (F03_内訳データ入力): the sub-assembly tree, its sheets and the 製品用 and
''' 製造サイト用 pages (and シート削除 on the stage pages), each job through F03's own buttons, tabs
''' and the dialogs they open.
''' </summary>
Public Class BreakdownEntryTests

    Private Const 型式 As String = "M9"

    ' What to do in the next modal dialog (not a message box) that comes up, in order.
    Private Shared ReadOnly 操作 As New Queue(Of Action(Of Form))
    Private Shared WithEvents 操作Timer As Timer

    Private Shared Sub 操作Timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles 操作Timer.Tick
        If 操作.Count = 0 OrElse Application.OpenForms.Count = 0 Then Return
        Dim f As Form = Application.OpenForms(Application.OpenForms.Count - 1)
        If f.Modal AndAlso f.Visible AndAlso f.GetType().Name <> "MessageBoxForm" Then 操作.Dequeue()(f)
    End Sub

    ' The start-up state the pages read, the JEMAI masters, and a product saved as F05 saves it.
    Private Function 起動() As F03_内訳データ入力
        準備()
        EcoLimit = New 使用期限情報
        EcoChrLimit = New 制限文字 : EcoChrLimit.GetData()
        EcoItemInfo = New 入力項目管理 : EcoItemInfo.Length_Get()
        マスタ取込.取込()
        Dim p As New 製品概要画面情報 With {.katashiki_J = 型式, .katashiki_E = 型式, .kaisya_J = "試験社", .kaisya_E = "Test",
            .bunrui_J = "家電", .bunrui_E = "Appliance", .touroku_no = "R-1", .SeihinTani = "台", .SeihinTani_E = "unit",
            .PSCNo = "PCR-01", .seihinkg = "2", .housou = "0", .zentai = "2"}
        p.Add_DB_Data()
        p.Load_DB_Data(型式)
        操作.Clear()
        ' A new timer each test: Mono never fires again a timer whose tick once threw (a failed dialog step).
        If 操作Timer IsNot Nothing Then 操作Timer.Dispose()
        操作Timer = New Timer With {.Interval = 30, .Enabled = True}
        Dim f As New F03_内訳データ入力(p)
        f.Show()
        Return f
    End Function

    Private Shared Sub 閉じる(ByVal f As F03_内訳データ入力)
        If f Is Nothing Then Return
        f.F03_内訳データ入力_Tab.SelectedTab = f.F03_部組操作_Page
        f.F03_Button_戻る_部組.PerformClick()
        f.Dispose()
    End Sub

    ' Chooses a node of the tree, as a click does ("M9\Main\製品用\S1").
    Private Shared Sub 選択(ByVal f As F03_内訳データ入力, ByVal ParamArray 節() As String)
        f.TreeFolderView_部組.Path = 型式 & "\" & String.Join("\", 節)
    End Sub

    ' A name typed into the next name dialog (F131 add, F132 rename, F133 copy) and OK.
    Private Shared Sub 名前(ByVal 名称 As String)
        操作.Enqueue(Sub(d)
                       If TypeOf d Is F131_部組名称入力 Then
                           CType(d, F131_部組名称入力).F131_Text_1.Text = 名称 : CType(d, F131_部組名称入力).F131_Button_OK.PerformClick()
                       ElseIf TypeOf d Is F132_変更名称入力 Then
                           CType(d, F132_変更名称入力).F132_Text_1.Text = 名称 : CType(d, F132_変更名称入力).F132_Button_OK.PerformClick()
                       Else
                           CType(d, F133_部組名称入力).F133_Text_1.Text = 名称 : CType(d, F133_部組名称入力).F133_Button_OK.PerformClick()
                       End If
                   End Sub)
    End Sub

    ' Adds the sub-assembly Main through 部組追加 and under it the sheet 名称 of the category 種類
    ' through シート追加 (the new-sheet tab of F03_名称計上ステージ入力); the tree then stands on it.
    Private Shared Sub 部組とシート(ByVal f As F03_内訳データ入力, ByVal 種類 As String, ByVal 名称 As String)
        If 件数("TT_部組管理") = 0 Then
            名前("Main")
            f.F03_Button_追加_部組.PerformClick()
        End If
        選択(f, "Main", 種類)
        シート(f, 名称)
    End Sub

    ' シート追加 on the tree: a new sheet of the chosen category, or with 元 a copy of that sheet;
    ' 断る: the name is expected to be refused, and the dialog is then cancelled.
    Private Shared Sub シート(ByVal f As F03_内訳データ入力, ByVal 名称 As String, Optional ByVal 元 As String = Nothing, Optional ByVal 断る As Boolean = False)
        操作.Enqueue(Sub(d)
                       Dim s As F03_名称計上ステージ入力 = CType(d, F03_名称計上ステージ入力)
                       If 元 Is Nothing Then
                           s.F03_Text_meisyou_名称.Text = 名称
                       Else
                           s.F03_シート作成_TabControl.SelectedTab = s.複製追加_Tab
                           s.F03_Combo_copy_名称.SelectedItem = 元
                           s.F03_Text_meisyou2_名称.Text = 名称
                       End If
                       s.F03_Command_OK_名称.PerformClick()
                   End Sub)
        If 断る Then 操作.Enqueue(Sub(d) CType(d, F03_名称計上ステージ入力).F03_Command_Cacel_名称.PerformClick())
        f.F03_Button_SheetAdd_部組.PerformClick()
    End Sub

    Private Shared Function 製品用(ByVal f As F03_内訳データ入力) As F03_製品用
        f.F03_内訳データ入力_Tab.SelectedTab = f.F03_製品用_Page
        Return f.F03_製品用_Page.Controls.OfType(Of F03_製品用)().Last()
    End Function

    Private Shared Function 製造サイト用(ByVal f As F03_内訳データ入力) As F03_製造サイト用
        f.F03_内訳データ入力_Tab.SelectedTab = f.F03_製造サイト用_Page
        Return f.F03_製造サイト用_Page.Controls.OfType(Of F03_製造サイト用)().Last()
    End Function

    ' The grid's own (non-public) editing and mouse handling, which keys and clicks reach.
    Private Shared Function 内部(ByVal g As C1FlexGrid, ByVal 名 As String, ByVal ParamArray a() As Object) As Object
        Return GetType(C1FlexGrid).GetMethod(名, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(g, a)
    End Function

    ' Types into a cell as the user does: the editor opens on the cell (the page's BeforeEdit and
    ' StartEdit run), takes the text and closes (ValidateEdit, AfterEdit). False when refused.
    Private Shared Function 入力(ByVal g As C1FlexGrid, ByVal r As Integer, ByVal c As Integer, ByVal 値 As String) As Boolean
        g.Select(r, c)
        If Not CBool(内部(g, "StartEditing", r, c, ChrW(0))) Then Return False
        g.Editor.Text = 値
        If CBool(内部(g, "FinishEditing", False)) Then Return True
        内部(g, "FinishEditing", True)
        Return False
    End Function

    ' A left click on the number cell (column 0) of row r.
    Private Shared Sub 行クリック(ByVal g As C1FlexGrid, ByVal r As Integer)
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, CInt(内部(g, "ColX", 0)) + 2, CInt(内部(g, "RowY", r)) + 2, 0)
        内部(g, "OnMouseDown", e) : 内部(g, "OnMouseUp", e)
    End Sub

    Private Shared Function 最後() As String
        Return Messages(Messages.Count - 1)
    End Function

    Private Shared Function 件数(ByVal 表 As String) As Integer
        Return CInt(値("SELECT COUNT(*) FROM " & 表))
    End Function

    <Fact>
    Public Sub J09_部組追加は部組管理に行を作り同じ名称は断る()
        Dim f As F03_内訳データ入力 = Nothing
        Try
            f = 起動()
            名前("Main")
            f.F03_Button_追加_部組.PerformClick()
            Assert.Equal("Main", 値("SELECT 部組名称 FROM TT_部組管理"))
            Assert.Equal(型式 & "\Main", f.F03_TreeView_部組.SelectedNode.FullPath)
            ' The same name again is refused and the dialog comes back (then cancelled).
            名前("Main")
            操作.Enqueue(Sub(d) CType(d, F131_部組名称入力).F131_Button_Cancel.PerformClick())
            f.F03_Button_追加_部組.PerformClick()
            Assert.Contains("すでに'Main'は登録されいます", 最後())
            Assert.Equal(1, 件数("TT_部組管理"))
        Finally
            閉じる(f)
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub J10_部組複写は部組とシートと明細を写す()
        Dim f As F03_内訳データ入力 = Nothing
        Try
            f = 起動()
            部組とシート(f, "製品用", "S1")
            EcoMDB.Conect.Execute("INSERT INTO TT_製品用シート_構成部品 (製品分類NO, 製品用シート名称NO, 行番号, 部品名称, 質量) VALUES (1, 1, 1, 'Cover', 2)")
            選択(f, "Main")
            名前("Copy")
            f.F03_Button_Copy_部組.PerformClick()
            Assert.Equal(型式 & "\Copy", f.F03_TreeView_部組.SelectedNode.FullPath)
            Assert.Equal("S1", 値("SELECT 製品用シート名称 FROM TT_製品用シート WHERE 部組NO = (SELECT 部組NO FROM TT_部組管理 WHERE 部組名称 = 'Copy')"))
            Assert.Equal(2, 件数("TT_製品用シート_構成部品 WHERE 部品名称 = 'Cover'"))
        Finally
            閉じる(f)
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub J11_名称変更は部組とシートの名を変える()
        Dim f As F03_内訳データ入力 = Nothing
        Try
            f = 起動()
            部組とシート(f, "製造サイト用", "S1")
            選択(f, "Main")
            名前("Body")
            f.F03_Button_名称変更_部組.PerformClick()
            Assert.Equal("Body", 値("SELECT 部組名称 FROM TT_部組管理"))
            選択(f, "Body", "製造サイト用", "S1")
            名前("Site")
            f.F03_Button_名称変更_部組.PerformClick()
            Assert.Equal("Site", 値("SELECT サイト用シート名称 FROM TT_サイト用シート"))
            Assert.Equal(型式 & "\Body\製造サイト用\Site", f.F03_TreeView_部組.SelectedNode.FullPath)
        Finally
            閉じる(f)
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub J12_シート追加は新規と複写で行を作る()
        Dim f As F03_内訳データ入力 = Nothing
        Try
            f = 起動()
            部組とシート(f, "製品用", "S1")
            Assert.Equal("S1|1|直接", 値("SELECT 製品用シート名称 & '|' & 計上ステージNO & '|' & 影響種別 FROM TT_製品用シート"))
            EcoMDB.Conect.Execute("INSERT INTO TT_製品用シート_構成部品 (製品分類NO, 製品用シート名称NO, 行番号, 部品名称) VALUES (1, 1, 1, 'Cover')")
            選択(f, "Main", "製品用")
            シート(f, "S2", "S1")
            Assert.Equal("Cover", 値("SELECT 部品名称 FROM TT_製品用シート_構成部品 WHERE 製品用シート名称NO = (SELECT 製品用シート名称NO FROM TT_製品用シート WHERE 製品用シート名称 = 'S2')"))
            ' Both the new and the copied sheet carry the PC name and the update time.
            Assert.Equal(2, 件数("TT_製品用シート WHERE PC名 <> '' AND 更新日時 <> ''"))
            ' A name the product already has is refused.
            選択(f, "Main", "製品用")
            シート(f, "S1", 断る:=True)
            Assert.StartsWith("入力した名称は指定製品内に既に登録されています。", 最後())
            Assert.Equal(2, 件数("TT_製品用シート"))
        Finally
            閉じる(f)
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub J13_シート削除は明細ごと消す()
        Dim f As F03_内訳データ入力 = Nothing
        Try
            f = 起動()
            部組とシート(f, "製品用", "S1")
            EcoMDB.Conect.Execute("INSERT INTO TT_製品用シート_構成部品 (製品分類NO, 製品用シート名称NO, 行番号, 部品名称) VALUES (1, 1, 1, 'Cover')")
            選択(f, "Main", "製品用", "S1")
            Answers.Enqueue(DialogResult.OK) : Answers.Enqueue(DialogResult.Yes)
            f.F03_Button_SheetDel_部組.PerformClick()
            Assert.Equal(0, 件数("TT_製品用シート") + 件数("TT_製品用シート_構成部品"))
            Assert.Equal(型式 & "\Main\製品用", f.F03_TreeView_部組.SelectedNode.FullPath)
        Finally
            閉じる(f)
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub J13_頁のシート削除はシートをコンボと木から外す()
        Dim f As F03_内訳データ入力 = Nothing
        Try
            f = 起動()
            ' The page's own シート削除 on 製造サイト用, 物流 and 廃棄 (each with its one sheet): no error after the two
            ' confirmations, and the sheet leaves the table, the page's combo and the tree.
            Dim 種類 As String() = {"製造サイト用", "ステージ-物流", "ステージ-廃棄"}
            Dim 表 As String() = {"サイト用", "物流", "廃棄"}
            Dim 釦 As String() = {"製造サイト", "物流", "廃棄"}
            Dim 頁 As TabPage() = {f.F03_製造サイト用_Page, f.F03_ステージ_物流_Page, f.F03_ステージ_廃棄_Page}
            For i As Integer = 0 To 2
                f.F03_内訳データ入力_Tab.SelectedTab = f.F03_部組操作_Page
                部組とシート(f, 種類(i), "S" & i)
                f.F03_内訳データ入力_Tab.SelectedTab = 頁(i)
                Dim pg As Object = 頁(i).Controls.OfType(Of UserControl)().Last()
                Answers.Enqueue(DialogResult.OK) : Answers.Enqueue(DialogResult.Yes)
                CallByName(pg, "F03_Button_SheetDel_" & 釦(i), CallType.Get).PerformClick()
                Assert.Equal("データが削除されます。よろしいですか？", 最後())
                Assert.Equal(0, 件数("TT_" & 表(i) & "シート"))
                Assert.Equal(0, pg.F03_Combo_シート名称.Items.Count)
                Assert.Equal(型式 & "\Main\" & 種類(i) & "|0", f.F03_TreeView_部組.SelectedNode.FullPath & "|" & f.F03_TreeView_部組.SelectedNode.Nodes.Count)
            Next
        Finally
            閉じる(f)
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub J14_部組削除は部組とそのシートを消す()
        Dim f As F03_内訳データ入力 = Nothing
        Try
            f = 起動()
            部組とシート(f, "製造サイト用", "S1")
            EcoMDB.Conect.Execute("INSERT INTO TT_サイト用シート_サイト消耗品 (製品分類NO, サイト用シート名称NO, 行番号, 量) VALUES (1, 1, 1, 5)")
            選択(f, "Main")
            Answers.Enqueue(DialogResult.OK) : Answers.Enqueue(DialogResult.Yes)
            f.F03_Button_Delete_部組.PerformClick()
            Assert.Equal("部組を削除しました。", 最後())
            Assert.Equal(0, 件数("TT_部組管理") + 件数("TT_サイト用シート") + 件数("TT_サイト用シート_サイト消耗品"))
        Finally
            閉じる(f)
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub J15_製品用シートの入力は更新で保存され開き直すと戻る()
        Dim f As F03_内訳データ入力 = Nothing
        Try
            f = 起動()
            部組とシート(f, "製品用", "S1")
            Dim pg As F03_製品用 = 製品用(f)
            ' 項目選択: the first DS item to the sheet (>), then 閉じる.
            操作.Enqueue(Sub(d)
                           Dim s As F09_製品用項目選択 = CType(d, F09_製品用項目選択)
                           s.F09_List_001.SelectedIndex = 0 : s.F09_Button_001.PerformClick() : s.F09_Button_013.PerformClick()
                       End Sub)
            pg.F03_Button_MenuSel_製品.PerformClick()
            pg.F03_Text_実施者.Text = "Yamada"
            Dim 部品 As C1FlexGrid = pg.F03_Grid_構成部品情報
            Assert.True(入力(部品, 1, 2, "Unit1") AndAlso 入力(部品, 1, 3, "Cover") AndAlso 入力(部品, 1, 4, "購入部品") AndAlso 入力(部品, 1, 6, "3.5"))
            Assert.True(入力(pg.F03_Grid_材料分類質量, 1, 1, "3.5"))
            ' A mass that is not a number is refused: the cell keeps the number.
            入力(部品, 1, 6, "abc")
            Assert.Equal("入力値が不正です。", 最後())
            Assert.Equal(3.5, CDbl(部品.GetData(1, 6)))
            Answers.Enqueue(DialogResult.OK)
            pg.F03_Button_UpDate_製品.PerformClick()
            Assert.Equal("Unit1|Cover|1|3.5", 値("SELECT ユニット名称 & '|' & 部品名称 & '|' & 部品形態NO & '|' & 質量 FROM TT_製品用シート_構成部品"))
            Assert.Equal(3.5, CDbl(値("SELECT 重量 FROM TT_製品用シート_重量")))
            Assert.Equal("Yamada", 値("SELECT 実施者名 FROM TT_製品用シート"))
            Dim 項目 As String = CStr(値("SELECT 製品DS項目キー FROM TT_製品用シート_製品DS項目"))
            ' Opened again (部組操作, the sheet, 製品用), the page shows what was saved.
            f.F03_内訳データ入力_Tab.SelectedTab = f.F03_部組操作_Page
            選択(f, "Main", "製品用", "S1")
            pg = 製品用(f)
            Assert.Equal("Cover|購入部品|3.5", pg.F03_Grid_構成部品情報.GetData(1, 3) & "|" & pg.F03_Grid_構成部品情報.GetData(1, 4) & "|" & pg.F03_Grid_構成部品情報.GetData(1, 6))
            Assert.Equal(3.5, CDbl(pg.F03_Grid_材料分類質量.GetData(1, 1)))
            Assert.Equal(項目, pg.F03_Grid_材料分類名称.GetData(2, 1))
            Assert.Equal("Yamada", pg.F03_Text_実施者.Text)
        Finally
            閉じる(f)
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub 項目選択の全戻しと入替と並べ替えの後も選んだ項目で入る()
        Dim f As F03_内訳データ入力 = Nothing
        Try
            f = 起動()
            ' Material keys in the master's 14-character form, which < reads.
            For Each v As String In {"'0001-0001-0001', 0, 1, '金属', '鉄', 'Iron'", "'0001-0001-0002', 0, 2, '金属', '銅', 'Copper'", "'K-A', 9, 1, '加工', 'プレス', 'Press'", "'K-B', 9, 2, '加工', '切削', 'Cut'"}
                EcoMDB.Conect.Execute("INSERT INTO TM_原単位選択 (原単位キー, コード1, シーケンスNO, 小分類1, 原単位名称日本語, 小分類英語, 製品用フラグ) VALUES (" & v & ", 1)")
            Next
            ' Beside メタン (sequence 2 in the JEMAI test workbook), one more factor of its category, numbered as the workbook numbers them.
            EcoMDB.Conect.Execute("INSERT INTO TM_特性化係数選択 (特性化係数キー, コード1, コード2, コード3, シーケンスNO, 特性化係数名称日本語, 特性化係数名称英語, 縦軸キー, 値, 選択区分) VALUES ('0001-0001-0001-00005', 1, 1, 1, 5, '亜酸化窒素', 'N2O', '0002-0001-0001', 298, 0)")
            Const 鍵 As String = "TM_インベントリ WHERE インベントリキー = '0002-0001-0001-5'"
            部組とシート(f, "製品用", "S1")
            Dim pg As F03_製品用 = 製品用(f)
            ' The factors: 亜酸化窒素 to the sheet (>) and back (<), all (>>) with no English name and all back (<<): used
            ' by no other sheet, its inventory row goes and they return to the list. 亜酸化窒素 and 鉄 to the sheet, 鉄 back
            ' (亜酸化窒素 keeps its row), 亜酸化窒素 back; メタン to the sheet, 亜酸化窒素 in its place (項目入替) and back.
            ' Then 鉄 again, 銅 in its place; プレス and 切削 as processing forms, 切削 moved up (↑).
            Dim 戻し As String = ""
            Dim 状態 As Func(Of F09_製品用項目選択, String) = Function(s) String.Join(",", Enumerable.Range(1, pg.F03_Grid_材料分類名称.Cols.Count - 1).Select(Function(c) pg.F03_Grid_材料分類名称.GetData(2, c) & " " & pg.F03_Grid_材料分類名称.GetData(3, c))) &
                                                               "/" & 件数(鍵) & "/" & String.Join(",", s.F09_List_001.Items.Cast(Of String)) & "|"
            操作.Enqueue(Sub(d)
                           Dim s As F09_製品用項目選択 = CType(d, F09_製品用項目選択)
                           s.F09_Combo_Category.SelectedItem = "特性化係数"
                           s.F09_List_001.SelectedItem = "亜酸化窒素" : s.F09_Button_001.PerformClick() : 戻し = 状態(s)
                           s.F09_List_002.SelectedIndex = 0 : s.F09_Button_003.PerformClick() : 戻し &= 状態(s)
                           s.F09_Button_002.PerformClick() : 戻し &= 状態(s)
                           Answers.Enqueue(DialogResult.OK) : s.F09_Button_004.PerformClick() : 戻し &= s.F09_List_002.Items.Count & 状態(s)
                           s.F09_List_001.SelectedItem = "亜酸化窒素" : s.F09_Button_001.PerformClick()
                           s.F09_Combo_Category.SelectedItem = "原単位"
                           s.F09_List_001.SelectedIndex = 0 : s.F09_Button_001.PerformClick() : s.F09_List_002.SelectedIndex = 1 : s.F09_Button_003.PerformClick()
                           s.F09_Combo_Category.SelectedItem = "特性化係数" : 戻し &= 状態(s)
                           s.F09_List_002.SelectedIndex = 0 : s.F09_Button_003.PerformClick()
                           s.F09_List_001.SelectedItem = "メタン" : s.F09_Button_001.PerformClick()
                           s.F09_List_001.SelectedItem = "亜酸化窒素" : s.F09_List_002.SelectedIndex = 0 : s.F09_Button_Irekae1.PerformClick() : 戻し &= 状態(s)
                           s.F09_List_002.SelectedIndex = 0 : s.F09_Button_003.PerformClick()
                           s.F09_Combo_Category.SelectedItem = "原単位"
                           s.F09_List_001.SelectedIndex = 0 : s.F09_Button_001.PerformClick()
                           s.F09_List_001.SelectedIndex = 1 : s.F09_List_002.SelectedIndex = 0 : s.F09_Button_Irekae1.PerformClick()
                           s.F09_Button_006.PerformClick()
                           s.F09_List_004.SelectedItem = "切削" : s.F09_Button_017.PerformClick() : s.F09_Button_013.PerformClick()
                       End Sub)
            pg.F03_Button_MenuSel_製品.PerformClick()
            Assert.Equal("0002-0001-0001-5 /1/メタン|/0/メタン,亜酸化窒素|0002-0001-0001-2 ,0002-0001-0001-5 /0/メタン,亜酸化窒素|0/0/メタン,亜酸化窒素|0002-0001-0001-5 /1/メタン|0002-0001-0001-5 /1/|", 戻し)
            Assert.Equal("0001-0001-0002|Copper", pg.F03_Grid_材料分類名称.GetData(2, 1) & "|" & pg.F03_Grid_材料分類名称.GetData(3, 1))
            Assert.Equal("切削|プレス", pg.F03_Grid_加工形態合計.GetData(0, 0) & "|" & pg.F03_Grid_加工形態合計.GetData(0, 1))
            Assert.True(入力(pg.F03_Grid_構成部品情報, 1, 4, "加工部品") AndAlso 入力(pg.F03_Grid_構成部品情報, 1, 7, "切削"))
            Assert.Equal("K-B", pg.F03_Grid_構成部品情報.GetData(1, 10))
        Finally
            閉じる(f)
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub 項目選択の戻しは同じ製品の他のシートが使う項目のインベントリを残す()
        Dim f As F03_内訳データ入力 = Nothing
        Try
            f = 起動()
            EcoMDB.Conect.Execute("INSERT INTO TM_特性化係数選択 (特性化係数キー, コード1, コード2, コード3, シーケンスNO, 特性化係数名称日本語, 特性化係数名称英語, 縦軸キー, 値, 選択区分) VALUES ('0001-0001-0001-00005', 1, 1, 1, 5, '亜酸化窒素', 'N2O', '0002-0001-0001', 298, 0)")
            部組とシート(f, "製品用", "S1")
            ' Another sheet (number 99) of the same product holds 亜酸化窒素 and メタン.
            EcoMDB.Conect.Execute("INSERT INTO TT_製品用シート_製品DS項目 (製品分類NO, 製品用シート名称NO, シーケンスNO, 区分, 製品DS項目キー) VALUES (1, 99, 1, 1, '0002-0001-0001-5')")
            EcoMDB.Conect.Execute("INSERT INTO TT_製品用シート_製品DS項目 (製品分類NO, 製品用シート名称NO, シーケンスNO, 区分, 製品DS項目キー) VALUES (1, 99, 2, 1, '0002-0001-0001-2')")
            Dim pg As F03_製品用 = 製品用(f)
            ' 亜酸化窒素 to S1 (>) and back (<), then メタン to S1 and all back (<<): their inventory rows stay for the other sheet.
            操作.Enqueue(Sub(d)
                           Dim s As F09_製品用項目選択 = CType(d, F09_製品用項目選択)
                           s.F09_Combo_Category.SelectedItem = "特性化係数"
                           s.F09_List_001.SelectedItem = "亜酸化窒素" : s.F09_Button_001.PerformClick()
                           s.F09_List_002.SelectedIndex = 0 : s.F09_Button_003.PerformClick()
                           s.F09_List_001.SelectedItem = "メタン" : s.F09_Button_001.PerformClick()
                           Answers.Enqueue(DialogResult.OK) : s.F09_Button_004.PerformClick() : s.F09_Button_013.PerformClick()
                       End Sub)
            pg.F03_Button_MenuSel_製品.PerformClick()
            Assert.Equal(2, 件数("TM_インベントリ WHERE インベントリキー IN ('0002-0001-0001-5', '0002-0001-0001-2')"))
        Finally
            閉じる(f)
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub J16_製造サイト用シートの入力は更新で保存され開き直すと戻る()
        Dim f As F03_内訳データ入力 = Nothing
        Try
            f = 起動()
            EcoMDB.Conect.Execute("INSERT INTO TM_原単位選択 (原単位キー, 小分類1, 原単位名称日本語, サイト用フラグ) VALUES ('E-1', '電力・燃料', '電力', 1)")
            部組とシート(f, "製造サイト用", "S1")
            Dim pg As F03_製造サイト用 = 製造サイト用(f)
            pg.F03_Text_実施者.Text = "Sato"
            ' A click on the name row frees it for editing, as the page's BeforeMouseDown does.
            pg.F04_Grid_製品一覧.Rows.Fixed = 4
            Assert.True(入力(pg.F04_Grid_製品一覧, 5, 1, "ProdA"))
            ' The allocation item is chosen in F03_サイト用配分項目選択 (消費エネルギー, the first).
            ' First 新規 with no name: OK refuses it, and キャンセル after that writes nothing.
            操作.Enqueue(Sub(d)
                           Dim s As F03_サイト用配分項目選択 = CType(d, F03_サイト用配分項目選択)
                           s.F03_Option_New_サイト用.Checked = True : s.F03_Button_OK_サイト用.PerformClick() : s.F03_Button_Cancel_サイト用.PerformClick()
                       End Sub)
            Dim 行数 As Integer = pg.F04_Grid_配分一覧.Rows.Count
            入力(pg.F04_Grid_配分一覧, 0, 2, "")
            Assert.Equal("名称が入力されていません。|" & 行数, 最後() & "|" & pg.F04_Grid_配分一覧.Rows.Count)
            操作.Enqueue(Sub(d)
                           Dim s As F03_サイト用配分項目選択 = CType(d, F03_サイト用配分項目選択)
                           s.F03_List_Entry_サイト用.SelectedIndex = 0 : s.F03_Button_OK_サイト用.PerformClick()
                       End Sub)
            入力(pg.F04_Grid_配分一覧, 0, 2, "")
            Assert.True(入力(pg.F04_Grid_製品一覧, 7, 1, "100"))
            ' A share that is not a number is refused: the cell keeps its value.
            入力(pg.F04_Grid_製品一覧, 7, 1, "x")
            Assert.Equal("入力値が不正です。", 最後())
            Dim 消耗 As C1FlexGrid = pg.F03_サイト消耗Grid
            Assert.True(入力(消耗, 1, 2, "ｴﾈﾙｷﾞ") AndAlso 入力(消耗, 1, 3, "電力") AndAlso 入力(消耗, 1, 4, "1200") AndAlso 入力(消耗, 1, 5, "12"))
            ' A click on a row's number selects it for 行挿入 and 行削除.
            行クリック(消耗, 1)
            pg.F03_Button_LineIns_製造サイト.PerformClick()
            Assert.Equal("|電力", 消耗.GetData(1, 3) & "|" & 消耗.GetData(2, 3))
            行クリック(消耗, 1)
            Answers.Enqueue(DialogResult.OK)
            pg.F03_Button_LineDel_製造サイト.PerformClick()
            Assert.Equal("電力", 消耗.GetData(1, 3))
            Answers.Enqueue(DialogResult.OK)
            pg.F03_Button_UpDate_製造サイト.PerformClick()
            Assert.Equal("Sato", 値("SELECT 実施者名 FROM TT_サイト用シート"))
            Assert.Equal("ProdA", 値("SELECT 製品名 FROM TM_サイト用シート_製品名"))
            Assert.Equal(100.0, CDbl(値("SELECT 値 FROM TT_サイト用シート_同一サイト")))
            Assert.Equal("1|E-1", 値("SELECT サイト消耗品分類NO & '|' & 名称項目キー FROM TT_サイト用シート_サイト消耗品"))
            Assert.Equal(1200.0 / 12, CDbl(値("SELECT 量 / 期間月 FROM TT_サイト用シート_サイト消耗品")))
            ' Opened again, the page shows what was saved.
            f.F03_内訳データ入力_Tab.SelectedTab = f.F03_部組操作_Page
            選択(f, "Main", "製造サイト用", "S1")
            pg = 製造サイト用(f)
            Assert.Equal("ProdA|100", pg.F04_Grid_製品一覧.GetData(5, 1) & "|" & pg.F04_Grid_製品一覧.GetData(7, 1))
            Assert.Equal("消費エネルギー", pg.F04_Grid_配分一覧.GetData(0, 2))
            Assert.Equal("電力|1,200", pg.F03_サイト消耗Grid.GetData(1, 3) & "|" & pg.F03_サイト消耗Grid.GetData(1, 4))
        Finally
            閉じる(f)
            後始末()
        End Try
    End Sub

End Class
