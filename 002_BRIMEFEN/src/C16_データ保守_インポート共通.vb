' Imports a set of exported CSV files back into the database by walking a file list in which each
' entry's level number marks it as inventory or allocation data (0), a product overview (1), a
' sub-assembly file (2) or a category sheet file (3 or more). データ_Import_選択 drives the walk. It
' builds each file's relative path from the hierarchy setting, looks up product and sub-assembly
' numbers by name, and hands the file to the 製品, 部組 or カテゴリ routine. Category files come in
' fixed-order groups: the first file imports the sheet header and fixes シート_No, and the files
' after it import detail tables against that number. One CSV loader instance serves every file,
' and its Cell_Rows is read right after each load.
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports System.Data.OleDb
Imports JRO
Imports Microsoft.Vbe.Interop
Imports Microsoft.Office.Interop
Imports C1.Win.C1FlexGrid
Imports System.IO
Public Class C16_データ保守_インポート共通
#Region "Variable"
    Dim SQL As String
    Private データ検索 As New C16_データ保守_インポート_検索
    Private Data処理 As New C16_データ保守_インポート_処理
    ''' <summary>
    ''' Shared by every import routine below; each routine loads a file and then reads Cell_Rows
    ''' from this same instance, so the row count always belongs to the file just loaded.
    ''' </summary>
    Private CsvData取込 As New C16_Csvデータ取込_簡略
#End Region

    ''' <summary>
    ''' Ind_FileList and TextNoList are parallel lists, with TextNoList(i) giving the level of
    ''' Ind_FileList(i). Returns False as soon as a product, sub-assembly or category import fails,
    ''' which also skips the two delete calls at the end; otherwise returns True.
    ''' </summary>
    Public Function データ_Import_選択(ByVal FilePath As String, ByVal Import先Data() As String, ByVal 階層チェック As Integer, ByVal Ind_FileList As ArrayList, ByVal TextNoList As ArrayList, ByVal Name_A As ArrayList, ByRef Name_i As Integer) As Boolean
        Dim Data As Object
        Dim FileList() As String
        Dim FileList_Length As Integer
        Dim i, j, Result, intIndex As Integer
        Dim CsvData As String
        Dim 他Data_H As New Hashtable
        Dim インベントリ_H As New Hashtable
        Dim OK_Flg As Boolean = 1 '1の時OK
        Dim 製品Name As Integer
        Dim Count, 製品_No, 部組_No, シート_No, カテゴリ_No, Star_階層 As Integer
        Dim 製品_NewName, FileDate, TableName, 部組_NewName As String
        Dim Flg_b As Boolean
        Dim Flg_s As Integer
        Dim Flg_製品, Flg_部組 As Integer
        ' Element 0 is not read. Element 1 is the target product name and element 2 the
        ' sub-assembly name; a one-element array or Nothing leaves both names empty.
        If Import先Data Is Nothing = False Then
            If Import先Data.Length = 2 Then
                製品_NewName = Import先Data(1)
            ElseIf Import先Data.Length = 3 Then
                製品_NewName = Import先Data(1)
                部組_NewName = Import先Data(2)
            ElseIf Import先Data.Length >= 4 Then
                製品_NewName = Import先Data(1)
                部組_NewName = Import先Data(2)
            End If
        End If
        ' Setting 1 keeps product and sub-assembly folders in the relative paths, 2 keeps only the
        ' sub-assembly folder, and 3 keeps neither. Any other value leaves both flags at 0, which
        ' the path building below treats the same as 3.
        If 階層チェック = "1" Then
            Flg_製品 = 1
            Flg_部組 = 2
            Star_階層 = 3
        ElseIf 階層チェック = "2" Then
            Flg_製品 = 0
            Flg_部組 = 2
            Star_階層 = 3
        ElseIf 階層チェック = "3" Then
            Flg_製品 = 0
            Flg_部組 = 0
            Star_階層 = 3
        End If

        ' Count is the position of the next category file within its group and starts at 1, the
        ' header file.
        Count = 1
        Flg_s = 0

        ' Product and sub-assembly numbers are looked up afresh for every level 2 and level 3+
        ' file, using the current names. A name assigned by an earlier product or sub-assembly
        ' import in this loop is therefore used by the files that follow it.
        For i = 0 To Ind_FileList.Count - 1
            ' Segment 0 of each list entry is dropped when the relative path is built, so
            ' "Root\x.csv" yields "x.csv".
            FileList = Split(Ind_FileList(i), "\")
            FileList_Length = FileList.Length
            '製品の時
            If TextNoList(i) = "2" Then
                製品_No = データ検索.製品_No_取得(製品_NewName)
            ElseIf TextNoList(i) >= 3 Then
                製品_No = データ検索.製品_No_取得(製品_NewName)
                部組_No = データ検索.部組_No_取得(製品_No, 部組_NewName)
            End If
            If TextNoList(i) = 1 Or TextNoList(i) = 0 Then
                FileDate = FileList(1)
                ' Flg_s becomes 1 whenever a level 0 or 1 file is met; otherwise the first level 2
                ' or level 3+ file fixes it at 2 or 3.
                Flg_s = 1
                ' Flg_b starts False, so only the first level 0 file is treated as inventory data
                ' and every later level 0 file as site allocation item data.
                If TextNoList(i) = 0 And Flg_b = False Then
                    'インベントリデータは、一度だけインポートする
                    Flg_b = True
                    Dim Ind_Name As String = FilePath & FileDate
                    If System.IO.File.Exists(Ind_Name) Then
                        Data = CsvData取込.Csvデータ取込_Main(Ind_Name)
                    End If
                    ' インベントリ_H collects inventory data that the category detail imports later
                    ' receive.
                    Data処理.TM_インベントリ_Import(Data, CsvData取込.Cell_Rows, インベントリ_H)
                ElseIf TextNoList(i) = 0 And Flg_b = True Then
                    'サイト配分項目データ
                    Dim Ind_Name As String = FilePath & FileDate
                    If System.IO.File.Exists(Ind_Name) Then
                        Data = CsvData取込.Csvデータ取込_Main(Ind_Name)
                        ' 他Data_H is the table that the site allocation item sheet (group file 6
                        ' of 製造サイト用) receives later.
                        Data処理.TM_サイト配分項目_Import(Data, CsvData取込.Cell_Rows, 他Data_H)
                    End If
                Else
                    ' 製品_NewName is passed ByRef, so the name this import assigns drives the
                    ' product number lookups for later files.
                    If 製品_Import処理(FilePath, FileDate, 製品_NewName, Name_A) = False Then
                        Return False
                    End If
                End If

            ElseIf TextNoList(i) = 2 Then
                If Flg_製品 = 1 Then
                    ' With setting 1, "Root\部組A\TT_部組管理.csv" yields "部組A\TT_部組管理.csv"; otherwise
                    ' only "部組A" would remain.
                    FileDate = FileList(1) & "\" & FileList(2)
                Else
                    FileDate = FileList(1)
                End If
                If Flg_s = 0 Then
                    Flg_s = 2
                End If
                ' Flg_製品 travels as 製品順位No and tells the routine which path segment holds the file
                ' name. 部組_NewName is ByRef, so a name assigned here feeds later 部組_No lookups.
                If 部組_Import処理(FilePath, FileDate, 製品_No, 部組_NewName, Flg_製品, Name_A, Name_i) = False Then
                    Return False
                End If
            ElseIf TextNoList(i) >= 3 Then
                If Flg_製品 = 1 Then
                    ' With setting 1 three segments are kept, for example "製品\部組\X_製品用"; with
                    ' setting 2 two; with setting 3 one.
                    FileDate = FileList(1) & "\" & FileList(2) & "\" & FileList(3)
                ElseIf Flg_部組 = 2 Then
                    FileDate = FileList(1) & "\" & FileList(2)
                Else
                    FileDate = FileList(1)
                End If
                If Flg_s = 0 Then
                    Flg_s = 3 'ここで階層をきめる
                End If

                ' 階層チェック, not Star_階層, is passed as Star階層 and selects where the category folder
                ' name is read from. Count and シート_No are ByRef, so the group position and the
                ' sheet number from the header file persist across iterations.
                If カテゴリ_Import処理(FilePath, FileDate, Count, 製品_No, 部組_No, シート_No, 階層チェック, Flg_s, インベントリ_H, Name_A, Name_i, 他Data_H) = False Then
                    Return False
                End If
                ' The last file of a group sets Count to 0, so this increment restarts the next
                ' group at 1.
                Count = Count + 1
            End If
        Next

        ' These calls run only after every file has imported, so each lookup table holds
        ' everything the sheet imports added.
        Data処理.インベントリ_Delete(インベントリ_H)
        Data処理.配分項目_Delete(他Data_H)
        Return OK_Flg
    End Function

    ''' <summary>
    ''' Clears 製品_NewName before the overview import so the caller receives only the name this
    ''' import assigns. Returns False only when the overview import fails.
    ''' </summary>
    Public Function 製品_Import処理(ByVal FilePath As String, ByVal Ind_FileDate As String, ByRef 製品_NewName As String, ByVal Name_A As ArrayList) As Boolean
        Dim ADOX_Catalog As New ADOX.Catalog
        Dim dim_Table_list As New ArrayList
        Dim CsvData As Object
        Dim i, ii As Integer
        Dim OK_Flg As Boolean = 1 '1の時OK
        i = 0
        Dim Ind_Name As String
        製品_NewName = ""
        Ind_Name = FilePath & Ind_FileDate
        If System.IO.File.Exists(Ind_Name) Then
            CsvData = CsvData取込.Csvデータ取込_Main(Ind_Name)
        End If
        ' When the file does not exist, CsvData is left unassigned when it is passed on.
        If Data処理.TT_製品概要_Import(CsvData, 製品_NewName, CsvData取込.Cell_Rows, Name_A) = False Then
            Return False
        End If

        Return OK_Flg
    End Function

    ''' <summary>
    ''' Handles only two file kinds, chosen by the file name without extension; any other
    ''' sub-assembly file is skipped and still returns True.
    ''' </summary>
    Public Function 部組_Import処理(ByVal FilePath As String, ByVal Ind_FileDate As String, ByVal 製品_No As Integer, ByRef 部組_NewName As String, ByVal 製品順位No As Integer, ByVal Name_A As ArrayList, ByRef Name_i As Integer) As Boolean
        Dim CsvData As Object
        Dim Array_Split() As String
        Dim Array_D() As String
        Dim OK_Flg As Boolean = 1 '1の時OK
        Dim Ind_Name As String
        Dim dim_Table_list As New ArrayList
        Dim i As Integer
        i = 0

        ' Example: with 製品順位No 1, "部組A\TT_部組管理.csv" splits into two parts, part 1 gives "TT_部組管理";
        ' otherwise part 0 holds the file name.
        Array_D = Ind_FileDate.Split("\")
        If 製品順位No = "1" Then
            Array_Split = Array_D(1).Split(".")
        Else
            Array_Split = Array_D(0).Split(".")
        End If
        Ind_Name = FilePath & Ind_FileDate
        If System.IO.File.Exists(Ind_Name) Then
            CsvData = CsvData取込.Csvデータ取込_Main(Ind_Name)
        End If
        If Array_Split(0) = "TT_部組管理" Then 'TT_部組管理以外をインポートするときは、ｲﾝﾝポート処理があるため未調整
            If Data処理.TT_部組管理_Import(CsvData, 製品_No, 部組_NewName, CsvData取込.Cell_Rows, Name_A, Name_i) = False Then
                Return False
            End If
        ElseIf Array_Split(0) = "TT_ステージ用内訳概要" Then
            ' The stage breakdown is imported only when the product has no such data yet; the
            ' result of this import is not read.
            If データ検索.TT_内訳概要DataCheack(製品_No) = False Then
                Data処理.TT_ステージ用内訳概要_Import(CsvData, 製品_No, CsvData取込.Cell_Rows)
            End If
        End If
        Return OK_Flg
    End Function

    ''' <summary>
    ''' Imports one file of a category group, chosen by the category folder name and the file's
    ''' position Count. Returns False when the import fails or when the folder name or position
    ''' matches no case below.
    ''' </summary>
    Public Function カテゴリ_Import処理(ByVal FilePath As String, ByVal Ind_FileDate As String, ByRef Count As Integer, ByVal 製品_No As Integer, ByVal 部組_No As Integer, ByRef シート_No As Integer, ByVal Star階層 As Integer, ByVal ImportStart As Integer, ByRef インベントリ_H As Hashtable, ByVal Name_A As ArrayList, ByRef Name_i As Integer, ByRef Hash項目 As Hashtable) As Boolean
        Dim 戻り As String
        Dim 戻り_Flg As Boolean
        Dim Return_Flg As Boolean = 1 '1の時OK
        Dim ArraySplit() As String
        Dim Datas As String
        Dim ArraySplit_Other() As String
        Dim tmpF As String
        ' The category is the text after the last "_" in the second-to-last path piece. For
        ' "C:\data\X_製品用\", the split gives four pieces (the last empty), so piece 2 "X_製品用"
        ' yields "製品用"; settings 1 and 2 read the piece from the relative path instead.
        If Star階層 >= 3 Then
            ArraySplit_Other = Split(FilePath, "\")
            ' tmpF is a String holding the index, converted back to Integer when used as a
            ' subscript.
            tmpF = ArraySplit_Other.Length - 2
            ArraySplit = ArraySplit_Other(tmpF).Split("_")
            Datas = ArraySplit(ArraySplit.Length - 1)
        ElseIf Star階層 = 1 Then
            ArraySplit_Other = Split(Ind_FileDate, "\")
            tmpF = ArraySplit_Other.Length - 2
            ArraySplit = ArraySplit_Other(tmpF).Split("_")
            Datas = ArraySplit(ArraySplit.Length - 1)
        ElseIf Star階層 = 2 Then
            ArraySplit_Other = Split(Ind_FileDate, "\")
            tmpF = ArraySplit_Other.Length - 2
            ArraySplit = ArraySplit_Other(tmpF).Split("_")
            Datas = ArraySplit(ArraySplit.Length - 1)
        End If

        ' Each group is a fixed order of files: position 1 imports the sheet header and sets
        ' シート_No, and the later positions import detail tables against it. A folder name or
        ' position not listed leaves 戻り_Flg False.
        Select Case Datas
            Case "製品用"
                Select Case Count
                    Case 1
                        戻り = "TT_製品用シート"
                        戻り_Flg = シート_Import_名称入力Table(FilePath, Ind_FileDate, 戻り, 製品_No, 部組_No, シート_No, "製品用", Name_A, Name_i)
                    Case 2
                        戻り = "TT_製品用シート_加工項目"
                        戻り_Flg = シート_Import_No入力Table(FilePath, Ind_FileDate, 戻り, 製品_No, シート_No, "製品用", インベントリ_H)
                    Case 3
                        戻り = "TT_製品用シート_重量"
                        戻り_Flg = シート_Import_No入力Table(FilePath, Ind_FileDate, 戻り, 製品_No, シート_No, "製品用", インベントリ_H)
                    Case 4
                        戻り = "TT_製品用シート_構成部品"
                        戻り_Flg = シート_Import_No入力Table(FilePath, Ind_FileDate, 戻り, 製品_No, シート_No, "製品用", インベントリ_H)
                    Case 5
                        戻り = "TT_製品用シート_製品DS項目"
                        戻り_Flg = シート_Import_No入力Table(FilePath, Ind_FileDate, 戻り, 製品_No, シート_No, "製品用", インベントリ_H)
                    Case 6
                        戻り = "TT_製品用シート_組立項目"
                        戻り_Flg = シート_Import_No入力Table(FilePath, Ind_FileDate, 戻り, 製品_No, シート_No, "製品用", インベントリ_H)
                        ' Resetting after the last table lets the caller's increment start the
                        ' next group at 1.
                        Count = 0
                End Select
            ' Folders suffixed "製造サイト用" import into the site sheet tables under the category
            ' "サイト用".
            Case "製造サイト用"
                Select Case Count
                    Case 1
                        戻り = "TT_サイト用シート"
                        戻り_Flg = シート_Import_名称入力Table(FilePath, Ind_FileDate, 戻り, 製品_No, 部組_No, シート_No, "サイト用", Name_A, Name_i)
                    Case 2
                        戻り = "TT_サイト用シート_サイト消耗品"
                        戻り_Flg = シート_Import_No入力Table(FilePath, Ind_FileDate, 戻り, 製品_No, シート_No, "サイト用", インベントリ_H)
                    Case 3
                        戻り = "TT_サイト用シート_サイト排出物"
                        戻り_Flg = シート_Import_No入力Table(FilePath, Ind_FileDate, 戻り, 製品_No, シート_No, "サイト用", インベントリ_H)
                    Case 4
                        戻り = "TT_サイト用シート_同一サイト"
                        戻り_Flg = シート_Import_No入力Table(FilePath, Ind_FileDate, 戻り, 製品_No, シート_No, "サイト用", インベントリ_H)
                    Case 5
                        戻り = "TM_サイト用シート_製品名"
                        戻り_Flg = シート_Import_No入力Table(FilePath, Ind_FileDate, 戻り, 製品_No, シート_No, "サイト用", インベントリ_H)
                    ' This last site table receives the allocation item table rather than the
                    ' inventory table.
                    Case 6
                        戻り = "TM_サイト用シート_配分項目"
                        戻り_Flg = シート_Import_No入力Table(FilePath, Ind_FileDate, 戻り, 製品_No, シート_No, "サイト用", Hash項目)
                        Count = 0
                End Select
            ' Stage groups hold only two files, a header and one data table.
            Case "ステージ-物流"
                Select Case Count
                    Case 1
                        戻り = "TT_物流シート"
                        戻り_Flg = シート_Import_名称入力Table(FilePath, Ind_FileDate, 戻り, 製品_No, 部組_No, シート_No, "物流", Name_A, Name_i)
                    Case 2
                        戻り = "TT_物流シート_物流データ"
                        戻り_Flg = シート_Import_No入力Table(FilePath, Ind_FileDate, 戻り, 製品_No, シート_No, "物流", インベントリ_H)
                        Count = 0
                End Select
            Case "ステージ-使用"
                Select Case Count
                    Case 1
                        戻り = "TT_使用シート"
                        戻り_Flg = シート_Import_名称入力Table(FilePath, Ind_FileDate, 戻り, 製品_No, 部組_No, シート_No, "使用", Name_A, Name_i)
                    Case 2
                        戻り = "TT_使用シート_使用データ"
                        戻り_Flg = シート_Import_No入力Table(FilePath, Ind_FileDate, 戻り, 製品_No, シート_No, "使用", インベントリ_H)
                        Count = 0
                End Select
            Case "ステージ-廃棄"
                Select Case Count
                    Case 1
                        戻り = "TT_廃棄シート"
                        戻り_Flg = シート_Import_名称入力Table(FilePath, Ind_FileDate, 戻り, 製品_No, 部組_No, シート_No, "廃棄", Name_A, Name_i)
                    Case 2
                        戻り = "TT_廃棄シート_廃棄データ"
                        戻り_Flg = シート_Import_No入力Table(FilePath, Ind_FileDate, 戻り, 製品_No, シート_No, "廃棄", インベントリ_H)
                        Count = 0
                End Select
            Case "ステージ-リサイクル"
                Select Case Count
                    Case 1
                        戻り = "TT_リサイクルシート"
                        戻り_Flg = シート_Import_名称入力Table(FilePath, Ind_FileDate, 戻り, 製品_No, 部組_No, シート_No, "リサイクル", Name_A, Name_i)
                    Case 2
                        戻り = "TT_リサイクルシート_リサイクルデータ"
                        戻り_Flg = シート_Import_No入力Table(FilePath, Ind_FileDate, 戻り, 製品_No, シート_No, "リサイクル", インベントリ_H)
                        Count = 0
                End Select
        End Select
        If 戻り_Flg = False Then
            Return False
        End If


        Return Return_Flg
    End Function

    ''' <summary>
    ''' Imports a sheet header through the import for its category, then looks up the new sheet's
    ''' number by product, sub-assembly and sheet name. The number is passed back ByRef for the
    ''' detail files that follow.
    ''' </summary>
    Public Function シート_Import_名称入力Table(ByVal FilePath As String, ByVal Ind_FileDate As String, ByVal TableName As String, ByVal 製品_No As Integer, ByVal 部組_No As Integer, ByRef シート_No As Integer, ByVal カテゴリ名 As String, ByVal Name_A As ArrayList, ByRef Name_i As Integer) As Boolean

        Dim ADOX_Catalog As New ADOX.Catalog
        Dim dim_Table_list As New ArrayList
        Dim CsvData As Object
        Dim i As Integer
        Dim Name, Ind_Name As String
        i = 0
        Dim OK_Flg As Boolean = 1 '1の時OK
        Ind_Name = FilePath & Ind_FileDate
        If System.IO.File.Exists(Ind_Name) Then
            CsvData = CsvData取込.Csvデータ取込_Main(Ind_Name)
        End If
        ' Categories other than 製品用 and サイト用 all go to the stage sheet import, which receives the
        ' category name.
        If カテゴリ名 = "製品用" Then
            If Data処理.TT_製品用シート_Import(CsvData, 製品_No, 部組_No, Name, CsvData取込.Cell_Rows, Name_A, Name_i) = False Then
                Return False
            End If
        ElseIf カテゴリ名 = "サイト用" Then
            If Data処理.TT_サイトシート_Import(CsvData, 製品_No, 部組_No, Name, CsvData取込.Cell_Rows, Name_A, Name_i) = False Then
                Return False
            End If
        Else
            If Data処理.TT_ステージシート_Import(CsvData, 製品_No, 部組_No, カテゴリ名, Name, CsvData取込.Cell_Rows, Name_A, Name_i) = False Then
                Return False
            End If
        End If

        ' A table name not listed leaves シート_No unchanged.
        Select Case TableName
            Case "TT_製品用シート"
                シート_No = データ検索.シート_No_取得(製品_No, 部組_No, Name, TableName, "製品用")
            Case "TT_サイト用シート"
                シート_No = データ検索.シート_No_取得(製品_No, 部組_No, Name, TableName, "サイト用")
            Case "TT_物流シート"
                シート_No = データ検索.シート_No_取得(製品_No, 部組_No, Name, TableName, "物流")
            Case "TT_使用シート"
                シート_No = データ検索.シート_No_取得(製品_No, 部組_No, Name, TableName, "使用")
            Case "TT_廃棄シート"
                シート_No = データ検索.シート_No_取得(製品_No, 部組_No, Name, TableName, "廃棄")
            Case "TT_リサイクルシート"
                シート_No = データ検索.シート_No_取得(製品_No, 部組_No, Name, TableName, "リサイクル")
        End Select
        Return OK_Flg
    End Function

    ''' <summary>
    ''' Dispatches a detail file to its table import by table name. Some tables also receive the
    ''' lookup table; other tables do not.
    ''' </summary>
    Public Function シート_Import_No入力Table(ByVal FilePath As String, ByVal Ind_FileDate As String, ByVal TableName As String, ByVal 製品_No As Integer, ByVal シート_No As Integer, ByVal カテゴリ名 As String, ByRef 手入力_H As Hashtable) As Boolean

        Dim CsvData As Object
        Dim OK_Flg As Boolean = 1 '1の時OK
        Dim Ind_Name As String
        Ind_Name = FilePath & Ind_FileDate
        If System.IO.File.Exists(Ind_Name) Then
            CsvData = CsvData取込.Csvデータ取込_Main(Ind_Name)
        End If
        If TableName = "TT_製品用シート_加工項目" Then
            Data処理.TT_製品用シート_加工項目_Import(CsvData, 製品_No, シート_No, CsvData取込.Cell_Rows)
        ElseIf TableName = "TT_製品用シート_構成部品" Then
            Data処理.TT_製品用シート_構成部品_Import(CsvData, 製品_No, シート_No, CsvData取込.Cell_Rows)
        ElseIf TableName = "TT_製品用シート_重量" Then
            Data処理.TT_製品用シート_重量_Import(CsvData, 製品_No, シート_No, CsvData取込.Cell_Rows)
        ElseIf TableName = "TT_製品用シート_製品DS項目" Then
            Data処理.TT_製品用シート_製品DS項目_Import(CsvData, 製品_No, シート_No, CsvData取込.Cell_Rows, 手入力_H)
        ElseIf TableName = "TT_製品用シート_組立項目" Then
            Data処理.TT_製品用シート_組立項目_Import(CsvData, 製品_No, シート_No, CsvData取込.Cell_Rows)
        ElseIf TableName = "TT_サイト用シート_サイト消耗品" Then
            Data処理.TT_サイト用シート_サイト消耗品_Import(CsvData, 製品_No, シート_No, CsvData取込.Cell_Rows, 手入力_H)
        ElseIf TableName = "TT_サイト用シート_サイト排出物" Then
            Data処理.TT_サイト用シート_サイト排出物_Import(CsvData, 製品_No, シート_No, CsvData取込.Cell_Rows, 手入力_H)
        ElseIf TableName = "TT_サイト用シート_同一サイト" Then
            Data処理.TT_サイト用シート_同一サイト_Import(CsvData, 製品_No, シート_No, CsvData取込.Cell_Rows)
        ElseIf TableName = "TM_サイト用シート_製品名" Then
            Data処理.TM_サイト用シート_製品名_Import(CsvData, 製品_No, シート_No, CsvData取込.Cell_Rows)
        ElseIf TableName = "TM_サイト用シート_配分項目" Then
            Data処理.TM_サイト用シート_配分項目_Import(CsvData, 製品_No, シート_No, CsvData取込.Cell_Rows, 手入力_H)
        ElseIf カテゴリ名 = "物流" Then
            Data処理.TT_ステージシート_ステージ_Import(CsvData, 製品_No, シート_No, カテゴリ名, CsvData取込.Cell_Rows, 手入力_H)
        ElseIf カテゴリ名 = "使用" Then
            Data処理.TT_ステージシート_ステージ_Import(CsvData, 製品_No, シート_No, カテゴリ名, CsvData取込.Cell_Rows, 手入力_H)
        ElseIf カテゴリ名 = "廃棄" Then
            Data処理.TT_ステージシート_ステージ_Import(CsvData, 製品_No, シート_No, カテゴリ名, CsvData取込.Cell_Rows, 手入力_H)
        ElseIf カテゴリ名 = "リサイクル" Then
            Data処理.TT_ステージシート_ステージ_Import(CsvData, 製品_No, シート_No, カテゴリ名, CsvData取込.Cell_Rows, 手入力_H)
        End If

        ' The detail imports' results are not read, so this always returns True.
        Return OK_Flg
    End Function

    ''' <summary>
    ''' Passes an Excel import straight to F01_Sheet_Import and returns its result.
    ''' </summary>
    Public Function 旧Import_処理(ByRef Path_Name As String, ByRef File_Name As String, ByRef 製品名称 As String, ByVal 部組名称 As String, ByRef FLG As Short) As Boolean
        Dim 戻り_Flg As Boolean
        戻り_Flg = Data処理.F01_Sheet_Import(Path_Name, File_Name, 製品名称, 部組名称, FLG) ' Excelデータを読込み
        Return (戻り_Flg)
    End Function

    ''' <summary>
    ''' Name_i is incremented once when Flg is False and once more on a match. Example: Name_i 0,
    ''' Flg False, OldName "A", CavData "A" gives Name_i 2 and returns NewName; with CavData "B" it
    ''' gives Name_i 1 and returns "B".
    ''' </summary>
    Public Function シート_Name出力(ByRef Name_i As Integer, ByVal CavData As String, ByVal カテゴリFlg As Boolean, ByVal NewName As String, ByVal OldName As String, ByVal Flg As Boolean) As String
        If Flg = False Then
            Name_i = Name_i + 1
        End If

        If OldName = CavData Then
            Name_i = Name_i + 1
            Return NewName
        Else
            Return CavData
        End If

    End Function

End Class
