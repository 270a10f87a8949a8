' Stand-in for JRO (Jet and Replication Objects): JetEngine.CompactDatabase writes a compacted
' copy of an SQLite file (VACUUM INTO).
Imports Mono.Data.Sqlite

Namespace JRO

    Public Interface JetEngine
        Sub CompactDatabase(SourceConnection As String, Destconnection As String)
    End Interface

    Public Class JetEngineClass
        Implements JetEngine

        ' Both arguments are connection strings ("Data Source=...;..."); the destination must not exist.
        Public Sub CompactDatabase(SourceConnection As String, Destconnection As String) Implements JetEngine.CompactDatabase
            Dim src = ADODB.Jet.DataSource(SourceConnection), dst = ADODB.Jet.DataSource(Destconnection)
            If Not IO.File.Exists(src) Then Throw New IO.FileNotFoundException("データベースファイルが見つかりません: " & src, src)
            If IO.File.Exists(dst) Then Throw New IO.IOException("データベースは既に存在します: " & dst)
            Using c As New SqliteConnection("Data Source=" & src)
                c.Open()
                Using cmd = c.CreateCommand()
                    cmd.CommandText = "VACUUM INTO '" & dst.Replace("'", "''") & "'"
                    cmd.ExecuteNonQuery()
                End Using
            End Using
        End Sub
    End Class

End Namespace
