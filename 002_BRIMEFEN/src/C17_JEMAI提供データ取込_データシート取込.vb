' Copies a set of Excel workbooks, named in table TM_取込みエクセル管理, from a chosen folder's prog
' subfolder into the excel\prog folder beside Get_Path(), then copies the sample folder into
' excel\sample. First it confirms that each listed workbook is present, can be opened exclusively,
' and has every sheet that TM_取込みエクセル格納シート管理 lists for it. MAIN_EXCEL_データシート runs the steps in
' order and stops with a message at the first step that fails. Each check returns an ArrayList of
' failing entries, and an empty list means the check passed.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports ADODB
Public Class C17_JEMAI提供データ取込_データシート取込
    Inherits C17_JEMAI提供データ取込_共通

    Public InpData As New JEMAI提供データ取込情報

    ''' <summary>
    ''' Returns True only when every check passes and ProgCopy succeeds. An empty DirectoryName or a
    ''' No answer leaves through Exit Function, which returns the default False. DirectoryName is
    ''' expected without a trailing backslash, since "\prog\" and "\sample" are appended to it.
    ''' </summary>
    Public Function MAIN_EXCEL_データシート(ByVal DirectoryName As String) As Boolean
        Dim mFilePaths As New Hashtable
        Dim mDirs As String
        Dim mDirp As String
        Dim ExitFilelist As ArrayList = Nothing
        Dim mFiles() As String
        Dim HitHI As Integer
        Dim mFrm As New WaitDialog2
        If DirectoryName.Length = 0 Then
            Call EMsg.Eco_MsgBox_Exc("フォルダが選択されていません。" & vbCr & "確認してください。")
            Exit Function
        End If
        HitHI = EMsg.Eco_MsgBox_Que("[ データシート　取込 ] 処理を実行します。" & vbCr & "よろしいですか？")
        If HitHI = MsgBoxResult.No Then Exit Function
        mFrm.Text = "データシート取込み"
        mFrm.表示.Text = "指定フォルダの取込みファイルを確認中．．．"
        mFrm.Show()
        Application.DoEvents()
        ' The trailing backslash matters because the checks and ProgCopy append file names
        ' directly. For example, "D:\in" gives "D:\in\prog\", and the name "a.xls" then becomes
        ' "D:\in\prog\a.xls".
        mDirp = DirectoryName & "\prog\"
        Try
            ' A missing folder throws and is reported in the Catch block. An empty folder does not
            ' throw, and ExitFileCheck then reports every listed name.
            mFiles = System.IO.Directory.GetFiles(mDirp)
        Catch e As Exception
            Dim mMsg As String
            mMsg = "指定のフォルダーに 取込みファイルが存在しません。" & vbLf
            mMsg = mMsg & "入力するフォルダを確認してください。" & vbLf
            mMsg = mMsg & "処理を中止します。" & vbLf
            mMsg = mMsg & "フォルダ名:" & mDirp
            mFrm.Hide()
            mFrm.Dispose()
            System.Windows.Forms.Application.DoEvents()
            Call EMsg.Eco_MsgBox_Cri(mMsg)
            Return False
        End Try
        Dim mFile As String
        For Each mFile In mFiles
            ' The key is the bare file name. For example, "D:\in\prog\a.xls" gives the key "a.xls",
            ' matching the FileName column. Hashtable keys are case-sensitive, so the names must
            ' match exactly.
            mFilePaths.Item(System.IO.Path.GetFileName(mFile)) = mFile
        Next
        ' The checks run in this order because ExitSheetCheck opens each workbook in Excel. That
        ' only works once the files are known to exist and not to be locked.
        ExitFilelist = ExitFileCheck(mFilePaths)
        If ExitFilelist.Count > 0 Then
            Dim FileName As String
            Dim ErrMsg As String
            ErrMsg = "データシート取込みに必要なファイルが不足しています。" & vbLf
            ErrMsg = ErrMsg & "処理を中止します。" & vbLf
            For Each FileName In ExitFilelist
                ErrMsg = ErrMsg & vbLf & " " & FileName
            Next
            mFrm.Hide()
            mFrm.Dispose()
            System.Windows.Forms.Application.DoEvents()
            Call EMsg.Eco_MsgBox_Cri(ErrMsg)
            Return False
        End If
        ExitFilelist = ExitOpenCheck(mDirp)
        If ExitFilelist.Count > 0 Then
            Dim FileName As String
            Dim ErrMsg As String
            ErrMsg = "データシートが開かれています閉じてから実行してください。" & vbLf
            ErrMsg = ErrMsg & "処理を中止します。" & vbLf
            For Each FileName In ExitFilelist
                ErrMsg = ErrMsg & vbLf & " " & FileName
            Next
            mFrm.Hide()
            mFrm.Dispose()
            System.Windows.Forms.Application.DoEvents()
            Call EMsg.Eco_MsgBox_Cri(ErrMsg)
            Return False
        End If
        mFrm.表示.Text = "取込みファイル内のデータシートを確認中．．．"
        System.Windows.Forms.Application.DoEvents()
        ExitFilelist = ExitSheetCheck(mDirp)
        If ExitFilelist.Count > 0 Then
            Dim SheetData As String
            Dim ErrMsg As String
            Dim mData() As String
            ErrMsg = "データシート取込みに必要なシートが不足しています。" & vbLf
            ErrMsg = ErrMsg & "処理を中止します。" & vbLf
            For Each SheetData In ExitFilelist
                ' Each entry has the form "file,sheet", built by ExitSheetCheck, so piece 0 is the
                ' workbook and piece 1 is the sheet.
                mData = SheetData.Split(CChar(","))
                ErrMsg = ErrMsg & vbLf & " " & "ファイル＝" & mData(0) & " , シート＝" & mData(1)
            Next
            mFrm.Hide()
            mFrm.Dispose()
            System.Windows.Forms.Application.DoEvents()
            Call EMsg.Eco_MsgBox_Cri(ErrMsg)
            Return False
        End If
        ' Unlike mDirp, mDirs has no trailing backslash. The existence test adds its own, and
        ' SampleCopy receives the folder path as a whole.
        mDirs = DirectoryName & "\sample"
        If System.IO.File.Exists(mDirs & "\バージョン.xls") = False Then
            Dim ErrMsg As String
            ErrMsg = "指定のフォルダーに sample\バージョン.xls が存在しません。" & vbLf
            ErrMsg = ErrMsg & "処理を中止します。" & vbLf
            mFrm.Hide()
            mFrm.Dispose()
            System.Windows.Forms.Application.DoEvents()
            Call EMsg.Eco_MsgBox_Cri(ErrMsg)
            Return False
        End If
        mFrm.表示.Text = "取込みファイル内のデータシートを取込み中．．．"
        System.Windows.Forms.Application.DoEvents()
        ' ProgCopy has no declared return type, so its Object result is converted with CBool.
        If Not CBool(Me.ProgCopy(mDirp)) Then
            mFrm.Hide()
            mFrm.Dispose()
            System.Windows.Forms.Application.DoEvents()
            Call EMsg.Eco_MsgBox_Cri("データシートのコピーに失敗しました。" & vbLf & "処理を中止します。")
            Return False
        End If
        Call Me.SampleCopy(mDirs)
        mFrm.Hide()
        mFrm.Dispose()
        System.Windows.Forms.Application.DoEvents()
        Call EMsg.Eco_MsgBox_Inf("処理が終了しました。")
        Return True
    End Function

    '   シートの存在チェック処理
    '=====================================================================
    Public Function ExitSheetCheck(ByRef DirectryName As String) As ArrayList
        ' For each row of TM_取込みエクセル管理, this opens the workbook and collects its sheet names. It
        ' then looks up each sheet name required by TM_取込みエクセル格納シート管理 rows whose FileNo equals
        ' that row's No. For example, if a.xls has Sheet1 and Data, and Data and Totals are
        ' required, the result gets "a.xls,Totals".
        Dim rs1 As Recordset
        Dim rs2 As Recordset
        Dim wSQL As String
        Dim mRtn As New ArrayList
        Dim SheetNames As Hashtable
        Dim ExcelMake As C17_ExcelMake
        Dim mArySheetName() As String
        Dim mFileName As String
        Dim mSheetName As String
        wSQL = "SELECT * FROM TM_取込みエクセル管理"
        rs1 = New Recordset
        rs1.Open(wSQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
        Do Until rs1.EOF
            ExcelMake = New C17_ExcelMake
            ' A fresh table for each workbook keeps one file's sheets from satisfying another
            ' file's requirement.
            SheetNames = New Hashtable
            ExcelMake.ExOpen(DirectryName & rs1.Fields("FileName").Value, "")
            mArySheetName = ExcelMake.GetSheetsName
            ' The workbook is closed and its COM object released as soon as its names are read, so
            ' only one workbook is open at a time.
            ExcelMake.ExClose()
            MRComObject(ExcelMake)
            For Each mSheetName In mArySheetName
                SheetNames.Item(mSheetName) = rs1.Fields("FileName").Value
            Next
            ' No is concatenated without quotes, so the column is treated as a number in the SQL.
            wSQL = "SELECT シート名称 FROM TM_取込みエクセル格納シート管理 WHERE FileNo=" & rs1.Fields("No").Value
            rs2 = New Recordset
            rs2.Open(wSQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
            Do Until rs2.EOF
                ' Hashtable.Item returns Nothing for an absent key. Because string keys compare
                ' case-sensitively, a required sheet name must match the workbook's sheet name
                ' exactly, including case.
                mFileName = SheetNames.Item(rs2.Fields("シート名称").Value)
                If IsNothing(mFileName) Then
                    Call mRtn.Add(rs1.Fields("FileName").Value & "," & rs2.Fields("シート名称").Value)
                End If
                rs2.MoveNext()
            Loop
            rs2.Close()
            rs1.MoveNext()
        Loop
        rs1.Close()
        Return mRtn
    End Function

    '   ファイルの存在チェック処理
    '=====================================================================
    Public Function ExitFileCheck(ByRef H_FileNames As Hashtable) As ArrayList
        ' Lists each FileName in the table that has no key in H_FileNames. Extra files in the
        ' folder are ignored.
        Dim rs1 As Recordset
        Dim wSQL As String
        Dim mRtn As New ArrayList
        Dim mFileName As String
        wSQL = "SELECT FileName FROM TM_取込みエクセル管理"
        rs1 = New Recordset
        rs1.Open(wSQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
        Do Until rs1.EOF
            ' A name missing from the folder yields Nothing here, and that is what puts it in the
            ' result.
            mFileName = CStr(H_FileNames.Item(rs1.Fields("FileName").Value))
            If IsNothing(mFileName) Then
                Call mRtn.Add(rs1.Fields("FileName").Value)
            End If
            rs1.MoveNext()
        Loop
        rs1.Close()
        Return mRtn
    End Function

    '   ファイルのオープンチェック処理
    '=====================================================================
    Public Function ExitOpenCheck(ByRef DirectryName As String) As ArrayList
        Dim rs1 As Recordset
        Dim wSQL As String
        Dim mRtn As New ArrayList
        Dim mFileName As String
' On Error Resume Next lets each failed exclusive open be read from Err instead of aborting the
' loop.
On Error Resume Next
        wSQL = "SELECT FileName FROM TM_取込みエクセル管理"
        rs1 = New Recordset
        rs1.Open(wSQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
        Do Until rs1.EOF
            mFileName = DirectryName & rs1.Fields("FileName").Value
            ' Opening the file for exclusive use changes nothing but fails while another process
            ' has it open (a rename onto its own name, the Windows idiom, always fails under Mono).
            ' Any error here, including a missing file, adds the name to the list.
            System.IO.File.Open(mFileName, System.IO.FileMode.Open, System.IO.FileAccess.ReadWrite, System.IO.FileShare.None).Close()
            ' Clearing Err matters, because otherwise one failure would leave Err.Number set and
            ' mark every later file as open.
            If Err.Number <> 0 Then
                Call mRtn.Add(rs1.Fields("FileName").Value)
                Err.Clear()
            End If
            rs1.MoveNext()
        Loop
        rs1.Close()
        Return mRtn
    End Function

    '   取込ファイルコピー
    '=====================================================================
    Public Function ProgCopy(ByRef DirectryName As String)
On Error Resume Next
        Dim rs1 As Recordset
        Dim wSQL As String
        Dim mFileName As String
        Dim mProgetFile As String
        wSQL = "SELECT FileName FROM TM_取込みエクセル管理"
        rs1 = New Recordset
        rs1.Open(wSQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
        Do Until rs1.EOF
            mFileName = DirectryName & rs1.Fields("FileName").Value
            ' Overwrite is True, so copies from earlier runs are replaced. The destination is
            ' relative to Get_Path(), one level up, in excel\prog.
            mProgetFile = Get_Path() & "..\excel\prog\" & rs1.Fields("FileName").Value
            System.IO.File.Copy(mFileName, mProgetFile, True)
            If Err.Number <> 0 Then
                ' The loop stops at the first failed copy and returns False. Files copied before
                ' it remain in the destination.
                rs1.Close()
                Return False
            End If
            rs1.MoveNext()
        Loop
        rs1.Close()
        Return True
    End Function

    '   サンプルフォルダコピー
    '=====================================================================
    Public Function SampleCopy(ByRef DirectoryName As String)
        ' No return value is assigned, so the function returns Nothing. The caller does not
        ' examine that result.
        Dim mToDir As String
        mToDir = Get_Path() & "..\excel\sample"
        Call DirectoryInsideFileCopy(DirectoryName, mToDir)
    End Function

End Class
