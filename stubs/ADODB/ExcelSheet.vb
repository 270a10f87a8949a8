' Stand-in for ADODB over SQLite: the Jet provider with "Extended Properties=Excel 8.0", which
' reads one worksheet of a workbook ("SELECT * FROM [sheet$]") through NPOI, its first row
' naming the columns.
Imports NPOI.SS.UserModel

Namespace ADODB

    Friend Module ExcelSheet

        Friend Sub Load(rs As Recordset, file As String, sql As String)
            Dim m = Text.RegularExpressions.Regex.Match(sql, "FROM\s+\[?([^\]$]+)\$?\]?", Text.RegularExpressions.RegexOptions.IgnoreCase)
            If Not m.Success Then Throw New ArgumentException("ワークシートの指定がありません: " & sql)
            Dim wb As IWorkbook
            Using fs As New IO.FileStream(file, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
                wb = WorkbookFactory.Create(fs)
            End Using
            Dim sh = wb.GetSheet(m.Groups(1).Value.Trim())
            If sh Is Nothing Then Throw New ArgumentException("ワークシートが見つかりません: " & m.Groups(1).Value)
            Dim head = sh.GetRow(sh.FirstRowNum)
            If head Is Nothing Then Return
            Dim n As Integer = head.LastCellNum
            For c = 0 To n - 1
                Dim v = CellValue(head.GetCell(c))
                rs.AddField(If(IsDBNull(v), "F" & (c + 1), Convert.ToString(v)), "")
            Next
            For r = sh.FirstRowNum + 1 To sh.LastRowNum
                Dim row = sh.GetRow(r)
                If row Is Nothing Then Continue For
                Dim vals(n - 1) As Object, any = False
                For c = 0 To n - 1
                    ' Each cell keeps its own type in this stub, while the Jet Excel driver picks
                    ' one type per column from the first rows it samples and gives Null for cells
                    ' of another type.
                    vals(c) = CellValue(row.GetCell(c))
                    If Not IsDBNull(vals(c)) Then any = True
                Next
                If any Then rs.Rows.Add(vals)
            Next
        End Sub

        Private Function CellValue(c As ICell) As Object
            If c Is Nothing Then Return DBNull.Value
            Select Case If(c.CellType = CellType.Formula, c.CachedFormulaResultType, c.CellType)
                Case CellType.Numeric
                    If DateUtil.IsCellDateFormatted(c) Then Return c.DateCellValue
                    Return c.NumericCellValue
                Case CellType.String
                    Return If(c.StringCellValue = "", CObj(DBNull.Value), c.StringCellValue)
                Case CellType.Boolean
                    Return c.BooleanCellValue
                Case Else
                    Return DBNull.Value
            End Select
        End Function

    End Module

End Namespace
