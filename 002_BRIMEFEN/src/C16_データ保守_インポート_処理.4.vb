Option Strict Off
Option Explicit On

Imports ADODB
Partial Public Class C16_データ保守_インポート_処理


    ''' <summary>
    ''' Inserts one TT_製品用シート_組立項目 row for each data row from 4 through MaxRows. Unlike the sheet
    ''' imports, no field is left out of the column list, so the table's fields must be, in order:
    ''' the value from column 1, the value from column 2, the product number, then the sheet number.
    ''' </summary>
    Public Function TT_製品用シート_組立項目_Import(ByRef csvData As Object, ByVal 製品_No As Integer, ByVal シート_No As Integer, ByVal MaxRows As Integer)
        Dim Flds As Integer
        Dim i As Integer
        Dim SQLヘッダ As String

        Dim strVAL As String
        Dim csvFld As String
        Dim d As Integer

        SQLヘッダ = "INSERT INTO TT_製品用シート_組立項目 ("
        Flds = 0
        d = 0
        For Each csvFld In SelectField("TT_製品用シート_組立項目")
            If d = 0 Then
                d = d + 1
                SQLヘッダ = SQLヘッダ & csvFld
            Else
                SQLヘッダ = SQLヘッダ & "," & csvFld
            End If
            Flds = Flds + 1
        Next
        SQLヘッダ = SQLヘッダ & ") VALUES("


        ' Rows 0 to 3 are skipped, so a MaxRows below 4 inserts nothing. csvData must have an
        ' index up to MaxRows in its first dimension.
        For i = 0 To MaxRows
            If 4 <= i Then
                strVAL = ""

                If csvData(i, 1) <> "" Then
                    ' CLng rounds instead of rejecting a fraction, with halves going to the even
                    ' number, so "12.5" is stored as 12 and "13.5" as 14. Text that is not
                    ' numeric, such as "A1", throws an exception and stops the loop. Rows already
                    ' executed stay inserted.
                    strVAL = strVAL & CStr(CLng(csvData(i, 1)))
                Else
                    ' There is no comma because this is the first value. The データNULL results that
                    ' follow are appended with no separator added here.
                    strVAL = strVAL & " NULL"
                End If
                strVAL = strVAL & データNULL(csvData(i, 2))
                strVAL = strVAL & "," & CStr(製品_No)
                strVAL = strVAL & "," & CStr(シート_No)
                strVAL = strVAL & ")"
                ' Each row is sent as its own statement as soon as it is built.
                EcoMDB.Conect.Execute((SQLヘッダ & strVAL))

            End If

        Next i


    End Function



    ''' <summary>
    ''' Fills the VALUES in this order: column 1 as an integer, then the sheet number in place of
    ''' column 2, then columns 3 and 4, then column 5 through インベントリチェック, then columns 6 to 9. After
    ''' that comes the product number in place of column 10, then columns 11 to 13. Columns 2 and 10
    ''' of the row are never read.
    ''' </summary>
    Public Function TT_サイト用シート_サイト消耗品_Import(ByRef csvData As Object, ByVal 製品_No As Integer, ByVal シート_No As Integer, ByVal MaxRows As Integer, ByRef インベントリ_H As Hashtable)
        Dim Flds As Integer
        Dim i As Integer
        Dim SQLヘッダ As String

        Dim strVAL As String
        Dim csvFld As String
        Dim d As Integer

        SQLヘッダ = "INSERT INTO TT_サイト用シート_サイト消耗品 ("
        Flds = 0
        d = 0
        For Each csvFld In SelectField("TT_サイト用シート_サイト消耗品")
            If d = 0 Then
                d = d + 1
                SQLヘッダ = SQLヘッダ & csvFld
            Else
                SQLヘッダ = SQLヘッダ & "," & csvFld
            End If
            Flds = Flds + 1
        Next

        SQLヘッダ = SQLヘッダ & ") VALUES("


        For i = 0 To MaxRows
            If 4 <= i Then
                strVAL = ""
                If csvData(i, 1) <> "" Then
                    strVAL = strVAL & CStr(CLng(csvData(i, 1)))
                Else
                    strVAL = strVAL & " NULL"
                End If
                strVAL = strVAL & "," & CStr(シート_No)
                strVAL = strVAL & データNULL(csvData(i, 3))
                strVAL = strVAL & データNULL(csvData(i, 4))
                ' The fifth value is passed through インベントリチェック along with the caller's inventory
                ' table instead of being written as it is. Like データNULL, its result is appended
                ' with no comma added here.
                strVAL = strVAL & インベントリチェック(インベントリ_H, csvData(i, 5))
                strVAL = strVAL & データNULL(csvData(i, 6))
                strVAL = strVAL & データNULL(csvData(i, 7))
                strVAL = strVAL & データNULL(csvData(i, 8))
                strVAL = strVAL & データNULL(csvData(i, 9))
                strVAL = strVAL & "," & CStr(製品_No)
                strVAL = strVAL & データNULL(csvData(i, 11))
                strVAL = strVAL & データNULL(csvData(i, 12))
                strVAL = strVAL & データNULL(csvData(i, 13))
                strVAL = strVAL & ")"

                EcoMDB.Conect.Execute((SQLヘッダ & strVAL))

            End If

        Next i

    End Function


    ''' <summary>
    ''' Builds exactly the same value sequence as the consumables import, including the inventory
    ''' check on column 5. The target table's fields must therefore follow the same order as
    ''' TT_サイト用シート_サイト消耗品.
    ''' </summary>
    Public Function TT_サイト用シート_サイト排出物_Import(ByRef csvData As Object, ByVal 製品_No As Integer, ByVal シート_No As Integer, ByVal MaxRows As Integer, ByRef インベントリ_H As Hashtable)
        Dim i As Integer
        Dim SQLヘッダ As String
        Dim strVAL As String
        Dim csvFld As String
        Dim col As Integer
        Dim Arr As New ArrayList()

        SQLヘッダ = "INSERT INTO TT_サイト用シート_サイト排出物 ("
        col = 0
        For Each csvFld In SelectField("TT_サイト用シート_サイト排出物")
            If col = 0 Then
                col = col + 1
                SQLヘッダ = SQLヘッダ & csvFld
            Else
                SQLヘッダ = SQLヘッダ & "," & csvFld
            End If
        Next

        SQLヘッダ = SQLヘッダ & ") VALUES("


        For i = 0 To MaxRows
            If 4 <= i Then
                strVAL = ""
                If csvData(i, 1) <> "" Then
                    strVAL = strVAL & CStr(CLng(csvData(i, 1)))
                Else
                    strVAL = strVAL & " NULL"
                End If

                strVAL = strVAL & "," & CStr(シート_No)
                strVAL = strVAL & データNULL(csvData(i, 3))
                strVAL = strVAL & データNULL(csvData(i, 4))
                ' The same inventory table is used here as in the consumables import, so a caller
                ' can pass one hashtable to both.
                strVAL = strVAL & インベントリチェック(インベントリ_H, csvData(i, 5))
                strVAL = strVAL & データNULL(csvData(i, 6))
                strVAL = strVAL & データNULL(csvData(i, 7))
                strVAL = strVAL & データNULL(csvData(i, 8))
                strVAL = strVAL & データNULL(csvData(i, 9))
                strVAL = strVAL & "," & CStr(製品_No)
                strVAL = strVAL & データNULL(csvData(i, 11))
                strVAL = strVAL & データNULL(csvData(i, 12))
                strVAL = strVAL & データNULL(csvData(i, 13))
                strVAL = strVAL & ")"

                EcoMDB.Conect.Execute((SQLヘッダ & strVAL))

            End If

        Next i
    End Function


    ''' <summary>
    ''' Writes the sheet number, columns 2 to 4, and then the product number. Column 1 of the row is
    ''' not read.
    ''' </summary>
    Public Function TT_サイト用シート_同一サイト_Import(ByRef csvData As Object, ByVal 製品_No As Integer, ByVal シート_No As Integer, ByVal MaxRows As Integer)
        Dim Flds As Integer
        Dim i As Integer
        Dim SQLヘッダ As String
        Dim strVAL As String
        Dim csvFld As String
        Dim col As Integer
        Dim Arr As New ArrayList()

        SQLヘッダ = "INSERT INTO TT_サイト用シート_同一サイト ("
        Flds = 0
        col = 0
        For Each csvFld In SelectField("TT_サイト用シート_同一サイト")
            If col = 0 Then
                col = col + 1
                SQLヘッダ = SQLヘッダ & csvFld
            Else
                SQLヘッダ = SQLヘッダ & "," & csvFld
            End If
            Flds = Flds + 1
        Next

        SQLヘッダ = SQLヘッダ & ") VALUES("


        For i = 0 To MaxRows
            If 4 <= i Then
                strVAL = ""

                ' The sheet number is the first value, so no blank check is made here. Every row
                ' from 4 through MaxRows is inserted, even when all of its cells are empty.
                strVAL = strVAL & CStr(シート_No)
                strVAL = strVAL & データNULL(csvData(i, 2))
                strVAL = strVAL & データNULL(csvData(i, 3))
                strVAL = strVAL & データNULL(csvData(i, 4))
                strVAL = strVAL & "," & CStr(製品_No)
                strVAL = strVAL & ")"

                EcoMDB.Conect.Execute((SQLヘッダ & strVAL))

            End If

        Next i
    End Function

    ''' <summary>
    ''' Writes the sheet number, column 2, and then the product number in place of column 3,
    ''' followed by columns 4 and 5.
    ''' </summary>
    Public Function TM_サイト用シート_製品名_Import(ByRef csvData As Object, ByVal 製品_No As Integer, ByVal シート_No As Integer, ByVal MaxRows As Integer)
        Dim Flds As Integer
        Dim i As Integer
        Dim SQLヘッダ As String
        Dim strVAL As String
        Dim csvFld As String
        Dim col As Integer
        Dim Arr As New ArrayList()

        SQLヘッダ = "INSERT INTO TM_サイト用シート_製品名 ("
        Flds = 0
        col = 0
        For Each csvFld In SelectField("TM_サイト用シート_製品名")
            If col = 0 Then
                col = col + 1
                SQLヘッダ = SQLヘッダ & csvFld
            Else
                SQLヘッダ = SQLヘッダ & "," & csvFld
            End If
            Flds = Flds + 1
        Next

        SQLヘッダ = SQLヘッダ & ") VALUES("

        For i = 0 To MaxRows
            If 4 <= i Then
                strVAL = ""

                ' As in the same-site import, nothing is checked first, so blank rows still
                ' produce an insert.
                strVAL = strVAL & CStr(シート_No)
                strVAL = strVAL & データNULL(csvData(i, 2))
                strVAL = strVAL & "," & CStr(製品_No)
                strVAL = strVAL & データNULL(csvData(i, 4))
                strVAL = strVAL & データNULL(csvData(i, 5))
                strVAL = strVAL & ")"

                EcoMDB.Conect.Execute((SQLヘッダ & strVAL))

            End If

        Next i
    End Function


    ''' <summary>
    ''' Writes the sheet number, column 2, and the product number. The fourth value comes from
    ''' 配分項目チェック, which is given the cell and the caller's item table.
    ''' </summary>
    Public Function TM_サイト用シート_配分項目_Import(ByRef csvData As Object, ByVal 製品_No As Integer, ByVal シート_No As Integer, ByVal MaxRows As Integer, ByRef Hash項目 As Hashtable)
        Dim Flds As Integer
        Dim i As Integer
        Dim SQLヘッダ As String
        Dim strVAL As String
        Dim csvFld As String
        Dim col As Integer
        Dim Arr As New ArrayList()

        SQLヘッダ = "INSERT INTO TM_サイト用シート_配分項目 ("
        Flds = 0
        col = 0
        For Each csvFld In SelectField("TM_サイト用シート_配分項目")
            If col = 0 Then
                col = col + 1
                SQLヘッダ = SQLヘッダ & csvFld
            Else
                SQLヘッダ = SQLヘッダ & "," & csvFld
            End If
            Flds = Flds + 1
        Next

        SQLヘッダ = SQLヘッダ & ") VALUES("

        For i = 0 To MaxRows
            If 4 <= i Then
                strVAL = ""

                strVAL = strVAL & CStr(シート_No)
                strVAL = strVAL & データNULL(csvData(i, 2))
                strVAL = strVAL & "," & CStr(製品_No)
                ' 配分項目チェック takes the cell first and the table second, which is the reverse of
                ' インベントリチェック's argument order. Its result is appended with no separator added
                ' here.
                strVAL = strVAL & 配分項目チェック(csvData(i, 4), Hash項目)
                strVAL = strVAL & ")"

                EcoMDB.Conect.Execute((SQLヘッダ & strVAL))

            End If

        Next i
    End Function

End Class
