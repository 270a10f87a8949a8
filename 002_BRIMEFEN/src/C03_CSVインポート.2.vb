''' <summary>
''' Wraps one Excel session held in fields, from the application down to a working range, and reads
''' values and sizes out of that range. Getdata, GetRows and GetCols all read Excel_Range, so that
''' field must be assigned before any of them is called, or they throw NullReferenceException.
''' GetCellsRanges needs mysheet in the same way. Dispose releases every held COM object, closes the
''' workbook and quits Excel.
''' </summary>
Public Class C03_CSVインポート
    Private myXlsAPP As Excel.Application
    Private xlBooks As Excel.Workbooks
    Private myExcel As Excel.Workbook
    Private xlSheets As Excel.Sheets
    Private mysheet As Excel.Worksheet
    Private sheet_count As Integer
    Private Excel_Range As Excel.Range
    Private data(,) As Object
    Private Rows, Cols As Integer
    Private Cell As Excel.Range

    '***********************************************************************
    'Name       :Dispose
    'Proc       :後始末
    '***********************************************************************
    Public Sub Dispose()
        ' Objects are released from the innermost (range) to the outermost (application). Any
        ' exception is swallowed, so Dispose never throws, but the first failure skips every
        ' release after it.
        Try
            If IsNothing(data) = False Then
                MRComObject(data)
            End If
            If IsNothing(Excel_Range) = False Then
                MRComObject(Excel_Range)
            End If
            If IsNothing(mysheet) = False Then
                MRComObject(mysheet)
            End If
            If IsNothing(xlSheets) = False Then
                MRComObject(xlSheets)
            End If
            If IsNothing(myExcel) = False Then
                ' Close(False) discards unsaved changes before the workbook reference is released.
                myExcel.Close(False)
                MRComObject(myExcel)
            End If
            If IsNothing(xlBooks) = False Then
                MRComObject(xlBooks)
            End If
            If IsNothing(myXlsAPP) = False Then
                myXlsAPP.Quit()
                MRComObject(myXlsAPP)
            End If
        Catch ex As Exception

        End Try
    End Sub

    '***********************************************************************
    'Name       :Getdata
    '***********************************************************************
    Public Function Getdata() As Object(,)
        ' Value2 returns raw values, with no currency or date conversion. For a multi-cell range
        ' it is a 1-based two-dimensional array, e.g. A1:C2 gives data(1..2, 1..3).
        data = Excel_Range.Value2

        Return data
    End Function

    '***********************************************************************
    'Name       :GetRows
    '***********************************************************************
    Public Function GetRows() As Integer
        ' The row count is also cached in the Rows field.
        Rows = Excel_Range.Rows.Count

        Return Rows
    End Function

    '***********************************************************************
    'Name       :GetCols
    '***********************************************************************
    Public Function GetCols() As Integer

        '2005/08/15 start
        Cols = Excel_Range.Columns.Count
        '2005/08/15 end

        Return Cols
    End Function

    '***********************************************************************
    'Name       :GetCellsRanges
    'Proc       :セル範囲を取得
    '***********************************************************************
    Public Function GetCellsRanges(ByRef Cell_Rows As Integer, ByRef Cell_Cols As Integer) As Object
        Dim Start_Address, End_Address As String
        Dim Cells_Range As Excel.Range = mysheet.Cells
        Dim Work_Cell As Excel.Range = Cells_Range.Item(1, 1)

        ' Address(False, False, xlA1) yields a relative A1-style string such as "A1", with no
        ' dollar signs.
        Start_Address = Work_Cell.Address(False, False, Excel.XlReferenceStyle.xlA1)
        MRComObject(Work_Cell)

        ' With Cell_Rows = 3 and Cell_Cols = 2 the end address is "B3", so the returned range is
        ' "A1:B3". The ByRef arguments are only read.
        Work_Cell = Cells_Range.Item(Cell_Rows, Cell_Cols)
        End_Address = Work_Cell.Address(False, False, Excel.XlReferenceStyle.xlA1)
        MRComObject(Work_Cell)

        ' The whole-sheet Cells object is released before the variable is reused for the new
        ' range. The returned range is left for the caller to release.
        MRComObject(Cells_Range)
        Cells_Range = mysheet.Range(Start_Address & ":" & End_Address)

        Return Cells_Range
    End Function

    '***********************************************************************
    'Name       :Xls_Out
    'Proc       :エクセルを表示
    '***********************************************************************
    Public Sub Xls_Out()
        ' Only shows the running Excel window to the user; nothing is closed or released here.
        myXlsAPP.Visible = True
    End Sub
End Class
