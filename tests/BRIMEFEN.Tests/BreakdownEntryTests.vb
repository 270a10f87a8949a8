Imports System.Reflection
Imports C1.Win.C1FlexGrid

''' <summary>
''' Breakdown data entry (F03_内訳データ入力): the sub-assembly tree, its sheets and the 製品用 and
''' 製造サイト用 pages, each job through F03's own buttons, tabs and the dialogs they open.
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
        If 操作Timer Is Nothing Then 操作Timer = New Timer With {.Interval = 30, .Enabled = True}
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
        If f.TreeFolderView_部組.Path.Split("\"c).Length < 2 OrElse 件数("TT_部組管理") = 0 Then
            名前("Main")
            f.F03_Button_追加_部組.PerformClick()
        End If
        選択(f, "Main", 種類)
        シート(f, 名称)
    End Sub

    ' シート追加 on the tree: a new sheet of the chosen category, or with 元 a copy of that sheet.
    Private Shared Sub シート(ByVal f As F03_内訳データ入力, ByVal 名称 As String, Optional ByVal 元 As String = Nothing)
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
        f.F03_Button_SheetAdd_部組.PerformClick()
    End Sub

    Private Shared Function 製品用(ByVal f As F03_内訳データ入力) As F03_製品用
        f.F03_内訳データ入力_Tab.SelectedTab = f.F03_製品用_Page
        Return CType(f.F03_製品用_Page.Controls(0), F03_製品用)
    End Function

    Private Shared Function 製造サイト用(ByVal f As F03_内訳データ入力) As F03_製造サイト用
        f.F03_内訳データ入力_Tab.SelectedTab = f.F03_製造サイト用_Page
        Return CType(f.F03_製造サイト用_Page.Controls(0), F03_製造サイト用)
    End Function

    ' Types into a cell as the user does: the grid opens its editor on the cell (the page's
    ' BeforeEdit and StartEdit run), takes the text and closes it (ValidateEdit, AfterEdit).
    ' False when the page refused the edit or the value.
    Private Shared Function 入力(ByVal g As C1FlexGrid, ByVal r As Integer, ByVal c As Integer, ByVal 値 As String) As Boolean
        Const 非公開 As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
        g.Select(r, c)
        If Not CBool(GetType(C1FlexGrid).GetMethod("StartEditing", 非公開).Invoke(g, New Object() {r, c, ChrW(0)})) Then Return False
        g.Editor.Text = 値
        If CBool(GetType(C1FlexGrid).GetMethod("FinishEditing", 非公開).Invoke(g, New Object() {False})) Then Return True
        GetType(C1FlexGrid).GetMethod("FinishEditing", 非公開).Invoke(g, New Object() {True})
        Return False
    End Function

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
            Assert.Equal("Cover|Cover", 値("SELECT First(部品名称) & '|' & Last(部品名称) FROM TT_製品用シート_構成部品"))
            Assert.Equal(2, 件数("TT_製品用シート_構成部品"))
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
            ' A name the product already has is refused.
            選択(f, "Main", "製品用")
            操作.Enqueue(Sub(d) CType(d, F03_名称計上ステージ入力).F03_Command_Cacel_名称.PerformClick())
            シート(f, "S1")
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

End Class
