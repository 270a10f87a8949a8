' Restores the application's data, user and system folders from a backup while keeping three
' system tables from the current database. The main restore routine checks the backup in order:
' the folder exists, the user confirms, the version in BackupIndex.txt is not older, and every
' required subfolder and file is present. Before deleting anything it copies TM_お試し版, TM_システムバージョン
' and TM_システム稼働日 into a temporary Access file. It then closes the shared EcoMDB connection,
' replaces four folders, reconnects and writes those rows back. A second routine restores from a
' single database file and then fills each product type's user folder with sample workbooks, using
' the product list the constructor loaded.
Imports System.IO
Imports ADODB

''' <summary>
''' Holds the backup path and the product-type list captured when the object is built. It exposes
''' the restore routines and the three checks the main routine runs on a backup folder before any
''' live folder is deleted.
''' </summary>
Public Class C16_データ保守_リストア

#Region "定数宣言"

    ''リストアディレクトリ名
    Public Restore_Directryname As String

    '製品形式_ComboList
    Public 製品形式_ComboList() As String

#End Region

    ''' <summary>
    ''' Both members are filled once here: Restore_Directryname from Get_Path(), and 製品形式_ComboList
    ''' from TT_製品概要 through the shared EcoMDB connection. That connection must therefore be usable
    ''' when the object is created. The list is not reloaded after a restore, so it reflects the
    ''' database as it was before.
    ''' </summary>
    Public Sub New()


        ' バックアップ時にデータを置く場所
        Restore_Directryname = Get_Path()

        '製品形式_ComboList作成
        Call 製品_seihin_List_Make()

    End Sub

#Region "復元"

    ' **********************************************
    '   　機能：データ保守 / リストア
    '
    '  機能説明：復元
    ' **********************************************
    Public Function データ保守_リストア(ByRef p_handle As IntPtr, ByVal File_Name As String) As Boolean
        ' Returns True after a full restore. Returns False when the folder is missing, the user
        ' cancels, the backup version is older, or a required folder or file is absent. p_handle
        ' is only passed on to CDFileHandling.FileCopy. File_Name is a backup folder whose layout
        ' must match what the folder and file checks expect.
        Dim System_Path As String
        Dim Ret As Integer

        'リストアの準備
        '----------------------------------------
        Dim tmpTables As New ArrayList
        ' The three tables listed here are kept from the current database rather than taken from
        ' the backup. Their rows are parked in a temporary database and written back after the
        ' folders are replaced.
        tmpTables.Add("TM_お試し版")
        tmpTables.Add("TM_システムバージョン")
        tmpTables.Add("TM_システム稼働日")

        'コピー元ファイル()
        Dim tmpFileName As String
        tmpFileName = File_Name

        'ファイルが存在するか確認
        If BRIMEFEN_Dir(tmpFileName) = "" Then
            EMsg.Eco_MsgBox_Cri("選択したフォルダは存在しません。")
            Return False
        End If

        Dim tmpDb As Eco_DataBase
        Dim tmpMsg As String
        tmpMsg = "現在ラベル支援システムで使用している情報を消去して" & vbLf
        tmpMsg &= "バックアップ情報をリストアします。" & vbLf
        tmpMsg &= vbLf & "よろしいですか?"

        ' Cancelling returns False before any file or database has been touched.
        If EMsg.Eco_MsgBox_QueOKCan(tmpMsg) = DialogResult.Cancel Then
            EMsg.Eco_MsgBox_Inf("リストア処理を中止します。")
            Return False
        End If

        'ファイルになっているかの確認
        If tmpFileName.EndsWith("\") = False Then tmpFileName = tmpFileName & "\"

        ' tmpFileName now ends with a backslash, so the later checks and copies can append
        ' relative names such as data or system\mdb directly. The version check runs before the
        ' temporary database is built, so a rejected backup leaves nothing to clean up.
        If リストアファイルバージョンチェック(tmpFileName) = False Then
            EMsg.Eco_MsgBox_Inf("リストアする情報のバージョンが異なります。" & vbLf & _
                                "リストア処理を中断します。")
            Return False
        End If

        Dim tmpTempFolderPath As String
        Dim tmpTempFileName As String

        tmpTempFolderPath = Temp_Path()
        tmpTempFileName = "BRIMEFEN_SYSTEM_BACK"

        ' A leftover file from an earlier run is removed first, so CreateDatabase starts from a
        ' new file under the same fixed name in the temp folder.
        If File.Exists(tmpTempFolderPath & tmpTempFileName & ".mdb") Then
            File.Delete(tmpTempFolderPath & tmpTempFileName & ".mdb")
        End If

        ' The temporary database uses the same password as the live one. tmpDb stays open until
        ' the end and holds the only copy of the three tables while the live folders are deleted.
        Dim ecoMdbTool As New Eco_MdbTools
        ecoMdbTool.CreateDatabase(tmpTempFolderPath _
                                   & tmpTempFileName, "<db-password>")
        tmpDb = New Eco_DataBase(tmpTempFileName, _
                                 "<db-password>", _
                                 tmpTempFolderPath)

        'まずコピー元のテーブルを作成
        ecoMdbTool.CopyTables(EcoMDB.Conect, _
                              tmpDb.Conect, _
                              tmpTables)

        'テーブルをコピー
        ecoMdbTool.CopyValue(EcoMDB.Conect, _
                             tmpDb.Conect, _
                             tmpTables)


        ' The folder and file checks run after the temporary copy exists, so each failure path
        ' must close tmpDb and delete its file itself. Exit Function leaves the Boolean result at
        ' its default, False.
        If リストアフォルダ存在確認(tmpFileName) = False Then
            EMsg.Eco_MsgBox_Cri("リストアするフォルダ情報が不足しています。" & vbLf & _
                                "リストア処理を中止します。")
            tmpDb.Close()
            File.Delete(tmpTempFolderPath & tmpTempFileName & ".mdb")
            Exit Function
        End If

        If リストアファイル存在確認(tmpFileName) = False Then
            EMsg.Eco_MsgBox_Cri("リストアするファイル情報が不足しています。" & vbLf & _
                                "リストア処理を中止します。")
            tmpDb.Close()
            File.Delete(tmpTempFolderPath & tmpTempFileName & ".mdb")
            Exit Function
        End If


        ' The shared connection is closed before the data and system\mdb folders are deleted, so
        ' the live database file is not held open. The restoration flag is set for other parts of
        ' the program to read.
        EcoMDB.Close()
        EcoSysInfo.F01_Restoration_Flg = True
        EcoSysInfo.F01_Restoration_Flg = True

        System_Path = Get_System_Path()


        'フォルダ削除
        Directory.Delete(System_Path & "data", True)
        Directory.Delete(System_Path & "system\mdb", True)
        Directory.Delete(System_Path & "system\excel", True)
        Directory.Delete(System_Path & "user", True)

        'フォルダ、ファイルコピー
        Dim CFL As New CDFileHandling
        ' Each folder is copied into its parent: data and user go into System_Path, and mdb and
        ' excel go into System_Path & "system". A return of 1 only shows a message; the restore
        ' continues and still returns True.
        Ret = CFL.FileCopy(p_handle, tmpFileName & "data", System_Path)
        If Ret = 1 Then EMsg.Eco_MsgBox_Cri("フォルダdataのコピーが出来ません。コピー先フォルダを確認してください。")

        CFL = New CDFileHandling
        Ret = CFL.FileCopy(p_handle, tmpFileName & "user", System_Path)
        If Ret = 1 Then EMsg.Eco_MsgBox_Cri("フォルダuserのコピーが出来ません。コピー先フォルダを確認してください。")

        ' The system folder itself is not deleted above, so CreateDirectory normally finds it
        ' already present. It makes sure the parent exists before the mdb and excel copies.
        Directory.CreateDirectory(System_Path & "system")
        CFL = New CDFileHandling
        Ret = CFL.FileCopy(p_handle, _
                            tmpFileName & "system\mdb", _
                            System_Path & "system")
        If Ret = 1 Then EMsg.Eco_MsgBox_Cri("フォルダsystem\mdbのコピーが出来ません。コピー先フォルダを確認してください。")

        CFL = New CDFileHandling
        Ret = CFL.FileCopy(p_handle, _
                            tmpFileName & "system\excel", _
                            System_Path & "system")
        If Ret = 1 Then EMsg.Eco_MsgBox_Cri("フォルダsystem\excelのコピーが出来ません。コピー先フォルダを確認してください。")

        ' Reopens the shared connection, now on the restored database, before the saved rows are
        ' written back into it. Only CopyValue is used on the way back, so the three tables are
        ' expected to exist in the restored database.
        EcoMDB.CheckAndConnect()

        'テーブルをコピー
        ecoMdbTool.CopyValue(tmpDb.Conect, _
                             EcoMDB.Conect, _
                             tmpTables)

        ' Both connections are closed before the temporary file is deleted, and EcoMDB is left
        ' closed on return.
        tmpDb.Close()
        EcoMDB.Close()
        File.Delete(tmpTempFolderPath & tmpTempFileName & ".mdb")

        Return True

    End Function

    ''' <summary>
    ''' Compares the version triple in the first line of BackupIndex.txt with the running program's
    ''' PG, EXCEL and DB versions. Returns False if the file is absent or any backup part is lower.
    ''' w_path already ends with a backslash when called from the main routine.
    ''' </summary>
    Public Function リストアファイルバージョンチェック(ByVal w_path As String) As Boolean
        'ファイルおよび相対フォルダが存在するかをチェックする
        If File.Exists(w_path & "\BackupIndex.txt") = False Then Return False

        Dim readStr As String
        ' Read with the system default encoding. Only the first line is used, and the reader is
        ' closed right after, so the file is not held while the versions are compared.
        Dim sr As New System.IO.StreamReader(w_path & "\BackupIndex.txt", _
                                                System.Text.Encoding.Default)

        readStr = sr.ReadLine()
        sr.Close()

        Dim chkVer As String

        ' Keeps everything after the first dot. For example, a first line "Ver.3-2-5" gives
        ' "3-2-5", which the split turns into "3", "2" and "5". With no dot, IndexOf gives -1, so
        ' the whole line is kept. The line must have at least three hyphen-separated parts.
        chkVer = readStr.Substring(readStr.IndexOf("."c) + 1)

        Dim tmpArr() As String

        tmpArr = chkVer.Split("-"c)

        ' Each part is compared with <, so a backup equal to or newer than the running component
        ' passes; only an older one is rejected.
        If tmpArr(0) < Sys_ver.System_Ver_Get("PG") Then Return False
        If tmpArr(1) < Sys_ver.System_Ver_Get("EXCEL") Then Return False
        If tmpArr(2) < Sys_ver.System_Ver_Get("DB") Then Return False

        Return True

    End Function

    ''' <summary>
    ''' Returns False at the first required subfolder missing under w_path. w_path must end with a
    ''' backslash because the names are appended directly. The list includes system\data and the
    ''' prog and sample subfolders as well as the four folders the restore copies.
    ''' </summary>
    Public Function リストアフォルダ存在確認(ByVal w_path As String) As Boolean
        Dim tmpDir As String

        Dim tmpArr As New ArrayList
        tmpArr.Add("data")
        tmpArr.Add("system")
        tmpArr.Add("system\data")
        tmpArr.Add("system\excel")
        tmpArr.Add("system\excel\prog")
        tmpArr.Add("system\excel\sample")
        tmpArr.Add("system\mdb")
        tmpArr.Add("user")


        For Each tmpDir In tmpArr
            If Directory.Exists(w_path & tmpDir) = False Then Return False
        Next

        Return True

    End Function

    ''' <summary>
    ''' Follows the same pattern as the folder check, for the workbooks and the JEMAIデータ.mdb file
    ''' that must be present in the backup. Dir returns an empty string when no file matches, which
    ''' ends the check with False.
    ''' </summary>
    Public Function リストアファイル存在確認(ByVal w_path As String) As Boolean
        Dim tmpFile As String

        Dim tmpArr As New ArrayList
        tmpArr.Add("system\excel\prog\K170.xls")
        tmpArr.Add("system\excel\prog\K170E.xls")
        tmpArr.Add("system\excel\prog\K194.xls")
        tmpArr.Add("system\excel\prog\K195.xls")
        tmpArr.Add("system\excel\prog\K_Graph.xls")
        tmpArr.Add("system\excel\prog\L170.xls")
        tmpArr.Add("system\excel\prog\L170E.xls")
        tmpArr.Add("system\excel\prog\L171.xls")
        tmpArr.Add("system\excel\prog\L172.xls")
        tmpArr.Add("system\excel\prog\L173.xls")
        tmpArr.Add("system\excel\prog\L175.xls")
        tmpArr.Add("system\excel\prog\L176.xls")
        tmpArr.Add("system\excel\prog\L191.xls")
        tmpArr.Add("system\excel\prog\L192.xls")
        tmpArr.Add("system\excel\prog\L193.xls")
        tmpArr.Add("system\excel\prog\L194.xls")
        tmpArr.Add("system\excel\prog\L195.xls")
        tmpArr.Add("system\excel\prog\L200.xls")
        tmpArr.Add("system\excel\prog\R170.xls")
        tmpArr.Add("system\excel\prog\R170E.xls")
        tmpArr.Add("system\excel\prog\R173.xls")
        tmpArr.Add("system\excel\prog\R176.xls")
        tmpArr.Add("system\excel\prog\R194.xls")
        tmpArr.Add("system\excel\prog\R195.xls")

        tmpArr.Add("system\excel\sample\JEMAI提出用英語.xls")
        tmpArr.Add("system\excel\sample\JEMAI提出用日本語.xls")
        tmpArr.Add("system\excel\sample\ＬＣＩＡ計算書シート.xls")
        tmpArr.Add("system\excel\sample\ＬＣＩ計算書シート.xls")
        tmpArr.Add("system\excel\sample\ＰＥＡＤ英語.xls")
        tmpArr.Add("system\excel\sample\ＰＥＡＤ日本語.xls")
        tmpArr.Add("system\excel\sample\ステージ用内訳シート.xls")
        tmpArr.Add("system\excel\sample\バージョン.xls")
        tmpArr.Add("system\excel\sample\解析グラフ.xls")
        tmpArr.Add("system\excel\sample\公開シート.xls")
        tmpArr.Add("system\excel\sample\公開シート英語版.xls")
        tmpArr.Add("system\excel\sample\更新履歴管理表.xls")
        tmpArr.Add("system\excel\sample\製造サイト用内訳シート.xls")
        tmpArr.Add("system\excel\sample\製品用内訳シート.xls")
        tmpArr.Add("system\excel\sample\内訳シート.xls")

        tmpArr.Add("system\mdb\JEMAIデータ.mdb")

        For Each tmpFile In tmpArr
            If Dir(w_path & tmpFile) = "" Then Return False
        Next

        Return True

    End Function


    ' **********************************************
    '   　機能：データ保守 / リストア
    '
    '  機能説明：復元
    ' **********************************************
    Public Function _______データ保守_リストア(ByVal hwnd As IntPtr, ByVal File_Name As String) As Boolean
        ' Restores from a single database file rather than a folder. File_Name is opened as a Jet
        ' database and later copied over the live JEMAIデータ.mdb. hwnd is only passed on to
        ' CDFileHandling.FileCopy. Returns False only when the path is missing or the user
        ' cancels; every later path ends in True.
        Dim CurPath As String
        Dim MyConn As ADODB.Connection = New ADODB.Connection

        Dim strSQL As String
        Dim SrcData As ADODB.Recordset
        Dim ExcelData As ADODB.Recordset
        Dim OrgFileName As String
        Dim cs As String
        Dim CF As Object
        Dim CFL As CDFileHandling
        Dim System_Path As String
        Dim Ret As Integer
        Dim お試しフラグ As Integer
        Dim スタート日付 As String
        Dim 試用期限 As Integer
        Dim 解除パスワード As String
        Dim JEMAI企業フラグ As Integer
        Dim 解除パスワードキー As String
        Dim 解除パスワードキー長さ As Integer
        Dim 稼働日 As String()
        Dim 稼働日indx As Integer

        'コピー元ファイル()
        Dim tmpFileName As String

        tmpFileName = File_Name

        If BRIMEFEN_Dir(tmpFileName) = "" Then
            EMsg.Eco_MsgBox_Cri("選択したフォルダは存在しません。")
            Return False
        End If

        Dim tmpMsg As String
        tmpMsg = "現在ラベル支援システムで使用している情報を消去して" & vbLf
        tmpMsg &= "バックアップ情報をリストアします。" & vbLf
        tmpMsg &= vbLf & "よろしいですか?"

        If EMsg.Eco_MsgBox_QueOKCan(tmpMsg) = DialogResult.Cancel Then
            EMsg.Eco_MsgBox_Inf("リストア処理を中止します。")
            Return False
        End If

        ''ファイルになっているかの確認
        If tmpFileName.EndsWith("\") = False AndAlso Path.IsPathRooted(tmpFileName) = False Then tmpFileName = "\" & tmpFileName

        '起動しているディレクトリを取得する
        CurPath = CurDir()
        ' A name that neither ends in a backslash nor is rooted gets a leading backslash, so
        ' "backup.mdb" becomes "\backup.mdb", the root of the current drive. Switching into the
        ' system path and reading CurDir turns Get_System_Path() into an absolute directory. The
        ' original current directory is then put back.
        ChDir(Get_System_Path())
        'カレントディレクトリの取得
        System_Path = CurDir()
        ChDir(CurPath)

        ' ==============================================================================
        '   TM_お試し版から情報を取得する( (2005/01/19)
        ' ==============================================================================
        ' カフェテリア・プランの契約状態と有効期限を保持する
        strSQL = "SELECT お試しフラグ,スタート日付,試用期限,解除パスワード,JEMAI企業フラグ,解除パスワードキー,解除パスワードキー長さ" & _
                 " FROM TM_お試し版"

        ' Reads the first row of TM_お試し版 from the live database. Text columns go through
        ' Null_Check and numeric ones through CInt. An empty table leaves zero or empty defaults
        ' instead.
        ExcelData = New ADODB.Recordset

        ' クエリーの実行
        ExcelData.Open(strSQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)

        ' レコードセット・オブジェクトはスクロール可能ですので、即座にRecordCountを使ってレコード数を知ることができます。
        If ExcelData.RecordCount <> 0 Then

            お試しフラグ = CInt(ExcelData.Fields(0).Value)
            スタート日付 = Null_Check(ExcelData.Fields(1))
            試用期限 = CInt(ExcelData.Fields(2).Value)
            解除パスワード = Null_Check(ExcelData.Fields(3))
            JEMAI企業フラグ = CInt(ExcelData.Fields(4).Value)
            解除パスワードキー = Null_Check(ExcelData.Fields(5))
            解除パスワードキー長さ = CInt(ExcelData.Fields(6).Value)
        Else
            ' レコードが存在しないとき
            お試しフラグ = 0
            スタート日付 = ""
            試用期限 = 0
            解除パスワード = ""
            JEMAI企業フラグ = 0
            解除パスワードキー = ""
            解除パスワードキー長さ = 0
        End If

        ExcelData.Close()

        'システム稼働日

        '---- TM_システム稼働日 SQL文作成
        strSQL = ""
        strSQL = strSQL & " SELECT "
        strSQL = strSQL & " システム稼働日 "
        strSQL = strSQL & " FROM "
        strSQL = strSQL & " TM_システム稼働日"
        strSQL = strSQL & " ORDER BY "
        strSQL = strSQL & " 稼働日NO"


        ' The first recordset is closed before ExcelData is reused for the ordered query on
        ' TM_システム稼働日.
        ExcelData = New ADODB.Recordset
        ' クエリーの実行
        ExcelData.Open(strSQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)

        稼働日indx = 0
        ' The array starts with two slots and grows by one before each row is stored, so it always
        ' ends two longer than the row count. For example, three rows leave UBound 4, with indexes
        ' 0 to 2 filled and 3 and 4 left Nothing.
        ReDim 稼働日(1)

        If ExcelData.RecordCount <> 0 Then
            Do While ExcelData.EOF = False

                '配列を拡張する
                ReDim Preserve 稼働日(0 To UBound(稼働日) + 1)

                稼働日(稼働日indx) = Null_Check(ExcelData.Fields(0))
                稼働日indx = 稼働日indx + 1

                ExcelData.MoveNext()
            Loop

        End If

        ExcelData.Close()

        ' The connection string opens File_Name itself as a Jet database with the shared password,
        ' so this routine expects an .mdb file, not a backup folder.
        cs = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source="
        cs &= tmpFileName
        cs &= ";Jet OLEDB:Database Password="
        cs &= "<db-password>"
        cs &= ";"

        MyConn.Open(cs)

        'バックアップフォルダを取得
        strSQL = ""
        strSQL = strSQL & " SELECT バックアップフォルダ From TM_バックアップフォルダ "

        SrcData = New ADODB.Recordset
        ' TM_バックアップフォルダ in the selected file names the folder the user data was taken from. When
        ' the table has no rows or that folder no longer exists, the user folder is left
        ' untouched.
        SrcData.Open(strSQL, MyConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)

        If SrcData.RecordCount = 0 Then
        Else
            OrgFileName = Null_Check(SrcData.Fields(0))
            If BRIMEFEN_Dir(OrgFileName, vbDirectory) = "" Then
            Else
                ' The user folder two levels above Get_Path() is deleted through FileSystemObject,
                ' recreated empty and refilled from the recorded backup folder. A copy failure
                ' shows a plain message box, and processing continues.
                Dir(Get_Path())
                CF = CreateObject("Scripting.FileSystemObject")
                CF.DeleteFolder(Get_Path() & "..\..\user")
                CF = Nothing
                MkDir(Get_Path() & "..\..\user")
                CFL = New CDFileHandling
                Ret = CFL.FileCopy(hwnd, OrgFileName, Get_Path() & "..\..\user")
                If Ret = 1 Then
                    MsgBox("コピーエラー")
                End If
                FileCopy(Get_Path() & "..\mdb\JEMAIデータ.mdb", tmpFileName)

            End If
        End If

        SrcData.Close()

        MyConn.Close()

        ' The shared connection is closed before the live JEMAIデータ.mdb is deleted and replaced by
        ' the selected file, so the file is not held open during the swap.
        EcoMDB.Close()
        Kill(Get_Path() & "\..\mdb\JEMAIデータ.mdb")
        FileCopy(tmpFileName, Get_Path() & "\..\mdb\JEMAIデータ.mdb")
        EcoSysInfo.F01_Restoration_Flg = True
        EcoSysInfo.F01_Restoration_Flg = True

        Dim Index As Integer
        Dim ListFileName As String
        Dim OrgName As String

        ' For each product type captured at construction, its user folder is created if missing
        ' and fourteen sample workbooks from system\excel\sample are copied in. An existing copy
        ' is never overwritten. A missing template is reported once per product type, so with
        ' three product types one absent template gives three messages.
        For Index = 0 To Me.製品形式_ComboList.Length - 1

            ListFileName = User_Path(Me.製品形式_ComboList(Index))
            ' BRIMEFEN_Dir with vbDirectory tests for the folder; an empty result means it does
            ' not exist yet.
            If BRIMEFEN_Dir(ListFileName, vbDirectory) = "" Then
                MkDir(User_Path(Me.製品形式_ComboList(Index)))
            End If

            'リストアした素材を使う
            OrgName = Get_Path() & "..\excel\sample\ＰＥＡＤ日本語.xls"

            ' Every block below has this shape: test the template, report it if absent, otherwise
            ' copy it only when the product folder does not already have it.
            If BRIMEFEN_Dir(OrgName) = "" Then
                EMsg.Eco_MsgBox_Cri("ＰＥＡＤ日本語.xlsの雛形のファイルが存在しません。" & vbCrLf & _
                                    "(ラベル支援システム\system\excel\sample\ＰＥＡＤ日本語.xls)")
            Else
                ListFileName = User_Path(Me.製品形式_ComboList(Index)) & "\ＰＥＡＤ日本語.xls"
                If BRIMEFEN_Dir(ListFileName) = "" Then
                    FileCopy(Get_Path() & "..\excel\sample\ＰＥＡＤ日本語.xls", User_Path(Me.製品形式_ComboList(Index)) & "\ＰＥＡＤ日本語.xls")
                End If

            End If

            'リストアした素材を使う
            OrgName = Get_Path() & "..\excel\sample\ＰＥＡＤ英語.xls"

            If BRIMEFEN_Dir(OrgName) = "" Then
                EMsg.Eco_MsgBox_Cri("ＰＥＡＤ英語.xlsの雛形のファイルが存在しません。" & vbCrLf & _
                                    "(ラベル支援システム\system\excel\sample\ＰＥＡＤ英語.xls)")
            Else
                ListFileName = User_Path(Me.製品形式_ComboList(Index)) & "\ＰＥＡＤ英語.xls"
                If BRIMEFEN_Dir(ListFileName) = "" Then
                    FileCopy(Get_Path() & "..\excel\sample\ＰＥＡＤ英語.xls", User_Path(Me.製品形式_ComboList(Index)) & "\ＰＥＡＤ英語.xls")
                End If
            End If


            'リストアした素材を使う
            OrgName = Get_Path() & "..\excel\sample\公開シート.xls"

            If BRIMEFEN_Dir(OrgName) = "" Then
                EMsg.Eco_MsgBox_Cri("公開シート.xlsの雛形のファイルが存在しません。" & vbCrLf & _
                                    "(ラベル支援システム\system\excel\sample\公開シート.xls)")
            Else
                ListFileName = User_Path(Me.製品形式_ComboList(Index)) & "\公開シート.xls"
                If BRIMEFEN_Dir(ListFileName) = "" Then
                    FileCopy(Get_Path() & "..\excel\sample\公開シート.xls", User_Path(Me.製品形式_ComboList(Index)) & "\公開シート.xls")
                End If
            End If

            'リストアした素材を使う
            OrgName = Get_Path() & "..\excel\sample\公開シート英語版.xls"

            If BRIMEFEN_Dir(OrgName) = "" Then
                EMsg.Eco_MsgBox_Cri("公開シート英語版.xlsの雛形のファイルが存在しません。" & vbCrLf & _
                                    "(ラベル支援システム\system\excel\sample\公開シート英語版.xls)")
            Else
                ListFileName = User_Path(Me.製品形式_ComboList(Index)) & "\公開シート英語版.xls"
                If BRIMEFEN_Dir(ListFileName) = "" Then
                    FileCopy(Get_Path() & "..\excel\sample\公開シート英語版.xls", User_Path(Me.製品形式_ComboList(Index)) & "\公開シート英語版.xls")
                End If
            End If


            'リストアした素材を使う
            OrgName = Get_Path() & "..\excel\sample\内訳シート.xls"

            ' The path in the message is text for the user only; the copy itself always uses
            ' Get_Path() & "..\excel\sample".
            If BRIMEFEN_Dir(OrgName) = "" Then
                EMsg.Eco_MsgBox_Cri("内訳シート.xlsの雛形のファイルが存在しません。" & vbCrLf & _
                                    "(ラベル支援システム\system\excel\sample\内訳シート.xls)")
            Else
                ListFileName = User_Path(Me.製品形式_ComboList(Index)) & "\内訳シート.xls"
                If BRIMEFEN_Dir(ListFileName) = "" Then
                    FileCopy(Get_Path() & "..\excel\sample\内訳シート.xls", User_Path(Me.製品形式_ComboList(Index)) & "\内訳シート.xls")
                End If
            End If


            'リストアした素材を使う
            OrgName = Get_Path() & "..\excel\sample\製品用内訳シート.xls"

            If BRIMEFEN_Dir(OrgName) = "" Then
                EMsg.Eco_MsgBox_Cri("製品用内訳シート.xlsの雛形のファイルが存在しません。" & vbCrLf & _
                                    "(ラベル支援システム\system\excel\sample\製品用内訳シート.xls)")
            Else
                ListFileName = User_Path(Me.製品形式_ComboList(Index)) & "\製品用内訳シート.xls"
                If BRIMEFEN_Dir(ListFileName) = "" Then
                    FileCopy(Get_Path() & "..\excel\sample\製品用内訳シート.xls", User_Path(Me.製品形式_ComboList(Index)) & "\製品用内訳シート.xls")
                End If
            End If


            'リストアした素材を使う
            OrgName = Get_Path() & "..\excel\sample\製造サイト用内訳シート.xls"

            If BRIMEFEN_Dir(OrgName) = "" Then
                EMsg.Eco_MsgBox_Cri("製造サイト用内訳シート.xlsの雛形のファイルが存在しません。" & vbCrLf & _
                                    "(ラベル支援システム\system\excel\sample\製造サイト用内訳シート.xls)")
            Else
                ListFileName = User_Path(Me.製品形式_ComboList(Index)) & "\製造サイト用内訳シート.xls"
                If BRIMEFEN_Dir(ListFileName) = "" Then
                    FileCopy(Get_Path() & "..\excel\sample\製造サイト用内訳シート.xls", User_Path(Me.製品形式_ComboList(Index)) & "\製造サイト用内訳シート.xls")
                End If
            End If

            'リストアした素材を使う
            OrgName = Get_Path() & "..\excel\sample\ステージ用内訳シート.xls"

            If BRIMEFEN_Dir(OrgName) = "" Then
                EMsg.Eco_MsgBox_Cri("ステージ用内訳シート.xlsの雛形のファイルが存在しません。" & vbCrLf & _
                                    "(ラベル支援システム\system\excel\sample\ステージ用内訳シート.xls)")
            Else
                ListFileName = User_Path(Me.製品形式_ComboList(Index)) & "\ステージ用内訳シート.xls"
                If BRIMEFEN_Dir(ListFileName) = "" Then
                    FileCopy(Get_Path() & "..\excel\sample\ステージ用内訳シート.xls", User_Path(Me.製品形式_ComboList(Index)) & "\ステージ用内訳シート.xls")
                End If
            End If


            'リストアした素材を使う
            OrgName = Get_Path() & "..\excel\sample\ＬＣＩ計算書シート.xls"

            If BRIMEFEN_Dir(OrgName) = "" Then
                EMsg.Eco_MsgBox_Cri("ＬＣＩ計算書シート.xlsの雛形のファイルが存在しません。" & vbCrLf & _
                                    "(ラベル支援システム\system\excel\sample\ＬＣＩ計算書シート.xls)")
            Else
                ListFileName = User_Path(Me.製品形式_ComboList(Index)) & "\ＬＣＩ計算書シート.xls"
                If BRIMEFEN_Dir(ListFileName) = "" Then
                    FileCopy(Get_Path() & "..\excel\sample\ＬＣＩ計算書シート.xls", User_Path(Me.製品形式_ComboList(Index)) & "\ＬＣＩ計算書シート.xls")
                End If
            End If


            'リストアした素材を使う
            OrgName = Get_Path() & "..\excel\sample\ＬＣＩＡ計算書シート.xls"

            If BRIMEFEN_Dir(OrgName) = "" Then
                EMsg.Eco_MsgBox_Cri("ＬＣＩＡ計算書シート.xlsの雛形のファイルが存在しません。" & vbCrLf & _
                                    "(ラベル支援システム\system\excel\sample\ＬＣＩＡ計算書シート.xls)")
            Else
                ListFileName = User_Path(Me.製品形式_ComboList(Index)) & "\ＬＣＩＡ計算書シート.xls"
                If BRIMEFEN_Dir(ListFileName) = "" Then
                    FileCopy(Get_Path() & "..\excel\sample\ＬＣＩＡ計算書シート.xls", User_Path(Me.製品形式_ComboList(Index)) & "\ＬＣＩＡ計算書シート.xls")
                End If
            End If


            'リストアした素材を使う
            OrgName = Get_Path() & "..\excel\sample\更新履歴管理表.xls"

            If BRIMEFEN_Dir(OrgName) = "" Then
                EMsg.Eco_MsgBox_Cri("更新履歴管理表.xlsの雛形のファイルが存在しません。" & vbCrLf & _
                                    "(ラベル支援システム\system\excel\sample\更新履歴管理表.xls)")
            Else
                ListFileName = User_Path(Me.製品形式_ComboList(Index)) & "\更新履歴管理表.xls"
                If BRIMEFEN_Dir(ListFileName) = "" Then
                    FileCopy(Get_Path() & "..\excel\sample\更新履歴管理表.xls", User_Path(Me.製品形式_ComboList(Index)) & "\更新履歴管理表.xls")
                End If
            End If


            'リストアした素材を使う
            OrgName = Get_Path() & "..\excel\sample\JEMAI提出用日本語.xls"

            If BRIMEFEN_Dir(OrgName) = "" Then
                EMsg.Eco_MsgBox_Cri("JEMAI提出用日本語.xlsの雛形のファイルが存在しません。" & vbCrLf & _
                                    "(ラベル支援システム\system\excel\sample\JEMAI提出用日本語.xls)")
            Else
                ListFileName = User_Path(Me.製品形式_ComboList(Index)) & "\JEMAI提出用日本語.xls"
                If BRIMEFEN_Dir(ListFileName) = "" Then
                    FileCopy(Get_Path() & "..\excel\sample\JEMAI提出用日本語.xls", User_Path(Me.製品形式_ComboList(Index)) & "\JEMAI提出用日本語.xls")
                End If
            End If


            'リストアした素材を使う
            OrgName = Get_Path() & "..\excel\sample\JEMAI提出用英語.xls"

            If BRIMEFEN_Dir(OrgName) = "" Then
                EMsg.Eco_MsgBox_Cri("JEMAI提出用英語.xlsの雛形のファイルが存在しません。" & vbCrLf & _
                                    "(ラベル支援システム\system\excel\sample\JEMAI提出用英語.xls)")
            Else
                ListFileName = User_Path(Me.製品形式_ComboList(Index)) & "\JEMAI提出用英語.xls"
                If BRIMEFEN_Dir(ListFileName) = "" Then
                    FileCopy(Get_Path() & "..\excel\sample\JEMAI提出用英語.xls", User_Path(Me.製品形式_ComboList(Index)) & "\JEMAI提出用英語.xls")
                End If
            End If

            'リストアした素材を使う
            OrgName = Get_Path() & "..\excel\sample\解析グラフ.xls"

            ' This is the last template. A failed lookup here affects only this workbook for the
            ' current product type.
            If BRIMEFEN_Dir(OrgName) = "" Then
                EMsg.Eco_MsgBox_Cri("解析グラフ.xlsの雛形のファイルが存在しません。" & vbCrLf & _
                                    "(ラベル支援システム\system\excel\sample\解析グラフ.xls)")
            Else
                ListFileName = User_Path(Me.製品形式_ComboList(Index)) & "\解析グラフ.xls"
                If BRIMEFEN_Dir(ListFileName) = "" Then
                    FileCopy(Get_Path() & "..\excel\sample\解析グラフ.xls", User_Path(Me.製品形式_ComboList(Index)) & "\解析グラフ.xls")
                End If
            End If

        Next


        ' Reached whether or not any templates were missing, so True means only that the database
        ' file was swapped.
        Return True

    End Function

    ' **********************************************
    '   　機能：製品形式の一覧を作成する
    '
    '  機能説明：TT_製品概要の製品形式日本語を
    '           製品形式_ComboListに格納する
    ' **********************************************
    Public Function 製品_seihin_List_Make() As Integer
        ' Loads 製品形式日本語 from TT_製品概要 in 製品分類NO order into 製品形式_ComboList, replacing any earlier
        ' contents. Uses the shared EcoMDB connection.
        Dim strSQL As String
        Dim SrcData As ADODB.Recordset
        Dim cnt As Integer
        Dim idx As Integer

        strSQL = "SELECT " _
            & "製品形式日本語 " _
        & "FROM " _
            & "TT_製品概要 " _
        & "ORDER BY " _
            & "製品分類NO"

        SrcData = New ADODB.Recordset
        ' 静的カーソルにする
        SrcData.Open(strSQL, EcoMDB.Conect, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        ' With the static cursor, RecordCount is exact. For example, three rows give idx 2 and a
        ' three-element array. An empty table gives idx -1, which ReDim turns into a zero-length
        ' array, so loops over the list simply do nothing.
        idx = SrcData.RecordCount - 1

        ReDim 製品形式_ComboList(idx)

        If idx >= 0 Then
            SrcData.MoveFirst()
            For cnt = 0 To idx
                製品形式_ComboList(cnt) = Null_Check(SrcData.Fields(0))
                ' Rows are read in cursor order after MoveFirst, so index 0 holds the lowest
                ' 製品分類NO.
                SrcData.MoveNext()
            Next
        End If

        ' The recordset is closed before returning; the shared connection itself stays open for
        ' the caller.
        SrcData.Close()

    End Function

#End Region

End Class
