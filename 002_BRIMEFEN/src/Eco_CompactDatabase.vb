' Compacts a password-protected Jet .mdb as soon as it is constructed. The constructor resolves
' the folder, validates the bare database name and calls CheckAndConnect. That method runs
' CompactDatabase and turns a negative result into an IOException. Compaction moves the file to
' the first free _bkN name and writes the compacted copy back under the original name. It then
' deletes the backup, or restores it if the engine throws.
Option Strict On
Option Explicit On 

Imports System
Imports System.Data.SqlClient
Imports System.IO
Imports JRO

Public Class Eco_CompactDatabase

#Region "できactブ"
    ''' <summary>
    ''' Name without extension; ".mdb", ".ldb" and "_bkN.mdb" are appended to it.
    ''' </summary>
    Private DB_Name As String
    Private DB As ADODB.Connection
    ''' <summary>
    ''' Used as the Jet database password on both the source and destination connection strings.
    ''' </summary>
    Private MDB_PASSWORD As String
    ''' <summary>
    ''' Always ends with a backslash so names can be concatenated directly.
    ''' </summary>
    Private DefaultPath As String
    Public Sub New(ByVal dname As String, ByVal pword As String, Optional ByVal Path As String = "")

        If Path = "" Then
            ' The default folder is the mdb directory beside the one Publication.Get_Path returns.
            DefaultPath = Publication.Get_Path + "..\mdb\"
        Else
            DefaultPath = Path
            If DefaultPath.EndsWith("\") = False Then DefaultPath = DefaultPath + "\"
        End If

        DB = Nothing
        Dim tsr As Integer
        ' Both Nothing and "" are rejected with NullReferenceException before any file access.
        If dname Is Nothing Then
            Throw New System.NullReferenceException()
        End If
        If dname = "" Then
            Throw New System.NullReferenceException()
        End If
        ' A dot after the first character rejects the name, so pass "Eco" rather than "Eco.mdb". A
        ' leading dot (index 0) is not caught.
        tsr = dname.IndexOf(".")
        If tsr > 0 Then
            Throw New System.FormatException()
        End If

        ' A Nothing password becomes "", giving "Database Password=" with no value.
        If pword Is Nothing Then
            MDB_PASSWORD = ""
        Else
            MDB_PASSWORD = pword
        End If

        DB_Name = dname

        ' Compaction happens inside the constructor, so creating the object is the whole
        ' operation.
        CheckAndConnect()

    End Sub
#End Region

#Region "[データベース[ァイル使p中チェック->ブ"
    ''' <summary>
    ''' Returns 0 on success; a missing database (-1) surfaces as IOException, and engine errors
    ''' propagate as thrown.
    ''' </summary>
    Function CheckAndConnect() As Integer
        Dim ans As Integer = 0
        If Me.CompactDatabase < 0 Then Throw New System.IO.IOException()

        Return ans
    End Function
#End Region

#Region "[※データベース[ァイル使p中チェック"
    ''' <summary>
    ''' Deletes a leftover .ldb lock file if one exists. A delete that fails with an IOException, as
    ''' when another process holds the file, yields -1; otherwise 0.
    ''' </summary>
    Private Function UseCheck() As Integer
        '*  [ァイル存在チェックum使p中は、弥hどちらも存在しありよう      '********** 改修 @@@@@@@@*
        '/* u使p中の[ァイル削除をしなくなった_］
        '       （削除したFC削除中にもA影響が向る佞及しないため）
        Dim stt As String
        Dim ans As Integer = 0
        stt = Me.DefaultPath & Me.DB_Name & ".ldb"
        If Publication.BRIMEFEN_Dir(stt) <> "" Then
            Try
                File.Delete(stt)
            Catch ex As System.IO.IOException
                ans = -1
            Catch ex As System.IO.FileNotFoundException
                ans = 0
            End Try
        End If

        Return ans
    End Function
#End Region

#Region "CompactDatabase-> "
    '/* ==============================================================================
    '/*  Function    ：    CompactDatabase() As Integer
    '/*  Description ：    オBジェクトcreate圧k
    '/*                    　　［IjF上書き保存
    '/*
    '/*  Return      :     0      ：正常I了
    '/*                    0以外  : [ラー
    '/* ==============================================================================
    Private Function CompactDatabase() As Integer

        ' Backup suffix counter. For example, if Eco_bk1.mdb already exists, the loop moves on and
        ' uses Eco_bk2.mdb.
        Dim BK_Count As Integer = 0
        Dim bk_db As String
        Dim src_cnct_str As String
        Dim dst_cnct_str As String
        Dim ans As Integer

        Dim Engine As JetEngine = New JetEngineClass()
        ans = 0

        bk_db = DefaultPath & DB_Name & ".mdb"

        '* バックアップデータベースが存在しない名を作成
        While (True)
            BK_Count = BK_Count + 1

            Dim BK_Stt = DefaultPath & DB_Name & "_bk" & BK_Count & ".mdb"
            If Publication.BRIMEFEN_Dir(BK_Stt) = "" Then

                ' A missing source file is only detected once a free backup name is found; it
                ' shows an error box and returns -1.
                If Publication.BRIMEFEN_Dir(bk_db) = "" Then
                    Publication.EMsg.Eco_MsgBox_Cri("指定されたデータベースファイルが存在しません。")
                    ans = -1
                    Exit While
                End If

                ' The original is moved aside first because the compacted copy is written to
                ' its old path. If CompactDatabase throws, the backup is moved back to the
                ' original path.
                RENAME(bk_db, BK_Stt)
                '* 接続Bztをset
                src_cnct_str = "Data Source=" & BK_Stt & ";Jet OLEDB:Database Password=" & MDB_PASSWORD
                ' The destination is the original path, which is free once the rename has moved
                ' the file aside.
                dst_cnct_str = "Data Source=" & bk_db & ";Jet OLEDB:Database Password=" & MDB_PASSWORD

                '* バックアップデータベースcreate成功
                Try
                    ' JRO compacts from the backup into a new file; the destination must not exist
                    ' beforehand.
                    Engine.CompactDatabase(src_cnct_str, dst_cnct_str)
                Catch
                    If File.Exists(bk_db) Then File.Delete(bk_db)
                    RENAME(BK_Stt, bk_db)
                    Throw
                End Try

                ' The backup is removed only after a successful compaction, leaving just the
                ' compacted file under the original name.
                File.Delete(BK_Stt)
                Exit While
            End If
        End While

        Return ans
    End Function
#End Region

End Class
