' Shared helpers and global state for the rest of the program, all in one module. The public
' fields hold the version, message, database, settings and input-item structures that other code
' reads and fills. Most paths are built from the process working directory; the system root is
' taken as two folders above it. Because of that, System_Start_Check, SystemFolderMake, User_Path
' and Get_System_Path give different answers if the working directory changes during a run. Other
' helpers turn raw values into SQL text fragments (_Q, _Y, _I) and format numbers for display. The
' rest filter key presses, adjust C1FlexGrid cells, copy folders, and map a table name to its
' column-name array.
Option Strict Off
Option Explicit On 
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.IO

Module Publication

    'システムバージョン
    Public Sys_ver As システムバージョン
    'メッセージ処理用構造体
    Public EMsg As EcoMsg

    'データベース関連
    Public EcoMDB As Eco_DataBase           'マスターデータベース
    Public EcoMDB1 As Eco_CompactDatabase

    '===========================================================================
    '使用期限構造体
    Public EcoLimit As 使用期限情報
    '設定数値構造体
    Public EcoDef As 設定数値
    '制限文字構造体
    Public EcoChrLimit As 制限文字
    'マスタ情報状態変数構造体
    Public EcoMstInfo As マスタ情報状態
    'システム制御変数構造体
    Public EcoSysInfo As システム制御変数
    
    '入力項目情報構造体
    Public EcoItemInfo As 入力項目管理
    '===========================================================================

    '定数===========================================================================
    'ファイルの存在チェック
    Public Enum FStat
        ''' <summary>
        ''' FileStatusCheck returns these as plain Integer values, so callers compare its result
        ''' against these members.
        ''' </summary>
        Normal = 0
        FileNotFound = 1
        FileAlreadyUse = 2
    End Enum

    ''' <summary>
    ''' Auto marshalling picks the Unicode entry point on current Windows. The API writes the short
    ''' 8.3 form of the path into the StringBuilder and returns the number of characters written, or
    ''' 0 when it fails.
    ''' </summary>
    Private Declare Auto Function GetShortPathName Lib "kernel32" (<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPTStr)> ByVal path As String, ByVal shortPath As System.Text.StringBuilder, ByVal shortPathLength As Integer) As Integer

    '=================================================================
    '機能：渡されたパスを短いパスに変換する
    'IN：s - フルパス
    'OUT：変換したフルパス(失敗したら""を返す)
    '備考：
    '
    '履歴：９画面から使用されているため変数名は変更していません
    '   ： 2009.08.18 @2002.03.01) 新規作成
    '=================================================================
    Public Function CnvShortFilePathName(ByRef s As String) As String

        '短いパス(OUT)
        Dim r As String = ""
        '短いパスの長さ
        Dim ret As Integer
        'バッファ
        Dim buffer As New System.Text.StringBuilder(2048)

        ret = 0

        ' Capacity is 2048 because of the constructor above, and the API is told the buffer holds
        ' that many characters. GetShortPathName fails for a path that does not exist, so only
        ' existing files and folders convert.
        ret = GetShortPathName(s, buffer, buffer.Capacity)
        If ret > 0 Then
            '戻り値が0より大きい時は戻り値を取り出す
            r = buffer.ToString
        End If

        ' An empty string means the conversion failed, so callers must test for "" before using
        ' the result as a path.
        Return r

    End Function


    '=================================================================
    '機能：ホームドライブ\ホームパスのパスを返す
    '   ： ver3.0のロジック
    'IN：なし
    'OUT：ホームドライブホームパス
    '
    '備考：「C:\Documents and Settings」からのアドレスを参照
    '
    '履歴：2008.10.20) 新規作成
    '=================================================================
    Public Function Home_Path() As String
        'パス
        Dim pathstr As String

        ' Joins the two variables and a fixed folder name, for example "C:" & "\Users\abc" gives
        ' "C:\Users\abc\My Documents". An unset variable adds nothing, because & treats Nothing as
        ' "".
        pathstr = Environment.GetEnvironmentVariable("HOMEDRIVE") & _
                            Environment.GetEnvironmentVariable("HOMEPATH") & _
                            "\My Documents"

        'ネットワーク上の場合には\を返すようにする
        If pathstr.Substring(0, 2) = "\\" And pathstr.Length > 0 Then
            ' When the joined path starts with "\\" (a UNC network share), a single backslash is
            ' returned instead of the network path.
            pathstr = "\"
        End If

        Home_Path = pathstr
        Exit Function

    End Function

    '=================================================================
    '機能：Tempフォルダへのパスを返す
    'IN：なし
    'OUT：Tempフォルダへのフルパス
    '備考：
    '
    '履歴：2009.08.18) 新規作成
    '=================================================================
    Public Function Temp_Path() As String
        'パスを格納する変数
        Dim pathstr As String

        ' Reads TEMP from the environment. The fallback below only runs when the variable is
        ' missing entirely.
        pathstr = System.Environment.GetEnvironmentVariable("TEMP")
        ' Windows always sets TEMP; where it is not set (Mono), the system temporary folder is used.
        If pathstr Is Nothing Then pathstr = System.IO.Path.GetTempPath()

        ' Adds a trailing separator so callers can append a file name directly, for example
        ' "C:\Temp" becomes "C:\Temp\". A value that already ends with "\" is left as it is.
        If pathstr.EndsWith("\") = False Then
            pathstr = pathstr & "\"
        End If

        Temp_Path = pathstr
    End Function

    '=================================================================
    '機能：型式パスを返す
    '   ： 全角化を通す
    'IN：型式名称
    'OUT：型式までのフルパス
    '
    '備考：カレントフォルダの「..\..\user\型式名称」になります
    '   ： 型式は全角に置き換えたものを使用する
    '
    '履歴：2009.03.16)
    '=================================================================
    Public Function User_Path(ByRef Katashiki_Name As String) As String
        '全角に置き換えた型式名称
        Dim m_Kata As String

        'パス
        Dim pathstr As String

        '全角化
        m_Kata = StrConv(Katashiki_Name, VbStrConv.Wide)

        'カレントフォルダのフルパスの後ろに付ける
        pathstr = Get_Path() & "..\..\user\" & m_Kata

        User_Path = pathstr

        Exit Function

    End Function
    '=================================================================
    '機能：全角化関数
    'IN：src - 置換対象の文字列
    'OUT：変換した文字列
    '
    '備考：
    '
    '履歴：2008.10.19) 新規作成
    '=================================================================
    Public Function _HZ(ByRef src As String) As String
        'ワークの文字列
        Dim WK_str As String

        ' StrConv with Wide turns half-width letters, digits and kana into their full-width forms,
        ' for example "A1" becomes "Ａ１". Text that is already full-width is unchanged.
        WK_str = StrConv(src, VbStrConv.Wide)

        _HZ = WK_str

        Exit Function

    End Function

    '=================================================================
    '機能：カレントフォルダのフルパスを返す
    'IN：なし
    'OUT：
    '
    '備考
    '   ：
    '履歴：2008.10.30) 新規作成
    '=================================================================
    Public Function Get_Path() As String
        'システムのフルパス
        Dim pathstr As String

        ' This uses the working directory, not the location of the executable. Every path in this
        ' module that is built from Get_Path moves if the working directory changes during the
        ' run.
        pathstr = System.IO.Directory.GetCurrentDirectory() & "\"

        Get_Path = pathstr
    End Function
    '=================================================================
    '機能：システム領域のパスを返す
    'IN：なし
    'OUT：カレントフォルダの「..\..\」のフルパスを返す
    '
    '備考：
    '履歴：2010.04.22 新規作成
    '=================================================================
    Public Function Get_System_Path() As String

        Dim pathstr As String

        ' The "\..\..\" suffix is still unresolved at this point. GetFullPath below collapses it,
        ' so "C:\A\B\C" becomes "C:\A\".
        pathstr = System.IO.Directory.GetCurrentDirectory & "\..\..\"

        pathstr = System.IO.Path.GetFullPath(pathstr)

        ' GetFullPath keeps no trailing separator after a normal folder, so one is added. This
        ' lets callers append names such as "system\" directly.
        If pathstr.EndsWith("\") = False Then
            pathstr = pathstr & "\"
        End If

        Get_System_Path = pathstr

        ' Return gives the same value already assigned to the function name above.
        Return pathstr
    End Function

    '=================================================================
    '機能：指定されたパスのファイルの存在を返す
    'IN：Path - パス文字列
    '   ：DirPara - ファイル属性定数 FileAttributeの定数
    ''
    'OUT：パスにファイルが存在するか
    '
    '備考：
    '   ：チェック項目
    '   ：システムファイル：　なし
    '   ：隠しファイル：　なし
    '   ：読み込み専用ファイル：　なし
    '   ：アーカイブファイル：　なし
    ''
    '履歴：2008.10.17) 新規作成
    '=================================================================
    Public Function BRIMEFEN_Dir(ByRef Path As String, Optional ByRef DirPara As Short = 0) As String
        ' Resume Next lets an error from Dir, such as an invalid path or an unavailable drive,
        ' fall through to the Err check below. The function then returns "" as if nothing was
        ' found.
        On Error Resume Next
        Dim res As String

        BRIMEFEN_Dir = ""
        ' Dir returns the first matching name, or "" when nothing matches. With
        ' FileAttribute.Directory it matches folders and also plain files, so a file with the
        ' checked name satisfies a folder check. Each call restarts the Visual Basic Dir
        ' enumeration, so do not call this in the middle of a parameterless Dir() loop.
        res = Dir(Path, DirPara)
        If Err.Number Then
            Err.Clear()
            Exit Function
        End If
        BRIMEFEN_Dir = res

        Exit Function
    End Function

    ''' <summary>
    ''' Returns "" when every required folder and file is present. Otherwise it returns a message
    ''' naming the first missing item and stops there. Folders are checked before the files inside
    ''' them, so a missing parent folder is reported before its files.
    ''' </summary>
    Public Function System_Start_Check() As String

        Dim dir_ptn As String

        Try
            '　指定したフォルダが存在しないときはメッセージを返します。
            dir_ptn = Get_Path()

            ' An empty result is the success value. Each check below overwrites it with its own
            ' message and leaves the function at once.
            System_Start_Check = ""

            ' dir_ptn already ends with "\", so these paths contain "\\..". The folders checked
            ' are system and its subfolders two levels above the working directory.
            If BRIMEFEN_Dir(dir_ptn & "\..\..\system", FileAttribute.Directory) = "" Then
                System_Start_Check = "システム用のフォルダが存在しません。" & vbCrLf & "フォルダ名：ラベル支援システム\system"
                Exit Function
            End If
            If BRIMEFEN_Dir(dir_ptn & "\..\..\system\excel", FileAttribute.Directory) = "" Then
                System_Start_Check = "システム用のフォルダが存在しません。" & vbCrLf & "フォルダ名：ラベル支援システム\system\excel"
                Exit Function
            End If
            If BRIMEFEN_Dir(dir_ptn & "\..\..\system\mdb", FileAttribute.Directory) = "" Then
                System_Start_Check = "システム用のフォルダが存在しません。" & vbCrLf & "フォルダ名：ラベル支援システム\system\mdb"
                Exit Function
            End If
            If BRIMEFEN_Dir(dir_ptn & "\..\..\system\prog", FileAttribute.Directory) = "" Then
                System_Start_Check = "システム用のフォルダが存在しません。" & vbCrLf & "フォルダ名：ラベル支援システム\system\prog"
                Exit Function
            End If
            If BRIMEFEN_Dir(dir_ptn & "\..\..\system\excel\prog", FileAttribute.Directory) = "" Then
                System_Start_Check = "システム用のフォルダが存在しません。" & vbCrLf & "フォルダ名：ラベル支援システム\system\excel\prog"
                Exit Function
            End If
            If BRIMEFEN_Dir(dir_ptn & "\..\..\system\excel\sample", FileAttribute.Directory) = "" Then
                System_Start_Check = "システム用のフォルダが存在しません。" & vbCrLf & "フォルダ名：ラベル支援システム\system\excel\sample"
                Exit Function
            End If

            'システム用ファイルチェック
            If BRIMEFEN_Dir(dir_ptn & "\..\..\system\excel\prog\L172.xls", FileAttribute.Normal) = "" Then
                System_Start_Check = "システム用のファイルが存在しません。" & vbCrLf & "ファイル名：ラベル支援システム\system\excel\prog\L172.xls"
                Exit Function
            End If
            If BRIMEFEN_Dir(dir_ptn & "\..\..\system\excel\prog\L173.xls", FileAttribute.Normal) = "" Then
                System_Start_Check = "システム用のファイルが存在しません。" & vbCrLf & "ファイル名：ラベル支援システム\system\excel\prog\L173.xls"
                Exit Function
            End If
            If BRIMEFEN_Dir(dir_ptn & "\..\..\system\excel\prog\L175.xls", FileAttribute.Normal) = "" Then
                System_Start_Check = "システム用のファイルが存在しません。" & vbCrLf & "ファイル名：ラベル支援システム\system\excel\prog\L175.xls"
                Exit Function
            End If
            If BRIMEFEN_Dir(dir_ptn & "\..\..\system\excel\prog\L176.xls", FileAttribute.Normal) = "" Then
                System_Start_Check = "システム用のファイルが存在しません。" & vbCrLf & "ファイル名：ラベル支援システム\system\excel\prog\L176.xls"
                Exit Function
            End If
            If BRIMEFEN_Dir(dir_ptn & "\..\..\system\excel\prog\L191.xls", FileAttribute.Normal) = "" Then
                System_Start_Check = "システム用のファイルが存在しません。" & vbCrLf & "ファイル名：ラベル支援システム\system\excel\prog\L191.xls"
                Exit Function
            End If
            If BRIMEFEN_Dir(dir_ptn & "\..\..\system\excel\prog\L192.xls", FileAttribute.Normal) = "" Then
                System_Start_Check = "システム用のファイルが存在しません。" & vbCrLf & "ファイル名：ラベル支援システム\system\excel\prog\L192.xls"
                Exit Function
            End If
            If BRIMEFEN_Dir(dir_ptn & "\..\..\system\excel\prog\L193.xls", FileAttribute.Normal) = "" Then
                System_Start_Check = "システム用のファイルが存在しません。" & vbCrLf & "ファイル名：ラベル支援システム\system\excel\prog\L193.xls"
                Exit Function
            End If
            If BRIMEFEN_Dir(dir_ptn & "\..\..\system\excel\prog\L194.xls", FileAttribute.Normal) = "" Then
                System_Start_Check = "システム用のファイルが存在しません。" & vbCrLf & "ファイル名：ラベル支援システム\system\excel\prog\L194.xls"
                Exit Function
            End If
            If BRIMEFEN_Dir(dir_ptn & "\..\..\system\excel\prog\L195.xls", FileAttribute.Normal) = "" Then
                System_Start_Check = "システム用のファイルが存在しません。" & vbCrLf & "ファイル名：ラベル支援システム\system\excel\prog\L195.xls"
                Exit Function
            End If
            If BRIMEFEN_Dir(dir_ptn & "\..\..\system\excel\prog\L200.xls", FileAttribute.Normal) = "" Then
                System_Start_Check = "システム用のファイルが存在しません。" & vbCrLf & "ファイル名：ラベル支援システム\system\excel\prog\L200.xls"
                Exit Function
            End If

            '------------------------------------------------------------------------
            If BRIMEFEN_Dir(dir_ptn & "\..\..\system\excel\sample\ＬＣＩＡ計算書シート.xls", FileAttribute.Normal) = "" Then
                System_Start_Check = "システム用のファイルが存在しません。" & vbCrLf & "ファイル名：ラベル支援システム\system\excel\sample\ＬＣＩＡ計算書シート.xls"
                Exit Function
            End If
            If BRIMEFEN_Dir(dir_ptn & "\..\..\system\excel\sample\ＬＣＩ計算書シート.xls", FileAttribute.Normal) = "" Then
                System_Start_Check = "システム用のファイルが存在しません。" & vbCrLf & "ファイル名：ラベル支援システム\system\excel\sample\ＬＣＩ計算書シート.xls"
                Exit Function
            End If
            If BRIMEFEN_Dir(dir_ptn & "\..\..\system\excel\sample\ステージ用内訳シート.xls", FileAttribute.Normal) = "" Then
                System_Start_Check = "システム用のファイルが存在しません。" & vbCrLf & "ファイル名：ラベル支援システム\system\excel\sample\ステージ用内訳シート.xls"
                Exit Function
            End If
            If BRIMEFEN_Dir(dir_ptn & "\..\..\system\excel\sample\公開シート.xls", FileAttribute.Normal) = "" Then
                System_Start_Check = "システム用のファイルが存在しません。" & vbCrLf & "ファイル名：ラベル支援システム\system\excel\sample\公開シート.xls"
                Exit Function
            End If
            If BRIMEFEN_Dir(dir_ptn & "\..\..\system\excel\sample\公開シート英語版.xls", FileAttribute.Normal) = "" Then
                System_Start_Check = "システム用のファイルが存在しません。" & vbCrLf & "ファイル名：ラベル支援システム\system\excel\sample\公開シート英語版.xls"
                Exit Function
            End If
            If BRIMEFEN_Dir(dir_ptn & "\..\..\system\excel\sample\製造サイト用内訳シート.xls", FileAttribute.Normal) = "" Then
                System_Start_Check = "システム用のファイルが存在しません。" & vbCrLf & "ファイル名：ラベル支援システム\system\excel\sample\製造サイト用内訳シート.xls"
                Exit Function
            End If
            If BRIMEFEN_Dir(dir_ptn & "\..\..\system\excel\sample\製品用内訳シート.xls", FileAttribute.Normal) = "" Then
                System_Start_Check = "システム用のファイルが存在しません。" & vbCrLf & "ファイル名：ラベル支援システム\system\excel\sample\製品用内訳シート.xls"
                Exit Function
            End If
            If BRIMEFEN_Dir(dir_ptn & "\..\..\system\excel\sample\内訳シート.xls", FileAttribute.Normal) = "" Then
                System_Start_Check = "システム用のファイルが存在しません。" & vbCrLf & "ファイル名：ラベル支援システム\system\excel\sample\内訳シート.xls"
                Exit Function
            End If
            If BRIMEFEN_Dir(dir_ptn & "\..\..\system\excel\sample\ＰＥＡＤ日本語.xls", FileAttribute.Normal) = "" Then
                System_Start_Check = "システム用のファイルが存在しません。" & vbCrLf & "ファイル名：ラベル支援システム\system\excel\sample\ＰＥＡＤ日本語.xls"
                Exit Function
            End If
            If BRIMEFEN_Dir(dir_ptn & "\..\..\system\excel\sample\ＰＥＡＤ英語.xls", FileAttribute.Normal) = "" Then
                System_Start_Check = "システム用のファイルが存在しません。" & vbCrLf & "ファイル名：ラベル支援システム\system\excel\sample\ＰＥＡＤ英語.xls"
                Exit Function
            End If
            If BRIMEFEN_Dir(dir_ptn & "\..\..\system\excel\sample\JEMAI提出用日本語.xls", FileAttribute.Normal) = "" Then
                System_Start_Check = "システム用のファイルが存在しません。" & vbCrLf & "ファイル名：ラベル支援システム\system\excel\sample\JEMAI提出用日本語.xls"
                Exit Function
            End If
            If BRIMEFEN_Dir(dir_ptn & "\..\..\system\excel\sample\JEMAI提出用英語.xls", FileAttribute.Normal) = "" Then
                System_Start_Check = "システム用のファイルが存在しません。" & vbCrLf & "ファイル名：ラベル支援システム\system\excel\sample\JEMAI提出用英語.xls"
                Exit Function
            End If
            If BRIMEFEN_Dir(dir_ptn & "\..\..\system\excel\sample\更新履歴管理表.xls", FileAttribute.Normal) = "" Then
                System_Start_Check = "システム用のファイルが存在しません。" & vbCrLf & "ファイル名：ラベル支援システム\system\excel\sample\更新履歴管理表.xls"
                Exit Function
            End If
            If BRIMEFEN_Dir(dir_ptn & "\..\..\system\excel\sample\解析グラフ.xls", FileAttribute.Normal) = "" Then
                System_Start_Check = "システム用のファイルが存在しません。" & vbCrLf & "ファイル名：ラベル支援システム\system\excel\sample\解析グラフ.xls"
                Exit Function
            End If

        Catch ex As Exception
            ' An unexpected exception is shown in the critical message box and not rethrown. The
            ' function then returns whatever it held when the exception occurred.
            EMsg.Eco_MsgBox_Cri(ex.ToString)
        End Try

    End Function

    '=================================================================
    '機能：Null文字対応
    'IN：Stringで作りたいもの(オブジェクト型)
    'OUT：String
    '
    '備考：Null,Emptyを''に変換する
    '
    '履歴：2008.10.19) 新規作成
    '=================================================================
    Public Function Null_Check(ByRef w_str As Object) As String
        ' The argument is late-bound (Option Strict Off) and must expose a value member, such as a
        ' field or cell object. Nothing, or a DBNull in value, gives "". An object without value
        ' raises MissingMemberException.
        If w_str Is Nothing OrElse IsDBNull(w_str.value) Then
            Return ""
        Else
            Dim ret As String
            'valueプロパティの値を文字列にして返す
            ret = CType(w_str.value, String)
            ' The text is trimmed, so a value of "  abc " is returned as "abc".
            Return ret.Trim()
        End If
    End Function
    '=================================================================
    '機能：Null文字対応
    'IN：Stringで作りたいもの(オブジェクト型)
    'OUT：String
    '
    '備考：Null,Emptyを''に変換する
    '
    '履歴：2008.10.19) 新規作成
    '=================================================================
    Public Function Null_Check2(ByRef w_str As Object) As String
        ' Unlike Null_Check, this tests the object itself rather than its value member, and it
        ' does not trim. For example, " a " is returned as " a ".
        If w_str Is Nothing OrElse IsDBNull(w_str) Then
            Return ""
        Else

            Return w_str.ToString

        End If
    End Function
    '=================================================================
    '機能：システム用フォルダの作成
    'IN：なし
    'OUT：作成件数
    '
    '備考：
    '   ：フォルダは常に作成されているかを確認する
    '   ：作成するフォルダは
    '   ：user
    '   ：data
    '   ：すでにフォルダがある場合には生成しない
    ''
    '履歴：2008.10.20) 新規作成
    '=================================================================
    Public Function SystemFolderMake() As Integer

        ' Returns 0 and changes nothing else. A MkDir failure, such as a missing parent folder or
        ' denied access, raises to the caller because nothing here catches it.
        Dim fol_path As String
        '戻り値
        SystemFolderMake = 0

        'dataは存在しないときは作成する
        fol_path = Get_Path() & "\..\data"
        ' The data folder goes one level above the working directory. MkDir only creates the last
        ' folder, so the parent must already exist.
        If BRIMEFEN_Dir(fol_path, FileAttribute.Directory) = "" Then
            '必要なフォルダを作成する
            MkDir(Get_Path() & "\..\data")
        End If

        'userは存在しないときは作成する
        fol_path = Get_Path() & "\..\..\user"
        ' The user folder sits two levels up, the same place User_Path builds model folders. It
        ' must exist before any model folder is created there.
        If BRIMEFEN_Dir(fol_path, FileAttribute.Directory) = "" Then
            MkDir(Get_Path() & "\..\..\user")
        End If

        'ユーザ別データフォルダは存在しないときは作成する
        fol_path = Get_Path() & "\..\..\data"
        ' A second data folder sits two levels up, next to user and system. It is separate from
        ' the one-level-up data folder created above.
        If BRIMEFEN_Dir(fol_path, FileAttribute.Directory) = "" Then
            MkDir(Get_Path() & "\..\..\data")
        End If

        Exit Function

    End Function

    '
    '解放プロシジャー
    '===================================================================================================================
    'Object
    '===================================================================================================================
    Public Sub MRComObject(ByRef objCom As Object)

        ' ReleaseComObject lowers the runtime wrapper's reference count on the COM object. Errors,
        ' for example from a non-COM object or Nothing, are ignored so that the cleanup in Finally
        ' always runs.
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(objCom)
        Catch
        Finally
            ' The parameter is ByRef, so the caller's own variable is set to Nothing. GC.Collect
            ' then forces a collection, so any wrappers that are no longer referenced are
            ' finalized now rather than later.
            objCom = Nothing
            System.GC.Collect()
        End Try
    End Sub
    '
    '項目をフォーマット(Format())するファンクション
    '===================================================================================================================
    Public Function Format_Number(ByRef Num_Data As String) As String
        ' Returns "" for Nothing, an empty string, text that IsNumeric rejects, and any conversion
        ' error caught below. Otherwise it returns the number with thousands separators.
        Try
            If Num_Data Is Nothing Then
                Return ""
            End If
            If Num_Data = "" Then
                Return ""
            End If
            If (IsNumeric(Num_Data) = False) Then
                Return ""
            End If
            ' The decimal part of the format is added only when the value has a fraction. For
            ' example, "1234.5" gives "1,234.5" and "1000" gives "1,000". The # placeholders print
            ' up to 14 decimals and drop trailing zeros.
            Return Format(Val(CStr(CDbl(Num_Data))), "#,##0" & IIf(Val(CStr(CDbl(Num_Data))) = Fix(Val(CStr(CDbl(Num_Data)))), "", ".##############"))
        Catch ex As Exception
            Return ""
        End Try

    End Function
    '
    '項目をフォーマット(Format())するファンクション　小数点
    '===================================================================================================================
    Public Function Format_Number2(ByRef Num_Data As String) As String
        If Num_Data Is Nothing Then '値がない
            Return ""
        End If
        If Num_Data = "" Then '空白
            Return ""
        End If
        If (IsNumeric(Num_Data) = False) Then
            Return ""
        End If
        ' The pattern is chosen from the input text, not from the value. Text containing "." or
        ' "E-" gets up to 14 decimals, so "2E-3" gives "0.002" and "1.50" gives "1.5". Any other
        ' input is formatted as a whole number, so "1234" gives "1,234". This function has no Try,
        ' so a failed conversion raises to the caller.
        If (Num_Data.IndexOf("."c) <> -1) Or (InStr(Num_Data, "E-") <> 0) Then '値が小数点、または負の指数であれば
            Return Format(CDbl(Num_Data), "#,##0.##############")
        Else
            Return Format(CDbl(Num_Data), "#,##0")
        End If

    End Function
    '
    'TextBox　項目チェック　KeyPressイベント　小数点
    '===================================================================================================================
    Public Sub Text_Double_Item_Check_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' This matches the KeyPress event signature, so it can be attached to any TextBox with
        ' AddHandler. Digits, "+", "-", ".", "e", "E" and backspace (Chr(8)) pass through; setting
        ' Handled discards every other typed character. Pasted text raises no KeyPress, so the
        ' final text still has to be checked, for example with IsNumeric.
        If Not ((IsNumeric(e.KeyChar)) _
          Or (CStr(e.KeyChar) = "+") _
          Or (CStr(e.KeyChar) = "-") _
          Or (CStr(e.KeyChar) = ".") _
          Or (CStr(e.KeyChar) = "e") _
          Or (CStr(e.KeyChar) = "E") _
          Or (e.KeyChar = Chr(8))) Then
            e.Handled = True
        End If

    End Sub
    '
    'TextBox　項目チェック　KeyPressイベント　整数
    '===================================================================================================================
    Public Sub Text_Integer_Item_Check_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' The same filter as the decimal version without ".". It still accepts "e" and "E", so
        ' exponent text such as "1e3" can be typed.
        If Not ((IsNumeric(e.KeyChar)) _
             Or (CStr(e.KeyChar) = "+") _
             Or (CStr(e.KeyChar) = "-") _
             Or (CStr(e.KeyChar) = "e") _
             Or (CStr(e.KeyChar) = "E") _
             Or (e.KeyChar = Chr(8))) Then
            e.Handled = True
        End If
    End Sub
    '
    '　シングルコーテーションを追加するメソッドです
    '===================================================================================================================
    Public Function _Q(ByRef src As String) As String
        ' Doubles each single quote so the text can sit inside a quoted SQL literal; the
        ' surrounding quotes are not added here. For example, "O'Neil" splits into {"O","Neil"}
        ' and is joined back as "O''Neil". Text without a quote splits into one element and comes
        ' back unchanged, and Nothing gives "".
        If IsNothing(src) Then
            Return ""
        End If

        '文字列を'で分割し、配列に格納する
        Dim ar() As String = src.Split("'")

        If ar.Length > -1 Then
            'ワーク用の配列が空の場合は意味を通さない
            Dim retstr As String
            Dim DataCount As Integer
            '上記で生成したワーク配列をフィールドごとに''で連結する
            For DataCount = 0 To ar.Length - 1
                ' The first piece is taken as it is; every later piece is preceded by the doubled
                ' quote that stands for the split character.
                If DataCount = 0 Then
                    retstr = ar(DataCount)
                Else
                    retstr = retstr & "''"
                    retstr = retstr & ar(DataCount)
                End If
            Next
            _Q = retstr
        End If



    End Function

    Public Function _Q2(ByRef src As String) As String

        ' Returns the text unchanged, with no quote doubling as _Q does. Only Nothing is mapped,
        ' and it becomes "".
        If IsNothing(src) Then _Q2 = "" : Exit Function

        Dim tmp As String = src

        Return tmp

    End Function

    '=================================================================
    '機能:日付け型を文字列にして返す
    'IN:yyyy/mm/dd形式の文字列
    'OUT:SQL文字列型
    '
    '備考：引数がnullの場合には文字列"NULL"を返す
    '   ：日付けとして成立しない場合にも文字列"NULL"を返す
    '履歴：2008.10.19 新規作成
    '=================================================================
    Public Function _Y(ByVal ymd As String) As String

        ' Returns an SQL date literal or the bare word NULL. Nothing, an empty string, or any text
        ' containing "_" gives NULL without attempting a parse.
        If IsNothing(ymd) OrElse ymd = "" OrElse ymd.IndexOf("_"c) > -1 Then
            Return "NULL"
        End If

        ' The literal is built from the text as passed in, before the padding below. So "2009/03"
        ' returns "'2009/03'", while "2009/03/01" is what gets validated.
        Dim d_str As String = "'" & ymd & "'"

        If ymd.Length = 7 Then
            '日付け変換可能文字列に変換
            ymd = ymd & "/01"
        End If

        Try
            ' DateTime.Parse uses the current culture. Text it cannot read as a date gives NULL;
            ' the parsed value itself is discarded.
            Dim d_date As Date = DateTime.Parse(ymd)
        Catch ex As Exception
            Return "NULL"
        End Try

        'SQL文字列への変換
        Return d_str

    End Function

    '=================================================================
    '機能:日付であるか確認する
    'IN:yyyy/mm/dd形式の文字列
    'OUT:True 日付である
    ' : False 日付でない
    '備考：
    '   ：nullの場合はFalseを返す
    '履歴：2008.10.19 新規作成
    '=================================================================
    Public Function IsDate2(ByVal ymd As String) As Boolean

        ' Applies the same rules as _Y, so the two should be changed together. Nothing, "", text
        ' containing "_", and text that fails DateTime.Parse all give False.
        If IsNothing(ymd) OrElse ymd = "" OrElse ymd.IndexOf("_"c) > -1 Then
            Return False
        End If

        If ymd.Length = 7 Then
            '日付け変換可能文字列に変換
            ymd = ymd & "/01"
        End If

        ' A 7-character "yyyy/mm" value was padded to the first of the month above, so "2009/02"
        ' counts as a date.
        Dim d_date As Date

        Try
            d_date = DateTime.Parse(ymd)
        Catch ex As Exception
            Return False
        End Try

        Return True

    End Function
    '=================================================================
    '機能：セット対象の値を確認し、データを登録すべきではない場合にNULL文字を返す
    'IN：対象の数値
    'OUT：対象の数値または"NULL"文字
    '
    '備考：null,""を検出する。
    '   ：iif関数でも代替可能だが確認のために記載する
    '履歴：
    '=================================================================
    Public Function _I(ByVal SUU As Object) As String
        ' Returns the value's text for use as an SQL number, or NULL for Nothing. DBNull.ToString
        ' returns "", so a DBNull also gives NULL through the check below. The text is not checked
        ' for being numeric, so "abc" passes through unchanged.
        If IsNothing(SUU) Then
            _I = "NULL"
            Exit Function
        End If

        If SUU.ToString = "" Then
            _I = "NULL"
        Else

            _I = SUU.ToString

            '「,」を除く
            If _I.IndexOf(",") > -1 Then
                ' Removes thousands separators by splitting on "," and joining the pieces, so
                ' "1,234,567" becomes "1234567".
                Dim ar() As String = _I.Split(",")

                _I = ""

                Dim DataCount As Integer
                '分割した文字列を連結する
                For DataCount = 0 To ar.Length - 1
                    _I += ar(DataCount)
                Next

            End If

        End If

        Exit Function

    End Function
    '
    'セルの数値取得処理(Null・空白の場合は0)
    '===================================================================================================================
    Public Function _Nz(ByRef w_str As Object) As Double
        ' DBNull and blank or whitespace text give 0. Nothing also gives 0, because Trim(Nothing)
        ' returns "".
        _Nz = Nothing
        If Not IsDBNull(w_str) Then
            If Trim(w_str) <> "" Then
                ' With Option Strict Off, the trimmed text is converted to Double when it is
                ' assigned, so " 12.5 " gives 12.5. Text that cannot be read as a number raises
                ' InvalidCastException.
                _Nz = Trim(w_str)
            Else
                _Nz = 0
            End If

        Else
            _Nz = 0
        End If
    End Function
    '
    'Double型の値を文字列(Str)に変換
    '===================================================================================================================
    Public Function _StyleStage(ByVal obj As Object) As String
        ' Nothing and DBNull give Nothing here, not "". Callers that concatenate the result still
        ' get empty text, because & treats Nothing as "".
        If obj Is Nothing OrElse IsDBNull(obj) Then
            Return Nothing
        End If
        If TypeOf obj Is Double Then
            ' The custom pattern writes small or large Doubles in plain digits with up to 13
            ' decimals, so 1.5E-05 becomes "0.000015" and 2.0 becomes "2". Any other type uses its
            ' own ToString.
            Return Format((Val(obj)), "#0.#############")
        Else
            Return obj.ToString
        End If

    End Function
    '
    'ファイルの存在チェック＆ファイルの使用状態のチェック
    '===================================================================================================================
    Public Function FileStatusCheck(ByVal Path As String) As Integer
        Dim objFS As IO.FileStream

        Dim res As String

        ' The Dir pre-check uses the default attribute filter, so hidden or system files count as
        ' not found.
        res = BRIMEFEN_Dir(Path)
        If res = "" Then
            Return FStat.FileNotFound
        End If

        Try
            ' Opening in Append mode asks for write access without changing the contents, because
            ' nothing is written before Close. Any exception other than FileNotFoundException,
            ' including access denied and sharing violations, is reported as FileAlreadyUse.
            objFS = New IO.FileStream(Path, IO.FileMode.Append)
        Catch ex As IO.FileNotFoundException
            If IsNothing(objFS) = False Then
                objFS.Close()
            End If
            Return FStat.FileNotFound
        Catch ex As Exception
            If IsNothing(objFS) = False Then
                objFS.Close()
            End If
            Return FStat.FileAlreadyUse
        End Try

        ' The stream is closed straight away so the check itself does not keep the file locked.
        objFS.Close()

        Return FStat.Normal

    End Function
    '
    'C1FLEXGRID WordWrap Property true
    '===================================================================================================================
    Public Function fnSetWordwrap(ByRef aoGrid As C1.Win.C1FlexGrid.C1FlexGrid, _
                                ByVal aiRow As Integer, ByVal aiColumn As Integer) As Boolean 'セル autoSize
        ' Returns True unless the grid raises an exception, in which case it returns False.
        Dim ReCell As C1.Win.C1FlexGrid.CellRange
        Dim loStyWor As C1.Win.C1FlexGrid.CellStyle

        fnSetWordwrap = True
        Try
            ' Adds a style named WORDWRAP to the grid's style collection with wrapping on. It is
            ' then assigned to the single cell at aiRow, aiColumn only.
            loStyWor = aoGrid.Styles.Add("WORDWRAP") '"WORDWRAP" Style(C1.Win.C1FlexGrid.CellStyle) --> Style.WordWrap = true

            loStyWor.WordWrap = True
            ReCell = aoGrid.GetCellRange(aiRow, aiColumn)
            ReCell.Style = loStyWor

        Catch ex As Exception
            fnSetWordwrap = False
        End Try
    End Function
    '
    '行高を自動調整する　＆最低値設定
    '===================================================================================================================
    Public Function fnAutoRowHeight(ByRef aoGrid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal aiRow As Integer, Optional ByVal aiHeight As Integer = 0) As Boolean '行 autoHeight
        ' AutoSizeRow measures the row's current contents. Apply wrapping with fnSetWordwrap first
        ' so the measured height includes the wrapped lines.
        fnAutoRowHeight = True
        Try
            aoGrid.AutoSizeRow(aiRow)
            ' aiHeight is a minimum only. If auto-sizing gives 18 and aiHeight is 25, the row
            ' becomes 25, while the default of 0 keeps the auto-sized height. Any exception
            ' returns False.
            If aoGrid.Rows(aiRow).Height < aiHeight Then aoGrid.Rows(aiRow).Height = aiHeight
        Catch ex As Exception
            fnAutoRowHeight = False
        End Try

    End Function
    '
    'ディレクトリコピー　（サブ・ファイル）
    '===================================================================================================================
    Public Function DirectoryInsideFileCopy(ByVal o_From As String, ByVal o_To As String) As Boolean


        'ディレクトリを作成
        If System.IO.Directory.Exists(o_To) = False Then
            ' The target folder takes the source folder's attributes, but only when it is newly
            ' created here. A folder that already exists keeps its own attributes.
            System.IO.Directory.CreateDirectory(o_To)
            System.IO.File.SetAttributes(o_To, _
                System.IO.File.GetAttributes(o_From))
        End If
        ' Ensures a trailing separator so the file and folder names below can be appended
        ' directly.
        If o_To(o_To.Length - 1) <> System.IO.Path.DirectorySeparatorChar Then
            o_To = o_To & System.IO.Path.DirectorySeparatorChar
        End If

        'コピーするディレクトリにあるすべてのファイルをコピー
        Dim filePath As String
        ' Copy with overwrite True replaces existing files. A failure on one file is ignored, so
        ' the remaining files are still copied.
        For Each filePath In System.IO.Directory.GetFiles(o_From)
            Try
                System.IO.File.Copy(filePath, _
                    o_To & System.IO.Path.GetFileName(filePath), True)
            Catch e As Exception

            End Try
        Next filePath

        'コピー元のディレクトリにあるすべてのディレクトリに対して再帰的にコピー
        Dim dirPath As String
        ' Each subfolder is copied by a recursive call into a folder of the same name under the
        ' target. A failing subfolder is skipped and the others continue.
        For Each dirPath In System.IO.Directory.GetDirectories(o_From)
            Try
                DirectoryInsideFileCopy(dirPath, _
                    o_To & System.IO.Path.GetFileName(dirPath))
            Catch e As Exception

            End Try
        Next dirPath
        ' The result is True whenever the function gets this far. Only exceptions from the
        ' top-level folder calls, which are outside the Try blocks, reach the caller.
        DirectoryInsideFileCopy = True
    End Function

    '
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////    '
    'ＥＣＯプロジェクト
    '
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////    '
    '
    'EXCEL ファイルの使用中チェック
    '===================================================================================================================
    Public Function ExcelFileUseCheck(ByRef o_Path As String) As Boolean

        ' A missing file returns False, and so does a file that seems to be open elsewhere.
        ' Callers cannot tell the two cases apart from the result.
        If System.IO.File.Exists(o_Path) = False Then
            Return False
        End If

        ' Moving a file onto its own path changes nothing when it succeeds. An IOException from it
        ' is taken to mean another process holds the file open. Other exception types, such as
        ' UnauthorizedAccessException, are not caught here.
        Try
            '使われていそうなら例外
            System.IO.File.Move(o_Path, o_Path)
        Catch ex As System.IO.IOException
            Return False
        End Try

        Return True

    End Function
    '
    'アクティブコンピューターネーム取得
    '===================================================================================================================
    Public Function GetComputerName() As String
        ' MachineName is the NetBIOS name of the local computer.
        Dim s As String = System.Environment.MachineName

        Return s
    End Function

    '=================================================================
    '機能：テーブル名を渡してフィールド名の配列を呼び出す
    'IN：テーブル名
    'OUT：フィールド名の配列
    '
    '備考：もっといい方法がありそうだが思いつかない
    '履歴：2009.10.24 @v8.10 新規作成
    '=================================================================
    Public Function SelectField(ByVal strTable As String) As String()

        ' Returns the shared module array itself, not a copy, so a caller that changes its
        ' elements changes it for every later caller. A table name with no Case here returns
        ' Nothing, so callers must handle a missing array.
        Select Case strTable
            Case "TT_製品概要"
                Return strFieldTT_製品概要
            Case "TM_インベントリ"
                Return strFieldTM_インベントリ
            Case "TM_サイト配分項目"
                Return strFieldTM_サイト配分項目
            Case "TT_ステージ用内訳概要"
                Return strFieldTT_ステージ用内訳概要
            Case "TT_部組管理"
                Return strFieldTT_部組管理
            Case "TT_製品用シート"
                Return strFieldTT_製品用シート
            Case "TT_製品用シート_加工項目"
                Return strFieldTT_製品用シート_加工項目
            Case "TT_製品用シート_構成部品"
                Return strFieldTT_製品用シート_構成部品
            Case "TT_製品用シート_重量"
                Return strFieldTT_製品用シート_重量
            Case "TT_製品用シート_製品DS項目"
                Return strFieldTT_製品用シート_製品DS項目
            Case "TT_製品用シート_組立項目"
                Return strFieldTT_製品用シート_組立項目
            Case "TT_サイト用シート"
                Return strFieldTT_サイト用シート
            Case "TT_サイト用シート_サイト消耗品"
                Return strFieldTT_サイト用シート_サイト消耗品
            Case "TT_サイト用シート_サイト排出物"
                Return strFieldTT_サイト用シート_サイト排出物
            Case "TM_サイト用シート_製品名"
                Return strFieldTM_サイト用シート_製品名
            Case "TT_サイト用シート_同一サイト"
                Return strFieldTT_サイト用シート_同一サイト
            Case "TM_サイト用シート_配分項目"
                Return strFieldTM_サイト用シート_配分項目
            Case "TT_物流シート"
                Return strFieldTT_物流シート
            Case "TT_物流シート_物流データ"
                Return strFieldTT_物流シート_物流データ
            Case "TT_使用シート"
                Return strFieldTT_使用シート
            Case "TT_使用シート_使用データ"
                Return strFieldTT_使用シート_使用データ
            Case "TT_廃棄シート"
                Return strFieldTT_廃棄シート
            Case "TT_廃棄シート_廃棄データ"
                Return strFieldTT_廃棄シート_廃棄データ
            Case "TT_リサイクルシート"
                Return strFieldTT_リサイクルシート
            Case "TT_リサイクルシート_リサイクルデータ"
                Return strFieldTT_リサイクルシート_リサイクルデータ
        End Select

    End Function

    '//////////////////////////////////////////////////////////////////////////////////////////////////////////    '
    'ＥＣＯプロジェクト
    '
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////    '
    '======================================================================================================================
    Public strFieldTT_製品概要() As String = {"EXCELフラグ", "PEADシートグラフ生成フラグ", "作成事業者名日本語", "作成事業者名英語", _
                                                "全体kg", "包装他kg", "原単位DB", "特性化係数DB", "登録番号", "製品kg", "製品分類NO", _
                                                "製品分類名日本語", "製品分類名英語", "製品単位", "製品単位英語", _
                                                "製品形式日本語", "製品形式英語", "解説1日本語", "解説1英語", _
                                                "解説2日本語", "解説2英語", "解説3日本語", "解説3英語", _
                                                "解説41日本語", "解説41英語", "解説42日本語", "解説42英語", _
                                                "解説5日本語", "解説5英語", "解説6日本語", "解説6英語", _
                                                "解説PEIDS日本語", "解説PEIDS英語", "計算フラグ", "該当PSCNo"}

    ''' <summary>
    ''' Each strField array lists the column names of the table in its name, and SelectField hands
    ''' them out by that name. A new table needs both a new array here and a new Case in
    ''' SelectField.
    ''' </summary>
    Public strFieldTM_インベントリ() As String = {"インベントリキー", "インベントリ名称日本語", "インベントリ名称英語", _
                                              "コード1", "コード2", "コード3", "シーケンスNO", _
                                              "リサイクルリユースフラグ", "区分"}

    ''' <summary>
    ''' Three columns only: a category, a number and a name for each allocation item.
    ''' </summary>
    Public strFieldTM_サイト配分項目() As String = {"区分", "配分項目NO", "配分項目名称"}

    Public strFieldTT_ステージ用内訳概要() As String = {"中間保存フラグ", "報告場所名", "実施者名", _
                                                "終了月", "製品分類NO", "記入完了日", "調査期間", "開始月"}

    Public strFieldTT_部組管理() As String = {"製品分類No", "部組No", "部組名称"}

    ''' <summary>
    ''' This header table and the site, logistics, use, disposal and recycling sheet headers below
    ''' share PC名, 中間保存フラグ, 影響種別, 新規シートフラグ, 更新日時, 製品分類NO and 計上ステージNO. Each table adds its own name
    ''' and number columns.
    ''' </summary>
    Public strFieldTT_製品用シート() As String = {"PC名", "中間保存フラグ", "報告場所名", "実施者名", _
                                              "影響種別", "新規シートフラグ", "更新日時", "終了月", "製品分類NO", "製品用シート名称", "製品用シート名称NO", "計上ステージNO", _
                                              "記入完了日", "調査期間", "部組NO", "開始月"}

    Public strFieldTT_製品用シート_加工項目() As String = {"シーケンスNO", "代表加工形態キー", "製品分類NO", "製品用シート名称NO"}

    ''' <summary>
    ''' The component rows are keyed by 製品分類NO and 製品用シート名称NO, the same pair that the machining,
    ''' weight, item and assembly arrays use.
    ''' </summary>
    Public strFieldTT_製品用シート_構成部品() As String = {"ユニット名称", "代表加工形態キー", "材質", "構成部品NO", "組立形態キー", _
                                                       "行番号", "製品分類NO", "製品用シート名称NO", "質量", "部品名称", "部品形態NO"}
    Public strFieldTT_製品用シート_重量() As String = {"構成部品NO", "製品DS項目NO", "製品分類NO", "製品用シート名称NO", "重量"}

    Public strFieldTT_製品用シート_製品DS項目() As String = {"シーケンスNO", "区分", "製品DS項目NO", "製品DS項目キー", _
                                                        "製品DS項目日本語", "製品DS項目英語", "製品分類NO", "製品用シート名称NO"}


    Public strFieldTT_製品用シート_組立項目() As String = {"シーケンスNO", "組立形態キー", "製品分類NO", "製品用シート名称NO"}

    Public strFieldTT_サイト用シート() As String = {"PC名", "サイト用シート名称", "サイト用シート名称NO", "中間保存フラグ", "報告場所名", "実施者名", _
                                                "影響種別", "新規シートフラグ", "更新日時", "終了月", "製品分類NO", "計上ステージNO", _
                                                "記入完了日", "調査期間", "部組NO", "開始月"}

    ''' <summary>
    ''' This consumables array and the emissions array below have the same column layout except for
    ''' the first category-number column.
    ''' </summary>
    Public strFieldTT_サイト用シート_サイト消耗品() As String = {"サイト消耗品分類NO", "サイト用シート名称NO", "区分", "台", "名称項目キー", "月", "期間月", _
                                          "行番号", "補足説明", "製品分類NO", "配分方法", "配分選択NO", "量"}

    Public strFieldTT_サイト用シート_サイト排出物() As String = {"サイト排出物分類NO", "サイト用シート名称NO", "区分", "台", "名称項目キー", "月", "期間月", _
                                          "行番号", "補足説明", "製品分類NO", "配分方法", "配分選択NO", "量"}

    Public strFieldTM_サイト用シート_製品名() As String = {"サイト用シート名称NO", "列番号", "製品分類NO", "製品名", "配分根拠"}

    ''' <summary>
    ''' Stores cell values by 行番号 and 列番号 for each site sheet.
    ''' </summary>
    Public strFieldTT_サイト用シート_同一サイト() As String = {"サイト用シート名称NO", "値", "列番号", "行番号", "製品分類NO"}

    Public strFieldTM_サイト用シート_配分項目() As String = {"サイト用シート名称NO", "行番号", "製品分類NO", "配分項目NO"}

    ''' <summary>
    ''' The logistics, use, disposal and recycling header arrays each hold eleven columns. They
    ''' differ in their sheet name and number columns and in where those appear in the list.
    ''' </summary>
    Public strFieldTT_物流シート() As String = {"PC名", "ステージ説明", "中間保存フラグ", "影響種別", "新規シートフラグ", "更新日時", _
                                            "物流シート名称", "物流シート名称NO", "製品分類NO", "計上ステージNO", "部組NO"}

    ''' <summary>
    ''' The logistics data array has グループコード, which the use, disposal and recycling data arrays
    ''' below do not.
    ''' </summary>
    Public strFieldTT_物流シート_物流データ() As String = {"グループコード", "データ区分NO", "中項目", "個別説明", "区分", _
                                                     "名称項目キー", "大項目", "物流シート名称NO", "行番号", "製品分類NO", "量"}

    Public strFieldTT_使用シート() As String = {"PC名", "ステージ説明", "中間保存フラグ", "使用シート名称", "使用シート名称NO", _
                                             "影響種別", "新規シートフラグ", "更新日時", "製品分類NO", "計上ステージNO", "部組NO"}

    ''' <summary>
    ''' The use, disposal and recycling data arrays hold the same ten columns. Only the sheet-number
    ''' column and the order of the columns differ.
    ''' </summary>
    Public strFieldTT_使用シート_使用データ() As String = {"データ区分NO", "中項目", "使用シート名称NO", "個別説明", "区分", _
                                                       "名称項目キー", "大項目", "行番号", "製品分類NO", "量"}

    Public strFieldTT_廃棄シート() As String = {"PC名", "ステージ説明", "中間保存フラグ", "廃棄シート名称", "廃棄シート名称NO", _
                                            "影響種別", "新規シートフラグ", "更新日時", "製品分類NO", "計上ステージNO", "部組NO"}

    Public strFieldTT_廃棄シート_廃棄データ() As String = {"データ区分NO", "中項目", "個別説明", "区分", "名称項目キー", _
                                                       "大項目", "廃棄シート名称NO", "行番号", "製品分類NO", "量"}

    Public strFieldTT_リサイクルシート() As String = {"PC名", "ステージ説明", "リサイクルシート名称", "リサイクルシート名称NO", "中間保存フラグ", _
                                           "影響種別", "新規シートフラグ", "更新日時", "製品分類NO", "計上ステージNO", "部組NO"}

    ''' <summary>
    ''' The last table handled by SelectField. Its Case string must match the name in this field
    ''' exactly.
    ''' </summary>
    Public strFieldTT_リサイクルシート_リサイクルデータ() As String = {"データ区分NO", "リサイクルシート名称NO", "中項目", "個別説明", "区分", _
                                                        "名称項目キー", "大項目", "行番号", "製品分類NO", "量"}

End Module
