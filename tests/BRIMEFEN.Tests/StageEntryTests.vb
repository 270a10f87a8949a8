Imports System.IO

''' <summary>
''' Breakdown data entry II (F03): the stage pages 物流, 使用, 廃棄 and リサイクル, the name/unit choice (F14), the CSV
''' import (F20 on errors), the explanation text (F02) and the accounting-stage display, as F03 joins them.
''' </summary>
Public Class StageEntryTests

    Private Const 形式 As String = "ステージ試験機"
    Private Shared ReadOnly データ As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "stage")
    Private Shared ReadOnly 頁 As String() = {"物流", "使用", "廃棄", "リサイクル"}
    Private WithEvents 応答 As Timer
    Private 対応 As Action(Of Form)

    ' JEMAI master data through the program's import, a product with one 部組 and one sheet of each stage kind (as F05
    ' and the 部組操作 tab leave them), then F03 with that sheet chosen in the tree and the page's tab selected.
    Private Sub 製品入力()
        EcoLimit = New 使用期限情報
        EcoChrLimit = New 制限文字 : EcoChrLimit.GetData()
        EcoItemInfo = New 入力項目管理 : EcoItemInfo.Length_Get()
        マスタ取込.取込()
        Call New 製品概要画面情報 With {.katashiki_J = 形式, .kaisya_J = "試験工業", .bunrui_J = "試験機器", .touroku_no = "S-1",
            .SeihinTani = "台", .PSCNo = "P-1", .seihinkg = "2", .housou = "0", .zentai = "2"}.Add_DB_Data()
        EcoMDB.Conect.Execute("INSERT INTO TT_部組管理 (製品分類No,部組名称) VALUES (1,'本体')")
        For i As Integer = 0 To 3
            EcoMDB.Conect.Execute("INSERT INTO TT_" & 頁(i) & "シート (製品分類NO," & 頁(i) & "シート名称,部組NO,影響種別,計上ステージNO) VALUES (1,'" & 頁(i) & "1',1,'直接'," & Math.Min(i + 3, 5) & ")")
        Next
        Directory.CreateDirectory(User_Path(形式))
    End Sub

    Private Function 開く(ByVal n As Integer) As F03_内訳データ入力
        Dim p As New 製品概要画面情報
        p.Load_DB_Data(形式)
        Dim f As New F03_内訳データ入力(p)
        f.Show()
        f.TreeFolderView_部組.Path = 形式 & "\本体\ステージ-" & 頁(n) & "\" & 頁(n) & "1"
        f.F03_内訳データ入力_Tab.SelectedIndex = n + 3
        Return f
    End Function

    Private Function ページ(ByVal f As F03_内訳データ入力) As Object
        For Each c As Control In f.F03_内訳データ入力_Tab.SelectedTab.Controls
            If TypeOf c Is UserControl Then Return c
        Next
        Return Nothing
    End Function

    Private Function 表(ByVal f As F03_内訳データ入力) As C1.Win.C1FlexGrid.C1FlexGrid
        Return CallByName(ページ(f), If(f.F03_内訳データ入力_Tab.SelectedIndex = 3, "F05_Grid_Buturyu", "F0" & (f.F03_内訳データ入力_Tab.SelectedIndex + 2) & "_Grid_list"), CallType.Get)
    End Function

    Private Function ボタン(ByVal f As F03_内訳データ入力, ByVal 名 As String) As Button
        Return CallByName(ページ(f), "F03_Button_" & 名 & "_" & 頁(f.F03_内訳データ入力_Tab.SelectedIndex - 3), CallType.Get)
    End Function

    ' Runs a on the next modal form of the program that opens (F14, F20, F02, the stage display).
    Private Sub 開いたら(ByVal a As Action(Of Form))
        対応 = a
        応答 = New Timer With {.Interval = 50, .Enabled = True}
    End Sub

    Private Sub 応答_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles 応答.Tick
        For Each o As Form In Application.OpenForms
            If o.Modal AndAlso o.GetType().Assembly Is GetType(F03_内訳データ入力).Assembly Then
                応答.Enabled = False
                対応(o)
                Exit For
            End If
        Next
    End Sub

    <Fact>
    Public Sub J17_J20_ステージ頁は更新で書き読込で戻る()
        準備()
        Try
            製品入力()
            For n As Integer = 0 To 3
                Dim f As F03_内訳データ入力 = 開く(n)
                Dim g As C1.Win.C1FlexGrid.C1FlexGrid = 表(f)
                Assert.Equal(3, g.Rows.Count)
                ' One row as the editors leave it: データ区分 (and its NO in column 10), name, kind and key, amount, note.
                Dim v As Object() = {"排出", "", "", "CO2", 1.5 + n, "注" & n, "2", "0002-0001-0001-0001", "2"}
                For c As Integer = 2 To 10
                    g.SetData(2, c, v(c - 2))
                Next
                g.Rows.Count = 4
                CallByName(ページ(f), "F0" & (n + 5) & "_Kousin_Flg_Set", CallType.Method, True)
                ページ(f).F03_Text_実施者.Text = "試験"
                ボタン(f, "UpDate").Enabled = True
                ボタン(f, "UpDate").PerformClick()
                Assert.Equal("更新しました。", Messages(Messages.Count - 1))
                Assert.Equal(1.5 + n, CDbl(値("SELECT 量 FROM TT_" & 頁(n) & "シート_" & 頁(n) & "データ WHERE 名称項目キー = '0002-0001-0001-0001'")))
                Assert.Equal("試験", 値("SELECT 実施者名 FROM TT_ステージ用内訳概要"))
                f.Dispose()
                f = 開く(n)
                g = 表(f)
                Assert.Equal("排出|CO2|" & (1.5 + n) & "|注" & n, g.GetData(2, 2) & "|" & g.GetData(2, 5) & "|" & g.GetData(2, 6) & "|" & g.GetData(2, 7))
                f.Dispose()
            Next
        Finally
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub J17_J20_影響種別をキーで戻しても変更として書かれる()
        準備()
        Try
            製品入力()
            For n As Integer = 0 To 3
                Dim f As F03_内訳データ入力 = 開く(n)
                Dim 影響 As ComboBox = ページ(f).F03_Combo_影響種別
                ページ(f).F03_Text_実施者.Text = "試験"
                ' Changed without a mouse press (keys): 直接 to 間接, saved, then back to 直接.
                影響.SelectedIndex = 1
                ボタン(f, "UpDate").PerformClick()
                Assert.Equal("間接", 値("SELECT 影響種別 FROM TT_" & 頁(n) & "シート"))
                影響.SelectedIndex = 0
                Assert.True(CallByName(ページ(f), "F0" & (n + 5) & "_Kousin_Flg_Get", CallType.Method))
                ボタン(f, "UpDate").PerformClick()
                Assert.Equal("直接", 値("SELECT 影響種別 FROM TT_" & 頁(n) & "シート"))
                f.Dispose()
            Next
        Finally
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub J17_閉じるを取り消した内訳画面は頁を残す()
        準備()
        Try
            製品入力()
            Dim f As F03_内訳データ入力 = 開く(0)
            ' A close not made through the page's back button (the title bar's close, Alt+F4) is cancelled.
            f.Close()
            Assert.True(f.Visible)
            Assert.NotNull(ページ(f))
            Assert.False(DirectCast(ページ(f), Control).IsDisposed)
            f.Dispose()
        Finally
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub J17_物流の条件行はステージ物流条件の五行で負荷を計算して書く()
        準備()
        Try
            製品入力()
            EcoMDB.Conect.Execute("INSERT INTO TM_原単位選択 (原単位キー,コード1,コード2,コード3,シーケンスNO,小分類1,原単位名称日本語,単位,物流フラグ) VALUES ('0003-0001-0001',3,1,1,1,'輸送','トラック(10t)','tkm',1)")
            Dim f As F03_内訳データ入力 = 開く(0)
            Dim c As New C03_Csvデータ取込 With {.clsF03_ステージ用_物流 = ページ(f)}
            c.Csvデータ取込_Main(f.F03_内訳データ入力_Tab.SelectedTab.Name, Path.Combine(データ, "buturyu.csv"))
            ボタン(f, "UpDate").PerformClick()
            Assert.Equal("更新しました。", Messages(Messages.Count - 1))
            ' The 条件 row and the four under it take 大項目/中項目/名称 of TM_ステージ物流条件 and the transport's key;
            ' the last is mass × distance ÷ load factor.
            Dim r As New List(Of String)
            For 行 As Integer = 4 To 8
                r.Add(値("SELECT データ区分NO & ',' & 大項目 & ',' & 中項目 & ',' & 名称項目キー FROM TT_物流シート_物流データ WHERE 行番号 = " & 行) & "," & Val(値("SELECT 量 FROM TT_物流シート_物流データ WHERE 行番号 = " & 行) & ""))
            Next
            Assert.Equal("5,輸送,輸送手段,0003-0001-0001,0|5,,輸送条件,0003-0001-0001,100|5,,,0003-0001-0001,2|5,,,0003-0001-0001,50|5,,計算値,0003-0001-0001,400", String.Join("|", r))
            f.Dispose()
        Finally
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub J21_名称単位の新規入力と特性化係数の選択がインベントリと表の行に入る()
        準備()
        Try
            製品入力()
            Dim f As F03_内訳データ入力 = 開く(0)
            Dim g As C1.Win.C1FlexGrid.C1FlexGrid = 表(f)
            g.SetData(2, 2, "消費")
            g.Select(2, 5)
            開いたら(Sub(d)
                     Dim k As F14_名称単位選択入力 = d
                     k.F14_Option_Input.Checked = True
                     k.F14_Text_IColJ.Text = "水(L)" : k.F14_Text_IColE.Text = "Water(L)"
                     k.F14_Combo_Kind_0.SelectedIndex = 0 : k.F14_Combo_Kind_1.SelectedIndex = 0 : k.F14_Combo_Kind_2.SelectedIndex = 0
                     k.F14_Button_OK.PerformClick()
                 End Sub)
            ' "(その他)" in the name cell raises this event; F03 opens F14 on the page's grid.
            f.f14_名称単位選択入力("ステージ用", g)
            Dim 鍵 As String = 値("SELECT インベントリキー FROM TM_インベントリ WHERE インベントリ名称日本語 = '水(L)' AND インベントリ名称英語 = 'Water(L)' AND 区分 = 1")
            Assert.Equal("0002-0001-0001-0002", 鍵)
            Assert.Equal("水(L)|2|" & 鍵, g.GetData(2, 5) & "|" & g.GetData(2, 8) & "|" & g.GetData(2, 9))
            Assert.True(ページ(f).F05_Kousin_Flg_Get())
            ' A characterization factor chosen instead (GWP100, メタン) becomes an inventory item and lands in the row.
            開いたら(Sub(d)
                     Dim k As F14_名称単位選択入力 = d
                     k.F14_Combo_Cate.SelectedItem = "特性化係数"
                     k.F14_Combo_SKind_0.SelectedItem = "GWP100"
                     k.F14_List_EntryData_0.SelectedItem = "メタン"
                     k.F14_Button_OK.PerformClick()
                 End Sub)
            f.f14_名称単位選択入力("ステージ用", g)
            Assert.Equal("メタン|2|0002-0001-0001-2|メタン", g.GetData(2, 5) & "|" & g.GetData(2, 8) & "|" & g.GetData(2, 9) & "|" & 値("SELECT インベントリ名称日本語 FROM TM_インベントリ WHERE インベントリキー = '0002-0001-0001-2' AND 区分 = 2"))
            f.Dispose()
        Finally
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub 名称欄に一覧にない名称を打つと落ちずにそのまま入る()
        準備()
        Try
            製品入力()
            For n As Integer = 1 To 3
                Dim f As F03_内訳データ入力 = 開く(n)
                Dim g As C1.Win.C1FlexGrid.C1FlexGrid = 表(f)
                Dim 内部 = Function(名 As String, a As Object()) GetType(C1.Win.C1FlexGrid.C1FlexGrid).GetMethod(名, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(g, a)
                g.Select(2, 5)
                Assert.True(CBool(内部("StartEditing", {2, 5, ChrW(0)})))
                g.Editor.Text = "一覧にない名称"
                Assert.True(CBool(内部("FinishEditing", {False})))
                Assert.Equal("一覧にない名称", g.GetData(2, 5))
                f.Dispose()
            Next
        Finally
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub J22_CSV取込は頁の表を埋め誤りはF20で知らせる()
        準備()
        Try
            製品入力()
            Dim f As F03_内訳データ入力 = 開く(2)
            ' As F03's CSVデータ取込み処理 hands the chosen file (here Shift_JIS) to the importer with the page's tab name.
            Dim c As New C03_Csvデータ取込 With {.clsF03_ステージ用_廃棄 = ページ(f)}
            c.Csvデータ取込_Main(f.F03_内訳データ入力_Tab.SelectedTab.Name, Path.Combine(データ, "haiki_sjis.csv"))
            Dim g As C1.Win.C1FlexGrid.C1FlexGrid = 表(f)
            Assert.Equal("処理|Landfill|二酸化炭素|0.8|1|0001-0001-0001-00001|3", g.GetData(2, 2) & "|" & g.GetData(2, 3) & "|" & g.GetData(2, 5) & "|" & g.GetData(2, 6) & "|" & g.GetData(2, 8) & "|" & g.GetData(2, 9) & "|" & g.GetData(2, 10))
            ' A file for another page is refused; one with a bad amount shows F20, and "import anyway" leaves the cell empty.
            c = New C03_Csvデータ取込 With {.clsF03_ステージ用_廃棄 = ページ(f)}
            c.Csvデータ取込_Main(f.F03_内訳データ入力_Tab.SelectedTab.Name, Path.Combine(データ, "buturyu.csv"))
            Assert.StartsWith("取込カテゴリが確認できません。", Messages(Messages.Count - 1))
            Dim 誤り As String = ""
            開いたら(Sub(d)
                     Dim e As F20_入力データエラー = d
                     誤り = String.Join("/", e.F20_Err_Msg_List.Items.Cast(Of String)())
                     e.RadioButton1.Checked = True
                     e.F20_GO_Button.PerformClick()
                 End Sub)
            c = New C03_Csvデータ取込 With {.clsF03_ステージ用_廃棄 = ページ(f)}
            c.Csvデータ取込_Main(f.F03_内訳データ入力_Tab.SelectedTab.Name, Path.Combine(データ, "haiki_bad.csv"))
            Assert.StartsWith("1件のエラーが存在します。/Newmericエラー", 誤り)
            Assert.Equal("排出|二酸化炭素|", g.GetData(3, 2) & "|" & g.GetData(3, 5) & "|" & g.GetData(3, 6))
            Assert.True(ページ(f).F07_Kousin_Flg_Get())
            f.Dispose()
        Finally
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub J23_J24_頁から解説入力と計上ステージを開く()
        準備()
        Try
            製品入力()
            Dim f As F03_内訳データ入力 = 開く(0)
            開いたら(Sub(d)
                     Dim k As F02_解説入力 = d
                     k.F02_Text_kaisetsu.Text = "物流の解説"
                     k.F02_Text_kaisetsu_e.Text = "Logistics"
                     k.F02_Button_OK.PerformClick()
                 End Sub)
            ボタン(f, "GuideIns").PerformClick()
            Assert.Equal("物流の解説|Logistics", 値("SELECT 解説3日本語 & '|' & 解説3英語 FROM TT_製品概要"))
            Dim 表示 As String = ""
            開いたら(Sub(d)
                     Dim k As F03_計上ステージ表示 = d
                     表示 = k.F03_Label_計上ステージ.Text & "|" & k.F03_List_計上ステージ.Items.Count & "|" & k.F03_List_計上ステージ.Text
                     k.F03_Button_閉じる.PerformClick()
                 End Sub)
            ページ(f).F03_Button_計上ステージ.PerformClick()
            Assert.Equal("【ステ－ジ用(物流)】の計上ステージ|5|▶ 3 物流", 表示)
            f.Dispose()
        Finally
            後始末()
        End Try
    End Sub

End Class
