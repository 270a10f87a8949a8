Imports System.IO

''' <summary>
''' Product analysis (F07 / C07): the choice of sub-assemblies, the calculation of one and of both, the
''' report buttons, the graph and the JEMAI submission workbook.
''' </summary>
Public Class AnalysisTests

    Private Const 形式 As String = "解析試験機"

    ' JEMAI master data through the import, then the product of data/analysis/製品.sql with the folder F05 makes for it.
    Private Function 製品入力() As 製品概要画面情報
        マスタ取込.取込()
        For Each l As String In File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "analysis", "製品.sql"))
            If Not l.StartsWith("--") Then EcoMDB.Conect.Execute(l)
        Next
        Call New C05_製品概要().Pattern_File_Copy(形式)
        Messages.Clear()
        製品入力 = New 製品概要画面情報
        製品入力.Load_DB_Data(形式)
    End Function

    ' The analysis as F07's 計算 builds it (部組 numbers 1 本体, 2 付属品); gives the sums of the material and
    ' product stage LCI values and of the material stage LCIA values.
    Private Function 計算(ByVal ParamArray 部組() As String) As Double()
        Dim 解析情報 As New C07_解析項目
        解析情報.Prod_Name = 形式
        解析情報.Prod_No = "1"
        For Each b As String In 部組
            解析情報.Bukumi_Name.Add(If(b = "1", "本体", "付属品"))
        Next
        解析情報.Bukumi_No = New ArrayList(部組)
        Call New C07_解析用データ計算().計算処理_Button処理(解析情報)
        Return New Double() {CDbl(値("SELECT TOTAL(値) FROM T531_LCI_値1")), CDbl(値("SELECT TOTAL(値) FROM T532_LCI_値2")), _
                             CDbl(値("SELECT TOTAL(計算値) FROM T631_LCIA_計算値1"))}
    End Function

    <Fact>
    Public Sub J35_計算は選んだ部組の値を足す()
        準備()
        Try
            製品入力()
            Dim 本体 As Double() = 計算("1")
            ' The input weight (3 kg) times the unit data of 普通鋼, over the inventory.
            Assert.Equal(3.0, CDbl(値("SELECT 値 FROM T551_入力値1 WHERE 影響種別 = '直接'")))
            Assert.Equal(3 * CDbl(値("SELECT TOTAL(値) FROM TM_原単位 WHERE 原単位キー = '0001-0001-0001'")), 本体(0), 6)
            Dim 付属品 As Double() = 計算("2")
            Dim 両方 As Double() = 計算("1", "2")
            For i As Integer = 0 To 2
                Assert.Equal(本体(i) + 付属品(i), 両方(i), 6)
            Next
            Assert.True(付属品(1) > 0 AndAlso 本体(1) = 0)
        Finally
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub 台が空欄のサイト消耗品も物流表に量0で入る()
        準備()
        Try
            製品入力()
            ' The site sheet of 付属品 counted at the logistics stage, its consumables row without 台: the group sums to Null.
            EcoMDB.Conect.Execute("UPDATE TT_サイト用シート SET 計上ステージNO = 3")
            EcoMDB.Conect.Execute("UPDATE TT_サイト用シート_サイト消耗品 SET 台 = NULL")
            計算("2")
            Assert.Equal(0.0, CDbl(値("SELECT 量 FROM T730_製品ﾃﾞｰﾀｼｰﾄ_物流 WHERE 手段日本語 = 'ｴﾈﾙｷﾞ'")))
        Finally
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub J34_入力途中のシートがある部組は計算できない()
        準備()
        Try
            Dim f As New F07_解析データ表示(製品入力())
            f.Show()
            EcoMDB.Conect.Execute("UPDATE TT_製品用シート SET 中間保存フラグ = 0 WHERE 部組NO = 2")
            f.F07_部組選択_CList.SetItemChecked(f.F07_部組選択_CList.FindStringExact("本体"), True)
            f.F07_選択部組_確定_Btn.PerformClick()
            Assert.True(f.F07_計算_Btn.Enabled)
            f.F07_部組_全選択_確定_Btn.PerformClick()
            Assert.Contains("入力途中のシート", Messages(0))
            Assert.Contains("付属部品", Messages(0))
            Assert.False(f.F07_計算_Btn.Enabled)
            f.Dispose()
        Finally
            後始末()
        End Try
    End Sub

    ' F07 with both sub-assemblies calculated; the report buttons then open their workbook.
    Private Function 計算済みの画面() As F07_解析データ表示
        Dim f As New F07_解析データ表示(製品入力())
        f.Show()
        f.F07_部組_全選択_確定_Btn.PerformClick()
        Answers.Enqueue(DialogResult.OK)
        f.F07_計算_Btn.PerformClick()
        Assert.True(f.F07_解析データ表示_Tab.Enabled, String.Join(" / ", Messages))
        Messages.Clear()
        Return f
    End Function

    ' Clicks a button with no program to open files on the PATH: ShellExecute then answers 31 (no association).
    Private Function 開く(ByVal btn As Button) As String
        Dim p As String = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", Root)
        Try
            btn.PerformClick()
        Finally
            Environment.SetEnvironmentVariable("PATH", p)
        End Try
        Return String.Join(" / ", Messages)
    End Function

    <Fact>
    Public Sub J36_内訳シートを開く()
        準備()
        Try
            Dim f As F07_解析データ表示 = 計算済みの画面()
            Assert.Contains("ｴﾗｰ番号:31" & vbCrLf & "ファイル名：製品用内訳シート.xls", 開く(f.F07_製品内訳表示_Btn))
            f.Dispose()
        Finally
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub J37_負荷項目のグラフを開く()
        準備()
        Try
            Dim f As F07_解析データ表示 = 計算済みの画面()
            f.F07_負荷種別_Cmb.SelectedIndex = 1
            Assert.Contains("ｴﾗｰ番号:31" & vbCrLf & "ファイル名：解析グラフ.xls", 開く(f.F07_グラフ表示_Btn))
            Assert.Equal("インパクト", GetSetting("BRIMEFEN", "PROG", "GRAPHTYPE"))
            Assert.Equal(f.F07_負荷項目名_Cmb.Text, GetSetting("BRIMEFEN", "PROG", "GRAPHITEM"))
            f.Dispose()
        Finally
            後始末()
        End Try
    End Sub

    ' The graph lists read T021 as the calculation writes it; here it has inventory rows only, no 環境排出負荷 row.
    <Fact>
    Public Sub J37_インパクトの行がない項目表からも負荷項目を作る()
        Dim t As String = Path.Combine(Path.GetTempPath(), "T021_インベントリのみ.TXT")
        File.WriteAllText(t, String.Join(vbTab, New String() {"1", "0002-0001-0001-0001", "1", "0", "2", "1", "1", "大気圏排出", "無機物", "", _
                                                             "二酸化炭素", "kg", "Air", "Inorganic", "", "CO2", "0"}) & vbCrLf, System.Text.Encoding.Default)
        Try
            Dim d As New C07_解析データ表示
            d.F07_グラフコンボボックスデータ作成(t)
            Assert.Equal("二酸化炭素(kg)", d.F07_インベントリアイテム取得()(0).Name)
            Assert.Empty(d.F07_インパクトアイテム取得())
        Finally
            File.Delete(t)
        End Try
    End Sub

    <Fact>
    Public Sub J38_JEMAI提出用ファイルを作って開く()
        準備()
        Try
            Dim f As F07_解析データ表示 = 計算済みの画面()
            ' Every sheet step passes; only the opening of the finished workbook has nothing to open it.
            Assert.Equal("ファイルが存在しないか、関連付けがされていません。" & vbCrLf & "ファイル名：JEMAI提出用日本語.xls", 開く(f.F07_提出用日本語_Btn))
            f.Dispose()
        Finally
            後始末()
        End Try
    End Sub

End Class
