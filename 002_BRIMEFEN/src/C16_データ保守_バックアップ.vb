' Backs up the application's user, data and system folders into a uniquely named subfolder and
' records that subfolder in the database. データ保守_BackUpファイルチェック runs the pre-checks and builds the
' name. It confirms the base directory exists, asks the user to confirm, checks the source mdb,
' stores the new name in TM_バックアップフォルダ and closes the database. Start creates the folder, writes a
' version index, copies the three folders, then reconnects to decide between a success message and
' shutting the thread down. The check method's ByRef parameter shadows the field, so the generated
' name reaches the caller through its argument, not through the field Start reads.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports stdole
Imports ADODB
Imports System.IO

Public Class C16_データ保守_バックアップ

    ''-- 2007/10/18 仕様変更で'C:\Program Files\BRIMEFEN\バックアップ\'固定ではなく
    ''-- システム保存　変更可能にする。
    Public BackUp_Directryname As String = Publication.Get_Path

    Function Start(ByRef p_handle As IntPtr) As Integer

        Dim objCDFileHandling As CDFileHandling
        Dim Result As Integer

        Start = 0
        ' Any runtime error below jumps to the handler, including MkDir failing because the folder
        ' already exists.
        On Error GoTo FileSysError_Renamed

        MkDir(BackUp_Directryname)

        ' Overwrites rather than appends, using the system default encoding. The single line reads
        ' "BRIMEFEN Ver." followed by the PG, EXCEL and DB versions joined by hyphens.
        Dim sWriter As New StreamWriter(BackUp_Directryname & "\BackupIndex.txt", False, System.Text.Encoding.Default)
        sWriter.WriteLine("BRIMEFEN Ver." & Publication.Sys_ver.System_Ver_Get("PG") & "-" & Publication.Sys_ver.System_Ver_Get("EXCEL") & "-" & Publication.Sys_ver.System_Ver_Get("DB"))
        sWriter.Close()

        objCDFileHandling = New CDFileHandling
        ' A result of 1 only shows a message, so the remaining folder copies still run. Sources
        ' are resolved two levels above Get_Path.
        Result = objCDFileHandling.FileCopy(p_handle, Publication.Get_Path & "..\..\user", BackUp_Directryname)
        If Result = 1 Then
            Call Publication.EMsg.Eco_MsgBox_Cri("フォルダuserコピーが出来ません。コピー先フォルダを確認してください。")
        End If

        objCDFileHandling = New CDFileHandling
        Result = objCDFileHandling.FileCopy(p_handle, Publication.Get_Path & "..\..\data", BackUp_Directryname)
        If Result = 1 Then
            Call Publication.EMsg.Eco_MsgBox_Cri("フォルダdataコピーが出来ません。コピー先フォルダを確認してください。")
        End If

        objCDFileHandling = New CDFileHandling
        Result = objCDFileHandling.FileCopy(p_handle, Publication.Get_Path & "..\..\system", BackUp_Directryname)
        If Result = 1 Then
            Call Publication.EMsg.Eco_MsgBox_Cri("フォルダsystemコピーが出来ません。コピー先フォルダを確認してください。")
        End If

        ' The check method closed the database, so reconnecting here doubles as the success test.
        ' On failure the restoration flag is set and the UI thread's message loop ends.
        If Publication.EcoMDB.CheckAndConnect() = 0 Then
            Call Publication.EMsg.Eco_MsgBox_Inf("バックアップ処理は終了しました。" & vbLf & "   バックアップファイル名 ： [" & BackUp_Directryname & "]")
        Else
            Call Publication.EMsg.Eco_MsgBox_Cri("バックアップ処理は失敗しました。システムの再立ち上げを行います。")
            Call Publication.EcoMDB.Close()
            Publication.EcoSysInfo.F01_Restoration_Flg = True
            System.Windows.Forms.Application.ExitThread()
        End If
        Exit Function

FileSysError_Renamed:
        ' Error 61 is VB's disk-full error. It gets its own message when the database can still be
        ' reopened.
        If Err.Number = 61 Then
            If Publication.EcoMDB.CheckAndConnect() = 0 Then
                Call Publication.EMsg.Eco_MsgBox_Cri("バックアップ先のディスクが容量不足です。")
            Else
                Call Publication.EMsg.Eco_MsgBox_Cri("バックアップ処理は失敗しました。システムの再立ち上げを行います。")
                Call Publication.EcoMDB.Close()
                Publication.EcoSysInfo.F01_Restoration_Flg = True
                System.Windows.Forms.Application.ExitThread()
            End If
        Else
            ' Other errors always show the failure message, but only close and exit when
            ' reconnection also fails.
            Call Publication.EMsg.Eco_MsgBox_Cri("バックアップ処理は失敗しました。システムの再立ち上げを行います。")
            If Publication.EcoMDB.CheckAndConnect() <> 0 Then
                Call Publication.EcoMDB.Close()
                Publication.EcoSysInfo.F01_Restoration_Flg = True
                System.Windows.Forms.Application.ExitThread()
            End If
        End If

    End Function

    ''********************************************************************************
    ''*  処理説明   :C16_データ保守_バックアップファイルチェック
    ''*  関数名     :データ保守_BackUpファイルチェック
    ''*  備考       :C16ユーザ入力受付処理から呼ばれる
    ''*
    ''*  修正履歴   :2007/08/17
    ''********************************************************************************
    Function データ保守_BackUpファイルチェック(ByRef BackUp_Directryname As String) As Boolean

        ' The method returns False if the directory is missing, the user cancels, or the source
        ' mdb is absent.
        If Directory.Exists(BackUp_Directryname) Then

            If Publication.EMsg.Eco_MsgBox_QueOKCan("バックアップ処理を行います。") = DialogResult.OK Then

                Dim p_FNAME As String
                p_FNAME = Publication.Get_Path() & "..\mdb\JEMAIデータ.mdb"
                If Publication.BRIMEFEN_Dir(p_FNAME, 0) = "" Then
                    Call Publication.EMsg.Eco_MsgBox_Cri("バックアップ元のファイルが存在しません。")
                Else

                    Dim Max As Short

                    '   ｙｙｙｙ  年4桁で表示
                    'MM       月2桁で表示　3桁以上"MMM"　4桁以上"MMMM"
                    'dd        日2桁で表示
                    'HH        時間を表示、24時間表示
                    'mm       分を表示
                    'ss         秒を表示
                    Max = 1
                    Dim p_Base As String = BackUp_Directryname
                    Do
                        ' The separator is appended only once because p_Base keeps it on later
                        ' passes.
                        If Not p_Base.EndsWith("\") Then
                            p_Base = p_Base & "\"
                        End If
                        ' The name takes the form "<base>\bak_yyyyMMdd HHmmss_1". If that folder
                        ' already exists within the same second, the suffix becomes _2, _3 and so
                        ' on. The invariant culture keeps the digits culture-independent.
                        BackUp_Directryname = p_Base & "bak_" & Now.ToString("yyyyMMdd HHmmss", System.Globalization.DateTimeFormatInfo.InvariantInfo) & "_" & CStr(Max)
                        If Publication.BRIMEFEN_Dir(BackUp_Directryname, 16) = "" Then
                            Exit Do
                        Else
                            Max = Max + 1
                        End If

                    Loop

                    Dim Wsql As String
                    Dim rs As Recordset

                    Wsql = "SELECT Count(*) " & _
                            "From TM_バックアップフォルダ "
                    rs = New Recordset
                    rs.Open(Wsql, Publication.EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
                    ' Keeps the table to one stored path. It inserts when empty; otherwise the
                    ' UPDATE has no WHERE clause and overwrites every row.
                    If rs.Fields(0).Value = 0 Then
                        Wsql = "INSERT INTO TM_バックアップフォルダ ( バックアップフォルダ ) "
                        ' Single quotes are doubled so the path forms a valid SQL string literal.
                        Wsql = Wsql & " Select '" & Replace(BackUp_Directryname, "'", "''") & "'"
                        Call Publication.EcoMDB.Conect.Execute(Wsql)
                    Else
                        Wsql = "UPDATE TM_バックアップフォルダ SET "
                        Wsql = Wsql & " バックアップフォルダ = '" & Replace(BackUp_Directryname, "'", "''") & "'"
                        Call Publication.EcoMDB.Conect.Execute(Wsql)
                    End If
                    rs.Close()
                    ' Closed before returning True, and Start relies on CheckAndConnect to reopen
                    ' it.
                    Call Publication.EcoMDB.Close()


                    Return (True)
                End If

            End If
        End If
        データ保守_BackUpファイルチェック = False

    End Function
End Class
