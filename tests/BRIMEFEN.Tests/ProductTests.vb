Imports System.IO
Imports System.Reflection

''' <summary>
''' Product master (F05 with F15/F19), product explanation (F02) and flow diagram (F04): each job
''' through the form's own buttons, on the shared 製品概要画面情報 that the menu hands in.
''' </summary>
Public Class ProductTests

    ' What the user does in the next dialog a job opens (F15, F19, F02_解説入力), by the dialog's type.
    Private Shared ReadOnly 操作 As New Dictionary(Of Type, Action(Of Object))
    ''' <summary>
    ''' One shared timer, created in 起動 and polling every 20 ms, answers dialogs that the F05, F02
    ''' and F04 jobs open while the test's call waits.
    ''' </summary>
    Private Shared WithEvents 操作Timer As Timer

    ''' <summary>
    ''' Forms are matched by exact type. An action is removed before it runs, so a dialog still
    ''' closing on a later tick is not answered twice.
    ''' </summary>
    Private Shared Sub 操作Timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles 操作Timer.Tick
        For Each f As Form In Application.OpenForms
            Dim a As Action(Of Object) = Nothing
            If f.Visible AndAlso 操作.TryGetValue(f.GetType(), a) Then 操作.Remove(f.GetType()) : a(f) : Exit For
        Next
    End Sub

    ''' <summary>
    ''' Types into the field, then presses the button, which is how each queued dialog action
    ''' answers.
    ''' </summary>
    Private Shared Sub 記入(ByVal 欄 As TextBox, ByVal 文字 As String, ByVal 釦 As Button)
        欄.Text = 文字 : 釦.PerformClick()
    End Sub

    ' The state Eco_Main sets before the menu; the version row stands for the JEMAI data that F05 shows.
    Private Sub 起動()
        準備()
        ' The version row is what a new product records as its 原単位DB. The registration test
        ' expects 100401 there.
        EcoMDB.Conect.Execute("INSERT INTO TM_原単位特性化係数バージョン (原単位バージョンNO, 特性化係数バージョンNO) VALUES ('100401', '100401')")
        EcoMstInfo = New マスタ情報状態
        EcoChrLimit = New 制限文字 : EcoChrLimit.GetData()
        EcoLimit = New 使用期限情報
        操作.Clear()
        If 操作Timer Is Nothing Then 操作Timer = New Timer With {.Interval = 20, .Enabled = True}
    End Sub

    ' A product as F05's 登録 leaves it: the TT_製品概要 row and user/<model> with the sample workbooks.
    Private Sub 製品作成(ByVal 形式 As String)
        Dim c As New C05_製品概要
        c.Product_Data = New 製品概要画面情報 With {.kaisya_J = "試験電機", .bunrui_J = "家電", .katashiki_J = 形式, .touroku_no = "R-1",
            .SeihinTani = "台", .PSCNo = "PCR-01", .seihinkg = "2.5", .housou = "0.5", .zentai = "3"}
        c.Product_Data.Add_DB_Data()
        ' Copies the sample workbooks into user/<model>. The registration test looks for 内訳シート.xls
        ' and ＰＥＡＤ日本語.xls there.
        c.Pattern_File_Copy(形式)
    End Sub

    ' The menu's 製品概要 button: F05 on the shared product (shown modeless, so the test can press its buttons).
    Private Function F05(ByVal p As 製品概要画面情報) As F05_製品概要
        F05 = New F05_製品概要(p)
        F05.Show()
        ' Lets the form's load and first events run before the test touches its controls.
        Application.DoEvents()
    End Function

    ' The message loop runs until the condition holds (at most 5 s), as the forms' timers need.
    Private Function 待つ(ByVal 条件 As Func(Of Boolean)) As Boolean
        Dim t As Date = Now.AddSeconds(5)
        Do Until 条件() OrElse Now > t
            Application.DoEvents() : Threading.Thread.Sleep(20)
        Loop
        ' The condition is checked once more after the loop, so a timeout returns False and a late
        ' success still counts.
        Return 条件()
    End Function

    <Fact>
    Public Sub J01_木と一覧で選んだ製品を共有の製品情報に読み込む()
        起動()
        Try
            製品作成("A") : 製品作成("B")
            ' B gets its own company name, so the fields show which product was loaded.
            EcoMDB.Conect.Execute("UPDATE TT_製品概要 SET 作成事業者名日本語 = 'B社' WHERE 製品形式日本語 = 'B'")
            Dim p As New 製品概要画面情報
            Dim f As F05_製品概要 = F05(p)
            For Each n As TreeNode In f.F05製品選択TreeView.Nodes
                If n.Text = "B" Then f.F05製品選択TreeView.SelectedNode = n
            Next
            Assert.Equal("B", f.F05_Combo_seihin.Text)
            Assert.Equal("B社", f.F05_Text_kaisya_J.Text)
            ' Index 0 is A, the first registered. Its company and its weight shown with " kg"
            ' appear in the fields.
            f.F05_Combo_seihin.SelectedIndex = 0
            Assert.Equal("試験電機", f.F05_Text_kaisya_J.Text)
            Assert.Equal("2.5 kg", f.F05_Text_seihinkg.Text)
            f.F05_Button_return.PerformClick()
            ' The return button writes the chosen product into the shared p that the menu handed
            ' in.
            Assert.Equal("A", p.Product_No)
            Assert.Equal(1, CInt(p.Gai_No))
        Finally
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub J02_新規登録は行と形式フォルダを作り空の必須項目は拒む()
        起動()
        Try
            Dim p As New 製品概要画面情報
            Dim f As F05_製品概要 = F05(p)
            f.F05_Button_new.PerformClick()
            f.F05_Text_kaisya_J.Text = "試験電機" : f.F05_Text_bunrui_J.Text = "家電" : f.F05_Text_katashiki_J.Text = "形式Ａ-1"
            f.F05_Text_SeihinTani.Text = "台" : f.F05_CMB_PSCNo.Text = "PCR-01" : f.F05_PEAD_GRAF_FLG.Checked = True
            ' Typed weights, read when the fields are left.
            f.F05_Text_seihinkg.Text = "12.5" : f.F05_Text_housou.Text = "1.25" : f.F05_Text_zentai.Text = "13.75"
            ' Validation makes the typed weights be read, as leaving each field would.
            f.ValidateChildren()
            ' The registration number is still empty. The press is refused, that field turns red
            ' and no row is written.
            f.F05_Button_touroku.PerformClick()
            Assert.Contains("未入力の項目があります。", Messages)
            Assert.Equal(System.Drawing.Color.Red.ToArgb(), f.F05_Text_Touroku_Bango.BackColor.ToArgb())
            Assert.Equal(0, CInt(値("SELECT COUNT(*) FROM TT_製品概要")))
            f.F05_Text_Touroku_Bango.Text = "R-1"
            Answers.Enqueue(DialogResult.OK)
            f.F05_Button_touroku.PerformClick()
            Assert.Contains("登録しました。", Messages)
            ' 100401 comes from 起動's version row, and the final 1 from the ticked PEAD graph box.
            Assert.Equal("試験電機|家電|R-1|台|PCR-01|100401|1", 値("SELECT 作成事業者名日本語 & '|' & 製品分類名日本語 & '|' & 登録番号 & '|' & 製品単位 & '|' & 該当PSCNo & '|' & 原単位DB & '|' & PEADシートグラフ生成フラグ FROM TT_製品概要 WHERE 製品形式日本語 = '形式Ａ-1'"))
            Assert.Equal(12.5, CDbl(値("SELECT 製品kg FROM TT_製品概要")))
            Assert.Equal(13.75, CDbl(値("SELECT 全体kg FROM TT_製品概要")))
            Assert.True(File.Exists(User_Path("形式Ａ-1") & "\内訳シート.xls"))
            Assert.True(File.Exists(User_Path("形式Ａ-1") & "\ＰＥＡＤ日本語.xls"))
            Assert.Equal("形式Ａ-1", p.Product_No)
        Finally
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub 入力チェックは必須の空欄と片側だけの英語と負の重量を拒む()
        起動()
        Try
            Dim c As New C05_製品概要
            c.Product_Data = New 製品概要画面情報 With {.kaisya_J = "社", .bunrui_J = "類", .katashiki_J = "A", .touroku_no = "R", .SeihinTani = "台", .PSCNo = "P"}
            Assert.True(c.Seihin_Gaiyo_Input_Data_Check())
            ' A valid minimum passes, and an empty total becomes "0.0".
            Assert.Equal("0.0", c.Product_Data.zentai)
            For Each 場合 As String() In {New String() {"bunrui_E", "E", "kaisya_E"}, New String() {"PSCNo", " ", "PSCNo"},
                                         New String() {"seihinkg", "-1", "seihinkg"}, New String() {"housou", "-0.5", "housou"}, New String() {"zentai", "x", "zentai"}}
                Dim d As New 製品概要画面情報 With {.kaisya_J = "社", .bunrui_J = "類", .katashiki_J = "A", .touroku_no = "R", .SeihinTani = "台", .PSCNo = "P"}
                ' Each case sets one public field by name and expects the check to fail, naming
                ' the field in Seihin_Erorr_Flg. For example, bunrui_E alone is refused with
                ' kaisya_E named.
                GetType(製品概要画面情報).GetField(場合(0)).SetValue(d, 場合(1))
                c.Product_Data = d
                Assert.False(c.Seihin_Gaiyo_Input_Data_Check())
                Assert.Equal(場合(2), c.Seihin_Erorr_Flg)
            Next
        Finally
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub J03_更新は行を書き替え形式フォルダを改名し再計算を求める()
        起動()
        Try
            製品作成("A")
            ' EXCELフラグ starts at 1, so the update can be seen clearing it to 0 while setting 計算フラグ
            ' to 1.
            EcoMDB.Conect.Execute("UPDATE TT_製品概要 SET EXCELフラグ = 1")
            Dim p As New 製品概要画面情報
            Dim f As F05_製品概要 = F05(p)
            f.F05_Combo_seihin.Text = "A"
            f.F05_Text_katashiki_J.Text = "A2" : f.F05_Text_seihinkg.Text = "4"
            f.ValidateChildren()
            Answers.Enqueue(DialogResult.OK)
            f.F05_Button_touroku.PerformClick()
            Assert.Contains("更新しました。", Messages)
            Assert.Equal("A2|1|0", 値("SELECT 製品形式日本語 & '|' & 計算フラグ & '|' & EXCELフラグ FROM TT_製品概要 WHERE 製品分類NO = 1"))
            Assert.Equal(4.0, CDbl(値("SELECT 製品kg FROM TT_製品概要")))
            ' The model folder is renamed, not copied: A is gone and A2 holds the workbook.
            Assert.False(Directory.Exists(User_Path("A")))
            Assert.True(File.Exists(User_Path("A2") & "\内訳シート.xls"))
            Assert.Equal("A2", f.F05_Combo_seihin.Text)
        Finally
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub J04_複写は製品と部組とシートを新しい形式で写す()
        起動()
        Try
            製品作成("A")
            Dim q As New 製品概要画面情報
            Call New C03_内訳データ入力_部組操作().新規部組追加("A", "Main")
            q.F08_ShtCrt_New(q.Get_製品分類No("A"), q.Get_部組番号("A\Main"), "TT_物流シート", "物流", "L1", "3", "直接")
            EcoMDB.Conect.Execute("UPDATE TT_製品概要 SET 解説1日本語 = '解説'")
            Dim f As F05_製品概要 = F05(New 製品概要画面情報)
            f.F05_Combo_seihin.Text = "A"
            操作(GetType(F15_製品形式入力)) = Sub(d) 記入(d.F15_Text_1, "B", d.F15_Button_OK)
            f.F05_Button_copy_katashiki.PerformClick()
            Assert.Equal("B", f.F05_Combo_seihin.Text)
            Assert.Equal("解説", 値("SELECT 解説1日本語 FROM TT_製品概要 WHERE 製品形式日本語 = 'B'"))
            Dim b As Integer = q.Get_製品分類No("B")
            Assert.Equal("L1", 値("SELECT 物流シート名称 FROM TT_物流シート WHERE 製品分類NO = " & b & " AND 部組NO = " & q.Get_部組番号("B\Main")))
            ' Two rows: the original L1 and its copy under B's Main.
            Assert.Equal(2, CInt(値("SELECT COUNT(*) FROM TT_物流シート")))
            Assert.True(File.Exists(User_Path("B") & "\内訳シート.xls"))
        Finally
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub J05_削除は二度の確認の後に行とフォルダを消す()
        起動()
        Try
            製品作成("A") : 製品作成("B")
            Dim q As New 製品概要画面情報
            Call New C03_内訳データ入力_部組操作().新規部組追加("A", "Main")
            Dim f As F05_製品概要 = F05(q)
            f.F05_Combo_seihin.Text = "A"
            ' On the first press, Yes then No to the two confirmations keeps both products. The
            ' second press goes through.
            Answers.Enqueue(DialogResult.Yes) : Answers.Enqueue(DialogResult.No)
            f.F05_Button_delete.PerformClick()
            Assert.Equal(2, CInt(値("SELECT COUNT(*) FROM TT_製品概要")))
            f.F05_Button_delete.PerformClick()
            Assert.Equal("B", 値("SELECT 製品形式日本語 FROM TT_製品概要"))
            Assert.Equal(0, CInt(値("SELECT COUNT(*) FROM TT_部組管理")))
            Assert.False(Directory.Exists(User_Path("A")))
            Assert.True(Directory.Exists(User_Path("B")))
            ' The selection is cleared once the product is gone.
            Assert.Equal("", f.F05_Combo_seihin.Text)
        Finally
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub J06_入力補助は日本語と英語を欄へ返しキャンセルは返さない()
        起動()
        Try
            製品作成("A")
            Dim f As F05_製品概要 = F05(New 製品概要画面情報)
            f.F05_Combo_seihin.Text = "A"
            操作(GetType(F19_製品概要入力補助)) = Sub(d) 記入(d.F19_Text_Eng, "Appliance", d.F19_Button_OK)
            f.F05_Button_bunrui.PerformClick()
            Assert.Equal("Appliance", f.F05_Text_bunrui_E.Text)
            ' Accepting F19 both fills the English field and marks the form as changed.
            Assert.True(EcoSysInfo.Koushin_Flg)
            操作(GetType(F19_製品概要入力補助)) = Sub(d) 記入(d.F19_Text_Jap, "別名", d.F19_Button_Cansel)
            f.F05_Button_katashiki.PerformClick()
            Assert.Equal("A", f.F05_Text_katashiki_J.Text)
        Finally
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub J07_キャンセルは保存済みに戻し戻るだけが閉じる()
        起動()
        Try
            製品作成("A")
            Dim f As F05_製品概要 = F05(New 製品概要画面情報)
            f.F05_Combo_seihin.Text = "A"
            f.F05_Text_kaisya_J.Text = "変更" : f.F05_Text_seihinkg.Text = "9"
            f.ValidateChildren()
            f.F05_Button_Cancel.PerformClick()
            Assert.Equal("試験電機", f.F05_Text_kaisya_J.Text)
            Assert.Equal("2.5 kg", f.F05_Text_seihinkg.Text)
            Assert.Equal("試験電機", 値("SELECT 作成事業者名日本語 FROM TT_製品概要"))
            f.Close()
            ' A plain Close leaves the form open. Only the return button disposes of it.
            Assert.True(f.Visible)
            f.F05_Button_return.PerformClick()
            Assert.True(f.IsDisposed)
        Finally
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub J08_フロー図編集は内訳シートをExcelで開き閉じるまで戻れない()
        起動()
        Try
            製品作成("A")
            Dim p As New 製品概要画面情報 : p.Load_DB_Data("A")
            Dim f As New F04_フロー図等入力(p)
            f.Show() : Application.DoEvents()
            f.F04_Button_buhin_disp.PerformClick()
            ' F12 stays disabled while the workbook is open in Excel.
            Assert.False(f.F07_Button_F12.Enabled)
            ' The private fields reach the Excel application that ExcelMake opened, so the test
            ' can see the workbook and quit it.
            Dim ex As Object = GetType(F04_フロー図等入力).GetField("ex", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
            Dim app As Object = GetType(ExcelMake).GetField("oApp", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(ex)
            Assert.EndsWith("内訳シート.xls", app.Workbooks.Item(1).FullName)
            app.Quit()
            ' The buttons come back only after Excel closes, so the check waits on the message
            ' loop.
            Assert.True(待つ(Function() f.F07_Button_F12.Enabled AndAlso f.F04_Button_buhin_disp.Enabled))
            File.Delete(User_Path("A") & "\内訳シート.xls")
            f.F04_Button_buhin_disp.PerformClick()
            Assert.Contains(Messages, Function(m) m.EndsWith("が存在しないか開くことが出来ません"))
            f.F07_Button_F12.PerformClick()
            Assert.True(f.IsDisposed)
        Finally
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub J25_解説は項目ごとの入力と英語版を更新で書き込む()
        起動()
        Try
            製品作成("A")
            Dim p As New 製品概要画面情報 : p.Load_DB_Data("A")
            Dim f As New F02_製品解説(p)
            f.Show() : Application.DoEvents()
            操作(GetType(F02_解説入力)) = Sub(d) 記入(d.F02_Text_kaisetsu, "製品の解説", d.F02_Button_OK)
            ' Option1 opens the input dialog for item 1, which returns the queued text into the
            ' first explanation field.
            f.F02_Option1.PerformClick()
            Assert.Equal("製品の解説", f.F02_Text_kaisetsu1.Text)
            f.F02_Text_kaisetsu6.Text = "その他" : f.F02_Text_PEIDS.Text = "開示"
            ' Switching to English shows the English fields, which are still empty.
            f.F02_Button_JorE.PerformClick()
            Assert.Equal("", f.F02_Text_kaisetsu1.Text)
            f.F02_Text_kaisetsu6.Text = "Other"
            Answers.Enqueue(DialogResult.OK)
            f.F02_Button_update.PerformClick()
            ' Japanese and English are stored separately, so English item 1 and English PEIDS stay
            ' empty.
            Assert.Equal("製品の解説||その他|Other|開示|", 値("SELECT 解説1日本語 & '|' & 解説1英語 & '|' & 解説6日本語 & '|' & 解説6英語 & '|' & 解説PEIDS日本語 & '|' & 解説PEIDS英語 FROM TT_製品概要"))
            ' Update is disabled again once the saved data matches the form.
            Assert.False(f.F02_Button_update.Enabled)
            f.F02_Button_cancel.PerformClick()
            Assert.True(f.IsDisposed)
        Finally
            後始末()
        End Try
    End Sub

End Class
