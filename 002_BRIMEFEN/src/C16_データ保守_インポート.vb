' Imports exported data from a source folder into the destination tree named by Import先_Path,
' whose segments after the root are product, assembly and category, and also offers an old-format
' import through 旧Import設定. 新Import設定 drives a run in a fixed order: it reads the source level
' from index.txt, resolves the destination and validates it against each selected source entry,
' then loads the file list from FileDataPath.txt. It next builds rename records, prompting where
' the name checks report a clash, and runs a check pass through Check_File before an import pass
' through C16_データ保守_共通. The per-level 準備 routines narrow the shared file and type-code lists to
' what one entry needs, and the Flg_Check routines skip entries whose rename was declined.
' Import_Directryname and Import先_Path must be set before either entry point is called, and a
' one-segment import into the root also copies the sample .xls files and the _user結果csv_ folder
' into the new user folder.
Imports System.IO
Public Class C16_データ保守_インポート
    ''' <summary>
    ''' Source folder of the exported data. index.txt is appended to it with no separator, so for
    ''' that file the value must already end in a backslash. FileDataPath.txt is joined with its own
    ''' separator, and UserFolderImport adds one only when it is missing.
    ''' </summary>
    Public Import_Directryname As String
    ''' <summary>
    ''' Destination path, split on backslashes wherever it is read. Segment 0 is the root and
    ''' segments 1, 2 and 3 name the product, assembly and category. The default holds only the root
    ''' segment, and a one-segment import copies sample files and the _user結果csv_ folder only when
    ''' the path equals exactly this value.
    ''' </summary>
    Public Import先_Path As String = "JEMAIデ－タ"
    ''' <summary>
    ''' Supplies the product and assembly number lookups, the name clash checks used by the renaming
    ''' routines, and the two-part error message of the check pass.
    ''' </summary>
    Public データ検索 As New C16_データ保守_インポート_検索
    ''' <summary>
    ''' Does the actual copy in the import pass of 新Import設定 and the whole old-format import of
    ''' 旧Import設定.
    ''' </summary>
    Public C16_データ保守_共通 As New C16_データ保守_インポート共通
    ''' <summary>
    ''' Validates each entry's selected files during the check pass. An empty string result means
    ''' the entry passed.
    ''' </summary>
    Public Check_File As New C16_データ保守_インポート_チェック

#Region "新Import処理"
    ''' <summary>
    ''' Runs one import from Import_Directryname into Import先_Path and returns False when a
    ''' validation fails or nothing is imported. Import元List holds the checked source items as
    ''' backslash paths relative to the source level, so the segment count of an item is its depth.
    ''' Order matters: the level read from index.txt steers every later step, and the rename records
    ''' are built before both passes, which consume them in entry order. The check pass runs over
    ''' every entry before the import pass starts.
    ''' </summary>
    Public Function 新Import設定(ByVal Import元List As ArrayList, ByRef Parent As F16_データ保守) As Boolean
        Dim Import_Path As String
        Dim Import_w_str() As String
        Dim Import_Name As String
        Dim Import_カテゴリ As String
        ' Paths and their type codes for the current entry, kept index-aligned so that position i
        ' of Ind_FileList and TextNoList describes the same file. The 準備 routines fill them per
        ' entry, and the Flg_Check routines may replace their contents with a filtered copy.
        Dim Ind_FileList As New ArrayList   'Indexファイル名'
        Dim Text_Path As String
        Dim TextNoList As New ArrayList()  '/利用してるインデックス'
        Ind_FileList = New ArrayList
        Dim Copy_Count As Integer
        Dim wait_frm As WaitDialog2
        Dim ImportList As New ArrayList
        Dim OldImportList As New ArrayList
        wait_frm = New WaitDialog2
        Dim Imp_Flg As Boolean = True
        Dim Import_Check_File() As String
        Dim Import_Pass_w_Str() As String
        Dim Import_Data_Check() As String
        Dim Check_Import_Data As Integer
        Dim Pattern As Integer
        Dim File_NuMber As Integer
        Dim Import_Start As Integer

        ' Import_Start comes from the first field of index.txt. Values 1, 2 and 3 choose the
        ' product, assembly or category routines for renaming, preparation and filtering, and any
        ' other value matches none of the branches below.
        If Import先階層Data(Import_Start) = False Then Return False

        ' Product, assembly and category are assigned only for segments the destination path
        ' actually has, so the ones it lacks stay Nothing. The hierarchy check below relies on
        ' those Nothing values.
        If Not Import先設定(製品:=Import_Name, 部組:=Import_Path, Import先配列:=Import_w_str, カテゴリ:=Import_カテゴリ, Import元List:=Import元List) Then
            Return False
        End If
        ' Fails on the first entry whose depth does not fit the destination. With Import_Start 1,
        ' for example, a two-segment entry needs a product but no assembly in the destination, and
        ' a four-segment entry needs a category.
        If Not Import先階層チェック(Import元List,
                               Import_Name,
                               Import_Path,
                               Import_カテゴリ,
                               Import_Start) Then
            Return False
        End If
        ' All entries must share one depth, and sheet entries must belong to the destination
        ' category.
        If Not Importデータ入力階層チェック(Import元List, Import_Start, Import_カテゴリ) Then
            Return False
        End If

        ' For a product source with a destination below the product level, all entries must come
        ' from one assembly.
        If Not 製品_部組複数チェック(Import_Start, Import元List) Then Return False


        ' Each line of FileDataPath.txt is read as 'code,path'. Field 0 goes to ImportList and
        ' field 1 to OldImportList at the same index, and the two are later passed as NoDataList
        ' and DataList. A line without a comma throws when field 1 is read.
        Text_Path = Import_Directryname & "\FileDataPath.txt"
        Dim st As StreamReader
        st = New StreamReader(Text_Path, System.Text.Encoding.Default)
        Dim st_line As String
        Dim st_Text As String
        While st.Peek > -1
            st_line = st.ReadLine()
            st_Text = st_line
            Import_Data_Check = st_Text.Split(CChar(","))
            ImportList.Add(Import_Data_Check(0))
            OldImportList.Add(Import_Data_Check(1))
        End While
        st.Close()
        ' An empty FileDataPath.txt stops the run before the wait dialog is shown.
        If ImportList.Count = 0 Then
            EMsg.Eco_MsgBox_Cri("このファイルにはインポートするデータがありません。")
            Return False
        End If
        Dim Import_w_data As String
        Dim Start_Name_A As New ArrayList
        Dim Import_Data_w_str As String
        ' Builds Start_Name_A in entry order before either pass, and the name checks may prompt
        ' the user here. Both passes read the records back in the same order through the cursor
        ' Check_Import_Data. Adding, dropping or reordering a record here therefore shifts the
        ' records that every later entry is matched with.
        For Each Import_w_data In Import元List
            Import_Pass_w_Str = Import_w_data.Split(CChar("\"))
            If Import_Start = 1 Then
                Start_製品_名称変更(w_str:=Import_Pass_w_Str,
                                Name_A:=Start_Name_A)
            ElseIf Import_Start = 2 Then
                Start_部組_名称変更(w_str:=Import_Pass_w_Str,
                                Name_A:=Start_Name_A)
            ElseIf Import_Start = 3 Then
                Start_カテゴリ_名称変更(w_str:=Import_Pass_w_Str,
                                Name_A:=Start_Name_A)
            End If
            ' A one-segment entry takes every file of the source in preparation, so no later entry
            ' needs its own record.
            If Import_Pass_w_Str.Length = 1 Then Exit For
        Next


        wait_frm.Text = "インポート実行中"
        wait_frm.表示.Text = "指定フォルダ内のCSV形式ファイルのデータを確認中．．．"
        wait_frm.Show()
        ' DoEvents lets the wait dialog paint before the passes run on the UI thread.
        System.Windows.Forms.Application.DoEvents()

#Region "チェック用インポート"
        ' Check pass. Each entry is prepared and filtered exactly as in the import pass and then
        ' handed to Check_File. The first error message ends the run with False before any entry
        ' reaches the import routine.
        Check_Import_Data = 0
        For Each Import_Data_w_str In Import元List
            If Not Import元List Is Nothing Then
                Import_Data_Check = Import_Data_w_str.Split(CChar("\"))
                If Import_Start = 1 Then
                    製品データCsv_Import準備(Import_w_str:=Import_Data_Check,
                                     DataList:=OldImportList,
                                     NoDataList:=ImportList,
                                     Ind_FileList:=Ind_FileList,
                                     TextNoList:=TextNoList,
                                     カテゴリ名称:=Import_カテゴリ)
                ElseIf Import_Start = 2 Then
                    部組DataCsv_Import準備(Import_w_str:=Import_Data_Check,
                                      DataList:=OldImportList,
                                      NoDataList:=ImportList,
                                      Ind_FileList:=Ind_FileList,
                                      TextNoList:=TextNoList,
                                      カテゴリ名称:=Import_カテゴリ)
                ElseIf Import_Start = 3 Then
                    カテゴリData_Import準備(Import_w_str:=Import_Data_Check,
                                       DataList:=OldImportList,
                                       NoDataList:=ImportList,
                                       Ind_FileList:=Ind_FileList,
                                       TextNoList:=TextNoList,
                                       カテゴリ名称:=Import_カテゴリ)
                End If
            Else
                wait_frm.Hide()
                wait_frm.Dispose()
                System.Windows.Forms.Application.DoEvents()
                Parent.Activate()
                EMsg.Eco_MsgBox_Cri("インポート元データのコンボボックスにチェックして下さい。")

                Return Imp_Flg
            End If
            ' An entry for which preparation leaves exactly one file is skipped in this pass and
            ' in the import pass, and it is counted in neither Pattern nor File_NuMber.
            If Ind_FileList.Count = 1 Then
            Else
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                ' Entries whose rename record was declined, or whose filtered list holds only the
                ' fixed leading files, are not passed to Check_File.
                If Name_変更_Flg_Check(Import_Start,
                                    Import_Pass_w_Str,
                                    Start_Name_A,
                                    Ind_FileList,
                                    TextNoList,
                                    Check_Import_Data) = True Then
                    Dim w_err_fn As String
                    ' The result is empty on success. A value with one '*', such as 'a*b', splits
                    ' into two parts for データ検索.Msg_Error. Any other value is placed into the
                    ' missing-CSV message, and the run stops.
                    w_err_fn = Check_File.データ_Import_選択(Import_Directryname,
                                                      Import_w_str,
                                                      Import_Start,
                                                      Ind_FileList,
                                                      TextNoList)
                    If w_err_fn <> "" Then
                        wait_frm.Hide()
                        wait_frm.Dispose()
                        System.Windows.Forms.Application.DoEvents()
                        Parent.Activate()
                        Import_Check_File = w_err_fn.Split(CChar("*"))
                        If Import_Check_File.Length = 2 Then
                            wait_frm.Hide()
                            wait_frm.Dispose()
                            System.Windows.Forms.Application.DoEvents()
                            Parent.Activate()
                            データ検索.Msg_Error(Import_Check_File(0), Import_Check_File(1))
                            Imp_Flg = False
                            Return Imp_Flg
                        End If
                        wait_frm.Hide()
                        wait_frm.Dispose()
                        System.Windows.Forms.Application.DoEvents()
                        Parent.Activate()
                        EMsg.Eco_MsgBox_Cri(w_err_fn & "に当てはまるcsv形式のファイルがありません。" & vbCr &
                                         "処理を中止いたします。")
                        Imp_Flg = False
                        Return Imp_Flg
                    End If
                End If
                ' A one-segment entry covers the whole source, so the pass ends after it.
                If Import_Data_Check.Length = 1 Then Exit For
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            End If
        Next

#End Region

        ' Resets the cursor and the lists so that the import pass starts from the same state as
        ' the check pass. Without the reset, the cursor would continue past the records the check
        ' pass already read.
        Check_Import_Data = 0
        Copy_Count = 0
        Ind_FileList.Clear()
        TextNoList.Clear()

#Region "インポート用処理"
        wait_frm.表示.Text = "指定フォルダ内のCSV形式ファイルのデータを反映中．．．"
        System.Windows.Forms.Application.DoEvents()
        ' Import pass: the same preparation and filtering as above, then the copy through
        ' C16_データ保守_共通. Every entry reaching this point has passed the check pass, because any
        ' check failure has already returned.
        For Each Import_Data_w_str In Import元List
            If Not Import元List Is Nothing Then
                If Import_Start = 1 Then
                    Import_Data_Check = Import_Data_w_str.Split(CChar("\"))
                    製品データCsv_Import準備(Import_w_str:=Import_Data_Check,
                                     DataList:=OldImportList,
                                     NoDataList:=ImportList,
                                     Ind_FileList:=Ind_FileList,
                                     TextNoList:=TextNoList,
                                     カテゴリ名称:=Import_カテゴリ)
                ElseIf Import_Start = 2 Then
                    Import_Data_Check = Import_Data_w_str.Split(CChar("\"))
                    部組DataCsv_Import準備(Import_w_str:=Import_Data_Check,
                                      DataList:=OldImportList,
                                      NoDataList:=ImportList,
                                      Ind_FileList:=Ind_FileList,
                                      TextNoList:=TextNoList,
                                      カテゴリ名称:=Import_カテゴリ)
                ElseIf Import_Start = 3 Then
                    Import_Data_Check = Import_Data_w_str.Split(CChar("\"))
                    カテゴリData_Import準備(Import_w_str:=Import_Data_Check,
                                       DataList:=OldImportList,
                                       NoDataList:=ImportList,
                                       Ind_FileList:=Ind_FileList,
                                       TextNoList:=TextNoList,
                                       カテゴリ名称:=Import_カテゴリ)

                End If
            Else
                wait_frm.Hide()
                wait_frm.Dispose()
                System.Windows.Forms.Application.DoEvents()
                Parent.Activate()
                EMsg.Eco_MsgBox_Cri("インポート元データをチェックしてください。")
                Return Imp_Flg
            End If
            If Ind_FileList.Count = 1 Then
            Else
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                If Name_変更_Flg_Check(Import_Start,
                                    Import_Pass_w_Str,
                                    Start_Name_A,
                                    Ind_FileList,
                                    TextNoList,
                                    Check_Import_Data) Then
                    ' An accepted entry is copied and counted in Pattern. Start_Name_A supplies
                    ' the new names, and Copy_Count travels with the call.
                    C16_データ保守_共通.データ_Import_選択(Import_Directryname,
                                                     Import_w_str,
                                                     Import_Start,
                                                     Ind_FileList,
                                                     TextNoList,
                                                     Start_Name_A,
                                                     Copy_Count)
                    Pattern += 1

                Else
                    ' A declined entry still advances Copy_Count and is counted in File_NuMber for
                    ' the summary.
                    Copy_Count += 1
                    File_NuMber += 1
                End If
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                ' On a one-segment entry the run ends after this item. Templates and user files
                ' are copied only for a root-level destination whose rename was not declined, and
                ' they use the first record's new name.
                If Import_Data_Check.Length = 1 Then
                    If Import先_Path = "JEMAIデ－タ" AndAlso Start_Name_A(0).Flg Then
                        Pattern_File_Copy(CStr(Start_Name_A(0).NewName))
                        UserFolderImport(Import_Directryname, Start_Name_A(0).NewName)
                    End If
                    Exit For
                End If
            End If
        Next
        ' The dialog is closed and the parent activated before the summary, so the message box
        ' appears over the parent form.
        wait_frm.Hide()
        wait_frm.Dispose()
        System.Windows.Forms.Application.DoEvents()
        Parent.Activate()

        ' Example: three entries with one rename declined give File_NuMber 1 and Pattern 2, so the
        ' last branch reports 2 items and the run returns True. If every entry is declined, or
        ' nothing is accepted or declined, the run returns False.
        If File_NuMber <> 0 And Pattern = 0 Then
            EMsg.Eco_MsgBox_Inf("インポート処理が失敗しました。")
            Return False
        ElseIf File_NuMber = 0 And Pattern = 1 Then
            EMsg.Eco_MsgBox_Inf("１件のインポート処理に成功しました。")
        ElseIf File_NuMber = 0 And Pattern = 0 Then
            EMsg.Eco_MsgBox_Cri("インポートできるデータがありませんでした。")
            Return False
        Else
            EMsg.Eco_MsgBox_Inf(CStr(Pattern) & "項目のインポートに成功しました。")
        End If

#End Region
        Return Imp_Flg
    End Function

    ''' <summary>
    ''' Compares the selected destination with each source entry's depth and stops at the first
    ''' mismatch, showing a message. The names come from Import先設定 and are Nothing where the
    ''' destination is too shallow. The branches list, per source level, which of product, assembly
    ''' and category must be present or absent for entries of each depth. Depths not listed for a
    ''' level pass.
    ''' </summary>
    Private Function Import先階層チェック(ByVal Import元List As ArrayList,
                               ByVal 製品名称 As String,
                               ByVal 部組名称 As String,
                               ByVal カテゴリ名称 As String,
                               ByVal Import元Start As Integer) As Boolean
        Dim Import_Data As String
        Dim Gaisella As Boolean
        Dim Import_Pass_w_Str() As String

        Gaisella = True


        For Each Import_Data In Import元List    'Import元
            Import_Pass_w_Str = Import_Data.Split(CChar("\"))    'Import元のカテゴリ名
            If Import元Start = 1 Then
                If Import_Pass_w_Str.Length = 1 Then
                    ' A Nothing string equals "" in a VB comparison. A product-level entry
                    ' therefore passes only while no product is selected in the destination.
                    If 製品名称 = "" Then Continue For
                    EMsg.Eco_MsgBox_Cri(Import_Pass_w_Str(0) & "をインポートするには[JEMAIデータ]を選択してください。")
                    Gaisella = False
                    Exit For
                ElseIf Import_Pass_w_Str.Length = 2 Then
                    ' An assembly entry needs a destination product and no assembly.
                    If 製品名称 Is Nothing Or Not 部組名称 Is Nothing Then
                        EMsg.Eco_MsgBox_Cri("部組データをインポートする場合は、インポート先の製品名称を選択してください。")
                        Gaisella = False
                        Exit For
                    End If
                ElseIf Import_Pass_w_Str.Length = 3 Then
                    ' A category entry needs product and assembly, but no category.
                    If 製品名称 Is Nothing Or 部組名称 Is Nothing Or Not カテゴリ名称 Is Nothing Then
                        EMsg.Eco_MsgBox_Cri("カテゴリデータをインポートする場合は、部組名称を選択してください。")
                        Gaisella = False
                        Exit For
                    End If
                ElseIf Import_Pass_w_Str.Length = 4 Then
                    ' A sheet entry needs all three names, so the destination must reach category
                    ' depth.
                    If 製品名称 Is Nothing = True Or 部組名称 Is Nothing = True Or カテゴリ名称 Is Nothing = True Then
                        EMsg.Eco_MsgBox_Cri("シートデータをインポートする場合は、インポート元と同じカテゴリを選択してください。")
                        Gaisella = False
                        Exit For
                    End If
                End If
            ElseIf Import元Start = 2 Then
                ' For an assembly source every depth moves up by one: one segment is an assembly,
                ' two segments are a category and three segments are a sheet.
                If Import_Pass_w_Str.Length = 1 Then
                    If 製品名称 Is Nothing Or Not 部組名称 Is Nothing Then
                        EMsg.Eco_MsgBox_Cri("部組データをインポートする場合は、インポート先の製品名称を選択してください。")
                        Gaisella = False
                        Exit For
                    End If
                ElseIf Import_Pass_w_Str.Length = 2 Then
                    If 製品名称 Is Nothing Or 部組名称 Is Nothing Then
                        EMsg.Eco_MsgBox_Cri("カテゴリをインポートする場合は、同じカテゴリをチェックしてください。")
                        Gaisella = False
                        Exit For
                    End If
                ElseIf Import_Pass_w_Str.Length = 3 Then
                    If 製品名称 Is Nothing = True Or 部組名称 Is Nothing = True Or カテゴリ名称 Is Nothing = True Then
                        EMsg.Eco_MsgBox_Cri("シートデータをインポートする場合は、インポート元と同じカテゴリを選択してください。")
                        Gaisella = False
                        Exit For
                    End If
                End If
            ElseIf Import元Start = 3 Then
                ' For a category source, one segment is a category and two segments are a sheet.
                If Import_Pass_w_Str.Length = 1 Then
                    If 製品名称 Is Nothing Or 部組名称 Is Nothing Or Not カテゴリ名称 Is Nothing Then
                        EMsg.Eco_MsgBox_Cri("カテゴリデータをインポートする場合は、部組名称を選択してください。")
                        Gaisella = False
                        Exit For
                    End If
                ElseIf Import_Pass_w_Str.Length = 2 Then
                    If 製品名称 Is Nothing = True Or 部組名称 Is Nothing = True Or カテゴリ名称 Is Nothing = True Then
                        EMsg.Eco_MsgBox_Cri("シートデータをインポートする場合は、インポート元と同じカテゴリを選択してください。")
                        Gaisella = False
                        Exit For
                    End If
                End If
            End If
        Next Import_Data
        ' True unless some entry failed one of the branches above.
        Return Gaisella
    End Function

#Region "Import処理"
    ''' <summary>
    ''' Checks that all selected entries have the same depth and that sheet entries belong to the
    ''' destination category. Sheet entries from another category are counted and reported together
    ''' after the loop, which then returns False. A one-segment entry ends the loop at once and
    ''' leaves only that count to decide.
    ''' </summary>
    Private Function Importデータ入力階層チェック(ByVal Import元List As ArrayList, ByVal Import元Start As Integer, ByVal カテゴリ名称 As String) As Boolean
        Dim Import_Pass_w_Str() As String
        Dim Import_Data As String
        Dim w_Start As Integer
        Dim OK_So_Import_Name As String
        Dim Gaisella As Boolean = True
        Dim So_Import_Check As Integer = 0
        For Each Import_Data In Import元List
            Import_Pass_w_Str = Import_Data.Split(CChar("\"))
            If Import元Start = 1 Then
                ' w_Start stays 0 until an entry sets it, so the first accepted entry's depth
                ' becomes the required depth. For example, entries of 3, 3 and 2 segments fail on
                ' the third.
                If w_Start = 0 Or Import_Pass_w_Str.Length = w_Start Then
                    If Import_Pass_w_Str.Length = 1 Then
                        Exit For
                    ElseIf Import_Pass_w_Str.Length = 2 Then
                        w_Start = Import_Pass_w_Str.Length
                    ElseIf Import_Pass_w_Str.Length = 3 Then
                        w_Start = Import_Pass_w_Str.Length
                    ElseIf Import_Pass_w_Str.Length = 4 Then
                        ' For a product source a sheet entry is product, assembly, category and
                        ' sheet, so segment 2 is its category. A mismatching entry is counted and
                        ' does not set w_Start.
                        If Import_Pass_w_Str(2) = カテゴリ名称 Then
                            w_Start = Import_Pass_w_Str.Length
                        Else
                            So_Import_Check += 1
                            OK_So_Import_Name = "シート"
                        End If
                    End If
                Else
                    EMsg.Eco_MsgBox_Cri("インポート元の、選択した項目の階層を統一してください。")
                    Gaisella = False
                    Return Gaisella
                End If
            ElseIf Import元Start = 2 Then
                If w_Start = 0 Or Import_Pass_w_Str.Length = w_Start Then
                    If Import_Pass_w_Str.Length = 1 Then
                        Exit For
                    ElseIf Import_Pass_w_Str.Length = 2 Then
                        w_Start = Import_Pass_w_Str.Length
                    ElseIf Import_Pass_w_Str.Length = 3 Then
                        ' For an assembly source the category of a sheet entry is segment 1.
                        If Import_Pass_w_Str(1) = カテゴリ名称 Then
                            w_Start = Import_Pass_w_Str.Length
                        Else
                            So_Import_Check += 1
                            OK_So_Import_Name = "シート"
                        End If
                    End If
                Else
                    EMsg.Eco_MsgBox_Cri("インポート元の、選択した項目の階層を統一してください。")
                    Gaisella = False
                    Return Gaisella
                End If
            ElseIf Import元Start = 3 Then
                ' For a category source the depth is not compared. A two-segment sheet entry must
                ' sit in the destination category, or the check fails immediately with the
                ' category named.
                If Import_Pass_w_Str.Length = 1 Then
                    Exit For
                ElseIf Import_Pass_w_Str.Length = 2 Then
                    If Import_Pass_w_Str(0) = カテゴリ名称 Then
                        w_Start = Import_Pass_w_Str.Length
                    Else
                        EMsg.Eco_MsgBox_Cri("このシートは、カテゴリ[" & Import_Pass_w_Str(0) & "] 専用のシートです。" & vbCr &
                                         "インポート先を変更してください。")
                        Gaisella = False
                        Return Gaisella
                    End If
                End If
            Else
                EMsg.Eco_MsgBox_Cri("インポート元の、選択した項目の階層を統一してください。")
                Gaisella = False
                Return Gaisella
            End If
        Next
        ' OK_So_Import_Name is assigned only together with the counter, so the message always has
        ' a word to show.
        If So_Import_Check <> 0 Then
            EMsg.Eco_MsgBox_Inf("インポートできない" & OK_So_Import_Name & "が含まれています。" & vbCr &
                             OK_So_Import_Name & "のチェックをはずして下さい。")
            Return False
        End If
        Return Gaisella
    End Function

    ''' <summary>
    ''' Splits Import先_Path into the ByRef array and fills product, assembly and category from the
    ''' non-empty segments after the root, skipping empty ones. Names the path is too short for are
    ''' left unassigned, so a caller that passes Nothing keeps Nothing. Returns False with a message
    ''' when Import元List is empty or no destination is set.
    ''' </summary>
    Private Function Import先設定(ByRef 製品 As String,
                                  ByRef 部組 As String,
                                  ByRef Import先配列() As String,
                                  ByRef カテゴリ As String,
                                  ByVal Import元List As ArrayList) As Boolean
        Dim id As Integer
        Dim tmpDir As String
        Dim Gaisella As Boolean = True
        If Import元List.Count = 0 Then
            EMsg.Eco_MsgBox_Cri("インポート元を選択してください。")
            Return False
        End If
        Dim Import元pass() As String = Split(CStr(Import元List(0)), "\")
        If Not Import先_Path Is Nothing Then
            Import先配列 = Import先_Path.Split(CChar("\"))
        ElseIf Import先_Path Is Nothing Then
            EMsg.Eco_MsgBox_Cri("インポート先を指定してください。")
            Return False
        End If
        id = 0
        ' id counts only non-empty segments. For 'root\P\A', for example, the product is P, the
        ' assembly is A and the category is left unassigned.
        For Each tmpDir In Import先配列
            If tmpDir <> "" Then
                If id = 1 Then
                    製品 = tmpDir
                ElseIf id = 2 Then
                    部組 = tmpDir
                ElseIf id = 3 Then
                    カテゴリ = tmpDir
                End If
                id += 1
            End If
        Next
        Return Gaisella
    End Function

    ''' <summary>
    ''' Reads the first line of index.txt as 'level,path' and hands the level back through
    ''' データ元Start. The destination depth is mapped to a local level: 3 segments give 1, 4 give 2, 5
    ''' or 6 give 3, and Nothing gives 1. When that local level is 1, the source level must be 1 or
    ''' 2. Returns False with a message when index.txt is missing.
    ''' </summary>
    Private Function Import先階層Data(ByRef データ元Start As Integer) As Boolean
        Dim Index_Path As String
        Dim Import_start As Integer
        Dim Import_First_w_str() As String
        Dim Import_Name() As String
        Dim Import_w_str() As String
        Dim Gaisella As Boolean = True

        Import_First_w_str = Split(Import先_Path, "\")

#Region "Workingパス階層"
        ' Depths not listed leave the local level at 0, which skips the source-level test below.
        If Not Import先_Path Is Nothing Then
            If Import_First_w_str.Length = 3 Then
                Import_start = 1
            ElseIf Import_First_w_str.Length = 4 Then
                Import_start = 2
            ElseIf Import_First_w_str.Length = 5 Then
                Import_start = 3
            ElseIf Import_First_w_str.Length = 6 Then
                Import_start = 3
            End If
        Else
            Import_start = 1
        End If
#End Region

#Region "Index.txtパス階層"
        Dim sr As StreamReader
        Dim sr_line As String
        ' No separator is inserted, so Import_Directryname must end in a backslash.
        Index_Path = Import_Directryname & "index.txt"
        If File.Exists(Index_Path) Then
            '読み込むファイルが存在しているとき'
            sr = New StreamReader(Index_Path, System.Text.Encoding.Default)
            ' An empty index.txt leaves the line Nothing, and the Split below then throws. A
            ' non-numeric first field makes CInt throw.
            sr_line = sr.ReadLine()
            sr.Close()
            Import_Name = sr_line.Split(CChar(","))
            データ元Start = CInt(Import_Name(0))
            Import_w_str = Split(Import_Name(1), "\")

            ' データ元Start has already been set at this point, so the caller's value changes even
            ' when the function then returns False. The local level assigned below is not passed
            ' back.
            If Import_start = 1 Then
                'インポート元の階層とインポート先のフォルダ階層との照合'
                If CDbl(Import_Name(0)) = 2 Then
                    Import_start = 2
                ElseIf CDbl(Import_Name(0)) = 1 Then
                Else
                    EMsg.Eco_MsgBox_Cri("このデータは製品としてインポートすることができません。")
                    Return False
                End If
            End If
        Else
            EMsg.Eco_MsgBox_Cri("インポートするファイルを選択してください。")
            Return False
        End If
#End Region
        Return Gaisella
    End Function

    ''' <summary>
    ''' Performs the same index.txt test as Import先階層Data, but the level to compare comes from the
    ''' caller through 階層No. A source level of 2 is written back into 階層No when 階層No was 1.
    ''' </summary>
    Private Function 階層チェック(ByRef 階層No As Integer,
                                ByRef データ元Start As Integer) As Boolean
        Dim Index_Path As String
        Dim sr As StreamReader
        Dim sr_line As String
        Dim Import_Name() As String
        Dim Import_w_str() As String
        Dim Gaisella As Boolean = True

        Index_Path = Import_Directryname & "index.txt"
        If File.Exists(Index_Path) Then
            '読み込むファイルが存在しているとき'
            sr = New StreamReader(Index_Path, System.Text.Encoding.Default)
            sr_line = sr.ReadLine()
            sr.Close()
            Import_Name = sr_line.Split(CChar(","))
            データ元Start = CInt(Import_Name(0))
            Import_w_str = Split(Import_Name(1), "\")
            If 階層No = 1 Then
                'インポート元の階層とインポート先のフォルダ階層との照合'
                If CDbl(Import_Name(0)) = 2 Then
                    階層No = 2
                ElseIf CDbl(Import_Name(0)) = 1 Then
                Else
                    EMsg.Eco_MsgBox_Cri("このデータは製品としてインポートすることができません。")
                    Return False
                End If
            End If
        Else
            EMsg.Eco_MsgBox_Cri("インポートするファイルを選択してください。")
            Return False
        End If
        Return Gaisella
    End Function

    ''' <summary>
    ''' Maps the five category names to codes 1 to 5 for the old-format import. The function has no
    ''' declared type, so an unknown name returns Nothing, which becomes 0 when assigned to an
    ''' Integer.
    ''' </summary>
    Private Function FLG設定(ByVal カテゴリ名称 As String)
        If カテゴリ名称 = "製品用" Then
            Return 1
        ElseIf カテゴリ名称 = "製造サイト用" Then
            Return 2
        ElseIf カテゴリ名称 = "ステージ-物流" Then
            Return 3
        ElseIf カテゴリ名称 = "ステージ-使用" Then
            Return 4
        ElseIf カテゴリ名称 = "ステージ-廃棄" Then
            Return 5
        End If
    End Function

    ''' <summary>
    ''' Sends the entry to the Flg_Check routine for its source level and returns False when the
    ''' entry is to be skipped. Every level other than 1 and 2 takes the category routine. Name_C is
    ''' the shared cursor into the rename records, and the file lists may come back filtered.
    ''' </summary>
    Private Function Name_変更_Flg_Check(ByVal Import元Start As Integer,
                                ByVal w_str() As String,
                                ByVal Name_A As ArrayList,
                                ByRef Ind_FileList As ArrayList,
                                ByRef TextNoList As ArrayList,
                                ByRef Name_C As Integer) As Boolean
        Dim rtn As Boolean
        rtn = True
        If Import元Start = 1 Then
            If Start_製品_Flg_Check(w_str:=w_str,
                                Name_A:=Name_A,
                                Ind_FileList:=Ind_FileList,
                                TextNoList:=TextNoList,
                                Name_C:=Name_C) = False Then Return False
        ElseIf Import元Start = 2 Then
            If Start_部組_Flg_Check(w_str:=w_str,
                                Name_A:=Name_A,
                                Ind_FileList:=Ind_FileList,
                                TextNoList:=TextNoList,
                                Name_C:=Name_C) = False Then Return False
        Else
            If Start_カテゴリ_Flg_Check(w_str:=w_str,
                                   Name_A:=Name_A,
                                   Ind_FileList:=Ind_FileList,
                                   TextNoList:=TextNoList,
                                   Name_C:=Name_C) = False Then Return False
        End If
        Return rtn
    End Function

    ''' <summary>
    ''' Decides whether one entry of a product source is imported. A product entry uses record 0,
    ''' while assembly and sheet entries take the record at Name_C and advance it, matching the one
    ''' record per entry that Start_製品_名称変更 added. A three-segment category entry has one record per
    ''' sheet instead: it keeps the fixed files plus the files of accepted sheets and leaves the
    ''' cursor unchanged.
    ''' </summary>
    Private Function Start_製品_Flg_Check(ByVal w_str() As String,
                                ByVal Name_A As ArrayList,
                                ByRef Ind_FileList As ArrayList,
                                ByRef TextNoList As ArrayList,
                                ByRef Name_C As Integer) As Boolean
        Dim My_data As C16_インポート_変更Date
        Dim cnt As Integer
        Dim Ind_FileList_s As New ArrayList
        Dim TextNoList_s As New ArrayList
        Dim i As Integer
        Dim rtn As Boolean = True
        ' A one-segment entry always reads record 0 and does not move the cursor.
        If w_str.Length = 1 Then
            My_data = CType(Name_A(0), C16_インポート_変更Date)
            If My_data.Flg = False Then
                Return False
            End If
        ElseIf w_str.Length = 2 Then
            My_data = CType(Name_A(Name_C), C16_インポート_変更Date)
            Name_C += 1
            If My_data.Flg = False Then
                Return False
            End If
        ElseIf w_str.Length = 3 Then
            Dim Import_w_Str() As String
            cnt = 0
            Dim My_deta_s As C16_インポート_変更Date
            For Each My_deta_s In Name_A
                ' The first two files are kept once, and only if the first has type code 0.
                If (TextNoList(0) = 0) And cnt = 0 Then
                    cnt = 1
                    Ind_FileList_s.Add(Ind_FileList(0))
                    TextNoList_s.Add(TextNoList(0))
                    Ind_FileList_s.Add(Ind_FileList(1))
                    TextNoList_s.Add(TextNoList(1))
                End If
                ' Filtering starts at index 2, after the two type-0 files kept above.
                For i = 2 To TextNoList.Count - 1
                    If My_deta_s.Flg = False Then
                        Exit For
                    End If
                    ' Example: for 'a\b\c\Sheet1_01.csv', segment 3 is 'Sheet1_01.csv', the part
                    ' before the dot is 'Sheet1_01', and its first '_' field 'Sheet1' is compared
                    ' with _HZ of the record's old name. A path with fewer than four segments
                    ' throws here.
                    Import_w_Str = Split(CStr(Ind_FileList(i)), "\")
                    Import_w_Str = Import_w_Str(3).Split(CChar("."))
                    Import_w_Str = Split(Import_w_Str(0), "_")
                    If _HZ(My_deta_s.OldName) = Import_w_Str(0) Then
                        Ind_FileList_s.Add(Ind_FileList(i))
                        TextNoList_s.Add(TextNoList(i))
                    End If
                Next i
            Next My_deta_s
            ' A count of 2 means no accepted sheet matched any file, so the entry is skipped.
            If Ind_FileList_s.Count = 2 Then
                Return False
            End If
            ' The caller's lists are cleared and refilled in place, so the following check or
            ' import step sees only the filtered files.
            Ind_FileList.Clear()
            TextNoList.Clear()
            Ind_FileList.AddRange(Ind_FileList_s.ToArray)
            TextNoList.AddRange(TextNoList_s.ToArray)
        Else
            ' Sheet entries take the next record, in the same order as they were added.
            My_data = CType(Name_A(Name_C), C16_インポート_変更Date)
            Name_C += 1
            If My_data.Flg = False Then
                Return False
            End If
        End If
        Return rtn
    End Function
    ''' <summary>
    ''' Makes the same decision for an assembly source, with depths moved up by one level. A
    ''' one-segment entry uses record 0, a two-segment category entry filters files by sheet name,
    ''' and deeper entries take the record at Name_C.
    ''' </summary>
    Private Function Start_部組_Flg_Check(ByVal w_str() As String,
                                ByVal Name_A As ArrayList,
                                ByRef Ind_FileList As ArrayList,
                                ByRef TextNoList As ArrayList,
                                ByRef Name_C As Integer) As Boolean
        Dim My_data As C16_インポート_変更Date
        Dim cnt As Integer
        Dim Ind_FileList_s As New ArrayList
        Dim TextNoList_s As New ArrayList
        Dim i As Integer
        Dim rtn As Boolean = True
        If w_str.Length = 1 Then
            My_data = CType(Name_A(0), C16_インポート_変更Date)
            If My_data.Flg = False Then
                Return False
            End If
        ElseIf w_str.Length = 2 Then
            cnt = 0
            Dim My_deta_s As C16_インポート_変更Date
            Dim Import_w_Str() As String
            For Each My_deta_s In Name_A
                If (TextNoList(0) = 0) And cnt = 0 Then
                    cnt = 1
                    Ind_FileList_s.Add(Ind_FileList(0))
                    TextNoList_s.Add(TextNoList(0))
                    Ind_FileList_s.Add(Ind_FileList(1))
                    TextNoList_s.Add(TextNoList(1))
                End If
                ' For an assembly source the file name is the third path segment. The two type-0
                ' files come first, so the loop starts at 2.
                For i = 2 To TextNoList.Count - 1
                    If My_deta_s.Flg = False Then
                        Exit For
                    End If
                    Import_w_Str = Split(CStr(Ind_FileList(i)), "\")
                    Import_w_Str = Import_w_Str(2).Split(CChar("."))
                    Import_w_Str = Split(Import_w_Str(0), "_")
                    If _HZ(My_deta_s.OldName) = Import_w_Str(0) Then
                        Ind_FileList_s.Add(Ind_FileList(i))
                        TextNoList_s.Add(TextNoList(i))
                    End If
                Next i
            Next My_deta_s
            ' Only the two fixed files remain, so no accepted sheet has a file and the entry is
            ' skipped.
            If Ind_FileList_s.Count = 2 Then
                Return False
            End If
            Ind_FileList.Clear()
            TextNoList.Clear()
            Ind_FileList.AddRange(Ind_FileList_s.ToArray)
            TextNoList.AddRange(TextNoList_s.ToArray)
        Else
            ' A sheet entry consumes the next record and advances the shared cursor.
            My_data = CType(Name_A(Name_C), C16_インポート_変更Date)
            Name_C += 1
            If My_data.Flg = False Then
                Return False
            End If
        End If
        Return rtn
    End Function
    ''' <summary>
    ''' For a category source a one-segment entry is the category itself. Its files are filtered by
    ''' sheet name as in the other routines, but the name comes from path segment 1 and the scan
    ''' starts at index 1. A two-segment sheet entry takes the record at Name_C.
    ''' </summary>
    Private Function Start_カテゴリ_Flg_Check(ByVal w_str() As String,
                                ByVal Name_A As ArrayList,
                                ByRef Ind_FileList As ArrayList,
                                ByRef TextNoList As ArrayList,
                                ByRef Name_C As Integer) As Boolean
        Dim My_data As C16_インポート_変更Date
        Dim cnt As Integer
        Dim Ind_FileList_s As New ArrayList
        Dim TextNoList_s As New ArrayList
        Dim i As Integer
        Dim rtn As Boolean = True
        'カテゴリの名称'
        If w_str.Length = 1 Then

            cnt = 0
            Dim My_deta_s As C16_インポート_変更Date
            Dim Import_w_Str() As String
            For Each My_deta_s In Name_A
                If (TextNoList(0) = 0) And cnt = 0 Then
                    cnt = 1
                    Ind_FileList_s.Add(Ind_FileList(0))
                    TextNoList_s.Add(TextNoList(0))
                    Ind_FileList_s.Add(Ind_FileList(1))
                    TextNoList_s.Add(TextNoList(1))
                End If
                For i = 1 To TextNoList.Count - 1
                    If My_deta_s.Flg = False Then
                        Exit For
                    End If
                    ' Example: for 'c\Sheet1_01.csv', segment 1 gives 'Sheet1_01' and then
                    ' 'Sheet1', which is compared with _HZ of the record's old name.
                    Import_w_Str = Split(CStr(Ind_FileList(i)), "\")
                    Import_w_Str = Import_w_Str(1).Split(CChar("."))
                    Import_w_Str = Split(Import_w_Str(0), "_")
                    If _HZ(My_deta_s.OldName) = Import_w_Str(0) Then
                        Ind_FileList_s.Add(Ind_FileList(i))
                        TextNoList_s.Add(TextNoList(i))
                    End If
                Next i
            Next My_deta_s
            ' The threshold here is one kept file, not two as in the product and assembly
            ' routines.
            If Ind_FileList_s.Count = 1 Then
                Return False
            End If
            Ind_FileList.Clear()
            TextNoList.Clear()
            Ind_FileList.AddRange(Ind_FileList_s.ToArray)
            TextNoList.AddRange(TextNoList_s.ToArray)
        Else
            My_data = CType(Name_A(Name_C), C16_インポート_変更Date)
            Name_C += 1
            If My_data.Flg = False Then
                Return False
            End If
        End If
        Return rtn
    End Function

    ''' <summary>
    ''' Adds rename records for one entry of a product source. Flg is False when the user cleared
    ''' the name in a prompt, which later makes the Flg_Check routines skip the entry. A product is
    ''' checked on its own, an assembly under the destination product number, and a category expands
    ''' into one record per sheet. A sheet is recorded only when its category equals the destination
    ''' category.
    ''' </summary>
    Private Sub Start_製品_名称変更(ByVal w_str() As String,
                                ByRef Name_A As ArrayList)
        Dim Data_Name As String
        Dim My_data As New C16_インポート_変更Date
        Dim Start_Import_Pass_w_str() As String
        Dim 製品_No As Integer
        Dim 部組_No As Integer
        Start_Import_Pass_w_str = CStr(Me.Import先_Path).Split(CChar("\"))
        If w_str.Length = 1 Then
            Data_Name = 製品名称チェック(DataName:=w_str(0))
            ' An empty result means the user declined, so the record keeps the old name as its new
            ' name.
            If Data_Name = "" Then
                My_data.OldName = w_str(0)
                My_data.NewName = w_str(0)
                My_data.Flg = False
            Else
                My_data.OldName = w_str(0)
                My_data.NewName = Data_Name
                My_data.Flg = True
            End If
            Name_A.Add(My_data)
        ElseIf w_str.Length = 2 Then
            ' The product number comes from destination segment 1, which the hierarchy check
            ' requires for assembly entries.
            Data_Name = 部組名称チェック(製品_No:=データ検索.製品_No_取得(Start_Import_Pass_w_str(1)),
                                DataName:=w_str(1),
                                Name_A:=Name_A)
            If Data_Name = "" Then
                My_data.OldName = w_str(1)
                My_data.NewName = w_str(1)
                My_data.Flg = False
            Else
                My_data.OldName = w_str(1)
                My_data.NewName = Data_Name
                My_data.Flg = True
            End If
            Name_A.Add(My_data)
        ElseIf w_str.Length = 3 Then
            カテゴリ_シート_判定(w_str,
                         Name_A)
        ElseIf Start_Import_Pass_w_str(3) = w_str(2) Then
            製品_No = データ検索.製品_No_取得(Start_Import_Pass_w_str(1))
            部組_No = データ検索.部組_No_取得(CStr(製品_No),
                                  Start_Import_Pass_w_str(2))
            ' Reaching this branch needs destination segment 3, which the hierarchy check
            ' guarantees for sheet entries by requiring a category. The category name is passed in
            ' the form produced by カテゴリ_名称変更.
            Data_Name = シート名称チェック(製品_No:=製品_No,
                                部組_No:=部組_No,
                                DataName:=w_str(3),
                                カテゴリ名:=カテゴリ_名称変更(Start_Import_Pass_w_str(3)),
                                NaMe_A:=Name_A)
            If Data_Name = "" Then
                ' カテゴリFlg marks records created for sheets.
                My_data.カテゴリFlg = True
                My_data.OldName = w_str(3)
                My_data.NewName = w_str(3)
                My_data.Flg = False
            Else
                My_data.カテゴリFlg = True
                My_data.OldName = w_str(3)
                My_data.NewName = Data_Name
                My_data.Flg = True
            End If
            Name_A.Add(My_data)
        End If
    End Sub
    ''' <summary>
    ''' Same as the product-source routine with depths moved up by one. One segment is an assembly
    ''' checked under the destination product, two segments are a category expanded into sheet
    ''' records, and three segments are a sheet recorded only in the matching destination category.
    ''' </summary>
    Private Sub Start_部組_名称変更(ByVal w_str() As String,
                                ByRef Name_A As ArrayList)
        Dim Data_Name As String
        Dim My_data As New C16_インポート_変更Date
        Dim Start_Import_Pass_w_str() As String
        Dim 製品_No As Integer
        Dim 部組_No As Integer
        Start_Import_Pass_w_str = CStr(Me.Import先_Path).Split(CChar("\"))
        If w_str.Length = 1 Then
            Data_Name = 部組名称チェック(製品_No:=データ検索.製品_No_取得(Start_Import_Pass_w_str(1)),
                                   DataName:=w_str(0),
                                   Name_A:=Name_A)
            If Data_Name = "" Then
                My_data.OldName = w_str(0)
                My_data.NewName = w_str(0)
                My_data.Flg = False
            Else
                My_data.OldName = w_str(0)
                My_data.NewName = Data_Name
                My_data.Flg = True
            End If
            Name_A.Add(My_data)
        ElseIf w_str.Length = 2 Then
            カテゴリ_シート_判定(w_str,
                         Name_A)
        ElseIf Start_Import_Pass_w_str(3) = w_str(1) Then
            製品_No = データ検索.製品_No_取得(Start_Import_Pass_w_str(1))
            部組_No = データ検索.部組_No_取得(CStr(製品_No),
                                  Start_Import_Pass_w_str(2))
            ' Here the sheet is w_str(2), because an assembly-source sheet path has one segment
            ' fewer.
            Data_Name = シート名称チェック(製品_No:=製品_No,
                                部組_No:=部組_No,
                                DataName:=w_str(2),
                                カテゴリ名:=カテゴリ_名称変更(Start_Import_Pass_w_str(3)),
                                NaMe_A:=Name_A)
            If Data_Name = "" Then
                My_data.カテゴリFlg = True
                My_data.OldName = w_str(2)
                My_data.NewName = w_str(2)
                My_data.Flg = False
            Else
                My_data.カテゴリFlg = True
                My_data.OldName = w_str(2)
                My_data.NewName = Data_Name
                My_data.Flg = True
            End If
            Name_A.Add(My_data)
        End If
    End Sub
    ''' <summary>
    ''' Builds rename records for a category source. A one-segment entry is expanded through
    ''' index.txt: each four-segment listed path whose segment 2 is this category adds a record for
    ''' its sheet, checked under the destination product and assembly. A two-segment sheet entry is
    ''' recorded only when its category equals the destination category.
    ''' </summary>
    Private Sub Start_カテゴリ_名称変更(ByVal w_str() As String,
                                  ByRef Name_A As ArrayList)
        Dim Data_Name As String
        Dim My_data As New C16_インポート_変更Date
        Dim Name_Pass As ArrayList = New ArrayList
        Dim sr As StreamReader
        Dim sr_Line As String
        Dim sr_Data() As String
        Dim Start_Import_Pass_w_str() As String
        Dim 製品_No As Integer
        Dim 部組_No As Integer
        Dim Import_Pass_w_Str() As String
        If w_str.Length = 1 Then
            ' Every line of index.txt is read, including the first one whose field 0 is the level.
            ' Only field 1, the path, is kept.
            sr = New StreamReader(Me.Import_Directryname & "index.txt", System.Text.Encoding.Default)
            While sr.Peek > -1
                sr_Line = sr.ReadLine()
                Dim sr_Text As String
                sr_Text = sr_Line
                sr_Data = sr_Text.Split(CChar(","))
                Name_Pass.Add(sr_Data(1))
            End While
            sr.Close()
            Dim Pass As String
            For Each Pass In Name_Pass
                Import_Pass_w_Str = Pass.Split(CChar("\"))
                If Import_Pass_w_Str.Length = 4 Then
                    ' w_str has a single element here, so its last element is the category itself.
                    If Import_Pass_w_Str(2) <> w_str(w_str.Length - 1) Then
                        Continue For
                    Else
                        My_data = New C16_インポート_変更Date
                        Start_Import_Pass_w_str = CStr(Me.Import先_Path).Split(CChar("\"))
                        製品_No = データ検索.製品_No_取得(Start_Import_Pass_w_str(1))
                        部組_No = データ検索.部組_No_取得(CStr(製品_No),
                                              Start_Import_Pass_w_str(2))
                        ' Each name check also compares against records already in Name_A, so
                        ' sheets added earlier in this loop take part.
                        Data_Name = シート名称チェック(製品_No:=製品_No,
                                           部組_No:=部組_No,
                                           DataName:=Import_Pass_w_Str(3),
                                           カテゴリ名:=カテゴリ_名称変更(Import_Pass_w_Str(2)),
                                           NaMe_A:=Name_A)
                        If Data_Name = "" Then
                            My_data.OldName = Import_Pass_w_Str(3)
                            My_data.NewName = Import_Pass_w_Str(3)
                            My_data.Flg = False
                        Else
                            My_data.OldName = Import_Pass_w_Str(3)
                            My_data.NewName = Data_Name
                            My_data.Flg = True
                        End If
                        Name_A.Add(My_data)
                    End If
                End If
            Next
        Else
            Start_Import_Pass_w_str = CStr(Me.Import先_Path).Split(CChar("\"))
            ' A sheet from another category adds no record, and the cursor-based checks then have
            ' no record for this entry.
            If Start_Import_Pass_w_str(3) = w_str(0) Then
                製品_No = データ検索.製品_No_取得(Start_Import_Pass_w_str(1))
                部組_No = データ検索.部組_No_取得(CStr(製品_No),
                                      Start_Import_Pass_w_str(2))
                Data_Name = シート名称チェック(製品_No:=製品_No,
                                    部組_No:=部組_No,
                                    DataName:=w_str(1),
                                    カテゴリ名:=カテゴリ_名称変更(Start_Import_Pass_w_str(3)),
                                    NaMe_A:=Name_A)
                If Data_Name = "" Then
                    My_data.カテゴリFlg = True
                    My_data.OldName = w_str(1)
                    My_data.NewName = w_str(1)
                    My_data.Flg = False
                Else
                    My_data.カテゴリFlg = True
                    My_data.OldName = w_str(1)
                    My_data.NewName = Data_Name
                    My_data.Flg = True
                End If
                Name_A.Add(My_data)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Expands a category entry into one rename record per matching sheet in index.txt. A listed
    ''' path qualifies when it has four segments, its segment 1 equals the entry's second-to-last
    ''' segment and its segment 2 equals the entry's last segment. For example, entry 'A1\製品用'
    ''' matches 'P\A1\製品用\S' and adds a record for S.
    ''' </summary>
    Private Function カテゴリ_シート_判定(ByVal w_str() As String,
                                  ByRef Name_A As ArrayList)
        Dim sr As StreamReader
        Dim sr_Line As String
        Dim sr_Data() As String
        Dim Data_Name As String
        Dim My_data As C16_インポート_変更Date
        Dim Name_Pass As ArrayList = New ArrayList
        sr = New StreamReader(Me.Import_Directryname & "index.txt", System.Text.Encoding.Default)
        While sr.Peek > -1
            sr_Line = sr.ReadLine()
            Dim sr_Text As String
            sr_Text = sr_Line
            sr_Data = sr_Text.Split(CChar(","))

            Name_Pass.Add(sr_Data(1))
        End While
        sr.Close()
        Dim Import_Pass_w_Str() As String
        Dim Pass As String
        Dim Import_w_Str() As String
        Dim 製品_No As Integer
        Dim 部組_No As Integer
        For Each Pass In Name_Pass
            Import_Pass_w_Str = Pass.Split(CChar("\"))
            If Import_Pass_w_Str.Length = 4 Then
                ' The indices count from the end, so the same routine serves the three-segment
                ' entries of a product source and the two-segment entries of an assembly source.
                If Import_Pass_w_Str(1) <> w_str(w_str.Length - 2) Then
                Else
                    If Import_Pass_w_Str(2) = w_str(w_str.Length - 1) Then
                        My_data = New C16_インポート_変更Date
                        Import_w_Str = CStr(Me.Import先_Path).Split(CChar("\"))
                        製品_No = データ検索.製品_No_取得(Import_w_Str(1))
                        部組_No = データ検索.部組_No_取得(CStr(製品_No),
                                              Import_w_Str(2))
                        ' Both the destination numbers and the category come from the listed
                        ' path's context. A new name already given in this run leads to another
                        ' prompt.
                        Data_Name = シート名称チェック(製品_No:=製品_No,
                                           部組_No:=部組_No,
                                           DataName:=Import_Pass_w_Str(3),
                                           カテゴリ名:=カテゴリ_名称変更(Import_Pass_w_Str(2)),
                                           NaMe_A:=Name_A)
                        If Data_Name = "" Then
                            My_data.カテゴリFlg = True
                            My_data.OldName = Import_Pass_w_Str(3)
                            My_data.NewName = Import_Pass_w_Str(3)
                            My_data.Flg = False
                        Else
                            My_data.カテゴリFlg = True
                            My_data.OldName = Import_Pass_w_Str(3)
                            My_data.NewName = Data_Name
                            My_data.Flg = True
                        End If
                        Name_A.Add(My_data)
                    End If
                End If
            End If
        Next

    End Function
    ''' <summary>
    ''' Converts a category name into the form the sheet name check expects. '製品用' is unchanged,
    ''' '製造サイト用' loses its first two characters to give 'サイト用', and every other name loses its first
    ''' five characters, so 'ステージ-物流' gives '物流'. A name shorter than five characters makes
    ''' Substring throw.
    ''' </summary>
    Private Function カテゴリ_名称変更(ByVal カテゴリ名 As String) As String
        If カテゴリ名 = "製品用" Then
            '「製品用」をインポートする場合
            Return カテゴリ名
        ElseIf カテゴリ名 = "製造サイト用" Then
            Return カテゴリ名.Substring(2)
        Else
            Return カテゴリ名.Substring(5)
        End If
    End Function

    ''' <summary>
    ''' For a product source with a destination below product level, requires every entry to name
    ''' the same assembly in segment 1, and stops at the first difference with a message.
    ''' </summary>
    Private Function 製品_部組複数チェック(ByVal Import元Start As Integer, ByVal Import元List As ArrayList) As Boolean
        Dim Import_Pass_w_str() As String
        Dim Import_Pass As String
        Dim 部組 As String
        Dim Gaisella As Boolean = True
        If Import元Start = 1 Then
            Import_Pass_w_str = CStr(Me.Import先_Path).Split(CChar("\"))
            If Import_Pass_w_str.Length > 3 Then
                For Each Import_Pass In Import元List
                    Import_Pass_w_str = Import_Pass.Split(CChar("\"))
                    ' 部組 starts as Nothing, which equals "" here, so the first entry sets it and
                    ' every later entry must match it. Entries 'P\A\x' and 'P\B\y', for example,
                    ' fail on the second.
                    If Import_Pass_w_str(1) = 部組 Or 部組 = "" Then
                        '部組名一致 or 部組名無
                        部組 = Import_Pass_w_str(1)
                    Else
                        EMsg.Eco_MsgBox_Cri("名称の違う部組のデータをインポートすることは出来ません。" & vbCr &
                                           "部組を分けてインポートしてください。")
                        Gaisella = False
                        Exit For
                    End If
                Next
            End If
        End If
        Return Gaisella
    End Function

    ''' <summary>
    ''' Returns DataName unchanged when 製品_Name_Check reports no clash. Otherwise it prompts with
    ''' the current name as the default until the check passes. An empty or blank answer returns "",
    ''' which the caller records as declined.
    ''' </summary>
    Private Function 製品名称チェック(ByVal DataName As String) As String
        Dim W_name As String
        Dim Resit_Msg As String
        W_name = DataName
        Resit_Msg = "インポートする製品名称(" & W_name & ")は既に使用されています。" & vbCrLf &
                      "製品名称を入力してください。"
        Do
            If データ検索.製品_Name_Check(W_name) = True Then
                W_name = EMsg.InputBox(Resit_Msg, W_name, EMsg.Msg_Title)
                ' Trim means an answer of spaces alone also counts as declining.
                If W_name.Trim = "" Then
                    Return ""
                End If
                Resit_Msg = "入力したシート名称(" & W_name & ")は既に使用されています。" & vbCrLf &
                    "製品名称を入力してください。"
            Else
                Exit Do
            End If
        Loop
        Return W_name
    End Function
    ''' <summary>
    ''' Works like 製品名称チェック, but the name is checked under 製品_No first and then against the NewName
    ''' of every record already in Name_A, so two entries in one run cannot receive the same new
    ''' name. In the second prompt only an exact empty string counts as declining.
    ''' </summary>
    Private Function 部組名称チェック(ByVal 製品_No As Integer,
                              ByVal DataName As String,
                              ByVal Name_A As ArrayList) As String
        Dim i As Integer
        Dim Name_Flg As Boolean = True
        Dim W_name As String
        Dim Resit_Msg As String
        W_name = DataName
        Resit_Msg = "インポートする部組名称(" & W_name & ")は既に使用されています。" & vbCrLf &
                      "部組名称を入力してください。"
        Do
            If データ検索.部組_Name_Check(W_name, 製品_No) = True Then
                W_name = EMsg.InputBox(Resit_Msg, W_name, EMsg.Msg_Title)
                If W_name.Trim = "" Then
                    Return ""
                End If
                Resit_Msg = "入力したシート名称(" & W_name & ")は既に使用されています。" & vbCrLf &
                        "部組名称を入力してください。"
            Else
                ' Name_Flg ends as False if any record already uses the name and True if none
                ' does, and that decides whether the loop can stop.
                For i = 0 To Name_A.Count - 1
                    If Name_A(i).NewName = W_name Then
                        Name_Flg = False
                        Exit For
                    Else
                        Name_Flg = True
                    End If
                Next i
                If Name_Flg = True Then
                    Exit Do
                Else
                    W_name = EMsg.InputBox(Resit_Msg, W_name, EMsg.Msg_Title)
                    If W_name = "" Then
                        Return ""
                    End If
                End If
            End If
        Loop
        Return W_name
    End Function

    ''' <summary>
    ''' Makes the same two-stage check for a sheet. The lookup takes the assembly number as a
    ''' string, the product number and the converted category name, and the records of this run are
    ''' then compared.
    ''' </summary>
    Private Function シート名称チェック(ByVal 製品_No As Integer,
                               ByVal 部組_No As Integer,
                               ByVal DataName As String,
                               ByVal カテゴリ名 As String,
                               ByRef NaMe_A As ArrayList) As String
        Dim i As Integer
        Dim Name_Flg As Boolean = True
        Dim W_name As String
        Dim Resit_Msg As String
        W_name = DataName
        Resit_Msg = "インポートするシート名称(" & W_name & ")は既に使用されています。" & vbCrLf &
                      "シート名称を入力してください。"
        Do
            If データ検索.シート_Name_Check(CStr(部組_No),
                          製品_No,
                          W_name,
                          カテゴリ名) = True Then
                W_name = EMsg.InputBox(Resit_Msg, W_name, EMsg.Msg_Title)
                If W_name.Trim = "" Then
                    Return ""
                End If
                Resit_Msg = "入力したシート名称(" & W_name & ")は既に使用されています。" & vbCrLf &
                        "シート名称を入力してください。"
            Else
                For i = 0 To NaMe_A.Count - 1
                    If NaMe_A(i).NewName = W_name Then
                        Name_Flg = False
                        Exit For
                    Else
                        Name_Flg = True
                    End If
                Next i
                If Name_Flg = True Then
                    Exit Do
                Else
                    W_name = EMsg.InputBox(Resit_Msg, W_name, EMsg.Msg_Title)
                    If W_name = "" Then
                        Return ""
                    End If
                End If
            End If
        Loop
        Return W_name
    End Function
#End Region
#End Region

#Region "旧Import処理"
    ''' <summary>
    ''' Imports old-format data into a category of Import先_Path. Segments 1, 2 and 3 are taken as
    ''' product, assembly and category by position, without skipping empty segments as Import先設定
    ''' does. A missing category or ステージ-リサイクル is refused. Otherwise the code from FLG設定 is sent
    ''' with the source folder and the selection string to 旧Import_処理, whose result chooses the
    ''' message and the return value.
    ''' </summary>
    Public Function 旧Import設定(ByVal 旧データList_ans As String) As Boolean
        Dim tmpDir As String
        Dim FLG_w As Integer
        Dim Import_ary() As String
        Dim Gaisella As Boolean = True
        Import_ary = Split(Import先_Path, "\")

        Dim 作業カウント As Integer = 0
        Dim w_製品名称 As String
        Dim w_部組名称 As String
        Dim w_カテゴリ As String
        For Each tmpDir In Import_ary
            If 作業カウント = 1 Then
                w_製品名称 = tmpDir
            ElseIf 作業カウント = 2 Then
                w_部組名称 = tmpDir
            ElseIf 作業カウント = 3 Then
                w_カテゴリ = tmpDir
            End If
            作業カウント += 1
        Next
        ' An unset category is Nothing, which equals "" in this comparison.
        If w_カテゴリ = "" Then
            EMsg.Eco_MsgBox_Inf("インポート先にカテゴリを選択してください。")
            Return False
        ElseIf w_カテゴリ = "ステージ-リサイクル" Then
            EMsg.Eco_MsgBox_Inf("ステージ-リサイクルには旧システムのデータをインポートすることは出来ません。" & vbCr &
                             "インポート先をもう一度選択してください。")
            Return False
        End If
        ' Only the five names known to FLG設定 give a non-zero code.
        FLG_w = FLG設定(w_カテゴリ)
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        If C16_データ保守_共通.旧Import_処理(Import_Directryname,
                                       旧データList_ans,
                                       w_製品名称,
                                       w_部組名称,
                                       FLG_w) = False Then
            Cursor.Current = System.Windows.Forms.Cursors.Default
            EMsg.Eco_MsgBox_Inf("インポート処理が失敗しました。")
            Return False
        Else
            EMsg.Eco_MsgBox_Inf("インポート処理が正常終了しました。")
        End If
        Return Gaisella
    End Function
#End Region

#Region "インポート準備"


    ''' <summary>
    ''' Selects, from the FileDataPath.txt list, the files that one entry of a product source needs,
    ''' adding paths and codes in file order. Entries deeper than one segment clear both lists first
    ''' and take every code 0 file. A one-segment entry appends every file without clearing.
    ''' </summary>
    Private Function 製品データCsv_Import準備(ByRef Import_w_str() As String,
                                ByVal DataList As ArrayList,
                                ByVal NoDataList As ArrayList,
                                ByRef Ind_FileList As ArrayList,
                                ByRef TextNoList As ArrayList,
                                ByVal カテゴリ名称 As String) As Boolean

        Dim Max_File_Num As Integer
        Dim i As Integer
        Dim Import_Data_w_str() As String
        Dim t_Ind As Integer
        Dim Add_Count As Integer
        Dim tmp As String
        Dim N_tmp As String
        Dim Gaisella As Boolean
        If Import_w_str.Length = 1 Then
            Ind_FileList.AddRange(DataList.ToArray)
            TextNoList.AddRange(NoDataList.ToArray)
        ElseIf Import_w_str.Length = 2 Then
            Ind_FileList.Clear()
            TextNoList.Clear()
            For i = 0 To NoDataList.Count - 1
                '適用できるデータにINDEXを付ける'
                If NoDataList(i) = 0 Then
                    Ind_FileList.Add(DataList(i))
                    TextNoList.Add(NoDataList(i))
                End If
                'カテゴリデータ'
                If NoDataList(i) = 2 Or NoDataList(i) = 3 Then
                    Import_Data_w_str = Split(CStr(DataList(i)), "\")
                    Import_Data_w_str = Split(Import_Data_w_str(1), "_")
                    ' The second "_" field of the second path segment, minus its last two
                    ' characters, must equal the assembly name as _HZ writes it in the export.
                    ' For example, "x_AssyA01" gives "AssyA". A field shorter than two
                    ' characters throws an exception.
                    tmp = Import_Data_w_str(1).Substring(0, Import_Data_w_str(1).Length - 2)
                    If tmp = _HZ(Import_w_str(1)) Then
                        Ind_FileList.Add(DataList(i))
                        TextNoList.Add(NoDataList(i))
                    End If
                End If
            Next

        ElseIf Import_w_str.Length = 3 Then
            Ind_FileList.Clear()
            TextNoList.Clear()
            For i = 0 To NoDataList.Count - 1
                '適用できるデータにINDEXを付ける'
                If NoDataList(i) = 0 Then
                    Ind_FileList.Add(DataList(i))
                    TextNoList.Add(NoDataList(i))
                End If
                'カテゴリデータ'
                If NoDataList(i) = 3 Then
                    ' A category entry takes code 3 files of the same assembly whose path segment
                    ' 2, split on '_', has the entry's category as field 2. For example, segment
                    ' 'x_y_製品用' matches category 製品用.
                    Import_Data_w_str = Split(CStr(DataList(i)), "\")
                    Import_Data_w_str = Split(Import_Data_w_str(1), "_")
                    tmp = Import_Data_w_str(1).Substring(0, Import_Data_w_str(1).Length - 2)
                    If tmp = _HZ(Import_w_str(1)) Then
                        Import_Data_w_str = Split(CStr(DataList(i)), "\")
                        Import_Data_w_str = Split(Import_Data_w_str(2), "_")
                        If Import_w_str(2) = Import_Data_w_str(2) Then
                            Ind_FileList.Add(DataList(i))
                            TextNoList.Add(NoDataList(i))
                        End If
                    End If
                End If
            Next
        ElseIf Import_w_str.Length = 4 Then
            Ind_FileList.Clear()
            TextNoList.Clear()
            ' A sheet entry takes at most 6 files in the 製品用 and 製造サイト用 categories and at most 2
            ' in any other.
            If カテゴリ名称 = "製品用" Or カテゴリ名称 = "製造サイト用" Then
                Max_File_Num = 6
            Else
                Max_File_Num = 2
            End If
            For i = 0 To NoDataList.Count - 1
                '適用できるデータにINDEXを付ける'
                If NoDataList(i) = 0 Then
                    Ind_FileList.Add(DataList(i))
                    TextNoList.Add(NoDataList(i))
                End If
                'カテゴリデータ'
                If NoDataList(i) = 3 Then
                    ' Candidates are code 3 files whose path segment 2 has the destination
                    ' category as field 2. The file name is segment 3 with '.csv' removed; a name
                    ' without '.csv' gives IndexOf -1, and Remove then throws.
                    Import_Data_w_str = Split(CStr(DataList(i)), "\")
                    Import_Data_w_str = Split(Import_Data_w_str(2), "_")
                    If カテゴリ名称 = Import_Data_w_str(2) Then
                        Import_Data_w_str = Split(CStr(DataList(i)), "\")
                        t_Ind = Import_Data_w_str(3).IndexOf(".csv")
                        N_tmp = Import_Data_w_str(3).Remove(t_Ind, 4)
                        ' The cap is tested before the match, so the scan ends at the first
                        ' category file seen after the limit is reached. Code 0 files listed after
                        ' that point are not collected either.
                        If Max_File_Num = Add_Count Then
                            Exit For
                        End If
                        ' A file is kept when _HZ of the sheet name equals its name or the first
                        ' kept name. For example, a sheet whose _HZ form is 'S' keeps 'S.csv', and
                        ' tmp then holds 'S'.
                        If _HZ(Import_w_str(3)) = tmp Or _HZ(Import_w_str(3)) = N_tmp Then
                            Ind_FileList.Add(DataList(i))
                            TextNoList.Add(NoDataList(i))
                            If Add_Count = 0 Then tmp = N_tmp
                            Add_Count += 1
                        End If
                    End If
                End If
            Next
        End If
        Return Gaisella
    End Function

    ''' <summary>
    ''' Selects files for an assembly source, one level shallower than the product routine. One
    ''' segment takes every file. Two segments (a category) take code 0 files and code 3 files whose
    ''' path segment 1 has the category as field 2. Three segments (a sheet) apply the capped name
    ''' match, with the file name taken from segment 2.
    ''' </summary>
    Private Sub 部組DataCsv_Import準備(ByRef Import_w_str() As String,
                                ByVal DataList As ArrayList,
                                ByVal NoDataList As ArrayList,
                                ByRef Ind_FileList As ArrayList,
                                ByRef TextNoList As ArrayList,
                                ByVal カテゴリ名称 As String)
        'デフォルトで部組(共通を除くすべてのデータ)を選択したとき'
        Dim Max_File_Num As Integer
        Dim i As Integer
        Dim Import_Data_w_str() As String
        Dim t_Ind As Integer
        Dim Add_Count As Integer
        Dim tmp As String
        Dim N_tmp As String
        If Import_w_str.Length = 1 Then
            Ind_FileList.AddRange(DataList.ToArray)
            TextNoList.AddRange(NoDataList.ToArray)
        ElseIf Import_w_str.Length = 2 Then
            '選択した部組の中身のデータの取得'
            Ind_FileList.Clear()
            TextNoList.Clear()
            For i = 0 To NoDataList.Count - 1
                '適用できるデータにINDEXを付ける'
                If NoDataList(i) = 0 Then
                    Ind_FileList.Add(DataList(i))
                    TextNoList.Add(NoDataList(i))
                End If
                If NoDataList(i) = 3 Then
                    Import_Data_w_str = Split(CStr(DataList(i)), "\")
                    Import_Data_w_str = Split(Import_Data_w_str(1), "_")
                    ' Field 2 of path segment 1, split on '_', must equal the entry's category.
                    If Import_w_str(1) = Import_Data_w_str(2) Then
                        Ind_FileList.Add(DataList(i))
                        TextNoList.Add(NoDataList(i))
                    End If
                End If
            Next
        ElseIf Import_w_str.Length = 3 Then
            Ind_FileList.Clear()
            TextNoList.Clear()
            If カテゴリ名称 = "製品用" Or カテゴリ名称 = "製造サイト用" Then
                Max_File_Num = 6
            Else
                Max_File_Num = 2
            End If
            For i = 0 To NoDataList.Count - 1
                '適用できるデータにINDEXを付ける'
                If NoDataList(i) = 0 Then
                    Ind_FileList.Add(DataList(i))
                    TextNoList.Add(NoDataList(i))
                End If
                If NoDataList(i) = 3 Then
                    ' This test compares the destination category with the entry's own category,
                    ' so it gives the same answer for every file of the entry. A mismatch leaves
                    ' only the code 0 files.
                    If カテゴリ名称 = Import_w_str(1) Then
                        Import_Data_w_str = Split(CStr(DataList(i)), "\")
                        t_Ind = Import_Data_w_str(2).IndexOf(".csv")
                        N_tmp = Import_Data_w_str(2).Remove(t_Ind, 4)
                        If Max_File_Num = Add_Count Then
                            Exit For
                        End If
                        ' The name match works as in the product routine, where tmp holds the
                        ' first kept name and the cap is checked before the match.
                        If _HZ(Import_w_str(2)) = tmp Or _HZ(Import_w_str(2)) = N_tmp Then
                            Ind_FileList.Add(DataList(i))
                            TextNoList.Add(NoDataList(i))
                            If Add_Count = 0 Then tmp = N_tmp
                            Add_Count += 1
                        End If
                    End If
                End If
            Next
        End If
    End Sub

    'カテゴリが選択されている場合'
    Private Sub カテゴリData_Import準備(ByRef Import_w_str() As String,
                                ByVal DataList As ArrayList,
                                ByVal NoDataList As ArrayList,
                                ByRef Ind_FileList As ArrayList,
                                ByRef TextNoList As ArrayList,
                                ByVal カテゴリ名称 As String)
        ' Selects files for a category source. One segment takes every file. A two-segment sheet
        ' entry keeps at most two code 0 files, counted by the local Name_C, plus code 3 files
        ' whose name matches, capped at 6 in 製品用 and 製造サイト用 and at 2 in any other category.
        Dim Max_File_Num As Integer
        Dim i As Integer
        Dim Import_Data_w_str() As String
        Dim t_Ind As Integer
        Dim Add_Count As Integer
        Dim tmp As String
        Dim N_tmp As String
        Dim Name_C As Integer = 0
        If Import_w_str.Length = 1 Then
            'デフォルトで全てを選択した時'
            Ind_FileList.AddRange(DataList.ToArray)
            TextNoList.AddRange(NoDataList.ToArray)
        ElseIf Import_w_str.Length = 2 Then
            Ind_FileList.Clear()
            TextNoList.Clear()
            If カテゴリ名称 = "製品用" Then
                Max_File_Num = 6
            ElseIf カテゴリ名称 = "製造サイト用" Then
                Max_File_Num = 6
            Else
                Max_File_Num = 2
            End If
            Name_C = 0
            For i = 0 To NoDataList.Count - 1
                ' The cap is checked at the top of each iteration. Once it is reached, no further
                ' file of either code is collected.
                If Add_Count = Max_File_Num Then
                    Exit For
                End If
                '適用できるデータにINDEXを付ける'
                '製品データカテゴリ'
                If NoDataList(i) = 0 Then
                    If Name_C < 2 Then
                        Ind_FileList.Add(DataList(i))
                        TextNoList.Add(NoDataList(i))
                        Name_C += 1
                    End If
                End If
                If NoDataList(i) = 3 Then
                    ' The category test compares the destination with the entry's category
                    ' w_str(0). The file name is path segment 1 without '.csv'.
                    If カテゴリ名称 = Import_w_str(0) Then
                        Import_Data_w_str = Split(CStr(DataList(i)), "\")
                        t_Ind = Import_Data_w_str(1).IndexOf(".csv")
                        N_tmp = Import_Data_w_str(1).Remove(t_Ind, 4)
                        If _HZ(Import_w_str(1)) = tmp Or _HZ(Import_w_str(1)) = N_tmp Then
                            Ind_FileList.Add(DataList(i))
                            TextNoList.Add(NoDataList(i))
                            If Add_Count = 0 Then tmp = N_tmp
                            Add_Count += 1
                        End If
                    End If
                End If
            Next
        End If
    End Sub

#End Region

#Region "Pattern File Copy_処理"
    ''' <summary>
    ''' Recreates the user folder for katashiki_J and fills it with the sample .xls files.
    ''' </summary>
    Public Function Pattern_File_Copy(ByVal katashiki_J As String) As Boolean
        Dim FLG_w As Short
        Dim Psss As String
        ' Any exception while deleting or creating the folder is swallowed, and the copy steps
        ' below still run.
        Try
            Psss = User_Path(katashiki_J)
            FLG_w = 16
            ' A non-empty result from the lookup with flag 16 means the folder exists. Its files
            ' are deleted first, then the folder is removed with everything under it.
            If BRIMEFEN_Dir(Psss, FLG_w) <> "" Then
                Psss = User_Path(katashiki_J) + "\" + "*"
                FLG_w = 0
                If BRIMEFEN_Dir(Psss, FLG_w) <> "" Then
                    Kill(User_Path(katashiki_J) + "\" + "*")
                    Dir(Get_Path())
                End If
                Directory.Delete(User_Path(katashiki_J), True)
            End If
            ' The folder is created again empty, so the copies below start from a folder holding
            ' only what they add.
            Directory.CreateDirectory(User_Path(katashiki_J))
        Catch ex As Exception
        End Try
        ' Each block below repeats the same test and copy for one file name from
        ' Get_Path()\..\excel\sample. A sample that is missing is skipped without a message.
        Psss = Get_Path() + "\..\excel\sample\ＰＥＡＤ日本語.xls"
        FLG_w = 0
        If BRIMEFEN_Dir(Psss, FLG_w) <> "" Then
            FileCopy(Get_Path() + "\..\excel\sample\ＰＥＡＤ日本語.xls",
                     User_Path(katashiki_J) + "\" + "ＰＥＡＤ日本語.xls")
        End If

        Psss = Get_Path() + "\..\excel\sample\ＰＥＡＤ英語.xls"
        FLG_w = 0
        If BRIMEFEN_Dir(Psss, FLG_w) <> "" Then
            FileCopy(Get_Path() + "\..\excel\sample\ＰＥＡＤ英語.xls",
                     User_Path(katashiki_J) + "\" + "ＰＥＡＤ英語.xls")
        End If

        Psss = Get_Path() + "\..\excel\sample\公開シート.xls"
        FLG_w = 0
        If BRIMEFEN_Dir(Psss, FLG_w) <> "" Then
            FileCopy(Get_Path() + "\..\excel\sample\公開シート.xls",
                     User_Path(katashiki_J) + "\" + "公開シート.xls")
        End If

        Psss = Get_Path() + "\..\excel\sample\公開シート英語版.xls"
        FLG_w = 0
        If BRIMEFEN_Dir(Psss, FLG_w) <> "" Then
            FileCopy(Get_Path() + "\..\excel\sample\公開シート英語版.xls",
                     User_Path(katashiki_J) + "\" + "公開シート英語版.xls")
        End If

        Psss = Get_Path() + "\..\excel\sample\内訳シート.xls"
        FLG_w = 0
        If BRIMEFEN_Dir(Psss, FLG_w) <> "" Then
            FileCopy(Get_Path() + "\..\excel\sample\内訳シート.xls",
                     User_Path(katashiki_J) + "\" + "内訳シート.xls")
        End If
        Psss = Get_Path() + "\..\excel\sample\製品用内訳シート.xls"
        FLG_w = 0
        If BRIMEFEN_Dir(Psss, FLG_w) <> "" Then
            FileCopy(Get_Path() + "\..\excel\sample\製品用内訳シート.xls",
                     User_Path(katashiki_J) + "\" + "製品用内訳シート.xls")
        End If

        Psss = Get_Path() + "\..\excel\sample\製造サイト用内訳シート.xls"
        FLG_w = 0
        If BRIMEFEN_Dir(Psss, FLG_w) <> "" Then
            FileCopy(Get_Path() + "\..\excel\sample\製造サイト用内訳シート.xls",
                     User_Path(katashiki_J) + "\" + "製造サイト用内訳シート.xls")
        End If

        Psss = Get_Path() + "\..\excel\sample\ステージ用内訳シート.xls"
        FLG_w = 0
        If BRIMEFEN_Dir(Psss, FLG_w) <> "" Then
            FileCopy(Get_Path() + "\..\excel\sample\ステージ用内訳シート.xls",
                     User_Path(katashiki_J) + "\" + "ステージ用内訳シート.xls")
        End If

        Psss = Get_Path() + "\..\excel\sample\ＬＣＩ計算書シート.xls"
        FLG_w = 0
        If BRIMEFEN_Dir(Psss, FLG_w) <> "" Then
            FileCopy(Get_Path() + "\..\excel\sample\ＬＣＩ計算書シート.xls",
                     User_Path(katashiki_J) + "\" + "ＬＣＩ計算書シート.xls")
        End If

        Psss = Get_Path() + "\..\excel\sample\ＬＣＩＡ計算書シート.xls"
        FLG_w = 0
        If BRIMEFEN_Dir(Psss, FLG_w) <> "" Then
            FileCopy(Get_Path() + "\..\excel\sample\ＬＣＩＡ計算書シート.xls",
                     User_Path(katashiki_J) + "\" + "ＬＣＩＡ計算書シート.xls")
        End If

        Psss = Get_Path() + "\..\excel\sample\JEMAI提出用日本語.xls"
        FLG_w = 0
        If BRIMEFEN_Dir(Psss, FLG_w) <> "" Then
            FileCopy(Get_Path() + "\..\excel\sample\JEMAI提出用日本語.xls",
                     User_Path(katashiki_J) + "\" + "JEMAI提出用日本語.xls")
        End If

        Psss = Get_Path() + "\..\excel\sample\JEMAI提出用英語.xls"
        FLG_w = 0
        If BRIMEFEN_Dir(Psss, FLG_w) <> "" Then
            FileCopy(Get_Path() + "\..\excel\sample\JEMAI提出用英語.xls",
                     User_Path(katashiki_J) + "\" + "JEMAI提出用英語.xls")
        End If

        Psss = Get_Path() + "\..\excel\sample\更新履歴管理表.xls"
        FLG_w = 0
        If BRIMEFEN_Dir(Psss, FLG_w) <> "" Then
            FileCopy(Get_Path() + "\..\excel\sample\更新履歴管理表.xls",
                     User_Path(katashiki_J) + "\" + "更新履歴管理表.xls")
        End If

        Psss = Get_Path() + "\..\excel\sample\解析グラフ.xls"
        FLG_w = 0
        If BRIMEFEN_Dir(Psss, FLG_w) <> "" Then
            FileCopy(Get_Path() + "\..\excel\sample\解析グラフ.xls",
                     User_Path(katashiki_J) + "\" + "解析グラフ.xls")
        End If

    End Function
    ''' <summary>
    ''' Copies the contents of the source's _user結果csv_ folder into the user folder of o_Name,
    ''' creating that folder when needed. Returns False without copying when the source folder does
    ''' not exist. The ByRef parameters are only read.
    ''' </summary>
    Private Function UserFolderImport(ByRef o_Path As String, ByRef o_Name As String) As Boolean
        Dim resPath As String = o_Path
        ' The separator is added only when it is missing, so Import_Directryname works here with
        ' or without a trailing backslash.
        If Not resPath.EndsWith("\") Then resPath = resPath & "\"
        resPath = resPath & "_user結果csv_"
        If Not Directory.Exists(resPath) Then Return False

        Dim copyPath As String = User_Path(o_Name)
        If Not Directory.Exists(copyPath) Then Directory.CreateDirectory(copyPath)
        DirectoryInsideFileCopy(resPath, copyPath)
        Return True

    End Function

#End Region

End Class
