' Runs Excel macro workbooks that build or refresh a model's result spreadsheets, and opens the
' result file for the user through the Windows shell. Each public function follows the same steps.
' It builds the result file path from Publication.User_Path(形式_Name) and confirms the file exists
' with BRIMEFEN_Dir. It tests that the file is not in use by renaming it onto itself, then
' confirms the macro workbook exists. It writes paths and flags to the BRIMEFEN\PROG settings
' section, runs the workbook's Auto_Open1 macro in a hidden Excel through Excel_Operation, and
' disposes it. When Sheet_Name is empty it then hands the result file to ShellExecute. Errors are
' trapped by On Error Resume Next and read back from Err.Number, and every failure shows a message
' and leaves the result False.
Imports Microsoft.VisualBasic.Compatibility
Imports vb = Microsoft.VisualBasic

''' <summary>
''' The class holds no instance fields, so calls share state only through Publication and the
''' BRIMEFEN\PROG settings that each run overwrites.
''' </summary>
Public Class C06_リサイクル用データ表示

    'Windows APIの定義（32ビットの場合）
    Private Declare Function GetDesktopWindow Lib "user32" () As Integer
    ''' <summary>
    ''' ShellExecuteA is the ANSI entry point, and lpFile is marshalled as an LPStr to match it; the
    ''' return value is a small error code on failure.
    ''' </summary>
    Private Declare Function ShellExecute Lib "shell32" Alias "ShellExecuteA" (ByVal hWnd As Integer, ByVal lpOperation As String, <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer

    ''' <summary>
    ''' The in-use checks below rename a file onto its own name, which Windows allows unless the file
    ''' is open. Mono's Rename refuses any existing target, so the move is made directly.
    ''' </summary>
    Private Sub Rename(ByVal OldPath As String, ByVal NewPath As String)
        ' Any exception thrown here reaches the caller, whose On Error Resume Next turns it into a
        ' nonzero Err.Number; the lock checks read that value right after the call.
        System.IO.File.Move(OldPath, NewPath)
    End Sub

    'のシートを複写する
    Public Function ＰＥＡＤシート_R170_複写(ByVal Sheet_Name As String, ByVal 形式_Name As String, ByVal Grf_flg As Boolean, Optional ByRef prog As WaitDialog = Nothing) As Boolean
        Dim xls As Excel_Operation
        Dim xls_FileName As String
        Dim xls_form As String
        Dim Prog_Name As String
        ' From here every runtime error is skipped and recorded in Err, and the lock test and the
        ' final check read that record instead of catching exceptions.
        On Error Resume Next
        ＰＥＡＤシート_R170_複写 = False
        ' The long form of the model folder is used for the existence and lock checks; the short
        ' form is what goes into SAMPLE_PATH.
        xls_FileName = Publication.User_Path(形式_Name) & "\ＰＥＡＤ日本語.xls"

        ' 形式_Nameから使用するシートを判断するらしいが、ここは「ＰＥＡＤ日本語」ファイルから、左端にシートを複写するだけなので、形式名は使用せず

        Prog_Name = Publication.Get_Path & "..\excel\prog\L170C.xls"
        'ファイルが存在する場合実行
        If Publication.BRIMEFEN_Dir(xls_FileName, 0) = "" Then
            ' A missing data file ends the call with False before any setting is written or Excel
            ' is started.
            Call Publication.EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しません。ファイル名：ＰＥＡＤ日本語.xls")
            Exit Function
        End If
        'ロックを調べる   READ ONLY
        Rename(xls_FileName, xls_FileName)
        ' A nonzero Err.Number means the self-rename failed, for example because another program
        ' has the file open. Err is cleared before leaving so the value does not stay behind for
        ' later checks.
        If Err.Number <> 0 Then
            Call Publication.EMsg.Eco_MsgBox_Cri(prog, "ファイルは使用中です。ファイル名：ＰＥＡＤ日本語.xls")
            Err.Clear()
            Exit Function
        End If
        'ファイルが存在する場合実行
        If Publication.BRIMEFEN_Dir(Prog_Name, 0) = "" Then
            ' This is checked only after the lock test, so a missing macro workbook is reported
            ' only when the data file exists and is free.
            Call Publication.EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しません。 ファイル名：L170C.xls")
            Exit Function
        End If
        ' The settings are written only after all three checks pass, so a failed check leaves the
        ' previous values in place.
        SaveSetting("BRIMEFEN", "PROG", "PROG_PATH", Publication.Get_Path)
        SaveSetting("BRIMEFEN", "PROG", "DATA_PATH", Publication.Get_Path & "..\data")
        ' SAMPLE_PATH holds the converted short form of the model folder, not the long path tested
        ' above.
        SaveSetting("BRIMEFEN", "PROG", "SAMPLE_PATH", Publication.CnvShortFilePathName(Publication.User_Path(形式_Name)))
        ' Grf_flg becomes the text ON or OFF under the GRAPH key. For example, True stores ON.
        If Grf_flg = True Then
            SaveSetting("BRIMEFEN", "PROG", "GRAPH", "ON")
        Else
            SaveSetting("BRIMEFEN", "PROG", "GRAPH", "OFF")
        End If
        ' This copy path stores ラベル作成, while the R170 generation path stores リサイクル under the same
        ' key.
        SaveSetting("BRIMEFEN", "PROG", "CALLKIND", "ラベル作成")
        ' Clearing Err here means the test after Dispose sees only errors raised from Excel
        ' start-up onward, not leftovers from SaveSetting or earlier calls.
        Err.Clear()
        ' Excel_Operation is built on the macro workbook path, and its Pr_xlApp is the Excel
        ' application object driven below.
        xls = New Excel_Operation(Prog_Name)
        ' Keeps the Excel window hidden while the macro runs.
        xls.Pr_xlApp.Visible = False
        ' With DisplayAlerts off, Excel answers its prompts with their defaults instead of waiting
        ' on the user during Auto_Open1; the setting is switched back on before Dispose.
        xls.Pr_xlApp.DisplayAlerts = False
        ' The macro is run by name with no arguments.
        xls.Pr_xlApp.Run("Auto_Open1")
        xls.Pr_xlApp.DisplayAlerts = True
        ' Dispose runs before the result check, because getIsDisposedErr is read only after
        ' disposal.
        xls.Dispose()
        ' Errors from starting Excel or from Run are kept in Err.Number by On Error Resume Next.
        ' The result depends on that and on whether Dispose reported an error.
        If Err.Number = 0 AndAlso xls.getIsDisposedErr = False Then
            ＰＥＡＤシート_R170_複写 = True
            Exit Function
        End If
        ' Reached when Excel or the macro failed, or disposal reported an error.
        Err.Clear()
        ' This message is shown on every failure after Excel was started, whatever the cause.
        Call Publication.EMsg.Eco_MsgBox_Cri(prog, "PCに負荷がかかっている為、処理を一時的に終了いたしました。" & vbCrLf & "再度、計算処理を行ってください。" & vbCrLf & "ファイル名：ＰＥＡＤ日本語.xls")
    End Function

    ''' <summary>
    ''' Follows the same steps as the copy version, but runs R170.xls with CALLKIND リサイクル, takes no
    ''' wait dialog, and does not clear Err before starting Excel.
    ''' </summary>
    Public Function ＰＥＡＤシート_R170_生成(ByVal Sheet_Name As String, ByVal 形式_Name As String, ByVal Grf_flg As Boolean) As Boolean
        Dim xls As Excel_Operation
        Dim xls_FileName As String
        Dim xls_form As String
        Dim Prog_Name As String
        On Error Resume Next
        ＰＥＡＤシート_R170_生成 = False
        ' The data file is the same ＰＥＡＤ日本語.xls used by the copy version, so both share its lock
        ' check.
        xls_FileName = Publication.User_Path(形式_Name) & "\ＰＥＡＤ日本語.xls"
        ' 形式_Nameから使用するシートを判断するらしいが、ここは「ＰＥＡＤ日本語」ファイルから、左端にシートを複写するだけなので、形式名は使用せず

        Prog_Name = Publication.Get_Path & "..\excel\prog\R170.xls"
        'ファイルが存在する場合実行
        If Publication.BRIMEFEN_Dir(xls_FileName, 0) = "" Then
            ' This overload of Eco_MsgBox_Cri takes no wait dialog, matching the absence of a prog
            ' parameter here.
            Call Publication.EMsg.Eco_MsgBox_Cri("ファイルが存在しません。ファイル名：ＰＥＡＤ日本語.xls")
            Exit Function
        End If
        'ロックを調べる   READ ONLY
        Rename(xls_FileName, xls_FileName)
        ' The rename test works as in the copy version: any error recorded by the self-rename ends
        ' the call with False.
        If Err.Number <> 0 Then
            Call Publication.EMsg.Eco_MsgBox_Cri("ファイルは使用中です。ファイル名：ＰＥＡＤ日本語.xls")
            Err.Clear()
            Exit Function
        End If
        'ファイルが存在する場合実行
        If Publication.BRIMEFEN_Dir(Prog_Name, 0) = "" Then
            Call Publication.EMsg.Eco_MsgBox_Cri("ファイルが存在しません。 ファイル名：R170.xls")
            Exit Function
        End If
        SaveSetting("BRIMEFEN", "PROG", "PROG_PATH", Publication.Get_Path)
        SaveSetting("BRIMEFEN", "PROG", "DATA_PATH", Publication.Get_Path & "..\data")
        SaveSetting("BRIMEFEN", "PROG", "SAMPLE_PATH", Publication.CnvShortFilePathName(Publication.User_Path(形式_Name)))
        If Grf_flg = True Then
            SaveSetting("BRIMEFEN", "PROG", "GRAPH", "ON")
        Else
            SaveSetting("BRIMEFEN", "PROG", "GRAPH", "OFF")
        End If
        ' リサイクル is the CALLKIND value that tells this run apart from the ラベル作成 copy run, which
        ' writes the same other keys.
        SaveSetting("BRIMEFEN", "PROG", "CALLKIND", "リサイクル")
        xls = New Excel_Operation(Prog_Name)
        xls.Pr_xlApp.Visible = False
        xls.Pr_xlApp.DisplayAlerts = False
        ' As before, the macro runs hidden with alerts off, and alerts are restored before
        ' Dispose.
        xls.Pr_xlApp.Run("Auto_Open1")
        xls.Pr_xlApp.DisplayAlerts = True
        xls.Dispose()
        ' Only the disposal flag decides the result here; Err.Number from the Excel steps is not
        ' read.
        If xls.getIsDisposedErr = False Then
            ＰＥＡＤシート_R170_生成 = True
            Exit Function
        End If
        ' The message is the same overload problem text as the copy version and names the data
        ' file, not the macro workbook.
        Call Publication.EMsg.Eco_MsgBox_Cri("PCに負荷がかかっている為、処理を一時的に終了いたしました。" & vbCrLf & "再度、計算処理を行ってください。" & vbCrLf & "ファイル名：ＰＥＡＤ日本語.xls")
    End Function

    ''' <summary>
    ''' Opens ＰＥＡＤ日本語.xls directly without starting Excel automation or writing any settings, after
    ''' the same existence and lock checks.
    ''' </summary>
    Public Function ＰＥＡＤシート_R170_表示(ByVal Sheet_Name As String, ByVal 形式_Name As String, ByVal Grf_flg As Boolean) As Boolean
        Dim ret As Integer
        Dim xls_FileName As String
        On Error Resume Next
        ＰＥＡＤシート_R170_表示 = False
        Dim Dir_Path As String
        Dim Prog_Name As String
        '---------------------------------------------------------------
        '       エクセルの実行
        '---------------------------------------------------------------
        xls_FileName = Publication.CnvShortFilePathName(Publication.User_Path(形式_Name)) & "\ＰＥＡＤ日本語.xls"
        'ファイルが存在する場合実行
        If Publication.BRIMEFEN_Dir(xls_FileName, 0) = "" Then
            ' Unlike the macro-running functions, the existence and lock checks here use the
            ' short-path form built just above.
            Call Publication.EMsg.Eco_MsgBox_Cri("ファイルが存在しません。ファイル名：ＰＥＡＤ日本語.xls")
            Exit Function
        End If
        'ロックを調べる   READ ONLY
        Rename(xls_FileName, xls_FileName)
        ' Err.Number is set only by a failed self-rename, because nothing earlier in this function
        ' can raise under normal paths.
        If Err.Number <> 0 Then
            Call Publication.EMsg.Eco_MsgBox_Cri("ファイルは使用中です。ファイル名：ＰＥＡＤ日本語.xls")
            Err.Clear()
            Exit Function
        End If

        ' ret starts above the failure range, so it reads as success when the open is skipped.
        ret = 999
        ' A non-empty Sheet_Name skips opening the file, yet the function still returns True.
        If Sheet_Name = "" Then
            ' The arguments are the "open" verb, a lone null character as the parameter string, an
            ' empty working directory, and show command 5, which is SW_SHOW.
            ret = ShellExecute(GetDesktopWindow, "open", xls_FileName, vbNullChar, "", 5)
            ' ShellExecute signals failure with small codes. For example, 2 (file not found) or 31
            ' (no association) is below 32, so the message is shown and the result stays False.
            If ret < 32 Then
                Call Publication.EMsg.Eco_MsgBox_Cri("ファイルが存在しないか、関連付けがされていません。" & vbCrLf & "ファイル名：ＰＥＡＤ日本語.xls")
                Exit Function
            End If
        End If
        ＰＥＡＤシート_R170_表示 = True
    End Function

    ''' <summary>
    ''' Runs L172.xls and then opens 公開シート.xls. Only the three path keys are written, so GRAPH and
    ''' CALLKIND keep whatever a previous call stored.
    ''' </summary>
    Public Function 製品データシート_L172_表示(ByVal Sheet_Name As String, ByVal 形式_Name As String, Optional ByRef prog As WaitDialog = Nothing) As Boolean
        Dim xls As Excel_Operation
        Dim Prog_Name As String
        Dim xls_FileName As String
        Dim ret As Integer
        On Error Resume Next
        製品データシート_L172_表示 = False

        ' The file name is 公開シート.xls, the same file R173 works on, so a sheet left open by one
        ' call blocks the other at the lock test.
        xls_FileName = Publication.User_Path(形式_Name) & "\公開シート.xls"
        Prog_Name = Publication.Get_Path & "..\excel\prog\L172.xls"
        'ファイルが存在する場合実行
        If Publication.BRIMEFEN_Dir(xls_FileName, 0) = "" Then
            Call Publication.EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しません。ファイル名：公開シート.xls")
            Exit Function
        End If
        'ロックを調べる   READ ONLY
        Rename(xls_FileName, xls_FileName)
        ' The rename test on 公開シート.xls fails when the sheet is open, for example from an earlier
        ' call that opened it through the shell.
        If Err.Number <> 0 Then
            Call Publication.EMsg.Eco_MsgBox_Cri(prog, "ファイルは使用中です。ファイル名：公開シート.xls")
            Err.Clear()
            Exit Function
        End If
        'ファイルが存在する場合実行
        If Publication.BRIMEFEN_Dir(Prog_Name, 0) = "" Then
            Call Publication.EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しません。 ファイル名：L172.xls")
            Exit Function
        End If
        SaveSetting("BRIMEFEN", "PROG", "PROG_PATH", Publication.Get_Path)
        SaveSetting("BRIMEFEN", "PROG", "DATA_PATH", Publication.Get_Path & "..\data")
        SaveSetting("BRIMEFEN", "PROG", "SAMPLE_PATH", Publication.CnvShortFilePathName(Publication.User_Path(形式_Name)))

        ' Excel is started only after the settings are stored, so they are already in place when
        ' Auto_Open1 runs.
        xls = New Excel_Operation(Prog_Name)

        xls.Pr_xlApp.Visible = False
        xls.Pr_xlApp.DisplayAlerts = False
        xls.Pr_xlApp.Run("Auto_Open1")
        xls.Pr_xlApp.DisplayAlerts = True
        xls.Dispose()
        ' The file is opened only after disposal reports no error, so the shell never opens it
        ' while the automated Excel instance still exists.
        If xls.getIsDisposedErr = False Then
            ' ret is preset above the failure range so a skipped open counts as success.
            ret = 999
            If Sheet_Name = "" Then
                ' The path is rebuilt in short form here instead of reusing xls_FileName, which
                ' holds the long form.
                ret = ShellExecute(GetDesktopWindow, "open", Publication.CnvShortFilePathName(Publication.User_Path(形式_Name)) & "\公開シート.xls", vbNullChar, "", 5)
                ' A code below 32 means the shell could not open the file; the result then stays
                ' False even though the macro run succeeded.
                If ret < 32 Then
                    Call Publication.EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しないか、関連付けがされていません。" & vbCrLf & "ファイル名：公開シート.xls")
                    Exit Function
                End If
            End If
            製品データシート_L172_表示 = True
            Exit Function
        End If
        ' Reached only when getIsDisposedErr reports an error; Err.Number is not consulted.
        Call Publication.EMsg.Eco_MsgBox_Cri(prog, "PCに負荷がかかっている為、処理を一時的に終了いたしました。" & vbCrLf & "再度、計算処理を行ってください。" & vbCrLf & "ファイル名：公開シート.xls")
    End Function

    ''' <summary>
    ''' Matches the L172 function step for step, with R173.xls as the macro workbook; both then open
    ''' the same 公開シート.xls.
    ''' </summary>
    Public Function PEIDSシート_R173_表示(ByVal Sheet_Name As String, ByVal 形式_Name As String, Optional ByRef prog As WaitDialog = Nothing) As Boolean
        Dim xls As Excel_Operation
        Dim ret As Integer
        Dim xls_FileName As String
        On Error Resume Next
        PEIDSシート_R173_表示 = False

        xls_FileName = Publication.User_Path(形式_Name) & "\公開シート.xls"
        Dim Prog_Name As String
        ' Only this macro path differs from the L172 function; the data file, settings and open
        ' step are the same.
        Prog_Name = Publication.Get_Path & "..\excel\prog\R173.xls"
        'ファイルが存在する場合実行
        If Publication.BRIMEFEN_Dir(xls_FileName, 0) = "" Then
            Call Publication.EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しません。ファイル名：公開シート.xls")
            Exit Function
        End If
        'ロックを調べる   READ ONLY
        Rename(xls_FileName, xls_FileName)
        If Err.Number <> 0 Then
            Call Publication.EMsg.Eco_MsgBox_Cri(prog, "ファイルは使用中です。ファイル名：公開シート.xls")
            Err.Clear()
            Exit Function
        End If
        'ファイルが存在する場合実行
        If Publication.BRIMEFEN_Dir(Prog_Name, 0) = "" Then
            ' A missing R173.xls is reported after the data file has already passed its existence
            ' and lock checks.
            Call Publication.EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しません。 ファイル名：R173.xls")
            Exit Function
        End If
        SaveSetting("BRIMEFEN", "PROG", "PROG_PATH", Publication.Get_Path)
        SaveSetting("BRIMEFEN", "PROG", "DATA_PATH", Publication.Get_Path & "..\data")
        SaveSetting("BRIMEFEN", "PROG", "SAMPLE_PATH", Publication.CnvShortFilePathName(Publication.User_Path(形式_Name)))
        xls = New Excel_Operation(Prog_Name)
        xls.Pr_xlApp.Visible = False
        xls.Pr_xlApp.DisplayAlerts = False
        xls.Pr_xlApp.Run("Auto_Open1")
        xls.Pr_xlApp.DisplayAlerts = True
        xls.Dispose()
        ' Success here requires only the disposal flag; the shell open that follows can still turn
        ' the result False.
        If xls.getIsDisposedErr = False Then
            ret = 999
            If Sheet_Name = "" Then
                ' This is the short-path form again, so the path the shell receives matches
                ' SAMPLE_PATH plus the file name.
                ret = ShellExecute(GetDesktopWindow, "open", Publication.CnvShortFilePathName(Publication.User_Path(形式_Name)) & "\公開シート.xls", vbNullChar, "", 5)
                If ret < 32 Then
                    Call Publication.EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しないか、関連付けがされていません。" & vbCrLf & "ファイル名：公開シート.xls")
                    Exit Function
                End If
            End If
            ' True is set only after the optional open succeeded or was skipped.
            PEIDSシート_R173_表示 = True
            Exit Function
        End If
        ' The wait dialog is passed so the message call receives the same prog as the other
        ' messages in this function.
        Call Publication.EMsg.Eco_MsgBox_Cri(prog, "PCに負荷がかかっている為、処理を一時的に終了いたしました。" & vbCrLf & "再度、計算処理を行ってください。" & vbCrLf & "ファイル名：公開シート.xls")
    End Function
    '------------------------------------------------------------------------
    '   BRIMEFEN 英語版
    '   処理名 以下、英語版に対応
    '------------------------------------------------------------------------
    Public Function ＰＥＡＤシート_R170E_複写(ByVal Sheet_Name As String, ByVal 形式_Name As String, ByVal Grf_flg As Boolean) As Boolean
        ' English copy counterpart: it uses the same L170C.xls and CALLKIND ラベル作成 but checks
        ' ＰＥＡＤ英語.xls. Unlike the Japanese version it takes no wait dialog, does not clear Err
        ' before Excel, and bases its result only on the disposal flag.
        Dim xls As Excel_Operation
        Dim xls_FileName As String
        Dim xls_form As String
        Dim Prog_Name As String
        On Error Resume Next
        ＰＥＡＤシート_R170E_複写 = False
        ' The English data file is checked and locked instead of ＰＥＡＤ日本語.xls; the rest of the path
        ' is the same model folder.
        xls_FileName = Publication.User_Path(形式_Name) & "\ＰＥＡＤ英語.xls"

        ' 形式_Nameから使用するシートを判断するらしいが、ここは「ＰＥＡＤ英語」ファイルから、左端にシートを複写するだけなので、形式名は使用せず

        Prog_Name = Publication.Get_Path & "..\excel\prog\L170C.xls"
        'ファイルが存在する場合実行
        If Publication.BRIMEFEN_Dir(xls_FileName, 0) = "" Then
            Call Publication.EMsg.Eco_MsgBox_Cri("ファイルが存在しません。ファイル名：ＰＥＡＤ英語.xls")
            Exit Function
        End If
        'ロックを調べる   READ ONLY
        Rename(xls_FileName, xls_FileName)
        ' A failed self-rename on ＰＥＡＤ英語.xls ends the call before any setting is written.
        If Err.Number <> 0 Then
            Call Publication.EMsg.Eco_MsgBox_Cri("ファイルは使用中です。ファイル名：ＰＥＡＤ英語.xls")
            Err.Clear()
            Exit Function
        End If
        'ファイルが存在する場合実行
        If Publication.BRIMEFEN_Dir(Prog_Name, 0) = "" Then
            Call Publication.EMsg.Eco_MsgBox_Cri("ファイルが存在しません。 ファイル名：L170C.xls")
            Exit Function
        End If
        ' The path keys are written exactly as in the Japanese functions, so whichever function
        ' ran last defines them.
        SaveSetting("BRIMEFEN", "PROG", "PROG_PATH", Publication.Get_Path)
        SaveSetting("BRIMEFEN", "PROG", "DATA_PATH", Publication.Get_Path & "..\data")
        SaveSetting("BRIMEFEN", "PROG", "SAMPLE_PATH", Publication.CnvShortFilePathName(Publication.User_Path(形式_Name)))
        If Grf_flg = True Then
            SaveSetting("BRIMEFEN", "PROG", "GRAPH", "ON")
        Else
            SaveSetting("BRIMEFEN", "PROG", "GRAPH", "OFF")
        End If
        ' The keys written are identical to the Japanese copy; only the file checked beforehand
        ' differs.
        SaveSetting("BRIMEFEN", "PROG", "CALLKIND", "ラベル作成")
        xls = New Excel_Operation(Prog_Name)
        xls.Pr_xlApp.Visible = False
        xls.Pr_xlApp.DisplayAlerts = False
        xls.Pr_xlApp.Run("Auto_Open1")
        xls.Pr_xlApp.DisplayAlerts = True
        xls.Dispose()
        ' Err.Number is not read here, so an error inside Run alone does not change the result.
        If xls.getIsDisposedErr = False Then
            ＰＥＡＤシート_R170E_複写 = True
            Exit Function
        End If
        Call Publication.EMsg.Eco_MsgBox_Cri("PCに負荷がかかっている為、処理を一時的に終了いたしました。" & vbCrLf & "再度、計算処理を行ってください。" & vbCrLf & "ファイル名：ＰＥＡＤ英語.xls")
    End Function

    ''' <summary>
    ''' English generation counterpart, which runs R170E.xls with CALLKIND リサイクル after checking
    ''' ＰＥＡＤ英語.xls.
    ''' </summary>
    Public Function ＰＥＡＤシート_R170E_生成(ByVal Sheet_Name As String, ByVal 形式_Name As String, ByVal Grf_flg As Boolean) As Boolean
        Dim xls As Excel_Operation
        Dim xls_FileName As String
        Dim xls_form As String
        Dim Prog_Name As String
        On Error Resume Next
        ＰＥＡＤシート_R170E_生成 = False
        xls_FileName = Publication.User_Path(形式_Name) & "\ＰＥＡＤ英語.xls"
        ' 形式_Nameから使用するシートを判断するらしいが、ここは「ＰＥＡＤ英語」ファイルから、左端にシートを複写するだけなので、形式名は使用せず

        Prog_Name = Publication.Get_Path & "..\excel\prog\R170E.xls"
        'ファイルが存在する場合実行
        If Publication.BRIMEFEN_Dir(xls_FileName, 0) = "" Then
            Call Publication.EMsg.Eco_MsgBox_Cri("ファイルが存在しません。ファイル名：ＰＥＡＤ英語.xls")
            Exit Function
        End If
        'ロックを調べる   READ ONLY
        Rename(xls_FileName, xls_FileName)
        If Err.Number <> 0 Then
            Call Publication.EMsg.Eco_MsgBox_Cri("ファイルは使用中です。ファイル名：ＰＥＡＤ英語.xls")
            Err.Clear()
            Exit Function
        End If
        'ファイルが存在する場合実行
        If Publication.BRIMEFEN_Dir(Prog_Name, 0) = "" Then
            Call Publication.EMsg.Eco_MsgBox_Cri("ファイルが存在しません。 ファイル名：R170E.xls")
            Exit Function
        End If
        SaveSetting("BRIMEFEN", "PROG", "PROG_PATH", Publication.Get_Path)
        SaveSetting("BRIMEFEN", "PROG", "DATA_PATH", Publication.Get_Path & "..\data")
        SaveSetting("BRIMEFEN", "PROG", "SAMPLE_PATH", Publication.CnvShortFilePathName(Publication.User_Path(形式_Name)))
        If Grf_flg = True Then
            SaveSetting("BRIMEFEN", "PROG", "GRAPH", "ON")
        Else
            SaveSetting("BRIMEFEN", "PROG", "GRAPH", "OFF")
        End If
        ' Same CALLKIND value as the Japanese generation path; the macro workbook name is what
        ' differs.
        SaveSetting("BRIMEFEN", "PROG", "CALLKIND", "リサイクル")
        xls = New Excel_Operation(Prog_Name)
        xls.Pr_xlApp.Visible = False
        xls.Pr_xlApp.DisplayAlerts = False
        xls.Pr_xlApp.Run("Auto_Open1")
        xls.Pr_xlApp.DisplayAlerts = True
        xls.Dispose()
        ' Only the disposal flag decides the result, as in the Japanese generation function.
        If xls.getIsDisposedErr = False Then
            ＰＥＡＤシート_R170E_生成 = True
            Exit Function
        End If
        Call Publication.EMsg.Eco_MsgBox_Cri("PCに負荷がかかっている為、処理を一時的に終了いたしました。" & vbCrLf & "再度、計算処理を行ってください。" & vbCrLf & "ファイル名：ＰＥＡＤ英語.xls")
    End Function

    ''' <summary>
    ''' Opens ＰＥＡＤ英語.xls directly after the existence and lock checks, without Excel automation or
    ''' settings.
    ''' </summary>
    Public Function ＰＥＡＤシート_R170E_表示(ByVal Sheet_Name As String, ByVal 形式_Name As String, ByVal Grf_flg As Boolean) As Boolean
        Dim ret As Integer
        Dim xls_FileName As String
        On Error Resume Next
        ＰＥＡＤシート_R170E_表示 = False
        Dim Dir_Path As String
        Dim Prog_Name As String
        '---------------------------------------------------------------
        '       エクセルの実行
        '---------------------------------------------------------------
        xls_FileName = Publication.CnvShortFilePathName(Publication.User_Path(形式_Name)) & "\ＰＥＡＤ英語.xls"
        'ファイルが存在する場合実行
        If Publication.BRIMEFEN_Dir(xls_FileName, 0) = "" Then
            Call Publication.EMsg.Eco_MsgBox_Cri("ファイルが存在しません。ファイル名：ＰＥＡＤ英語.xls")
            Exit Function
        End If
        'ロックを調べる   READ ONLY
        Rename(xls_FileName, xls_FileName)
        If Err.Number <> 0 Then
            Call Publication.EMsg.Eco_MsgBox_Cri("ファイルは使用中です。ファイル名：ＰＥＡＤ英語.xls")
            Err.Clear()
            Exit Function
        End If

        ' ret is preset so a skipped open, for a non-empty Sheet_Name, still reaches True.
        ret = 999
        If Sheet_Name = "" Then
            ret = ShellExecute(GetDesktopWindow, "open", xls_FileName, vbNullChar, "", 5)
            ' Failure codes below 32 show the combined not-found or no-association message.
            If ret < 32 Then
                Call Publication.EMsg.Eco_MsgBox_Cri("ファイルが存在しないか、関連付けがされていません。" & vbCrLf & "ファイル名：ＰＥＡＤ英語.xls")
                Exit Function
            End If
        End If
        ＰＥＡＤシート_R170E_表示 = True
    End Function

    ''' <summary>
    ''' English counterpart of the L172 function, which runs L175.xls and then opens 公開シート英語版.xls;
    ''' GRAPH and CALLKIND are left as a previous call stored them.
    ''' </summary>
    Public Function 製品データシート_L175_表示(ByVal Sheet_Name As String, ByVal 形式_Name As String) As Boolean
        Dim xls As Excel_Operation
        Dim Prog_Name As String
        Dim xls_FileName As String
        Dim ret As Integer
        On Error Resume Next
        製品データシート_L175_表示 = False

        ' 公開シート英語版.xls is shared with the R176 function, so both are blocked while it is open.
        xls_FileName = Publication.User_Path(形式_Name) & "\公開シート英語版.xls"
        Prog_Name = Publication.Get_Path & "..\excel\prog\L175.xls"
        'ファイルが存在する場合実行
        If Publication.BRIMEFEN_Dir(xls_FileName, 0) = "" Then
            Call Publication.EMsg.Eco_MsgBox_Cri("ファイルが存在しません。ファイル名：公開シート英語版.xls")
            Exit Function
        End If
        'ロックを調べる   READ ONLY
        Rename(xls_FileName, xls_FileName)
        If Err.Number <> 0 Then
            Call Publication.EMsg.Eco_MsgBox_Cri("ファイルは使用中です。ファイル名：公開シート英語版.xls")
            Err.Clear()
            Exit Function
        End If
        'ファイルが存在する場合実行
        If Publication.BRIMEFEN_Dir(Prog_Name, 0) = "" Then
            Call Publication.EMsg.Eco_MsgBox_Cri("ファイルが存在しません。 ファイル名：L175.xls")
            Exit Function
        End If
        SaveSetting("BRIMEFEN", "PROG", "PROG_PATH", Publication.Get_Path)
        SaveSetting("BRIMEFEN", "PROG", "DATA_PATH", Publication.Get_Path & "..\data")
        ' Only the three path keys are refreshed before the macro runs.
        SaveSetting("BRIMEFEN", "PROG", "SAMPLE_PATH", Publication.CnvShortFilePathName(Publication.User_Path(形式_Name)))

        xls = New Excel_Operation(Prog_Name)

        xls.Pr_xlApp.Visible = False
        xls.Pr_xlApp.DisplayAlerts = False
        xls.Pr_xlApp.Run("Auto_Open1")
        xls.Pr_xlApp.DisplayAlerts = True
        xls.Dispose()
        ' The open step runs only after disposal reports no error.
        If xls.getIsDisposedErr = False Then
            ret = 999
            If Sheet_Name = "" Then
                ' The short-path form of the English sheet is passed to the shell.
                ret = ShellExecute(GetDesktopWindow, "open", Publication.CnvShortFilePathName(Publication.User_Path(形式_Name)) & "\公開シート英語版.xls", vbNullChar, "", 5)
                If ret < 32 Then
                    Call Publication.EMsg.Eco_MsgBox_Cri("ファイルが存在しないか、関連付けがされていません。" & vbCrLf & "ファイル名：公開シート英語版.xls")
                    Exit Function
                End If
            End If
            製品データシート_L175_表示 = True
            Exit Function
        End If
        ' No wait dialog overload is available here because the function takes no prog parameter.
        Call Publication.EMsg.Eco_MsgBox_Cri("PCに負荷がかかっている為、処理を一時的に終了いたしました。" & vbCrLf & "再度、計算処理を行ってください。" & vbCrLf & "ファイル名：公開シート英語版.xls")
    End Function

    ''' <summary>
    ''' Matches the L175 function but runs R176.xls; both finish by opening the same 公開シート英語版.xls.
    ''' </summary>
    Public Function PEIDSシート_R176_表示(ByVal Sheet_Name As String, ByVal 形式_Name As String) As Boolean
        Dim xls As Excel_Operation
        Dim ret As Integer
        Dim xls_FileName As String
        On Error Resume Next
        PEIDSシート_R176_表示 = False

        xls_FileName = Publication.User_Path(形式_Name) & "\公開シート英語版.xls"
        Dim Prog_Name As String
        ' This macro path is the only difference from the L175 function.
        Prog_Name = Publication.Get_Path & "..\excel\prog\R176.xls"
        'ファイルが存在する場合実行
        If Publication.BRIMEFEN_Dir(xls_FileName, 0) = "" Then
            Call Publication.EMsg.Eco_MsgBox_Cri("ファイルが存在しません。ファイル名：公開シート英語版.xls")
            Exit Function
        End If
        'ロックを調べる   READ ONLY
        Rename(xls_FileName, xls_FileName)
        If Err.Number <> 0 Then
            Call Publication.EMsg.Eco_MsgBox_Cri("ファイルは使用中です。ファイル名：公開シート英語版.xls")
            Err.Clear()
            Exit Function
        End If
        'ファイルが存在する場合実行
        If Publication.BRIMEFEN_Dir(Prog_Name, 0) = "" Then
            Call Publication.EMsg.Eco_MsgBox_Cri("ファイルが存在しません。 ファイル名：R176.xls")
            Exit Function
        End If
        SaveSetting("BRIMEFEN", "PROG", "PROG_PATH", Publication.Get_Path)
        SaveSetting("BRIMEFEN", "PROG", "DATA_PATH", Publication.Get_Path & "..\data")
        SaveSetting("BRIMEFEN", "PROG", "SAMPLE_PATH", Publication.CnvShortFilePathName(Publication.User_Path(形式_Name)))
        xls = New Excel_Operation(Prog_Name)
        xls.Pr_xlApp.Visible = False
        xls.Pr_xlApp.DisplayAlerts = False
        xls.Pr_xlApp.Run("Auto_Open1")
        xls.Pr_xlApp.DisplayAlerts = True
        xls.Dispose()
        ' If the disposal flag reports an error, the open is skipped and the overload message
        ' below is shown.
        If xls.getIsDisposedErr = False Then
            ret = 999
            If Sheet_Name = "" Then
                ret = ShellExecute(GetDesktopWindow, "open", Publication.CnvShortFilePathName(Publication.User_Path(形式_Name)) & "\公開シート英語版.xls", vbNullChar, "", 5)
                If ret < 32 Then
                    Call Publication.EMsg.Eco_MsgBox_Cri("ファイルが存在しないか、関連付けがされていません。" & vbCrLf & "ファイル名：公開シート英語版.xls")
                    Exit Function
                End If
            End If
            ' True is set only when the open succeeded or was skipped.
            PEIDSシート_R176_表示 = True
            Exit Function
        End If
        ' The message names the data file even though the failure happened in the Excel steps.
        Call Publication.EMsg.Eco_MsgBox_Cri("PCに負荷がかかっている為、処理を一時的に終了いたしました。" & vbCrLf & "再度、計算処理を行ってください。" & vbCrLf & "ファイル名：公開シート英語版.xls")
    End Function

    ''' <summary>
    ''' Runs L191.xls and then opens 製品用内訳シート.xls, using the same check, settings and Excel steps as
    ''' the L172 function.
    ''' </summary>
    Public Function 製品用内訳_L191_表示(ByVal Sheet_Name As String, ByVal 形式_Name As String, Optional ByRef prog As WaitDialog = Nothing) As Boolean
        Dim xls As Excel_Operation
        Dim Prog_Name As String
        Dim xls_FileName As String
        Dim ret As Integer
        製品用内訳_L191_表示 = False

        ' On Error is set after the result is initialised; the assignment above cannot raise, so
        ' every step that can fail is covered.
        On Error Resume Next
        ' The data file is 製品用内訳シート.xls in the model folder; both the lock test and the later open
        ' target it.
        xls_FileName = Publication.User_Path(形式_Name) & "\製品用内訳シート.xls"


        Prog_Name = Publication.Get_Path & "..\excel\prog\L191.xls"
        'ファイルが存在する場合実行
        If Publication.BRIMEFEN_Dir(xls_FileName, 0) = "" Then
            Call Publication.EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しません。ファイル名：製品用内訳シート.xls")
            Exit Function
        End If
        'ロックを調べる   READ ONLY
        Rename(xls_FileName, xls_FileName)
        ' The self-rename fails while 製品用内訳シート.xls is open elsewhere, and that ends the call with
        ' False.
        If Err.Number <> 0 Then
            Call Publication.EMsg.Eco_MsgBox_Cri(prog, "ファイルは使用中です。ファイル名：製品用内訳シート.xls")
            Err.Clear()
            Exit Function
        End If
        'ファイルが存在する場合実行
        If Publication.BRIMEFEN_Dir(Prog_Name, 0) = "" Then
            Call Publication.EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しません。 ファイル名：L191.xls")
            Exit Function
        End If
        SaveSetting("BRIMEFEN", "PROG", "PROG_PATH", Publication.Get_Path)
        SaveSetting("BRIMEFEN", "PROG", "DATA_PATH", Publication.Get_Path & "..\data")
        SaveSetting("BRIMEFEN", "PROG", "SAMPLE_PATH", Publication.CnvShortFilePathName(Publication.User_Path(形式_Name)))
        xls = New Excel_Operation(Prog_Name)
        xls.Pr_xlApp.Visible = False
        xls.Pr_xlApp.DisplayAlerts = False
        xls.Pr_xlApp.Run("Auto_Open1")
        xls.Pr_xlApp.DisplayAlerts = True
        xls.Dispose()
        ' The result rests on the disposal flag; Err.Number from Run is not read.
        If xls.getIsDisposedErr = False Then

            ret = 999
            If Sheet_Name = "" Then
                ' The path is rebuilt in short form for the shell, like the other display
                ' functions.
                ret = ShellExecute(GetDesktopWindow, "open", Publication.CnvShortFilePathName(Publication.User_Path(形式_Name)) & "\製品用内訳シート.xls", vbNullChar, "", 5)
                If ret < 32 Then
                    Call Publication.EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しないか、関連付けがされていません。" & vbCrLf & "ファイル名：製品用内訳シート.xls")
                    Exit Function
                End If
            End If
            製品用内訳_L191_表示 = True
            Exit Function

        End If
        ' Reached when disposal reported an error; the wait dialog is passed through to the
        ' message.
        Call Publication.EMsg.Eco_MsgBox_Cri(prog, "PCに負荷がかかっている為、処理を一時的に終了いたしました。" & vbCrLf & "再度、計算処理を行ってください。" & vbCrLf & "ファイル名：製品用内訳シート.xls")
    End Function

    ''' <summary>
    ''' Runs L192.xls and then opens 製造サイト用内訳シート.xls, following the same steps as the L191 function.
    ''' </summary>
    Public Function 製造サイト用内訳_L192_表示(ByVal Sheet_Name As String, ByVal 形式_Name As String, Optional ByRef prog As WaitDialog = Nothing) As Boolean
        Dim xls As Excel_Operation
        Dim Prog_Name As String
        Dim xls_FileName As String
        Dim ret As Integer
        製造サイト用内訳_L192_表示 = False

        On Error Resume Next
        ' Only this file name and the macro workbook below differ from the L191 function.
        xls_FileName = Publication.User_Path(形式_Name) & "\製造サイト用内訳シート.xls"


        Prog_Name = Publication.Get_Path & "..\excel\prog\L192.xls"
        'ファイルが存在する場合実行
        If Publication.BRIMEFEN_Dir(xls_FileName, 0) = "" Then
            Call Publication.EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しません。ファイル名：製造サイト用内訳シート.xls")
            Exit Function
        End If
        'ロックを調べる   READ ONLY
        Rename(xls_FileName, xls_FileName)
        ' A failed self-rename on the site breakdown sheet ends the call with False.
        If Err.Number <> 0 Then
            Call Publication.EMsg.Eco_MsgBox_Cri(prog, "ファイルは使用中です。ファイル名：製造サイト用内訳シート.xls")
            Err.Clear()
            Exit Function
        End If
        'ファイルが存在する場合実行
        If Publication.BRIMEFEN_Dir(Prog_Name, 0) = "" Then
            Call Publication.EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しません。 ファイル名：L192.xls")
            Exit Function
        End If
        SaveSetting("BRIMEFEN", "PROG", "PROG_PATH", Publication.Get_Path)
        SaveSetting("BRIMEFEN", "PROG", "DATA_PATH", Publication.Get_Path & "..\data")
        SaveSetting("BRIMEFEN", "PROG", "SAMPLE_PATH", Publication.CnvShortFilePathName(Publication.User_Path(形式_Name)))
        xls = New Excel_Operation(Prog_Name)
        xls.Pr_xlApp.Visible = False
        xls.Pr_xlApp.DisplayAlerts = False
        xls.Pr_xlApp.Run("Auto_Open1")
        xls.Pr_xlApp.DisplayAlerts = True
        xls.Dispose()
        ' Disposal must report no error before the sheet is handed to the shell.
        If xls.getIsDisposedErr = False Then

            ret = 999
            If Sheet_Name = "" Then
                ' Show command 5 makes the opened workbook visible.
                ret = ShellExecute(GetDesktopWindow, "open", Publication.CnvShortFilePathName(Publication.User_Path(形式_Name)) & "\製造サイト用内訳シート.xls", vbNullChar, "", 5)
                If ret < 32 Then
                    Call Publication.EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しないか、関連付けがされていません。" & vbCrLf & "ファイル名：製造サイト用内訳シート.xls")
                    Exit Function
                End If
            End If
            製造サイト用内訳_L192_表示 = True
            Exit Function

        End If
        Call Publication.EMsg.Eco_MsgBox_Cri(prog, "PCに負荷がかかっている為、処理を一時的に終了いたしました。" & vbCrLf & "再度、計算処理を行ってください。" & vbCrLf & "ファイル名：製造サイト用内訳シート.xls")
    End Function

    ''' <summary>
    ''' Runs L193.xls and then opens ステージ用内訳シート.xls. Sheet_Name is ByRef but only read, so the
    ''' caller's variable is not changed.
    ''' </summary>
    Public Function ステージ用内訳_L193_表示(ByRef Sheet_Name As String, ByVal 形式_Name As String, Optional ByRef prog As WaitDialog = Nothing) As Boolean
        Dim xls As Excel_Operation
        Dim Prog_Name As String
        Dim xls_FileName As String
        Dim ret As Integer
        On Error Resume Next
        ステージ用内訳_L193_表示 = False
        ' The stage breakdown sheet is the file checked, locked and finally opened.
        xls_FileName = Publication.User_Path(形式_Name) & "\ステージ用内訳シート.xls"

        Prog_Name = Publication.Get_Path & "..\excel\prog\L193.xls"
        'ファイルが存在する場合実行
        If Publication.BRIMEFEN_Dir(xls_FileName, 0) = "" Then

            Call Publication.EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しません。ファイル名：ステージ用内訳シート.xls")
            Exit Function
        End If
        'ロックを調べる   READ ONLY
        Rename(xls_FileName, xls_FileName)
        ' Any error recorded by the self-rename means the sheet is in use, so the call ends here.
        If Err.Number <> 0 Then
            Call Publication.EMsg.Eco_MsgBox_Cri(prog, "ファイルは使用中です。ファイル名：ステージ用内訳シート.xls")
            Err.Clear()
            Exit Function
        End If
        'ファイルが存在する場合実行
        If Publication.BRIMEFEN_Dir(Prog_Name, 0) = "" Then
            Call Publication.EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しません。 ファイル名：L193.xls")
            Exit Function
        End If
        SaveSetting("BRIMEFEN", "PROG", "PROG_PATH", Publication.Get_Path)
        SaveSetting("BRIMEFEN", "PROG", "DATA_PATH", Publication.Get_Path & "..\data")
        SaveSetting("BRIMEFEN", "PROG", "SAMPLE_PATH", Publication.CnvShortFilePathName(Publication.User_Path(形式_Name)))
        xls = New Excel_Operation(Prog_Name)

        ' The window is hidden before the macro starts, as in the other functions.
        xls.Pr_xlApp.Visible = False
        ' Here the macro runs before DisplayAlerts is touched, so during Auto_Open1 alerts stay at
        ' whatever state the Excel application had when it was opened.
        xls.Pr_xlApp.Run("Auto_Open1")
        ' Turning alerts off and then straight back on leaves them on when Dispose runs.
        xls.Pr_xlApp.DisplayAlerts = False           '          追加 2011/01/25
        xls.Pr_xlApp.DisplayAlerts = True           '          追加 2011/01/25
        xls.Dispose()
        ' The open step and the True result depend only on the disposal flag.
        If xls.getIsDisposedErr = False Then


            ret = 999
            If Sheet_Name = "" Then
                ' The short path of the stage sheet is opened with the "open" verb.
                ret = ShellExecute(GetDesktopWindow, "open", Publication.CnvShortFilePathName(Publication.User_Path(形式_Name)) & "\ステージ用内訳シート.xls", vbNullChar, "", 5)
                If ret < 32 Then
                    Call Publication.EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しないか、関連付けがされていません。" & vbCrLf & "ファイル名：ステージ用内訳シート.xls")
                    Exit Function
                End If
            End If
            ステージ用内訳_L193_表示 = True
            Exit Function
        End If
        ' The message names the stage sheet whatever step actually failed.
        Call Publication.EMsg.Eco_MsgBox_Cri(prog, "PCに負荷がかかっている為、処理を一時的に終了いたしました。" & vbCrLf & "再度、計算処理を行ってください。" & vbCrLf & "ファイル名：ステージ用内訳シート.xls")
    End Function

    ''' <summary>
    ''' Runs R194.xls and then opens ＬＣＩ計算書シート.xls, with the same Run-then-alerts order as the L193
    ''' function; Sheet_Name is ByRef but only read.
    ''' </summary>
    Public Function LCI計算書_R194_表示(ByRef Sheet_Name As String, ByVal 形式_Name As String, Optional ByRef prog As WaitDialog = Nothing) As Boolean
        Dim xls As Excel_Operation
        Dim Prog_Name As String
        Dim xls_FileName As String
        Dim ret As Integer

        LCI計算書_R194_表示 = False
        ' Error trapping starts after the result is set to False, so every later check can read
        ' Err.
        On Error Resume Next
        xls_FileName = Publication.User_Path(形式_Name) & "\ＬＣＩ計算書シート.xls"

        Prog_Name = Publication.Get_Path & "..\excel\prog\R194.xls"
        'ファイルが存在する場合実行
        If Publication.BRIMEFEN_Dir(xls_FileName, 0) = "" Then

            Call Publication.EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しません。ファイル名：ＬＣＩ計算書シート.xls")
            Exit Function
        End If
        'ロックを調べる   READ ONLY
        Rename(xls_FileName, xls_FileName)
        ' The self-rename test on ＬＣＩ計算書シート.xls fails while the sheet is open, and that returns
        ' False.
        If Err.Number <> 0 Then
            Call Publication.EMsg.Eco_MsgBox_Cri(prog, "ファイルは使用中です。ファイル名：ＬＣＩ計算書シート.xls")
            Err.Clear()
            Exit Function
        End If
        'ファイルが存在する場合実行
        If Publication.BRIMEFEN_Dir(Prog_Name, 0) = "" Then
            Call Publication.EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しません。 ファイル名：R194.xls")
            Exit Function
        End If
        SaveSetting("BRIMEFEN", "PROG", "PROG_PATH", Publication.Get_Path)
        SaveSetting("BRIMEFEN", "PROG", "DATA_PATH", Publication.Get_Path & "..\data")
        SaveSetting("BRIMEFEN", "PROG", "SAMPLE_PATH", Publication.CnvShortFilePathName(Publication.User_Path(形式_Name)))
        xls = New Excel_Operation(Prog_Name)
        xls.Pr_xlApp.Visible = False
        ' Auto_Open1 runs with alerts in the application's current state, because DisplayAlerts is
        ' set only afterwards.
        xls.Pr_xlApp.Run("Auto_Open1")
        xls.Pr_xlApp.DisplayAlerts = False           '          追加 2011/01/25
        xls.Pr_xlApp.DisplayAlerts = True           '          追加 2011/01/25
        xls.Dispose()
        ' As elsewhere, a clean disposal is required before the sheet is opened.
        If xls.getIsDisposedErr = False Then
            ret = 999
            If Sheet_Name = "" Then
                ' The path is rebuilt in short form rather than taken from xls_FileName.
                ret = ShellExecute(GetDesktopWindow, "open", Publication.CnvShortFilePathName(Publication.User_Path(形式_Name)) & "\ＬＣＩ計算書シート.xls", vbNullChar, "", 5)
                If ret < 32 Then
                    Call Publication.EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しないか、関連付けがされていません。" & vbCrLf & "ファイル名：ＬＣＩ計算書シート.xls")
                    Exit Function
                End If
            End If
            LCI計算書_R194_表示 = True
            Exit Function
        End If
        ' Reached only when getIsDisposedErr reports an error.
        Call Publication.EMsg.Eco_MsgBox_Cri(prog, "PCに負荷がかかっている為、処理を一時的に終了いたしました。" & vbCrLf & "再度、計算処理を行ってください。" & vbCrLf & "ファイル名：ＬＣＩ計算書シート.xls")
    End Function

    ''' <summary>
    ''' Runs R195.xls and then opens ＬＣＩＡ計算書シート.xls, mirroring the R194 function, including the
    ''' Run-then-alerts order and the read-only ByRef Sheet_Name.
    ''' </summary>
    Public Function LCIA計算書_R195_表示(ByRef Sheet_Name As String, ByVal 形式_Name As String, Optional ByRef prog As WaitDialog = Nothing) As Boolean
        Dim xls As Excel_Operation
        Dim Prog_Name As String
        Dim xls_FileName As String
        Dim ret As Integer

        LCIA計算書_R195_表示 = False
        On Error Resume Next
        ' The data file is ＬＣＩＡ計算書シート.xls, distinct from the ＬＣＩ sheet used by R194.
        xls_FileName = Publication.User_Path(形式_Name) & "\ＬＣＩＡ計算書シート.xls"

        Prog_Name = Publication.Get_Path & "..\excel\prog\R195.xls"
        'ファイルが存在する場合実行
        If Publication.BRIMEFEN_Dir(xls_FileName, 0) = "" Then

            Call Publication.EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しません。ファイル名：ＬＣＩＡ計算書シート.xls")
            Exit Function
        End If
        'ロックを調べる   READ ONLY
        Rename(xls_FileName, xls_FileName)
        ' A failed self-rename means the sheet is in use; Err is cleared and the call returns
        ' False.
        If Err.Number <> 0 Then
            Call Publication.EMsg.Eco_MsgBox_Cri(prog, "ファイルは使用中です。ファイル名：ＬＣＩＡ計算書シート.xls")
            Err.Clear()
            Exit Function
        End If
        'ファイルが存在する場合実行
        If Publication.BRIMEFEN_Dir(Prog_Name, 0) = "" Then
            Call Publication.EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しません。 ファイル名：R195.xls")
            Exit Function
        End If
        SaveSetting("BRIMEFEN", "PROG", "PROG_PATH", Publication.Get_Path)
        SaveSetting("BRIMEFEN", "PROG", "DATA_PATH", Publication.Get_Path & "..\data")
        SaveSetting("BRIMEFEN", "PROG", "SAMPLE_PATH", Publication.CnvShortFilePathName(Publication.User_Path(形式_Name)))
        xls = New Excel_Operation(Prog_Name)
        xls.Pr_xlApp.Visible = False
        xls.Pr_xlApp.Run("Auto_Open1")
        xls.Pr_xlApp.DisplayAlerts = False           '          追加 2011/01/25
        xls.Pr_xlApp.DisplayAlerts = True           '          追加 2011/01/25
        xls.Dispose()
        ' The shell open happens only after disposal reports no error.
        If xls.getIsDisposedErr = False Then
            ret = 999
            If Sheet_Name = "" Then
                ' For an empty Sheet_Name the sheet is opened visibly through the shell.
                ret = ShellExecute(GetDesktopWindow, "open", Publication.CnvShortFilePathName(Publication.User_Path(形式_Name)) & "\ＬＣＩＡ計算書シート.xls", vbNullChar, "", 5)
                If ret < 32 Then
                    Call Publication.EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しないか、関連付けがされていません。" & vbCrLf & "ファイル名：ＬＣＩＡ計算書シート.xls")
                    Exit Function
                End If
            End If
            LCIA計算書_R195_表示 = True
            Exit Function
        End If
        ' The overload message is shown with the wait dialog when disposal reported an error.
        Call Publication.EMsg.Eco_MsgBox_Cri(prog, "PCに負荷がかかっている為、処理を一時的に終了いたしました。" & vbCrLf & "再度、計算処理を行ってください。" & vbCrLf & "ファイル名：ＬＣＩＡ計算書シート.xls")
    End Function

    ''' <summary>
    ''' Opens JEMAI提出用日本語.xls through the shell with no existence, lock or Excel step. Declared
    ''' without As, it returns Object, which is Nothing on every path because nothing is assigned.
    ''' Without On Error, an exception from the path helpers reaches the caller.
    ''' </summary>
    Public Function JEMAI提出用_日本語_表示(ByVal 形式_Name As String)
        Dim ret As Integer
        Dim xls_FileName As String

        '---------------------------------------------------------------
        '       エクセルの実行
        '---------------------------------------------------------------
        xls_FileName = Publication.CnvShortFilePathName(Publication.User_Path(形式_Name)) & "\JEMAI提出用日本語.xls"
        ' A missing file shows up only as a ShellExecute code here. For example, code 2 is below
        ' 32 and brings up the message.
        ret = ShellExecute(GetDesktopWindow, "open", xls_FileName, vbNullChar, "", 5)
        If ret < 32 Then
            Call Publication.EMsg.Eco_MsgBox_Cri("ファイルが存在しないか、関連付けがされていません。" & vbCrLf & "ファイル名：JEMAI提出用日本語.xls")
            Exit Function
        End If
    End Function
    ''' <summary>
    ''' English counterpart that opens JEMAI提出用英語.xls the same way; it also returns Nothing, so the
    ''' message box is the only sign of failure.
    ''' </summary>
    Public Function JEMAI提出用_英語_表示(ByVal 形式_Name As String)
        Dim ret As Integer
        Dim xls_FileName As String

        '---------------------------------------------------------------
        '       エクセルの実行
        '---------------------------------------------------------------
        xls_FileName = Publication.CnvShortFilePathName(Publication.User_Path(形式_Name)) & "\JEMAI提出用英語.xls"
        ' The short-path form is passed to the ANSI ShellExecuteA, with show command 5.
        ret = ShellExecute(GetDesktopWindow, "open", xls_FileName, vbNullChar, "", 5)
        ' Codes below 32 show the not-found or no-association message before the function exits.
        If ret < 32 Then
            Call Publication.EMsg.Eco_MsgBox_Cri("ファイルが存在しないか、関連付けがされていません。" & vbCrLf & "ファイル名：JEMAI提出用英語.xls")
            Exit Function
        End If
    End Function
End Class
