Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic
Imports stdole
Imports ADODB

Partial Public Class C16_データ保守_インポート_処理

#Region "クラス変数"

#End Region

#Region "TT_ステージシート"

    ''' <summary>
    ''' Imports spreadsheet rows, held in a two-dimensional array, into database tables by running
    ''' one INSERT per data row on Publication.EcoMDB.Conect. Each method first builds the column
    ''' list from SelectField for its table, then walks rows 4 through MaxRows and assembles the
    ''' VALUES list from fixed array columns. Values are positional, so their order must match the
    ''' order SelectField returns, minus any skipped columns. The stage-sheet import also renames
    ''' each sheet through the shared rename list and its ByRef cursor Name_i, so progress carries
    ''' over between calls. It then passes the final name to Product_Date.G_Update_Date_Up.
    ''' </summary>
    Public Function TT_ステージシート_Import(ByRef csvData As Object, ByVal 製品_No As Integer, ByVal 部組_No As Integer, ByVal カテゴリ名 As String, ByRef シート_NewName As String, ByVal MaxRows As Integer, ByVal Name_A As ArrayList, ByRef Name_i As Integer) As Boolean
        Dim Namename As C16_インポート_変更Date
        Dim I As Integer
        Dim i_Fld As Integer
        Dim J As Integer
        Dim strHead As String
        Dim strSQL As String

        TT_ステージシート_Import = True

        ' The target table follows from the category, so "物流" gives TT_物流シート.
        strHead = "INSERT INTO TT_" & カテゴリ名 & "シート" & " ("
        I = 0
        i_Fld = 0
        For Each Fld_Name As String In SelectField("TT_" & カテゴリ名 & "シート")
            ' The sheet-name number, PC name and update-time columns are left out of the column
            ' list, and no value is supplied for them below.
            If Fld_Name = カテゴリ名 & "シート名称NO" OrElse Fld_Name = "PC名" OrElse Fld_Name = "更新日時" Then

            Else
                ' i_Fld counts the columns already written, so only the first column goes in
                ' without a leading comma.
                If i_Fld = 0 Then
                    strHead = strHead & Fld_Name
                Else
                    strHead = strHead & "," & Fld_Name

                End If

                i_Fld = i_Fld + 1
            End If

            I = I + 1
        Next
        strHead = strHead & ") VALUES("

        I = 0
        i_Fld = 0

        ' Rows 0 to 3 are skipped, so data starts at row 4 and MaxRows is inclusive. For example,
        ' MaxRows = 10 gives seven INSERTs, and MaxRows below 4 inserts nothing.
        For J = 0 To MaxRows
            If J >= 4 Then
                strSQL = ""

                ' Each category reads its own column layout from the array, and the values must
                ' line up with that category's table columns.
                If カテゴリ名 = "物流" Then
                    ' A non-empty first cell becomes a quoted literal with each single quote
                    ' doubled, so O'Neil becomes 'O''Neil'. An empty cell becomes NULL.
                    If csvData(J, 2) <> "" Then
                        strSQL = strSQL & " " & "'" & Replace(csvData(J, 2), "'", "''") & "'"

                    Else
                        strSQL = strSQL & " " & "NULL"
                    End If

                    ' No separator is added here, unlike the literal values, which add " ,"
                    ' themselves.
                    strSQL = strSQL & データNULL(csvData(J, 3))
                    strSQL = strSQL & データNULL(csvData(J, 4))
                    strSQL = strSQL & データNULL(csvData(J, 5))


                    ' The rename cursor is used only while it still points inside Name_A. Past the
                    ' end, the sheet name from the array is kept as is.
                    If Name_A.Count - 1 >= Name_i Then
                        Namename = Name_A.Item(Name_i)

                        ' An entry whose Flg is False is passed over by exactly one step before
                        ' the compare.
                        If Namename.Flg = False Then
                            Name_i = Name_i + 1
                            Namename = Name_A.Item(Name_i)
                        End If

                        ' A match replaces the name and advances the cursor, while a mismatch
                        ' leaves the cursor in place for a later row. For example, with entries
                        ' [Flg False], [Old "A", New "B"], Name_i 0 and a cell of "A", Name_i goes
                        ' to 1, the name becomes "B", and Name_i ends at 2.
                        If Namename.OldName = csvData(J, 7) Then
                            シート_NewName = Namename.NewName
                            Name_i = Name_i + 1
                        Else
                            シート_NewName = csvData(J, 7)
                        End If
                    Else
                        シート_NewName = csvData(J, 7)
                    End If

                    ' The chosen name is written quoted and escaped, and it is also what
                    ' シート_NewName returns to the caller after the last row.
                    strSQL = strSQL & " ," & "'" & Replace(シート_NewName, "'", "''") & "'"
                    ' The product and assembly numbers are the same for every row of this import.
                    strSQL = strSQL & " ," & 製品_No
                    strSQL = strSQL & データNULL(csvData(J, 10))

                    strSQL = strSQL & " ," & 部組_No

                ElseIf カテゴリ名 = "使用" Or カテゴリ名 = "廃棄" Then
                    ' "使用" and "廃棄" share one layout, with the name taken from column 4 instead of
                    ' column 7.
                    If csvData(J, 2) <> "" Then
                        strSQL = strSQL & " " & "'" & Replace(csvData(J, 2), "'", "''") & "'"

                    Else
                        strSQL = strSQL & " " & "NULL"
                    End If
                    strSQL = strSQL & データNULL(csvData(J, 3))


                    If Name_A.Count - 1 >= Name_i Then

                        Namename = Name_A.Item(Name_i)

                        If Namename.Flg = False Then
                            Name_i = Name_i + 1
                            Namename = Name_A.Item(Name_i)
                        End If
                        If Namename.OldName = csvData(J, 4) Then
                            シート_NewName = Namename.NewName
                            Name_i = Name_i + 1
                        Else
                            シート_NewName = csvData(J, 4)
                        End If
                    Else
                        シート_NewName = csvData(J, 4)
                    End If

                    strSQL = strSQL & " ," & "'" & Replace(シート_NewName, "'", "''") & "'"
                    strSQL = strSQL & データNULL(csvData(J, 6))
                    strSQL = strSQL & データNULL(csvData(J, 7))
                    strSQL = strSQL & " ," & 製品_No
                    strSQL = strSQL & データNULL(csvData(J, 10))
                    strSQL = strSQL & " ," & 部組_No
                ElseIf カテゴリ名 = "リサイクル" Then
                    ' "リサイクル" takes the sheet name from column 3 and has no second data column
                    ' before it.
                    If csvData(J, 2) <> "" Then
                        strSQL = strSQL & " " & "'" & Replace(csvData(J, 2), "'", "''") & "'"

                    Else
                        strSQL = strSQL & " " & "NULL"
                    End If

                    If Name_A.Count - 1 >= Name_i Then
                        Namename = Name_A.Item(Name_i)

                        If Namename.Flg = False Then
                            Name_i = Name_i + 1
                            Namename = Name_A.Item(Name_i)
                        End If
                        If Namename.OldName = csvData(J, 3) Then
                            シート_NewName = Namename.NewName
                            Name_i = Name_i + 1
                        Else
                            シート_NewName = csvData(J, 3)
                        End If
                    Else
                        シート_NewName = csvData(J, 3)
                    End If

                    strSQL = strSQL & " ," & "'" & Replace(シート_NewName, "'", "''") & "'"
                    strSQL = strSQL & データNULL(csvData(J, 5))
                    strSQL = strSQL & データNULL(csvData(J, 6))
                    strSQL = strSQL & データNULL(csvData(J, 7))
                    strSQL = strSQL & " ," & 製品_No
                    strSQL = strSQL & データNULL(csvData(J, 10))
                    strSQL = strSQL & " ," & 部組_No
                End If

                ' The closing parenthesis ends the VALUES list started in strHead.
                strSQL = strSQL & ")"

                'SQL文実行
                Publication.EcoMDB.Conect.Execute(strHead & strSQL)

                'クラスを呼び出し---------------------------
                Product_Date.G_Update_Date_Up("TT_" & カテゴリ名 & "シート", カテゴリ名 & "シート名称", シート_NewName, 製品_No, 部組_No)
            End If
        Next J
    End Function

#End Region

#Region "TT_製品用シート_加工項目"

    ''' <summary>
    ''' Inserts processing-item rows for one product sheet, with every table column filled in
    ''' SelectField order.
    ''' </summary>
    Public Function TT_製品用シート_加工項目_Import(ByRef csvData As Object, ByVal 製品_No As Integer, ByVal シート_No As Integer, ByVal MaxRows As Integer)
        Dim I As Integer
        Dim i_Fld As Integer
        Dim J As Integer
        Dim strHead As String
        Dim strSQL As String

        strHead = "INSERT INTO TT_製品用シート_加工項目 ("
        I = 0
        i_Fld = 0
        ' No column is skipped here, so the VALUES list below must cover every field of the table.
        For Each Fld_Name As String In SelectField("TT_製品用シート_加工項目")
            If i_Fld = 0 Then
                i_Fld = i_Fld + 1
                strHead = strHead & Fld_Name
            Else
                strHead = strHead & "," & Fld_Name

            End If
            I = I + 1
        Next
        strHead = strHead & ") VALUES("
        For J = 0 To MaxRows
            If J >= 4 Then

                strSQL = ""

                ' A numeric first cell is written unquoted as a number. Anything else, including
                ' text that is not a number, becomes NULL.
                If csvData(J, 1) <> "" AndAlso IsNumeric(csvData(J, 1)) Then
                    strSQL = strSQL & csvData(J, 1)
                Else
                    strSQL = strSQL & " " & "NULL"
                End If

                strSQL = strSQL & データNULL(csvData(J, 2))
                ' The product and sheet numbers go after the two array values, matching their
                ' place in the table's field order.
                strSQL = strSQL & "," & 製品_No
                strSQL = strSQL & "," & シート_No
                strSQL = strSQL & ")"

                'SQL文実行    
                Publication.EcoMDB.Conect.Execute(strHead & strSQL)
            End If
        Next J
    End Function
#End Region

#Region "TT_製品用シート_構成部品"

    ''' <summary>
    ''' Inserts component-part rows for one product sheet, taking nine array columns plus the
    ''' product and sheet numbers.
    ''' </summary>
    Public Function TT_製品用シート_構成部品_Import(ByRef csvData As Object, ByVal 製品_No As Integer, ByVal シート_No As Integer, ByVal MaxRows As Integer)
        Dim I As Integer
        Dim i_Fld As Integer
        Dim J As Integer
        Dim strHead As String
        Dim strSQL As String

        'SQLの作成
        strHead = "INSERT INTO TT_製品用シート_構成部品 ("
        I = 0
        i_Fld = 0
        For Each Fld_Name As String In SelectField("TT_製品用シート_構成部品")
            ' 構成部品NO is left out of the column list, and no value is given for it.
            If Fld_Name <> "構成部品NO" Then
                If i_Fld = 0 Then
                    i_Fld = i_Fld + 1
                    strHead = strHead & Fld_Name
                Else
                    strHead = strHead & "," & Fld_Name

                End If
            End If
            I = I + 1
        Next

        'SQLの作成
        strHead = strHead & ") VALUES("

        I = 0
        i_Fld = 0

        For J = 0 To MaxRows
            If J >= 4 Then

                strSQL = ""

                ' This first cell is quoted text, not a number, with single quotes doubled.
                If csvData(J, 1) <> "" Then
                    strSQL = strSQL & " " & "'" & Replace(csvData(J, 1), "'", "''") & "'"

                Else
                    strSQL = strSQL & " " & "NULL"
                End If
                strSQL = strSQL & データNULL(csvData(J, 2))
                strSQL = strSQL & データNULL(csvData(J, 3))
                strSQL = strSQL & データNULL(csvData(J, 5))
                strSQL = strSQL & データNULL(csvData(J, 6))
                ' The product and sheet numbers sit between array columns 6 and 9, so they must
                ' keep this place to match the field order.
                strSQL = strSQL & "," & 製品_No
                strSQL = strSQL & "," & シート_No

                strSQL = strSQL & データNULL(csvData(J, 9))
                strSQL = strSQL & データNULL(csvData(J, 10))
                strSQL = strSQL & データNULL(csvData(J, 11))


                strSQL = strSQL & ")"

                'SQL文実行
                Publication.EcoMDB.Conect.Execute(strHead & strSQL)

            End If

        Next J
    End Function

#End Region

#Region "TT_製品用シート_重量"

    ''' <summary>
    ''' Inserts weight rows for one product sheet, with every table column filled.
    ''' </summary>
    Public Function TT_製品用シート_重量_Import(ByRef csvData As Object, ByVal 製品_No As Integer, ByVal シート_No As Integer, ByVal MaxRows As Integer)
        Dim I As Integer
        Dim i_Fld As Integer
        Dim J As Integer
        Dim strHead As String
        Dim strSQL As String

        'SQLの作成
        strHead = "INSERT INTO TT_製品用シート_重量 ("
        I = 0
        i_Fld = 0
        For Each Fld_Name As String In SelectField("TT_製品用シート_重量")
            If i_Fld = 0 Then
                i_Fld = i_Fld + 1
                strHead = strHead & Fld_Name
            Else
                strHead = strHead & "," & Fld_Name

            End If
            I = I + 1
        Next

        'SQLの作成
        strHead = strHead & ") VALUES("

        For J = 0 To MaxRows
            If J >= 4 Then

                '文字列連結の初期化
                strSQL = ""
                ' This checks for Nothing before IsNumeric, so a missing cell and a non-numeric
                ' cell both become NULL.
                If IsNothing(csvData(J, 1)) = False Then
                    If IsNumeric(csvData(J, 1)) = True Then
                        strSQL = strSQL & csvData(J, 1)
                    Else
                        strSQL = strSQL & " " & "NULL"
                    End If
                Else
                    strSQL = strSQL & " " & "NULL"
                End If
                strSQL = strSQL & データNULL(csvData(J, 2))
                strSQL = strSQL & "," & 製品_No
                strSQL = strSQL & "," & シート_No
                strSQL = strSQL & データNULL(csvData(J, 5))
                strSQL = strSQL & ")"

                'SQL文実行
                Publication.EcoMDB.Conect.Execute(strHead & strSQL)

            End If

        Next J
    End Function

#End Region

#Region "TT_製品用シート_製品DS項目"

    ''' <summary>
    ''' Inserts product DS item rows for one product sheet, sending column 4 through インベントリチェック with
    ''' the given Hashtable.
    ''' </summary>
    Public Function TT_製品用シート_製品DS項目_Import(ByRef csvData As Object, ByVal 製品_No As Integer, ByVal シート_No As Integer, ByVal MaxRows As Integer, ByRef インベントリ_H As Hashtable)
        Dim I As Integer
        Dim i_Fld As Integer
        Dim J As Integer
        Dim strHead As String
        Dim strSQL As String

        'SQLの作成
        strHead = "INSERT INTO TT_製品用シート_製品DS項目 ("
        I = 0
        i_Fld = 0
        For Each Fld_Name As String In SelectField("TT_製品用シート_製品DS項目")
            ' 製品DS項目NO is left out of the column list, and no value is given for it.
            If Fld_Name <> "製品DS項目NO" Then
                If i_Fld = 0 Then
                    i_Fld = i_Fld + 1
                    strHead = strHead & Fld_Name
                Else
                    strHead = strHead & "," & Fld_Name

                End If
            End If
            I = I + 1
        Next ' Fld_Name

        'SQLの作成
        strHead = strHead & ") VALUES("

        I = 0
        i_Fld = 0

        For J = 0 To MaxRows
            If J >= 4 Then

                '文字列連結の初期化
                strSQL = ""

                ' A numeric first cell is written unquoted, and an empty or non-numeric cell
                ' becomes NULL.
                If csvData(J, 1) <> "" AndAlso IsNumeric(csvData(J, 1)) Then
                    strSQL = strSQL & csvData(J, 1)

                Else
                    strSQL = strSQL & " " & "NULL"
                End If

                strSQL = strSQL & データNULL(csvData(J, 2))
                ' Column 4 is written as whatever インベントリチェック returns for the cell and the
                ' Hashtable, appended with no separator added here.
                strSQL = strSQL & インベントリチェック(インベントリ_H, csvData(J, 4))
                strSQL = strSQL & データNULL(csvData(J, 5))
                strSQL = strSQL & データNULL(csvData(J, 6))
                strSQL = strSQL & "," & 製品_No
                strSQL = strSQL & "," & シート_No

                strSQL = strSQL & ")"

                'SQL文実行
                Publication.EcoMDB.Conect.Execute(strHead & strSQL)

            End If

        Next J
    End Function

#End Region

End Class
