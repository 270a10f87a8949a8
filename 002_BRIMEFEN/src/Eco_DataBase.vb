' Opens and holds an ADODB connection to a password-protected Jet .mdb. The constructor resolves
' the folder and validates the bare name. CheckAndConnect then runs UseCheck to remove a stale
' .ldb lock file and Connect_Ex to open the database. The open connection is exposed through
' Conect, and Close releases it. CompactDatabase uses the same backup-and-rename scheme as the
' compaction class, without a restore step.
Option Explicit On 

Imports System
Imports System.Data.SqlClient
Imports System.IO

Public Class Eco_DataBase

#Region "できactブ"
    Private DB_Name As String
    Private DB As ADODB.Connection
    Private MDB_PASSWORD As String
    Private DefaultPath As String

    ''' <summary>
    ''' Live connection shared with callers; replacing it through the setter bypasses the checks
    ''' done in the constructor.
    ''' </summary>
    Public Property Conect() As ADODB.Connection
        Get
            Return DB
        End Get
        Set(ByVal Value As ADODB.Connection)
            DB = Value
        End Set
    End Property

    ''' <summary>
    ''' Changing Name after construction does not reopen anything; it only affects later path
    ''' building in this instance.
    ''' </summary>
    Public Property Name() As String
        Get
            Return DB_Name
        End Get
        Set(ByVal Value As String)
            DB_Name = Value
        End Set
    End Property

    ''' <summary>
    ''' Same validation as the compaction class. A Nothing or empty name raises
    ''' NullReferenceException, a dot after index 0 raises FormatException, and a Nothing password
    ''' becomes "".
    ''' </summary>
    Public Sub New(ByVal dname As String, ByVal pword As String, Optional ByVal Path As String = "")

        If Path = "" Then
            DefaultPath = Publication.Get_Path + "..\mdb\"
        Else
            DefaultPath = Path
            If DefaultPath.EndsWith("\") = False Then DefaultPath = DefaultPath + "\"
        End If

        DB = Nothing
        Dim tsr As Integer
        If dname Is Nothing Then
            Throw New System.NullReferenceException()
        End If
        If dname = "" Then
            Throw New System.NullReferenceException()
        End If
        tsr = dname.IndexOf(".")
        If tsr > 0 Then
            Throw New System.FormatException()
        End If

        If pword Is Nothing Then
            MDB_PASSWORD = ""
        Else
            MDB_PASSWORD = pword
        End If

        DB_Name = dname

        ' 使p中を判定する
        CheckAndConnect()

    End Sub
#End Region

#Region "Connect MDB "
    Function CheckAndConnect() As Integer
        Dim ans As Integer = 0
        ' The lock file is cleared first so Jet can create a new one. If the delete fails with an
        ' IOException, the constructor throws IOException.
        If Me.UseCheck = -1 Then Throw New System.IO.IOException()
        ' Connect_Ex returns a negative value only when the .mdb is missing (-1); open failures
        ' are rethrown from Connect_Ex instead.
        If Me.Connect_Ex < 0 Then Throw New System.IO.FileNotFoundException()
        Return ans
    End Function
#End Region

#Region "Connect_Ex()[  "
    Private Function Connect_Ex() As Integer

        Dim Conect_Stt As String
        Dim ans As Integer
        ' The Connection object is created before the file check, so DB is non-Nothing but closed
        ' when the file is missing.
        DB = New ADODB.Connection
        Try
            Dim M_DB = Me.DefaultPath & Me.DB_Name & ".mdb"
            ' Exit Try jumps past the open, leaving ans = -1 for the Return.
            If Publication.BRIMEFEN_Dir(M_DB) = "" Then
                ans = -1
                Exit Try
            End If

            DB.Provider = "Microsoft.Jet.OLEDB.4.0"
            DB.ConnectionString = "Data Source=" & M_DB

            ' Open receives its own full string, including provider and password, which is what
            ' this open uses; the property values set just above only pre-fill the object.
            Conect_Stt = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source="
            Conect_Stt = Conect_Stt & M_DB
            Conect_Stt = Conect_Stt & ";Jet OLEDB:Database Password="
            Conect_Stt = Conect_Stt & Me.MDB_PASSWORD
            Conect_Stt = Conect_Stt & ";"

            DB.Open(Conect_Stt)
            ans = 0

        Catch ex As System.Exception
            ' Errorの場合
            ans = -2
            Throw ex
        End Try

        Return ans

    End Function
#End Region

#Region "Close z"
    ''' <summary>
    ''' Closes the connection, releases the COM object through Publication.MRComObject and clears
    ''' DB. Any exception returns -2. For example, a second Close finds DB = Nothing, its
    ''' NullReferenceException is caught, and the result is -2.
    ''' </summary>
    Function Close() As Integer
        Dim ans As Integer
        Try
            DB.Close()
            Publication.MRComObject(DB)
            DB = Nothing
            ans = 0
        Catch ex As System.Exception
            ' Errorの場合
            ans = -2
        End Try

        Return ans

    End Function
#End Region

#Region "[※データベース[ァイル使p中チェック"
    ''' <summary>
    ''' Deletes the .ldb lock file if present. An IOException from the delete gives -1, otherwise 0.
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

#Region "CompactDatabase    "
    '/* ==============================================================================
    '/*  Function    ：    CompactDatabase() As Integer
    '/*  Description ：    オBジェクトcreate圧k
    '/*                    　　［IjF上書き保存
    '/*
    '/*  Return      :     0      ：正常I了
    '/*                    0以外  : [ラー
    '/* ==============================================================================
    Private Function CompactDatabase() As Integer
        ' Numbered backup slot, trying _bk1, _bk2 and so on until one is absent.
        Dim BK_Count As Integer = 0
        Dim bk_db As String
        Dim src_cnct_str As String
        Dim dst_cnct_str As String
        Dim ans As Integer

        Dim Engine As JRO.JetEngine
        Engine = New JRO.JetEngineClass()
        ans = 0


        bk_db = Me.DefaultPath & Me.DB_Name & ".mdb"

        '* バックアップデータベースが存在しない名を作成
        While (True)
            BK_Count = BK_Count + 1
            Dim Bk_stt = DefaultPath & DB_Name & "_bk" & BK_Count & ".mdb"

            If Publication.BRIMEFEN_Dir(Bk_stt) = "" Then
                ' A missing source database shows an error box and returns -1 without renaming
                ' anything.
                If Publication.BRIMEFEN_Dir(bk_db) = "" Then
                    Publication.EMsg.Eco_MsgBox_Cri("指定されたデータベースファイルが存在しません。")
                    ans = -1
                    Exit While
                End If
                RENAME(bk_db, Bk_stt)
                '* 接続Bztをset
                src_cnct_str = "Data Source=" & Bk_stt & ";Jet OLEDB:Database Password=" & MDB_PASSWORD
                dst_cnct_str = "Data Source=" & bk_db & ";Jet OLEDB:Database Password=" & MDB_PASSWORD
                '* バックアップデータベースcreate成功
                Engine.CompactDatabase(src_cnct_str, dst_cnct_str)

                ' Reached only after a successful compaction, so the backup is discarded once the
                ' new file exists.
                File.Delete(Bk_stt)

                Exit While
            End If
        End While

        Return ans
    End Function
#End Region

End Class
