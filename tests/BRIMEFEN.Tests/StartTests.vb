Imports System.IO

''' <summary>
''' The start path as Eco_Main runs it (folder check, trial and clock checks, settings, forbidden
''' characters, field sizes), the licence renewal's refusals, and the compaction on exit.
''' </summary>
Public Class StartTests

    ' Runs SQL with its values as parameters, as C18 does.
    Private Shared Sub 書く(ByVal sql As String, ByVal ParamArray v() As Object)
        Dim cmd As New ADODB.Command
        ' Uses the program's own open connection, so 準備 must have opened EcoMDB before this helper
        ' is called.
        cmd.ActiveConnection = EcoMDB.Conect
        cmd.CommandText = sql
        For Each x As Object In v
            ' Each value becomes a wide-text input parameter of at most 255 characters, all named
            ' "p", so they bind to the ? placeholders by order, not by name.
            cmd.Parameters.Append(cmd.CreateParameter("p", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 255, x))
        Next
        cmd.Execute()
    End Sub

    Private Shared Function 試用() As String
        ' Joins the start date and the trial length with "|", so a single equality check shows
        ' whether either column changed.
        Return CStr(値("SELECT スタート日付 FROM TM_お試し版")) & "|" & CStr(値("SELECT 試用期限 FROM TM_お試し版"))
    End Function

    <Fact>
    Public Sub System_Start_Check_names_the_first_missing_folder_or_workbook()
        準備(False)
        Try
            ' With every shipped folder and workbook copied by 準備, the check reports nothing and
            ' returns an empty string.
            Assert.Equal("", System_Start_Check())
            File.Delete(Path.Combine(Root, "system/excel/prog/L200.xls"))
            ' The missing workbook is reported with backslash separators even though it was
            ' deleted through a forward-slash path.
            Assert.EndsWith("system\excel\prog\L200.xls", System_Start_Check())
            Directory.Delete(Path.Combine(Root, "system/excel/sample"), True)
            ' Once the whole sample folder is gone, the folder itself is reported, prefixed by the
            ' folder label.
            Assert.EndsWith("フォルダ名：ラベル支援システム\system\excel\sample", System_Start_Check())
        Finally
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub Check_Status_starts_counts_and_ends_the_trial()
        準備()
        Try
            ' Check_Status writes the days left into d.
            Dim 期限 As New 使用期限情報, d As Integer
            ' First run: the start date becomes today and the trial length is told.
            Assert.Equal(0, 期限.Check_Status(d))
            Assert.Equal(Today, CDate(値("SELECT スタート日付 FROM TM_お試し版")))
            ' Messages holds the box texts in the order the timer answered them, so index 0 is the
            ' first-run notice.
            Assert.Contains("残り90日", Messages(0))
            Assert.Equal(90, d)
            ' Within the period: the days left, told below 60.
            書く("UPDATE TM_お試し版 SET スタート日付 = ?", Today.AddDays(-40).ToString("yyyy/MM/dd"))
            Assert.Equal(0, 期限.Check_Status(d))
            ' A start 40 days back leaves 90 − 40 = 50 days, which is below 60, so a second notice
            ' is shown.
            Assert.Equal(50, d)
            Assert.True(期限.G_Trial_Chk_Flg)
            Assert.Contains("残り50日", Messages(1))
            ' Past the period.
            書く("UPDATE TM_お試し版 SET スタート日付 = ?", Today.AddDays(-100).ToString("yyyy/MM/dd"))
            ' A start 100 days back is past the 90-day period, so the status is 1 and the flag is
            ' cleared.
            Assert.Equal(1, 期限.Check_Status(d))
            Assert.False(期限.G_Trial_Chk_Flg)
            Assert.Contains("過ぎました", Messages(2))
        Finally
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub Check_Status_refuses_a_clock_set_back_and_leaves_the_trial_unstarted()
        準備()
        Try
            書く("INSERT INTO TM_システム稼働日 ( システム稼働日 ) VALUES (?)", Now.AddHours(2).ToString("yyyy/MM/dd HH:mm:ss"))
            Dim 期限 As New 使用期限情報, d As Integer
            ' The run time inserted two hours ahead of now reads as a clock set back, so the
            ' result is -1 and no start date is written.
            Assert.Equal(-1, 期限.Check_Status(d))
            Assert.Equal("", Null_Check(値("SELECT スタート日付 FROM TM_お試し版")))
            Assert.Contains("異常", Messages(0))
        Finally
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub Start_reads_settings_forbidden_characters_and_field_sizes()
        準備()
        Try
            Dim 設定 As New 設定数値, 文字 As New 制限文字, 項目 As New 入力項目管理
            設定.GetData()
            Assert.Equal(256, 設定.G_Seihin_Col_Max)
            文字.GetData()
            ' Forbidden characters are held as codes: 0, the double quote (34) and the single
            ' quote (39).
            Assert.Equal(New Integer() {0, 34, 39}, 文字.NG_Str_Code)
            項目.Length_Get()
            Assert.Equal(128, 項目.G_Gaiyo_Len.Katashiki_E)
        Finally
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub Licence_renewal_refuses_files_that_are_no_licence_and_keeps_the_trial()
        準備()
        Try
            書く("UPDATE TM_お試し版 SET スタート日付 = ?", Today.AddDays(-10).ToString("yyyy/MM/dd"))
            Dim 前 As String = 試用()
            Dim dir As String = Path.Combine(Root, "data")
            ' Three files are refused for different reasons: plain text, a header followed by
            ' control characters, and an empty file.
            File.WriteAllText(Path.Combine(dir, "不正.txt"), "LICENSE 2030/01/01 365" & vbCrLf)
            File.WriteAllText(Path.Combine(dir, "破損.txt"), "BRIMEFEN" & Chr(1) & Chr(2) & "xx" & vbCrLf)
            File.WriteAllText(Path.Combine(dir, "空.txt"), "")
            For Each f In {"不正.txt", "破損.txt", "空.txt"}
                Assert.Equal(-1, New C18_ライセンス更新().ライセンス更新処理(Path.Combine(dir, f), f))
                ' A refused file is left where it was.
                Assert.True(File.Exists(Path.Combine(dir, f)))
            Next
            ' A file that does not exist gives a different message, about access rights.
            Assert.Equal(-1, New C18_ライセンス更新().ライセンス更新処理(Path.Combine(dir, "無い.txt"), "無い.txt"))
            Assert.Equal(前, 試用())
            ' Three refusals plus one access message make four.
            Assert.Equal(4, Messages.Count)
            Assert.All(Messages.GetRange(0, 3), Sub(m) Assert.Contains("ライセンス更新用ファイルではありません", m))
            Assert.Contains("アクセス権限", Messages(3))
        Finally
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub Exit_compacts_the_database_in_place()
        準備()
        Try
            書く("UPDATE TM_お試し版 SET 試用期限 = ?", 77)
            ' The connection is closed before compaction and reopened afterwards to read the data
            ' back.
            EcoMDB.Close()
            Dim c As New Eco_CompactDatabase("JEMAIデータ", "BRIMEFEN", "")
            ' Only one .mdb remains in the folder, so the database keeps its name and no second
            ' copy is left beside it.
            Assert.Equal({"JEMAIデータ.mdb"}, Directory.GetFiles(Path.Combine(Root, "system/mdb"), "*.mdb").Select(Function(f) Path.GetFileName(f)))
            EcoMDB = New Eco_DataBase("JEMAIデータ", "BRIMEFEN", "")
            ' The 77 written before compaction is still there after it.
            Assert.Equal(77, CInt(値("SELECT 試用期限 FROM TM_お試し版")))
        Finally
            後始末()
        End Try
    End Sub

End Class
