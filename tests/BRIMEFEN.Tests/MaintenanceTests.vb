Imports System.IO

''' <summary>
''' Data maintenance (F16 / C16): backup, restore, delete, export, import, each called as the F16
''' buttons call the C16 classes, and one refusal through the form itself.
''' </summary>
Public Class MaintenanceTests

    ' Names typed into the next InputMsg dialogs (an empty queue cancels), as Answers does for message boxes.
    Private Shared ReadOnly 入力 As New Queue(Of String)
    ''' <summary>
    ''' Created once, in 起動, and then shared by every later test. Its 20 ms ticks run from the event
    ''' loop, so an InputMsg dialog that opens while a C16 call waits for an answer still gets one.
    ''' </summary>
    Private Shared WithEvents 入力Timer As Timer

    ''' <summary>
    ''' Each tick handles at most one visible InputMsg. It records the dialog's label in Messages so
    ''' tests can assert on the prompt. Then it types the next queued name and presses OK. If the
    ''' queue is empty, it presses Cancel instead. With "P1" and "P1B" queued, the first prompt gets
    ''' P1 and the next gets P1B.
    ''' </summary>
    Private Shared Sub 入力Timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles 入力Timer.Tick
        For Each f As Form In Application.OpenForms
            Dim m As InputMsg = TryCast(f, InputMsg)
            If m IsNot Nothing AndAlso m.Visible Then
                Messages.Add(m.InputMsgLabel.Text)
                ' With nothing queued the dialog is cancelled. This is how the first 新Import設定
                ' call in the import test declines the new name.
                If 入力.Count = 0 Then m.CancelPb.PerformClick() Else m.InputMsgText.Text = 入力.Dequeue() : m.OkPb.PerformClick()
                ' Stopping after one dialog leaves any later dialog for a later tick, so each
                ' prompt takes exactly one queued name in order.
                Exit For
            End If
        Next
    End Sub

    ' The root and the start-up state that the maintenance jobs read (Eco_Main sets the same).
    Private Sub 起動()
        準備()
        Sys_ver = New システムバージョン : Sys_ver.CheckSystemVersions()
        EcoMstInfo = New マスタ情報状態
        EcoItemInfo = New 入力項目管理 : EcoItemInfo.Length_Get()
        入力.Clear()
        ' The queue is cleared above so no name left over from a failed test reaches the next one.
        ' The timer is only made when Nothing, so repeated start-ups keep one timer and one
        ' handler.
        If 入力Timer Is Nothing Then 入力Timer = New Timer With {.Interval = 20, .Enabled = True}
    End Sub

    ' A product with the sub-assembly Main, its logistics sheet L1 and a user folder, made through F05/F03's classes.
    Private Sub 製品作成(ByVal 名称 As String)
        ' Every field, weights included, is given as text. Add_DB_Data must run first, because the
        ' 部組 and sheet steps below look the product up by name through Get_製品分類No.
        Dim p As New 製品概要画面情報 With {.katashiki_J = 名称, .katashiki_E = 名称, .kaisya_J = "試験社", .kaisya_E = "Test", .bunrui_J = "家電",
            .bunrui_E = "Appliance", .touroku_no = "R-1", .SeihinTani = "台", .SeihinTani_E = "unit", .PSCNo = "PCR-01", .seihinkg = "2", .housou = "0", .zentai = "2"}
        p.Add_DB_Data()
        Call New C03_内訳データ入力_部組操作().新規部組追加(名称, "Main")
        ' The sheet is placed under the product's number and the 部組 number found by the "名称\Main"
        ' path. It therefore depends on Main being added on the line above.
        p.F08_ShtCrt_New(p.Get_製品分類No(名称), p.Get_部組番号(名称 & "\Main"), "TT_物流シート", "物流", "L1", "3", "直接")
        Directory.CreateDirectory(User_Path(名称))
        ' The workbook holds just the product name. Backup and import checks can then tell whose
        ' copy they read back.
        File.WriteAllText(Path.Combine(User_Path(名称), "内訳シート.xls"), 名称)
    End Sub

    ''' <summary>
    ''' Returns the stored Japanese model names sorted and joined with commas, for example "P1,P1B".
    ''' One Assert.Equal then checks both which products exist and that there are no others. An
    ''' empty table gives "".
    ''' </summary>
    Private Function 製品一覧() As String
        Dim rs As New ADODB.Recordset
        rs.Open("SELECT 製品形式日本語 FROM TT_製品概要 ORDER BY 製品形式日本語", EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Dim l As New List(Of String)
        Do Until rs.EOF : l.Add(CStr(rs.Fields(0).Value)) : rs.MoveNext() : Loop
        rs.Close()
        Return String.Join(",", l)
    End Function

    ' 開始 on the backup tab: the folder check makes bak_..., records it, then Start copies the trees.
    Private Function バックアップ() As String
        Directory.CreateDirectory(Path.Combine(Root, "bk"))
        Dim b As New C16_データ保守_バックアップ With {.BackUp_Directryname = Path.Combine(Root, "bk") & "\"}
        ' One OK is queued before the check and Start run. A message box shown during the job,
        ' such as the end notice asserted later, is then answered instead of waiting.
        Answers.Enqueue(DialogResult.OK)
        ' Besides approving the folder, the check rewrites BackUp_Directryname to the new bak_...
        ' subfolder. The next-second test reads that property back, which is why the property is
        ' returned rather than the bk path.
        Assert.True(b.データ保守_BackUpファイルチェック(b.BackUp_Directryname))
        b.Start(IntPtr.Zero)
        Return b.BackUp_Directryname
    End Function

    ' 開始 on the export tab for the ticked products into the chosen folder (a tree path ends with "\").
    Private Function エクスポート(ByVal ParamArray 製品() As String) As String
        ' The trailing "\" lets callers append a folder name directly, as in 先 & _HZ("P1") & "製品".
        Dim 先 As String = Path.Combine(Root, "ex") & "\"
        Directory.CreateDirectory(先)
        Dim 一覧 As New ArrayList(製品)
        ' As on the F16 tab, the check runs first on the same list and folder. Its count of items
        ' already there is handed to the export as the third argument.
        Dim 件数 As Integer = New C16_データ保守_Excチェック().エクスポート_項目別処理(一覧, 先)
        Assert.True(New C16_データ保守_エクスポート With {.Export_Directryname = 先}.エクスポート_項目別処理(一覧, 先, 件数))
        Return 先
    End Function

    <Fact>
    Public Sub バックアップは三つの木を写してフォルダを記録する()
        起動()
        Try
            製品作成("P1")
            Dim bak As String = バックアップ()
            ' Eight date digits, a space, six time digits, then _1 for the first backup taken in
            ' that second.
            Assert.Matches("bak_\d{8} \d{6}_1$", bak)
            Assert.Equal(bak, 値("SELECT バックアップフォルダ FROM TM_バックアップフォルダ"))
            Assert.StartsWith("BRIMEFEN Ver.3.2-", File.ReadAllText(bak & "\BackupIndex.txt"))
            Assert.True(File.Exists(bak & "\system\mdb\JEMAIデータ.mdb"))
            Assert.True(File.Exists(bak & "\system\excel\sample\バージョン.xls"))
            ' The user tree is copied under the folder name that _HZ gives for the model, so the
            ' path is built the same way here.
            Assert.Equal("P1", File.ReadAllText(Path.Combine(bak & "\user", _HZ("P1"), "内訳シート.xls")))
            Assert.True(Directory.Exists(bak & "\data"))
            ' The live data is unchanged by the backup: P1 is still the only product.
            Assert.Equal("P1", 製品一覧())
            Assert.Contains(Messages, Function(m) m.StartsWith("バックアップ処理は終了しました。"))
        Finally
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub 同じ秒のバックアップ先は番号を上げた隣のフォルダになる()
        起動()
        Try
            ' bak_..._1 already there for this second and the next, as after a backup started a moment ago.
            For Each t As Date In {Now, Now.AddSeconds(1)}
                ' InvariantInfo keeps the digits independent of the machine's culture. Creating
                ' both this second and the next keeps the test valid if the clock ticks over
                ' before the check runs.
                Directory.CreateDirectory(Path.Combine(Root, "bk", "bak_" & t.ToString("yyyyMMdd HHmmss", Globalization.DateTimeFormatInfo.InvariantInfo) & "_1"))
            Next
            Dim b As New C16_データ保守_バックアップ With {.BackUp_Directryname = Path.Combine(Root, "bk") & "\"}
            Answers.Enqueue(DialogResult.OK)
            Assert.True(b.データ保守_BackUpファイルチェック(b.BackUp_Directryname))
            ' With _1 taken for the current second, the check moves on to _2. The escaped
            ' backslash in the pattern matches the separator before bak_.
            Assert.Matches("bk\\bak_\d{8} \d{6}_2$", b.BackUp_Directryname)
        Finally
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub リストアはバックアップ時のデータに戻しお試し版は今のまま()
        起動()
        Try
            製品作成("P1")
            Dim bak As String = バックアップ()
            製品作成("P2")
            ' The trial period is changed after the backup. The later check that 30 survives shows
            ' the restore leaves TM_お試し版 as it is now.
            EcoMDB.Conect.Execute("UPDATE TM_お試し版 SET 試用期限 = 30")
            ' The flag is cleared first, so the assertion after the call proves the restore itself
            ' set it.
            EcoSysInfo.F01_Restoration_Flg = False
            ' A separator is appended because the backup path is returned without one.
            Assert.True(New C16_データ保守_リストア().データ保守_リストア(IntPtr.Zero, bak & "\"))
            Assert.True(EcoSysInfo.F01_Restoration_Flg)
            ' The connection is made again before querying, so the checks read the restored
            ' database.
            EcoMDB.CheckAndConnect()
            Assert.Equal("P1", 製品一覧())
            ' A single logistics row remains, P1's L1, because P2's sheet was added after the
            ' backup.
            Assert.Equal(1, CInt(値("SELECT Count(*) FROM TT_物流シート")))
            Assert.Equal(30, CInt(値("SELECT 試用期限 FROM TM_お試し版")))
            Assert.True(Directory.Exists(User_Path("P1")))
            Assert.False(Directory.Exists(User_Path("P2")))
        Finally
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub 削除は製品とシートをそのレベルで消す()
        起動()
        Try
            製品作成("P1") : 製品作成("P2")
            Dim d As New C16_データ保守_削除
            d.製品データ_削除("P1")
            ' The sheet is named by product, 部組, category folder text and sheet name. Only L1 of
            ' P2 goes, so P2 keeps its Main (one TT_部組管理 row) and its user folder.
            d.シート個別_削除("P2", "Main", "ステージ-物流", "L1")
            Assert.Equal("P2", 製品一覧())
            ' ProductDateChk gives False once the product row is gone.
            Assert.False(d.ProductDateChk("P1"))
            Assert.Equal(1, CInt(値("SELECT Count(*) FROM TT_部組管理")))
            Assert.Equal(0, CInt(値("SELECT Count(*) FROM TT_物流シート")))
            Assert.False(Directory.Exists(User_Path("P1")))
            Assert.True(Directory.Exists(User_Path("P2")))
        Finally
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub エクスポートは表ごとのCSVとindexを書き再度なら重複を数える()
        起動()
        Try
            製品作成("P1") : 製品作成("P2")
            Dim 製品先 As String = エクスポート("P1", "P2") & _HZ("P1") & "製品"
            Dim index As String() = File.ReadAllLines(製品先 & "\index.txt")
            ' Each index line is level,path: 1 for the product, 2 for a 部組, 4 for a sheet under
            ' its category folder. The first two lines come in this fixed order.
            Assert.Equal("1,P1", index(0)) : Assert.Equal("2,P1\Main", index(1))
            Assert.Contains("4,P1\Main\ステージ-物流\L1", index)
            Assert.Contains("1," & _HZ("P1") & "製品\TT_製品概要.csv", File.ReadAllLines(製品先 & "\FileDataPath.txt"))
            ' Folders nest as product, then the 部組 with its name in full width via _HZ, then the
            ' category, then one CSV per sheet.
            Dim L1 As String = File.ReadAllText(製品先 & "\" & _HZ("P1") & "製品_Ｍａｉｎ部組\" & _HZ("P1") & "製品_Ｍａｉｎ部組_ステージ-物流\" & _HZ("L1") & ".csv")
            ' The header line quotes the table name and its row count. The sheet name is written
            ' with a leading apostrophe.
            Assert.Contains("""# テーブル名称 : TT_物流シート"",""ROWS : 1""", L1)
            Assert.Contains("""'L1""", L1)
            Assert.True(File.Exists(Path.Combine(Root, "ex", _HZ("P2") & "製品", "index.txt")))
            ' A second export finds, per product, its folder, TT_製品概要, TT_部組管理 and the L1 sheet: "overwrite?".
            Assert.Equal(8, New C16_データ保守_Excチェック().エクスポート_項目別処理(New ArrayList({"P1", "P2"}), Path.Combine(Root, "ex") & "\"))
        Finally
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub 再度のエクスポートは選んだ部組とカテゴリのファイルを一度ずつ数える()
        起動()
        Try
            製品作成("P1")
            Call New C03_内訳データ入力_部組操作().新規部組追加("P1", "Sub")
            Dim p As New 製品概要画面情報
            p.F08_ShtCrt_New(p.Get_製品分類No("P1"), p.Get_部組番号("P1\Sub"), "TT_物流シート", "物流", "L2", "3", "直接")
            p.F08_ShtCrt_New(p.Get_製品分類No("P1"), p.Get_部組番号("P1\Sub"), "TT_リサイクルシート", "リサイクル", "R1", "5", "直接")
            ' 数 first exports the item, which writes its files, then runs the check again on that
            ' folder. The count is therefore of files already present. For "P1\Sub\ステージ-物流" that
            ' is the two CSVs of L2 only, since L1 sits in Main.
            Dim 数 = Function(項目 As String) New C16_データ保守_Excチェック().エクスポート_項目別処理(New ArrayList({項目}), エクスポート(項目))
            ' The product folder, TT_製品概要, and two CSVs for each of L1 (in Main), L2 and R1 (in Sub).
            Assert.Equal(8, 数("P1"))
            Assert.Equal(2, 数("P1\Sub\ステージ-物流"))
            Assert.Equal(2, 数("P1\Sub\ステージ-リサイクル"))
        Finally
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub インポートの名称検索は前の行によらず登録済みの項目を見つけ新しい縦軸は1から数える()
        起動()
        Try
            EcoMDB.Conect.Execute("INSERT INTO TM_インベントリ (インベントリキー, コード1, コード2, コード3, シーケンスNO, 区分, インベントリ名称日本語) VALUES ('0003-0001-0001-0001', 3, 1, 1, 1, 1, '鉄')")
            ' Rows 4 and 5 of an inventory CSV: a name not stored yet, then 鉄.
            Dim csv(5, 9) As Object
            For r = 4 To 5
                For c = 0 To 9 : csv(r, c) = "" : Next
                csv(r, 4) = 3 : csv(r, 5) = 1 : csv(r, 6) = 1 : csv(r, 9) = 1
            Next
            csv(4, 1) = "K1" : csv(4, 2) = "新素材" : csv(5, 1) = "K2" : csv(5, 2) = "鉄"
            ' Rows 4 and 5 are read, ids from column 1 and names from column 2. The new name takes
            ' the next sequence, 0002, under codes 3-1-1. 鉄 gets its stored key even though the
            ' row before it was new.
            Dim h As Hashtable = New C16_データ保守_インポート_検索().TM_インベントリ_H作成(New Hashtable, csv, 5)
            Assert.Equal("0003-0001-0001-0002|0003-0001-0001-0001", h("K1").Key & "|" & h("K2").Key)
            ' A factor whose 縦軸キー has no inventory rows yet becomes its first, with シーケンスNO 1.
            EcoMDB.Conect.Execute("INSERT INTO TM_特性化係数選択 (特性化係数キー, コード1, コード2, コード3, シーケンスNO, 特性化係数名称日本語, 特性化係数名称英語, 縦軸キー, 値, 選択区分) VALUES ('0001-0001-0001-00005', 1, 1, 1, 5, '亜酸化窒素', 'N2O', '0002-0001-0001', 298, 0)")
            Dim 区分 As String = "", 鍵 As String = ""
            ' The factor is found by its Japanese name, and the category and key come back ByRef.
            ' The key joins the 縦軸キー with the factor's own シーケンスNO, 5. The inventory row made for
            ' it still counts from 1, as the first under that key.
            Assert.True(New C16_データ保守_インポート_検索().F01_DS_Check("亜酸化窒素", 区分, 鍵))
            Assert.Equal("2|0002-0001-0001-5", 区分 & "|" & 鍵)
            Assert.Equal(1, CInt(値("SELECT シーケンスNO FROM TM_インベントリ WHERE インベントリキー = '0002-0001-0001-5'")))
        Finally
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub インポートは名前が重なれば新しい名前を聞き断れば何も足さない()
        起動()
        ' The form is never shown; it only serves as the owner handed to 新Import設定, and it is
        ' disposed in Finally.
        Dim f As New F16_データ保守
        Try
            製品作成("P1")
            Dim 元 As String = エクスポート("P1") & _HZ("P1") & "製品\"
            ' A file the user saved after the export, which the declined import must leave.
            File.WriteAllText(Path.Combine(User_Path("P1"), "後.txt"), "P1")
            Dim imp As New C16_データ保守_インポート With {.Import_Directryname = 元, .Import先_Path = "JEMAIデ－タ"}
            ' With 入力 empty, the name prompt for the clashing P1 is cancelled, so the import
            ' returns False and adds nothing.
            Assert.False(imp.新Import設定(New ArrayList({"P1"}), f))
            Assert.Equal("P1", 製品一覧())
            Assert.True(File.Exists(Path.Combine(User_Path("P1"), "後.txt")))
            入力.Enqueue("P1") : 入力.Enqueue("P1B")
            ' The collected messages are the failure text, so a refusal shows what each dialog
            ' said.
            Assert.True(New C16_データ保守_インポート With {.Import_Directryname = 元}.新Import設定(New ArrayList({"P1"}), f), String.Join("|", Messages))
            Assert.Equal("P1,P1B", 製品一覧())
            Assert.Contains("インポートする製品名称(P1)は既に使用されています。" & vbCrLf & "製品名称を入力してください。", Messages)
            Assert.Contains(Messages, Function(m) m.StartsWith("入力したシート名称(P1)は既に使用されています。"))
            ' Two rows now exist: P1's L1 and its copy under P1B.
            Assert.Equal(2, CInt(値("SELECT Count(*) FROM TT_物流シート")))
            Assert.Equal(1, CInt(値("SELECT Count(*) FROM TT_物流シート s, TT_製品概要 p WHERE s.製品分類NO = p.製品分類NO AND p.製品形式日本語 = 'P1B'")))
            Assert.True(File.Exists(Path.Combine(User_Path("P1B"), "内訳シート.xls")))
            ' A category out of the product export, whose 部組 folder name _HZ wrote in full width: P1's 物流 sheet into P1B's Main, renamed L2.
            入力.Enqueue("L2")
            Assert.True(New C16_データ保守_インポート With {.Import_Directryname = 元, .Import先_Path = "JEMAIデ－タ\P1B\Main\"}.新Import設定(New ArrayList({"P1\Main\ステージ-物流"}), f), String.Join("|", Messages))
            Assert.Equal(3, CInt(値("SELECT Count(*) FROM TT_物流シート")))
            Assert.Equal(1, CInt(値("SELECT Count(*) FROM TT_物流シート s, TT_製品概要 p WHERE s.製品分類NO = p.製品分類NO AND p.製品形式日本語 = 'P1B' AND s.物流シート名称 = 'L2'")))
            ' 部組 level: P2's Main, with sheets in 製品用 and ステージ-物流, exported, deleted and imported back; then its 製品用 alone into P1's Main.
            製品作成("P2")
            Dim p As New 製品概要画面情報
            p.F08_ShtCrt_New(p.Get_製品分類No("P2"), p.Get_部組番号("P2\Main"), "TT_製品用シート", "製品用", "S1", "1", "直接")
            元 = エクスポート("P2\Main") & _HZ("P2") & "製品_" & _HZ("Main") & "部組\"
            Call New C16_データ保守_削除().部組データ_削除("P2", "Main")
            ' Counts a sheet table's rows joined through the 部組 to the product name, so rows are
            ' counted per product whichever 部組 holds them.
            Dim 数 = Function(表 As String, 製品 As String) CInt(値("SELECT Count(*) FROM " & 表 & " s, TT_部組管理 b, TT_製品概要 p WHERE s.部組NO = b.部組No AND b.製品分類No = p.製品分類NO AND p.製品形式日本語 = '" & 製品 & "'"))
            Assert.Equal(0, 数("TT_物流シート", "P2"))
            ' The target ends at the product and the item is just "Main", which makes this a
            ' 部組-level import. No name is queued, because the deleted Main no longer clashes.
            Assert.True(New C16_データ保守_インポート With {.Import_Directryname = 元, .Import先_Path = "JEMAIデ－タ\P2\"}.新Import設定(New ArrayList({"Main"}), f), String.Join("|", Messages))
            Assert.Equal(1, 数("TT_物流シート", "P2")) : Assert.Equal(1, 数("TT_製品用シート", "P2"))
            ' "Main\製品用" takes only the 製品用 category out of the 部組 export and puts it into P1's
            ' Main.
            Assert.True(New C16_データ保守_インポート With {.Import_Directryname = 元, .Import先_Path = "JEMAIデ－タ\P1\Main\"}.新Import設定(New ArrayList({"Main\製品用"}), f), String.Join("|", Messages))
            Assert.Equal(1, 数("TT_製品用シート", "P1"))
            ' Four imports succeeded, each with one item: P1B, L2, P2's Main and P1's 製品用.
            Assert.Equal(4, Messages.Where(Function(m) m = "１件のインポート処理に成功しました。").Count())
        Finally
            f.Dispose()
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub インポートの行分けは行末の引用符付き項目も引用符を外す()
        起動()
        Try
            ' The text is "P1","'12". The last field is quoted and ends the line, and the
            ' apostrophe inside must be kept.
            Dim 行 As String = """P1"",""'12"""
            Assert.Equal(New String() {"P1", "'12"}, CType(New C16_データ保守_インポート_チェック2().G_Str_Split(行, ","), String()))
            Assert.Equal(New String() {"P1", "'12"}, CType(New C16_データ保守_インポート_検索().G_Str_Split(行, ","), String()))
        Finally
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub フォルダを選ばないエクスポートは断られる()
        起動()
        ' The folders as the menu hands them in: Home_Path, which names no folder here.
        Dim f As New F16_データ保守 With {.Backstr = Home_Path(), .Restorestr = Home_Path(), .ImportStr = Home_Path(), .ExportStr = Home_Path()}
        Try
            製品作成("P1")
            f.Show()
            ' The tab control is found by name. Tab 4 is the export tab whose tree and start
            ' button are used next.
            DirectCast(f.Controls.Find("F16_Tab_データ保守_TabControl", True)(0), TabControl).SelectedIndex = 4
            ' Only P1 is ticked, so the folder is the only thing missing.
            f.F16_Tree_エクスポート_Select.Nodes(0).Checked = True
            f.F16_開始_エクスポート_Button.PerformClick()
            Assert.Contains("フォルダを選択してください。", Messages)
            ' No P1 product folder anywhere under Root shows the refused export wrote nothing.
            Assert.Empty(Directory.GetDirectories(Root, _HZ("P1") & "製品", SearchOption.AllDirectories))
            f.F16_戻る_エクスポート_Button.PerformClick()
        Finally
            f.Dispose()
            後始末()
        End Try
    End Sub

End Class
