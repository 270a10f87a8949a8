' Stand-in for Microsoft.Office.Interop.Excel (Excel automation), over NPOI: the members the program calls.
' Workbooks are real .xls (HSSF) / .xlsx (XSSF) files read and written with NPOI; a .csv file opens as a
' one-sheet workbook in memory. Excel is the host of the report macros (Run("Auto_Open1") in the prog
' workbooks); the macros are not part of this code, so Run is a plain stand-in that lets the calling code go on.
Imports System.IO
Imports System.Linq
Imports System.Runtime.InteropServices
Imports NPOI.SS.UserModel
Imports NPOI.HSSF.UserModel

Namespace Microsoft.Office.Interop.Excel

    ''' <summary>
    ''' Workbooks are NPOI objects read fully into memory on Open, with a .csv parsed into a
    ''' one-sheet HSSF book, and they stay in the Workbooks list until Close removes them. Sheets,
    ''' Worksheet, Range and Interior are short-lived views built on each access, reading and
    ''' writing the NPOI cells directly. Each value or fill write marks the workbook Dirty, so Show
    ''' saves it to a temp file before handing it to a viewer. Nothing is ever written back to the
    ''' opened file.
    ''' </summary>
    Public Enum XlReferenceStyle
        xlA1 = 1
        xlR1C1 = -4150
    End Enum

    Public Class Application
        Private mVisible As Boolean
        Private ReadOnly mViewers As New List(Of Process)
        Public ReadOnly Property Workbooks As Workbooks
        Public ReadOnly Property Windows As New Windows
        ''' <summary>
        ''' DisplayAlerts and ScreenUpdating are only stored and change nothing here, unlike Excel,
        ''' where they suppress prompts and screen redraws.
        ''' </summary>
        Public Property DisplayAlerts As Boolean = True
        Public Property ScreenUpdating As Boolean = True

        Public Sub New()
            Workbooks = New Workbooks()
        End Sub

        Public ReadOnly Property Application As Application
            Get
                Return Me
            End Get
        End Property

        ' Visible = True shows the open workbooks: each is handed to the desktop's viewer. The window stays
        ' "visible" while a viewer runs; with none started, or all ended, the user has closed it.
        Public Property Visible As Boolean
            Get
                Return mVisible AndAlso mViewers.Exists(Function(v) Not v.HasExited)
            End Get
            Set(value As Boolean)
                mVisible = value
                mViewers.Clear()
                If value Then
                    For Each b As Workbook In Workbooks.List
                        Dim v As Process = b.Show()
                        If v IsNot Nothing Then mViewers.Add(v)
                    Next
                End If
            End Set
        End Property

        ' The macro belongs to the workbook's own VBA code, which is not part of this program.
        Public Function Run(Macro As Object, ParamArray Args() As Object) As Object
            ' Macro and Args are ignored and Nothing comes back, whereas Excel runs the named
            ' macro and returns its result.
            Return Nothing
        End Function

        Public Sub Quit()
            For Each b As Workbook In Workbooks.List.ToArray()
                b.Close(False)
            Next
        End Sub
    End Class

    <ComVisible(True), ProgId("Excel.Application")>
    Public Class ApplicationClass
        Inherits Application
    End Class

    Public Class Windows
        Private ReadOnly mWindow As New Window
        ''' <summary>
        ''' Every index gives the same single Window, unlike Excel, which looks the window up and
        ''' fails on an unknown index.
        ''' </summary>
        Default Public ReadOnly Property Item(Index As Object) As Window
            Get
                Return mWindow
            End Get
        End Property
    End Class

    Public Class Window
        ''' <summary>
        ''' Setting this shows or hides nothing here, unlike Excel's Window.Visible.
        ''' </summary>
        Public Property Visible As Boolean = True
    End Class

    Public Class Workbooks
        Friend ReadOnly List As New List(Of Workbook)

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(Index As Object) As Workbook
            Get
                ' Only a number works here, since a workbook name fails in CInt, whereas Excel
                ' also finds an open workbook by its name.
                Return List(CInt(Index) - 1)
            End Get
        End Property

        ' An empty workbook in memory with one sheet.
        Public Function Add(Optional Template As Object = Nothing) As Workbook
            ' Template is ignored here, whereas Excel builds the new workbook from it.
            Dim book As New HSSFWorkbook()
            book.CreateSheet("Sheet1")
            Return Keep(New WorkbookClass(book, "", "Book" & (List.Count + 1)))
        End Function

        Public Function Open(Filename As String, Optional UpdateLinks As Object = Nothing, Optional [ReadOnly] As Object = Nothing,
                             Optional Format As Object = Nothing, Optional Password As Object = Nothing) As Workbook
            ' UpdateLinks, ReadOnly and Format are ignored here, unlike Excel.
            Dim full As String
            Dim book As IWorkbook
            Try
                full = Path.GetFullPath(Filename.Replace("\"c, Path.DirectorySeparatorChar))
                If Path.GetExtension(full).ToLower() = ".csv" Then
                    book = CsvBook.Read(full)
                Else
                    Dim bytes As Byte() = File.ReadAllBytes(full)
                    Try
                        book = WorkbookFactory.Create(New MemoryStream(bytes), If(Password Is Nothing, Nothing, CStr(Password)), False)
                    Catch ex As Exception When Password IsNot Nothing
                        book = WorkbookFactory.Create(New MemoryStream(bytes), False)
                    End Try
                End If
            Catch ex As Exception
                Throw New COMException("'" & Filename & "' could not be opened: " & ex.Message, ex)
            End Try
            Return Keep(New WorkbookClass(book, full, Path.GetFileName(full)))
        End Function

        Private Function Keep(b As Workbook) As Workbook
            b.Owner = Me
            List.Add(b)
            Return b
        End Function
    End Class

    Public Class Workbook
        Friend Book As IWorkbook
        Friend Owner As Workbooks
        Friend Dirty As Boolean
        Private ReadOnly mPath As String
        Private ReadOnly mName As String
        Private ReadOnly mStyles As New Dictionary(Of String, ICellStyle)

        Friend Sub New(book As IWorkbook, fullPath As String, name As String)
            Me.Book = book
            mPath = fullPath
            mName = name
        End Sub

        Public ReadOnly Property FullName As String
            Get
                Return If(mPath = "", mName, mPath)
            End Get
        End Property

        Public ReadOnly Property Name As String
            Get
                Return mName
            End Get
        End Property

        Public ReadOnly Property Sheets As Sheets
            Get
                Return New Sheets(Me)
            End Get
        End Property

        Public ReadOnly Property Worksheets As Sheets
            Get
                Return New Sheets(Me)
            End Get
        End Property

        ' The callers always discard the changes (SaveChanges False); the file is never held open.
        Public Sub Close(Optional SaveChanges As Object = Nothing)
            ' SaveChanges is ignored, so True writes nothing, unlike Excel, which saves the
            ' workbook first.
            If Owner IsNot Nothing Then Owner.List.Remove(Me)
            Owner = Nothing
        End Sub

        ' Hands the workbook to the desktop's viewer; one changed or made in memory is first saved to a temp file.
        Friend Function Show() As Process
            Dim file As String = mPath
            If file = "" OrElse Dirty OrElse file.ToLower().EndsWith(".csv") Then
                file = Path.Combine(Path.GetTempPath(), Path.GetFileNameWithoutExtension(mName) & If(TypeOf Book Is HSSFWorkbook, ".xls", ".xlsx"))
                Using fs As New FileStream(file, FileMode.Create)
                    Book.Write(fs)
                End Using
            End If
            Dim opener As String = (If(Environment.GetEnvironmentVariable("PATH"), "")).Split(Path.PathSeparator) _
                .Select(Function(d) Path.Combine(d, "xdg-open")).FirstOrDefault(AddressOf System.IO.File.Exists)
            If opener IsNot Nothing Then Return Process.Start(opener, """" & file & """")
            Return Nothing
        End Function

        ' A cell style like the given one with a solid fill of palette colour n (Excel's ColorIndex n is palette n + 7).
        Friend Function FillStyle(baseStyle As ICellStyle, colorIndex As Integer) As ICellStyle
            Dim key As String = baseStyle.Index & ":" & colorIndex
            If Not mStyles.ContainsKey(key) Then
                Dim st As ICellStyle = Book.CreateCellStyle()
                st.CloneStyleFrom(baseStyle)
                If colorIndex > 0 Then
                    st.FillForegroundColor = CShort(colorIndex + 7)
                    st.FillPattern = FillPattern.SolidForeground
                Else
                    st.FillPattern = FillPattern.NoFill
                End If
                mStyles(key) = st
            End If
            Return mStyles(key)
        End Function
    End Class

    Public Class WorkbookClass
        Inherits Workbook
        Friend Sub New(book As IWorkbook, fullPath As String, name As String)
            MyBase.New(book, fullPath, name)
        End Sub
    End Class

    Public Class Sheets
        Private ReadOnly mBook As Workbook

        Friend Sub New(book As Workbook)
            mBook = book
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return mBook.Book.NumberOfSheets
            End Get
        End Property

        ' By name (any case) or by 1-based position.
        Default Public ReadOnly Property Item(Index As Object) As Worksheet
            Get
                Dim i As Integer = -1
                If TypeOf Index Is String Then
                    For n As Integer = 0 To Count - 1
                        If String.Compare(mBook.Book.GetSheetName(n), CStr(Index), True) = 0 Then i = n
                    Next
                Else
                    i = CInt(Index) - 1
                End If
                If i < 0 OrElse i >= Count Then Throw New COMException("Sheet '" & CStr(Index) & "' is not in " & mBook.Name)
                Return New Worksheet(mBook, mBook.Book.GetSheetAt(i))
            End Get
        End Property
    End Class

    Public Class Worksheet
        Friend ReadOnly Book As Workbook
        Friend ReadOnly Sheet As ISheet

        Friend Sub New(book As Workbook, sheet As ISheet)
            Me.Book = book
            Me.Sheet = sheet
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return Sheet.SheetName
            End Get
        End Property

        Public ReadOnly Property Cells As Range
            Get
                Dim v = Book.Book.SpreadsheetVersion
                Return New Range(Me, 1, 1, v.MaxRows, v.MaxColumns)
            End Get
        End Property

        ' An A1 address: "B2" or "A1:C3".
        Public ReadOnly Property Range(Cell1 As String) As Range
            Get
                ' Excel's second Cell2 argument and defined names are not accepted here.
                Dim a As NPOI.SS.Util.CellRangeAddress = NPOI.SS.Util.CellRangeAddress.ValueOf(Cell1.Replace("$", ""))
                Return New Range(Me, a.FirstRow + 1, a.FirstColumn + 1, a.LastRow + 1, a.LastColumn + 1)
            End Get
        End Property

        ' From the first to the last row and column that hold cells (A1 for an empty sheet).
        Public ReadOnly Property UsedRange As Range
            Get
                Dim r1 = 0, c1 = 0, r2 = 0, c2 = 0
                For r As Integer = Sheet.FirstRowNum To Sheet.LastRowNum
                    Dim row As IRow = Sheet.GetRow(r)
                    If row Is Nothing OrElse row.LastCellNum <= 0 Then Continue For
                    If r1 = 0 Then r1 = r + 1
                    r2 = r + 1
                    If c1 = 0 OrElse row.FirstCellNum + 1 < c1 Then c1 = row.FirstCellNum + 1
                    If row.LastCellNum > c2 Then c2 = row.LastCellNum
                Next
                If r1 = 0 Then Return New Range(Me, 1, 1, 1, 1)
                Return New Range(Me, r1, c1, r2, c2)
            End Get
        End Property
    End Class

    Public Class Range
        Friend ReadOnly Owner As Worksheet
        Friend ReadOnly R1, C1, R2, C2 As Integer
        Private ReadOnly mCountBy As Integer   ' 0 cells, 1 rows, 2 columns

        Friend Sub New(owner As Worksheet, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer, Optional countBy As Integer = 0)
            Me.Owner = owner
            Me.R1 = r1 : Me.C1 = c1 : Me.R2 = r2 : Me.C2 = c2
            mCountBy = countBy
        End Sub

        ' Row and column relative to the top left cell of this range, 1-based.
        Default Public ReadOnly Property Item(RowIndex As Object, ColumnIndex As Object) As Range
            Get
                Dim r = R1 + CInt(RowIndex) - 1, c = C1 + CInt(ColumnIndex) - 1
                Return New Range(Owner, r, c, r, c)
            End Get
        End Property

        Public ReadOnly Property Rows As Range
            Get
                Return New Range(Owner, R1, C1, R2, C2, 1)
            End Get
        End Property

        Public ReadOnly Property Columns As Range
            Get
                Return New Range(Owner, R1, C1, R2, C2, 2)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Select Case mCountBy
                    Case 1 : Return R2 - R1 + 1
                    Case 2 : Return C2 - C1 + 1
                End Select
                Return (R2 - R1 + 1) * (C2 - C1 + 1)
            End Get
        End Property

        Public ReadOnly Property Address(Optional RowAbsolute As Object = True, Optional ColumnAbsolute As Object = True,
                                         Optional ReferenceStyle As XlReferenceStyle = XlReferenceStyle.xlA1) As String
            Get
                ' ReferenceStyle is ignored, so xlR1C1 still gives an A1-style address, unlike
                ' Excel.
                Dim ra As Boolean = CBool(RowAbsolute), ca As Boolean = CBool(ColumnAbsolute)
                Dim a As String = New NPOI.SS.Util.CellReference(R1 - 1, C1 - 1, ra, ca).FormatAsString()
                If R1 = R2 AndAlso C1 = C2 Then Return a
                Return a & ":" & New NPOI.SS.Util.CellReference(R2 - 1, C2 - 1, ra, ca).FormatAsString()
            End Get
        End Property

        Public ReadOnly Property Interior As Interior
            Get
                Return New Interior(Me)
            End Get
        End Property

        ' One cell gives its value; a block gives a 1-based Object(,). Date-formatted numbers come as Date.
        Public Property Value As Object
            Get
                Return GetValues(True)
            End Get
            Set(v As Object)
                SetValues(v)
            End Set
        End Property

        ' As Value, with dates as their serial numbers.
        Public Property Value2 As Object
            Get
                Return GetValues(False)
            End Get
            Set(v As Object)
                SetValues(v)
            End Set
        End Property

        Private Function GetValues(dates As Boolean) As Object
            If R1 = R2 AndAlso C1 = C2 Then Return CellValue(Cell(R1, C1, False), dates)
            Dim a As Object(,) = CType(Array.CreateInstance(GetType(Object), {R2 - R1 + 1, C2 - C1 + 1}, {1, 1}), Object(,))
            For r As Integer = R1 To R2
                Dim row As IRow = Owner.Sheet.GetRow(r - 1)
                If row Is Nothing Then Continue For
                For c As Integer = C1 To C2
                    a(r - R1 + 1, c - C1 + 1) = CellValue(row.GetCell(c - 1), dates)
                Next
            Next
            Return a
        End Function

        ' A 2-D array fills the cells from its first element on; any other value goes into every cell.
        Private Sub SetValues(v As Object)
            ' Strings are stored as text even when they look like numbers, and a 2-D array smaller
            ' than the range leaves the extra cells unchanged, whereas Excel converts numeric text
            ' and fills the extra cells with #N/A.
            Dim arr As Array = TryCast(v, Array)
            For r As Integer = R1 To R2
                For c As Integer = C1 To C2
                    If arr Is Nothing OrElse arr.Rank <> 2 Then
                        PutValue(Cell(r, c, True), v)
                    ElseIf r - R1 + arr.GetLowerBound(0) <= arr.GetUpperBound(0) AndAlso c - C1 + arr.GetLowerBound(1) <= arr.GetUpperBound(1) Then
                        PutValue(Cell(r, c, True), arr.GetValue(r - R1 + arr.GetLowerBound(0), c - C1 + arr.GetLowerBound(1)))
                    End If
                Next
            Next
            Owner.Book.Dirty = True
        End Sub

        Friend Function Cell(r As Integer, c As Integer, create As Boolean) As ICell
            Dim row As IRow = Owner.Sheet.GetRow(r - 1)
            If row Is Nothing Then
                If Not create Then Return Nothing
                row = Owner.Sheet.CreateRow(r - 1)
            End If
            Dim ce As ICell = row.GetCell(c - 1)
            If ce Is Nothing AndAlso create Then ce = row.CreateCell(c - 1)
            Return ce
        End Function

        ' Numbers as Double, text as String, blanks as Nothing, booleans as Boolean, formulas as their cached value.
        Friend Shared Function CellValue(ce As ICell, dates As Boolean) As Object
            ' An error cell gives Nothing here, whereas Excel's Value returns an error code for
            ' it.
            If ce Is Nothing Then Return Nothing
            Dim t As CellType = ce.CellType
            If t = CellType.Formula Then t = ce.CachedFormulaResultType
            Select Case t
                Case CellType.Numeric
                    If dates AndAlso DateUtil.IsCellDateFormatted(ce) Then Return ce.DateCellValue
                    Return ce.NumericCellValue
                Case CellType.String : Return ce.StringCellValue
                Case CellType.Boolean : Return ce.BooleanCellValue
            End Select
            Return Nothing
        End Function

        Private Shared Sub PutValue(ce As ICell, v As Object)
            If v Is Nothing OrElse TypeOf v Is DBNull OrElse (TypeOf v Is String AndAlso CStr(v) = "") Then
                ce.SetBlank()
            ElseIf TypeOf v Is Boolean Then
                ce.SetCellValue(CBool(v))
            ElseIf TypeOf v Is Date Then
                ce.SetCellValue(CDate(v).ToOADate())
            ElseIf TypeOf v Is String OrElse TypeOf v Is Char Then
                ce.SetCellValue(CStr(v))
            Else
                ce.SetCellValue(CDbl(v))
            End If
        End Sub
    End Class

    Public Class Interior
        Private ReadOnly mRange As Range

        Friend Sub New(range As Range)
            mRange = range
        End Sub

        ' Excel's 56 colour palette index (0 or less: no fill).
        Public Property ColorIndex As Object
            Get
                ' For a block whose cells have different fills, this returns the first cell's
                ' colour, whereas Excel returns Null.
                Dim ce As ICell = mRange.Cell(mRange.R1, mRange.C1, False)
                If ce Is Nothing OrElse ce.CellStyle.FillPattern = FillPattern.NoFill Then Return -4142
                Return ce.CellStyle.FillForegroundColor - 7
            End Get
            Set(value As Object)
                Dim book As Workbook = mRange.Owner.Book
                For r As Integer = mRange.R1 To mRange.R2
                    For c As Integer = mRange.C1 To mRange.C2
                        Dim ce As ICell = mRange.Cell(r, c, True)
                        ce.CellStyle = book.FillStyle(ce.CellStyle, CInt(value))
                    Next
                Next
                book.Dirty = True
            End Set
        End Property
    End Class

    ' A .csv file as Excel opens it: one sheet named after the file, numbers as numbers, quoted fields kept whole.
    Friend Module CsvBook
        Friend Function Read(file As String) As IWorkbook
            Dim bytes As Byte() = System.IO.File.ReadAllBytes(file)
            Dim text As String
            Try
                text = New System.Text.UTF8Encoding(False, True).GetString(bytes).TrimStart(ChrW(&HFEFF))
            Catch ex As System.Text.DecoderFallbackException
                text = System.Text.Encoding.GetEncoding(932).GetString(bytes)
            End Try
            Dim book As New HSSFWorkbook()
            Dim sheet As ISheet = book.CreateSheet(Path.GetFileNameWithoutExtension(file))
            Dim r = 0, c = 0, i = 0
            Dim field As New System.Text.StringBuilder()
            Dim inQuotes As Boolean = False
            Do While i <= text.Length
                Dim ch As Char = If(i < text.Length, text(i), ControlChars.Lf)
                If inQuotes Then
                    If ch = """"c AndAlso i + 1 < text.Length AndAlso text(i + 1) = """"c Then
                        field.Append(ch) : i += 1
                    ElseIf ch = """"c Then
                        inQuotes = False
                    Else
                        field.Append(ch)
                    End If
                ElseIf ch = """"c Then
                    inQuotes = True
                ElseIf ch = ","c OrElse ch = ControlChars.Lf OrElse ch = ControlChars.Cr Then
                    If field.Length > 0 Then PutField(sheet, r, c, field.ToString())
                    field.Clear()
                    c += 1
                    If ch <> ","c Then
                        If ch = ControlChars.Cr AndAlso i + 1 < text.Length AndAlso text(i + 1) = ControlChars.Lf Then i += 1
                        r += 1 : c = 0
                    End If
                Else
                    field.Append(ch)
                End If
                i += 1
            Loop
            Return book
        End Function

        Private Sub PutField(sheet As ISheet, r As Integer, c As Integer, s As String)
            Dim row As IRow = If(sheet.GetRow(r), sheet.CreateRow(r))
            Dim d As Double
            If Double.TryParse(s.Trim(), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, d) Then
                row.CreateCell(c).SetCellValue(d)
            Else
                row.CreateCell(c).SetCellValue(s)
            End If
        End Sub
    End Module

End Namespace
