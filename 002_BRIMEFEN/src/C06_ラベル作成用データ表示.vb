' Prepares and shows the per-model Excel workbooks. Pattern_File_Refresh copies the blank
' templates from excel\sample into the model folder. Each sheet function then runs a macro
' workbook over one of those copies, opens it, or does both. The macro functions share one
' sequence: check that the target exists, check that it is not in use by renaming it onto itself,
' check that the macro workbook in excel\prog exists, write paths and options to the BRIMEFEN/PROG
' settings, open the macro workbook hidden through Excel_Operation, run Auto_Open1 and dispose.
' Those settings are the only values handed to the macro, and they persist between calls, so any
' key a function does not write keeps the value from an earlier call. Most failures end in an
' Eco_MsgBox_Cri message and a False or empty result rather than an exception.
Option Strict Off
Option Explicit On
Public Class C06_ラベル作成用データ表示

    '' Win32APIの関数定義
    Private Declare Function GetDesktopWindow Lib "user32" () As Integer

    ''' <summary>
    ''' ANSI entry point: lpFile is marshalled as LPStr, so the path is converted to the system code
    ''' page before the shell sees it. The callers treat a return value below 32 as failure and
    ''' anything else, including their own 999 placeholder, as success.
    ''' </summary>
    Private Declare Function ShellExecute _
        Lib "shell32" Alias "ShellExecuteA" ( _
            ByVal hWnd As Integer, _
            ByVal lpOperation As String, _
            <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpFile As String, _
            ByVal lpParameters As String, _
            ByVal lpDirectory As String, _
            ByVal nShowCmd As Integer _
            ) As Integer

    ''' <summary>
    ''' The in-use checks below rename a file onto its own name, which Windows allows unless the file
    ''' is open. Mono's Rename refuses any existing target, so the move is made directly.
    ''' </summary>
    Private Sub Rename(ByVal OldPath As String, ByVal NewPath As String)
        ' Any exception from Move goes back to the caller. Under the callers' On Error Resume Next
        ' it only sets Err.Number, which they read on the very next statement.
        System.IO.File.Move(OldPath, NewPath)
    End Sub

    ''' <summary>
    ''' Restores all thirteen template workbooks from excel\sample into the folder
    ''' User_Path(katashikiName). Callers must run it before the sheet functions, which stop with a
    ''' missing-file message when their target is absent. 内訳シート.xls is not among the copies, so
    ''' 内訳シート_L171_表示 depends on that file already being in the folder.
    ''' </summary>
    Public Sub Pattern_File_Refresh(ByVal katashikiName As String)

        Try
            ' Each copy overwrites (True) the workbook of the same name in the model folder, so
            ' anything filled into it earlier is lost. All copies share one Try and run in this
            ' order. The first failure stops the later copies, keeps the earlier ones, and is
            ' reported in a message. If the model folder does not exist, the first copy fails.
            System.IO.File.Copy(Get_Path() & "\..\excel\sample\ＰＥＡＤ日本語.xls", _
                                User_Path(katashikiName) & "\ＰＥＡＤ日本語.xls", True)

            ' Each template name is used unchanged as the destination name, because the sheet
            ' functions later look the files up under exactly these names.
            System.IO.File.Copy(Get_Path() & "\..\excel\sample\ＰＥＡＤ英語.xls", _
                                User_Path(katashikiName) & "\ＰＥＡＤ英語.xls", True)
            System.IO.File.Copy(Get_Path() & "\..\excel\sample\公開シート.xls", _
                                User_Path(katashikiName) & "\公開シート.xls", True)
            System.IO.File.Copy(Get_Path() & "\..\excel\sample\公開シート英語版.xls", _
                                User_Path(katashikiName) & "\公開シート英語版.xls", True)

            System.IO.File.Copy(Get_Path() & "\..\excel\sample\製品用内訳シート.xls", _
                                User_Path(katashikiName) & "\製品用内訳シート.xls", True)
            System.IO.File.Copy(Get_Path() & "\..\excel\sample\製造サイト用内訳シート.xls", _
                                User_Path(katashikiName) & "\製造サイト用内訳シート.xls", True)
            System.IO.File.Copy(Get_Path() & "\..\excel\sample\ステージ用内訳シート.xls", _
                                User_Path(katashikiName) & "\ステージ用内訳シート.xls", True)

            System.IO.File.Copy(Get_Path() & "\..\excel\sample\ＬＣＩ計算書シート.xls", _
                                User_Path(katashikiName) & "\ＬＣＩ計算書シート.xls", True)
            System.IO.File.Copy(Get_Path() & "\..\excel\sample\ＬＣＩＡ計算書シート.xls", _
                                User_Path(katashikiName) & "\ＬＣＩＡ計算書シート.xls", True)

            ' The JEMAI and history workbooks copied here are the ones that JEMAI提出用_*_表示 and
            ' 更新履歴_管理表_表示 open. Those functions never copy them themselves.
            System.IO.File.Copy(Get_Path() & "\..\excel\sample\JEMAI提出用日本語.xls", _
                                User_Path(katashikiName) & "\JEMAI提出用日本語.xls", True)
            System.IO.File.Copy(Get_Path() & "\..\excel\sample\JEMAI提出用英語.xls", _
                                User_Path(katashikiName) & "\JEMAI提出用英語.xls", True)
            System.IO.File.Copy(Get_Path() & "\..\excel\sample\更新履歴管理表.xls", _
                                User_Path(katashikiName) & "\更新履歴管理表.xls", True)
            System.IO.File.Copy(Get_Path() & "\..\excel\sample\解析グラフ.xls", _
                                User_Path(katashikiName) & "\解析グラフ.xls", True)

        Catch ex As Exception

            ''エラーの場合はメッセージを表示する
            EMsg.Eco_MsgBox_Cri("ファイルの更新に失敗しました。" & vbCrLf & ex.Message)

        End Try

    End Sub

    'ファイルの使用中チェック
    Public Function ReportFileUsingCheck(ByVal 形式_Name As String, ByVal arrSampleFileList As ArrayList) As Boolean

        Dim strFileName As String
        Dim strFilePath As String

        ' The trailing separator is added once here, so every name in the list must be a bare file
        ' name relative to the model folder.
        Dim dirpath As String = User_Path(形式_Name) & "\"
        ' Under Option Strict Off the Integer 0 converts to False. Every Exit Function below
        ' therefore returns False, and only a completed loop reaches True.
        ReportFileUsingCheck = 0

        ' ToArray takes a snapshot, and each Object element is assigned to the String variable
        ' through the implicit conversion that Option Strict Off allows. An empty list skips the
        ' loop and returns True. A Nothing list throws here and is not caught. Checking stops at
        ' the first missing or busy file, so only one message is shown and later names go
        ' unchecked.
        For Each strFileName In arrSampleFileList.ToArray

            ' For example, model folder X:\m\A and name a.xls give X:\m\A\a.xls.
            strFilePath = dirpath & strFileName
            ' An empty result from BRIMEFEN_Dir is treated as the file not existing.
            If BRIMEFEN_Dir(strFilePath, 0) = "" Then

                EMsg.Eco_MsgBox_Cri("ファイルが存在しません。ファイル名：" & strFileName)
                Exit Function

            End If
            Try
                ' The self-move is the in-use probe. Only IOException is caught and reported as in
                ' use. Any other exception, such as a denied access, is not handled here and
                ' reaches the caller.
                System.IO.File.Move(strFilePath, strFilePath)
            Catch ioex As System.IO.IOException
                EMsg.Eco_MsgBox_Cri("ファイルは使用中です。ファイル名：" & strFileName)
                Exit Function
            End Try

        Next

        ReportFileUsingCheck = True

    End Function

    '★ＰＥＡＤ--日本語シート(L170C.XLS)作成
    Public Function ＰＥＡＤシート_L170_複写(ByVal Sheet_Name As String, ByVal 形式_Name As String, ByVal Grf_flg As Boolean, Optional ByRef prog As WaitDialog = Nothing) As Boolean

        ' With On Error Resume Next, no statement below raises to the caller. Failures are seen
        ' only through Err.Number after the rename and the macro run, the BRIMEFEN_Dir results and
        ' getIsDisposedErr.
        ' The result stays False unless the last check passes.
        On Error Resume Next

        ＰＥＡＤシート_L170_複写 = False

        Dim Full_Path As String
        ' This is the target workbook in the model folder. Only its existence and lock state are
        ' checked here, and Excel is never pointed at it directly.
        Full_Path = User_Path(形式_Name) & "\ＰＥＡＤ日本語.xls"

        Dim prg_Path As String
        ' ＰＥＡＤシート_L170E_複写 opens the same macro workbook and writes identical settings. Nothing
        ' written to the settings tells Japanese from English; the two functions differ only in
        ' which target file they check.
        prg_Path = Get_Path() & "..\excel\prog\L170C.xls"

        ' An empty result from BRIMEFEN_Dir stops the run before anything is locked or written.
        ' prog is handed to the message call together with the text.
        If BRIMEFEN_Dir(Full_Path, 0) = "" Then

            EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しません。ファイル名：ＰＥＡＤ日本語.xls")

            Exit Function

        End If

        '使用中のチェック
        Rename(Full_Path, Full_Path)

        ' Any nonzero Err.Number from the self-rename is reported as in use, whatever caused it.
        ' Clearing Err keeps that error from staying visible in Err after the function returns.
        If Err.Number Then

            EMsg.Eco_MsgBox_Cri(prog, "ファイルは使用中です。ファイル名：ＰＥＡＤ日本語.xls")

            Err.Clear()
            Exit Function
        End If

        ' The macro workbook is checked after the target, so a busy target is reported before a
        ' missing L170C.xls.
        If BRIMEFEN_Dir(prg_Path, 0) = "" Then

            EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しません。 ファイル名：L170C.xls")

            Exit Function

        End If

        ' The settings are written before Excel starts, so they are already stored when Auto_Open1
        ' runs. DATA_PATH appends ..\data without a separator, so Get_Path() must end in one; for
        ' example X:\app\bin\ gives X:\app\bin\..\data.
        SaveSetting("BRIMEFEN", "PROG", "PROG_PATH", Get_Path())
        SaveSetting("BRIMEFEN", "PROG", "DATA_PATH", Get_Path() & "..\data")

        ' SAMPLE_PATH is the model folder in the form CnvShortFilePathName returns, with no
        ' trailing separator.
        SaveSetting("BRIMEFEN", "PROG", "SAMPLE_PATH", CnvShortFilePathName(User_Path(形式_Name)))

        ' GRAPH is stored as the text ON or OFF. Only the four PEAD 複写 and 生成 functions write it.
        If Grf_flg Then
            SaveSetting("BRIMEFEN", "PROG", "GRAPH", "ON")
        Else
            SaveSetting("BRIMEFEN", "PROG", "GRAPH", "OFF")
        End If

        ' Only the four PEAD 複写 and 生成 functions write CALLKIND. The other macro runs leave
        ' whatever value was stored last.
        SaveSetting("BRIMEFEN", "PROG", "CALLKIND", "ラベル作成")

        Dim excelope As Excel_Operation
        ' Clearing Err here limits the Err.Number tested after Run to failures from creating
        ' Excel_Operation onward. Earlier failures that were skipped under Resume Next no longer
        ' count.
        Err.Clear()
        excelope = New Excel_Operation(prg_Path)

        With excelope.Pr_xlApp

            ' Excel stays hidden with alerts off while the macro runs, so no prompt from the
            ' workbook waits for the user. Alerts are turned back on before Dispose.
            .Visible = False
            .DisplayAlerts = False
            ' Under On Error Resume Next a failure inside Run is skipped but leaves Err.Number
            ' set, and the result below is False in that case.
            .Run("Auto_Open1")

            .DisplayAlerts = True

        End With

        ' Because of Resume Next, Dispose is reached even when Run failed.
        excelope.Dispose()

        ' The result is True only when getIsDisposedErr is False and Err.Number is 0. A Run
        ' failure returns False without any message, unlike every other failure path in this
        ' function.
        If excelope.getIsDisposedErr = False Then

            ＰＥＡＤシート_L170_複写 = (Err.Number = 0)

        Else

            ' When getIsDisposedErr is True, the user is told the PC was under load and asked to
            ' run the calculation again, and the result stays False.
            EMsg.Eco_MsgBox_Cri(prog, "PCに負荷がかかっている為、処理を一時的に終了いたしました。" & vbCrLf & _
            "再度、計算処理を行ってください。" & vbCrLf & _
            "ファイル名：ＰＥＡＤ日本語.xls")

        End If

    End Function

    '★ＰＥＡＤシート(L170.XLS)作成
    Public Function ＰＥＡＤシート_L170_生成(ByVal Sheet_Name As String, ByVal 形式_Name As String, ByVal Grf_flg As Boolean) As Boolean

        ' Follows the same sequence as ＰＥＡＤシート_L170_複写, but uses the macro workbook L170.xls and
        ' has no WaitDialog, so messages carry only text. Sheet_Name is not used.
        On Error Resume Next

        ＰＥＡＤシート_L170_生成 = False

        Dim Full_Path As String
        Full_Path = User_Path(形式_Name) & "\ＰＥＡＤ日本語.xls"

        Dim prg_Path As String
        ' Settings written here match the 複写 variant key for key. Only the macro workbook differs:
        ' L170.xls here, L170C.xls there.
        prg_Path = Get_Path() & "..\excel\prog\L170.xls"

        '存在チェック----------------------------------------------------------------

        If BRIMEFEN_Dir(Full_Path, 0) = "" Then

            EMsg.Eco_MsgBox_Cri("ファイルが存在しません。ファイル名：ＰＥＡＤ日本語.xls")

            Exit Function

        End If

        '使用中のチェック
        Rename(Full_Path, Full_Path)

        If Err.Number Then

            EMsg.Eco_MsgBox_Cri("ファイルは使用中です。ファイル名：ＰＥＡＤ日本語.xls")
            Err.Clear()
            Exit Function

        End If

        If BRIMEFEN_Dir(prg_Path, 0) = "" Then

            EMsg.Eco_MsgBox_Cri("ファイルが存在しません。 ファイル名：L170.xls")

            Exit Function

        End If

        SaveSetting("BRIMEFEN", "PROG", "PROG_PATH", Get_Path())
        SaveSetting("BRIMEFEN", "PROG", "DATA_PATH", Get_Path() & "..\data")

        SaveSetting("BRIMEFEN", "PROG", "SAMPLE_PATH", CnvShortFilePathName(User_Path(形式_Name)))

        If Grf_flg Then
            SaveSetting("BRIMEFEN", "PROG", "GRAPH", "ON")
        Else
            SaveSetting("BRIMEFEN", "PROG", "GRAPH", "OFF")
        End If

        SaveSetting("BRIMEFEN", "PROG", "CALLKIND", "ラベル作成")

        '.xls起動
        Dim excelope As Excel_Operation
        ' Err is not cleared before this call, and Err.Number is not read after Run.
        excelope = New Excel_Operation(prg_Path)

        With excelope.Pr_xlApp
            .Visible = False
            .DisplayAlerts = False ' 警告表示OFF

            .Run("Auto_Open1")

            .DisplayAlerts = True ' 警告表示ON

        End With

        excelope.Dispose()

        ' The result follows getIsDisposedErr alone, so a failure inside Run still returns True.
        If excelope.getIsDisposedErr = False Then

            ＰＥＡＤシート_L170_生成 = True

        Else

            EMsg.Eco_MsgBox_Cri("PCに負荷がかかっている為、処理を一時的に終了いたしました。" & vbCrLf & _
            "再度、計算処理を行ってください。" & vbCrLf & _
            "ファイル名：ＰＥＡＤ日本語.xls")

        End If

    End Function

    ''' <summary>
    ''' Opens ＰＥＡＤ日本語.xls without running any macro. The file must exist and not be in use, then it
    ''' is handed to the shell. Grf_flg is not used.
    ''' </summary>
    Public Function ＰＥＡＤシート_L170_表示(ByVal Sheet_Name As String, ByVal 形式_Name As String, ByVal Grf_flg As Boolean) As Boolean

        On Error Resume Next

        ＰＥＡＤシート_L170_表示 = False

        Dim Full_Path As String
        ' The short-form folder path serves both the checks and the ANSI ShellExecute call.
        Full_Path = CnvShortFilePathName(User_Path(形式_Name)) & "\ＰＥＡＤ日本語.xls"

        '存在チェック----------------------------------------------------------------
        If BRIMEFEN_Dir(Full_Path, 0) = "" Then

            EMsg.Eco_MsgBox_Cri("ファイルが存在しません。ファイル名：ＰＥＡＤ日本語.xls")

            Exit Function

        End If

        ' 使用中のチェック
        Rename(Full_Path, Full_Path)

        If Err.Number Then

            EMsg.Eco_MsgBox_Cri("ファイルは使用中です。ファイル名：ＰＥＡＤ日本語.xls")
            Err.Clear()
            Exit Function

        End If

        ' 999 lies outside the failure range below 32. When ShellExecute is skipped, ret keeps
        ' this value and the function returns True.
        Dim ret As Integer = 999

        ' Only an empty Sheet_Name opens the workbook; any other value returns True without
        ' opening anything. The desktop window is passed as owner, and show command 5 is SW_SHOW.
        If Sheet_Name = "" Then

            '' デスクトップのハンドルを取得
            Dim hDesktop As Integer = GetDesktopWindow()

            '' ファイルを開く
            ret = ShellExecute(hDesktop, "open", Full_Path, _
                vbNullChar, "", 5)

        End If

        ' For example, a return of 2 (file not found) is reported as a missing or unassociated
        ' file and gives False.
        If ret < 32 Then

            EMsg.Eco_MsgBox_Cri("ファイルが存在しないか、関連付けがされていません。" & vbCrLf & _
            "ファイル名：ＰＥＡＤ日本語.xls")

            Return False

        End If

        Return True

    End Function

    '★内訳シート(L171.XLS)作成
    Public Function 内訳シート_L171_表示(ByVal Sheet_Name As String, ByVal 形式_Name As String, Optional ByRef prog As WaitDialog = Nothing) As Boolean

        ' Runs L171.xls over 内訳シート.xls and reports success. Unlike the other 表示 functions it never
        ' opens the file, and Sheet_Name is not used.
        On Error Resume Next

        内訳シート_L171_表示 = False

        Dim Full_Path As String
        ' Pattern_File_Refresh never copies this file, so it must already be in the model folder
        ' for the check below to pass.
        Full_Path = User_Path(形式_Name) & "\内訳シート.xls"

        Dim prg_Path As String
        prg_Path = Get_Path() & "..\excel\prog\L171.xls"

        If BRIMEFEN_Dir(Full_Path, 0) = "" Then

            EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しません。ファイル名：内訳シート.xls")

            Exit Function

        End If

        '使用中のチェック
        Rename(Full_Path, Full_Path)

        If Err.Number Then

            EMsg.Eco_MsgBox_Cri(prog, "ファイルは使用中です。ファイル名：内訳シート.xls")

            Err.Clear()

            Exit Function
        End If

        If BRIMEFEN_Dir(prg_Path, 0) = "" Then

            EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しません。 ファイル名：L171.xls")

            Exit Function

        End If

        SaveSetting("BRIMEFEN", "PROG", "PROG_PATH", Get_Path())
        SaveSetting("BRIMEFEN", "PROG", "DATA_PATH", Get_Path() & "..\data")

        ' Only the three path settings are written. GRAPH and CALLKIND keep the values the last
        ' PEAD run stored.
        SaveSetting("BRIMEFEN", "PROG", "SAMPLE_PATH", CnvShortFilePathName(User_Path(形式_Name)))

        Dim excelope As Excel_Operation
        excelope = New Excel_Operation(prg_Path)

        With excelope.Pr_xlApp

            .Visible = False
            .DisplayAlerts = False ' 警告表示OFF

            .Run("Auto_Open1")

            .DisplayAlerts = True ' 警告表示ON

        End With

        excelope.Dispose()

        ' True needs only getIsDisposedErr to be False; Err.Number after Run is not read.
        If excelope.getIsDisposedErr = False Then

            内訳シート_L171_表示 = True

        Else

            EMsg.Eco_MsgBox_Cri(prog, "PCに負荷がかかっている為、処理を一時的に終了いたしました。" & vbCrLf & _
            "再度、計算処理を行ってください。" & vbCrLf & _
            "ファイル名：内訳シート.xls")

        End If

    End Function

    '★製品データシート----日本語(L172.XLS)作成
    Public Function 製品データシート_L172_表示(ByVal Sheet_Name As String, ByVal 形式_Name As String, Optional ByRef prog As WaitDialog = Nothing) As Boolean

        ' Runs L172.xls over 公開シート.xls, then opens the file when Sheet_Name is empty. Every
        ' failure message goes through prog.
        On Error Resume Next

        製品データシート_L172_表示 = False

        Dim ret As Integer
        Dim Full_Path As String
        ' PEIDSシート_L173_表示 works on this same file with L173.xls, so the two share both the
        ' existence check and the lock check.
        Full_Path = User_Path(形式_Name) & "\公開シート.xls"

        Dim prg_Path As String
        prg_Path = Get_Path() & "..\excel\prog\L172.xls"

        If BRIMEFEN_Dir(Full_Path, 0) = "" Then

            EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しません。ファイル名：公開シート.xls")

            Exit Function

        End If

        ' 使用中のチェック
        Rename(User_Path(形式_Name) & "\公開シート.xls", User_Path(形式_Name) & "\公開シート.xls")

        ' The self-rename just above rebuilds the path instead of using Full_Path. Both give the
        ' same string, so the check is the same as elsewhere.
        If Err.Number Then

            EMsg.Eco_MsgBox_Cri(prog, "ファイルは使用中です。ファイル名：公開シート.xls")
            Err.Clear()

            Exit Function

        End If

        If BRIMEFEN_Dir(prg_Path, 0) = "" Then

            EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しません。 ファイル名：L172.xls")

            Exit Function

        End If

        SaveSetting("BRIMEFEN", "PROG", "PROG_PATH", Get_Path())
        SaveSetting("BRIMEFEN", "PROG", "DATA_PATH", Get_Path() & "..\data")

        SaveSetting("BRIMEFEN", "PROG", "SAMPLE_PATH", CnvShortFilePathName(User_Path(形式_Name)))

        Dim excelope As Excel_Operation
        excelope = New Excel_Operation(prg_Path)

        With excelope.Pr_xlApp

            .Visible = False
            .DisplayAlerts = False ' 警告表示OFF

            .Run("Auto_Open1")

            .DisplayAlerts = True ' 警告表示ON

        End With

        excelope.Dispose()

        ' The shell is asked to open the file only after Dispose and only when getIsDisposedErr is
        ' False. A disposal problem therefore never opens a workbook.
        If excelope.getIsDisposedErr = False Then

            ' ret is set to 999 so that a skipped open, when Sheet_Name is not empty, passes as
            ' success.
            ret = 999

            If Sheet_Name = "" Then

                '' デスクトップのハンドルを取得
                Dim hDesktop As Integer = GetDesktopWindow()

                '' ファイルを開く
                ret = ShellExecute(hDesktop, "open", CnvShortFilePathName(User_Path(形式_Name)) & "\公開シート.xls", _
                    vbNullChar, "", 5)

                ' A failed open returns False even though the macro has already run.
                If ret < 32 Then

                    EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しないか、関連付けがされていません。" & vbCrLf & _
                    "ファイル名：公開シート.xls")

                    Exit Function

                End If

            End If

            製品データシート_L172_表示 = True

        Else

            EMsg.Eco_MsgBox_Cri(prog, "PCに負荷がかかっている為、処理を一時的に終了いたしました。" & vbCrLf & _
            "再度、計算処理を行ってください。" & vbCrLf & _
            "ファイル名：公開シート.xls")

        End If

    End Function

    '★PEIDSシート(L173.XLS)作成
    Public Function PEIDSシート_L173_表示(ByVal Sheet_Name As String, ByVal 形式_Name As String, Optional ByRef prog As WaitDialog = Nothing) As Boolean

        ' Follows the same sequence as 製品データシート_L172_表示, but with L173.xls. Both write into the
        ' same target 公開シート.xls.
        On Error Resume Next

        PEIDSシート_L173_表示 = False

        Dim ret As Integer
        Dim Full_Path As String
        ' This is the same target file as the L172 function, so running one after the other uses
        ' the single copy that Pattern_File_Refresh last restored.
        Full_Path = User_Path(形式_Name) & "\公開シート.xls"

        Dim prg_Path As String
        prg_Path = Get_Path() & "..\excel\prog\L173.xls"

        If BRIMEFEN_Dir(Full_Path, 0) = "" Then

            EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しません。ファイル名：公開シート.xls")

            Exit Function

        End If

        '使用中のチェック
        Rename(Full_Path, Full_Path)

        If Err.Number Then

            EMsg.Eco_MsgBox_Cri(prog, "ファイルは使用中です。ファイル名：公開シート.xls")
            Err.Clear()

            Exit Function

        End If

        If BRIMEFEN_Dir(prg_Path, 0) = "" Then

            EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しません。 ファイル名：L173.xls")

            Exit Function

        End If

        SaveSetting("BRIMEFEN", "PROG", "PROG_PATH", Get_Path())
        SaveSetting("BRIMEFEN", "PROG", "DATA_PATH", Get_Path() & "..\data")

        SaveSetting("BRIMEFEN", "PROG", "SAMPLE_PATH", CnvShortFilePathName(User_Path(形式_Name)))

        Dim excelope As Excel_Operation
        excelope = New Excel_Operation(prg_Path)

        With excelope.Pr_xlApp

            .Visible = False
            .DisplayAlerts = False ' 警告表示OFF

            .Run("Auto_Open1")

            .DisplayAlerts = True ' 警告表示ON

        End With

        excelope.Dispose()

        If excelope.getIsDisposedErr = False Then

            ret = 999

            If Sheet_Name = "" Then

                '' デスクトップのハンドルを取得
                Dim hDesktop As Integer = GetDesktopWindow()
                '' ファイルを開く

                ret = ShellExecute(hDesktop, "open", CnvShortFilePathName(User_Path(形式_Name)) & "\公開シート.xls", _
                    vbNullChar, "", 5)

                If ret < 32 Then

                    EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しないか、関連付けがされていません。" & vbCrLf & _
                    "ファイル名：公開シート.xls")

                    Exit Function

                End If

            End If

            ' Reached when the open succeeded or was skipped for a non-empty Sheet_Name.
            PEIDSシート_L173_表示 = True

        Else

            EMsg.Eco_MsgBox_Cri(prog, "PCに負荷がかかっている為、処理を一時的に終了いたしました。" & vbCrLf & _
            "再度、計算処理を行ってください。" & vbCrLf & _
            "ファイル名：公開シート.xls")

        End If

    End Function

    '★ＰＥＡＤシート--英語(L170C.XLS)作成
    Public Function ＰＥＡＤシート_L170E_複写(ByVal Sheet_Name As String, ByVal 形式_Name As String, ByVal Grf_flg As Boolean) As Boolean

        ' Unlike the Japanese 複写 variant, there is no WaitDialog, and Err.Number after Run is not
        ' consulted. The result follows getIsDisposedErr alone. Sheet_Name is not used.
        On Error Resume Next

        ＰＥＡＤシート_L170E_複写 = False

        Dim Full_Path As String
        Full_Path = User_Path(形式_Name) & "\ＰＥＡＤ英語.xls"

        Dim prg_Path As String
        ' This is the same L170C.xls as the Japanese 複写 variant, with identical settings. Only the
        ' target file checked before the run differs.
        prg_Path = Get_Path() & "..\excel\prog\L170C.xls"

        '存在チェック----------------------------------------------------------------

        If BRIMEFEN_Dir(Full_Path, 0) = "" Then

            EMsg.Eco_MsgBox_Cri("ファイルが存在しません。ファイル名：ＰＥＡＤ英語.xls")

            Exit Function

        End If

        '使用中のチェック
        Rename(Full_Path, Full_Path)

        If Err.Number Then

            EMsg.Eco_MsgBox_Cri("ファイルは使用中です。ファイル名：ＰＥＡＤ英語.xls")
            Err.Clear()
            Exit Function
        End If

        If BRIMEFEN_Dir(prg_Path, 0) = "" Then

            EMsg.Eco_MsgBox_Cri("ファイルが存在しません。 ファイル名：L170C.xls")

            Exit Function

        End If

        SaveSetting("BRIMEFEN", "PROG", "PROG_PATH", Get_Path())
        SaveSetting("BRIMEFEN", "PROG", "DATA_PATH", Get_Path() & "..\data")

        SaveSetting("BRIMEFEN", "PROG", "SAMPLE_PATH", CnvShortFilePathName(User_Path(形式_Name)))

        If Grf_flg Then
            SaveSetting("BRIMEFEN", "PROG", "GRAPH", "ON")
        Else
            SaveSetting("BRIMEFEN", "PROG", "GRAPH", "OFF")
        End If

        ' CALLKIND gets the same value as in the Japanese functions.
        SaveSetting("BRIMEFEN", "PROG", "CALLKIND", "ラベル作成")

        Dim excelope As Excel_Operation
        excelope = New Excel_Operation(prg_Path)

        With excelope.Pr_xlApp

            .Visible = False
            .DisplayAlerts = False ' 警告表示OFF

            .Run("Auto_Open1")

            .DisplayAlerts = True ' 警告表示ON

        End With

        excelope.Dispose()

        If excelope.getIsDisposedErr = False Then

            ＰＥＡＤシート_L170E_複写 = True

        Else

            EMsg.Eco_MsgBox_Cri("PCに負荷がかかっている為、処理を一時的に終了いたしました。" & vbCrLf & _
            "再度、計算処理を行ってください。" & vbCrLf & _
            "ファイル名：ＰＥＡＤ英語.xls")

        End If

    End Function

    '★ＰＥＡＤシート--英語(L170E.XLS)作成
    Public Function ＰＥＡＤシート_L170E_生成(ByVal Sheet_Name As String, ByVal 形式_Name As String, ByVal Grf_flg As Boolean) As Boolean

        ' English counterpart of ＰＥＡＤシート_L170_生成 with L170E.xls. A Run failure still returns True
        ' when getIsDisposedErr is False.
        On Error Resume Next

        ＰＥＡＤシート_L170E_生成 = False

        Dim Full_Path As String
        Full_Path = User_Path(形式_Name) & "\ＰＥＡＤ英語.xls"

        Dim prg_Path As String
        ' L170E.xls is the only macro workbook used by a single English PEAD function. The English
        ' 複写 variant shares L170C.xls with the Japanese one.
        prg_Path = Get_Path() & "..\excel\prog\L170E.xls"

        '存在チェック----------------------------------------------------------------
        If BRIMEFEN_Dir(Full_Path, 0) = "" Then

            EMsg.Eco_MsgBox_Cri("ファイルが存在しません。ファイル名：ＰＥＡＤ英語.xls")

            Exit Function

        End If

        '使用中のチェック
        Rename(Full_Path, Full_Path)

        If Err.Number Then

            EMsg.Eco_MsgBox_Cri("ファイルは使用中です。ファイル名：ＰＥＡＤ英語.xls")
            Err.Clear()

            Exit Function

        End If

        If BRIMEFEN_Dir(prg_Path, 0) = "" Then

            EMsg.Eco_MsgBox_Cri("ファイルが存在しません。 ファイル名：L170E.xls")

            Exit Function

        End If

        SaveSetting("BRIMEFEN", "PROG", "PROG_PATH", Get_Path())
        SaveSetting("BRIMEFEN", "PROG", "DATA_PATH", Get_Path() & "..\data")

        SaveSetting("BRIMEFEN", "PROG", "SAMPLE_PATH", CnvShortFilePathName(User_Path(形式_Name)))

        If Grf_flg Then
            SaveSetting("BRIMEFEN", "PROG", "GRAPH", "ON")
        Else
            SaveSetting("BRIMEFEN", "PROG", "GRAPH", "OFF")
        End If

        SaveSetting("BRIMEFEN", "PROG", "CALLKIND", "ラベル作成")
        Dim excelope As Excel_Operation
        excelope = New Excel_Operation(prg_Path)

        With excelope.Pr_xlApp

            .Visible = False
            .DisplayAlerts = False ' 警告表示OFF

            .Run("Auto_Open1")

            .DisplayAlerts = True ' 警告表示ON

        End With

        excelope.Dispose()

        If excelope.getIsDisposedErr = False Then

            ＰＥＡＤシート_L170E_生成 = True

        Else

            EMsg.Eco_MsgBox_Cri("PCに負荷がかかっている為、処理を一時的に終了いたしました。" & vbCrLf & _
            "再度、計算処理を行ってください。" & vbCrLf & _
            "ファイル名：ＰＥＡＤ英語.xls")

        End If

    End Function

    ''' <summary>
    ''' English counterpart of ＰＥＡＤシート_L170_表示. No macro runs, and Grf_flg is not used.
    ''' </summary>
    Public Function ＰＥＡＤシート_L170E_表示(ByVal Sheet_Name As String, ByVal 形式_Name As String, ByVal Grf_flg As Boolean) As Boolean

        On Error Resume Next

        ＰＥＡＤシート_L170E_表示 = 0

        Dim Full_Path As String
        ' The in-use check and the shell call both use this short-form folder path.
        Full_Path = CnvShortFilePathName(User_Path(形式_Name)) & "\ＰＥＡＤ英語.xls"
        '存在チェック----------------------------------------------------------------

        If BRIMEFEN_Dir(Full_Path, 0) = "" Then

            EMsg.Eco_MsgBox_Cri("ファイルが存在しません。ファイル名：ＰＥＡＤ英語.xls")

            Exit Function

        End If

        '使用中のチェック
        Rename(Full_Path, Full_Path)

        If Err.Number Then

            EMsg.Eco_MsgBox_Cri("ファイルは使用中です。ファイル名：ＰＥＡＤ英語.xls")
            Err.Clear()
            Exit Function

        End If

        ' A non-empty Sheet_Name skips the open and falls through to True.
        Dim ret As Integer = 999
        If Sheet_Name = "" Then

            '' デスクトップのハンドルを取得
            Dim hDesktop As Integer = GetDesktopWindow()

            '' ファイルを開く
            ret = ShellExecute(hDesktop, "open", Full_Path, _
                vbNullChar, "", 5)

            ' This exits with the initial 0, which reads as False. Unlike the Japanese variant,
            ' the failure check sits inside the Sheet_Name branch, with the same outcome.
            If ret < 32 Then

                EMsg.Eco_MsgBox_Cri("ファイルが存在しないか、関連付けがされていません。" & vbCrLf & _
                "ファイル名：ＰＥＡＤ英語.xls")

                Exit Function

            End If

        End If

        ＰＥＡＤシート_L170E_表示 = True


    End Function

    '★製品データシート----英語(L175.XLS)作成
    Public Function 製品データシート_L175_表示(ByVal Sheet_Name As String, ByVal 形式_Name As String) As Boolean

        ' Runs L175.xls over 公開シート英語版.xls, then opens the file when Sheet_Name is empty. It has no
        ' WaitDialog, so messages carry only text.
        On Error Resume Next

        製品データシート_L175_表示 = False

        Dim ret As Integer
        Dim Full_Path As String
        ' PEIDSシート_L176_表示 uses the same English target with L176.xls, mirroring the Japanese L172
        ' and L173 pair.
        Full_Path = User_Path(形式_Name) & "\公開シート英語版.xls"

        Dim prg_Path As String
        prg_Path = Get_Path() & "..\excel\prog\L175.xls"

        If BRIMEFEN_Dir(Full_Path, 0) = "" Then

            EMsg.Eco_MsgBox_Cri("ファイルが存在しません。ファイル名：公開シート英語版.xls")

            Exit Function

        End If

        '使用中のチェック
        Rename(User_Path(形式_Name) & "\公開シート英語版.xls", User_Path(形式_Name) & "\公開シート英語版.xls")

        ' The self-rename above builds the path in place instead of using Full_Path; both give the
        ' same string.
        If Err.Number Then

            EMsg.Eco_MsgBox_Cri("ファイルは使用中です。ファイル名：公開シート英語版.xls")

            Err.Clear()

            Exit Function

        End If

        If BRIMEFEN_Dir(prg_Path, 0) = "" Then

            EMsg.Eco_MsgBox_Cri("ファイルが存在しません。 ファイル名：L175.xls")

            Exit Function

        End If

        SaveSetting("BRIMEFEN", "PROG", "PROG_PATH", Get_Path())
        SaveSetting("BRIMEFEN", "PROG", "DATA_PATH", Get_Path() & "..\data")

        SaveSetting("BRIMEFEN", "PROG", "SAMPLE_PATH", CnvShortFilePathName(User_Path(形式_Name)))

        Dim excelope As Excel_Operation
        excelope = New Excel_Operation(prg_Path)

        With excelope.Pr_xlApp

            .Visible = False
            .DisplayAlerts = False ' 警告表示OFF

            .Run("Auto_Open1")

            .DisplayAlerts = True ' 警告表示ON

        End With

        excelope.Dispose()

        If excelope.getIsDisposedErr = False Then

            ret = 999

            If Sheet_Name = "" Then

                '' デスクトップのハンドルを取得
                Dim hDesktop As Integer = GetDesktopWindow()

                '' ファイルを開く
                ret = ShellExecute(hDesktop, "open", CnvShortFilePathName(User_Path(形式_Name)) & "\公開シート英語版.xls", _
                    vbNullChar, "", 5)

                If ret < 32 Then

                    EMsg.Eco_MsgBox_Cri("ファイルが存在しないか、関連付けがされていません。" & vbCrLf & _
                    "ファイル名：公開シート英語版.xls")

                    Exit Function

                End If

            End If

            製品データシート_L175_表示 = True

        Else

            EMsg.Eco_MsgBox_Cri("PCに負荷がかかっている為、処理を一時的に終了いたしました。" & vbCrLf & _
            "再度、計算処理を行ってください。" & vbCrLf & _
            "ファイル名：公開シート英語版.xls")

        End If

    End Function

    '★PEIDSシート(L176.XLS)作成
    Public Function PEIDSシート_L176_表示(ByVal Sheet_Name As String, ByVal 形式_Name As String) As Boolean

        ' Same sequence as 製品データシート_L175_表示, but with L176.xls. Both share the target
        ' 公開シート英語版.xls.
        On Error Resume Next

        PEIDSシート_L176_表示 = False

        Dim ret As Integer
        Dim Full_Path As String
        ' A lock on this file blocks both the L175 and the L176 runs.
        Full_Path = User_Path(形式_Name) & "\公開シート英語版.xls"

        Dim prg_Path As String
        prg_Path = Get_Path() & "..\excel\prog\L176.xls"

        If BRIMEFEN_Dir(Full_Path, 0) = "" Then

            EMsg.Eco_MsgBox_Cri("ファイルが存在しません。ファイル名：公開シート英語版.xls")

            Exit Function

        End If

        '使用中のチェック
        Rename(Full_Path, Full_Path)

        If Err.Number Then

            EMsg.Eco_MsgBox_Cri("ファイルは使用中です。ファイル名：公開シート英語版.xls")

            Err.Clear()

            Exit Function

        End If

        If BRIMEFEN_Dir(prg_Path, 0) = "" Then

            EMsg.Eco_MsgBox_Cri("ファイルが存在しません。 ファイル名：L176.xls")

            Exit Function

        End If

        SaveSetting("BRIMEFEN", "PROG", "PROG_PATH", Get_Path())
        SaveSetting("BRIMEFEN", "PROG", "DATA_PATH", Get_Path() & "..\data")

        SaveSetting("BRIMEFEN", "PROG", "SAMPLE_PATH", CnvShortFilePathName(User_Path(形式_Name)))

        Dim excelope As Excel_Operation
        excelope = New Excel_Operation(prg_Path)

        With excelope.Pr_xlApp

            .Visible = False
            .DisplayAlerts = False ' 警告表示OFF

            .Run("Auto_Open1")

            .DisplayAlerts = True ' 警告表示ON

        End With

        excelope.Dispose()

        If excelope.getIsDisposedErr = False Then

            ret = 999

            If Sheet_Name = "" Then

                '' デスクトップのハンドルを取得
                Dim hDesktop As Integer = GetDesktopWindow()

                '' ファイルを開く
                ret = ShellExecute(hDesktop, "open", CnvShortFilePathName(User_Path(形式_Name)) & "\公開シート英語版.xls", _
                    vbNullChar, "", 5)

                If ret < 32 Then

                    EMsg.Eco_MsgBox_Cri("ファイルが存在しないか、関連付けがされていません。" & vbCrLf & _
                    "ファイル名：公開シート英語版.xls")

                    Exit Function

                End If

            End If

            ' Reached when the open succeeded or was skipped for a non-empty Sheet_Name.
            PEIDSシート_L176_表示 = True

        Else

            EMsg.Eco_MsgBox_Cri("PCに負荷がかかっている為、処理を一時的に終了いたしました。" & vbCrLf & _
            "再度、計算処理を行ってください。" & vbCrLf & _
            "ファイル名：公開シート英語版.xls")

        End If

    End Function

    '★製品用内訳シート(L191.XLS)作成
    Public Function 製品用内訳_L191_表示(ByVal Sheet_Name As String, ByVal 形式_Name As String, Optional ByRef prog As WaitDialog = Nothing) As Boolean

        ' Runs L191.xls over 製品用内訳シート.xls and opens it when Sheet_Name is empty. It sets only the
        ' three path settings.
        On Error Resume Next

        製品用内訳_L191_表示 = False

        Dim ret As Integer
        Dim Full_Path As String
        ' This is one of the three 内訳 copies that Pattern_File_Refresh restores; L192 and L193
        ' follow the same pattern on their own files.
        Full_Path = User_Path(形式_Name) & "\製品用内訳シート.xls"

        Dim prg_Path As String
        prg_Path = Get_Path() & "..\excel\prog\L191.xls"

        If BRIMEFEN_Dir(Full_Path, 0) = "" Then

            EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しません。ファイル名：製品用内訳シート.xls")

            Exit Function

        End If

        ' 使用中のチェック
        Rename(Full_Path, Full_Path)

        If Err.Number Then

            EMsg.Eco_MsgBox_Cri(prog, "ファイルは使用中です。ファイル名：製品用内訳シート.xls")
            Err.Clear()

            Exit Function

        End If

        If BRIMEFEN_Dir(prg_Path, 0) = "" Then

            EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しません。 ファイル名：L191.xls")

            Exit Function

        End If

        SaveSetting("BRIMEFEN", "PROG", "PROG_PATH", Get_Path())
        SaveSetting("BRIMEFEN", "PROG", "DATA_PATH", Get_Path() & "..\data")

        SaveSetting("BRIMEFEN", "PROG", "SAMPLE_PATH", CnvShortFilePathName(User_Path(形式_Name)))

        Dim excelope As Excel_Operation
        excelope = New Excel_Operation(prg_Path)

        With excelope.Pr_xlApp

            .Visible = False
            .DisplayAlerts = False ' 警告表示OFF

            .Run("Auto_Open1")

            .DisplayAlerts = True ' 警告表示ON

        End With

        excelope.Dispose()

        If excelope.getIsDisposedErr = False Then

            ret = 999

            ' An empty Sheet_Name is the only value that opens the workbook; any other text just
            ' suppresses the open.
            If Sheet_Name = "" Then

                '' デスクトップのハンドルを取得
                Dim hDesktop As Integer = GetDesktopWindow()

                '' ファイルを開く
                ret = ShellExecute(hDesktop, "open", CnvShortFilePathName(User_Path(形式_Name)) & "\製品用内訳シート.xls", _
                    vbNullChar, "", 5)

                ' Returns False after the macro has already run, so the failure concerns only the
                ' display step.
                If ret < 32 Then

                    EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しないか、関連付けがされていません。" & vbCrLf & _
                    "ファイル名：製品用内訳シート.xls")

                    Exit Function

                End If

            End If

            製品用内訳_L191_表示 = True

        Else

            EMsg.Eco_MsgBox_Cri(prog, "PCに負荷がかかっている為、処理を一時的に終了いたしました。" & vbCrLf & _
            "再度、計算処理を行ってください。" & vbCrLf & _
            "ファイル名：製品用内訳シート.xls")

        End If

    End Function

    '★製造サイト用内訳シート(L192.XLS)作成
    Public Function 製造サイト用内訳_L192_表示(ByVal Sheet_Name As String, ByVal 形式_Name As String, Optional ByRef prog As WaitDialog = Nothing) As Boolean

        ' Runs L192.xls over 製造サイト用内訳シート.xls, with the same checks, settings and optional open as
        ' the L191 function.
        On Error Resume Next

        製造サイト用内訳_L192_表示 = False

        Dim ret As Integer
        Dim Full_Path As String
        ' The target and the macro workbook are each checked for existence, and the target alone
        ' is checked for a lock.
        Full_Path = User_Path(形式_Name) & "\製造サイト用内訳シート.xls"

        Dim prg_Path As String
        prg_Path = Get_Path() & "..\excel\prog\L192.xls"

        If BRIMEFEN_Dir(Full_Path, 0) = "" Then

            EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しません。ファイル名：製造サイト用内訳シート.xls")

            Exit Function

        End If

        '使用中のチェック
        Rename(Full_Path, Full_Path)

        If Err.Number Then

            EMsg.Eco_MsgBox_Cri(prog, "ファイルは使用中です。ファイル名：製造サイト用内訳シート.xls")
            Err.Clear()

            Exit Function

        End If

        If BRIMEFEN_Dir(prg_Path, 0) = "" Then

            EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しません。 ファイル名：L192.xls")

            Exit Function

        End If

        SaveSetting("BRIMEFEN", "PROG", "PROG_PATH", Get_Path())
        SaveSetting("BRIMEFEN", "PROG", "DATA_PATH", Get_Path() & "..\data")

        SaveSetting("BRIMEFEN", "PROG", "SAMPLE_PATH", CnvShortFilePathName(User_Path(形式_Name)))

        Dim excelope As Excel_Operation
        excelope = New Excel_Operation(prg_Path)

        With excelope.Pr_xlApp

            .Visible = False
            .DisplayAlerts = False ' 警告表示OFF

            .Run("Auto_Open1")

            .DisplayAlerts = True ' 警告表示ON
        End With

        excelope.Dispose()

        If excelope.getIsDisposedErr = False Then

            ret = 999

            If Sheet_Name = "" Then

                '' デスクトップのハンドルを取得
                Dim hDesktop As Integer = GetDesktopWindow()

                '' ファイルを開く
                ret = ShellExecute(hDesktop, "open", CnvShortFilePathName(User_Path(形式_Name)) & "\製造サイト用内訳シート.xls", _
                    vbNullChar, "", 5)

                If ret < 32 Then

                    EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しないか、関連付けがされていません。" & vbCrLf & _
                    "ファイル名：製造サイト用内訳シート.xls")

                    Exit Function

                End If

            End If

            製造サイト用内訳_L192_表示 = True

        Else

            EMsg.Eco_MsgBox_Cri(prog, "PCに負荷がかかっている為、処理を一時的に終了いたしました。" & vbCrLf & _
            "再度、計算処理を行ってください。" & vbCrLf & _
            "ファイル名：製造サイト用内訳シート.xls")

        End If

    End Function

    '★ステージ用内訳シート(L193.XLS)作成
    Public Function ステージ用内訳_L193_表示(ByRef Sheet_Name As String, ByVal 形式_Name As String, Optional ByRef prog As WaitDialog = Nothing) As Boolean

        ' Sheet_Name is ByRef here, as in the L194 and L195 functions, but it is only read, never
        ' assigned. Otherwise this matches the L191 function, using L193.xls and ステージ用内訳シート.xls.
        On Error Resume Next

        ステージ用内訳_L193_表示 = False

        Dim ret As Integer
        Dim Full_Path As String
        Full_Path = User_Path(形式_Name) & "\ステージ用内訳シート.xls"

        Dim prg_Path As String
        prg_Path = Get_Path() & "..\excel\prog\L193.xls"

        If BRIMEFEN_Dir(Full_Path, 0) = "" Then

            EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しません。ファイル名：ステージ用内訳シート.xls")

            Exit Function

        End If

        ' 使用中のチェック
        Rename(Full_Path, Full_Path)
        If Err.Number Then

            EMsg.Eco_MsgBox_Cri(prog, "ファイルは使用中です。ファイル名：ステージ用内訳シート.xls")
            Err.Clear()

            Exit Function

        End If

        If BRIMEFEN_Dir(prg_Path, 0) = "" Then

            EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しません。 ファイル名：L193.xls")

            Exit Function

        End If

        SaveSetting("BRIMEFEN", "PROG", "PROG_PATH", Get_Path())
        SaveSetting("BRIMEFEN", "PROG", "DATA_PATH", Get_Path() & "..\data")

        SaveSetting("BRIMEFEN", "PROG", "SAMPLE_PATH", CnvShortFilePathName(User_Path(形式_Name)))

        Dim excelope As Excel_Operation
        excelope = New Excel_Operation(prg_Path)

        With excelope.Pr_xlApp

            .Visible = False
            .DisplayAlerts = False ' 警告表示OFF

            .Run("Auto_Open1")

            .DisplayAlerts = True ' 警告表示ON

        End With

        excelope.Dispose()

        If excelope.getIsDisposedErr = False Then

            ret = 999

            If Sheet_Name = "" Then

                '' デスクトップのハンドルを取得
                Dim hDesktop As Integer = GetDesktopWindow()

                '' ファイルを開く
                ret = ShellExecute(hDesktop, "open", CnvShortFilePathName(User_Path(形式_Name)) & "\ステージ用内訳シート.xls", _
                    vbNullChar, "", 5)

                If ret < 32 Then

                    EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しないか、関連付けがされていません。" & vbCrLf & _
                    "ファイル名：ステージ用内訳シート.xls")

                    Exit Function

                End If

            End If

            ステージ用内訳_L193_表示 = True

        Else

            EMsg.Eco_MsgBox_Cri(prog, "PCに負荷がかかっている為、処理を一時的に終了いたしました。" & vbCrLf & _
            "再度、計算処理を行ってください。" & vbCrLf & _
            "ファイル名：ステージ用内訳シート.xls")

        End If

    End Function

    '★ＬＣＩ計算書シート(L194.XLS)作成
    Public Function LCI計算書_L194_表示(ByRef Sheet_Name As String, ByVal 形式_Name As String, Optional ByRef prog As WaitDialog = Nothing) As Boolean

        ' Runs L194.xls over ＬＣＩ計算書シート.xls and opens the file when Sheet_Name is empty.
        On Error Resume Next

        LCI計算書_L194_表示 = False

        Dim ret As Integer
        Dim Full_Path As String
        ' Any failure message names this file, except the one for a missing macro workbook, which
        ' names L194.xls.
        Full_Path = User_Path(形式_Name) & "\ＬＣＩ計算書シート.xls"

        Dim prg_Path As String
        prg_Path = Get_Path() & "..\excel\prog\L194.xls"

        If BRIMEFEN_Dir(Full_Path, 0) = "" Then

            EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しません。ファイル名：ＬＣＩ計算書シート.xls")

            Exit Function

        End If

        '使用中のチェック
        Rename(Full_Path, Full_Path)
        If Err.Number Then

            EMsg.Eco_MsgBox_Cri(prog, "ファイルは使用中です。ファイル名：ＬＣＩ計算書シート.xls")
            Err.Clear()

            Exit Function

        End If

        If BRIMEFEN_Dir(prg_Path, 0) = "" Then

            EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しません。 ファイル名：L194.xls")

            Exit Function

        End If

        SaveSetting("BRIMEFEN", "PROG", "PROG_PATH", Get_Path())
        SaveSetting("BRIMEFEN", "PROG", "DATA_PATH", Get_Path() & "..\data")

        SaveSetting("BRIMEFEN", "PROG", "SAMPLE_PATH", CnvShortFilePathName(User_Path(形式_Name)))

        Dim excelope As Excel_Operation
        excelope = New Excel_Operation(prg_Path)

        With excelope.Pr_xlApp

            .Visible = False
            .DisplayAlerts = False ' 警告表示OFF

            .Run("Auto_Open1")

            .DisplayAlerts = True ' 警告表示ON

        End With

        excelope.Dispose()

        If excelope.getIsDisposedErr = False Then

            ret = 999

            If Sheet_Name = "" Then

                '' デスクトップのハンドルを取得
                Dim hDesktop As Integer = GetDesktopWindow()

                '' ファイルを開く
                ret = ShellExecute(hDesktop, "open", CnvShortFilePathName(User_Path(形式_Name)) & "\ＬＣＩ計算書シート.xls", _
                    vbNullChar, "", 5)

                If ret < 32 Then

                    EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しないか、関連付けがされていません。" & vbCrLf & _
                    "ファイル名：ＬＣＩ計算書シート.xls")

                    Exit Function

                End If

            End If

            LCI計算書_L194_表示 = True

        Else

            EMsg.Eco_MsgBox_Cri(prog, "PCに負荷がかかっている為、処理を一時的に終了いたしました。" & vbCrLf & _
            "再度、計算処理を行ってください。" & vbCrLf & _
            "ファイル名：ＬＣＩ計算書シート.xls")

        End If

    End Function

    '★ＬＣＩＡ計算書シート(L195.XLS)作成
    Public Function LCIA計算書_L195_表示(ByRef Sheet_Name As String, ByVal 形式_Name As String, Optional ByRef prog As WaitDialog = Nothing) As Boolean

        ' Runs L195.xls over ＬＣＩＡ計算書シート.xls and opens the file when Sheet_Name is empty.
        On Error Resume Next

        LCIA計算書_L195_表示 = False

        Dim ret As Integer
        Dim Full_Path As String
        ' Apart from this file name and the macro workbook, the sequence matches LCI計算書_L194_表示
        ' step for step.
        Full_Path = User_Path(形式_Name) & "\ＬＣＩＡ計算書シート.xls"

        Dim prg_Path As String
        prg_Path = Get_Path() & "..\excel\prog\L195.xls"

        If BRIMEFEN_Dir(Full_Path, 0) = "" Then

            EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しません。ファイル名：ＬＣＩＡ計算書シート.xls")

            Exit Function

        End If

        ' 使用中のチェック
        Rename(Full_Path, Full_Path)

        If Err.Number Then

            EMsg.Eco_MsgBox_Cri(prog, "ファイルは使用中です。ファイル名：ＬＣＩＡ計算書シート.xls")
            Err.Clear()

            Exit Function

        End If

        If BRIMEFEN_Dir(prg_Path, 0) = "" Then

            EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しません。 ファイル名：L195.xls")

            Exit Function

        End If

        SaveSetting("BRIMEFEN", "PROG", "PROG_PATH", Get_Path())
        SaveSetting("BRIMEFEN", "PROG", "DATA_PATH", Get_Path() & "..\data")

        SaveSetting("BRIMEFEN", "PROG", "SAMPLE_PATH", CnvShortFilePathName(User_Path(形式_Name)))

        Dim excelope As Excel_Operation
        excelope = New Excel_Operation(prg_Path)

        With excelope.Pr_xlApp

            .Visible = False
            .DisplayAlerts = False ' 警告表示OFF

            .Run("Auto_Open1")

            .DisplayAlerts = True ' 警告表示ON

        End With

        excelope.Dispose()

        If excelope.getIsDisposedErr = False Then

            ret = 999

            If Sheet_Name = "" Then

                '' デスクトップのハンドルを取得
                Dim hDesktop As Integer = GetDesktopWindow()

                '' ファイルを開く
                ret = ShellExecute(hDesktop, "open", CnvShortFilePathName(User_Path(形式_Name)) & "\ＬＣＩＡ計算書シート.xls", _
                    vbNullChar, "", 5)

                If ret < 32 Then

                    EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しないか、関連付けがされていません。" & vbCrLf & _
                    "ファイル名：ＬＣＩＡ計算書シート.xls")

                    Exit Function

                End If

            End If

            LCIA計算書_L195_表示 = True

        Else

            EMsg.Eco_MsgBox_Cri(prog, "PCに負荷がかかっている為、処理を一時的に終了いたしました。" & vbCrLf & _
            "再度、計算処理を行ってください。" & vbCrLf & _
            "ファイル名：ＬＣＩＡ計算書シート.xls")

        End If

    End Function

    ''' <summary>
    ''' Only opens JEMAI提出用日本語.xls through the shell. The function declares no type and assigns no
    ''' result, so callers always receive Nothing.
    ''' </summary>
    Public Function JEMAI提出用_日本語_表示(ByVal 形式_Name As String)

        '' デスクトップのハンドルを取得
        Dim hDesktop As Integer = GetDesktopWindow()
        Dim ret As Integer
        Dim cmd As String
        Dim lpfile As String
        Dim lpParam As String
        Dim lpDir As String

        '' file を開く
        cmd = "open"
        ' No existence or in-use check is made first, so a missing file shows up only as a return
        ' below 32. There is no error trap either, so an exception from User_Path or
        ' CnvShortFilePathName reaches the caller.
        lpfile = CnvShortFilePathName(User_Path(形式_Name)) & "\JEMAI提出用日本語.xls"
        lpParam = vbNullChar
        lpDir = ""
        ret = ShellExecute(hDesktop, cmd, lpfile, lpParam, lpDir, 5)
        ' A failure only shows a message; callers cannot tell failure from success through the
        ' result.
        If ret < 32 Then
            EMsg.Eco_MsgBox_Cri("ファイルが存在しないか、関連付けがされていません。" & vbCrLf & _
            "ファイル名：JEMAI提出用日本語.xls")
        End If

    End Function

    ''' <summary>
    ''' English counterpart of JEMAI提出用_日本語_表示. It opens JEMAI提出用英語.xls the same way and also
    ''' returns Nothing.
    ''' </summary>
    Public Function JEMAI提出用_英語_表示(ByVal 形式_Name As String)

        '' デスクトップのハンドルを取得
        Dim hDesktop As Integer = GetDesktopWindow()
        Dim ret As Integer
        Dim cmd As String
        Dim lpfile As String
        Dim lpParam As String
        Dim lpDir As String

        '' file を開く
        cmd = "open"
        lpfile = CnvShortFilePathName(User_Path(形式_Name)) & "\JEMAI提出用英語.xls"
        lpParam = vbNullChar
        lpDir = ""
        ret = ShellExecute(hDesktop, cmd, lpfile, lpParam, lpDir, 5)
        If ret < 32 Then
            EMsg.Eco_MsgBox_Cri("ファイルが存在しないか、関連付けがされていません。" & vbCrLf & _
            "ファイル名：JEMAI提出用英語.xls")
        End If

    End Function

    '★更新履歴管理表(L200.XLS)作成
    Public Function 更新履歴_管理表_表示(ByVal 形式_Name As String)

        ' Returns Nothing on every path. It runs L200.xls and then always opens the result,
        ' because there is no Sheet_Name to skip the open.
        On Error Resume Next

        Dim Full_Path As String
        ' This is the history workbook that Pattern_File_Refresh restores, so a refresh replaces
        ' anything recorded in it.
        Full_Path = User_Path(形式_Name) & "\更新履歴管理表.xls"

        Dim prg_Path As String
        prg_Path = Get_Path() & "..\excel\prog\L200.xls"

        If BRIMEFEN_Dir(Full_Path, 0) = "" Then
            EMsg.Eco_MsgBox_Cri("ファイルが存在しません。ファイル名：更新履歴管理表.xls")

            Exit Function
        End If

        ' Any error from the self-rename, not only a lock, is reported as in use and cleared
        ' before returning.
        Rename(Full_Path, Full_Path)
        If Err.Number Then
            EMsg.Eco_MsgBox_Cri("ファイルは使用中です。ファイル名：更新履歴管理表.xls")
            Err.Clear()
            Exit Function
        End If

        If BRIMEFEN_Dir(prg_Path, 0) = "" Then
            EMsg.Eco_MsgBox_Cri("ファイルが存在しません。 ファイル名：L200.xls")
            Exit Function
        End If
        ' Only the three path settings are written. GRAPH and CALLKIND stay as the last PEAD run
        ' left them.
        SaveSetting("BRIMEFEN", "PROG", "PROG_PATH", Get_Path())
        SaveSetting("BRIMEFEN", "PROG", "DATA_PATH", Get_Path() & "..\data")
        SaveSetting("BRIMEFEN", "PROG", "SAMPLE_PATH", CnvShortFilePathName(User_Path(形式_Name)))

        Dim excelope As Excel_Operation
        excelope = New Excel_Operation(prg_Path)
        With excelope.Pr_xlApp
            .Visible = False
            .DisplayAlerts = False ' 警告表示OFF

            .Run("Auto_Open1")

            .DisplayAlerts = True ' 警告表示ON
        End With
        excelope.Dispose()

        ' The file is opened only when disposal reported no problem. Err.Number after Run is not
        ' read.
        If excelope.getIsDisposedErr = False Then

            '' デスクトップのハンドルを取得
            Dim hDesktop As Integer = GetDesktopWindow()
            Dim ret As Integer
            Dim cmd As String
            Dim lpfile As String
            Dim lpParam As String
            Dim lpDir As String

            '' file を開く
            cmd = "open"
            lpfile = CnvShortFilePathName(User_Path(形式_Name)) & "\更新履歴管理表.xls"
            lpParam = vbNullChar
            lpDir = ""
            ret = ShellExecute(hDesktop, cmd, lpfile, lpParam, lpDir, 5)
            ' The early exit and the fall-through lead to the same end, since the function returns
            ' nothing either way.
            If ret < 32 Then
                EMsg.Eco_MsgBox_Cri("ファイルが存在しないか、関連付けがされていません。" & vbCrLf & _
                "ファイル名：更新履歴管理表.xls")
                Exit Function
            End If

        Else
            EMsg.Eco_MsgBox_Cri("PCに負荷がかかっている為、処理を一時的に終了いたしました。" & vbCrLf & _
            "再度、計算処理を行ってください。" & vbCrLf & _
            "ファイル名：更新履歴管理表.xls")
        End If

    End Function

End Class
