' Wraps the Windows shell SHFileOperation call to delete, copy or move one file at a time, keeping
' undo information so that deletes go to the Recycle Bin. Each public method fills a fresh
' SHFILEOPSTRUCT with the caller's window handle, an operation code and full paths. It then calls
' the ANSI entry point and maps the shell's result to JM_OK or JM_NG. The three methods share no
' state, so they can be called in any order.
Imports System.Runtime.InteropServices
Public Class CDFileHandling
    '--------------------------------------------------------
    'SHFileOperation定数
    '--------------------------------------------------------
    '行われる動作 
    Const FO_MOVE As Integer = &H1
    Const FO_COPY As Integer = &H2
    Const FO_DELETE As Integer = &H3
    Const FO_RENAME As Integer = &H4
    '動作を制御するオプション 
    Const FOF_MULTIDESTFILES As Integer = &H1
    Const FOF_CONFIRMMOUSE As Integer = &H2
    Const FOF_SILENT As Integer = &H4
    Const FOF_RENAMEONCOLLISION As Integer = &H8
    Const FOF_NOCONFIRMATION As Integer = &H10
    Const FOF_WANTMAPPINGHANDLE As Integer = &H20
    Const FOF_ALLOWUNDO As Integer = &H40
    Const FOF_FILESONLY As Integer = &H80
    Const FOF_NOCONFIRMMKDIR As Integer = &H200
    Const FOF_SIMPLEPROGRESS As Integer = &H100

    ''' <summary>
    ''' Mirrors the shell's file-operation structure field by field in sequential order; the path
    ''' fields are marshaled as ANSI strings to match the SHFileOperationA entry point declared
    ''' below.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)> _
    Private Structure SHFILEOPSTRUCT
        'ユーザーメッセージを表示するウィンドウのハンドル
        Dim hWnd As IntPtr
        '実行する動作
        Dim wFunc As Integer
        '処理するファイルのパス
        <MarshalAs(UnmanagedType.LPStr)> Dim pFrom As String
        '変更先のパス
        <MarshalAs(UnmanagedType.LPStr)> Dim pTo As String
        '動作を制御するオプション
        Dim fFlags As Short
        '中止したかどうかを返す(基本的にはFalseを渡す)
        Dim fAnyOperationsAborted As Boolean
        'ファイル操作に影響を与えない(基本的にはIntPtr.Zeroを渡す)
        Dim hNameMappings As Integer
        '動作の進捗状況表示ダイアログのタイトル
        <MarshalAs(UnmanagedType.LPStr)> Dim lpszProgressTitle As String
    End Structure

    '-----------------------------------------------------------------
    'Shell32のリンク
    '-----------------------------------------------------------------
    Private Declare Function SHFileOperation Lib "shell32" _
         Alias "SHFileOperationA" (ByRef lpFileOp As SHFILEOPSTRUCT) As Integer
    ''' <summary>
    ''' JM_OK and JM_NG are the only values the public methods return, so callers compare against
    ''' these rather than the raw shell result.
    ''' </summary>
    Public Const JM_OK As Integer = 0
    Public Const JM_NG As Integer = 1

    '-----------------------------------------------------------------
    'ファイルの削除
    'HWND :ユーザーメッセージを表示する親ウィンドウのハンドル
    'FileName:削除するファイルのパス
    'Return Code
    ' 0 : 正常に処理できた
    '-----------------------------------------------------------------
    Public Function FileDelete(ByVal hwnd As IntPtr, ByVal FileName As String) As Integer
        ' GetFullPath raises an exception for an empty or invalid name before any shell call is
        ' made. No confirmation-suppressing flags are set, so the shell may prompt or show
        ' progress under hwnd.
        Dim Ret As Integer
        Dim ErrNO As Integer
        Dim SHFileStruct As SHFILEOPSTRUCT
        SHFileStruct = New SHFILEOPSTRUCT()

        Ret = JM_OK
        ' SHFileOperation用構造体を設定 
        SHFileStruct.hWnd = hwnd '親ウィンドウハンドル 
        SHFileStruct.wFunc = FO_DELETE '処理の指定（ここでは削除）
        ' The shell expects the path list to end with two null characters; the marshaler adds one
        ' terminator and the appended vbNullChar supplies the other, so C:\a.txt is passed as
        ' C:\a.txt, null, null.
        SHFileStruct.pFrom = System.IO.Path.GetFullPath(FileName) & vbNullChar '削除するファイル
        SHFileStruct.fFlags = FOF_ALLOWUNDO  'ゴミ箱を経由

        '処理実行 
        ErrNO = SHFileOperation(SHFileStruct)
        ' A result of 0 or 7 leaves Ret at JM_OK, and every other value is reported as JM_NG.
        Select Case ErrNO
            Case 0
            Case 7
            Case Else
                Ret = JM_NG
        End Select
        FileDelete = Ret
    End Function
    '-----------------------------------------------------------------
    'ファイルのコピー
    'HWND :ユーザーメッセージを表示する親ウィンドウのハンドル
    'FromFileName:コピー元ファイルのパス
    'ToFileName:コピー先ファイルのパス
    'Return Code
    ' 0 : 正常に処理できた
    '-----------------------------------------------------------------
    Public Function FileCopy(ByVal hwnd As IntPtr, ByVal FromFileName As String, ByVal ToFileName As String) As Integer
        Dim Ret As Integer
        Dim ErrNO As Integer
        Dim SHFileStruct As SHFILEOPSTRUCT
        SHFileStruct = New SHFILEOPSTRUCT()

        Ret = JM_OK
        ' SHFileOperation用構造体を設定 
        SHFileStruct.hWnd = hwnd '親ウィンドウハンドル 
        SHFileStruct.wFunc = FO_COPY '処理の指定（ここではコピー）
        SHFileStruct.pFrom = System.IO.Path.GetFullPath(FromFileName) & vbNullChar 'コピー元ファイル
        ' pTo is given the same double-null ending as pFrom, because the shell reads the
        ' destination as a list too.
        SHFileStruct.pTo = System.IO.Path.GetFullPath(ToFileName) & vbNullChar 'コピー先ファイル（フォルダ)
        SHFileStruct.fFlags = FOF_ALLOWUNDO  '元に戻す情報を保存

        '処理実行 
        ErrNO = SHFileOperation(SHFileStruct)
        Select Case ErrNO
            Case 0
            Case 7
            Case Else
                Ret = JM_NG
        End Select
        FileCopy = Ret
    End Function
    '-----------------------------------------------------------------
    'ファイルの移動
    'HWND :ユーザーメッセージを表示する親ウィンドウのハンドル
    'FromFileName:移動元ファイルのパス
    'ToFileName:移動先ファイルのパス
    'Return Code
    ' 0 : 正常に処理できた
    '-----------------------------------------------------------------
    Public Function FileMove(ByVal hwnd As IntPtr, ByVal FromFileName As String, ByVal ToFileName As String) As Integer
        Dim Ret As Integer
        Dim ErrNO As Integer
        Dim SHFileStruct As SHFILEOPSTRUCT
        SHFileStruct = New SHFILEOPSTRUCT()

        Ret = JM_OK
        ' SHFileOperation用構造体を設定 
        SHFileStruct.hWnd = hwnd '親ウィンドウハンドル 
        SHFileStruct.wFunc = FO_MOVE '処理の指定（ここでは移動）
        SHFileStruct.pFrom = System.IO.Path.GetFullPath(FromFileName) & vbNullChar '移動元ファイル
        SHFileStruct.pTo = System.IO.Path.GetFullPath(ToFileName) & vbNullChar '移動先ファイル（フォルダ)
        SHFileStruct.fFlags = FOF_ALLOWUNDO  '元に戻す情報を保存

        '処理実行 
        ErrNO = SHFileOperation(SHFileStruct)
        ' This is the same rule as in the other two methods written as one condition: only 0 and 7
        ' count as success.
        If ErrNO <> 0 AndAlso ErrNO <> 7 Then
            Ret = JM_NG
        End If

        FileMove = Ret
    End Function

End Class
