' Generates and shows per-model Excel report workbooks for analysis data, and builds the item
' lists for graph combo boxes. The report functions share one path and each takes only the steps
' it needs. First the target workbook is found under User_Path for the model and proved not open
' by moving it onto its own name. Then the macro workbook under excel\prog is confirmed, paths and
' flags are stored with SaveSetting under BRIMEFEN/PROG, Auto_Open1 is run through Excel_Operation
' with Excel hidden, and the result is opened through its file association when Sheet_Name is
' empty. Pattern_File_Refresh resets the targets from blank samples, and ReportFileUsingCheck
' checks a caller-supplied list in one pass. F07_グラフコンボボックスデータ作成 fills the Inventory and Impact
' fields that the two getters hand out, so it must run before the getters return anything but
' Nothing.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
''' <summary>
''' Besides Inventory and Impact, the only state these methods share lies outside the object: the
''' BRIMEFEN/PROG registry values written before each macro runs. Those values persist after a call
''' returns and are overwritten by the next call that writes them.
''' </summary>
Public Class C07_解析データ表示

#Region "宣言(インベントリー及びインバクト)"
    ''' <summary>
    ''' Combo-box entries built from type 1 and type 2 records of the file read by
    ''' F07_グラフコンボボックスデータ作成. The field stays Nothing until that method runs, and each later run
    ''' replaces it as a whole.
    ''' </summary>
    Private Inventory() As ListPartItem
    ''' <summary>
    ''' Combo-box entries built from type 3 records whose field 7 is 環境排出負荷. This field is filled
    ''' and replaced together with Inventory by the same method.
    ''' </summary>
    Private Impact() As ListPartItem
#End Region
#Region "　Ｗｉｎｄｏｗｓファイル関連付け起動宣言  "

    ''' <summary>
    ''' Supplies the desktop handle that every ShellExecute call here passes as the owner window, so
    ''' opening a report does not depend on any form handle of this program.
    ''' </summary>
    Private Declare Function GetDesktopWindow Lib "user32" () As Integer
    ''' <summary>
    ''' Win32 show command 5 activates the opened application's window and shows it in its current
    ''' size and position.
    ''' </summary>
    Private Const SW_SHOW As Integer = 5
    ' lpFile is passed in only (LPStr). Without it VB copies the string back after the call, which
    ' Mono cuts at the character count and so fails on a path with Japanese letters.
    Private Declare Function ShellExecute Lib "shell32" Alias "ShellExecuteA" (ByVal hWnd As Integer, ByVal lpOperation As String, <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer

    ''' <summary>
    ''' The in-use checks below rename a file onto its own name, which Windows allows unless the file
    ''' is open. Mono's Rename refuses any existing target, so the move is made directly.
    ''' </summary>
    Private Sub Rename(ByVal OldPath As String, ByVal NewPath As String)
        System.IO.File.Move(OldPath, NewPath)
    End Sub

#End Region

#Region " 初期設定    Private Overloads Sub Pattern_File_Refresh()"
    ''' <summary>
    ''' Overwrites each report template in the model folder with the blank sample of the same name.
    ''' The first exception ends the sequence with an error message. Files copied before it are
    ''' already replaced and the rest keep their old contents, so the copy order decides what a
    ''' partial failure resets.
    ''' </summary>
    Public Sub Pattern_File_Refresh(ByVal katashikiName As String)

        ' All thirteen targets go to the same User_Path(katashikiName) folder, and each Copy
        ' passes True so an existing file is overwritten. If that folder does not exist, the first
        ' Copy throws and nothing is replaced. A target held open by another program makes Copy
        ' fail at that file, and the Catch then reports it.
        Try
            '初期設定のリセットを行う
            'ＰＥＡＤ日本語
            System.IO.File.Copy(Get_Path() & "\..\excel\sample\ＰＥＡＤ日本語.xls", User_Path(katashikiName) & "\ＰＥＡＤ日本語.xls", True)
            'ＰＥＡＤ英語
            System.IO.File.Copy(Get_Path() & "\..\excel\sample\ＰＥＡＤ英語.xls", User_Path(katashikiName) & "\ＰＥＡＤ英語.xls", True)
            '公開シート
            System.IO.File.Copy(Get_Path() & "\..\excel\sample\公開シート.xls", User_Path(katashikiName) & "\公開シート.xls", True)
            '公開シート英語版
            System.IO.File.Copy(Get_Path() & "\..\excel\sample\公開シート英語版.xls", User_Path(katashikiName) & "\公開シート英語版.xls", True)
            '製品用内訳シート
            System.IO.File.Copy(Get_Path() & "\..\excel\sample\製品用内訳シート.xls", User_Path(katashikiName) & "\製品用内訳シート.xls", True)
            '製造サイト内訳シート
            System.IO.File.Copy(Get_Path() & "\..\excel\sample\製造サイト用内訳シート.xls", User_Path(katashikiName) & "\製造サイト用内訳シート.xls", True)
            'ステージ用内訳シート
            System.IO.File.Copy(Get_Path() & "\..\excel\sample\ステージ用内訳シート.xls", User_Path(katashikiName) & "\ステージ用内訳シート.xls", True)
            'LCI計算書(ＬＣＩ数量及び粗原単位)
            System.IO.File.Copy(Get_Path() & "\..\excel\sample\ＬＣＩ計算書シート.xls", User_Path(katashikiName) & "\ＬＣＩ計算書シート.xls", True)
            'LCIA計算書
            System.IO.File.Copy(Get_Path() & "\..\excel\sample\ＬＣＩＡ計算書シート.xls", User_Path(katashikiName) & "\ＬＣＩＡ計算書シート.xls", True)
            'JEMAI日本語
            System.IO.File.Copy(Get_Path() & "\..\excel\sample\JEMAI提出用日本語.xls", User_Path(katashikiName) & "\JEMAI提出用日本語.xls", True)
            'JEMAI英語
            System.IO.File.Copy(Get_Path() & "\..\excel\sample\JEMAI提出用英語.xls", User_Path(katashikiName) & "\JEMAI提出用英語.xls", True)
            '更新履歴
            System.IO.File.Copy(Get_Path() & "\..\excel\sample\更新履歴管理表.xls", User_Path(katashikiName) & "\更新履歴管理表.xls", True)
            '解析グラフ
            System.IO.File.Copy(Get_Path() & "\..\excel\sample\解析グラフ.xls", User_Path(katashikiName) & "\解析グラフ.xls", True)

        Catch ex As Exception
            '－－－－－－－　共通エラー処理 　－－－－－－－－－－－
            '　　　　　　　　　呼び出し元で処理する。

            EMsg.Eco_MsgBox_Cri("ファイルの更新に失敗しました。" & vbCrLf & ex.Message)

        End Try

    End Sub
#End Region


#Region "ファイル存在確認と使用チェック共通  "
    ''' <summary>
    ''' Returns True only when every name in arrSampleFileList exists in the model folder and can be
    ''' moved onto itself. The first missing or locked file shows a message and returns False at
    ''' once, leaving later names unchecked. An empty list returns True without touching the disk.
    ''' There is no On Error here, so an exception from the move other than IOException reaches the
    ''' caller.
    ''' </summary>
    Public Function ReportFileUsingCheck(ByVal 形式_Name As String, _
           ByVal arrSampleFileList As ArrayList) As Boolean

        ' Holds only the model folder with a trailing backslash. Each list entry is appended to
        ' it, so entries must be bare file names or paths relative to that folder; for example,
        ' ＰＥＡＤ日本語.xls becomes User_Path(model) & "\ＰＥＡＤ日本語.xls".
        Dim pFileList As String
        Dim fname, spath, sfile As String
        ' Flg starts False and is set True only after the loop ends normally, so every jump to the
        ' exit label returns False.
        Dim Flg As Boolean

        '----------------------------------
        '   サンプルファイル名一覧
        '----------------------------------

        pFileList = User_Path(形式_Name) & "\"

        '----------------------------------
        '   指定ファイル存在チェック
        '----------------------------------
        Flg = False

        ' Each element of the copied array is converted to String on entry to the loop body; an
        ' element that cannot be converted throws InvalidCastException out of the function.
        For Each Path As String In arrSampleFileList.ToArray()
            spath = Path
            ' spath keeps the entry as given, for the messages, while sfile is the full path used
            ' by both checks.
            sfile = pFileList & spath

            'ファイル存在
            Dim Destop As Short = 0
            ' An empty result from BRIMEFEN_Dir is the missing-file case. Existence is tested
            ' before the move, so a missing file is reported as missing rather than as in use.
            If BRIMEFEN_Dir(sfile, Destop) = "" Then
                EMsg.Eco_MsgBox_Cri("ファイルが存在しません。ファイル名：" & spath)
                GoTo ReportFileUsingCheck_Exit
            End If

            'ファイル使用中チェック
            Try
                'ファイルの名前をかえる(変更後が同じ)ことにより、
                '　使用中の場合はExceptionが発生する。
                System.IO.File.Move(sfile, sfile)
            Catch ex As System.IO.IOException
                ' Only IOException is taken to mean the file is in use; the message names the
                ' entry exactly as it appears in the list.
                EMsg.Eco_MsgBox_Cri("ファイルは使用中です。ファイル名：" & spath)
                GoTo ReportFileUsingCheck_Exit
            End Try
        Next

        Flg = True

' The normal path and each failure jump meet here, so the return value is set in a single place.
ReportFileUsingCheck_Exit:
        'OKの場合のみ復帰値は真とする。
        ReportFileUsingCheck = Flg

        Exit Function

    End Function
#End Region

#Region "　『ＰＥＡＤシート』複写 "
    ''' <summary>
    ''' Updates ＰＥＡＤ日本語.xls in the model folder by running the L170C.xls macro workbook with
    ''' CALLKIND set to ラベル作成, and never opens the result. It returns True only when every check
    ''' passes and Excel_Operation reports no dispose error. Every message is passed prog, which is
    ''' the caller's WaitDialog or Nothing.
    ''' </summary>
    Public Function ＰＥＡＤシート_K170_複写(ByVal Sheet_Name As String, _
                                           ByVal 形式_Name As String, _
                                           ByVal Grf_flg As Boolean, _
                                           Optional ByRef prog As WaitDialog = Nothing) As Boolean

        Dim EXL_Path As String
        Dim File_Path As String
        Dim Ans As Boolean

        ' From here on, a runtime error in any statement is passed over and execution continues
        ' with the next line. The only place the error state is examined is right after Rename, so
        ' failures elsewhere, including inside the Excel calls, do not end the method by
        ' themselves.
        On Error Resume Next
        Ans = False

        '-------------------
        '   処理ファイル存在チェック
        '-------------------

        File_Path = User_Path(形式_Name) & "\ＰＥＡＤ日本語.xls"
        ' Only the macro workbook is named here. The target file is not passed to it; the macro
        ' receives the target's folder only through the SAMPLE_PATH setting written below.
        EXL_Path = Get_Path() & "..\excel\prog\L170C.xls"

        'ファイル存在
        Dim Destop As Short = 0
        ' The target is checked before the macro workbook, so when both are absent the message
        ' names ＰＥＡＤ日本語.xls.
        If BRIMEFEN_Dir(File_Path, Destop) = "" Then
            EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しません。ファイル名：ＰＥＡＤ日本語.xls")
            Return (Ans)
        End If

        'ファイル使用中チェック
        '－－－－－－－－－－－－－－－－－－－
        '読み込み専用や同一ネットワーク上の他者使用中でも
        'ファイル更新日時が更新される為、変更前と同じ名前にする事により
        'Excelの更新は行われない。但し、該当ファイルが使用中の場合は
        'Renameが失敗する。
        '－－－－－－－－－－－－－－－－－－－
        Rename(File_Path, File_Path)
        ' Under On Error Resume Next, a failed move shows up only as a nonzero Err.Number. It is
        ' cleared before returning so the error does not stay recorded.
        If Err.Number <> 0 Then
            EMsg.Eco_MsgBox_Cri(prog, "ファイルは使用中です。ファイル名：ＰＥＡＤ日本語.xls")
            Err.Clear()
            Return (Ans)
        End If

        'ファイル存在
        Destop = 0
        ' This check runs only after the target has passed the in-use move, so the move has
        ' already happened even when the macro workbook then turns out to be missing.
        If BRIMEFEN_Dir(EXL_Path, Destop) = "" Then
            EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しません。 ファイル名：L170C.xls")
            Return (Ans)
        End If

        '-------------------
        '   Excel環境設定初期化
        '------------------
        'レジストリーにプログラムパス、データパスを設定
        VB.SaveSetting("BRIMEFEN", "PROG", "PROG_PATH", Get_Path())
        ' SaveSetting stores each value in the current user's VB and VBA Program Settings key
        ' under BRIMEFEN/PROG. All values are written before Run, so they are in place while
        ' Auto_Open1 executes.
        VB.SaveSetting("BRIMEFEN", "PROG", "DATA_PATH", Get_Path & "..\data")
        ' SAMPLE_PATH receives the short form returned by CnvShortFilePathName, while the file
        ' checks above use the long User_Path form of the same folder.
        VB.SaveSetting("BRIMEFEN", "PROG", "SAMPLE_PATH", CnvShortFilePathName(User_Path(形式_Name)))
        'レジストリーにグラフ有無を書き込む。
        If Grf_flg = True Then
            ' Grf_flg is stored as the text ON or OFF rather than as a Boolean; True writes ON.
            VB.SaveSetting("BRIMEFEN", "PROG", "GRAPH", "ON")
        Else
            VB.SaveSetting("BRIMEFEN", "PROG", "GRAPH", "OFF")
        End If
        ' ラベル作成 marks this as a copy call. The generate function for the same target writes 解析
        ' instead.
        VB.SaveSetting("BRIMEFEN", "PROG", "CALLKIND", "ラベル作成")

        '-------------------
        '   ＰＥＡＤ日本語.xlsを更新、及びシートを追加する。
        '-------------------
        'マクロ実行
        Dim Excel_Obj As Excel_Operation
        ' The object is built from the macro workbook path. The steps that follow hide Excel, turn
        ' alerts off only around Run, and dispose the object before the result is judged.
        Excel_Obj = New Excel_Operation(EXL_Path)
        With Excel_Obj
            .Pr_xlApp.Visible = False
            ' With alerts off, prompts Excel would otherwise show during the macro are suppressed.
            ' They are switched back on before Dispose.
            .Pr_xlApp.DisplayAlerts = False
            ' Auto_Open1 is called by name through Run, so every macro workbook used in this class
            ' must provide a macro of that name.
            .Pr_xlApp.Run("Auto_Open1")
            .Pr_xlApp.DisplayAlerts = True
            .Dispose()
            ' Success is decided only by getIsDisposedErr after Dispose. An error raised inside
            ' Run was skipped by On Error Resume Next and does not change Ans.
            If .getIsDisposedErr = False Then
                Ans = True
            Else
                ' Ans stays False, and the message asks the user to run the calculation again.
                EMsg.Eco_MsgBox_Cri(prog, "PCに負荷がかかっている為、処理を一時的に終了いたしました。" & ControlChars.CrLf & _
                              "再度、計算処理を行ってください。" & ControlChars.CrLf & "ファイル名：ＰＥＡＤ日本語.xls")
            End If
        End With

        Return (Ans)

    End Function
#End Region

#Region "　『ＰＥＡＤシート』生成 K170 "
    ''' <summary>
    ''' Follows the same sequence as ＰＥＡＤシート_K170_複写 on ＰＥＡＤ日本語.xls, but runs K170.xls and writes
    ''' CALLKIND 解析. It has no prog parameter, so its messages use the overload without a dialog,
    ''' and it returns without opening the workbook.
    ''' </summary>
    Public Function ＰＥＡＤシート_K170_生成(ByVal Sheet_Name As String, _
                                           ByVal 形式_Name As String, _
                                           ByVal Grf_flg As Boolean) As Boolean

        Dim EXL_Path As String
        Dim File_Path As String
        Dim Ans As Boolean

        ' Same error mode as the copy function: a failing statement is skipped, and the Err test
        ' after Rename is the only inspection.
        On Error Resume Next
        Ans = False

        '-------------------
        '   処理ファイル存在チェック
        '-------------------

        File_Path = User_Path(形式_Name) & "\ＰＥＡＤ日本語.xls"
        ' K170.xls drives the Japanese generate step. ＰＥＡＤシート_K170E_生成 uses K170E.xls for the
        ' English file.
        EXL_Path = Get_Path() & "..\excel\prog\K170.xls"

        'ファイル存在
        Dim Destop As Short = 0
        If BRIMEFEN_Dir(File_Path, Destop) = "" Then
            EMsg.Eco_MsgBox_Cri("ファイルが存在しません。ファイル名：ＰＥＡＤ日本語.xls")
            Return (Ans)
        End If

        'ファイル使用中チェック
        '－－－－－－－－－－－－－－－－－－－
        '読み込み専用や同一ネットワーク上の他者使用中でも
        'ファイル更新日時が更新される為、変更前と同じ名前にする事により
        'Excelの更新は行われない。但し、該当ファイルが使用中の場合は
        'Renameが失敗する。
        '－－－－－－－－－－－－－－－－－－－
        Rename(File_Path, File_Path)
        ' This method has no prog, so the in-use message here is shown without a dialog argument.
        If Err.Number <> 0 Then
            EMsg.Eco_MsgBox_Cri("ファイルは使用中です。ファイル名：ＰＥＡＤ日本語.xls")
            Err.Clear()
            Return (Ans)
        End If

        'ファイル存在
        Destop = 0
        If BRIMEFEN_Dir(EXL_Path, Destop) = "" Then
            EMsg.Eco_MsgBox_Cri("ファイルが存在しません。 ファイル名：K170.xls")
            Return (Ans)
        End If

        '-------------------
        '   Excel環境設定初期化
        '------------------
        'レジストリーにプログラムパス、データパスを設定
        VB.SaveSetting("BRIMEFEN", "PROG", "PROG_PATH", Get_Path())
        VB.SaveSetting("BRIMEFEN", "PROG", "DATA_PATH", Get_Path() & "..\data")
        VB.SaveSetting("BRIMEFEN", "PROG", "SAMPLE_PATH", CnvShortFilePathName(User_Path(形式_Name)))
        'レジストリーにグラフ有無を書き込む。
        If Grf_flg = True Then
            VB.SaveSetting("BRIMEFEN", "PROG", "GRAPH", "ON")
        Else
            VB.SaveSetting("BRIMEFEN", "PROG", "GRAPH", "OFF")
        End If
        ' 解析 marks this as a generate call. The copy variant writes ラベル作成 for the same file.
        VB.SaveSetting("BRIMEFEN", "PROG", "CALLKIND", "解析")

        '-------------------
        '   ＰＥＡＤ日本語.xlsを更新、及びシートを追加する。
        '-------------------
        'マクロ実行
        Dim Excel_Obj As Excel_Operation
        Excel_Obj = New Excel_Operation(EXL_Path)
        With Excel_Obj
            .Pr_xlApp.Visible = False
            .Pr_xlApp.DisplayAlerts = False
            .Pr_xlApp.Run("Auto_Open1")
            .Pr_xlApp.DisplayAlerts = True
            ' Dispose is called before getIsDisposedErr is read, on every path that reaches the
            ' macro step.
            .Dispose()
            If .getIsDisposedErr = False Then
                Ans = True
            Else
                EMsg.Eco_MsgBox_Cri("PCに負荷がかかっている為、処理を一時的に終了いたしました。" & ControlChars.CrLf & _
                              "再度、計算処理を行ってください。" & ControlChars.CrLf & "ファイル名：ＰＥＡＤ日本語.xls")
            End If
        End With

        Return (Ans)

    End Function
#End Region

#Region "　『ＰＥＡＤシート』表示 K170 "
    ''' <summary>
    ''' Opens ＰＥＡＤ日本語.xls through its file association without running a macro or writing any
    ''' setting. When Sheet_Name is not empty, it stops after the existence and in-use checks and
    ''' returns True without opening anything.
    ''' </summary>
    Public Function ＰＥＡＤシート_K170_表示(ByVal Sheet_Name As String, _
                                           ByVal 形式_Name As String, _
                                           ByVal Grf_flg As Boolean) As Boolean

        Dim File_Path As String
        Dim Cin_ret1 As Integer
        Dim Status, FileName, Parameter, Class_Name As String
        Dim Ans As Boolean

        On Error Resume Next
        Ans = False

        '-------------------
        '   処理ファイル存在チェック
        '-------------------

        File_Path = CnvShortFilePathName(User_Path(形式_Name)) & "\ＰＥＡＤ日本語.xls"

        'ファイル存在
        Dim Destop As Short = 0
        ' File_Path is built in short form, so the same string serves the existence check, the
        ' in-use move and ShellExecute.
        If BRIMEFEN_Dir(File_Path, Destop) = "" Then
            EMsg.Eco_MsgBox_Cri("ファイルが存在しません。ファイル名：ＰＥＡＤ日本語.xls")
            Return (Ans)
        End If

        'ファイル使用中チェック
        '－－－－－－－－－－－－－－－－－－－
        '読み込み専用や同一ネットワーク上の他者使用中でも
        'ファイル更新日時が更新される為、変更前と同じ名前にする事により
        'Excelの更新は行われない。但し、該当ファイルが使用中の場合は
        'Renameが失敗する。
        '－－－－－－－－－－－－－－－－－－－
        Rename(File_Path, File_Path)
        If Err.Number <> 0 Then
            EMsg.Eco_MsgBox_Cri("ファイルは使用中です。ファイル名：ＰＥＡＤ日本語.xls")
            Err.Clear()
            Return (Ans)
        End If

        ' 999 marks that ShellExecute has not been called; the value is examined only inside the
        ' branch that makes the call.
        Cin_ret1 = 999

        ' An empty Sheet_Name is the only case that opens the workbook. Any other value goes
        ' straight to success.
        If Sheet_Name = "" Then
            '----------------------------------
            '　関連付けでＥＸＣＥＬを起動する
            '----------------------------------
            Cin_ret1 = ShellExecute(GetDesktopWindow, "open", File_Path, vbNullChar, "", SW_SHOW)

            ' ShellExecute returns a value greater than 32 on success and an error code otherwise.
            ' A result below 32 is reported together with its number; for example, 2 means the
            ' file could not be found.
            If Cin_ret1 < 32 Then
                EMsg.Eco_MsgBox_Cri("ファイルが存在しないか、関連付けがされていません。ｴﾗｰ番号:" & Cin_ret1 & vbCrLf _
                                  & "ファイル名：ＰＥＡＤ日本語.xls")
                Return (Ans)
            End If
        End If

        ' Reaching this line means both checks passed, and the file was opened if Sheet_Name was
        ' empty.
        Ans = True
        Return (Ans)
    End Function
#End Region

#Region "　『内訳シート』表示 L171 "
    ''' <summary>
    ''' Runs L171.xls over 公開シート.xls and never opens the result. It writes only PROG_PATH, DATA_PATH
    ''' and SAMPLE_PATH, so GRAPH and CALLKIND keep whatever an earlier call stored when Auto_Open1
    ''' runs.
    ''' </summary>
    Public Function 内訳シート_L171_表示(ByVal Sheet_Name As String, _
                                        ByVal 形式_Name As String, _
                                        Optional ByRef prog As WaitDialog = Nothing) As Boolean

        Dim EXL_Path As String
        Dim File_Path As String
        Dim Ans As Boolean

        On Error Resume Next
        Ans = False

        '-------------------
        '   処理ファイル存在チェック
        '-------------------

        File_Path = User_Path(形式_Name) & "\公開シート.xls"
        ' 公開シート.xls is also the target of the K172 and K173 functions, each of which runs a
        ' different macro workbook over the same file.
        EXL_Path = Get_Path() & "..\excel\prog\L171.xls"

        'ファイル存在
        Dim Destop As Short = 0
        If BRIMEFEN_Dir(File_Path, Destop) = "" Then
            EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しません。ファイル名：公開シート.xls")
            Return (Ans)
        End If

        'ファイル使用中チェック
        '－－－－－－－－－－－－－－－－－－－
        '読み込み専用や同一ネットワーク上の他者使用中でも
        'ファイル更新日時が更新される為、変更前と同じ名前にする事により
        'Excelの更新は行われない。但し、該当ファイルが使用中の場合は
        'Renameが失敗する。
        '－－－－－－－－－－－－－－－－－－－
        Rename(File_Path, File_Path)
        If Err.Number <> 0 Then
            EMsg.Eco_MsgBox_Cri(prog, "ファイルは使用中です。ファイル名：公開シート.xls")
            Err.Clear()
            Return (Ans)
        End If

        'ファイル存在
        Destop = 0
        If BRIMEFEN_Dir(EXL_Path, Destop) = "" Then
            EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しません。 ファイル名：L171.xls")
            Return (Ans)
        End If

        '-------------------
        '   Excel環境設定初期化
        '------------------
        '-------------------
        '   Excel環境設定初期化
        '------------------
        'レジストリーにプログラムパス、データパスを設定
        VB.SaveSetting("BRIMEFEN", "PROG", "PROG_PATH", Get_Path())
        VB.SaveSetting("BRIMEFEN", "PROG", "DATA_PATH", Get_Path() & "..\data")
        ' Only the three path settings are refreshed before this macro runs.
        VB.SaveSetting("BRIMEFEN", "PROG", "SAMPLE_PATH", CnvShortFilePathName(User_Path(形式_Name)))

        '-------------------
        '   ＰＥＡＤ日本語.xlsを更新、及びシートを追加する。
        '-------------------
        'マクロ実行
        Dim Excel_Obj As Excel_Operation
        Excel_Obj = New Excel_Operation(EXL_Path)
        With Excel_Obj
            .Pr_xlApp.Visible = False
            .Pr_xlApp.DisplayAlerts = False
            .Pr_xlApp.Run("Auto_Open1")
            .Pr_xlApp.DisplayAlerts = True
            .Dispose()
            ' True here means only that the macro step finished without a dispose error, since
            ' this function has no open step.
            If .getIsDisposedErr = False Then
                Ans = True
            Else
                EMsg.Eco_MsgBox_Cri(prog, "PCに負荷がかかっている為、処理を一時的に終了いたしました。" & ControlChars.CrLf & _
                              "再度、計算処理を行ってください。" & ControlChars.CrLf & "ファイル名：内訳シート.xls")
            End If
        End With

        Return (Ans)

    End Function
#End Region

#Region "　『製品データシート』表示 K172 "
    ''' <summary>
    ''' Runs K172.xls over 公開シート.xls and then, when Sheet_Name is empty, opens that file through its
    ''' association. The open is attempted only after a clean dispose, so the file is not opened
    ''' when the macro step reports an error.
    ''' </summary>
    Public Function 製品データシート_K172_表示(ByVal Sheet_Name As String, _
                                             ByVal 形式_Name As String, _
                                              Optional ByRef prog As WaitDialog = Nothing) As Boolean

        Dim EXL_Path As String
        Dim File_Path As String
        Dim Cin_ret1 As Integer
        Dim Status, FileName, Parameter, Class_Name As String
        Dim Ans As Boolean

        On Error Resume Next
        Ans = False

        '-------------------
        '   処理ファイル存在チェック
        '-------------------

        File_Path = User_Path(形式_Name) & "\公開シート.xls"
        ' The target check uses the long User_Path form, and the open further down uses the same
        ' long form.
        EXL_Path = Get_Path() & "..\excel\prog\K172.xls"

        'ファイル存在
        Dim Destop As Short = 0
        If BRIMEFEN_Dir(File_Path, Destop) = "" Then
            EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しません。ファイル名：公開シート.xls")
            Return (Ans)
        End If

        'ファイル使用中チェック
        '－－－－－－－－－－－－－－－－－－－
        '読み込み専用や同一ネットワーク上の他者使用中でも
        'ファイル更新日時が更新される為、変更前と同じ名前にする事により
        'Excelの更新は行われない。但し、該当ファイルが使用中の場合は
        'Renameが失敗する。
        '－－－－－－－－－－－－－－－－－－－
        Rename(File_Path, File_Path)
        If Err.Number <> 0 Then
            EMsg.Eco_MsgBox_Cri(prog, "ファイルは使用中です。ファイル名：公開シート.xls")
            Err.Clear()
            Return (Ans)
        End If

        'ファイル存在
        Destop = 0
        If BRIMEFEN_Dir(EXL_Path, Destop) = "" Then
            EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しません。 ファイル名：K172.xls")
            Return (Ans)
        End If

        '-------------------
        '   Excel環境設定初期化
        '------------------
        'レジストリーにプログラムパス、データパスを設定
        VB.SaveSetting("BRIMEFEN", "PROG", "PROG_PATH", Get_Path())
        VB.SaveSetting("BRIMEFEN", "PROG", "DATA_PATH", Get_Path() & "..\data")
        VB.SaveSetting("BRIMEFEN", "PROG", "SAMPLE_PATH", CnvShortFilePathName(User_Path(形式_Name)))

        '-------------------
        '   ＰＥＡＤ日本語.xlsを更新、及びシートを追加する。
        '-------------------
        'マクロ実行
        Dim Excel_Obj As Excel_Operation
        Excel_Obj = New Excel_Operation(EXL_Path)
        With Excel_Obj
            .Pr_xlApp.Visible = False
            .Pr_xlApp.DisplayAlerts = False
            .Pr_xlApp.Run("Auto_Open1")
            .Pr_xlApp.DisplayAlerts = True
            .Dispose()
            If .getIsDisposedErr = False Then
                ' Cin_ret1 is preset only after the macro step succeeded, and it is compared with
                ' 32 only when ShellExecute actually ran.
                Cin_ret1 = 999

                If Sheet_Name = "" Then
                    '----------------------------------
                    '　関連付けでＥＸＣＥＬを起動する
                    '----------------------------------
                    Cin_ret1 = ShellExecute(GetDesktopWindow, "open", User_Path(形式_Name) & "\公開シート.xls", _
                    vbNullChar, "", SW_SHOW)

                    ' The path opened here is the long User_Path form, while the PEAD 表示 functions
                    ' open a short path.
                    If Cin_ret1 < 32 Then
                        EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しないか、関連付けがされていません。ｴﾗｰ番号:" & Cin_ret1 & vbCrLf _
                                          & "ファイル名：公開シート.xls")
                        ' Returning here leaves Ans False even though the macro step succeeded, so
                        ' the Boolean result alone does not tell a failed open from a failed
                        ' macro.
                        Return (Ans)
                    End If
                End If

                Ans = True
            Else
                EMsg.Eco_MsgBox_Cri(prog, "PCに負荷がかかっている為、処理を一時的に終了いたしました。" & ControlChars.CrLf & _
                              "再度、計算処理を行ってください。" & ControlChars.CrLf & "ファイル名：公開シート.xls")
            End If
        End With

        Return (Ans)
    End Function
#End Region

#Region "　『PEIDSシート』表示 K173 "
    ''' <summary>
    ''' Same flow as 製品データシート_K172_表示 over the same 公開シート.xls, but with K173.xls as the macro
    ''' workbook.
    ''' </summary>
    Public Function PEIDSシート_K173_表示(ByVal Sheet_Name As String, _
                                             ByVal 形式_Name As String, _
                                              Optional ByRef prog As WaitDialog = Nothing) As Boolean

        Dim EXL_Path As String
        Dim File_Path As String
        Dim Ans As Boolean

        On Error Resume Next
        Ans = False

        '-------------------
        '   処理ファイル存在チェック
        '-------------------

        File_Path = User_Path(形式_Name) & "\公開シート.xls"
        ' K173.xls is the only difference from the K172 function in which workbook Auto_Open1 is
        ' run from.
        EXL_Path = Get_Path() & "..\excel\prog\K173.xls"

        'ファイル存在
        Dim Destop As Short = 0
        If BRIMEFEN_Dir(File_Path, Destop) = "" Then
            EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しません。ファイル名：公開シート.xls")
            Return (Ans)
        End If

        'ファイル使用中チェック
        '－－－－－－－－－－－－－－－－－－－
        '読み込み専用や同一ネットワーク上の他者使用中でも
        'ファイル更新日時が更新される為、変更前と同じ名前にする事により
        'Excelの更新は行われない。但し、該当ファイルが使用中の場合は
        'Renameが失敗する。
        '－－－－－－－－－－－－－－－－－－－
        Rename(File_Path, File_Path)
        If Err.Number <> 0 Then
            EMsg.Eco_MsgBox_Cri(prog, "ファイルは使用中です。ファイル名：公開シート.xls")
            Err.Clear()
            Return (Ans)
        End If

        'ファイル存在
        Destop = 0
        If BRIMEFEN_Dir(EXL_Path, Destop) = "" Then
            EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しません。 ファイル名：K173.xls")
            Return (Ans)
        End If

        '-------------------
        '   Excel環境設定初期化
        '------------------
        'レジストリーにプログラムパス、データパスを設定
        VB.SaveSetting("BRIMEFEN", "PROG", "PROG_PATH", Get_Path())
        VB.SaveSetting("BRIMEFEN", "PROG", "DATA_PATH", Get_Path() & "..\data")
        VB.SaveSetting("BRIMEFEN", "PROG", "SAMPLE_PATH", CnvShortFilePathName(User_Path(形式_Name)))

        '-------------------
        '   ＰＥＡＤ日本語.xlsを更新、及びシートを追加する。
        '-------------------
        'マクロ実行
        Dim Excel_Obj As Excel_Operation
        Excel_Obj = New Excel_Operation(EXL_Path)
        With Excel_Obj
            .Pr_xlApp.Visible = False
            .Pr_xlApp.DisplayAlerts = False
            .Pr_xlApp.Run("Auto_Open1")
            .Pr_xlApp.DisplayAlerts = True
            .Dispose()
            ' Cin_ret1 is declared inside the success branch, the only place that sets or reads
            ' it.
            If .getIsDisposedErr = False Then
                Dim Cin_ret1 As Integer
                Cin_ret1 = 999

                If Sheet_Name = "" Then
                    '----------------------------------
                    '　関連付けでＥＸＣＥＬを起動する
                    '----------------------------------
                    Cin_ret1 = ShellExecute(GetDesktopWindow, "open", User_Path(形式_Name) & "\公開シート.xls", _
                    vbNullChar, "", SW_SHOW)

                    If Cin_ret1 < 32 Then
                        EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しないか、関連付けがされていません。ｴﾗｰ番号:" & Cin_ret1 & vbCrLf _
                                          & "ファイル名：公開シート.xls")
                        Return (Ans)
                    End If
                End If

                Ans = True
            Else
                EMsg.Eco_MsgBox_Cri(prog, "PCに負荷がかかっている為、処理を一時的に終了いたしました。" & ControlChars.CrLf & _
                              "再度、計算処理を行ってください。" & ControlChars.CrLf & "ファイル名：公開シート.xls")
            End If
        End With

        Return (Ans)
    End Function
#End Region

#Region "　『ＰＥＡＤシート 英語』複写 "
    ''' <summary>
    ''' English counterpart of ＰＥＡＤシート_K170_複写. It checks ＰＥＡＤ英語.xls, runs the same L170C.xls with
    ''' CALLKIND ラベル作成, and has no prog parameter. Both copy variants write the same five settings,
    ''' GRAPH included.
    ''' </summary>
    Public Function ＰＥＡＤシート_K170E_複写(ByVal Sheet_Name As String, _
                                            ByVal 形式_Name As String, _
                                            ByVal Grf_flg As Boolean) As Boolean

        Dim EXL_Path As String
        Dim File_Path As String
        Dim Ans As Boolean

        On Error Resume Next
        Ans = False

        '-------------------
        '   処理ファイル存在チェック
        '-------------------

        File_Path = User_Path(形式_Name) & "\ＰＥＡＤ英語.xls"
        ' L170C.xls is shared with the Japanese copy function; only the folder in SAMPLE_PATH
        ' reaches the macro, not the target name.
        EXL_Path = Get_Path() & "..\excel\prog\L170C.xls"

        'ファイル存在
        Dim Destop As Short = 0
        If BRIMEFEN_Dir(File_Path, Destop) = "" Then
            EMsg.Eco_MsgBox_Cri("ファイルが存在しません。ファイル名：ＰＥＡＤ英語.xls")
            Return (Ans)
        End If

        'ファイル使用中チェック
        '－－－－－－－－－－－－－－－－－－－
        '読み込み専用や同一ネットワーク上の他者使用中でも
        'ファイル更新日時が更新される為、変更前と同じ名前にする事により
        'Excelの更新は行われない。但し、該当ファイルが使用中の場合は
        'Renameが失敗する。
        '－－－－－－－－－－－－－－－－－－－
        Rename(File_Path, File_Path)
        If Err.Number <> 0 Then
            EMsg.Eco_MsgBox_Cri("ファイルは使用中です。ファイル名：ＰＥＡＤ英語.xls")
            Err.Clear()
            Return (Ans)
        End If

        'ファイル存在
        Destop = 0
        If BRIMEFEN_Dir(EXL_Path, Destop) = "" Then
            EMsg.Eco_MsgBox_Cri("ファイルが存在しません。 ファイル名：L170C.xls")
            Return (Ans)
        End If

        '-------------------
        '   Excel環境設定初期化
        '------------------
        'レジストリーにプログラムパス、データパスを設定
        VB.SaveSetting("BRIMEFEN", "PROG", "PROG_PATH", Get_Path())
        VB.SaveSetting("BRIMEFEN", "PROG", "DATA_PATH", Get_Path & "..\data")
        VB.SaveSetting("BRIMEFEN", "PROG", "SAMPLE_PATH", CnvShortFilePathName(User_Path(形式_Name)))
        'レジストリーにグラフ有無を書き込む。
        If Grf_flg = True Then
            VB.SaveSetting("BRIMEFEN", "PROG", "GRAPH", "ON")
        Else
            VB.SaveSetting("BRIMEFEN", "PROG", "GRAPH", "OFF")
        End If
        ' ラベル作成 again marks a copy call, as in the Japanese variant.
        VB.SaveSetting("BRIMEFEN", "PROG", "CALLKIND", "ラベル作成")

        '-------------------
        '   ＰＥＡＤ英語.xlsを更新、及びシートを追加する。
        '-------------------
        'マクロ実行
        Dim Excel_Obj As Excel_Operation
        Excel_Obj = New Excel_Operation(EXL_Path)
        With Excel_Obj
            .Pr_xlApp.Visible = False
            .Pr_xlApp.DisplayAlerts = False
            .Pr_xlApp.Run("Auto_Open1")
            .Pr_xlApp.DisplayAlerts = True
            .Dispose()
            If .getIsDisposedErr = False Then
                Ans = True
            Else
                EMsg.Eco_MsgBox_Cri("PCに負荷がかかっている為、処理を一時的に終了いたしました。" & ControlChars.CrLf & _
                              "再度、計算処理を行ってください。" & ControlChars.CrLf & "ファイル名：ＰＥＡＤ英語.xls")
            End If
        End With

        Return (Ans)

    End Function
#End Region

#Region "　『ＰＥＡＤシート』生成 K170E "
    ''' <summary>
    ''' English counterpart of ＰＥＡＤシート_K170_生成. It checks ＰＥＡＤ英語.xls, runs K170E.xls with CALLKIND
    ''' 解析, and returns without opening the file.
    ''' </summary>
    Public Function ＰＥＡＤシート_K170E_生成(ByVal Sheet_Name As String, _
                                            ByVal 形式_Name As String, _
                                            ByVal Grf_flg As Boolean) As Boolean

        Dim EXL_Path As String
        Dim File_Path As String
        Dim Ans As Boolean

        On Error Resume Next
        Ans = False

        '-------------------
        '   処理ファイル存在チェック
        '-------------------

        File_Path = User_Path(形式_Name) & "\ＰＥＡＤ英語.xls"
        ' K170E.xls is the English generate macro workbook, paired with K170.xls for the Japanese
        ' file.
        EXL_Path = Get_Path() & "..\excel\prog\K170E.xls"

        'ファイル存在
        Dim Destop As Short = 0
        If BRIMEFEN_Dir(File_Path, Destop) = "" Then
            EMsg.Eco_MsgBox_Cri("ファイルが存在しません。ファイル名：ＰＥＡＤ英語.xls")
            Return (Ans)
        End If

        'ファイル使用中チェック
        '－－－－－－－－－－－－－－－－－－－
        '読み込み専用や同一ネットワーク上の他者使用中でも
        'ファイル更新日時が更新される為、変更前と同じ名前にする事により
        'Excelの更新は行われない。但し、該当ファイルが使用中の場合は
        'Renameが失敗する。
        '－－－－－－－－－－－－－－－－－－－
        Rename(File_Path, File_Path)
        If Err.Number <> 0 Then
            EMsg.Eco_MsgBox_Cri("ファイルは使用中です。ファイル名：ＰＥＡＤ英語.xls")
            Err.Clear()
            Return (Ans)
        End If

        'ファイル存在
        Destop = 0
        If BRIMEFEN_Dir(EXL_Path, Destop) = "" Then
            EMsg.Eco_MsgBox_Cri("ファイルが存在しません。 ファイル名：K170E.xls")
            Return (Ans)
        End If

        '-------------------
        '   Excel環境設定初期化
        '------------------
        'レジストリーにプログラムパス、データパスを設定
        VB.SaveSetting("BRIMEFEN", "PROG", "PROG_PATH", Get_Path())
        VB.SaveSetting("BRIMEFEN", "PROG", "DATA_PATH", Get_Path() & "..\data")
        VB.SaveSetting("BRIMEFEN", "PROG", "SAMPLE_PATH", CnvShortFilePathName(User_Path(形式_Name)))
        'レジストリーにグラフ有無を書き込む。
        If Grf_flg = True Then
            VB.SaveSetting("BRIMEFEN", "PROG", "GRAPH", "ON")
        Else
            VB.SaveSetting("BRIMEFEN", "PROG", "GRAPH", "OFF")
        End If
        ' 解析 marks the generate call, matching the Japanese generate function.
        VB.SaveSetting("BRIMEFEN", "PROG", "CALLKIND", "解析")

        '-------------------
        '   ＰＥＡＤ英語.xlsを更新、及びシートを追加する。
        '-------------------
        'マクロ実行
        Dim Excel_Obj As Excel_Operation
        Excel_Obj = New Excel_Operation(EXL_Path)
        With Excel_Obj
            .Pr_xlApp.Visible = False
            .Pr_xlApp.DisplayAlerts = False
            .Pr_xlApp.Run("Auto_Open1")
            .Pr_xlApp.DisplayAlerts = True
            .Dispose()
            If .getIsDisposedErr = False Then
                Ans = True
            Else
                EMsg.Eco_MsgBox_Cri("PCに負荷がかかっている為、処理を一時的に終了いたしました。" & ControlChars.CrLf & _
                              "再度、計算処理を行ってください。" & ControlChars.CrLf & "ファイル名：ＰＥＡＤ英語.xls")
            End If
        End With

        Return (Ans)

    End Function
#End Region

#Region "　『ＰＥＡＤシート 英語』表示 K170E "
    ''' <summary>
    ''' Opens ＰＥＡＤ英語.xls by association, with the same checks and the same Sheet_Name rule as
    ''' ＰＥＡＤシート_K170_表示. No macro runs and no setting is written.
    ''' </summary>
    Public Function ＰＥＡＤシート_K170E_表示(ByVal Sheet_Name As String, _
                                            ByVal 形式_Name As String, _
                                            ByVal Grf_flg As Boolean) As Boolean

        Dim File_Path As String
        Dim Cin_ret1 As Integer
        Dim Status, FileName, Parameter, Class_Name As String
        Dim Ans As Boolean

        On Error Resume Next
        Ans = False

        '-------------------
        '   処理ファイル存在チェック
        '-------------------

        File_Path = CnvShortFilePathName(User_Path(形式_Name)) & "\ＰＥＡＤ英語.xls"

        'ファイル存在
        Dim Destop As Short = 0
        If BRIMEFEN_Dir(File_Path, Destop) = "" Then
            EMsg.Eco_MsgBox_Cri("ファイルが存在しません。ファイル名：ＰＥＡＤ英語.xls")
            Return (Ans)
        End If

        'ファイル使用中チェック
        '－－－－－－－－－－－－－－－－－－－
        '読み込み専用や同一ネットワーク上の他者使用中でも
        'ファイル更新日時が更新される為、変更前と同じ名前にする事により
        'Excelの更新は行われない。但し、該当ファイルが使用中の場合は
        'Renameが失敗する。
        '－－－－－－－－－－－－－－－－－－－
        Rename(File_Path, File_Path)
        If Err.Number <> 0 Then
            EMsg.Eco_MsgBox_Cri("ファイルは使用中です。ファイル名：ＰＥＡＤ英語.xls")
            Err.Clear()
            Return (Ans)
        End If

        ' 999 stands for "not called"; it is compared only after a real ShellExecute result
        ' replaces it.
        Cin_ret1 = 999

        ' Only an empty Sheet_Name opens the file; any other value returns True after the checks.
        If Sheet_Name = "" Then
            '----------------------------------
            '　関連付けでＥＸＣＥＬを起動する
            '----------------------------------
            Cin_ret1 = ShellExecute(GetDesktopWindow, "open", File_Path, vbNullChar, "", SW_SHOW)

            ' A result below 32 is treated as failure and its number is shown with the file name.
            If Cin_ret1 < 32 Then
                EMsg.Eco_MsgBox_Cri("ファイルが存在しないか、関連付けがされていません。ｴﾗｰ番号:" & Cin_ret1 & vbCrLf _
                                  & "ファイル名：ＰＥＡＤ英語.xls")
                Return (Ans)
            End If
        End If

        Ans = True
        Return (Ans)
    End Function
#End Region

#Region "　『製品データシート英語版』表示 K175 "
    ''' <summary>
    ''' Runs K175.xls over 公開シート英語版.xls, then opens that file when Sheet_Name is empty. It has no
    ''' prog parameter, so every message uses the overload without a dialog.
    ''' </summary>
    Public Function 製品データシート_K175_表示(ByVal Sheet_Name As String, _
                                             ByVal 形式_Name As String) As Boolean

        Dim EXL_Path As String
        Dim File_Path As String
        Dim Cin_ret1 As Integer
        Dim Status, FileName, Parameter, Class_Name As String
        Dim Ans As Boolean

        On Error Resume Next
        Ans = False

        '-------------------
        '   処理ファイル存在チェック
        '-------------------

        File_Path = User_Path(形式_Name) & "\公開シート英語版.xls"
        ' 公開シート英語版.xls is shared with the K176 function, which runs a different macro workbook
        ' over it.
        EXL_Path = Get_Path() & "..\excel\prog\K175.xls"

        'ファイル存在
        Dim Destop As Short = 0
        If BRIMEFEN_Dir(File_Path, Destop) = "" Then
            EMsg.Eco_MsgBox_Cri("ファイルが存在しません。ファイル名：公開シート英語版.xls")
            Return (Ans)
        End If

        'ファイル使用中チェック
        '－－－－－－－－－－－－－－－－－－－
        '読み込み専用や同一ネットワーク上の他者使用中でも
        'ファイル更新日時が更新される為、変更前と同じ名前にする事により
        'Excelの更新は行われない。但し、該当ファイルが使用中の場合は
        'Renameが失敗する。
        '－－－－－－－－－－－－－－－－－－－
        Rename(File_Path, File_Path)
        If Err.Number <> 0 Then
            EMsg.Eco_MsgBox_Cri("ファイルは使用中です。ファイル名：公開シート英語版.xls")
            Err.Clear()
            Return (Ans)
        End If

        'ファイル存在
        Destop = 0
        If BRIMEFEN_Dir(EXL_Path, Destop) = "" Then
            EMsg.Eco_MsgBox_Cri("ファイルが存在しません。 ファイル名：K175.xls")
            Return (Ans)
        End If

        '-------------------
        '   Excel環境設定初期化
        '------------------
        'レジストリーにプログラムパス、データパスを設定
        VB.SaveSetting("BRIMEFEN", "PROG", "PROG_PATH", Get_Path())
        VB.SaveSetting("BRIMEFEN", "PROG", "DATA_PATH", Get_Path() & "..\data")
        ' Only the three path settings are written, so GRAPH and CALLKIND keep their previous
        ' stored values.
        VB.SaveSetting("BRIMEFEN", "PROG", "SAMPLE_PATH", CnvShortFilePathName(User_Path(形式_Name)))

        '-------------------
        '   公開シート英語版.xlsを更新、及びシートを追加する。
        '-------------------
        'マクロ実行
        Dim Excel_Obj As Excel_Operation
        Excel_Obj = New Excel_Operation(EXL_Path)
        With Excel_Obj
            .Pr_xlApp.Visible = False
            .Pr_xlApp.DisplayAlerts = False
            .Pr_xlApp.Run("Auto_Open1")
            .Pr_xlApp.DisplayAlerts = True
            .Dispose()
            ' The open step is reached only when the dispose reported no error.
            If .getIsDisposedErr = False Then
                Cin_ret1 = 999

                If Sheet_Name = "" Then
                    '----------------------------------
                    '　関連付けでＥＸＣＥＬを起動する
                    '----------------------------------
                    Cin_ret1 = ShellExecute(GetDesktopWindow, "open", User_Path(形式_Name) & "\公開シート英語版.xls", _
                    vbNullChar, "", SW_SHOW)

                    ' Returning here keeps Ans False although the macro step succeeded.
                    If Cin_ret1 < 32 Then
                        EMsg.Eco_MsgBox_Cri("ファイルが存在しないか、関連付けがされていません。ｴﾗｰ番号:" & Cin_ret1 & vbCrLf _
                                          & "ファイル名：公開シート英語版.xls")
                        Return (Ans)
                    End If
                End If

                Ans = True
            Else
                EMsg.Eco_MsgBox_Cri("PCに負荷がかかっている為、処理を一時的に終了いたしました。" & ControlChars.CrLf & _
                              "再度、計算処理を行ってください。" & ControlChars.CrLf & "ファイル名：公開シート英語版.xls")
            End If
        End With

        Return (Ans)
    End Function
#End Region

#Region "　『PEIDSシート』表示 K176 "
    ''' <summary>
    ''' Same flow as 製品データシート_K175_表示 on 公開シート英語版.xls, with K176.xls as the macro workbook.
    ''' </summary>
    Public Function PEIDSシート_K176_表示(ByVal Sheet_Name As String, _
                                             ByVal 形式_Name As String) As Boolean

        Dim EXL_Path As String
        Dim File_Path As String
        Dim Ans As Boolean

        On Error Resume Next
        Ans = False

        '-------------------
        '   処理ファイル存在チェック
        '-------------------

        File_Path = User_Path(形式_Name) & "\公開シート英語版.xls"
        ' K176.xls is the only difference from the K175 function in which workbook Auto_Open1 is
        ' run from.
        EXL_Path = Get_Path() & "..\excel\prog\K176.xls"

        'ファイル存在
        Dim Destop As Short = 0
        If BRIMEFEN_Dir(File_Path, Destop) = "" Then
            EMsg.Eco_MsgBox_Cri("ファイルが存在しません。ファイル名：公開シート英語版.xls")
            Return (Ans)
        End If

        'ファイル使用中チェック
        '－－－－－－－－－－－－－－－－－－－
        '読み込み専用や同一ネットワーク上の他者使用中でも
        'ファイル更新日時が更新される為、変更前と同じ名前にする事により
        'Excelの更新は行われない。但し、該当ファイルが使用中の場合は
        'Renameが失敗する。
        '－－－－－－－－－－－－－－－－－－－
        Rename(File_Path, File_Path)
        If Err.Number <> 0 Then
            EMsg.Eco_MsgBox_Cri("ファイルは使用中です。ファイル名：公開シート英語版.xls")
            Err.Clear()
            Return (Ans)
        End If

        'ファイル存在
        Destop = 0
        If BRIMEFEN_Dir(EXL_Path, Destop) = "" Then
            EMsg.Eco_MsgBox_Cri("ファイルが存在しません。 ファイル名：K176.xls")
            Return (Ans)
        End If

        '-------------------
        '   Excel環境設定初期化
        '------------------
        'レジストリーにプログラムパス、データパスを設定
        VB.SaveSetting("BRIMEFEN", "PROG", "PROG_PATH", Get_Path())
        VB.SaveSetting("BRIMEFEN", "PROG", "DATA_PATH", Get_Path() & "..\data")
        VB.SaveSetting("BRIMEFEN", "PROG", "SAMPLE_PATH", CnvShortFilePathName(User_Path(形式_Name)))

        '-------------------
        '   公開シート英語版.xlsを更新、及びシートを追加する。
        '-------------------
        'マクロ実行
        Dim Excel_Obj As Excel_Operation
        Excel_Obj = New Excel_Operation(EXL_Path)
        With Excel_Obj
            .Pr_xlApp.Visible = False
            .Pr_xlApp.DisplayAlerts = False
            .Pr_xlApp.Run("Auto_Open1")
            .Pr_xlApp.DisplayAlerts = True
            .Dispose()
            ' Cin_ret1 lives only inside this success branch, where it is set and tested.
            If .getIsDisposedErr = False Then
                Dim Cin_ret1 As Integer
                Cin_ret1 = 999

                If Sheet_Name = "" Then
                    '----------------------------------
                    '　関連付けでＥＸＣＥＬを起動する
                    '----------------------------------
                    Cin_ret1 = ShellExecute(GetDesktopWindow, "open", User_Path(形式_Name) & "\公開シート英語版.xls", _
                    vbNullChar, "", SW_SHOW)

                    If Cin_ret1 < 32 Then
                        EMsg.Eco_MsgBox_Cri("ファイルが存在しないか、関連付けがされていません。ｴﾗｰ番号:" & Cin_ret1 & vbCrLf _
                                          & "ファイル名：公開シート英語版.xls")
                        Return (Ans)
                    End If
                End If

                Ans = True
            Else
                EMsg.Eco_MsgBox_Cri("PCに負荷がかかっている為、処理を一時的に終了いたしました。" & ControlChars.CrLf & _
                              "再度、計算処理を行ってください。" & ControlChars.CrLf & "ファイル名：公開シート英語版.xls")
            End If
        End With

        Return (Ans)
    End Function
#End Region

#Region "　『製品用内訳』表示 K191 "
    ''' <summary>
    ''' Runs K191.xls over 製品用内訳シート.xls and opens the file afterwards when Sheet_Name is empty.
    ''' Every message is passed prog.
    ''' </summary>
    Public Function 製品用内訳_K191_表示(ByVal Sheet_Name As String, _
                                        ByVal 形式_Name As String, _
                                        Optional ByRef prog As WaitDialog = Nothing) As Boolean

        Dim EXL_Path As String
        Dim File_Path As String
        Dim Cin_ret1 As Integer

        Dim Ans As Boolean

        On Error Resume Next
        Ans = False

        '-------------------
        '   処理ファイル存在チェック
        '-------------------

        File_Path = User_Path(形式_Name) & "\製品用内訳シート.xls"
        ' Each of the four breakdown functions K191 to K195 pairs one target workbook with its own
        ' macro workbook of the same code.
        EXL_Path = Get_Path() & "..\excel\prog\K191.xls"

        'ファイル存在
        Dim Destop As Short = 0
        If BRIMEFEN_Dir(File_Path, Destop) = "" Then
            EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しません。ファイル名：製品用内訳シート.xls")
            Return (Ans)
        End If

        'ファイル使用中チェック
        '－－－－－－－－－－－－－－－－－－－
        '読み込み専用や同一ネットワーク上の他者使用中でも
        'ファイル更新日時が更新される為、変更前と同じ名前にする事により
        'Excelの更新は行われない。但し、該当ファイルが使用中の場合は
        'Renameが失敗する。
        '－－－－－－－－－－－－－－－－－－－
        Rename(File_Path, File_Path)
        If Err.Number <> 0 Then
            EMsg.Eco_MsgBox_Cri(prog, "ファイルは使用中です。ファイル名：製品用内訳シート.xls")
            Err.Clear()
            Return (Ans)
        End If

        'ファイル存在
        Destop = 0
        If BRIMEFEN_Dir(EXL_Path, Destop) = "" Then
            EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しません。 ファイル名：K191.xls")
            Return (Ans)
        End If

        '-------------------
        '   Excel環境設定初期化
        '------------------
        'レジストリーにプログラムパス、データパスを設定
        VB.SaveSetting("BRIMEFEN", "PROG", "PROG_PATH", Get_Path())
        VB.SaveSetting("BRIMEFEN", "PROG", "DATA_PATH", Get_Path() & "..\data")
        VB.SaveSetting("BRIMEFEN", "PROG", "SAMPLE_PATH", CnvShortFilePathName(User_Path(形式_Name)))

        '-------------------
        '   製品用内訳シート.xlsを更新、及びシートを追加する。
        '-------------------
        'マクロ実行
        Dim Excel_Obj As Excel_Operation
        Excel_Obj = New Excel_Operation(EXL_Path)
        With Excel_Obj
            .Pr_xlApp.Visible = False
            .Pr_xlApp.DisplayAlerts = False
            .Pr_xlApp.Run("Auto_Open1")
            .Pr_xlApp.DisplayAlerts = True
            .Dispose()
            ' Only a clean dispose leads to the optional open step.
            If .getIsDisposedErr = False Then
                Cin_ret1 = 999

                If Sheet_Name = "" Then
                    '----------------------------------
                    '　関連付けでＥＸＣＥＬを起動する
                    '----------------------------------
                    Cin_ret1 = ShellExecute(GetDesktopWindow, "open", User_Path(形式_Name) & "\製品用内訳シート.xls", _
                    vbNullChar, "", SW_SHOW)

                    ' A result below 32 ends the method with Ans still False.
                    If Cin_ret1 < 32 Then
                        EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しないか、関連付けがされていません。ｴﾗｰ番号:" & Cin_ret1 & vbCrLf _
                                          & "ファイル名：製品用内訳シート.xls")
                        Return (Ans)
                    End If
                End If

                Ans = True
            Else
                EMsg.Eco_MsgBox_Cri(prog, "PCに負荷がかかっている為、処理を一時的に終了いたしました。" & ControlChars.CrLf & _
                              "再度、計算処理を行ってください。" & ControlChars.CrLf & "ファイル名：製品用内訳シート.xls")
            End If
        End With

        Return (Ans)
    End Function
#End Region

#Region "　『製造サイト用内訳』表示 K192 "
    ''' <summary>
    ''' Same flow as 製品用内訳_K191_表示 for 製造サイト用内訳シート.xls, with K192.xls as the macro workbook.
    ''' </summary>
    Public Function 製造サイト用内訳_K192_表示(ByVal Sheet_Name As String, _
                                              ByVal 形式_Name As String, _
                                         Optional ByRef prog As WaitDialog = Nothing) As Boolean

        Dim EXL_Path As String
        Dim File_Path As String
        Dim Cin_ret1 As Integer
        Dim Ans As Boolean

        On Error Resume Next
        Ans = False

        '-------------------
        '   処理ファイル存在チェック
        '-------------------

        File_Path = User_Path(形式_Name) & "\製造サイト用内訳シート.xls"
        ' K192.xls is the macro workbook paired with 製造サイト用内訳シート.xls.
        EXL_Path = Get_Path() & "..\excel\prog\K192.xls"

        'ファイル存在
        Dim Destop As Short = 0
        If BRIMEFEN_Dir(File_Path, Destop) = "" Then
            EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しません。ファイル名：製造サイト用内訳シート.xls")
            Return (Ans)
        End If

        'ファイル使用中チェック
        '－－－－－－－－－－－－－－－－－－－
        '読み込み専用や同一ネットワーク上の他者使用中でも
        'ファイル更新日時が更新される為、変更前と同じ名前にする事により
        'Excelの更新は行われない。但し、該当ファイルが使用中の場合は
        'Renameが失敗する。
        '－－－－－－－－－－－－－－－－－－－
        Rename(File_Path, File_Path)
        If Err.Number <> 0 Then
            EMsg.Eco_MsgBox_Cri(prog, "ファイルは使用中です。ファイル名：製造サイト用内訳シート.xls")
            Err.Clear()
            Return (Ans)
        End If

        'ファイル存在
        Destop = 0
        If BRIMEFEN_Dir(EXL_Path, Destop) = "" Then
            EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しません。 ファイル名：K192.xls")
            Return (Ans)
        End If

        '-------------------
        '   Excel環境設定初期化
        '------------------
        'レジストリーにプログラムパス、データパスを設定
        VB.SaveSetting("BRIMEFEN", "PROG", "PROG_PATH", Get_Path())
        VB.SaveSetting("BRIMEFEN", "PROG", "DATA_PATH", Get_Path() & "..\data")
        VB.SaveSetting("BRIMEFEN", "PROG", "SAMPLE_PATH", CnvShortFilePathName(User_Path(形式_Name)))

        '-------------------
        '   製造サイト用内訳シート.xlsを更新、及びシートを追加する。
        '-------------------
        'マクロ実行
        Dim Excel_Obj As Excel_Operation
        Excel_Obj = New Excel_Operation(EXL_Path)
        With Excel_Obj
            .Pr_xlApp.Visible = False
            .Pr_xlApp.DisplayAlerts = False
            .Pr_xlApp.Run("Auto_Open1")
            .Pr_xlApp.DisplayAlerts = True
            .Dispose()
            If .getIsDisposedErr = False Then
                Cin_ret1 = 999

                If Sheet_Name = "" Then
                    '----------------------------------
                    '　関連付けでＥＸＣＥＬを起動する
                    '----------------------------------
                    Cin_ret1 = ShellExecute(GetDesktopWindow, "open", User_Path(形式_Name) & "\製造サイト用内訳シート.xls", _
                    vbNullChar, "", SW_SHOW)

                    ' The failure message carries the ShellExecute result number.
                    If Cin_ret1 < 32 Then
                        EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しないか、関連付けがされていません。ｴﾗｰ番号:" & Cin_ret1 & vbCrLf _
                                          & "ファイル名：製造サイト用内訳シート.xls")
                        Return (Ans)
                    End If
                End If

                Ans = True
            Else
                EMsg.Eco_MsgBox_Cri(prog, "PCに負荷がかかっている為、処理を一時的に終了いたしました。" & ControlChars.CrLf & _
                              "再度、計算処理を行ってください。" & ControlChars.CrLf & "ファイル名：製造サイト用内訳シート.xls")
            End If
        End With

        Return (Ans)
    End Function
#End Region

#Region "　『ｽﾃｰｼﾞ用内訳』表示 K193 "
    ''' <summary>
    ''' Same flow for ステージ用内訳シート.xls with K193.xls. Sheet_Name is taken ByRef, but the method only
    ''' reads it, so the caller's variable comes back unchanged.
    ''' </summary>
    Public Function ステージ用内訳_K193_表示(ByRef Sheet_Name As String, _
                                            ByVal 形式_Name As String, _
                                             Optional ByRef prog As WaitDialog = Nothing) As Boolean

        Dim EXL_Path As String
        Dim File_Path As String

        Dim Cin_ret1 As Integer
        Dim Ans As Boolean

        On Error Resume Next
        Ans = False

        '-------------------
        '   処理ファイル存在チェック
        '-------------------

        File_Path = User_Path(形式_Name) & "\ステージ用内訳シート.xls"
        ' K193.xls is the macro workbook paired with ステージ用内訳シート.xls.
        EXL_Path = Get_Path() & "..\excel\prog\K193.xls"

        'ファイル存在
        Dim Destop As Short = 0
        If BRIMEFEN_Dir(File_Path, Destop) = "" Then
            EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しません。ファイル名：ステージ用内訳シート.xls")
            Return (Ans)
        End If

        'ファイル使用中チェック
        '－－－－－－－－－－－－－－－－－－－
        '読み込み専用や同一ネットワーク上の他者使用中でも
        'ファイル更新日時が更新される為、変更前と同じ名前にする事により
        'Excelの更新は行われない。但し、該当ファイルが使用中の場合は
        'Renameが失敗する。
        '－－－－－－－－－－－－－－－－－－－
        Rename(File_Path, File_Path)
        If Err.Number <> 0 Then
            EMsg.Eco_MsgBox_Cri(prog, "ファイルは使用中です。ファイル名：ステージ用内訳シート.xls")
            Err.Clear()
            Return (Ans)
        End If

        'ファイル存在
        Destop = 0
        If BRIMEFEN_Dir(EXL_Path, Destop) = "" Then
            EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しません。 ファイル名：K193.xls")
            Return (Ans)
        End If

        '-------------------
        '   Excel環境設定初期化
        '------------------
        'レジストリーにプログラムパス、データパスを設定
        VB.SaveSetting("BRIMEFEN", "PROG", "PROG_PATH", Get_Path())
        VB.SaveSetting("BRIMEFEN", "PROG", "DATA_PATH", Get_Path() & "..\data")
        VB.SaveSetting("BRIMEFEN", "PROG", "SAMPLE_PATH", CnvShortFilePathName(User_Path(形式_Name)))

        '-------------------
        '   ステージ用内訳シート.xlsを更新、及びシートを追加する。
        '-------------------
        'マクロ実行
        Dim Excel_Obj As Excel_Operation
        Excel_Obj = New Excel_Operation(EXL_Path)
        With Excel_Obj
            .Pr_xlApp.Visible = False
            .Pr_xlApp.DisplayAlerts = False
            .Pr_xlApp.Run("Auto_Open1")
            .Pr_xlApp.DisplayAlerts = True
            .Dispose()
            If .getIsDisposedErr = False Then
                Cin_ret1 = 999

                ' The file is opened only when Sheet_Name is empty.
                If Sheet_Name = "" Then
                    '----------------------------------
                    '　関連付けでＥＸＣＥＬを起動する
                    '----------------------------------
                    Cin_ret1 = ShellExecute(GetDesktopWindow, "open", User_Path(形式_Name) & "\ステージ用内訳シート.xls", _
                    vbNullChar, "", SW_SHOW)

                    If Cin_ret1 < 32 Then
                        EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しないか、関連付けがされていません。ｴﾗｰ番号:" & Cin_ret1 & vbCrLf _
                                          & "ファイル名：ステージ用内訳シート.xls")
                        Return (Ans)
                    End If
                End If

                Ans = True

            Else
                EMsg.Eco_MsgBox_Cri(prog, "PCに負荷がかかっている為、処理を一時的に終了いたしました。" & ControlChars.CrLf & _
                              "再度、計算処理を行ってください。" & ControlChars.CrLf & "ファイル名：ステージ用内訳シート.xls")
            End If
        End With

        Return (Ans)

    End Function
#End Region

#Region "　『LCI計算書』表示 K194 "
    ''' <summary>
    ''' Same flow for ＬＣＩ計算書シート.xls with K194.xls. Like the K193 and K195 functions, it takes
    ''' Sheet_Name ByRef and never assigns it.
    ''' </summary>
    Public Function LCI計算書_K194_表示(ByRef Sheet_Name As String, _
                                       ByVal 形式_Name As String, _
                                       Optional ByRef prog As WaitDialog = Nothing) As Boolean

        Dim EXL_Path As String
        Dim File_Path As String
        Dim Cin_ret1 As Integer
        Dim Ans As Boolean

        On Error Resume Next
        Ans = False

        '-------------------
        '   処理ファイル存在チェック
        '-------------------

        File_Path = User_Path(形式_Name) & "\ＬＣＩ計算書シート.xls"
        ' K194.xls is the macro workbook paired with ＬＣＩ計算書シート.xls.
        EXL_Path = Get_Path() & "..\excel\prog\K194.xls"

        'ファイル存在
        Dim Destop As Short = 0
        If BRIMEFEN_Dir(File_Path, Destop) = "" Then
            EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しません。ファイル名：ＬＣＩ計算書シート.xls")
            Return (Ans)
        End If

        'ファイル使用中チェック
        '－－－－－－－－－－－－－－－－－－－
        '読み込み専用や同一ネットワーク上の他者使用中でも
        'ファイル更新日時が更新される為、変更前と同じ名前にする事により
        'Excelの更新は行われない。但し、該当ファイルが使用中の場合は
        'Renameが失敗する。
        '－－－－－－－－－－－－－－－－－－－
        Rename(File_Path, File_Path)
        If Err.Number <> 0 Then
            EMsg.Eco_MsgBox_Cri(prog, "ファイルは使用中です。ファイル名：ＬＣＩ計算書シート.xls")
            Err.Clear()
            Return (Ans)
        End If

        'ファイル存在
        Destop = 0
        If BRIMEFEN_Dir(EXL_Path, Destop) = "" Then
            EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しません。 ファイル名：K194.xls")
            Return (Ans)
        End If

        '-------------------
        '   Excel環境設定初期化
        '------------------
        'レジストリーにプログラムパス、データパスを設定
        VB.SaveSetting("BRIMEFEN", "PROG", "PROG_PATH", Get_Path())
        VB.SaveSetting("BRIMEFEN", "PROG", "DATA_PATH", Get_Path() & "..\data")
        VB.SaveSetting("BRIMEFEN", "PROG", "SAMPLE_PATH", CnvShortFilePathName(User_Path(形式_Name)))

        '-------------------
        '   ＬＣＩ計算書シート.xlsを更新、及びシートを追加する。
        '-------------------
        'マクロ実行
        Dim Excel_Obj As Excel_Operation
        Excel_Obj = New Excel_Operation(EXL_Path)
        With Excel_Obj
            .Pr_xlApp.Visible = False
            .Pr_xlApp.DisplayAlerts = False
            .Pr_xlApp.Run("Auto_Open1")
            .Pr_xlApp.DisplayAlerts = True
            .Dispose()
            If .getIsDisposedErr = False Then
                Cin_ret1 = 999

                If Sheet_Name = "" Then
                    '----------------------------------
                    '　関連付けでＥＸＣＥＬを起動する
                    '----------------------------------
                    Cin_ret1 = ShellExecute(GetDesktopWindow, "open", User_Path(形式_Name) & "\ＬＣＩ計算書シート.xls", _
                    vbNullChar, "", SW_SHOW)

                    If Cin_ret1 < 32 Then
                        EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しないか、関連付けがされていません。ｴﾗｰ番号:" & Cin_ret1 & vbCrLf _
                                          & "ファイル名：ＬＣＩ計算書シート.xls")
                        Return (Ans)
                    End If
                End If

                Ans = True
            Else
                EMsg.Eco_MsgBox_Cri(prog, "PCに負荷がかかっている為、処理を一時的に終了いたしました。" & ControlChars.CrLf & _
                              "再度、計算処理を行ってください。" & ControlChars.CrLf & "ファイル名：ＬＣＩ計算書シート.xls")
            End If
        End With

        Return (Ans)
    End Function
#End Region

#Region "　『LCIA計算書』表示 K195 "
    ''' <summary>
    ''' Same flow for ＬＣＩＡ計算書シート.xls with K195.xls, reading Sheet_Name only to decide whether to
    ''' open the file.
    ''' </summary>
    Public Function LCIA計算書_K195_表示(ByRef Sheet_Name As String, _
                                        ByVal 形式_Name As String, _
                                         Optional ByRef prog As WaitDialog = Nothing) As Boolean

        Dim EXL_Path As String
        Dim File_Path As String
        Dim Cin_ret1 As Integer
        Dim Status, FileName, Parameter, Class_Name As String
        Dim Ans As Boolean

        On Error Resume Next
        Ans = False

        '-------------------
        '   処理ファイル存在チェック
        '-------------------

        File_Path = User_Path(形式_Name) & "\ＬＣＩＡ計算書シート.xls"
        ' K195.xls is the macro workbook paired with ＬＣＩＡ計算書シート.xls.
        EXL_Path = Get_Path() & "..\excel\prog\K195.xls"

        'ファイル存在
        Dim Destop As Short = 0
        If BRIMEFEN_Dir(File_Path, Destop) = "" Then
            EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しません。ファイル名：ＬＣＩＡ計算書シート.xls")
            Return (Ans)
        End If

        'ファイル使用中チェック
        '－－－－－－－－－－－－－－－－－－－
        '読み込み専用や同一ネットワーク上の他者使用中でも
        'ファイル更新日時が更新される為、変更前と同じ名前にする事により
        'Excelの更新は行われない。但し、該当ファイルが使用中の場合は
        'Renameが失敗する。
        '－－－－－－－－－－－－－－－－－－－
        Rename(File_Path, File_Path)
        If Err.Number <> 0 Then
            EMsg.Eco_MsgBox_Cri(prog, "ファイルは使用中です。ファイル名：ＬＣＩＡ計算書シート.xls")
            Err.Clear()
            Return (Ans)
        End If

        'ファイル存在
        Destop = 0
        If BRIMEFEN_Dir(EXL_Path, Destop) = "" Then
            EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しません。 ファイル名：K195.xls")
            Return (Ans)
        End If

        '-------------------
        '   Excel環境設定初期化
        '------------------
        'レジストリーにプログラムパス、データパスを設定
        VB.SaveSetting("BRIMEFEN", "PROG", "PROG_PATH", Get_Path())
        VB.SaveSetting("BRIMEFEN", "PROG", "DATA_PATH", Get_Path() & "..\data")
        VB.SaveSetting("BRIMEFEN", "PROG", "SAMPLE_PATH", CnvShortFilePathName(User_Path(形式_Name)))

        '-------------------
        '   ＬＣＩＡ計算書シート.xlsを更新、及びシートを追加する。
        '-------------------
        'マクロ実行
        Dim Excel_Obj As Excel_Operation
        Excel_Obj = New Excel_Operation(EXL_Path)
        With Excel_Obj
            .Pr_xlApp.Visible = False
            .Pr_xlApp.DisplayAlerts = False
            .Pr_xlApp.Run("Auto_Open1")
            .Pr_xlApp.DisplayAlerts = True
            .Dispose()
            If .getIsDisposedErr = False Then
                Cin_ret1 = 999

                If Sheet_Name = "" Then
                    '----------------------------------
                    '　関連付けでＥＸＣＥＬを起動する
                    '----------------------------------
                    Cin_ret1 = ShellExecute(GetDesktopWindow, "open", User_Path(形式_Name) & "\ＬＣＩＡ計算書シート.xls", _
                    vbNullChar, "", SW_SHOW)

                    If Cin_ret1 < 32 Then
                        EMsg.Eco_MsgBox_Cri(prog, "ファイルが存在しないか、関連付けがされていません。ｴﾗｰ番号:" & Cin_ret1 & vbCrLf _
                                          & "ファイル名：ＬＣＩＡ計算書シート.xls")
                        Return (Ans)
                    End If
                End If

                Ans = True
            Else
                EMsg.Eco_MsgBox_Cri(prog, "PCに負荷がかかっている為、処理を一時的に終了いたしました。" & ControlChars.CrLf & _
                              "再度、計算処理を行ってください。" & ControlChars.CrLf & "ファイル名：ＬＣＩＡ計算書シート.xls")
            End If
        End With

        Return (Ans)
    End Function
#End Region

#Region "　『ＪＥＭＡＩ提出用』日本語　表示 "
    ''' <summary>
    ''' Opens JEMAI提出用日本語.xls from the model folder by association, with no existence check, no
    ''' in-use check and no macro. It is declared without a return type, so it returns Object;
    ''' nothing is assigned, so the caller always gets Nothing, and a failure shows only a message.
    ''' </summary>
    Public Function JEMAI提出用_日本語_表示(ByVal 形式_Name As String)
        Dim Cin_ret1 As Integer
        Dim Status, FileName, Parameter, Class_Name As String
        '----------------------------------
        '　関連付けでＥＸＣＥＬを起動する
        '----------------------------------
        Cin_ret1 = ShellExecute(GetDesktopWindow, "open", CnvShortFilePathName(User_Path(形式_Name)) & _
        "\JEMAI提出用日本語.xls", vbNullChar, "", SW_SHOW)

        ' Any result below 32 counts as failure; the missing-file and no-association cases share
        ' one message, which does not include the number.
        If Cin_ret1 < 32 Then
            EMsg.Eco_MsgBox_Cri("ファイルが存在しないか、関連付けがされていません。" & vbCrLf _
                              & "ファイル名：JEMAI提出用日本語.xls")
        End If
    End Function
#End Region

#Region "　『ＪＥＭＡＩ提出用』英語　表示 "
    ''' <summary>
    ''' English counterpart of JEMAI提出用_日本語_表示, opening JEMAI提出用英語.xls the same way and likewise
    ''' returning Nothing as Object.
    ''' </summary>
    Public Function JEMAI提出用_英語_表示(ByVal 形式_Name As String)
        Dim Cin_ret1 As Integer
        Dim Status, FileName, Parameter, Class_Name As String
        '----------------------------------
        '　関連付けでＥＸＣＥＬを起動する
        '----------------------------------
        Cin_ret1 = ShellExecute(GetDesktopWindow, "open", CnvShortFilePathName(User_Path(形式_Name)) & _
        "\JEMAI提出用英語.xls", vbNullChar, "", SW_SHOW)

        ' A result below 32 shows the shared missing-file or no-association message.
        If Cin_ret1 < 32 Then
            EMsg.Eco_MsgBox_Cri("ファイルが存在しないか、関連付けがされていません。" & vbCrLf _
                              & "ファイル名：JEMAI提出用英語.xls")
        End If
    End Function
#End Region

#Region "　『更新履歴』表示 "
    ''' <summary>
    ''' Runs L200.xls over 更新履歴管理表.xls and then always opens the file, since there is no Sheet_Name
    ''' to suppress it. Declared without a type, it returns Ans boxed as Object: True after a
    ''' successful open, False on every failure.
    ''' </summary>
    Public Function 更新履歴_管理表_表示(ByVal 形式_Name As String)

        Dim EXL_Path As String
        Dim File_Path As String
        Dim Cin_ret1 As Integer
        Dim Ans As Boolean

        On Error Resume Next
        Ans = False

        '-------------------
        '   処理ファイル存在チェック
        '-------------------

        File_Path = User_Path(形式_Name) & "\更新履歴管理表.xls"
        ' L200.xls is the macro workbook for the update-history file.
        EXL_Path = Get_Path() & "..\excel\prog\L200.xls"

        'ファイル存在
        Dim Destop As Short = 0
        If BRIMEFEN_Dir(File_Path, Destop) = "" Then
            EMsg.Eco_MsgBox_Cri("ファイルが存在しません。ファイル名：更新履歴管理表.xls")
            Return (Ans)
        End If

        'ファイル使用中チェック
        '－－－－－－－－－－－－－－－－－－－
        '読み込み専用や同一ネットワーク上の他者使用中でも
        'ファイル更新日時が更新される為、変更前と同じ名前にする事により
        'Excelの更新は行われない。但し、該当ファイルが使用中の場合は
        'Renameが失敗する。
        '－－－－－－－－－－－－－－－－－－－
        Rename(File_Path, File_Path)
        If Err.Number <> 0 Then
            EMsg.Eco_MsgBox_Cri("ファイルは使用中です。ファイル名：更新履歴管理表.xls")
            Err.Clear()
            Return (Ans)
        End If

        'ファイル存在
        Destop = 0
        If BRIMEFEN_Dir(EXL_Path, Destop) = "" Then
            EMsg.Eco_MsgBox_Cri("ファイルが存在しません。 ファイル名：L200.xls")
            Return (Ans)
        End If

        '-------------------
        '   Excel環境設定初期化
        '------------------
        'レジストリーにプログラムパス、データパスを設定
        VB.SaveSetting("BRIMEFEN", "PROG", "PROG_PATH", Get_Path())
        VB.SaveSetting("BRIMEFEN", "PROG", "DATA_PATH", Get_Path() & "..\data")
        VB.SaveSetting("BRIMEFEN", "PROG", "SAMPLE_PATH", CnvShortFilePathName(User_Path(形式_Name)))

        '-------------------
        '   更新履歴.xlsを更新、及びシートを追加する。
        '-------------------
        'マクロ実行
        Dim Excel_Obj As Excel_Operation
        Excel_Obj = New Excel_Operation(EXL_Path)
        With Excel_Obj
            .Pr_xlApp.Visible = False
            .Pr_xlApp.DisplayAlerts = False
            .Pr_xlApp.Run("Auto_Open1")
            .Pr_xlApp.DisplayAlerts = True
            .Dispose()
            ' With a clean dispose the file is opened at once; there is no branch that skips the
            ' open.
            If .getIsDisposedErr = False Then
                '----------------------------------
                '　関連付けでＥＸＣＥＬを起動する
                '----------------------------------
                Cin_ret1 = ShellExecute(GetDesktopWindow, "open", CnvShortFilePathName(User_Path(形式_Name)) _
                                         & "\更新履歴管理表.xls", vbNullChar, "", SW_SHOW)
                ' A result below 32 returns False even though the macro step finished.
                If Cin_ret1 < 32 Then
                    EMsg.Eco_MsgBox_Cri("ファイルが存在しないか、関連付けがされていません。ｴﾗｰ番号:" & Cin_ret1 & vbCrLf _
                                      & "ファイル名：更新履歴管理表.xls")
                    Return (Ans)
                End If
                ' True is set only after both the macro step and the open succeeded.
                Ans = True
            Else
                EMsg.Eco_MsgBox_Cri("PCに負荷がかかっている為、処理を一時的に終了いたしました。" & ControlChars.CrLf & _
                                  "再度、計算処理を行ってください。" & ControlChars.CrLf & "ファイル名：更新履歴管理表.xls")
            End If
        End With

        Return (Ans)

    End Function
#End Region

#Region "　『グラフシート』表示 "
    ''' <summary>
    ''' Runs K_Graph.xls over 解析グラフ.xls and opens it when Sheet_Name is empty. A missing target is
    ''' not an error here: the blank sample is copied in first, and only a file that already existed
    ''' goes through the in-use check.
    ''' </summary>
    Public Function グラフシート_表示(ByVal Sheet_Name As String, _
                                    ByVal 形式_Name As String, _
                                    ByVal Grf_flg As Boolean) As Boolean

        Dim EXL_Path As String
        Dim File_Path As String
        Dim Cin_ret1 As Integer
        Dim Status, FileName, Parameter, Class_Name As String
        Dim Ans As Boolean

        On Error Resume Next
        Ans = False

        ' File_Path is in short form and is reused for the ShellExecute call below, while the copy
        ' writes through the long form of the same folder.
        File_Path = CnvShortFilePathName(User_Path(形式_Name)) & "\解析グラフ.xls"
        EXL_Path = Get_Path() & "..\excel\prog\K_Graph.xls"

        'ファイル存在
        Dim Destop As Short = 0
        ' A freshly copied file skips the in-use move. Under On Error Resume Next a failing copy
        ' is passed over as well, and the method goes on to the macro workbook check.
        If BRIMEFEN_Dir(File_Path, Destop) = "" Then
            '解析データのグラフシートが無かった時は雛形を複写する
            System.IO.File.Copy(Get_Path() & "..\excel\sample\解析グラフ.xls", User_Path(形式_Name) & "\解析グラフ.xls", True)
        Else
            'ファイル使用中チェック
            '－－－－－－－－－－－－－－－－－－－
            '読み込み専用や同一ネットワーク上の他者使用中でも
            'ファイル更新日時が更新される為、変更前と同じ名前にする事により
            'Excelの更新は行われない。但し、該当ファイルが使用中の場合は
            'Renameが失敗する。
            '－－－－－－－－－－－－－－－－－－－
            Rename(File_Path, File_Path)
            If Err.Number <> 0 Then
                EMsg.Eco_MsgBox_Cri("ファイルは使用中です。ファイル名：解析グラフ.xls")
                Err.Clear()
                Return (Ans)
            End If
        End If

        'ファイル存在
        Destop = 0
        ' The macro workbook is checked after the target has been copied or checked, so a copied
        ' sample stays in place even when K_Graph.xls is missing.
        If BRIMEFEN_Dir(EXL_Path, Destop) = "" Then
            EMsg.Eco_MsgBox_Cri("ファイルが存在しません。 ファイル名：K_Graph.xls")
            Return (Ans)
        End If

        '-------------------
        '   Excel環境設定初期化
        '------------------
        '-------------------
        '   Excel環境設定初期化
        '------------------
        'レジストリーにプログラムパス、データパスを設定
        VB.SaveSetting("BRIMEFEN", "PROG", "PROG_PATH", Get_Path())
        VB.SaveSetting("BRIMEFEN", "PROG", "DATA_PATH", Get_Path() & "..\data")
        VB.SaveSetting("BRIMEFEN", "PROG", "SAMPLE_PATH", CnvShortFilePathName(User_Path(形式_Name)))
        'レジストリーにグラフ有無を書き込む。
        If Grf_flg = True Then
            VB.SaveSetting("BRIMEFEN", "PROG", "GRAPH", "ON")
        Else
            VB.SaveSetting("BRIMEFEN", "PROG", "GRAPH", "OFF")
        End If
        ' The GRAPH flag and CALLKIND 解析 are written for this call, as in the PEAD generate
        ' functions.
        VB.SaveSetting("BRIMEFEN", "PROG", "CALLKIND", "解析")

        '-------------------
        '   解析グラフ.xlsを更新、及びシートを追加する。
        '-------------------
        'マクロ実行
        Dim Excel_Obj As Excel_Operation
        Excel_Obj = New Excel_Operation(EXL_Path)
        With Excel_Obj
            .Pr_xlApp.Visible = False
            .Pr_xlApp.DisplayAlerts = False
            .Pr_xlApp.Run("Auto_Open1")
            .Pr_xlApp.DisplayAlerts = True
            .Dispose()
            If .getIsDisposedErr = False Then
                Cin_ret1 = 999

                ' Only an empty Sheet_Name opens the short-form File_Path.
                If Sheet_Name = "" Then
                    '----------------------------------
                    '　関連付けでＥＸＣＥＬを起動する
                    '----------------------------------
                    Cin_ret1 = ShellExecute(GetDesktopWindow, "open", File_Path, vbNullChar, "", SW_SHOW)

                    ' A result below 32 keeps Ans False and shows the error number.
                    If Cin_ret1 < 32 Then
                        EMsg.Eco_MsgBox_Cri("ファイルが存在しないか、関連付けがされていません。ｴﾗｰ番号:" & Cin_ret1 & vbCrLf _
                                          & "ファイル名：解析グラフ.xls")
                        Return (Ans)
                    End If
                End If

                Ans = True
            Else
                EMsg.Eco_MsgBox_Cri("PCに負荷がかかっている為、処理を一時的に終了いたしました。" & ControlChars.CrLf & _
                              "再度、計算処理を行ってください。" & ControlChars.CrLf & "ファイル名：解析グラフ.xls")
            End If
        End With

        Return (Ans)
    End Function
#End Region

#Region "　グラフ用コンボボックスデータ作成 "
    ''' <summary>
    ''' Reads a tab-separated text file in Encoding.Default and rebuilds Inventory and Impact from
    ''' it. Type 1 and 2 lines become inventory entries, type 3 lines marked 環境排出負荷 become impact
    ''' entries, and all other lines are ignored. There is no On Error, so a missing file or a
    ''' too-short record raises an exception to the caller. If that happens during the build, the
    ''' arrays may already be resized and only partly filled.
    ''' </summary>
    Public Function F07_グラフコンボボックスデータ作成(ByVal FName As String)
        Dim FList() As String
        Dim rcd As String
        Dim Line As Integer
        Dim Length As Integer
        Dim src As System.IO.StreamReader
        Dim data As String
        ' Both lists start as Nothing and are created on the first matching record.
        Dim InvenArray As ArrayList = Nothing
        Dim ImpacArray As ArrayList

        src = Nothing
        ImpacArray = Nothing

        'テキストファイルを読み込む。
        src = New System.IO.StreamReader(FName, System.Text.Encoding.Default)
        ' The reader is opened before Try, so a failure to open it goes straight to the caller and
        ' leaves nothing to close.
        Try

        'テキストファイルを一行ずつ読む。
        Do While src.Peek() <> -1
            ' ReadLine drops the line end and vbCrLf is added back, so the last field of every
            ' record ends with CRLF, and that text stays in the fields stored below.
            rcd = src.ReadLine().ToString() & vbCrLf
            ' Splitting at tabs always yields at least one field, so FList(0) can be read for any
            ' line, including an empty one.
            FList = rcd.Split(vbTab)
            ' AndAlso stops at the first false test, so column 7 is read only from type 3 lines
            ' that have at least eight tab-separated fields. Other lines are skipped.
            If FList(0) = "1" Or FList(0) = "2" Then
                '[Micro TAB]1 [OD TAB]0 [BD TAB]バーチャルプロセス名称 [VD TAB]省略名称１ [PD TAB]単位名称１ [MD TAB]単位数量１ [H TAB]単位名称２ [I TAB]単位数量２ [BR TAB]単位名称３ [BS TAB]単位数量３ [TAB]機能名称 [TAB]省略名称 [CRLF]
                '[Micro TAB]2 [OD TAB]0 [BD TAB]単位プロセス名称 [VD TAB]省略名称 [CRLF]
                If IsNothing(InvenArray) Then
                    InvenArray = New ArrayList
                End If
                ' The whole line, CRLF included, is stored and split again later; this first split
                ' only classifies it.
                InvenArray.Add(New String(rcd))
            ElseIf FList(0) = "3" AndAlso FList.Length > 7 AndAlso FList(7) = "環境排出負荷" Then    'インパクト単位の関連づけテーブル
                'データマネージャーによるインパクト項目のみ表示用パターンファイル
                'に含まれるので、それ以外の情報は読み飛ばす。
                '[Micro TAB]3 [OD TAB]0 [BD TAB]インパクト 種別	[TAB] バーチャルプロセス単位名称 (インベントリ種別)[VD TAB]間隔 単位名称	[PD TAB] バーチャルプロセス単位数量（インベントリ数量） [MD TAB] 間隔 単位数量	 [ H TAB] (環境排出負荷)	[I TAB]  表示用パターン名称
                If IsNothing(ImpacArray) Then
                    ImpacArray = New ArrayList
                End If
                ImpacArray.Add(New String(rcd))
            End If
        Loop
        Finally
            ' Finally closes the reader whether the loop ends normally or by an exception.
            src.Close()
        End Try
        ' InvenArray is created only when a type 1 or 2 record is read, and ImpacArray only for a
        ' matching type 3 record. A list still Nothing here is replaced by an empty one, so the
        ' ReDim below gives an empty array.
        If IsNothing(InvenArray) Then
            InvenArray = New ArrayList
        End If
        If IsNothing(ImpacArray) Then
            ImpacArray = New ArrayList
        End If
        src = Nothing

        'インベントリー用コンボボックスデータ設定
        ReDim Inventory(InvenArray.Count - 1)
        ' Each stored line is split again. Field 10 is read for every inventory record, so type 1
        ' and type 2 lines need at least eleven fields, or an IndexOutOfRangeException ends the
        ' method.
        For Line = 0 To InvenArray.Count - 1
            Inventory(Line) = New ListPartItem
            rcd = InvenArray(Line)
            FList = rcd.Split(vbTab)
            '理由　リマインダーコメント、CRLFによって、FListSIZE<=11にならない為
            Length = FList.Length

            If FList(0) = "1" Then
                ' For type 1, field 11 is appended in parentheses unless field 10 already contains
                ' it. For example, field 10 "A" with field 11 "B" gives "A(B)", while "AB" with
                ' "B" gives "AB". An empty field 11 is found at index 0, so the name is field 10
                ' alone.
                If FList(10).IndexOf(FList(11)) = -1 Then
                    Inventory(Line).Name = FList(10) + "(" + FList(11) + ")"
                Else
                    Inventory(Line).Name = FList(10)
                End If

            Else
                ' Type 2 lines take field 10 unchanged as the name.
                Inventory(Line).Name = FList(10)
            End If

            ' Value ends up holding FList itself, so its length is FList.Length and its last
            ' element carries the CRLF added on reading.
            ReDim Inventory(Line).Value(Length)
            Inventory(Line).Value = FList


        Next

        'インパクト用コンボボックスデータ設定
        ReDim Impact(ImpacArray.Count - 1)
        ' A type 3 line was only required to have eight fields to be kept, but field 10 is read
        ' here, so impact records need at least eleven fields.
        For Line = 0 To ImpacArray.Count - 1
            Impact(Line) = New ListPartItem
            rcd = ImpacArray(Line)
            FList = rcd.Split(vbTab)
            '理由　リマインダーコメント、CRLFによって、FListSIZE<=11にならない為
            Length = FList.Length
            ' Impact names are field 10 as it stands, with no suffix added.
            Impact(Line).Name = FList(10)
            ReDim Impact(Line).Value(Length)
            Impact(Line).Value = FList
        Next

    End Function
#End Region

#Region "　グラフ用コンボボックス　インベントリデータ 作成済みインベントリアイテムを取得 "
    ''' <summary>
    ''' Returns the Inventory array itself rather than a copy, so changes a caller makes to its
    ''' items are seen by later callers. Before the first F07_グラフコンボボックスデータ作成 call, it returns
    ''' Nothing.
    ''' </summary>
    Public Function F07_インベントリアイテム取得() As ListPartItem()
        F07_インベントリアイテム取得 = Inventory
    End Function
#End Region

#Region "　グラフ用コンボボックス　インパクトデータ 作成済みインパクトアイテムを取得 "
    ''' <summary>
    ''' Returns the stored Impact array itself, or Nothing before the first read, with the same
    ''' sharing as the inventory getter.
    ''' </summary>
    Public Function F07_インパクトアイテム取得() As ListPartItem()
        F07_インパクトアイテム取得 = Impact
    End Function
#End Region


End Class
