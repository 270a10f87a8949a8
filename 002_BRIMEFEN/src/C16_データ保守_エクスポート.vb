' Exports product data from the database into a tree of quoted CSV files, with one folder per
' checked product, sub-assembly (部組), category or sheet. It also writes an index.txt and a
' FileDataPath.txt that list what was produced. エクスポート_項目別処理 walks each checked path, creates the
' folders and calls the per-table writers, which all use the same line layout: an output stamp, a
' table line with ROWS and COLS, a column-name line, then data rows. The writers append to the
' IndexList and FileDataList fields, so those lists must exist before any writer runs;
' エクスポート_項目別処理 recreates them for each item. TM_インベントリ and TM_サイト配分項目 are written once per checked
' item, into the first folder created for it.
Imports System.IO
Imports System.Text
Imports ADODB

Public Class C16_データ保守_エクスポート

    ''' <summary>
    ''' Query object used by every writer to fetch recordsets and the 部組 and sheet lists.
    ''' </summary>
    Public データ検索 As New C16_エクスポート_検索
    ''' <summary>
    ''' Set to the save folder of the last processed item, which is where its index.txt and
    ''' FileDataPath.txt were written.
    ''' </summary>
    Public Export_Directryname As String

    ''' <summary>
    ''' Entries of the form "code,logical path" for index.txt: 1 = product, 2 = product\部組, 3 =
    ''' product\部組\category, 4 = product\部組\category\sheet.
    ''' </summary>
    Dim IndexList As ArrayList
    ''' <summary>
    ''' Entries of the form "code,full CSV path" for every file written for the current item: 0 = TM
    ''' tables, 1 = product overview, 2 = 部組 tables, 3 = sheet tables. The code must stay one digit,
    ''' because trimming removes the input path starting at index 2.
    ''' </summary>
    Dim FileDataList As ArrayList
    ''' <summary>
    ''' Scratch list used to deduplicate lines before each of the two text files is written; it is
    ''' recreated before each use.
    ''' </summary>
    Dim 書き込みList As ArrayList
    Dim Idx As Integer
    Dim 入力Path数 As Integer

    ''' <summary>
    ''' Exports each checked entry, which is a backslash-separated path whose depth picks the scope:
    ''' 1 part = whole product, 2 = one 部組, 3 = one category of a 部組, 4 = one sheet. 入力Path is used
    ''' as a raw prefix for folder names, so it is expected to end with a backslash. The function
    ''' returns False only when an existing product folder cannot be deleted. count is only tested
    ''' for 4-part entries, where 0 merges the lines of existing text files into the new ones.
    ''' </summary>
    Public Function エクスポート_項目別処理(ByVal チェック項目list As ArrayList, ByVal 入力Path As String, ByVal count As Integer) As Boolean

        Dim 製品外_内訳外RecordSet As ADODB.Recordset
        ' Each entry carries a 部組 Name and a Value; the Value is passed on as the 部組 number for
        ' the sheet lookups.
        Dim 部組_Cate_List() As ComboDate保持
        Dim Fld_Count As Integer
        Dim 項目_No As Integer
        Dim Option_No As Integer
        ' 作成_Path is the folder being built and is changed ByRef by the helpers. 保存_Path ends as
        ' the item's save folder. 部組保存_Path holds the last 部組 folder without a trailing backslash.
        Dim 作成_Path As String
        Dim 保存_Path As String
        Dim 部組保存_Path As String
        ' Passed ByRef to every helper, so only the first folder created for an item receives the
        ' TM tables.
        Dim インベントリFlg As Boolean
        Dim チェック_Path As String

        インベントリFlg = False

        ' Upper bound for the item loop. An empty list gives -1, so nothing is written and True is
        ' returned.
        Fld_Count = チェック項目list.Count - 1

        For 項目_No = 0 To Fld_Count


            ' Example: "A\B\製品用\S1" splits into product A, 部組 B, category 製品用 and sheet S1, so
            ' MAXCount is 4; an entry with no backslash gives MAXCount 1.
            Dim DirectryNo As String() = Split(チェック項目list(項目_No), "\")
            Dim MAXCount As Integer = DirectryNo.Length

            製品外_内訳外RecordSet = データ検索.製品名称_製品分類NOデータ検索(DirectryNo(0))
            ' Option_No, read from the first field of the lookup by product name, is passed to
            ' every 部組 and sheet query below.
            Option_No = Null_Check(製品外_内訳外RecordSet.Fields(0))
            製品外_内訳外RecordSet.Close()

            入力Path数 = 入力Path.Length
            ' Both lists are recreated for each item, so each item's text files list only that
            ' item's files, plus merged lines for 4-part entries.
            IndexList = New ArrayList
            FileDataList = New ArrayList
            作成_Path = 入力Path
            インベントリFlg = False
            部組保存_Path = ""
            保存_Path = ""

            チェック_Path = ""

            ' Whole-product export: the product folder is rebuilt from scratch under 入力Path.
            ' Deeper entries write directly under 入力Path and delete nothing.
            If MAXCount < 2 Then

                作成_Path = 入力Path & _HZ(DirectryNo(0)) & "製品"

                If Directory.Exists(作成_Path) Then
                    Try
                        ' The recursive delete removes every file from an earlier export of this
                        ' product, so stale sheets do not survive. Only IOException is caught
                        ' here.
                        Directory.Delete(作成_Path, True)
                    Catch exp As IOException
                        ' The message asks the user to close open files. Returning here skips all
                        ' remaining checked items.
                        EMsg.Eco_MsgBox_Cri(exp.Message & vbCrLf & "ファイルを閉じてからエクスポートしてください。")
                        Return False
                    End Try
                End If

                Directory.CreateDirectory(作成_Path)
                保存_Path = 作成_Path

                If インベントリFlg = False Then

                    ' This is the first folder of the item, so the TM tables go here, and the flag
                    ' keeps nested 部組 and category folders from getting copies.
                    TM_インベントリ_Export(作成_Path)
                    TM_サイト用配分項目_Export(作成_Path)
                    インベントリFlg = True

                End If

                製品_Export(作成_Path, DirectryNo(0))
                作成_Path = 作成_Path & "\"
                ' Receives the path with its trailing backslash already added, so UserFolderExport
                ' does not add another one before "_user結果csv_".
                UserFolderExport(作成_Path, DirectryNo(0))
            End If

            '部組毎　組み立て
            部組_Cate_List = データ検索.製品分類NO_部組データ検索(Option_No)

            ' A Nothing result skips all 部組 work and leaves 保存_Path as it was.
            If Not 部組_Cate_List Is Nothing Then

                For 部組_list_No As Integer = 0 To 部組_Cate_List.Length - 1

                    ' Depth 1 or 2 creates 部組 folders. 部組_選択 returns the folder with a trailing
                    ' backslash in 作成_Path and without one in 部組保存_Path.
                    If MAXCount < 3 Then

                        ' For a whole product, every 部組 gets a folder inside the product folder.
                        ' 作成_Path is reset from 保存_Path each time, because the category calls
                        ' below leave it pointing inside the previous 部組.
                        If MAXCount = 1 Then
                            作成_Path = 保存_Path & "\"
                            部組_選択(作成_Path, 部組_Cate_List(部組_list_No).Name, Option_No, 部組保存_Path, DirectryNo(0), インベントリFlg)
                        Else
                            ' Depth 2 builds only the named 部組, directly under 入力Path, and that
                            ' folder becomes the item's save folder.
                            If DirectryNo(1) = 部組_Cate_List(部組_list_No).Name Then
                                部組_選択(作成_Path, 部組_Cate_List(部組_list_No).Name, Option_No, 部組保存_Path, DirectryNo(0), インベントリFlg)
                                保存_Path = 部組保存_Path
                            End If
                        End If
                    End If

                    ' Depths 1 to 3 handle categories here; depth 4 is handled separately below.
                    If MAXCount < 4 Then
                        ' Depth 1 or 2 falls to the Else branch, which exports all six categories
                        ' into the 部組 folder just made. A non-empty 部組保存_Path marks that this 部組
                        ' was built. Resetting 作成_Path to it before each call keeps the category
                        ' folders side by side instead of nesting each inside the last. Clearing
                        ' it afterwards stops later non-matching 部組 at depth 2 from being
                        ' exported.
                        If MAXCount = 3 Then
                            ' Depth 3 exports only the named category of the named 部組, directly
                            ' under 入力Path, and its folder becomes the save folder.
                            If DirectryNo(1) = 部組_Cate_List(部組_list_No).Name Then

                                ' A category name that matches no case writes nothing, and the
                                ' loop moves on to the next 部組.
                                Select Case DirectryNo(2)

                                    Case "製品用"
                                        カテゴリ_選択("製品用", 部組_Cate_List(部組_list_No).Value, 部組_Cate_List(部組_list_No).Name, 作成_Path, Option_No, DirectryNo(0), インベントリFlg)
                                        保存_Path = 作成_Path
                                        ' Exit For stops the 部組 loop after the first 部組 whose name
                                        ' matches.
                                        Exit For
                                    Case "製造サイト用"
                                        カテゴリ_選択("製造サイト用", 部組_Cate_List(部組_list_No).Value, 部組_Cate_List(部組_list_No).Name, 作成_Path, Option_No, DirectryNo(0), インベントリFlg)
                                        保存_Path = 作成_Path
                                        Exit For
                                    Case "ステージ-物流"
                                        カテゴリ_選択("ステージ-物流", 部組_Cate_List(部組_list_No).Value, 部組_Cate_List(部組_list_No).Name, 作成_Path, Option_No, DirectryNo(0), インベントリFlg)
                                        保存_Path = 作成_Path
                                        Exit For
                                    Case "ステージ-使用"
                                        カテゴリ_選択("ステージ-使用", 部組_Cate_List(部組_list_No).Value, 部組_Cate_List(部組_list_No).Name, 作成_Path, Option_No, DirectryNo(0), インベントリFlg)
                                        保存_Path = 作成_Path
                                        Exit For
                                    Case "ステージ-廃棄"
                                        カテゴリ_選択("ステージ-廃棄", 部組_Cate_List(部組_list_No).Value, 部組_Cate_List(部組_list_No).Name, 作成_Path, Option_No, DirectryNo(0), インベントリFlg)
                                        保存_Path = 作成_Path
                                        Exit For
                                    Case "ステージ-リサイクル"
                                        カテゴリ_選択("ステージ-リサイクル", 部組_Cate_List(部組_list_No).Value, 部組_Cate_List(部組_list_No).Name, 作成_Path, Option_No, DirectryNo(0), インベントリFlg)
                                        保存_Path = 作成_Path
                                        Exit For
                                End Select
                            End If
                        Else
                            '製品用を選択または部組外の場合
                            If MAXCount < 2 Or 部組保存_Path <> "" Then
                                カテゴリ_選択("製品用", 部組_Cate_List(部組_list_No).Value, 部組_Cate_List(部組_list_No).Name, 作成_Path, Option_No, DirectryNo(0), インベントリFlg)
                                作成_Path = 部組保存_Path & "\"
                                カテゴリ_選択("製造サイト用", 部組_Cate_List(部組_list_No).Value, 部組_Cate_List(部組_list_No).Name, 作成_Path, Option_No, DirectryNo(0), インベントリFlg)
                                作成_Path = 部組保存_Path & "\"
                                カテゴリ_選択("ステージ-物流", 部組_Cate_List(部組_list_No).Value, 部組_Cate_List(部組_list_No).Name, 作成_Path, Option_No, DirectryNo(0), インベントリFlg)
                                作成_Path = 部組保存_Path & "\"
                                カテゴリ_選択("ステージ-使用", 部組_Cate_List(部組_list_No).Value, 部組_Cate_List(部組_list_No).Name, 作成_Path, Option_No, DirectryNo(0), インベントリFlg)
                                作成_Path = 部組保存_Path & "\"
                                カテゴリ_選択("ステージ-廃棄", 部組_Cate_List(部組_list_No).Value, 部組_Cate_List(部組_list_No).Name, 作成_Path, Option_No, DirectryNo(0), インベントリFlg)
                                作成_Path = 部組保存_Path & "\"
                                カテゴリ_選択("ステージ-リサイクル", 部組_Cate_List(部組_list_No).Value, 部組_Cate_List(部組_list_No).Name, 作成_Path, Option_No, DirectryNo(0), インベントリFlg)
                                作成_Path = 部組保存_Path & "\"
                                部組保存_Path = ""
                            End If
                        End If
                    End If

                    ' Depth 4 exports a single sheet. Its folder is named like a category folder
                    ' but built here, directly under 入力Path.
                    If MAXCount = 4 Then

                        ' For "A\B\製品用\S1" the folder is 入力Path & _HZ(A) & "製品_" & _HZ(B) &
                        ' "部組_製品用".
                        If 部組_Cate_List(部組_list_No).Name = DirectryNo(1) Then

                            作成_Path = 作成_Path & _HZ(DirectryNo(0)) & "製品_" & _HZ(部組_Cate_List(部組_list_No).Name)
                            作成_Path = 作成_Path & "部組_" & (DirectryNo(2))
                            保存_Path = 作成_Path

                            ' CreateDirectory does nothing when the folder already exists, so
                            ' repeated single-sheet exports into the same category folder keep the
                            ' earlier sheet files; files with the same names are overwritten.
                            Directory.CreateDirectory(作成_Path)

                            '２回目以降はインベントリは作成しない

                            If インベントリFlg = False Then

                                TM_インベントリ_Export(作成_Path)
                                TM_サイト用配分項目_Export(作成_Path)
                                インベントリFlg = True
                            End If

                            シート選択_エクスポート(DirectryNo(2), 部組_Cate_List(部組_list_No).Value, 作成_Path, Option_No, DirectryNo(3), DirectryNo(0), DirectryNo(1))
                        End If

                    End If


                Next
            End If

            ' After all 部組 are processed, 保存_Path is the product, 部組, category or sheet folder,
            ' depending on depth, and both text files go there.
            Export_Directryname = 保存_Path
            部組保存_Path = 保存_Path

            チェック_Path = 部組保存_Path
            チェック_Path = チェック_Path & "\FileDataPath.txt"

            書き込みList = New ArrayList

            'FileDataPathList に入力Path を含むPath があるとき
            '製品名出力時=製品,系統出力時=製品\系統　 までトリミング　その他はそのまま
            For Each csvpath As String In FileDataList

                '02 --------- -----　トリミング
                '02,c:\todosinisuru.txt
                '00,c:\todosinaizo.csv
                '00,c:\todosinaizo.csv
                '03,c:\todosinisete.txt
                '製品 or 系統 用トリミング

                Dim Temp As String
                ' Removes 入力Path from after the two-character code. For example, with 入力Path
                ' "C:\out\" (7 characters), "3,C:\out\A製品_B部組_製品用\S1.csv" becomes
                ' "3,A製品_B部組_製品用\S1.csv". Every entry starts with 入力Path because every folder
                ' above is built from it.
                Temp = csvpath.Remove(2, 入力Path.Length())

                '00 --------- -----
                '02,todosinisuru.txt
                '00,todosinaizo.csv
                '00,todosinaizo.csv
                '03,todosinisete.txt
                'トリミング完了データ

                If 書き込みList.Contains(Temp) = False Then
                    書き込みList.Add(Temp)
                End If
            Next

            ' For a single-sheet export with count 0, the lines of an existing FileDataPath.txt
            ' are kept by adding them after this item's entries. Lines already listed are
            ' skipped.
            If MAXCount = 4 And count = 0 AndAlso File.Exists(チェック_Path) Then
                ' The file is read with the same Encoding.Default the writer below uses, so merged
                ' lines come back unchanged.
                Dim sr As StreamReader = New StreamReader(チェック_Path, System.Text.Encoding.Default)
                ' Peek returns -1 at the end of the stream, which ends the loop.
                While sr.Peek() > -1
                    Dim read = sr.ReadLine()
                    If 書き込みList.Contains(read) = False Then
                        書き込みList.Add(read)
                    End If
                End While

                sr.Close()
            End If

            Dim swa As StreamWriter
            ' Passing False overwrites the file, so the merge above is the only way earlier lines
            ' survive.
            swa = New StreamWriter(チェック_Path, False, System.Text.Encoding.Default)

            For Each write As String In 書き込みList
                swa.WriteLine(write)
            Next

            swa.Close()

            保存_Path = 部組保存_Path
            保存_Path = 保存_Path & "\index.txt"

            ' Same merge rule for index.txt, but the read lines are appended to IndexList after
            ' this run's entries and then go through the deduplication below.
            If MAXCount = 4 And count = 0 AndAlso File.Exists(保存_Path) Then

                Dim sr As StreamReader = New StreamReader(保存_Path, System.Text.Encoding.Default)
                While sr.Peek() > -1
                    Dim read = sr.ReadLine()
                    IndexList.Add(read)
                End While

                sr.Close()

            End If

            書き込みList = New ArrayList

            ' Deduplication keeps the first occurrence, so this run's entries stay in their order
            ' and merged old lines follow them.
            For Each readdata As String In IndexList
                If 書き込みList.Contains(readdata) = False Then
                    書き込みList.Add(readdata)
                End If
            Next

            Dim sw1 As StreamWriter
            sw1 = New StreamWriter(保存_Path, False, System.Text.Encoding.Default)

            For Each write As String In 書き込みList
                sw1.WriteLine(write)
            Next

            sw1.Close()

        Next

        ' Reaching this line means every item was written. Only the delete failure above returns
        ' False; other errors propagate as exceptions.
        Return True

    End Function

    ''' <summary>
    ''' Builds a category folder from 作成フォルダ (expected to end with a backslash), the product, the 部組
    ''' and the category, creates it, and exports every sheet of that category by passing an empty
    ''' sheet name. 作成フォルダ is ByRef and is left pointing at the new folder without a trailing
    ''' backslash; callers rely on this to set 保存_Path.
    ''' </summary>
    Private Sub カテゴリ_選択(ByVal カテゴリ名称 As String, ByVal 部組_list_No As Integer, ByVal 部組_list_Name As String, ByRef 作成フォルダ As String, ByVal 製品分類NO As Integer, ByVal 製品名称 As String, ByRef インベントリFlg As Boolean)
        作成フォルダ = 作成フォルダ & _HZ(製品名称) & "製品_" & _HZ(部組_list_Name)
        作成フォルダ = 作成フォルダ & "部組_" & (カテゴリ名称)
        Directory.CreateDirectory(作成フォルダ)
        ' インベントリFlg is ByRef, so setting it here also stops the caller and later calls from
        ' exporting the TM tables again for this item.
        If インベントリFlg = False Then

            TM_インベントリ_Export(作成フォルダ)
            TM_サイト用配分項目_Export(作成フォルダ)
            インベントリFlg = True
        End If

        シート選択_エクスポート(カテゴリ名称, 部組_list_No, 作成フォルダ, 製品分類NO, "", 製品名称, 部組_list_Name)
    End Sub

    ''' <summary>
    ''' Creates one 部組 folder named _HZ(product) &amp; "製品_" &amp; _HZ(部組) &amp; "部組" under
    ''' DirectoryPath, writes its two tables and records a "2," index entry. DirectoryPath_BK
    ''' receives the folder without a trailing backslash, and the caller uses it as the 部組's save
    ''' folder and reset point.
    ''' </summary>
    Private Sub 部組_選択(ByRef DirectoryPath As String, ByVal 部組_list_Name As String, ByVal 製品_NO As Integer, ByRef DirectoryPath_BK As String, ByVal 製品名称 As String, ByRef インベントリFlg As Boolean)

        DirectoryPath = DirectoryPath & _HZ(製品名称) & "製品_" & _HZ(部組_list_Name) & "部組"

        DirectoryPath_BK = DirectoryPath

        Directory.CreateDirectory(DirectoryPath)

        '２回目以降はインベントリは作成しない
        If インベントリFlg = False Then
            TM_インベントリ_Export(DirectoryPath)
            TM_サイト用配分項目_Export(DirectoryPath)
            インベントリFlg = True
        End If

        IndexList.Add("2," & 製品名称 & "\" & 部組_list_Name)

        ' Makes two passes, TT_部組管理 first and then TT_ステージ用内訳概要. 部組_Export picks its query from
        ' the table name.
        For DirectlyCount As Integer = 0 To 1 Step 1
            If DirectlyCount = 0 Then
                部組_Export(DirectoryPath, 部組_list_Name, 製品_NO, "TT_部組管理")
            Else
                部組_Export(DirectoryPath, 部組_list_Name, 製品_NO, "TT_ステージ用内訳概要")
            End If
        Next

        ' The backslash is added after BK was copied, so only DirectoryPath carries it, ready for
        ' nesting category folders.
        DirectoryPath = DirectoryPath & "\"

    End Sub

    ''' <summary>
    ''' Writes TT_製品概要.csv for one product into File_Cord and records "1," entries in both lists, so
    ''' IndexList and FileDataList must already exist. Only the row the recordset is positioned on
    ''' is written, because there is no MoveNext.
    ''' </summary>
    Public Sub 製品_Export(ByVal File_Cord As String, ByVal 形式_Name As String)

        Const 製品_TableName As String = "TT_製品概要.csv"

        Dim File_Cord2 As String = File_Cord & "\" & 製品_TableName

        IndexList.Add("1," & 形式_Name)
        FileDataList.Add("1," & File_Cord2)

        Dim SW As StreamWriter = New StreamWriter(File_Cord2, False, System.Text.Encoding.Default)

        Dim Title_Str As String
        Dim Tittle_Sen As String
        Dim Detail_Str As String
        Dim Detail_Sen As String
        Dim Rsd As ADODB.Recordset

        ' The stamp line holds the current date and time, the Windows user name and the machine
        ' name, each quoted and separated by commas.
        Title_Str = F01_Str_Double(G_Str_Double_Add("# 出力日 : " & Now)) & ","
        Title_Str = Title_Str & F01_Str_Double(G_Str_Double_Add("氏名 : " & Environment.UserName)) & ","
        Title_Str = Title_Str & F01_Str_Double(G_Str_Double_Add("PC名 : " & Environment.MachineName))

        SW.WriteLine(Title_Str)

        Const TableName As String = "TT_製品概要"

        Dim ColCord As String = ""
        Dim colCount As Integer = 0
        Dim id_csv As Integer

        ' Builds the column-name line and a backslash-joined list of field names, such as "A\B\C\"
        ' for three fields, which is later used to read the fields by name.
        For Each 項目名称 As String In SelectField(TableName)
            Tittle_Sen = Tittle_Sen + F01_Str_Double(G_Str_Double_Add(項目名称)) & ","
            ColCord = ColCord & 項目名称 + "\"
            colCount = colCount + 1
        Next

        ' The trailing backslash makes Split return one extra empty element, so COLS subtracts
        ' one: 3 fields give 4 elements and "COLS : 3".
        Dim ColCordLenth As String() = Split(ColCord, "\")
        Rsd = データ検索.製品名称_製品概要データ検索(形式_Name)

        Detail_Str = ""
        ' With no rows, a placeholder line of seven empty quoted fields, each followed by a comma,
        ' is written instead of data, whatever the column count.
        If Rsd.RecordCount = 0 Then

            Dim read(13) As String
            read(0) = F01_Str_Double("")
            read(1) = ","
            read(2) = F01_Str_Double("")
            read(3) = ","
            read(4) = F01_Str_Double("")
            read(5) = ","
            read(6) = F01_Str_Double("")
            read(7) = ","
            read(8) = F01_Str_Double("")
            read(9) = ","
            read(10) = F01_Str_Double("")
            read(11) = ","
            read(12) = F01_Str_Double("")
            read(13) = ","

            Detail_Sen = Join(read, "")

        Else

            For id_csv = 0 To colCount - 1

                ' Each value is escaped, prefixed with an apostrophe inside the quotes and
                ' followed by a comma, so the data line ends with a trailing comma.
                Detail_Sen = Detail_Sen & F01_Str_Double("'" & G_Str_Double_Add(Null_Check(Rsd.Fields(ColCordLenth(id_csv))))) & ","

            Next

        End If

        Detail_Str = ""
        ' The table line holds the table name, ROWS from RecordCount (0 in the placeholder case)
        ' and COLS from the field list.
        Detail_Str = F01_Str_Double(G_Str_Double_Add("# テーブル名称 : " & "TT_製品概要")) & ","
        Detail_Str = Detail_Str & F01_Str_Double(G_Str_Double_Add("ROWS : " & Rsd.RecordCount)) & ","
        Detail_Str = Detail_Str & F01_Str_Double(G_Str_Double_Add("COLS : " & (ColCordLenth.Length - 1)))

        ' Every CSV in this class uses this line order: stamp, table line, column names, data.
        SW.WriteLine(Detail_Str)
        SW.WriteLine(Tittle_Sen)
        SW.WriteLine(Detail_Sen)

        Rsd.Close()

        SW.Close()

    End Sub

    ''' <summary>
    ''' Uses the same layout as 製品_Export for one 部組 table and records a "2," FileDataList entry.
    ''' TT_部組管理 is queried by 部組 name and the number passed in 製品_NO (Option_No from the caller);
    ''' any other table name is queried by that number only. Only the current row is written.
    ''' </summary>
    Private Sub 部組_Export(ByVal File_Cord As String, ByVal 形式_Name As String, ByVal 製品_NO As Integer, ByVal TableName As String)

        Dim Table_Name As String = TableName & ".csv"
        Dim File_Cord2 As String = File_Cord & "\" & Table_Name

        FileDataList.Add("2," & File_Cord2)

        Dim SW As StreamWriter = New StreamWriter(File_Cord2, False, System.Text.Encoding.Default)

        Dim Title_Str As String
        Dim Tittle_Sen As String
        Dim Detail_Str As String
        Dim Detail_Sen As String
        Dim Rsd As ADODB.Recordset

        Title_Str = F01_Str_Double(G_Str_Double_Add("# 出力日 : " & Now)) & ","
        Title_Str = Title_Str & F01_Str_Double(G_Str_Double_Add("氏名 : " & Environment.UserName)) & ","
        Title_Str = Title_Str & F01_Str_Double(G_Str_Double_Add("PC名 : " & Environment.MachineName))

        SW.WriteLine(Title_Str)

        Dim ColCord As String = ""
        Dim colCount As Integer = 0
        Dim id_csv As Integer

        For Each 項目名称 As String In SelectField(TableName)

            Tittle_Sen = Tittle_Sen + F01_Str_Double(G_Str_Double_Add(項目名称)) & ","
            ColCord = ColCord & 項目名称 + "\"
            colCount = colCount + 1

        Next

        Dim ColCordLenth As String() = Split(ColCord, "\")

        If TableName = "TT_部組管理" Then
            Rsd = データ検索.部組名称_部組管理データ検索(形式_Name, 製品_NO)
        Else
            Rsd = データ検索.製品NO_内訳概要データ検索(製品_NO)
        End If

        Detail_Str = ""
        If Rsd.RecordCount = 0 Then

            Dim read(13) As String
            read(0) = F01_Str_Double("")
            read(1) = ","
            read(2) = F01_Str_Double("")
            read(3) = ","
            read(4) = F01_Str_Double("")
            read(5) = ","
            read(6) = F01_Str_Double("")
            read(7) = ","
            read(8) = F01_Str_Double("")
            read(9) = ","
            read(10) = F01_Str_Double("")
            read(11) = ","
            read(12) = F01_Str_Double("")
            read(13) = ","

            Detail_Sen = Join(read, "")

        Else

            For id_csv = 0 To colCount - 1

                Detail_Sen = Detail_Sen & F01_Str_Double("'" & G_Str_Double_Add(Null_Check(Rsd.Fields(ColCordLenth(id_csv))))) & ","

            Next

        End If

        Detail_Str = ""
        Detail_Str = F01_Str_Double(G_Str_Double_Add("# テーブル名称 : " & TableName)) & ","
        Detail_Str = Detail_Str & F01_Str_Double(G_Str_Double_Add("ROWS : " & Rsd.RecordCount)) & ","
        Detail_Str = Detail_Str & F01_Str_Double(G_Str_Double_Add("COLS : " & (ColCordLenth.Length - 1)))


        SW.WriteLine(Detail_Str)
        SW.WriteLine(Tittle_Sen)
        SW.WriteLine(Detail_Sen)

        Rsd.Close()

        SW.Close()

    End Sub

    ''' <summary>
    ''' Writes every row of one sheet table. The file name is the sheet name, plus the last part of
    ''' a three-part table name: "TT_製品用シート" gives "&lt;sheet&gt;.csv" and "TT_製品用シート_重量" gives
    ''' "&lt;sheet&gt;_重量.csv". Parts beyond index 2 are ignored.
    ''' </summary>
    Private Sub カテゴリ_Export(ByVal File_Cord As String, ByVal シート_NO As Integer, ByVal Table_Name As String, ByVal シート_Name As String, ByVal 製品_No As Integer)

        Dim File_Name As String
        Dim FileCordStr As String() = Split(Table_Name, "_")
        Dim File_Cord2 As String
        Dim Rsd As ADODB.Recordset
        Dim SW As StreamWriter
        Dim Title_Str As String
        Dim Tittle_Sen As String
        Dim Detail_Sen As String


        If FileCordStr.Length = 2 Then

            File_Name = "\" & _HZ(シート_Name) & ".csv"
            File_Cord2 = File_Cord & File_Name

        Else

            File_Name = "\" & _HZ(シート_Name) & "_" & FileCordStr(2) & ".csv"
            File_Cord2 = File_Cord & File_Name

        End If

        FileDataList.Add("3," & File_Cord2)

        SW = New StreamWriter(File_Cord2, False, System.Text.Encoding.Default)

        Title_Str = F01_Str_Double(G_Str_Double_Add("# 出力日 : " & Now)) & ","
        Title_Str = Title_Str & F01_Str_Double(G_Str_Double_Add("氏名 : " & Environment.UserName)) & ","
        Title_Str = Title_Str & F01_Str_Double(G_Str_Double_Add("PC名 : " & Environment.MachineName))

        SW.WriteLine(Title_Str)

        Dim ColCord As String = ""
        Dim colCount As Integer = 0
        Dim id_csv As Integer

        For Each 項目名称 As String In SelectField(Table_Name)

            Tittle_Sen = Tittle_Sen + F01_Str_Double(G_Str_Double_Add(項目名称)) & ","
            ColCord = ColCord & 項目名称 + "\"
            colCount = colCount + 1

        Next

        Dim ColCordLenth As String() = Split(ColCord, "\")

        ' The second part of the table name, such as "製品用シート", is passed to the query together
        ' with the sheet number and the full table name.
        Rsd = データ検索.各名称NO_Tableデータ検索(シート_NO, Table_Name, FileCordStr(1))

        Title_Str = F01_Str_Double(G_Str_Double_Add("# テーブル名称 : " & Table_Name)) & ","
        Title_Str = Title_Str & F01_Str_Double(G_Str_Double_Add("ROWS : " & Rsd.RecordCount)) & ","
        Title_Str = Title_Str & F01_Str_Double(G_Str_Double_Add("COLS : " & (ColCordLenth.Length - 1)))

        SW.WriteLine(Title_Str)
        SW.WriteLine(Tittle_Sen)

        If Rsd.RecordCount = 0 Then

            Dim read(13) As String
            read(0) = F01_Str_Double("")
            read(1) = ","
            read(2) = F01_Str_Double("")
            read(3) = ","
            read(4) = F01_Str_Double("")
            read(5) = ","
            read(6) = F01_Str_Double("")
            read(7) = ","
            read(8) = F01_Str_Double("")
            read(9) = ","
            read(10) = F01_Str_Double("")
            read(11) = ","
            read(12) = F01_Str_Double("")
            read(13) = ","

            Detail_Sen = Join(read, "")
            SW.WriteLine(Detail_Sen)

        Else

            ' Loops RecordCount times, writing one line per row and calling MoveNext after each.
            For id_num = 0 To Rsd.RecordCount - 1

                Detail_Sen = ""

                For id_csv = 0 To colCount - 1

                    Detail_Sen = Detail_Sen & F01_Str_Double("'" & G_Str_Double_Add(Null_Check(Rsd.Fields(ColCordLenth(id_csv))))) & ","

                Next

                SW.WriteLine(Detail_Sen)
                Rsd.MoveNext()
            Next

        End If

        Rsd.Close()

        SW.Close()

    End Sub

    ''' <summary>
    ''' Writes all rows of TM_インベントリ to インベントリ.csv, because Substring(3) drops the "TM_" prefix, and
    ''' records a "0," FileDataList entry. Every call site checks インベントリFlg first, so this runs at
    ''' most once per checked item.
    ''' </summary>
    Private Sub TM_インベントリ_Export(ByVal File_Cord As String)

        Const Table_Name As String = "TM_インベントリ"

        File_Cord = File_Cord & "\" & Table_Name.Substring(3) & ".csv"
        FileDataList.Add("0," & File_Cord)

        Dim SW As StreamWriter = New StreamWriter(File_Cord, False, System.Text.Encoding.Default)
        Dim Title_Str As String
        Dim Tittle_Sen As String
        Dim Detail_Sen As String
        Dim Rsd As ADODB.Recordset


        Title_Str = F01_Str_Double(G_Str_Double_Add("# 出力日 : " & Now)) & ","
        Title_Str = Title_Str & F01_Str_Double(G_Str_Double_Add("氏名 : " & Environment.UserName)) & ","
        Title_Str = Title_Str & F01_Str_Double(G_Str_Double_Add("PC名 : " & Environment.MachineName))

        SW.WriteLine(Title_Str)

        Dim ColCord As String = ""
        Dim colCount As Integer = 0
        Dim id_csv As Integer

        For Each 項目名称 As String In SelectField(Table_Name)

            Tittle_Sen = Tittle_Sen + F01_Str_Double(G_Str_Double_Add(項目名称)) & ","
            ColCord = ColCord & 項目名称 + "\"
            colCount = colCount + 1

        Next

        Dim ColCordLenth As String() = Split(ColCord, "\")

        Rsd = データ検索.インベントリ検索()

        Title_Str = F01_Str_Double(G_Str_Double_Add("# テーブル名称 : " & Table_Name)) & ","
        Title_Str = Title_Str & F01_Str_Double(G_Str_Double_Add("ROWS : " & Rsd.RecordCount)) & ","
        Title_Str = Title_Str & F01_Str_Double(G_Str_Double_Add("COLS : " & (ColCordLenth.Length - 1)))

        SW.WriteLine(Title_Str)
        SW.WriteLine(Tittle_Sen)

        If Rsd.RecordCount = 0 Then

            Dim read(13) As String
            read(0) = F01_Str_Double("")
            read(1) = ","
            read(2) = F01_Str_Double("")
            read(3) = ","
            read(4) = F01_Str_Double("")
            read(5) = ","
            read(6) = F01_Str_Double("")
            read(7) = ","
            read(8) = F01_Str_Double("")
            read(9) = ","
            read(10) = F01_Str_Double("")
            read(11) = ","
            read(12) = F01_Str_Double("")
            read(13) = ","

            Detail_Sen = Join(read, "")
            SW.WriteLine(Detail_Sen)

        Else

            For id_num = 0 To Rsd.RecordCount - 1

                Detail_Sen = ""

                For id_csv = 0 To colCount - 1

                    Detail_Sen = Detail_Sen & F01_Str_Double("'" & G_Str_Double_Add(Null_Check(Rsd.Fields(ColCordLenth(id_csv))))) & ","

                Next

                SW.WriteLine(Detail_Sen)
                Rsd.MoveNext()
            Next
        End If

        Rsd.Close()
        SW.Close()

    End Sub

    ''' <summary>
    ''' Same as TM_インベントリ_Export, but for TM_サイト配分項目, written as サイト配分項目.csv. Every call site runs
    ''' it right after TM_インベントリ_Export.
    ''' </summary>
    Private Sub TM_サイト用配分項目_Export(ByVal File_Cord As String)

        Const Table_Name As String = "TM_サイト配分項目"

        File_Cord = File_Cord & "\" & Table_Name.Substring(3) & ".csv"
        FileDataList.Add("0," & File_Cord)

        Dim SW As StreamWriter = New StreamWriter(File_Cord, False, System.Text.Encoding.Default)
        Dim Title_Str As String
        Dim Tittle_Sen As String
        Dim Detail_Sen As String
        Dim Rsd As ADODB.Recordset


        Title_Str = F01_Str_Double(G_Str_Double_Add("# 出力日 : " & Now)) & ","
        Title_Str = Title_Str & F01_Str_Double(G_Str_Double_Add("氏名 : " & Environment.UserName)) & ","
        Title_Str = Title_Str & F01_Str_Double(G_Str_Double_Add("PC名 : " & Environment.MachineName))

        SW.WriteLine(Title_Str)

        Dim ColCord As String = ""
        Dim colCount As Integer = 0
        Dim id_csv As Integer

        For Each 項目名称 As String In SelectField(Table_Name)

            Tittle_Sen = Tittle_Sen + F01_Str_Double(G_Str_Double_Add(項目名称)) & ","
            ColCord = ColCord & 項目名称 + "\"
            colCount = colCount + 1

        Next

        Dim ColCordLenth As String() = Split(ColCord, "\")

        Rsd = データ検索.TM_サイト配分項目検索()

        Title_Str = F01_Str_Double(G_Str_Double_Add("# テーブル名称 : " & Table_Name)) & ","
        Title_Str = Title_Str & F01_Str_Double(G_Str_Double_Add("ROWS : " & Rsd.RecordCount)) & ","
        Title_Str = Title_Str & F01_Str_Double(G_Str_Double_Add("COLS : " & (ColCordLenth.Length - 1)))

        SW.WriteLine(Title_Str)
        SW.WriteLine(Tittle_Sen)

        If Rsd.RecordCount = 0 Then

            Dim read(13) As String
            read(0) = F01_Str_Double("")
            read(1) = ","
            read(2) = F01_Str_Double("")
            read(3) = ","
            read(4) = F01_Str_Double("")
            read(5) = ","
            read(6) = F01_Str_Double("")
            read(7) = ","
            read(8) = F01_Str_Double("")
            read(9) = ","
            read(10) = F01_Str_Double("")
            read(11) = ","
            read(12) = F01_Str_Double("")
            read(13) = ","

            Detail_Sen = Join(read, "")
            SW.WriteLine(Detail_Sen)

        Else

            For id_num = 0 To Rsd.RecordCount - 1

                Detail_Sen = ""

                For id_csv = 0 To colCount - 1

                    Detail_Sen = Detail_Sen & F01_Str_Double("'" & G_Str_Double_Add(Null_Check(Rsd.Fields(ColCordLenth(id_csv))))) & ","

                Next

                SW.WriteLine(Detail_Sen)
                Rsd.MoveNext()
            Next
        End If

        Rsd.Close()
        SW.Close()

    End Sub

    ''' <summary>
    ''' Exports the sheets of one category of a 部組. The "3," index entry is added before the lookup,
    ''' so it is recorded even when the category has no sheets. An empty シート名称 exports every sheet;
    ''' otherwise only sheets with exactly that name are exported. Each exported sheet gets one "4,"
    ''' index entry and one CSV per related table.
    ''' </summary>
    Private Sub シート選択_エクスポート(ByVal カテゴリ名称 As String, ByVal 部組_list_No As Integer, ByVal 作成フォルダ As String, ByVal 製品分類NO As Integer, ByVal シート名称 As String, ByVal 製品名称 As String, ByVal 部組名称 As String)

        Const Cカテゴリ_製品用 As String = "製品用"
        Const Cカテゴリ_製品用サイト As String = "製造サイト用"
        Const Cカテゴリ_ステージ_物流 As String = "ステージ-物流"
        Const Cカテゴリ_ステージー使用 As String = "ステージ-使用"
        Const Cカテゴリ_ステージー廃棄 As String = "ステージ-廃棄"
        Const Cカテゴリ_ステージーリサイクル As String = "ステージ-リサイクル"

        Dim Table_Name As String
        Dim シートCombos() As ComboDate保持
        Dim No_Count As Integer
        Dim Array_Count As Integer

        IndexList.Add("3," & 製品名称 & "\" & 部組名称 & "\" & カテゴリ名称)

        ' A category name not listed here writes nothing beyond the "3," entry.
        Select Case カテゴリ名称

            Case Cカテゴリ_製品用
                シートCombos = データ検索.シート名称_各カテゴリシート検索(部組_list_No, "製品用シート名称", "製品用シート名称NO", "TT_製品用シート")
                ' When no sheets are returned, the method ends with only the "3," entry recorded.
                If シートCombos Is Nothing Then Exit Sub
                For Array_Count = 0 To シートCombos.Length - 1

                    ' A 製品用 sheet has six tables, and pass 0 also adds the "4," entry. For
                    ' example, sheet S1 yields S1.csv, S1_加工項目.csv, S1_重量.csv, S1_構成部品.csv,
                    ' S1_製品DS項目.csv and S1_組立項目.csv, with the sheet name passed through _HZ.
                    For No_Count = 0 To 5
                        ' The name test does not depend on No_Count; it is simply repeated on each
                        ' pass.
                        If シートCombos(Array_Count).Name = シート名称 Or シート名称 = "" Then
                            Select Case No_Count
                                Case 0
                                    Table_Name = "TT_製品用シート"
                                    IndexList.Add("4," & 製品名称 & "\" & 部組名称 & "\" & カテゴリ名称 & "\" & シートCombos(Array_Count).Name)
                                Case 1
                                    Table_Name = "TT_製品用シート_加工項目"
                                Case 2
                                    Table_Name = "TT_製品用シート_重量"
                                Case 3
                                    Table_Name = "TT_製品用シート_構成部品"
                                Case 4
                                    Table_Name = "TT_製品用シート_製品DS項目"
                                Case 5
                                    Table_Name = "TT_製品用シート_組立項目"
                            End Select
                            カテゴリ_Export(作成フォルダ, シートCombos(Array_Count).Value, Table_Name, シートCombos(Array_Count).Name, 製品分類NO)
                        End If
                    Next
                Next

            ' The site category also has six tables. The two TM_ tables split into three parts as
            ' well, giving files such as "<sheet>_製品名.csv".
            Case Cカテゴリ_製品用サイト
                シートCombos = データ検索.シート名称_各カテゴリシート検索(部組_list_No, "サイト用シート名称", "サイト用シート名称NO", "TT_サイト用シート")
                If シートCombos Is Nothing Then Exit Sub
                For Array_Count = 0 To シートCombos.Length - 1

                    For No_Count = 0 To 5
                        If シートCombos(Array_Count).Name = シート名称 Or シート名称 = "" Then
                            Select Case No_Count
                                Case 0
                                    Table_Name = "TT_サイト用シート"
                                    IndexList.Add("4," & 製品名称 & "\" & 部組名称 & "\" & カテゴリ名称 & "\" & シートCombos(Array_Count).Name)
                                Case 1
                                    Table_Name = "TT_サイト用シート_サイト消耗品"
                                Case 2
                                    Table_Name = "TT_サイト用シート_サイト排出物"
                                Case 3
                                    Table_Name = "TT_サイト用シート_同一サイト"
                                Case 4
                                    Table_Name = "TM_サイト用シート_製品名"
                                Case 5
                                    Table_Name = "TM_サイト用シート_配分項目"
                            End Select
                            カテゴリ_Export(作成フォルダ, シートCombos(Array_Count).Value, Table_Name, シートCombos(Array_Count).Name, 製品分類NO)
                        End If
                    Next
                Next

            Case Cカテゴリ_ステージ_物流
                シートCombos = データ検索.シート名称_各カテゴリシート検索(部組_list_No, "物流シート名称", "物流シート名称NO", "TT_物流シート")
                If シートCombos Is Nothing Then Exit Sub
                For Array_Count = 0 To シートCombos.Length - 1

                    ' The stage categories have two tables each: the main sheet table and its data
                    ' table.
                    For No_Count = 0 To 1
                        If シートCombos(Array_Count).Name = シート名称 Or シート名称 = "" Then
                            Select Case No_Count
                                Case 0
                                    Table_Name = "TT_物流シート"
                                    IndexList.Add("4," & 製品名称 & "\" & 部組名称 & "\" & カテゴリ名称 & "\" & シートCombos(Array_Count).Name)
                                Case 1
                                    Table_Name = "TT_物流シート_物流データ"
                            End Select
                            カテゴリ_Export(作成フォルダ, シートCombos(Array_Count).Value, Table_Name, シートCombos(Array_Count).Name, 製品分類NO)
                        End If
                    Next
                Next

            Case Cカテゴリ_ステージー使用
                シートCombos = データ検索.シート名称_各カテゴリシート検索(部組_list_No, "使用シート名称", "使用シート名称NO", "TT_使用シート")
                If シートCombos Is Nothing Then Exit Sub
                For Array_Count = 0 To シートCombos.Length - 1

                    For No_Count = 0 To 1
                        If シートCombos(Array_Count).Name = シート名称 Or シート名称 = "" Then
                            Select Case No_Count
                                Case 0
                                    Table_Name = "TT_使用シート"
                                    IndexList.Add("4," & 製品名称 & "\" & 部組名称 & "\" & カテゴリ名称 & "\" & シートCombos(Array_Count).Name)
                                Case 1
                                    Table_Name = "TT_使用シート_使用データ"
                            End Select
                            カテゴリ_Export(作成フォルダ, シートCombos(Array_Count).Value, Table_Name, シートCombos(Array_Count).Name, 製品分類NO)
                        End If
                    Next
                Next

            Case Cカテゴリ_ステージー廃棄
                シートCombos = データ検索.シート名称_各カテゴリシート検索(部組_list_No, "廃棄シート名称", "廃棄シート名称NO", "TT_廃棄シート")
                If シートCombos Is Nothing Then Exit Sub
                For Array_Count = 0 To シートCombos.Length - 1

                    For No_Count = 0 To 1
                        If シートCombos(Array_Count).Name = シート名称 Or シート名称 = "" Then
                            Select Case No_Count
                                Case 0
                                    Table_Name = "TT_廃棄シート"
                                    IndexList.Add("4," & 製品名称 & "\" & 部組名称 & "\" & カテゴリ名称 & "\" & シートCombos(Array_Count).Name)
                                Case 1
                                    Table_Name = "TT_廃棄シート_廃棄データ"
                            End Select
                            カテゴリ_Export(作成フォルダ, シートCombos(Array_Count).Value, Table_Name, シートCombos(Array_Count).Name, 製品分類NO)
                        End If
                    Next
                Next

            Case Cカテゴリ_ステージーリサイクル
                シートCombos = データ検索.シート名称_各カテゴリシート検索(部組_list_No, "リサイクルシート名称", "リサイクルシート名称NO", "TT_リサイクルシート")
                If シートCombos Is Nothing Then Exit Sub
                For Array_Count = 0 To シートCombos.Length - 1

                    For No_Count = 0 To 1
                        If シートCombos(Array_Count).Name = シート名称 Or シート名称 = "" Then
                            Select Case No_Count
                                Case 0
                                    Table_Name = "TT_リサイクルシート"
                                    IndexList.Add("4," & 製品名称 & "\" & 部組名称 & "\" & カテゴリ名称 & "\" & シートCombos(Array_Count).Name)
                                Case 1
                                    Table_Name = "TT_リサイクルシート_リサイクルデータ"
                            End Select
                            カテゴリ_Export(作成フォルダ, シートCombos(Array_Count).Value, Table_Name, シートCombos(Array_Count).Name, 製品分類NO)
                        End If
                    Next
                Next

        End Select
    End Sub

    ''' <summary>
    ''' Wraps a value in double quotes without escaping it, so ab becomes "ab". Where a value may
    ''' contain quotes, callers run G_Str_Double_Add first.
    ''' </summary>
    Public Function F01_Str_Double(ByRef Str_Dbl As Object) As String
        Dim Rtn_Str As String

        Rtn_Str = """" & Str_Dbl & """"

        Return Rtn_Str
    End Function

    ''' <summary>
    ''' Doubles every double-quote character, so ab"c becomes ab""c, which F01_Str_Double then wraps
    ''' as "ab""c". Commas are left alone, because the surrounding quotes keep them inside one
    ''' field.
    ''' </summary>
    Public Function G_Str_Double_Add(ByRef Old_Str As String) As String
        Dim Old_Count As Integer
        Dim New_Str As String = ""
        Dim Find_Dbl As Boolean

        Find_Dbl = False

        If InStr(1, Old_Str, """") > 0 Or InStr(1, Old_Str, ",") > 0 Then
            Find_Dbl = True
        End If

        ' Mid is 1-based, so the loop runs from 1 to Len.
        For Old_Count = 1 To Len(Old_Str)
            If Mid(Old_Str, Old_Count, 1) = """" Then
                New_Str += Mid(Old_Str, Old_Count, 1) & """"
            Else
                New_Str += Mid(Old_Str, Old_Count, 1)
            End If
        Next

        G_Str_Double_Add = New_Str

    End Function

    ''' <summary>
    ''' Copies the product's folder found by User_Path into "_user結果csv_" under o_Path, creating
    ''' that folder if needed. It returns False without copying when the source folder does not
    ''' exist, and the caller ignores the result.
    ''' </summary>
    Private Function UserFolderExport(ByRef o_Path As String, ByRef o_Name As String) As Boolean

        Dim InpuDir As String

        InpuDir = User_Path(o_Name)

        If Directory.Exists(InpuDir) = False Then

            Return False
        End If

        Dim coutDir As String
        coutDir = o_Path

        ' Ensures there is exactly one backslash between the export folder and the new folder
        ' name.
        If coutDir.EndsWith("\") = False Then
            coutDir = coutDir & "\"
        End If

        coutDir = coutDir & "_user結果csv_"

        If Directory.Exists(coutDir) = False Then
            Directory.CreateDirectory(coutDir)
        End If

        DirectoryInsideFileCopy(InpuDir, coutDir)

        Return True

    End Function


End Class
