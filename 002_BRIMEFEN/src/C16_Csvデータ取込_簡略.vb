' Loads a CSV export into a row-by-column array of cell values with both lower bounds 1.
' Csvデータ取込_Main reads the whole file, takes the row and column counts from the second line, and
' sizes a column-first work array. It fills that array through chrParamArrayEx, trims trailing
' blank rows with gChkDateNull, transposes the result into Csv_data with gMakeArray, and removes
' an apostrophe from each cell. Cell_Rows and Cell_Cols are shared state that every step reads,
' and Main resets them from the work array's bounds before the transpose, so the helpers only get
' correct sizes when called in that order.
Option Explicit On 

Imports ADODB

Public Class C16_Csvデータ取込_簡略


    ''' <summary>
    ''' Result array indexed (row, column) with both lower bounds 1; only Csvデータ取込_Main assigns it.
    ''' </summary>
    Public Csv_data(,) As Object
    ''' <summary>
    ''' The meaning of these counts shifts during Main: first the header counts, then the work
    ''' array's upper bounds after blank rows are trimmed.
    ''' </summary>
    Public Cell_Rows As Integer
    Public Cell_Cols As Integer
    ''' <summary>
    ''' メインサブルーチン
    ''' </summary>
    Public Function Csvデータ取込_Main(ByRef FileName As String)
        Dim ArrCsv(,) As Object
        Dim str() As String
        Dim v_str() As String
        Dim intFile As Integer
        Dim strline As String
        Dim intEndRows As Integer = 0

        Dim strcrLf As String = "," & vbCrLf

        ' Read in Encoding.Default, the encoding the export writes with. InputString decodes with the
        ' culture's ANSI code page, which under Mono (UTF-8 locale) is not the encoding of the file.
        strline = System.IO.File.ReadAllText(FileName, System.Text.Encoding.Default)

        ' Mono ends written lines with LF alone where Windows writes CRLF; both are read as CRLF.
        strline = strline.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)

        ' Drops one trailing comma at the end of every line, so a line a,b, parses as two fields
        ' rather than three.
        strline = strline.Replace(strcrLf, vbCrLf)

        ' Splitting on CR alone leaves each later piece starting with LF. Only the piece count and
        ' the second line are used, and the LF sits inside that line's first field, which is never
        ' read.
        str = strline.Split(vbCr)

        ' The second line holds key:value fields: the value after the colon in field 2 is the
        ' column count, and in field 1 the row count. Example: a second line a,b:10,c:4 gives
        ' Cell_Cols 4 and Cell_Rows 13 (10 plus 3).
        v_str = str(1).Split(",")
        Cell_Cols = CInt(v_str(2).Split(":")(1).Replace("""", "").Trim)
        v_str = str(1).Split(",")
        Cell_Rows = CInt(v_str(1).Split(":")(1).Replace("""", "").Trim) + 3

        ' 実データ行数
        intEndRows = str.Length
        ' Cell_Rows must be at least the number of lines, because chrParamArrayEx writes one row
        ' per line starting at row 1 and would index past the array otherwise.
        If Cell_Rows < intEndRows Then
            Cell_Rows = intEndRows
        End If

        ' Columns come first so that rows are the last dimension, the only one ReDim Preserve in
        ' gChkDateNull is allowed to resize.
        ReDim ArrCsv(Cell_Cols, Cell_Rows)

        Me.chrParamArrayEx(strline, ArrCsv, ",", vbCrLf, """")

        Me.gChkDateNull(ArrCsv)

        ' Cell_Rows is now the last non-blank row found by gChkDateNull; gMakeArray and シングル文字変換
        ' size their loops from these values.
        Cell_Cols = UBound(ArrCsv, 1)
        Cell_Rows = UBound(ArrCsv, 2)

        'ワークシートにデータを転記
        Csv_data = Me.gMakeArray(ArrCsv)

        シングル文字変換()

        Return Csv_data

    End Function


    ''' <summary>
    ''' Shrinks ArrCsv so it ends at its last row with any non-blank cell, scanning upward from row
    ''' Cell_Rows and joining that row's cells, where Nothing counts as empty. If every row down to
    ''' 1 is blank, the loop stops at row 0 and the array keeps its size.
    ''' </summary>
    Private Sub gChkDateNull(ByRef ArrCsv)
        Dim iChkRange(1) As Integer
        Dim jChkRange(1) As Integer
        Dim iChk As Integer
        Dim strChk As String
        Dim i As Integer

        iChkRange(0) = Cell_Rows
        iChkRange(1) = Cell_Cols

        jChkRange(0) = 1
        jChkRange(1) = 1

        iChk = Cell_Rows
        strChk = String.Empty

        Do
            For i = 0 To Cell_Cols
                strChk = strChk & Me.gNull(ArrCsv(i, iChk))
            Next

            If strChk.Trim.Length > 0 Then
                ReDim Preserve ArrCsv(Cell_Cols, iChk)
                Exit Do
            Else
                iChk = iChk - 1
                If iChk = 0 Then Exit Do
            End If

            strChk = String.Empty
        Loop
    End Sub

    ''' <summary>
    ''' Turns a missing cell into an empty string, so the concatenation in gChkDateNull treats it as
    ''' blank.
    ''' </summary>
    Private Function gNull(ByVal str As String) As String
        If str Is Nothing Then
            Return ""
        Else
            Return str
        End If
    End Function

    ''' <summary>
    ''' Builds a Cell_Rows by Cell_Cols array with lower bounds 1 and transposes the work array into
    ''' it: result (i, j) takes ArrCsv(j - 1, i), so parsed column 0 becomes column 1. Positions
    ''' outside ArrCsv's bounds stay Nothing.
    ''' </summary>
    Private Function gMakeArray(ByVal ArrCsv) As Array
        Dim iChkRange(1) As Integer
        Dim jChkRange(1) As Integer
        Dim Csv As Array
        Dim iMaxArr As Integer
        Dim jMaxArr As Integer
        Dim i As Integer
        Dim j As Integer

        iChkRange(0) = Cell_Rows
        iChkRange(1) = Cell_Cols

        jChkRange(0) = 1
        jChkRange(1) = 1

        Csv = Array.CreateInstance(GetType(Object), iChkRange, jChkRange)

        iMaxArr = UBound(ArrCsv, 2)
        jMaxArr = UBound(ArrCsv, 1)

        For j = 1 To Cell_Cols
            For i = 1 To Cell_Rows
                If iMaxArr >= i And jMaxArr >= j Then

                    Csv.SetValue(ArrCsv(j - 1, i), i, j)
                End If

            Next
        Next

        Return Csv

    End Function

    ''' <summary>
    ''' Splits Inp into lines on Ret and each line into fields on Dev, writing field k of line n to
    ''' Word(LBound + k, n). Because n starts at 1, row 0 stays empty, and fields past the column
    ''' upper bound are dropped. Returns the row upper bound of Word, not the number of rows parsed.
    ''' </summary>
    Public Function chrParamArrayEx(ByRef Inp As String, ByRef Word(,) As Object, Optional ByRef Dev As String = ",", Optional ByRef Ret As String = vbCrLf, Optional ByRef Quote As String = """") As Integer
        chrParamArrayEx = 0
        With Me

            Dim Wlen As Short
            Dim v As Integer
            Wlen = Ret.Length
            Dim s1 As Integer, s2 As Integer, s3 As Integer, s4 As Integer, sCount As Integer
            Dim colMin As Integer, colMax As Integer, rowNo As Integer, inpLen As Integer
            Dim Word2 As String, Word3 As String

            colMin = LBound(Word, 1)
            colMax = UBound(Word, 1)
            rowNo = 1
            s2 = 1
            v = 1
            inpLen = Inp.Length
            Do While v <= inpLen
                s4 = InStr(v, Inp, Ret)
                If s4 > 0 Then
                    Word2 = Mid(Inp, v, s4 - v)
                    v = s4 + Wlen
                Else
                    Word2 = Mid(Inp, v)
                    v = inpLen + 1
                End If
                sCount = Word2.Length
                s3 = colMin - 1
                Do
                    s3 = s3 + 1
                    ' A field that starts with Quote runs to the next Quote, and a doubled Quote
                    ' adds one literal Quote; the line "a""b",c gives a"b and then c. With no
                    ' closing Quote on the line, the rest of the line plus Ret is kept and the
                    ' next line is pulled in, so one field can span lines while rowNo stays the
                    ' same.
                    If Mid(Word2, s2, 1) = Quote Then
                        '"が見つかったとき
                        s2 = s2 + 1
                        Do
                            s1 = InStr(s2, Word2, Quote)
                            If s1 > 0 Then
                                'でかたまり
                                Word3 = Word3 & Mid(Word2, s2, s1 - s2)
                                s2 = s1 + 1
                                ' Ends the field once the position after the closing quote reaches
                                ' the line length.
                                If s2 >= sCount Then
                                    Exit Do
                                ElseIf Mid(Word2, s2, 1) = Dev Then
                                    Exit Do
                                ElseIf Mid(Word2, s2, 1) = Quote Then
                                    s2 = s2 + 1
                                    Word3 = Word3 & Quote
                                End If
                            Else
                                'が見つからない場合
                                If v > inpLen Then
                                    Word3 = Word3 & Mid(Word2, s2)
                                    Exit Do
                                End If
                                Word3 = Word3 & Mid(Word2, s2) & Ret
                                s4 = InStr(v, Inp, Ret)

                                If s4 > 0 Then
                                    Word2 = Mid(Inp, v, s4 - v)
                                    v = s4 + Wlen
                                Else
                                    Word2 = Mid(Inp, v)
                                    v = inpLen + 1
                                    ' On the last piece of input, text containing no Dev is taken
                                    ' whole as the end of the open field.
                                    If InStr(Word2, Dev) = 0 Then
                                        Word3 = Word3 & Word2
                                        Exit Do
                                    End If
                                End If

                                sCount = Word2.Length
                                s2 = 1
                            End If
                        Loop
                    Else
                        ' An unquoted field runs to the next Dev or to the end of the line; in the
                        ' second case s1 is 0, which ends the field loop for this line.
                        s1 = InStr(s2, Word2, Dev)
                        If s1 > 0 Then
                            Word3 = Mid(Word2, s2, s1 - s2)
                            s2 = s1
                        Else
                            Word3 = Mid(Word2, s2)
                            s2 = sCount
                        End If
                    End If
                    If s3 <= colMax Then
                        Word(s3, rowNo) = Word3
                    End If
                    s2 = s2 + 1
                    Word3 = ""
                Loop While s1 <> 0
                ' Field scanning restarts at character 1 for the next line.
                s2 = 1
                rowNo = rowNo + 1
            Loop

            chrParamArrayEx = UBound(Word, 2)

        End With

    End Function
    ''' <summary>
    ''' 改行文字のみ(改行文字=chr(10))があった場合、全て削除。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub 改行文字変換()

        ' Walks rows 1 to Cell_Rows and columns 1 to Cell_Cols, so Csv_data must already be built;
        ' cells that are Nothing are left alone.
        For 行 As Integer = 1 To Cell_Rows
            For 列 As Integer = 1 To Cell_Cols
                If Not Csv_data(行, 列) Is Nothing Then
                    Csv_data(行, 列) = Replace(Csv_data(行, 列), Chr(10), "")
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' シングルコートを全削除
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub シングル文字変換()

        For 行 As Integer = 1 To Cell_Rows
            For 列 As Integer = 1 To Cell_Cols
                If Not Csv_data(行, 列) Is Nothing Then
                    ' With start 1 and count 1, only the first apostrophe in each cell is removed:
                    ' 'a'b becomes a'b.
                    Csv_data(行, 列) = Replace(Csv_data(行, 列), "'", Nothing, 1, 1)
                End If
            Next
        Next

    End Sub

End Class
