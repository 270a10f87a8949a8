Imports System.IO

''' <summary>
''' Label data (F06 / C06): the calculation on both tabs, the report buttons, the submission workbook,
''' the weights and graph flag, and the refusal of a half-entered sheet.
''' </summary>
Public Class LabelTests

    ' Five letters: a report path then ends mid-character when Mono copies the path back after ShellExecute,
    ' as happens unless lpFile is marked in only.
    Private Const 形式 As String = "ラベル試験"

    ' JEMAI master data through F17's import, then the product of data/calc/製品.sql with its folder (as F05 makes it).
    Private Function 製品入力() As 製品概要画面情報
        マスタ取込.取込()
        For Each l As String In File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "calc", "製品.sql"))
            If l.StartsWith("INSERT") Then EcoMDB.Conect.Execute(l)
        Next
        Directory.CreateDirectory(User_Path(形式))
        製品入力 = New 製品概要画面情報
        製品入力.Load_DB_Data(形式)
    End Function

    ' The screen as the menu opens it for the product, with a change made to the entered data first.
    Private Function 画面(Optional ByVal 変更 As String = "") As F06_ラベル作成用データ表示
        Dim p As 製品概要画面情報 = 製品入力()
        If 変更 <> "" Then EcoMDB.Conect.Execute(変更)
        画面 = New F06_ラベル作成用データ表示(p)
        画面.Show()
        Application.DoEvents()
    End Function

    ' Value of one inventory item (key of TM_インベントリ) in a T53x table.
    Private Function LCI(ByVal 表 As String, ByVal キー As String, Optional ByVal 影響種別 As String = "") As Double
        Return CDbl(値("SELECT Sum(A.値) FROM " & 表 & " A, T021_インベントリ項目 B WHERE A.縦シーケンスNO = B.シーケンスNO AND B.インベントリキー = '" & キー & "'" &
                      If(影響種別 = "", "", " AND A.影響種別 = '" & 影響種別 & "'")))
    End Function

    ' The calculate buttons ask OK/Cancel first.
    Private Sub 計算(ByVal b As Button)
        Answers.Enqueue(DialogResult.OK)
        b.PerformClick()
    End Sub

    Private Const CO2 As String = "0002-0001-0001-0001"

    <Fact>
    Public Sub J26_一括処理の計算はT表を入力から作りPEADを作る()
        準備()
        Try
            Dim f As F06_ラベル作成用データ表示 = 画面()
            Assert.True(f.F06_計算_Button.Enabled)
            File.Delete(Path.Combine(User_Path(形式), "ＰＥＡＤ日本語.xls"))
            計算(f.F06_計算_Button)
            Assert.Equal("計算処理が終了しました。", Messages(Messages.Count - 1))
            Assert.Equal(形式, 値("SELECT 製品形式日本語 FROM T101_製品概要"))
            ' 素材製造: 2 kg of steel × 1.8 kg CO2/kg; 製品製造: 5 kWh per unit × 0.4.
            Assert.Equal(3.6, LCI("T531_LCI_値1", CO2), 6)
            Assert.Equal(1.0, LCI("T531_LCI_値1", "0001-0001-0001-0001"), 6)
            Assert.Equal(2.0, LCI("T532_LCI_値2", CO2), 6)
            ' 廃棄・リサイクル: 1 kWh × 0.4, less the 0.5 kg of steel recycled × 1.8.
            Assert.Equal(-0.5, LCI("T535_LCI_値5", CO2), 6)
            Assert.True(File.Exists(Path.Combine(User_Path(形式), "ＰＥＡＤ日本語.xls")))
            Assert.True(f.F06_公開データ表示_GBox.Enabled)
        Finally
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub J27_リサイクル処理の計算は間接データを分けて持つ()
        準備()
        Try
            ' A product with indirect data opens on the recycling tab.
            Dim f As F06_ラベル作成用データ表示 = 画面("UPDATE TT_リサイクルシート SET 影響種別 = '間接'")
            Assert.Equal(1, f.F06_TabControl.SelectedIndex)
            計算(f.F06_計算_Button_R)
            Assert.Equal("計算処理が終了しました。", Messages(Messages.Count - 1))
            Assert.Equal(-0.9, LCI("T535_LCI_値5", CO2, "間接"), 6)
            Assert.Equal(0.4, LCI("T535_LCI_値5", CO2, "直接"), 6)
            Assert.Equal(3.6, LCI("T531_LCI_値1", CO2, "直接"), 6)
            Assert.True(f.F06_Recycle_公開データ表示_GBox.Enabled)
            ' The batch tab refuses a product with indirect data.
            f.F06_TabControl.SelectedIndex = 0
            Assert.Contains("間接データがある製品は、一括処理できません。", Messages(Messages.Count - 1))
            Assert.False(f.F06_計算_Button.Enabled)
        Finally
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub J28_PEADシート表示は利用者フォルダの表をShellExecuteに渡す()
        準備()
        Try
            Dim f As F06_ラベル作成用データ表示 = 画面()
            計算(f.F06_計算_Button)
            Dim n As Integer = Messages.Count
            f.F06_Button_pead_disp_J.PerformClick()
            ' The file passed the existence and in-use checks; no program here opens .xls (ShellExecute gives 31).
            Assert.Equal(n + 1, Messages.Count)
            Assert.Equal("ファイルが存在しないか、関連付けがされていません。" & vbCrLf & "ファイル名：ＰＥＡＤ日本語.xls", Messages(n))
            ' With a program that opens it, the update history is handed over and nothing is told.
            Dim bin As String = Path.Combine(Root, "bin")
            Directory.CreateDirectory(bin)
            File.WriteAllText(Path.Combine(bin, "xdg-open"), "#!/bin/sh" & vbLf)
            Process.Start("chmod", "+x " & Path.Combine(bin, "xdg-open")).WaitForExit()
            Dim 元PATH As String = Environment.GetEnvironmentVariable("PATH")
            Environment.SetEnvironmentVariable("PATH", bin & ":" & 元PATH)
            f.F06_更新履歴管理_Button.PerformClick()
            Environment.SetEnvironmentVariable("PATH", 元PATH)
            Assert.Equal(n + 1, Messages.Count)
        Finally
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub J32_JEMAI提出用は全シートを作り欠けた表があれば断る()
        準備()
        Try
            Dim f As F06_ラベル作成用データ表示 = 画面()
            計算(f.F06_計算_Button)
            File.Delete(Path.Combine(User_Path(形式), "内訳シート.xls"))
            f.F06_JEMAI提出_J_Button.PerformClick()
            Assert.Equal("ファイルが存在しません。ファイル名：内訳シート.xls", Messages(Messages.Count - 1))
            File.Copy(Path.Combine(Root, "system", "excel", "sample", "内訳シート.xls"), Path.Combine(User_Path(形式), "内訳シート.xls"))
            f.F06_JEMAI提出_J_Button.PerformClick()
            Assert.Equal("ファイルが存在しないか、関連付けがされていません。" & vbCrLf & "ファイル名：JEMAI提出用日本語.xls", Messages(Messages.Count - 1))
            Assert.True(f.F06_TabControl.Enabled)
        Finally
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub J33_重量とPEADグラフ指定を製品概要に書く()
        準備()
        Try
            Dim f As F06_ラベル作成用データ表示 = 画面()
            f.F06_Text_seihinkg.Text = "3.5"
            計算(f.F06_重量更新ボタン)
            Assert.Equal(3.5, CDbl(値("SELECT 製品kg FROM TT_製品概要")))
            f.F06_PEADグラフ自動作成_chk.Checked = True
            Assert.Equal(1, CInt(値("SELECT PEADシートグラフ生成フラグ FROM TT_製品概要")))
        Finally
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub 値はインベントリキーの順でなくコードの順の項目に入る()
        準備()
        Try
            Dim p As 製品概要画面情報 = 製品入力()
            ' One more inventory item, last by its codes but first by its key.
            EcoMDB.Conect.Execute("INSERT INTO TM_インベントリ (インベントリキー, コード1, コード2, コード3, シーケンスNO, 区分, インベントリ名称日本語) VALUES ('0000-0009-0009-0009', 9, 9, 9, 9, 0, '試験')")
            EcoMDB.Conect.Execute("INSERT INTO TM_インベントリ名称1 (コード1, 名称日本語) VALUES (9, '試験')")
            EcoMDB.Conect.Execute("INSERT INTO TM_インベントリ名称2 (コード1, コード2, 名称日本語) VALUES (9, 9, '試験')")
            EcoMDB.Conect.Execute("INSERT INTO TM_インベントリ名称3 (インベントリキー, コード1, コード2, コード3, 名称日本語) VALUES ('0000-0009-0009', 9, 9, 9, '試験')")
            Dim f As New F06_ラベル作成用データ表示(p)
            f.Show()
            Application.DoEvents()
            計算(f.F06_計算_Button)
            ' As in J26, and 物流: 2 kWh × 0.4, 使用: 100 kWh × 0.4.
            Assert.Equal(3.6, LCI("T531_LCI_値1", CO2), 6)
            Assert.Equal(2.0, LCI("T532_LCI_値2", CO2), 6)
            Assert.Equal(0.8, LCI("T533_LCI_値3", CO2), 6)
            Assert.Equal(40.0, LCI("T534_LCI_値4", CO2), 6)
            Assert.Equal(-0.5, LCI("T535_LCI_値5", CO2), 6)
        Finally
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub 原単位の単位が空ならT021はkgで作る()
        準備()
        Try
            Dim f As F06_ラベル作成用データ表示 = 画面("UPDATE TM_原単位 SET 単位 = NULL")
            計算(f.F06_計算_Button)
            Assert.Equal("計算処理が終了しました。", Messages(Messages.Count - 1))
            Assert.Equal("kg", 値("SELECT 単位 FROM T021_インベントリ項目 WHERE インベントリキー = '" & CO2 & "'"))
        Finally
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub 入力途中のシートがある製品は計算させない()
        準備()
        Try
            Dim f As F06_ラベル作成用データ表示 = 画面("UPDATE TT_使用シート SET 中間保存フラグ = 0")
            Dim m As String = Messages(Messages.Count - 1)
            Assert.Contains("選択した製品情報には入力途中のシートがあります。", m)
            Assert.Contains("シート名称:使用", m)
            Assert.False(f.F06_計算_Button.Enabled)
            Assert.False(f.F06_計算_Button_R.Enabled)
        Finally
            後始末()
        End Try
    End Sub

End Class
