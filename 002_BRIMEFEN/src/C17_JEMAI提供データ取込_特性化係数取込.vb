' Imports a characterization-coefficient workbook into the database in stages. New_EXCEL_確認_特性化
' rejects a workbook unless it has at least two sheets and the version label on the sheet at index
' 1, copies it over the target path, and returns the sheet names through mySheetName.
' EXCEL_DATA_GET_特性化 takes those names to pick its sheet and fills the caller's two-dimensional
' string tables. EXCEL_DATA_UPDATE_特性化 writes those same tables into the TM_ tables inside one
' transaction, treating a table whose second bound is 0 as empty and reading entries from index 1.
' Excel_控え_特性化 mirrors TM_ tables into TW_ work tables, and Excel_Get_Data_Check_特性化 compares TW_
' selections against TM_ ones.
Imports dorriria.Button
Partial Public Class C17_JEMAI提供データ取込_特性化係数取込
    Inherits C17_JEMAI提供データ取込_共通
    ''' <summary>
    ''' Progress dialog shared by 処理経過表示更新 and EXCEL_DATA_GET_特性化; the import sets its range, shows
    ''' it, and hides and closes it both on success and in its Catch block.
    ''' </summary>
    Public Prog As New WaitDialog

    ''' <summary>
    ''' Doubles every single quote so the value can sit between quotes in SQL text, e.g. a'b becomes
    ''' 'a''b'. Every quoted literal in this class passes through it; numeric values are
    ''' concatenated into the SQL without it.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' Advances the bar one step and appends the "processing" suffix to msg for the sub-message.
    ''' DoEvents lets the dialog repaint while the import loop holds the UI thread. msg is not
    ''' changed despite ByRef, and the result is always 0.
    ''' </summary>
    Public Function 処理経過表示更新(ByRef msg As String) As Integer
        Prog.ProgressValue += 1
        Prog.SubMsg = msg & "  処理中..."
        Application.DoEvents()

        Return 0

    End Function
    ''' <summary>
    ''' Reads the sheet mySheetName(1) as one array and walks it block by block. A block is five
    ''' columns starting at column 3 (then 8, 13, ...), with its key in row 1, its vertical-axis key
    ''' in row 2, header texts in rows 9 to 20 and data rows from row 21 down, the rows ending at
    ''' the first empty cell in column 2. Kept data rows go to Data_Table1, flagged ones also to
    ''' Data_Table3; each block's first row adds one entry to Data_Table2 and Data_Table4; cell
    ''' (10,1) goes to Data_Table5. Returns 0, or -1 when the workbook will not open; other errors
    ''' are rethrown.
    ''' </summary>
    Public Function EXCEL_DATA_GET_特性化(ByRef Data_Table1(,) As String, ByRef Data_Table2(,) As String, ByRef Data_Table3(,) As String _
                                      , ByRef Data_Table4(,) As String, ByRef Data_Table5(,) As String, ByRef Data_Table6(,) As String _
                                      , ByRef Data_Table7(,) As String, ByRef myFileName As String, ByRef mySheetName() As String) As Short

        Dim ALLCountRows As Integer
        Dim Updates As Integer
        Dim UW_Keys As String
        Dim Excel As New C17_ExcelMake

        Dim i As Integer
        Dim Rows As Integer, Cols As Integer
        Dim ExcelBuf As Array = Nothing

        Prog.MainMsg = "ただいま特性化係数取り込み中です。しばらくお待ちください。"
        Prog.SubMsg = ""

        Prog.ProgressMsg = ""
        Prog.ProgressMin = 0
        Prog.ProgressStep = 1
        Prog.btnCancel.Visible = False

        ' The workbook is opened with the same fixed string used elsewhere in this class. On
        ' failure the message is shown and -1 returned before the dialog is shown, so nothing
        ' needs closing.
        If Excel.ExOpen(myFileName, "567354") = False Then
            Call EMsg.Eco_MsgBox_Exc("特性化係数ファイルを開くことができません" & vbCr & _
                        "( " & myFileName & " )")
            Return -1
        End If


        Dim Split_Data() As String
        Dim Num_Cl As Integer = 0
        Dim Num_Rw As Integer = 0

        ALLCountRows = 0 : Rows = 0 : i = 0


        ' The whole sheet is copied once into ExcelBuf, so every later read in the loop is an
        ' array lookup in (row, column) order rather than a call into the workbook.
        ExcelBuf = Excel.GetArray(mySheetName(1))
        Rows = ExcelBuf.GetLength(0)
        Cols = ExcelBuf.GetLength(1)

        Prog.Show()

        ' Progress estimate: data rows below row 26 times the number of five-column blocks, plus
        ' one. E.g. Rows 126 and Cols 23 give 100 × 4 + 1 = 401. Because / is floating division, a
        ' column count that is not 3 plus a multiple of 5 gives a fraction that is rounded on
        ' assignment, e.g. Cols 25 gives 100 × 4.4 + 1 = 441.
        Updates = (Rows - 26) * ((Cols - 3) / 5) + 1
        Prog.ProgressMax = Updates
        Prog.ProgressValue = 0
        Application.DoEvents()

        ' This first call already takes one step of the bar before the loop starts stepping.
        Call 処理経過表示更新("シート名称 : " & mySheetName(1))

        Try
        ' Cursor state: i marks whether the first cell has been checked, Num_Rw is the offset of
        ' the current data row below row 21, and Num_Cl the offset of the current block from
        ' column 3. Each pass first moves the cursor, then processes the cell it lands on.
        Do While (True)

            Prog.ProgressValue += 1
            ' On the first pass the loop ends with no entries when row 21 of column 2 or the first
            ' block's key cell is empty; Data_Table5 is still read after the loop in that case.
            If i = 0 Then
                If Excel._E(ExcelBuf(21, 2)).Length = 0 Then Exit Do
                If Excel._E(ExcelBuf(1, 3)).Length = 0 Then Exit Do
                i = 1
            Else
                ' If the next row's marker in column 2 is empty the block is done: go back to row
                ' 21 and move five columns right, stopping when the next block's key cell is
                ' empty. E.g. markers in rows 21 to 23 give passes at Num_Rw 0, 1, 2; the next
                ' pass sees row 24 empty and moves to column 8 with Num_Rw 0. Column 2 is shared,
                ' so every block is read for the same rows.
                If Excel._E(ExcelBuf(21 + Num_Rw + 1, 2)).Length = 0 Then
                    Num_Rw = 0
                    If Excel._E(ExcelBuf(1, 3 + Num_Cl + 5)).Length = 0 Then Exit Do
                    Num_Cl += 5
                Else
                    Num_Rw += 1
                End If
                ALLCountRows += 1
            End If

            ' A row is kept when its Japanese name cell is non-empty and is not END after
            ' narrowing (so a full-width ＥＮＤ matches too), or when the English name, sequence or
            ' value cell is non-empty. A row holding only END in column 3 is skipped. And and Or
            ' here evaluate every operand.
            If ((Not (Excel._E(ExcelBuf(21 + Num_Rw, 3 + Num_Cl)).Length = 0)) And _
                (Not (StrConv(Excel._E(ExcelBuf(21 + Num_Rw, 3 + Num_Cl)), vbNarrow) = "END"))) Or _
               (Not (Excel._E(ExcelBuf(21 + Num_Rw, 4 + Num_Cl)).Length = 0)) Or _
               (Not (Excel._E(ExcelBuf(21 + Num_Rw, 6 + Num_Cl)).Length = 0)) Or _
               (Not (Excel._E(ExcelBuf(21 + Num_Rw, 7 + Num_Cl)).Length = 0)) Then

                '特性化係数選択情報の書き込み
                ReDim Preserve Data_Table1(10, UBound(Data_Table1, 2) + 1)
                ' From here Rows is reused as the index of the slot just appended to whichever
                ' table is being filled; the sheet row count it held earlier was only needed for
                ' Updates.
                Rows = UBound(Data_Table1, 2)

                '
                '特性化係数キー
                '

                UW_Keys = StrConv(Excel._E(ExcelBuf(1, 3 + Num_Cl)), vbNarrow)

                ' The key must hold at least two hyphens. With fewer, indexing Split_Data(1) or
                ' (2) throws. The exception still reaches the caller, after the dialog is hidden
                ' and the workbook closed.
                Split_Data = (UW_Keys.Split("-"))
                ' StrConv with vbNarrow turns full-width digits and hyphens into ASCII before
                ' splitting. Each key part is padded with zeros to four characters and the
                ' sequence to five; PadLeft never shortens a longer part. E.g. key 12-3-45 with
                ' sequence 7 gives 0012-0003-0045-00007.
                Data_Table1(1, Rows) = Split_Data(0).PadLeft(4, "0") & "-" & _
                                       Split_Data(1).PadLeft(4, "0") & "-" & _
                                       Split_Data(2).PadLeft(4, "0") & "-" & _
                                       StrConv(Excel._E(ExcelBuf(21 + Num_Rw, 6 + Num_Cl)), vbNarrow).PadLeft(5, "0")

                ' Columns 2 to 4 keep the parts unpadded, e.g. 12, 3 and 45 for the key above.
                Data_Table1(2, Rows) = Split_Data(0)
                Data_Table1(3, Rows) = Split_Data(1)
                Data_Table1(4, Rows) = Split_Data(2)

                ' Column 5 holds the same padded sequence used at the end of column 1, so the two
                ' always agree.
                Data_Table1(5, Rows) = StrConv(Excel._E(ExcelBuf(21 + Num_Rw, 6 + Num_Cl)), vbNarrow).PadLeft(5, "0")
                ' Japanese and English names come from block columns +0 and +1 as written in the
                ' cell, without vbNarrow.
                Data_Table1(6, Rows) = Excel._E(ExcelBuf(21 + Num_Rw, 3 + Num_Cl))
                Data_Table1(7, Rows) = Excel._E(ExcelBuf(21 + Num_Rw, 4 + Num_Cl))


                '分類１１
                UW_Keys = StrConv(Excel._E(ExcelBuf(2, 3 + Num_Cl)), vbNarrow)
                ' The vertical-axis key from row 2 is padded the same way but carries no sequence,
                ' and it also needs two hyphens to split into three parts.
                Split_Data = (UW_Keys.Split("-"))
                Data_Table1(8, Rows) = Split_Data(0).PadLeft(4, "0") & "-" & _
                                       Split_Data(1).PadLeft(4, "0") & "-" & _
                                       Split_Data(2).PadLeft(4, "0")
                ' The value from block column +4 is stored as text; it is converted only when the
                ' database receives it.
                Data_Table1(9, Rows) = Excel._E(ExcelBuf(21 + Num_Rw, 7 + Num_Cl))

                '選択区分
                UW_Keys = StrConv(Excel._E(ExcelBuf(21 + Num_Rw, 5 + Num_Cl)), vbNarrow)
                ' Only 1 in block column +2, after narrowing so a full-width １ counts too, selects
                ' the row; blank or any other text gives 0. Assigning the integer to the String
                ' variable stores "1" or "0".
                If UW_Keys = "1" Then
                    UW_Keys = 1
                Else
                    UW_Keys = 0
                End If
                Data_Table1(10, Rows) = UW_Keys

                ' CDbl reads the stored flag back; each selected row also gets a Data_Table3
                ' entry, so Data_Table3 holds a subset of the Data_Table1 rows.
                If CDbl(Data_Table1(10, Rows)) = 1 Then


                    '特性化係数情報の書き込み
                    ReDim Preserve Data_Table3(9, UBound(Data_Table3, 2) + 1)
                    ' Rows now indexes Data_Table3; the Data_Table1 entry for this sheet row is
                    ' already complete.
                    Rows = UBound(Data_Table3, 2)

                    UW_Keys = StrConv(Excel._E(ExcelBuf(1, 3 + Num_Cl)), vbNarrow)
                    Split_Data = (UW_Keys.Split("-"))
                    '特性化係数キー
                    Data_Table3(1, Rows) = Split_Data(0).PadLeft(4, "0") & "-" & _
                                           Split_Data(1).PadLeft(4, "0") & "-" & _
                                           Split_Data(2).PadLeft(4, "0")

                    Data_Table3(2, Rows) = Split_Data(0)
                    Data_Table3(3, Rows) = Split_Data(1)
                    Data_Table3(4, Rows) = Split_Data(2)
                    ' Column 5 copies the third key part, not the row sequence;
                    ' EXCEL_DATA_UPDATE_特性化 writes it to the シーケンスNO column of TM_特性化係数.
                    Data_Table3(5, Rows) = Data_Table3(4, Rows)

                    UW_Keys = StrConv(Excel._E(ExcelBuf(2, 3 + Num_Cl)), vbNarrow)
                    Split_Data = (UW_Keys.Split("-"))
                    '分類1
                    Data_Table3(6, Rows) = Split_Data(0).PadLeft(4, "0") & "-" & _
                                           Split_Data(1).PadLeft(4, "0") & "-" & _
                                           Split_Data(2).PadLeft(4, "0")
                    ' Column 7 is the padded row sequence, written to 縦軸シーケンスNO by the update.
                    Data_Table3(7, Rows) = StrConv(Excel._E(ExcelBuf(21 + Num_Rw, 6 + Num_Cl)), vbNarrow).PadLeft(5, "0")
                    ' The unit is the same fixed text for every entry.
                    Data_Table3(8, Rows) = "kg"
                    Data_Table3(9, Rows) = Excel._E(ExcelBuf(21 + Num_Rw, 7 + Num_Cl))
                End If

            End If

            ' The first row of each block (Num_Rw 0) adds one definition entry and one name entry
            ' whether or not that row passed the content test above, so Data_Table2 and
            ' Data_Table4 get exactly one entry per block.
            If Num_Rw = 0 Then

                '特性化係数定義情報の書き込み
                ReDim Preserve Data_Table2(2, UBound(Data_Table2, 2) + 1)
                Rows = UBound(Data_Table2, 2)

                UW_Keys = StrConv(Excel._E(ExcelBuf(1, 3 + Num_Cl)), vbNarrow)
                Split_Data = (UW_Keys.Split("-"))
                '特性化係数キー
                Data_Table2(1, Rows) = Split_Data(0).PadLeft(4, "0") & "-" & _
                                       Split_Data(1).PadLeft(4, "0") & "-" & _
                                       Split_Data(2).PadLeft(4, "0")
                ' The definition text comes from row 15 of the block's first column, the same cell
                ' that fills Data_Table4 column 9.
                Data_Table2(2, Rows) = Excel._E(ExcelBuf(15, 3 + Num_Cl))


                '特性化係数名称情報の書き込み
                ReDim Preserve Data_Table4(17, UBound(Data_Table4, 2) + 1)
                Rows = UBound(Data_Table4, 2)

                UW_Keys = StrConv(Excel._E(ExcelBuf(1, 3 + Num_Cl)), vbNarrow)
                Split_Data = (UW_Keys.Split("-"))
                '特性化係数キー
                Data_Table4(1, Rows) = Split_Data(0).PadLeft(4, "0") & "-" & _
                                       Split_Data(1).PadLeft(4, "0") & "-" & _
                                       Split_Data(2).PadLeft(4, "0")
                Data_Table4(2, Rows) = Split_Data(0)
                Data_Table4(3, Rows) = Split_Data(1)
                Data_Table4(4, Rows) = Split_Data(2)
                Data_Table4(5, Rows) = Data_Table4(4, Rows)
                ' Rows 9, 11, 10 and 12 inherit the previous block's value when blank, so a header
                ' written once above a run of blocks is repeated for each of them. On the first
                ' block Rows - 1 is slot 0 when the caller passed an empty table, so the value
                ' comes from that slot.
                UW_Keys = Excel._E(ExcelBuf(9, 3 + Num_Cl))
                If UW_Keys.Length = 0 Then
                    Data_Table4(6, Rows) = Data_Table4(6, Rows - 1)
                Else
                    Data_Table4(6, Rows) = UW_Keys
                End If
                UW_Keys = Excel._E(ExcelBuf(11, 3 + Num_Cl))
                If UW_Keys.Length = 0 Then
                    Data_Table4(7, Rows) = Data_Table4(7, Rows - 1)
                Else
                    Data_Table4(7, Rows) = UW_Keys
                End If
                ' Rows 13, 15 and 19 hold the further Japanese headings, copied as they are with
                ' no carry-forward; columns 6 to 10 become 小分類日本語 and 小分類1 to 4日本語 in the update.
                Data_Table4(8, Rows) = Excel._E(ExcelBuf(13, 3 + Num_Cl))
                Data_Table4(9, Rows) = Excel._E(ExcelBuf(15, 3 + Num_Cl))
                Data_Table4(10, Rows) = Excel._E(ExcelBuf(19, 3 + Num_Cl))

                UW_Keys = Excel._E(ExcelBuf(10, 3 + Num_Cl))
                If UW_Keys.Length = 0 Then
                    Data_Table4(11, Rows) = Data_Table4(11, Rows - 1)
                Else
                    Data_Table4(11, Rows) = UW_Keys
                End If

                UW_Keys = Excel._E(ExcelBuf(12, 3 + Num_Cl))
                If UW_Keys.Length = 0 Then
                    Data_Table4(12, Rows) = Data_Table4(12, Rows - 1)
                Else
                    Data_Table4(12, Rows) = UW_Keys
                End If

                ' Rows 14, 16 and 20 are the English counterparts of rows 13, 15 and 19, filling
                ' columns 13 to 15 next to the carried-forward English values in 11 and 12.
                Data_Table4(13, Rows) = Excel._E(ExcelBuf(14, 3 + Num_Cl))
                Data_Table4(14, Rows) = Excel._E(ExcelBuf(16, 3 + Num_Cl))
                Data_Table4(15, Rows) = Excel._E(ExcelBuf(20, 3 + Num_Cl))
                ' Rows 17 and 18 fill the last two columns, which the update writes to 出典日本語 and
                ' 出典英語.
                Data_Table4(16, Rows) = Excel._E(ExcelBuf(17, 3 + Num_Cl))
                Data_Table4(17, Rows) = Excel._E(ExcelBuf(18, 3 + Num_Cl))

            End If

        Loop
        Catch
            ' On any exception in the walk the dialog is hidden and closed and the workbook closed
            ' before the same exception is rethrown; entries already appended to the tables stay
            ' there.
            Me.Prog.Hide()
            Me.Prog.Close()
            Call Excel.ExClose()
            Throw
        End Try


        ' The version cell (10,1) is read even when the loop ended on its first pass. ReDim
        ' Preserve may change only the last bound, so the caller's Data_Table5 must already have
        ' first bound 1; the result has the single slot (1,1). A blank cell leaves Data_Table5 as
        ' passed, and a second bound of 0 makes the update skip the version table.
        If Excel._E(ExcelBuf(10, 1)).Length <> 0 Then

            ReDim Preserve Data_Table5(1, 1)
            Data_Table5(1, 1) = Excel._E(ExcelBuf(10, 1))

        End If

        ' The bar is set to the estimate before closing, since the number of loop passes need not
        ' equal Updates.
        Prog.ProgressValue = Updates
        Application.DoEvents()
        Me.Prog.Hide()
        Me.Prog.Close()

        Call Excel.ExClose()


        ' 0 tells the caller the tables are filled.
        EXCEL_DATA_GET_特性化 = 0

    End Function

    ''' <summary>
    ''' Walks the same sheet layout and fills the same tables as EXCEL_DATA_GET_特性化, but reads each
    ''' cell through Excel COM automation instead of a buffered array and shows no progress dialog.
    ''' Keys are split with InStr and Mid rather than Split. Any error jumps to ErrHD, which
    ''' releases Excel, shows a message and returns -1 instead of rethrowing.
    ''' </summary>
    Public Function EXCEL_DATA_GET_特性化_old(ByRef Data_Table1(,) As String, ByRef Data_Table2(,) As String, ByRef Data_Table3(,) As String _
                                      , ByRef Data_Table4(,) As String, ByRef Data_Table5(,) As String, ByRef Data_Table6(,) As String _
                                      , ByRef Data_Table7(,) As String, ByRef myFileName As String, ByRef mySheetName() As String) As Short

        On Error GoTo ErrHD

        Dim Code_Buf As String
        Dim myBook As Excel.Workbook
        ' CreateObject starts its own Excel application; it is quit and released both at the end
        ' and in the handler.
        Dim ApXL As Excel.Application = CreateObject("Excel.Application")

        Dim UW_Keys As String

        ' The fifth argument of Workbooks.Open is the password, given the same fixed string used
        ' by the other methods.
        myBook = ApXL.Workbooks.Open(myFileName, , , , "567354")

        ' The first window is made visible, so the workbook is on screen while it is read.
        ApXL.Windows(1).Visible = True

        Dim Num_Cl As Integer = 0
        Dim Num_Rw As Integer = 0
        Dim Rows As Integer = 0
        Dim i As Integer = 0

        Dim ALLCountRows As Integer


        Dim wS As Integer = 0

        Do While (True)


            ' wS rises by 40 per pass and first exceeds 10000 on pass 251; the workbook and Excel
            ' are then released, Excel quit, and a new instance reopens the file. Num_Rw and
            ' Num_Cl survive the restart, so reading resumes at the same cell.
            wS = wS + 40
            If wS > 10000 Then

                Call MRComObject(myBook)
                ApXL.Quit()

                Call MRComObject(ApXL)

                ApXL = CreateObject("Excel.Application")
                myBook = ApXL.Workbooks.Open(myFileName, , , , "567354")
                ApXL.Windows(1).Visible = True
                wS = 0

            End If

            ' The sheet is fetched from myBook on every pass, which keeps the With block valid
            ' after a restart replaces myBook.
            With myBook.Sheets(mySheetName(1)) '作業用ワークシート

                If i = 0 Then
                    ' Same cursor rules as the buffered method; Len of an empty cell's Value is 0.
                    If Len(.Cells(21, 2).Value) = 0 Then Exit Do
                    If Len(.Cells(1, 3).Value) = 0 Then Exit Do
                    i = 1
                Else
                    If Len(.Cells(21 + Num_Rw + 1, 2).Value) = 0 Then
                        Num_Rw = 0
                        If Len(.Cells(1, 3 + Num_Cl + 5).Value) = 0 Then Exit Do
                        Num_Cl = Num_Cl + 5
                    Else
                        Num_Rw = Num_Rw + 1
                    End If
                    ALLCountRows = ALLCountRows + 1
                End If

                If ((Not (Len(.Cells(21 + Num_Rw, 3 + Num_Cl).Value) = 0)) And _
                    (Not (StrConv(.Cells(21 + Num_Rw, 3 + Num_Cl).Value, vbNarrow) = "END"))) Or _
                   (Not (Len(.Cells(21 + Num_Rw, 4 + Num_Cl).Value) = 0)) Or _
                   (Not (Len(.Cells(21 + Num_Rw, 6 + Num_Cl).Value) = 0)) Or _
                   (Not (Len(.Cells(21 + Num_Rw, 7 + Num_Cl).Value) = 0)) Then


                    '特性化係数選択情報の書き込み
                    ReDim Preserve Data_Table1(10, UBound(Data_Table1, 2) + 1)
                    Rows = UBound(Data_Table1, 2)

                    '
                    '特性化係数キー
                    '

                    UW_Keys = StrConv(.Cells(1, 3 + Num_Cl).Value, vbNarrow)

                    ' First part is the text before the first hyphen, then the rest after it is
                    ' kept and cut the same way; the third part is whatever remains. E.g. 12-3-45
                    ' gives 12, then rest 3-45, then 3, then 45. A key without a hyphen makes
                    ' InStr 0 and Mid's length -1, raising an error that goes to ErrHD.
                    Code_Buf = Mid(UW_Keys, 1, InStr(1, UW_Keys, "-", CompareMethod.Text) - 1)
                    ' The new slot starts as Nothing, so concatenation yields just the padded
                    ' part. New String pads to four, but a part longer than four gives a negative
                    ' count, which raises an error handled by ErrHD.
                    Data_Table1(1, Rows) = Data_Table1(1, Rows) & New String("0"c, 4 - Code_Buf.Length) & Code_Buf
                    Data_Table1(2, Rows) = Code_Buf     'コード１
                    UW_Keys = Mid(UW_Keys, InStr(1, UW_Keys, "-", CompareMethod.Text) + 1)

                    Code_Buf = Mid(UW_Keys, 1, InStr(1, UW_Keys, "-", CompareMethod.Text) - 1)
                    Data_Table1(1, Rows) = Data_Table1(1, Rows) & "-" & New String("0"c, 4 - Code_Buf.Length) & Code_Buf
                    Data_Table1(3, Rows) = Code_Buf     'コード2
                    UW_Keys = Mid(UW_Keys, InStr(1, UW_Keys, "-", CompareMethod.Text) + 1)

                    Code_Buf = UW_Keys
                    Data_Table1(1, Rows) = Data_Table1(1, Rows) & "-" & New String("0"c, 4 - Code_Buf.Length) & Code_Buf
                    Data_Table1(4, Rows) = Code_Buf      'コード3

                    UW_Keys = StrConv(.Cells(21 + Num_Rw, 6 + Num_Cl).Value, vbNarrow)
                    Code_Buf = UW_Keys
                    Data_Table1(1, Rows) = Data_Table1(1, Rows) & "-" & New String("0"c, 5 - Code_Buf.Length) & Code_Buf
                    ' The sequence is padded to five the same way and stored both in the key and
                    ' in column 5.
                    Data_Table1(5, Rows) = New String("0"c, 5 - Code_Buf.Length) & Code_Buf    'シーケンスNO

                    Data_Table1(6, Rows) = .Cells(21 + Num_Rw, 3 + Num_Cl).Value    '特性化係数名称日本語
                    Data_Table1(7, Rows) = .Cells(21 + Num_Rw, 4 + Num_Cl).Value    '特性化係数名称英語

                    UW_Keys = StrConv(.Cells(2, 3 + Num_Cl).Value, vbNarrow)
                    Code_Buf = Mid(UW_Keys, 1, InStr(1, UW_Keys, "-", CompareMethod.Text) - 1)
                    ' The vertical-axis key is parsed the same way but only its padded, joined
                    ' form is kept.
                    Data_Table1(8, Rows) = Data_Table1(8, Rows) & New String("0"c, 4 - Code_Buf.Length) & Code_Buf
                    UW_Keys = Mid(UW_Keys, InStr(1, UW_Keys, "-", CompareMethod.Text) + 1)

                    Code_Buf = Mid(UW_Keys, 1, InStr(1, UW_Keys, "-", CompareMethod.Text) - 1)
                    Data_Table1(8, Rows) = Data_Table1(8, Rows) & "-" & New String("0"c, 4 - Code_Buf.Length) & Code_Buf
                    UW_Keys = Mid(UW_Keys, InStr(1, UW_Keys, "-", CompareMethod.Text) + 1)

                    Code_Buf = UW_Keys
                    Data_Table1(8, Rows) = Data_Table1(8, Rows) & "-" & New String("0"c, 4 - Code_Buf.Length) & Code_Buf

                    Data_Table1(9, Rows) = .Cells(21 + Num_Rw, 7 + Num_Cl).Value    '値

                    UW_Keys = StrConv(.Cells(21 + Num_Rw, 5 + Num_Cl).Value, vbNarrow)
                    ' Same rule as the buffered method: only 1 after narrowing selects the row,
                    ' and the integer stored into the String gives "1" or "0".
                    If UW_Keys = "1" Then
                        UW_Keys = 1
                    Else
                        UW_Keys = 0
                    End If
                    Data_Table1(10, Rows) = UW_Keys

                    ' Compares the stored "1" or "0" text with 1 by implicit conversion.
                    If Data_Table1(10, Rows) = 1 Then

                        '特性化係数情報の書き込み
                        ReDim Preserve Data_Table3(9, UBound(Data_Table3, 2) + 1)
                        Rows = UBound(Data_Table3, 2)

                        UW_Keys = StrConv(.Cells(1, 3 + Num_Cl).Value, vbNarrow)
                        '特性化係数キー
                        Code_Buf = Mid(UW_Keys, 1, InStr(1, UW_Keys, "-", CompareMethod.Text) - 1)
                        Data_Table3(1, Rows) = Data_Table3(1, Rows) & New String("0"c, 4 - Code_Buf.Length) & Code_Buf
                        Data_Table3(2, Rows) = Code_Buf
                        UW_Keys = Mid(UW_Keys, InStr(1, UW_Keys, "-", CompareMethod.Text) + 1)

                        Code_Buf = Mid(UW_Keys, 1, InStr(1, UW_Keys, "-", CompareMethod.Text) - 1)
                        Data_Table3(1, Rows) = Data_Table3(1, Rows) & "-" & New String("0"c, 4 - Code_Buf.Length) & Code_Buf
                        Data_Table3(3, Rows) = Code_Buf
                        UW_Keys = Mid(UW_Keys, InStr(1, UW_Keys, "-", CompareMethod.Text) + 1)

                        Code_Buf = UW_Keys
                        Data_Table3(1, Rows) = Data_Table3(1, Rows) & "-" & New String("0"c, 4 - Code_Buf.Length) & Code_Buf
                        Data_Table3(4, Rows) = Code_Buf

                        ' Column 5 copies the third key part, as in the buffered method.
                        Data_Table3(5, Rows) = Data_Table3(4, Rows)

                        UW_Keys = StrConv(.Cells(2, 3 + Num_Cl).Value, vbNarrow)
                        '分類1
                        Code_Buf = Mid(UW_Keys, 1, InStr(1, UW_Keys, "-", CompareMethod.Text) - 1)
                        Data_Table3(6, Rows) = Data_Table3(6, Rows) & New String("0"c, 4 - Code_Buf.Length) & Code_Buf
                        UW_Keys = Mid(UW_Keys, InStr(1, UW_Keys, "-", CompareMethod.Text) + 1)

                        Code_Buf = Mid(UW_Keys, 1, InStr(1, UW_Keys, "-", CompareMethod.Text) - 1)
                        Data_Table3(6, Rows) = Data_Table3(6, Rows) & "-" & New String("0"c, 4 - Code_Buf.Length) & Code_Buf
                        UW_Keys = Mid(UW_Keys, InStr(1, UW_Keys, "-", CompareMethod.Text) + 1)

                        Code_Buf = UW_Keys
                        Data_Table3(6, Rows) = Data_Table3(6, Rows) & "-" & New String("0"c, 4 - Code_Buf.Length) & Code_Buf

                        UW_Keys = StrConv(.Cells(21 + Num_Rw, 6 + Num_Cl).Value, vbNarrow)
                        Code_Buf = UW_Keys
                        Data_Table3(7, Rows) = New String("0"c, 5 - Code_Buf.Length) & Code_Buf  '分類１１
                        Data_Table3(8, Rows) = "kg" '単位
                        Data_Table3(9, Rows) = .Cells(21 + Num_Rw, 7 + Num_Cl).Value    '値
                    End If

                End If

                ' One definition entry and one name entry per block, from the block's first row.
                If Num_Rw = 0 Then

                    '特性化係数定義情報の書き込み
                    ReDim Preserve Data_Table2(2, UBound(Data_Table2, 2) + 1)
                    Rows = UBound(Data_Table2, 2)

                    UW_Keys = StrConv(.Cells(1, 3 + Num_Cl).Value, vbNarrow)
                    '特性化係数キー
                    Code_Buf = Mid(UW_Keys, 1, InStr(1, UW_Keys, "-", CompareMethod.Text) - 1)
                    Data_Table2(1, Rows) = Data_Table2(1, Rows) & New String("0"c, 4 - Code_Buf.Length) & Code_Buf
                    UW_Keys = Mid(UW_Keys, InStr(1, UW_Keys, "-", CompareMethod.Text) + 1)

                    Code_Buf = Mid(UW_Keys, 1, InStr(1, UW_Keys, "-", CompareMethod.Text) - 1)
                    Data_Table2(1, Rows) = Data_Table2(1, Rows) & "-" & New String("0"c, 4 - Code_Buf.Length) & Code_Buf
                    UW_Keys = Mid(UW_Keys, InStr(1, UW_Keys, "-", CompareMethod.Text) + 1)

                    Code_Buf = UW_Keys
                    Data_Table2(1, Rows) = Data_Table2(1, Rows) & "-" & New String("0"c, 4 - Code_Buf.Length) & Code_Buf

                    Data_Table2(2, Rows) = .Cells(15, 3 + Num_Cl).Value         '定義


                    '特性化係数名称情報の書き込み
                    ReDim Preserve Data_Table4(17, UBound(Data_Table4, 2) + 1)
                    Rows = UBound(Data_Table4, 2)

                    UW_Keys = StrConv(.Cells(1, 3 + Num_Cl).Value, vbNarrow)
                    '特性化係数キー
                    Code_Buf = Mid(UW_Keys, 1, InStr(1, UW_Keys, "-", CompareMethod.Text) - 1)
                    Data_Table4(1, Rows) = Data_Table4(1, Rows) & New String("0"c, 4 - Code_Buf.Length) & Code_Buf
                    Data_Table4(2, Rows) = Code_Buf
                    UW_Keys = Mid(UW_Keys, InStr(1, UW_Keys, "-", CompareMethod.Text) + 1)

                    Code_Buf = Mid(UW_Keys, 1, InStr(1, UW_Keys, "-", CompareMethod.Text) - 1)
                    Data_Table4(1, Rows) = Data_Table4(1, Rows) & "-" & New String("0"c, 4 - Code_Buf.Length) & Code_Buf
                    Data_Table4(3, Rows) = Code_Buf
                    UW_Keys = Mid(UW_Keys, InStr(1, UW_Keys, "-", CompareMethod.Text) + 1)

                    Code_Buf = UW_Keys
                    Data_Table4(1, Rows) = Data_Table4(1, Rows) & "-" & New String("0"c, 4 - Code_Buf.Length) & Code_Buf
                    Data_Table4(4, Rows) = Code_Buf

                    Data_Table4(5, Rows) = Data_Table4(4, Rows)

                    '小分類日本語
                    UW_Keys = .Cells(9, 3 + Num_Cl).Value
                    ' Blank header cells inherit the previous entry's value, as in the buffered
                    ' method.
                    If UW_Keys.Length = 0 Then
                        Data_Table4(6, Rows) = Data_Table4(6, Rows - 1)
                    Else
                        Data_Table4(6, Rows) = UW_Keys
                    End If

                    '小分類英語
                    UW_Keys = .Cells(11, 3 + Num_Cl).Value
                    If UW_Keys.Length = 0 Then
                        Data_Table4(7, Rows) = Data_Table4(7, Rows - 1)
                    Else
                        Data_Table4(7, Rows) = UW_Keys
                    End If

                    Data_Table4(8, Rows) = .Cells(13, 3 + Num_Cl).Value         '小分類１日本語
                    Data_Table4(9, Rows) = .Cells(15, 3 + Num_Cl).Value         '小分類２日本語
                    Data_Table4(10, Rows) = .Cells(19, 3 + Num_Cl).Value        '小分類３日本語

                    UW_Keys = .Cells(10, 3 + Num_Cl).Value
                    If UW_Keys.Length = 0 Then
                        Data_Table4(11, Rows) = Data_Table4(11, Rows - 1)
                    Else
                        Data_Table4(11, Rows) = UW_Keys
                    End If

                    UW_Keys = .Cells(12, 3 + Num_Cl).Value
                    If UW_Keys.Length = 0 Then
                        Data_Table4(12, Rows) = Data_Table4(12, Rows - 1)
                    Else
                        Data_Table4(12, Rows) = UW_Keys
                    End If

                    Data_Table4(13, Rows) = .Cells(14, 3 + Num_Cl).Value        '小分類１英語
                    Data_Table4(14, Rows) = .Cells(16, 3 + Num_Cl).Value        '小分類２英語
                    Data_Table4(15, Rows) = .Cells(20, 3 + Num_Cl).Value        '小分類３英語
                    Data_Table4(15, Rows) = .Cells(20, 3 + Num_Cl).Value

                    Data_Table4(16, Rows) = .Cells(17, 3 + Num_Cl).Value        '出典日本語
                    Data_Table4(17, Rows) = .Cells(18, 3 + Num_Cl).Value        '出典英語

                End If
            End With

        Loop

        With myBook.Sheets(mySheetName(1)) '作業用ワークシート
            ' The version cell is read from the sheet after the walk; a blank cell leaves
            ' Data_Table5 as passed.
            If Len(.Cells(10, 1).Value) <> 0 Then

                ReDim Preserve Data_Table5(1, 1)
                Data_Table5(1, 1) = .Cells(10, 1).Value

            End If
        End With

        '後処理
        Call MRComObject(myBook)
        ' The workbook is released before Excel quits, then the application object itself, so the
        ' Excel process can end.
        ApXL.Quit()
        Call MRComObject(ApXL)

        EXCEL_DATA_GET_特性化_old = 0
        Exit Function
        '///// エラーハンドラ /////

ErrHD:
        ' Error 424 (object required) is reported to the user as the file having been opened
        ' during processing, with a request to rerun afterwards; any other error shows its
        ' description. Both paths release the workbook and Excel first, and the function returns
        ' -1.
        If Err.Number = 424 Then
            Call MRComObject(myBook)
            ApXL.Quit()
            Call MRComObject(ApXL)
            Call EMsg.Eco_MsgBox_Exc("処理中にファイルが開かれました。" & vbCr & _
                          "終了後に処理を再実行してください。" & vbCr & _
                  "( " & myFileName & " )")
        Else
            Call MRComObject(myBook)
            ApXL.Quit()
            Call MRComObject(ApXL)
            Call EMsg.Eco_MsgBox_Exc(Err.Description)
        End If

        Err.Clear()
        Return -1

    End Function
    ''' <summary>
    ''' Checks the workbook at FileName and places it at myFileName. It is rejected when it has
    ''' fewer than two sheets or when cell (9,1) of the sheet at index 1 is not the version label;
    ''' mySheetName is replaced by the workbook's sheet names for later use. Returns 0 on success
    ''' and -1 on rejection or a copy error, except error 70.
    ''' </summary>
    Public Function New_EXCEL_確認_特性化(ByRef FileName As String, ByRef myFileName As String _
                                    , ByRef mySheetName() As String) As Short
        Dim Excel As New C17_ExcelMake

        Dim ExcelBuf As Object = Nothing
        Const JCM_VERS As String = "バージョン"

        ' A workbook that will not open returns -1 with no message here.
        If Excel.ExOpen(FileName, "567354") = False Then
            Return -1
        End If

        'シート情報取得 
        mySheetName = Excel.GetSheetsName()
        ' Fewer than two names means index 1, used below and by the import, does not exist.
        If mySheetName.Length < 2 Then
            Call EMsg.Eco_MsgBox_Exc("選択されたファイルの形式が取り込み形式と異なります。" & vbCr & _
                "確認してください。" & vbCr & _
                    "( " & FileName & " )")
            Call Excel.ExClose()
            Return -1
        End If

        ExcelBuf = Excel.GetArray(mySheetName(1))

        ' The workbook is closed right after reading; the label check uses the copied array.
        Call Excel.ExClose()

        'シート2？
        If ExcelBuf(9, 1) <> JCM_VERS Then
            Call EMsg.Eco_MsgBox_Exc("選択されたファイルの形式が取り込み形式と異なります。" & vbCr & _
                                   "確認してください。" & vbCr & _
                                       "( " & FileName & " )")
            Return -1
        End If

        Call MRComObject(ExcelBuf)

        ' An empty result from BRIMEFEN_Dir is taken as the file being absent. The old target is
        ' saved as "_BK" and deleted, then replaced by the chosen file, or restored from "_BK" if
        ' the chosen file is gone. The "_BK" copy is left in place afterwards.
        On Error GoTo ErrTrap
        If Not (BRIMEFEN_Dir(myFileName, 0) = "") Then
            FileCopy(myFileName, myFileName & "_BK")
            ' ﾃﾞｰﾀﾌｧｲﾙの削除
            Kill(myFileName)
            '旧ファイルのコピー
            If (BRIMEFEN_Dir(FileName, 0) = "") Then
                ' When FileName and myFileName name the same file, Kill has just removed it, so
                ' this branch puts the backup back in place.
                FileCopy(myFileName & "_BK", myFileName)
            Else
                FileCopy(FileName, myFileName)
            End If
        Else
            '旧ファイルのコピー
            FileCopy(FileName, myFileName)
        End If

        Return 0
        '///// エラーハンドラ /////

ErrTrap:
        ' Error 70 is the runtime's permission-denied error; it returns 0 as if the copy
        ' succeeded, and the file at myFileName is whatever the step that failed left behind.
        If Err.Number = 70 Then
            Err.Clear()
            Return 0
        Else
            ' Other errors use a plain MsgBox rather than EMsg.
            MsgBox(Err.Description, MsgBoxStyle.Exclamation)
            Err.Clear()
            Return -1
        End If

    End Function
    ''' <summary>
    ''' Replaces the TM_ characterization tables with the contents of the tables filled by the
    ''' import. Every table runs inside one transaction on EcoMDB.Conect: a non-empty table has all
    ''' its rows deleted and then one INSERT per entry, and the version table is inserted or
    ''' updated. Any error rolls everything back and shows a message naming the table and key being
    ''' written; returns 0 or -1.
    ''' </summary>
    Public Function EXCEL_DATA_UPDATE_特性化(ByRef Data_Table1(,) As String, ByRef Data_Table2(,) As String, ByRef Data_Table3(,) As String _
                                     , ByRef Data_Table4(,) As String, ByRef Data_Table5(,) As String, ByRef Data_Table6(,) As String _
                                     , ByRef Data_Table7(,) As String) As Short


        Dim DefMsg(5) As String

        Dim DeleteSQL As String
        Dim InsertSQL As String

        On Error GoTo ErrHD


        ' Because all deletes and inserts share this transaction, a failure on any row leaves
        ' every TM_ table as it was before the call.
        EcoMDB.Conect.BeginTrans()


        Dim i As Integer

        ' ----- 特性化係数選択情報格納部
        If UBound(Data_Table1, 2) <> 0 Then
            'KEY情報などのエラーメッセージ部分のKEY情報部分を作成
            DefMsg(1) = "TM_特性化係数選択"


            ' An array whose second bound is 0 skips this block, so that table keeps its old rows.
            DeleteSQL = "DELETE * FROM TM_特性化係数選択"
            EcoMDB.Conect.Execute(DeleteSQL)

            For i = 1 To UBound(Data_Table1, 2)
                ' DefMsg is filled before Execute, so the error message names the row whose INSERT
                ' failed.
                DefMsg(2) = "特性化係数キー : "
                DefMsg(3) = Data_Table1(1, i) & " "
                DefMsg(4) = "縦軸キー : "
                DefMsg(5) = Data_Table1(8, i) & " "
                ' Normalizes the flag again: anything other than 1 after narrowing becomes "0", so
                ' only "1" or "0" reaches the database.
                If (Not (StrConv(Data_Table1(10, i), vbNarrow) = "1")) Or _
                    (Data_Table1(10, i).Length = 0) Then Data_Table1(10, i) = 0 Else Data_Table1(10, i) = 1
                InsertSQL = "INSERT INTO TM_特性化係数選択 ( "
                InsertSQL = InsertSQL & "特性化係数キー , "
                InsertSQL = InsertSQL & "コード1 , "
                InsertSQL = InsertSQL & "コード2 , "
                InsertSQL = InsertSQL & "コード3 , "
                InsertSQL = InsertSQL & "シーケンスNO , "
                InsertSQL = InsertSQL & "特性化係数名称日本語 , "
                InsertSQL = InsertSQL & "特性化係数名称英語 , "
                InsertSQL = InsertSQL & "縦軸キー , "
                InsertSQL = InsertSQL & "値 , "
                InsertSQL = InsertSQL & "選択区分 "
                InsertSQL = InsertSQL & " ) VALUES ( "
                ' Every value is sent as a quoted literal through SqlText; the database converts
                ' it to the column type, and a failed conversion surfaces as one of the errors
                ' handled below.
                InsertSQL = InsertSQL & "'" & SqlText(Data_Table1(1, i)) & "',"
                InsertSQL = InsertSQL & "'" & SqlText(Data_Table1(2, i)) & "',"
                InsertSQL = InsertSQL & "'" & SqlText(Data_Table1(3, i)) & "',"
                InsertSQL = InsertSQL & "'" & SqlText(Data_Table1(4, i)) & "',"
                InsertSQL = InsertSQL & "'" & SqlText(Data_Table1(5, i)) & "',"
                InsertSQL = InsertSQL & "'" & SqlText(Data_Table1(6, i)) & "',"
                InsertSQL = InsertSQL & "'" & SqlText(Data_Table1(7, i)) & "',"
                InsertSQL = InsertSQL & "'" & SqlText(Data_Table1(8, i)) & "',"
                InsertSQL = InsertSQL & "'" & SqlText(Data_Table1(9, i)) & "',"
                InsertSQL = InsertSQL & "'" & SqlText(Data_Table1(10, i)) & "'"
                InsertSQL = InsertSQL & " )"
                EcoMDB.Conect.Execute(InsertSQL)
            Next
        End If

        ' ----- 特性化係数定義情報格納部
        If UBound(Data_Table2, 2) <> 0 Then
            'KEY情報などのエラーメッセージ部分のKEY情報部分を作成
            DefMsg(1) = "TM_特性化係数定義"


            DeleteSQL = "DELETE * FROM TM_特性化係数定義"
            EcoMDB.Conect.Execute(DeleteSQL)

            ' One row per block, keyed by the padded three-part key, holding the definition text.
            For i = 1 To UBound(Data_Table2, 2)
                DefMsg(2) = "特性化係数キー : "
                DefMsg(3) = Data_Table2(1, i) & " "
                DefMsg(4) = ""
                DefMsg(5) = ""
                InsertSQL = "INSERT INTO TM_特性化係数定義 ( "
                InsertSQL = InsertSQL & "特性化係数キー , "
                InsertSQL = InsertSQL & "定義 "
                InsertSQL = InsertSQL & " ) VALUES ( "
                InsertSQL = InsertSQL & "'" & SqlText(Data_Table2(1, i)) & "',"
                InsertSQL = InsertSQL & "'" & SqlText(Data_Table2(2, i)) & "'"
                InsertSQL = InsertSQL & " )"
                EcoMDB.Conect.Execute(InsertSQL)
            Next
        End If

        ' ----- 特性化係数情報格納部
        If UBound(Data_Table3, 2) <> 0 Then
            'KEY情報などのエラーメッセージ部分のKEY情報部分を作成
            DefMsg(1) = "TM_特性化係数"


            DeleteSQL = "DELETE * FROM TM_特性化係数"
            EcoMDB.Conect.Execute(DeleteSQL)

            For i = 1 To UBound(Data_Table3, 2)
                DefMsg(2) = "特性化係数キー : "
                DefMsg(3) = Data_Table3(1, i) & " "
                DefMsg(4) = "縦軸キー : "
                ' For this table the message also shows the vertical-axis key from column 6.
                DefMsg(5) = Data_Table3(6, i) & " "
                InsertSQL = "INSERT INTO TM_特性化係数 ( "
                InsertSQL = InsertSQL & "特性化係数キー , "
                InsertSQL = InsertSQL & "コード1 , "
                InsertSQL = InsertSQL & "コード2 , "
                InsertSQL = InsertSQL & "コード3 , "
                InsertSQL = InsertSQL & "シーケンスNO , "
                InsertSQL = InsertSQL & "縦軸キー , "
                InsertSQL = InsertSQL & "縦軸シーケンスNO , "
                InsertSQL = InsertSQL & "単位 , "
                InsertSQL = InsertSQL & "値 "
                InsertSQL = InsertSQL & " ) VALUES ( "
                InsertSQL = InsertSQL & "'" & SqlText(Data_Table3(1, i)) & "',"
                InsertSQL = InsertSQL & "'" & SqlText(Data_Table3(2, i)) & "',"
                InsertSQL = InsertSQL & "'" & SqlText(Data_Table3(3, i)) & "',"
                InsertSQL = InsertSQL & "'" & SqlText(Data_Table3(4, i)) & "',"
                InsertSQL = InsertSQL & "'" & SqlText(Data_Table3(5, i)) & "',"
                InsertSQL = InsertSQL & "'" & SqlText(Data_Table3(6, i)) & "',"
                InsertSQL = InsertSQL & "'" & SqlText(Data_Table3(7, i)) & "',"
                InsertSQL = InsertSQL & "'" & SqlText(Data_Table3(8, i)) & "',"
                InsertSQL = InsertSQL & "'" & SqlText(Data_Table3(9, i)) & "'"
                InsertSQL = InsertSQL & " )"
                EcoMDB.Conect.Execute(InsertSQL)
            Next
        End If

        ' ----- 特性化係数名称情報格納部
        If UBound(Data_Table4, 2) <> 0 Then
            'KEY情報などのエラーメッセージ部分のKEY情報部分を作成
            DefMsg(1) = "TM_特性化係数名称"


            DeleteSQL = "DELETE * FROM TM_特性化係数名称"
            EcoMDB.Conect.Execute(DeleteSQL)

            ' Seventeen columns, matched one to one with the VALUES list below.
            For i = 1 To UBound(Data_Table4, 2)
                DefMsg(2) = "特性化係数キー : "
                DefMsg(3) = Data_Table4(1, i) & " "
                DefMsg(4) = ""
                DefMsg(5) = ""
                InsertSQL = "INSERT INTO TM_特性化係数名称 ( "
                InsertSQL = InsertSQL & "特性化係数キー , "
                InsertSQL = InsertSQL & "コード1 , "
                InsertSQL = InsertSQL & "コード2 , "
                InsertSQL = InsertSQL & "コード3 , "
                InsertSQL = InsertSQL & "シーケンスNO , "
                InsertSQL = InsertSQL & "小分類日本語 , "
                InsertSQL = InsertSQL & "小分類1日本語 , "
                InsertSQL = InsertSQL & "小分類2日本語 , "
                InsertSQL = InsertSQL & "小分類3日本語 , "
                InsertSQL = InsertSQL & "小分類4日本語 , "
                InsertSQL = InsertSQL & "小分類英語 , "
                InsertSQL = InsertSQL & "小分類1英語 , "
                InsertSQL = InsertSQL & "小分類2英語 , "
                InsertSQL = InsertSQL & "小分類3英語 , "
                InsertSQL = InsertSQL & "小分類4英語 , "
                InsertSQL = InsertSQL & "出典日本語 , "
                InsertSQL = InsertSQL & "出典英語 "
                InsertSQL = InsertSQL & " ) VALUES ( "
                InsertSQL = InsertSQL & "'" & SqlText(Data_Table4(1, i)) & "',"
                InsertSQL = InsertSQL & "'" & SqlText(Data_Table4(2, i)) & "',"
                InsertSQL = InsertSQL & "'" & SqlText(Data_Table4(3, i)) & "',"
                InsertSQL = InsertSQL & "'" & SqlText(Data_Table4(4, i)) & "',"
                InsertSQL = InsertSQL & "'" & SqlText(Data_Table4(5, i)) & "',"
                InsertSQL = InsertSQL & "'" & SqlText(Data_Table4(6, i)) & "',"
                InsertSQL = InsertSQL & "'" & SqlText(Data_Table4(7, i)) & "',"
                InsertSQL = InsertSQL & "'" & SqlText(Data_Table4(8, i)) & "',"
                InsertSQL = InsertSQL & "'" & SqlText(Data_Table4(9, i)) & "',"
                InsertSQL = InsertSQL & "'" & SqlText(Data_Table4(10, i)) & "',"
                InsertSQL = InsertSQL & "'" & SqlText(Data_Table4(11, i)) & "',"
                InsertSQL = InsertSQL & "'" & SqlText(Data_Table4(12, i)) & "',"
                InsertSQL = InsertSQL & "'" & SqlText(Data_Table4(13, i)) & "',"
                InsertSQL = InsertSQL & "'" & SqlText(Data_Table4(14, i)) & "',"
                InsertSQL = InsertSQL & "'" & SqlText(Data_Table4(15, i)) & "',"
                InsertSQL = InsertSQL & "'" & SqlText(Data_Table4(16, i)) & "',"
                InsertSQL = InsertSQL & "'" & SqlText(Data_Table4(17, i)) & "'"
                InsertSQL = InsertSQL & " )"
                EcoMDB.Conect.Execute(InsertSQL)
            Next
        End If

        ' ----- 原単位特性化係数バージョン格納部
        If UBound(Data_Table5, 2) <> 0 Then
            'KEY情報などのエラーメッセージ部分のKEY情報部分を作成
            DefMsg(1) = "TM_原単位特性化係数バージョン"

            '新規データの存在チェック
            Dim ChkSQL As String
            ' The version table is checked for existing rows: with none a row is inserted,
            ' otherwise the UPDATE below, having no WHERE, sets every row to the new version
            ' number.
            ChkSQL = "SELECT COUNT(*) "
            ChkSQL = ChkSQL & " FROM TM_原単位特性化係数バージョン"
            Dim rs_TM_特性化係数 As New ADODB.Recordset
            rs_TM_特性化係数.Open(ChkSQL, EcoMDB.Conect _
                                      , ADODB.CursorTypeEnum.adOpenKeyset _
                                      , ADODB.LockTypeEnum.adLockOptimistic _
                                      , ADODB.CommandTypeEnum.adCmdText)
            ' Fields(0) is the COUNT(*) result.
            If rs_TM_特性化係数.Fields(0).Value = 0 Then
                InsertSQL = "INSERT INTO TM_原単位特性化係数バージョン ( "
                InsertSQL = InsertSQL & "特性化係数バージョンNO"
                InsertSQL = InsertSQL & " ) VALUES ( "
                InsertSQL = InsertSQL & "'" & SqlText(Data_Table5(1, 1)) & "'"
                InsertSQL = InsertSQL & " )"
                EcoMDB.Conect.Execute(InsertSQL)
            Else
                InsertSQL = "UPDATE TM_原単位特性化係数バージョン "
                InsertSQL = InsertSQL & " SET "
                InsertSQL = InsertSQL & "特性化係数バージョンNO = " & "'" & SqlText(Data_Table5(1, 1)) & "'"
                EcoMDB.Conect.Execute(InsertSQL)
            End If
            ' The recordset is closed before the commit below.
            rs_TM_特性化係数.Close()

        End If


        EcoMDB.Conect.CommitTrans()

        EXCEL_DATA_UPDATE_特性化 = 0
        Exit Function

        '///// エラーハンドラ /////

ErrHD:
        ' The rollback runs first, then the message; DefMsg still holds the table and key of the
        ' statement that failed.
        EcoMDB.Conect.RollbackTrans()

        ' 3464 gets the null-or-type-mismatch text, 3022 the duplicate text, and any other number
        ' shows its number and description.
        If Err.Number = 3464 Then
            Call EMsg.Eco_MsgBox_Exc("EXCELの情報を格納中に、以下のエラーが発生しました。" & vbCr & _
                "更新を中断します。" & vbCr & vbCr & _
                "更新対象テーブル:[" & DefMsg(1) & "]" & vbCr & _
                    DefMsg(2) & DefMsg(3) & DefMsg(4) & DefMsg(5) & vbCr & _
                    "NULL不可項目にNULLを指定もしくは、数値型に文字を指定されました。")
        ElseIf Err.Number = 3022 Then
            Call EMsg.Eco_MsgBox_Exc("EXCELの情報を格納中に、以下のエラーが発生しました。" & vbCr & _
                                     "更新を中断します。" & vbCr & vbCr & _
                                     "更新対象テーブル:[" & DefMsg(1) & "]" & vbCr & _
                                     DefMsg(2) & DefMsg(3) & DefMsg(4) & DefMsg(5) & vbCr & _
                                     "重複するデータが存在しています。")
        Else
            Call EMsg.Eco_MsgBox_Exc("EXCELの情報を格納中に、以下のエラーが発生しました。" & vbCr & _
                                     "更新を中断します。" & vbCr & vbCr & _
                                     "更新対象テーブル:[" & DefMsg(1) & "]" & vbCr & _
                                     DefMsg(2) & DefMsg(3) & DefMsg(4) & DefMsg(5) & vbCr & _
                "( " & Err.Number & ": " & Err.Description & " )")
        End If
        Err.Clear()
        Return -1
    End Function

    ''' <summary>
    ''' Clears the four TW_ characterization tables and refills them from their TM_ counterparts,
    ''' together with the inventory unit and inventory data through Gentani_Data_削除/追加(2) and
    ''' Inventory_Data_削除/追加(0). Every deletion runs before any insert, because
    ''' Tokuseika_Data_Insert only appends. No transaction is begun here.
    ''' </summary>
    Public Sub Excel_控え_特性化()

        '取込ファイル内容の削除
        Call Tokuseika_Data_Del(0)      '特性化係数情報
        Call Tokuseika_Data_Del(1)      '特性化係数選択情報
        Call Tokuseika_Data_Del(2)      '特性化係数定義情報
        Call Tokuseika_Data_Del(3)      '特性化係数名称情報
        Call Gentani_Data_削除(2)        'インベントリ原単位
        Call Inventory_Data_削除(0)      'インベントリ

        '取込ファイル内容の格納
        Call Tokuseika_Data_Insert(0)      '特性化係数情報
        Call Tokuseika_Data_Insert(1)      '特性化係数選択情報
        Call Tokuseika_Data_Insert(2)      '特性化係数定義情報
        Call Tokuseika_Data_Insert(3)      '特性化係数名称情報
        Call Gentani_Data_追加(2)        'インベントリ原単位
        Call Inventory_Data_追加(0)      'インベントリ

    End Sub
    ''' <summary>
    ''' Finds TW_ selection rows that no longer exist in TM_特性化係数選択, deletes the inventory data tied
    ''' to each, and returns a message with one line per such row whose names are found. Returns ""
    ''' when the TW_ version table is empty or its version is blank, without checking anything.
    ''' </summary>
    Public Function Excel_Get_Data_Check_特性化() As String

        'エラーメッセージ用STRING
        Excel_Get_Data_Check_特性化 = ""

        '原単位特性化係数チェック
        Dim rs_TW_原単位特性化係数バージョン As ADODB.Recordset
        Dim TW_原単位特性化係数バージョン_SelectSQL As String

        TW_原単位特性化係数バージョン_SelectSQL = "SELECT "
        TW_原単位特性化係数バージョン_SelectSQL = TW_原単位特性化係数バージョン_SelectSQL & " 特性化係数バージョンNO "
        TW_原単位特性化係数バージョン_SelectSQL = TW_原単位特性化係数バージョン_SelectSQL & " FROM "
        TW_原単位特性化係数バージョン_SelectSQL = TW_原単位特性化係数バージョン_SelectSQL & " TW_原単位特性化係数バージョン"

        rs_TW_原単位特性化係数バージョン = New ADODB.Recordset
        rs_TW_原単位特性化係数バージョン.Open(TW_原単位特性化係数バージョン_SelectSQL _
                                      , EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset _
                                      , ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

        ' RecordCount is reliable here because the recordset is opened with a keyset cursor.
        If rs_TW_原単位特性化係数バージョン.RecordCount = 0 Then
            '未登録
            rs_TW_原単位特性化係数バージョン.Close()
        Else
            ' Null_Check turns a null version into "", which also skips the check.
            If Null_Check(rs_TW_原単位特性化係数バージョン.Fields(0)) = "" Then
                '空白(Null)
                rs_TW_原単位特性化係数バージョン.Close()
            Else
                rs_TW_原単位特性化係数バージョン.Close()
                '原単位特性化係数へ
                TW_原単位特性化係数バージョン_SelectSQL = "SELECT "
                TW_原単位特性化係数バージョン_SelectSQL = TW_原単位特性化係数バージョン_SelectSQL & " 特性化係数キー, "
                TW_原単位特性化係数バージョン_SelectSQL = TW_原単位特性化係数バージョン_SelectSQL & " コード1, "
                TW_原単位特性化係数バージョン_SelectSQL = TW_原単位特性化係数バージョン_SelectSQL & " コード2, "
                TW_原単位特性化係数バージョン_SelectSQL = TW_原単位特性化係数バージョン_SelectSQL & " コード3, "
                TW_原単位特性化係数バージョン_SelectSQL = TW_原単位特性化係数バージョン_SelectSQL & " シーケンスNO, "
                TW_原単位特性化係数バージョン_SelectSQL = TW_原単位特性化係数バージョン_SelectSQL & " 縦軸キー "
                TW_原単位特性化係数バージョン_SelectSQL = TW_原単位特性化係数バージョン_SelectSQL & " FROM "
                ' Every TW_ selection row is checked, selected or not.
                TW_原単位特性化係数バージョン_SelectSQL = TW_原単位特性化係数バージョン_SelectSQL & " TW_特性化係数選択"

                rs_TW_原単位特性化係数バージョン = New ADODB.Recordset
                rs_TW_原単位特性化係数バージョン.Open(TW_原単位特性化係数バージョン_SelectSQL _
                                              , EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset _
                                              , ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

                '原単位特性化係数コード存在チェック
                While rs_TW_原単位特性化係数バージョン.EOF = False

                    '原単位特性化係数コード存在チェック
                    If (TokuseikaSentaku_Data_Check(rs_TW_原単位特性化係数バージョン.Fields(0).Value, _
                                                    rs_TW_原単位特性化係数バージョン.Fields(1).Value, _
                                                    rs_TW_原単位特性化係数バージョン.Fields(2).Value, _
                                                    rs_TW_原単位特性化係数バージョン.Fields(3).Value, _
                                                    rs_TW_原単位特性化係数バージョン.Fields(4).Value, _
                                                    rs_TW_原単位特性化係数バージョン.Fields(5).Value) = False) Then

                        '特性化係数キーが無い場合はコメント作成
                        Dim WHERE_Key As String
                        ' The inventory key joins the vertical-axis key and the sequence, e.g.
                        ' 0001-0002-0003 and 00007 give 0001-0002-0003-00007.
                        WHERE_Key = rs_TW_原単位特性化係数バージョン.Fields(5).Value _
                                    & "-" & rs_TW_原単位特性化係数バージョン.Fields(4).Value
                        ' The deletion runs at once, inside the loop, before the name lookup below
                        ' and whether or not a name is found.
                        Call C17_Excel_Get_Key_Del_特性化(WHERE_Key)

                        '特性化係数名称を取得SQL
                        TW_原単位特性化係数バージョン_SelectSQL = "SELECT "
                        TW_原単位特性化係数バージョン_SelectSQL = TW_原単位特性化係数バージョン_SelectSQL & " TW_特性化係数名称.小分類日本語, "
                        TW_原単位特性化係数バージョン_SelectSQL = TW_原単位特性化係数バージョン_SelectSQL & " TW_特性化係数名称.小分類1日本語, "
                        TW_原単位特性化係数バージョン_SelectSQL = TW_原単位特性化係数バージョン_SelectSQL & " TW_特性化係数名称.小分類2日本語, "
                        TW_原単位特性化係数バージョン_SelectSQL = TW_原単位特性化係数バージョン_SelectSQL & " TW_特性化係数名称.小分類3日本語, "
                        TW_原単位特性化係数バージョン_SelectSQL = TW_原単位特性化係数バージョン_SelectSQL & " TW_特性化係数選択.特性化係数名称日本語"
                        TW_原単位特性化係数バージョン_SelectSQL = TW_原単位特性化係数バージョン_SelectSQL & " From "
                        TW_原単位特性化係数バージョン_SelectSQL = TW_原単位特性化係数バージョン_SelectSQL & " TW_特性化係数選択,TW_特性化係数名称"
                        TW_原単位特性化係数バージョン_SelectSQL = TW_原単位特性化係数バージョン_SelectSQL & " WHERE "
                        ' Codes and sequence are concatenated unquoted as numbers; the selection
                        ' table is joined to the name table on the three codes, and only the first
                        ' matching record's names are used.
                        TW_原単位特性化係数バージョン_SelectSQL = TW_原単位特性化係数バージョン_SelectSQL & " TW_特性化係数選択.コード1 = " & rs_TW_原単位特性化係数バージョン.Fields(1).Value & " AND "
                        TW_原単位特性化係数バージョン_SelectSQL = TW_原単位特性化係数バージョン_SelectSQL & " TW_特性化係数選択.コード1 = [TW_特性化係数名称]![コード1] AND "
                        TW_原単位特性化係数バージョン_SelectSQL = TW_原単位特性化係数バージョン_SelectSQL & " TW_特性化係数選択.コード2 = " & rs_TW_原単位特性化係数バージョン.Fields(2).Value & " AND "
                        TW_原単位特性化係数バージョン_SelectSQL = TW_原単位特性化係数バージョン_SelectSQL & " TW_特性化係数選択.コード2 = [TW_特性化係数名称]![コード2] AND "
                        TW_原単位特性化係数バージョン_SelectSQL = TW_原単位特性化係数バージョン_SelectSQL & " TW_特性化係数選択.コード3 = " & rs_TW_原単位特性化係数バージョン.Fields(3).Value & " AND "
                        TW_原単位特性化係数バージョン_SelectSQL = TW_原単位特性化係数バージョン_SelectSQL & " TW_特性化係数選択.コード3 = [TW_特性化係数名称]![コード3] AND "
                        TW_原単位特性化係数バージョン_SelectSQL = TW_原単位特性化係数バージョン_SelectSQL & " TW_特性化係数選択.シーケンスNO = " & rs_TW_原単位特性化係数バージョン.Fields(4).Value

                        '選択特性化係数の名称を取りだす
                        Dim rs_TW_特性化係数名称 As ADODB.Recordset
                        rs_TW_特性化係数名称 = New ADODB.Recordset
                        rs_TW_特性化係数名称.Open(TW_原単位特性化係数バージョン_SelectSQL _
                                                    , EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset _
                                                    , ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
                        ' With no name record nothing is added to the message, although the
                        ' inventory deletion has already run.
                        If rs_TW_特性化係数名称.RecordCount = 0 Then
                            '未存在
                        Else
                            'エラーメッセージを作成
                            If Excel_Get_Data_Check_特性化 = "" Then
                                ' Each line is ・ followed by five bracketed names joined by
                                ' hyphens: the heading, headings 1 to 3, and the coefficient name;
                                ' later lines are separated by CR LF.
                                Excel_Get_Data_Check_特性化 = "・[" & rs_TW_特性化係数名称.Fields(0).Value & "]-[" _
                                                            & rs_TW_特性化係数名称.Fields(1).Value & "]-[" _
                                                            & rs_TW_特性化係数名称.Fields(2).Value & "]-[" _
                                                            & rs_TW_特性化係数名称.Fields(3).Value & "]-[" _
                                                            & rs_TW_特性化係数名称.Fields(4).Value & "]"
                            Else
                                Excel_Get_Data_Check_特性化 = Excel_Get_Data_Check_特性化 & vbCr & vbLf & "・[" & rs_TW_特性化係数名称.Fields(0).Value & "]-[" _
                                                            & rs_TW_特性化係数名称.Fields(1).Value & "]-[" _
                                                            & rs_TW_特性化係数名称.Fields(2).Value & "]-[" _
                                                            & rs_TW_特性化係数名称.Fields(3).Value & "]-[" _
                                                            & rs_TW_特性化係数名称.Fields(4).Value & "]"
                            End If
                        End If
                        rs_TW_特性化係数名称.Close()

                    End If

                    ' The outer recordset keeps its position across the inner lookups because each
                    ' uses its own recordset.
                    rs_TW_原単位特性化係数バージョン.MoveNext()
                End While
                rs_TW_原単位特性化係数バージョン.Close()

            End If

        End If

    End Function
    ''' <summary>
    ''' Counts TM_特性化係数選択 rows equal in all six fields and returns True when at least one exists.
    ''' Key and Tate_Key are quoted through SqlText; the codes and sequence are Integer parameters,
    ''' so the caller's values are converted on the call and written into the SQL as numbers.
    ''' </summary>
    Public Function TokuseikaSentaku_Data_Check(ByRef Key As String, ByRef Code1 As Integer, ByRef Code2 As Integer, ByRef Code3 As Integer, ByRef Seq_NO As Integer, ByRef Tate_Key As String) As Boolean

        Dim rs_TM_特性化係数 As ADODB.Recordset
        Dim TM_特性化係数_SelectSQL As String

        TokuseikaSentaku_Data_Check = False

        TM_特性化係数_SelectSQL = "SELECT Count(*) From TM_特性化係数選択 WHERE "
        TM_特性化係数_SelectSQL = TM_特性化係数_SelectSQL & " 特性化係数キー = '" & SqlText(Key) & "' And "
        TM_特性化係数_SelectSQL = TM_特性化係数_SelectSQL & " コード1 = " & Code1 & " And "
        TM_特性化係数_SelectSQL = TM_特性化係数_SelectSQL & " コード2 = " & Code2 & " And "
        TM_特性化係数_SelectSQL = TM_特性化係数_SelectSQL & " コード3 = " & Code3 & " And "
        TM_特性化係数_SelectSQL = TM_特性化係数_SelectSQL & " シーケンスNO = " & Seq_NO & " And "
        TM_特性化係数_SelectSQL = TM_特性化係数_SelectSQL & " 縦軸キー = '" & SqlText(Tate_Key) & "'"

        rs_TM_特性化係数 = New ADODB.Recordset
        rs_TM_特性化係数.Open(TM_特性化係数_SelectSQL _
                                  , EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset _
                                  , ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
        ' Fields(0) is the COUNT(*) result; False stays as set at the start when it is 0.
        If rs_TM_特性化係数.Fields(0).Value <> 0 Then TokuseikaSentaku_Data_Check = True
        rs_TM_特性化係数.Close()

    End Function
    ''' <summary>
    ''' Removes data tied to one inventory key in category 2: the product, base-site and stage
    ''' inventory helpers are called with 2 and the key, then the TM_インベントリ row itself is deleted.
    ''' </summary>
    Public Sub C17_Excel_Get_Key_Del_特性化(ByRef Key As String)

        Dim DeleteSQL As String

        Call C17_Excel_Get_Key_Del_Seihin(2, Key)      '製品情報
        Call C17_Excel_Get_Key_Del_Site(2, Key)        '基点サイトインベントリ情報
        Call C17_Excel_Get_Key_Del_Stage(2, Key)       '工程インベントリ情報

        'インベントリの削除(セクション)
        DeleteSQL = "DELETE * From TM_インベントリ WHERE インベントリキー = '" & SqlText(Key) & "' AND 区分 = 2"
        ' The key is quoted through SqlText; only rows whose 区分 is 2 are removed.
        EcoMDB.Conect.Execute(DeleteSQL)

    End Sub
    ''' <summary>
    ''' Codes 0 to 3 pick the TW_ table to empty: coefficients, selection, definition and names; any
    ''' other code does nothing.
    ''' </summary>
    Public Sub Tokuseika_Data_Del(ByRef Code As Short)
        '取込データの削除
        Dim DeleteSQL As String

        Select Case Code
            Case 0
                DeleteSQL = "DELETE * FROM TW_特性化係数"
                EcoMDB.Conect.Execute(DeleteSQL)
            Case 1
                DeleteSQL = "DELETE * FROM TW_特性化係数選択"
                EcoMDB.Conect.Execute(DeleteSQL)
            Case 2
                DeleteSQL = "DELETE * FROM TW_特性化係数定義"
                EcoMDB.Conect.Execute(DeleteSQL)
            Case 3
                DeleteSQL = "DELETE * FROM TW_特性化係数名称"
                EcoMDB.Conect.Execute(DeleteSQL)
        End Select
    End Sub
    ''' <summary>
    ''' Codes 0 to 3 append every row of the matching TM_ table to its TW_ table with SELECT *,
    ''' which needs both tables to have the same columns in the same order; any other code does
    ''' nothing. The rows are appended, so the TW_ table should be emptied first by
    ''' Tokuseika_Data_Del with the same code.
    ''' </summary>
    Public Sub Tokuseika_Data_Insert(ByRef Code As Short)
        '取込データの格納
        Dim InsertSQL As String

        Select Case Code
            Case 0
                InsertSQL = "INSERT INTO TW_特性化係数 SELECT * FROM TM_特性化係数"
                EcoMDB.Conect.Execute(InsertSQL)
            Case 1
                InsertSQL = "INSERT INTO TW_特性化係数選択 SELECT * FROM TM_特性化係数選択"
                EcoMDB.Conect.Execute(InsertSQL)
            Case 2
                InsertSQL = "INSERT INTO TW_特性化係数定義 SELECT * FROM TM_特性化係数定義"
                EcoMDB.Conect.Execute(InsertSQL)
            Case 3
                InsertSQL = "INSERT INTO TW_特性化係数名称 SELECT * FROM TM_特性化係数名称"
                EcoMDB.Conect.Execute(InsertSQL)
        End Select
    End Sub


End Class
