Imports System.IO
Imports System.Reflection

<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A fresh program root for each test: system/prog as the current directory, the database made
''' from the shipped SQL, the shipped workbooks, and the database opened as Eco_Main opens it.
''' Message boxes are answered (and their texts kept) so that a job runs without a person.
''' </summary>
Public Module 試験環境

    Public Root As String
    Public ReadOnly Messages As New List(Of String)
    Public Answers As New Queue(Of DialogResult)
    Private WithEvents 応答Timer As Timer

    Public ReadOnly Property RepoRoot() As String
        Get
            Dim d As String = AppDomain.CurrentDomain.BaseDirectory
            Do Until Directory.Exists(Path.Combine(d, "002_BRIMEFEN"))
                d = Path.GetDirectoryName(d.TrimEnd("/"c))
            Loop
            Return d
        End Get
    End Property

    ''' <summary>Makes the root, the database and opens it; with open = False only the folders and files.</summary>
    Public Sub 準備(Optional ByVal open As Boolean = True)
        Dim src As String = Path.Combine(RepoRoot, "002_BRIMEFEN")
        Root = Path.Combine(Path.GetTempPath(), "brimefen_" & Guid.NewGuid().ToString("N"))
        For Each d In {"system/prog", "system/mdb", "system/data", "user", "data"}
            Directory.CreateDirectory(Path.Combine(Root, d))
        Next
        For Each f In Directory.GetFiles(Path.Combine(src, "system/excel"), "*", SearchOption.AllDirectories)
            Dim t As String = Path.Combine(Root, "system/excel", f.Substring(Path.Combine(src, "system/excel").Length + 1))
            Directory.CreateDirectory(Path.GetDirectoryName(t))
            File.Copy(f, t)
        Next
        Dim p As New Process()
        p.StartInfo = New ProcessStartInfo("sqlite3", """" & Path.Combine(Root, "system/mdb/JEMAIデータ.mdb") & """") With {
            .UseShellExecute = False, .RedirectStandardInput = True}
        p.Start()
        Dim sql As Byte() = File.ReadAllBytes(Path.Combine(src, "system/mdb/JEMAIデータ.sql"))
        p.StandardInput.BaseStream.Write(sql, 0, sql.Length)
        p.StandardInput.Close()
        p.WaitForExit()
        Directory.SetCurrentDirectory(Path.Combine(Root, "system/prog"))
        Messages.Clear() : Answers.Clear()
        If 応答Timer IsNot Nothing Then 応答Timer.Dispose()
        応答Timer = New Timer With {.Interval = 20, .Enabled = True}
        If open Then
            EcoSysInfo = New システム制御変数
            EMsg = New EcoMsg("試験")
            EcoMDB = New Eco_DataBase("JEMAIデータ", "BRIMEFEN", "")
        End If
    End Sub

    Public Sub 後始末()
        Try
            If EcoMDB IsNot Nothing Then EcoMDB.Close()
        Catch
        End Try
        EcoMDB = Nothing
    End Sub

    ''' <summary>Runs SQL against the test database through the program's own connection and gives the first value.</summary>
    Public Function 値(ByVal sql As String) As Object
        Dim rs As New ADODB.Recordset
        rs.Open(sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        値 = If(rs.EOF, Nothing, rs.Fields(0).Value)
        rs.Close()
    End Function

    ' Answers the modal message box that is open: the next queued answer, else OK/Yes.
    Private Sub 応答Timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles 応答Timer.Tick
        For Each f As Form In Application.OpenForms
            If f.Modal AndAlso f.GetType().Name = "MessageBoxForm" Then
                Messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                f.DialogResult = If(Answers.Count > 0, Answers.Dequeue(), DialogResult.Yes)
                Exit For
            End If
        Next
    End Sub

End Module
