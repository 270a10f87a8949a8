' Stand-in for the C1FlexGrid grid control (C1.Win.C1FlexGrid.C1FlexGrid): a plain WinForms control that
' draws its cells itself, scrolls them with its own scroll bars, selects with mouse and keys, and edits a
' cell with a TextBox or ComboBox laid over it. Only the members that the program calls are here.
'
' Editing: a typed character, F2, Enter or a double click on a non-fixed cell raises BeforeEdit (Cancel stops
' it), then StartEdit, then the editor (ComboList -> ComboBox, Cols(c).Editor, or the grid's TextBox) is shown
' with the cell's text. ChangeEdit follows each change of the text, KeyPressEdit each key pressed in the
' editor. Enter, Tab, an arrow key in a TextBox, a click elsewhere or focus leaving ends it: ValidateEdit
' (Cancel keeps the editor open), the editor's Text is stored in the cell, AfterEdit. Esc drops the edit.
Imports System.ComponentModel

Namespace C1.Win.C1FlexGrid

    Public Class C1FlexGrid
        Inherits Control
        Implements ISupportInitialize

        Public Event BeforeEdit As EventHandler(Of RowColEventArgs)
        Public Event StartEdit As EventHandler(Of RowColEventArgs)
        Public Event ChangeEdit As EventHandler
        Public Event KeyPressEdit As EventHandler(Of KeyPressEditEventArgs)
        Public Event ValidateEdit As EventHandler(Of ValidateEditEventArgs)
        Public Event AfterEdit As EventHandler(Of RowColEventArgs)
        Public Event BeforeScroll As EventHandler(Of RangeEventArgs)
        Public Event AfterScroll As EventHandler(Of RangeEventArgs)
        Public Event BeforeResizeColumn As EventHandler(Of RowColEventArgs)
        Public Event AfterResizeColumn As EventHandler(Of RowColEventArgs)
        Public Event BeforeMouseDown As EventHandler(Of BeforeMouseDownEventArgs)
        Public Event RowColChange As EventHandler

        Private ReadOnly _rows As RowCollection
        Private ReadOnly _cols As ColumnCollection
        Private _styles As CellStyleCollection
        Private ReadOnly _vs As New VScrollBar With {.TabStop = False, .Visible = False}
        Private ReadOnly _hs As New HScrollBar With {.TabStop = False, .Visible = False}
        Private _sx, _sy As Integer                     'scroll offsets in pixels
        Private _row, _col, _rowSel, _colSel As Integer
        Private _redraw As Boolean = True
        Private _initializing As Boolean
        Private _columnInfo As String = ""
        Private _scrollBars As ScrollBars = System.Windows.Forms.ScrollBars.Both
        Private _border As Util.BaseControls.BorderStyleEnum = Util.BaseControls.BorderStyleEnum.FixedSingle
        Friend DefaultColWidth As Integer = 80

        'editing
        Private _editor As Control
        Private _editRow, _editCol As Integer
        Private _finishing, _loading As Boolean
        Private ReadOnly _tb As New TextBox With {.BorderStyle = System.Windows.Forms.BorderStyle.None, .Visible = False}
        Private ReadOnly _cb As New ComboBox With {.Visible = False, .FlatStyle = FlatStyle.Flat, .DrawMode = DrawMode.OwnerDrawFixed}

        'mouse: 0 none, 1 cells, 2 rows, 3 columns, 4 column resize
        Private _drag As Integer
        Private _resizeCol, _resizeRow, _resizeX, _resizeW As Integer
        Private _resizeDbl As Boolean

        ''' <summary>
        ''' Only stored. A click on a column header here selects that column and never sorts, while
        ''' C1FlexGrid sorts the rows by that column when AllowSorting allows it.
        ''' </summary>
        Public Property AllowSorting As AllowSortingEnum
        Public Property AllowMerging As AllowMergingEnum
        Public Property KeyActionTab As KeyActionEnum
        Public Property EditOptions As EditFlags
        ''' <summary>
        ''' Only stored. The scroll bars here move the cells while the thumb is dragged, whatever
        ''' the value. C1FlexGrid with ScrollTrack False waits until the thumb is released.
        ''' </summary>
        Public Property ScrollTrack As Boolean = True
        Public Property ShowErrors As Boolean
        ''' <summary>The choices of the drop-down editor, separated by "|"; a leading "|" lets the user type freely.</summary>
        Public Property ComboList As String = ""

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            _rows = New RowCollection(Me)
            _cols = New ColumnCollection(Me)
            Styles = New CellStyleCollection()
            _cols.Count = 10
            _rows.Count = 50
            _row = 1 : _col = 1 : _rowSel = 1 : _colSel = 1
            Controls.Add(_vs) : Controls.Add(_hs) : Controls.Add(_tb) : Controls.Add(_cb)
            AddHandler _vs.Scroll, Sub(s, e) e.NewValue = ScrollTo(_sx, e.NewValue).Y
            AddHandler _hs.Scroll, Sub(s, e) e.NewValue = ScrollTo(e.NewValue, _sy).X
            AddHandler _cb.SelectedIndexChanged, Sub(s, e) If _cb.DropDownStyle = ComboBoxStyle.DropDownList Then Editor_TextChanged(s, e)
            AddHandler _cb.DrawItem, AddressOf Combo_DrawItem
            AddHandler _cb.DropDownClosed, Sub(s, e) If _editor Is _cb Then BeginInvoke(New MethodInvoker(Sub() FinishEditing(False)))
        End Sub

        '------------------------------------------------------------ structure

        Public ReadOnly Property Rows As RowCollection
            Get
                Return _rows
            End Get
        End Property

        Public ReadOnly Property Cols As ColumnCollection
            Get
                Return _cols
            End Get
        End Property

        Public Property Styles As CellStyleCollection
            Get
                Return _styles
            End Get
            Set(ByVal value As CellStyleCollection)
                _styles = value
                _styles.SetOwner(Me)
                Repaint()
            End Set
        End Property

        ''' <summary>The designer's column string: "cols,fixedCols,0,0,0,defaultWidth,Columns:i{Width:n;TextAlign:x;}TAB...".</summary>
        Public Property ColumnInfo As String
            Get
                Return _columnInfo
            End Get
            Set(ByVal value As String)
                _columnInfo = value
                Dim p As Integer = value.IndexOf("Columns:")
                Dim head() As String = If(p >= 0, value.Substring(0, p), value).Split(","c)
                If head.Length > 5 AndAlso IsNumeric(head(5)) Then DefaultColWidth = CInt(head(5))
                _cols.Count = 0
                If IsNumeric(head(0)) Then _cols.Count = CInt(head(0))
                If head.Length > 1 AndAlso IsNumeric(head(1)) Then _cols.Fixed = CInt(head(1))
                If p < 0 Then Return
                For Each item As String In Split(value.Substring(p + 8), vbTab)
                    Dim b As Integer = item.IndexOf("{"c)
                    If b <= 0 OrElse Not IsNumeric(item.Substring(0, b)) Then Continue For
                    Dim c As Integer = CInt(item.Substring(0, b))
                    If c >= _cols.Count Then Continue For
                    For Each kv As String In item.Substring(b + 1).TrimEnd("}"c).Split(";"c)
                        Dim k() As String = kv.Split(":"c)
                        If k.Length < 2 Then Continue For
                        ' Only Width and TextAlign are applied here. Any other key of a column,
                        ' such as its Name or Caption, is skipped, while C1FlexGrid applies those
                        ' too.
                        Select Case k(0).Trim()
                            Case "Width" : _cols(c).Width = CInt(k(1))
                            Case "TextAlign" : _cols(c).TextAlign = [Enum].Parse(GetType(TextAlignEnum), k(1).Trim())
                        End Select
                    Next
                Next
            End Set
        End Property

        Public Property BorderStyle As Util.BaseControls.BorderStyleEnum
            Get
                Return _border
            End Get
            Set(ByVal value As Util.BaseControls.BorderStyleEnum)
                _border = value : LayoutChanged()
            End Set
        End Property

        Public Property ScrollBars As ScrollBars
            Get
                Return _scrollBars
            End Get
            Set(ByVal value As ScrollBars)
                _scrollBars = value : LayoutChanged()
            End Set
        End Property

        Private _extendLastCol As Boolean
        Public Property ExtendLastCol As Boolean
            Get
                Return _extendLastCol
            End Get
            Set(ByVal value As Boolean)
                _extendLastCol = value : Repaint()
            End Set
        End Property

        ''' <summary>False holds back repainting until it is set True again.</summary>
        Public Property Redraw As Boolean
            Get
                Return _redraw
            End Get
            Set(ByVal value As Boolean)
                _redraw = value
                If value Then LayoutChanged()
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initializing = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            _initializing = False
            LayoutChanged()
        End Sub

        '------------------------------------------------------------ data

        Public Function GetData(ByVal row As Integer, ByVal col As Integer) As Object
            CheckCell(row, col)
            Dim v As Object = Nothing
            _rows(row).Data.TryGetValue(col, v)
            Return v
        End Function

        Public Function SetData(ByVal row As Integer, ByVal col As Integer, ByVal value As Object) As Boolean
            CheckCell(row, col)
            If value Is Nothing OrElse TypeOf value Is DBNull Then
                _rows(row).Data.Remove(col)
            Else
                _rows(row).Data(col) = value
            End If
            Repaint()
            ' Always True here, and the value is stored without conversion to the column's
            ' DataType. C1FlexGrid converts the value to that type and returns False when it
            ' cannot.
            Return True
        End Function

        Private Sub CheckCell(ByVal row As Integer, ByVal col As Integer)
            If row < 0 OrElse row >= _rows.Count Then Throw New IndexOutOfRangeException("Row index out of range: " & row)
            If col < 0 OrElse col >= _cols.Count Then Throw New IndexOutOfRangeException("Column index out of range: " & col)
        End Sub

        ''' <summary>The cell's text as shown: numbers in the column's Format, Nothing as "".</summary>
        Private Function CellText(ByVal r As Integer, ByVal c As Integer) As String
            Dim v As Object = Nothing
            If Not _rows(r).Data.TryGetValue(c, v) Then Return ""
            Dim f As String = _cols(c).Format
            ' Only numbers take the column's Format here. C1FlexGrid applies the Format to date
            ' values as well.
            If f <> "" AndAlso Not TypeOf v Is String AndAlso IsNumeric(v) Then Return Microsoft.VisualBasic.Format(v, f)
            Return v.ToString()
        End Function

        ''' <summary>The current cell's text.</summary>
        Public Overrides Property Text As String
            Get
                If _row < 0 OrElse _col < 0 OrElse _row >= _rows.Count OrElse _col >= _cols.Count Then Return ""
                Return CellText(_row, _col)
            End Get
            Set(ByVal value As String)
                If _row >= 0 AndAlso _col >= 0 AndAlso _row < _rows.Count AndAlso _col < _cols.Count Then SetData(_row, _col, value)
            End Set
        End Property

        ''' <summary>The selected cells' text, columns separated by tabs and rows by CR.</summary>
        Public ReadOnly Property Clip As String
            Get
                ' Read-only in this stub. C1FlexGrid's Clip can also be set, which pastes the text
                ' into the selected cells.
                Dim sel As CellRange = Selection, sb As New System.Text.StringBuilder
                For r As Integer = Math.Max(0, sel.TopRow) To Math.Min(sel.BottomRow, _rows.Count - 1)
                    If sb.Length > 0 Then sb.Append(vbCr)
                    For c As Integer = Math.Max(0, sel.LeftCol) To Math.Min(sel.RightCol, _cols.Count - 1)
                        If c > Math.Max(0, sel.LeftCol) Then sb.Append(vbTab)
                        sb.Append(CellText(r, c))
                    Next
                Next
                Return sb.ToString()
            End Get
        End Property

        ''' <summary>Inserts a row at index; the text fills its cells from column 0, split at tabs.</summary>
        Public Function AddItem(ByVal item As String, ByVal index As Integer) As Row
            Dim r As New Row(Me)
            _rows.List.Insert(Math.Max(0, Math.Min(index, _rows.Count)), r)
            If item <> "" Then
                Dim parts() As String = Split(item, vbTab)
                For c As Integer = 0 To Math.Min(parts.Length, _cols.Count) - 1
                    If parts(c) <> "" Then r.Data(c) = parts(c)
                Next
            End If
            StructureChanged()
            Return r
        End Function

        Public Sub RemoveItem(ByVal index As Integer)
            _rows.List.RemoveAt(index)
            StructureChanged()
        End Sub

        ''' <summary>Empties every cell and drops the cell styles; rows and columns stay.</summary>
        Public Sub Clear()
            For Each r As Row In _rows.List
                r.Data.Clear() : r.CellStyles.Clear()
            Next
            Repaint()
        End Sub

        '------------------------------------------------------------ styles and ranges

        Public Function GetCellRange(ByVal row As Integer, ByVal col As Integer) As CellRange
            Return New CellRange(Me, row, col, row, col)
        End Function

        Public Function GetCellRange(ByVal row1 As Integer, ByVal col1 As Integer, ByVal row2 As Integer, ByVal col2 As Integer) As CellRange
            Return New CellRange(Me, row1, col1, row2, col2)
        End Function

        Public ReadOnly Property Selection As CellRange
            Get
                If _col < 0 Then Return New CellRange(Me, _row, _cols.Fixed, _rowSel, _cols.Count - 1)
                Return New CellRange(Me, _row, _col, _rowSel, _colSel)
            End Get
        End Property

        Friend Function CellStyleAt(ByVal r As Integer, ByVal c As Integer) As CellStyle
            If r < 0 OrElse r >= _rows.Count Then Return Nothing
            Dim s As CellStyle = Nothing
            _rows(r).CellStyles.TryGetValue(c, s)
            Return s
        End Function

        Friend Sub SetCellStyle(ByVal r As Integer, ByVal c As Integer, ByVal s As CellStyle)
            Dim old As CellStyle = CellStyleAt(r, c)
            If old IsNot Nothing Then old.Refs -= 1
            If s Is Nothing Then
                _rows(r).CellStyles.Remove(c)
            Else
                s.Refs += 1 : s.Owner = Me
                _rows(r).CellStyles(c) = s
            End If
        End Sub

        Friend Function IsFixed(ByVal r As Integer, ByVal c As Integer) As Boolean
            Return r < _rows.Fixed OrElse c < _cols.Fixed
        End Function

        Friend Function BaseStyle(ByVal r As Integer, ByVal c As Integer) As CellStyle
            Return If(IsFixed(r, c), _styles.Fixed, _styles.Normal)
        End Function

        '------------------------------------------------------------ layout

        Friend ReadOnly Property DefaultRowHeight As Integer
            Get
                Return Font.Height + 4
            End Get
        End Property

        Private Function RH(ByVal r As Integer) As Integer
            Dim x As Row = _rows(r)
            Return If(x.Visible, x.HeightDisplay, 0)
        End Function

        Private Function CW(ByVal c As Integer) As Integer
            Dim x As Column = _cols(c)
            Return If(x.Visible, x.WidthDisplay, 0)
        End Function

        Private ReadOnly Property FixedRows As Integer
            Get
                Return Math.Min(_rows.Fixed, _rows.Count)
            End Get
        End Property

        Private ReadOnly Property FixedCols As Integer
            Get
                Return Math.Min(_cols.Fixed, _cols.Count)
            End Get
        End Property

        'running sums of the shown row heights and column widths, made again after each change of sizes
        Private _ver, _measured As Integer
        Private _tops(), _lefts() As Integer

        Private Sub Measure()
            If _measured = _ver AndAlso _tops IsNot Nothing Then Return
            ReDim _tops(_rows.Count) : ReDim _lefts(_cols.Count)
            For r As Integer = 0 To _rows.Count - 1 : _tops(r + 1) = _tops(r) + RH(r) : Next
            For c As Integer = 0 To _cols.Count - 1 : _lefts(c + 1) = _lefts(c) + CW(c) : Next
            _measured = _ver
        End Sub

        Private Function SumH(ByVal r1 As Integer, ByVal r2 As Integer) As Integer
            Measure()
            r1 = Math.Max(0, r1) : r2 = Math.Min(r2, _rows.Count - 1)
            Return If(r2 < r1, 0, _tops(r2 + 1) - _tops(r1))
        End Function

        Private Function SumW(ByVal c1 As Integer, ByVal c2 As Integer) As Integer
            Measure()
            c1 = Math.Max(0, c1) : c2 = Math.Min(c2, _cols.Count - 1)
            Return If(c2 < c1, 0, _lefts(c2 + 1) - _lefts(c1))
        End Function

        ''' <summary>The cell area: the client area less the border and the scroll bars.</summary>
        Private Function View() As Rectangle
            Dim b As Integer = If(_border = Util.BaseControls.BorderStyleEnum.None, 0, 1)
            Dim w As Integer = ClientSize.Width - 2 * b - If(_vs.Visible, _vs.Width, 0)
            Dim h As Integer = ClientSize.Height - 2 * b - If(_hs.Visible, _hs.Height, 0)
            Return New Rectangle(b, b, Math.Max(0, w), Math.Max(0, h))
        End Function

        Private Function MaxScroll() As Point
            Dim v As Rectangle = View()
            Dim x As Integer = SumW(FixedCols, _cols.Count - 1) - (v.Width - SumW(0, FixedCols - 1))
            Dim y As Integer = SumH(FixedRows, _rows.Count - 1) - (v.Height - SumH(0, FixedRows - 1))
            Return New Point(Math.Max(0, x), Math.Max(0, y))
        End Function

        Private Function RowY(ByVal r As Integer) As Integer
            Dim v As Rectangle = View()
            If r < FixedRows Then Return v.Top + SumH(0, r - 1)
            Return v.Top + SumH(0, FixedRows - 1) + SumH(FixedRows, r - 1) - _sy
        End Function

        Private Function ColX(ByVal c As Integer) As Integer
            Dim v As Rectangle = View()
            If c < FixedCols Then Return v.Left + SumW(0, c - 1)
            Return v.Left + SumW(0, FixedCols - 1) + SumW(FixedCols, c - 1) - _sx
        End Function

        Private Function LastVisibleCol() As Integer
            For c As Integer = _cols.Count - 1 To 0 Step -1
                If CW(c) > 0 Then Return c
            Next
            Return -1
        End Function

        ''' <summary>The shown width: with ExtendLastCol the last column reaches the right edge.</summary>
        Private Function ShownW(ByVal c As Integer) As Integer
            If _extendLastCol AndAlso c = LastVisibleCol() Then Return Math.Max(CW(c), View().Right - ColX(c))
            Return CW(c)
        End Function

        Private Function CellRect(ByVal r As Integer, ByVal c As Integer) As Rectangle
            Return New Rectangle(ColX(c), RowY(r), ShownW(c), RH(r))
        End Function

        Private Function HitRow(ByVal y As Integer) As Integer
            Dim v As Rectangle = View()
            If y < v.Top OrElse y >= v.Bottom Then Return -1
            Dim fh As Integer = v.Top + SumH(0, FixedRows - 1)
            For r As Integer = If(y < fh, 0, FixedRows) To If(y < fh, FixedRows, _rows.Count) - 1
                Dim t As Integer = RowY(r)
                If RH(r) > 0 AndAlso y >= t AndAlso y < t + RH(r) Then Return r
            Next
            Return -1
        End Function

        Private Function HitCol(ByVal x As Integer) As Integer
            Dim v As Rectangle = View()
            If x < v.Left OrElse x >= v.Right Then Return -1
            Dim fw As Integer = v.Left + SumW(0, FixedCols - 1)
            For c As Integer = If(x < fw, 0, FixedCols) To If(x < fw, FixedCols, _cols.Count) - 1
                Dim l As Integer = ColX(c), w As Integer = ShownW(c)
                If w > 0 AndAlso x >= l AndAlso x < l + w Then Return c
            Next
            Return -1
        End Function

        ''' <summary>The column whose right edge is under x in a fixed row, or -1.</summary>
        Private Function ResizeHit(ByVal x As Integer, ByVal y As Integer) As Integer
            Dim r As Integer = HitRow(y)
            If r < 0 OrElse r >= FixedRows Then Return -1
            For c As Integer = 0 To _cols.Count - 1
                If CW(c) = 0 Then Continue For
                Dim right As Integer = ColX(c) + CW(c)
                If Math.Abs(x - right) <= 3 AndAlso (c < FixedCols OrElse right > View().Left + SumW(0, FixedCols - 1)) Then Return c
            Next
            Return -1
        End Function

        Private _mouse As New Point(-1, -1)     'where the last mouse event was

        ''' <summary>The row under the mouse (at its last event), -1 when none.</summary>
        Public ReadOnly Property MouseRow As Integer
            Get
                Return HitRow(_mouse.Y)
            End Get
        End Property

        Public ReadOnly Property MouseCol As Integer
            Get
                Return HitCol(_mouse.X)
            End Get
        End Property

        Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
            _mouse = New Point(-1, -1)
            MyBase.OnMouseLeave(e)
        End Sub

        Friend Sub Repaint()
            If _redraw AndAlso Not _initializing Then Invalidate()
        End Sub

        ''' <summary>Sizes changed: scroll bars and the editor follow.</summary>
        Friend Sub LayoutChanged()
            _ver += 1
            If Not _redraw OrElse _initializing Then Return
            For i As Integer = 1 To 2         'the bars take room from each other
                Dim m As Point = MaxScroll()
                _vs.Visible = (_scrollBars And System.Windows.Forms.ScrollBars.Vertical) <> 0 AndAlso m.Y > 0
                _hs.Visible = (_scrollBars And System.Windows.Forms.ScrollBars.Horizontal) <> 0 AndAlso m.X > 0
            Next
            Dim mx As Point = MaxScroll()
            _sx = Math.Max(0, Math.Min(_sx, mx.X)) : _sy = Math.Max(0, Math.Min(_sy, mx.Y))
            Dim v As Rectangle = View()
            _vs.SetBounds(v.Right, v.Top, _vs.Width, v.Height)
            _hs.SetBounds(v.Left, v.Bottom, v.Width, _hs.Height)
            SetBar(_vs, mx.Y, v.Height - SumH(0, FixedRows - 1), _sy)
            SetBar(_hs, mx.X, v.Width - SumW(0, FixedCols - 1), _sx)
            PlaceEditor()
            Invalidate()
        End Sub

        Private Sub SetBar(ByVal bar As ScrollBar, ByVal max As Integer, ByVal page As Integer, ByVal value As Integer)
            page = Math.Max(1, page)
            bar.Minimum = 0 : bar.LargeChange = page : bar.SmallChange = DefaultRowHeight
            bar.Maximum = max + page - 1
            bar.Value = Math.Min(value, max)
        End Sub

        Friend Sub StructureChanged()
            Dim lastR As Integer = _rows.Count - 1, lastC As Integer = _cols.Count - 1
            _row = Math.Min(_row, lastR) : _rowSel = Math.Min(_rowSel, lastR)
            _col = Math.Min(_col, lastC) : _colSel = Math.Min(_colSel, lastC)
            If _editor IsNot Nothing AndAlso (_editRow > lastR OrElse _editCol > lastC) Then FinishEditing(True)
            LayoutChanged()
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            LayoutChanged()
        End Sub

        Protected Overrides Sub OnFontChanged(ByVal e As EventArgs)
            MyBase.OnFontChanged(e)
            _tb.Font = Font : _cb.Font = Font
            LayoutChanged()
        End Sub

        Public Sub AutoSizeCols(ByVal col1 As Integer, ByVal col2 As Integer, ByVal extraSpace As Integer)
            Using g As Graphics = CreateGraphics()
                For c As Integer = Math.Max(0, col1) To Math.Min(col2, _cols.Count - 1)
                    Dim w As Integer = 0
                    For r As Integer = 0 To _rows.Count - 1
                        Dim t As String = CellText(r, c)
                        If t <> "" AndAlso _rows(r).Visible Then w = Math.Max(w, CInt(Math.Ceiling(g.MeasureString(t, Font).Width)) + 6)
                    Next
                    If w = 0 Then Continue For
                    w += extraSpace
                    If _cols.MaxSize > 0 Then w = Math.Min(w, _cols.MaxSize)
                    _cols(c).Width = w
                Next
            End Using
        End Sub

        Public Sub AutoSizeRow(ByVal row As Integer)
            Dim h As Integer = DefaultRowHeight
            Using g As Graphics = CreateGraphics()
                For c As Integer = 0 To _cols.Count - 1
                    Dim t As String = CellText(row, c)
                    If t = "" OrElse CW(c) = 0 Then Continue For
                    Dim s As CellStyle = If(CellStyleAt(row, c), BaseStyle(row, c))
                    Dim sz As SizeF = If(s.WordWrap, g.MeasureString(t, Font, Math.Max(1, CW(c) - 4)), g.MeasureString(t, Font))
                    h = Math.Max(h, CInt(Math.Ceiling(sz.Height)) + 4)
                Next
            End Using
            _rows(row).Height = h
        End Sub

        '------------------------------------------------------------ scrolling

        Public Property ScrollPosition As Point
            Get
                Return New Point(-_sx, -_sy)
            End Get
            Set(ByVal value As Point)
                ScrollTo(-value.X, -value.Y)
            End Set
        End Property

        Private Function VisibleRange(ByVal sx As Integer, ByVal sy As Integer) As CellRange
            Dim ox As Integer = _sx, oy As Integer = _sy
            _sx = sx : _sy = sy
            Dim v As Rectangle = View()
            Dim top As Integer = Math.Max(FixedRows, HitRow(v.Top + SumH(0, FixedRows - 1)))
            Dim left As Integer = Math.Max(FixedCols, HitCol(v.Left + SumW(0, FixedCols - 1)))
            Dim bottom As Integer = HitRow(v.Bottom - 1), right As Integer = HitCol(v.Right - 1)
            _sx = ox : _sy = oy
            Return New CellRange(Me, top, left, If(bottom < 0, _rows.Count - 1, bottom), If(right < 0, _cols.Count - 1, right))
        End Function

        ''' <summary>Scrolls to the offsets (clamped), raising BeforeScroll (Cancel keeps the old ones) and AfterScroll.</summary>
        Private Function ScrollTo(ByVal x As Integer, ByVal y As Integer) As Point
            Dim m As Point = MaxScroll()
            x = Math.Max(0, Math.Min(x, m.X)) : y = Math.Max(0, Math.Min(y, m.Y))
            If x = _sx AndAlso y = _sy Then Return New Point(_sx, _sy)
            Dim e As New RangeEventArgs(VisibleRange(_sx, _sy), VisibleRange(x, y))
            RaiseEvent BeforeScroll(Me, e)
            If Not e.Cancel Then
                _sx = x : _sy = y
            End If
            Dim v As Rectangle = View()
            SetBar(_vs, m.Y, v.Height - SumH(0, FixedRows - 1), _sy)
            SetBar(_hs, m.X, v.Width - SumW(0, FixedCols - 1), _sx)
            If e.Cancel Then Return New Point(_sx, _sy)
            PlaceEditor()
            Invalidate()
            RaiseEvent AfterScroll(Me, e)
            Return New Point(_sx, _sy)
        End Function

        ''' <summary>The first scrollable row shown; setting it scrolls that row to the top.</summary>
        Public Property TopRow As Integer
            Get
                Return VisibleRange(_sx, _sy).TopRow
            End Get
            Set(ByVal value As Integer)
                value = Math.Max(FixedRows, Math.Min(value, _rows.Count - 1))
                ScrollTo(_sx, SumH(FixedRows, value - 1))
            End Set
        End Property

        Public Sub ShowCell(ByVal row As Integer, ByVal col As Integer)
            Dim v As Rectangle = View()
            Dim x As Integer = _sx, y As Integer = _sy
            If row >= FixedRows AndAlso row < _rows.Count Then
                Dim top As Integer = SumH(FixedRows, row - 1), page As Integer = v.Height - SumH(0, FixedRows - 1)
                If top < y Then y = top
                If top + RH(row) > y + page Then y = Math.Min(top, top + RH(row) - page)
            End If
            If col >= FixedCols AndAlso col < _cols.Count Then
                Dim left As Integer = SumW(FixedCols, col - 1), page As Integer = v.Width - SumW(0, FixedCols - 1)
                If left < x Then x = left
                If left + CW(col) > x + page Then x = Math.Min(left, left + CW(col) - page)
            End If
            ScrollTo(x, y)
        End Sub

        Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            ScrollTo(_sx, _sy - Math.Sign(e.Delta) * 3 * DefaultRowHeight)
        End Sub

        '------------------------------------------------------------ cursor and selection

        Public Property Row As Integer
            Get
                Return _row
            End Get
            Set(ByVal value As Integer)
                value = Math.Max(-1, Math.Min(value, _rows.Count - 1))
                SetSel(value, _col, value, _colSel)
            End Set
        End Property

        Public Property Col As Integer
            Get
                Return _col
            End Get
            Set(ByVal value As Integer)
                value = Math.Max(-1, Math.Min(value, _cols.Count - 1))
                SetSel(_row, value, _rowSel, value)
            End Set
        End Property

        Public Property RowSel As Integer
            Get
                Return _rowSel
            End Get
            Set(ByVal value As Integer)
                SetSel(_row, _col, Math.Max(-1, Math.Min(value, _rows.Count - 1)), _colSel)
            End Set
        End Property

        Public Property ColSel As Integer
            Get
                Return _colSel
            End Get
            Set(ByVal value As Integer)
                SetSel(_row, _col, _rowSel, Math.Max(-1, Math.Min(value, _cols.Count - 1)))
            End Set
        End Property

        ''' <summary>Makes (row, col) the current cell; col -1 leaves the row with no current column.</summary>
        Public Overloads Sub [Select](ByVal row As Integer, ByVal col As Integer)
            row = Math.Max(-1, Math.Min(row, _rows.Count - 1)) : col = Math.Max(-1, Math.Min(col, _cols.Count - 1))
            SetSel(row, col, row, col)
        End Sub

        Private Sub SetSel(ByVal r As Integer, ByVal c As Integer, ByVal rs As Integer, ByVal cs As Integer)
            Dim changed As Boolean = r <> _row OrElse c <> _col
            _row = r : _col = c : _rowSel = rs : _colSel = cs
            Repaint()
            If changed Then RaiseEvent RowColChange(Me, EventArgs.Empty)
        End Sub

        Private Function InSelection(ByVal r As Integer, ByVal c As Integer) As Boolean
            If _row < 0 Then Return False
            If r < Math.Min(_row, _rowSel) OrElse r > Math.Max(_row, _rowSel) Then Return False
            If _col < 0 Then Return c >= FixedCols
            If r = _row AndAlso c = _col Then Return False
            Return c >= Math.Min(_col, _colSel) AndAlso c <= Math.Max(_col, _colSel)
        End Function

        ''' <summary>Moves the current cell by (dr, dc) over shown non-fixed cells; shift extends the selection.</summary>
        Private Sub MoveCursor(ByVal dr As Integer, ByVal dc As Integer, ByVal extend As Boolean)
            Dim r As Integer = If(extend, _rowSel, _row), c As Integer = If(extend, _colSel, _col)
            r = Math.Max(r, FixedRows) : c = Math.Max(c, FixedCols)
            r = NextShown(r, dr, FixedRows, _rows.Count - 1, AddressOf RH)
            c = NextShown(c, dc, FixedCols, _cols.Count - 1, AddressOf CW)
            If r < 0 OrElse c < 0 Then Return
            If extend Then SetSel(_row, _col, r, c) Else SetSel(r, c, r, c)
            ShowCell(r, c)
        End Sub

        Private Shared Function NextShown(ByVal i As Integer, ByVal d As Integer, ByVal lo As Integer, ByVal hi As Integer, ByVal size As Func(Of Integer, Integer)) As Integer
            If hi < lo Then Return -1
            i = Math.Max(lo, Math.Min(i, hi))
            Dim stp As Integer = Math.Sign(d), n As Integer = Math.Abs(d), j As Integer = i
            Do While n > 0
                j += stp
                If j < lo OrElse j > hi Then Exit Do
                If size(j) > 0 Then i = j : n -= 1
            Loop
            Return i
        End Function

        ''' <summary>Tab: with MoveAcrossOut the next cell, the next row, and out of the grid after the last cell.</summary>
        Private Sub TabMove(ByVal back As Boolean)
            If KeyActionTab = KeyActionEnum.None Then
                Parent.SelectNextControl(Me, Not back, True, True, True) : Return
            End If
            ' Every value other than None acts here as MoveAcrossOut. C1FlexGrid's MoveDown goes
            ' down the column instead, and its MoveAcross wraps back to the first cell rather than
            ' leaving the grid.
            Dim d As Integer = If(back, -1, 1)
            Dim r As Integer = Math.Max(_row, FixedRows), c As Integer = Math.Max(_col, FixedCols - d)
            Do
                c += d
                If c >= _cols.Count Then c = FixedCols : r += 1
                If c < FixedCols Then c = _cols.Count - 1 : r -= 1
                If r < FixedRows OrElse r >= _rows.Count Then
                    Parent.SelectNextControl(Me, Not back, True, True, True) : Return
                End If
            Loop Until CW(c) > 0 AndAlso RH(r) > 0
            SetSel(r, c, r, c)
            ShowCell(r, c)
        End Sub

        '------------------------------------------------------------ painting

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            g.Clear(_styles.EmptyArea.BackColor)
            Dim v As Rectangle = View()
            Dim fw As Integer = SumW(0, FixedCols - 1), fh As Integer = SumH(0, FixedRows - 1)
            Dim done As New HashSet(Of Long)
            For q As Integer = 0 To 3
                Dim rowsFixed As Boolean = q < 2, colsFixed As Boolean = (q Mod 2) = 0
                Dim clip As Rectangle = Rectangle.FromLTRB(If(colsFixed, v.Left, v.Left + fw), If(rowsFixed, v.Top, v.Top + fh),
                                                           If(colsFixed, Math.Min(v.Right, v.Left + fw), v.Right), If(rowsFixed, Math.Min(v.Bottom, v.Top + fh), v.Bottom))
                If clip.Width <= 0 OrElse clip.Height <= 0 Then Continue For
                g.SetClip(clip)
                For r As Integer = If(rowsFixed, 0, FixedRows) To If(rowsFixed, FixedRows, _rows.Count) - 1
                    If RH(r) = 0 Then Continue For
                    Dim y As Integer = RowY(r)
                    If y >= clip.Bottom Then Exit For
                    If y + RH(r) <= clip.Top Then Continue For
                    For c As Integer = If(colsFixed, 0, FixedCols) To If(colsFixed, FixedCols, _cols.Count) - 1
                        If CW(c) = 0 Then Continue For
                        Dim rc As Rectangle = CellRect(r, c)
                        If rc.Left >= clip.Right Then Exit For
                        If rc.Right <= clip.Left Then Continue For
                        Dim m As Rectangle = MergedRange(r, c)     'X,Y = first col,row; Right,Bottom = last + 1
                        If m.Width > 1 OrElse m.Height > 1 Then
                            If Not done.Add(CLng(m.Y) * 100000 + m.X) Then Continue For
                            rc = Rectangle.Union(CellRect(m.Y, m.X), CellRect(m.Bottom - 1, m.Right - 1))
                        End If
                        DrawCell(g, r, c, rc)
                    Next
                Next
            Next
            g.ResetClip()
            If Focused AndAlso _editor Is Nothing AndAlso _row >= FixedRows AndAlso _col >= FixedCols AndAlso _row < _rows.Count AndAlso _col < _cols.Count Then
                Dim rc As Rectangle = CellRect(_row, _col)
                rc.Intersect(Rectangle.FromLTRB(v.Left + fw, v.Top + fh, v.Right, v.Bottom))
                If rc.Width > 2 AndAlso rc.Height > 2 Then
                    rc.Width -= 2 : rc.Height -= 2
                    ControlPaint.DrawFocusRectangle(g, rc)
                End If
            End If
            If _border <> Util.BaseControls.BorderStyleEnum.None Then g.DrawRectangle(SystemPens.ControlDark, 0, 0, Width - 1, Height - 1)
            MyBase.OnPaint(e)
        End Sub

        Private Sub DrawCell(ByVal g As Graphics, ByVal r As Integer, ByVal c As Integer, ByVal rc As Rectangle)
            Dim fixedCell As Boolean = IsFixed(r, c)
            Dim bs As CellStyle = BaseStyle(r, c), cs As CellStyle = CellStyleAt(r, c), col As CellStyle = _cols(c).ColStyle
            Dim back As Color = bs.BackColor, fore As Color = bs.ForeColor
            Dim own As Color? = Nothing
            If cs IsNot Nothing Then own = cs.Own(Function(s) s.Back)
            If Not own.HasValue AndAlso col IsNot Nothing AndAlso Not fixedCell Then own = col.Own(Function(s) s.Back)
            If own.HasValue Then back = own.Value
            If cs IsNot Nothing AndAlso cs.Own(Function(s) s.Fore).HasValue Then fore = cs.ForeColor
            If Not fixedCell AndAlso (_rows(r).Selected OrElse _cols(c).Selected OrElse InSelection(r, c)) Then
                back = _styles.Highlight.BackColor : fore = _styles.Highlight.ForeColor
            End If
            Using br As New SolidBrush(back)
                g.FillRectangle(br, rc)
            End Using
            Dim pen As Pen = If(fixedCell, SystemPens.ControlDark, SystemPens.ControlLight)
            g.DrawLine(pen, rc.Right - 1, rc.Top, rc.Right - 1, rc.Bottom - 1)
            g.DrawLine(pen, rc.Left, rc.Bottom - 1, rc.Right - 1, rc.Bottom - 1)
            Dim t As String = CellText(r, c)
            If t = "" Then Return
            Dim align As TextAlignEnum? = Nothing
            If cs IsNot Nothing Then align = cs.Own(Function(s) s.Align)
            If Not align.HasValue Then align = _rows(r).Align
            If Not align.HasValue Then align = _cols(c).Align
            Dim a As TextAlignEnum = If(align, bs.TextAlign)
            Dim wrap As Boolean = If(cs IsNot Nothing, cs.WordWrap, False)
            Using sf As New StringFormat(If(wrap, 0, StringFormatFlags.NoWrap)), tb As New SolidBrush(fore)
                Dim hpos As Integer = CInt(a) \ 3, vpos As Integer = CInt(a) Mod 3
                Dim v As Object = _rows(r).Data(c)
                If hpos = 3 Then hpos = If(Not TypeOf v Is String AndAlso IsNumeric(v), 2, 0)
                Dim pos() As StringAlignment = {StringAlignment.Near, StringAlignment.Center, StringAlignment.Far}
                sf.LineAlignment = pos(vpos) : sf.Alignment = pos(hpos)
                sf.Trimming = StringTrimming.None
                ' The text is always drawn in the grid's Font here. C1FlexGrid draws it in the
                ' font of the cell's style.
                g.DrawString(t, Font, tb, RectangleF.FromLTRB(rc.Left + 2, rc.Top + 1, rc.Right - 2, rc.Bottom - 1), sf)
            End Using
        End Sub

        ''' <summary>Cells merged with (r, c): equal text side by side in a row (or column) that allows merging, within the
        ''' fixed cells when AllowMerging is FixedOnly. Returned as X = first col, Y = first row, Width/Height = counts.</summary>
        Private Function MergedRange(ByVal r As Integer, ByVal c As Integer) As Rectangle
            Dim one As New Rectangle(c, r, 1, 1)
            ' Any value other than None merges only fixed cells here, as FixedOnly does.
            ' C1FlexGrid's Free also merges scrollable cells with equal text.
            If AllowMerging = AllowMergingEnum.None OrElse Not IsFixed(r, c) Then Return one
            Dim t As String = CellText(r, c)
            If t = "" Then Return one
            Dim fx As Boolean = c < FixedCols, fy As Boolean = r < FixedRows
            If _rows(r).AllowMerging AndAlso fy Then
                Dim c1 As Integer = c, c2 As Integer = c
                Do While c1 - 1 >= 0 AndAlso (c1 - 1 < FixedCols) = fx AndAlso CellText(r, c1 - 1) = t : c1 -= 1 : Loop
                Do While c2 + 1 < _cols.Count AndAlso (c2 + 1 < FixedCols) = fx AndAlso CellText(r, c2 + 1) = t : c2 += 1 : Loop
                If c2 > c1 Then Return New Rectangle(c1, r, c2 - c1 + 1, 1)
            End If
            If _cols(c).AllowMerging AndAlso fx Then
                Dim r1 As Integer = r, r2 As Integer = r
                Do While r1 - 1 >= 0 AndAlso (r1 - 1 < FixedRows) = fy AndAlso CellText(r1 - 1, c) = t : r1 -= 1 : Loop
                Do While r2 + 1 < _rows.Count AndAlso (r2 + 1 < FixedRows) = fy AndAlso CellText(r2 + 1, c) = t : r2 += 1 : Loop
                If r2 > r1 Then Return New Rectangle(c, r1, 1, r2 - r1 + 1)
            End If
            Return one
        End Function

        '------------------------------------------------------------ mouse

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            _mouse = e.Location
            If _editor IsNot Nothing AndAlso Not FinishEditing(False) Then Return
            If CanFocus AndAlso Not Focused Then Focus()
            Dim b As New BeforeMouseDownEventArgs(e)
            RaiseEvent BeforeMouseDown(Me, b)
            Dim r As Integer = HitRow(e.Y), c As Integer = HitCol(e.X)
            If Not b.Cancel AndAlso e.Button = MouseButtons.Left Then
                Dim rz As Integer = ResizeHit(e.X, e.Y)
                Dim shift As Boolean = (Control.ModifierKeys And Keys.Shift) <> 0
                Dim fr As Integer = FixedRows, fc As Integer = FixedCols
                If rz >= 0 Then
                    Dim a As New RowColEventArgs(r, rz)
                    RaiseEvent BeforeResizeColumn(Me, a)
                    If Not a.Cancel Then
                        _drag = 4 : _resizeCol = rz : _resizeRow = r : _resizeX = e.X : _resizeW = CW(rz) : _resizeDbl = e.Clicks >= 2
                    End If
                ElseIf r >= fr AndAlso c >= fc Then
                    If shift AndAlso _row >= fr AndAlso _col >= fc Then SetSel(_row, _col, r, c) Else SetSel(r, c, r, c)
                    _drag = 1
                ElseIf r >= fr AndAlso c >= 0 AndAlso fc < _cols.Count Then
                    If shift AndAlso _row >= fr Then SetSel(_row, fc, r, _cols.Count - 1) Else SetSel(r, fc, r, _cols.Count - 1)
                    _drag = 2
                ElseIf r >= 0 AndAlso c >= fc AndAlso fr < _rows.Count Then
                    SetSel(fr, c, _rows.Count - 1, c)
                    _drag = 3
                End If
            End If
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            _mouse = e.Location
            Select Case _drag
                Case 4
                    _cols(_resizeCol).Width = Math.Max(0, _resizeW + e.X - _resizeX)
                Case 1, 2, 3
                    Dim r As Integer = HitRow(e.Y), c As Integer = HitCol(e.X)
                    If _drag <> 3 AndAlso r >= FixedRows AndAlso r <> _rowSel Then RowSel = r
                    If _drag = 1 AndAlso c >= FixedCols AndAlso c <> _colSel Then ColSel = c
                    If _drag = 3 AndAlso c >= FixedCols AndAlso c <> _colSel Then ColSel = c
                Case Else
                    Cursor = If(ResizeHit(e.X, e.Y) >= 0, Cursors.VSplit, Cursors.Default)
            End Select
            MyBase.OnMouseMove(e)
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            _mouse = e.Location
            If _drag = 4 Then
                _drag = 0
                If _resizeDbl Then AutoSizeCols(_resizeCol, _resizeCol, 0)
                _resizeDbl = False
                RaiseEvent AfterResizeColumn(Me, New RowColEventArgs(_resizeRow, _resizeCol))
            End If
            _drag = 0
            MyBase.OnMouseUp(e)
        End Sub

        Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
            MyBase.OnDoubleClick(e)
            If _drag = 4 Then Return
            Dim r As Integer = MouseRow, c As Integer = MouseCol
            If r >= FixedRows AndAlso c >= FixedCols AndAlso r = _row AndAlso c = _col Then StartEditing(r, c, ChrW(0))
        End Sub

        '------------------------------------------------------------ keys

        Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.PageUp, Keys.PageDown, Keys.Home, Keys.End, Keys.Enter, Keys.Escape
                    Return True
                Case Keys.Tab
                    Return KeyActionTab <> KeyActionEnum.None
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled Then Return
            Dim page As Integer = Math.Max(1, View().Height \ Math.Max(1, DefaultRowHeight) - FixedRows)
            Select Case e.KeyCode
                Case Keys.Up : MoveCursor(-1, 0, e.Shift)
                Case Keys.Down : MoveCursor(1, 0, e.Shift)
                Case Keys.Left : MoveCursor(0, -1, e.Shift)
                Case Keys.Right : MoveCursor(0, 1, e.Shift)
                Case Keys.PageUp : MoveCursor(-page, 0, e.Shift)
                Case Keys.PageDown : MoveCursor(page, 0, e.Shift)
                Case Keys.Home : MoveCursor(0, -_cols.Count, e.Shift)
                Case Keys.End : MoveCursor(0, _cols.Count, e.Shift)
                Case Keys.Tab : TabMove(e.Shift)
                Case Keys.F2, Keys.Enter : StartEditing(_row, _col, ChrW(0))
                Case Else : Return
            End Select
            e.Handled = True
        End Sub

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If Not e.Handled AndAlso e.KeyChar >= " "c Then
                e.Handled = True
                StartEditing(_row, _col, e.KeyChar)
            End If
        End Sub

        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            MyBase.OnGotFocus(e) : Repaint()
        End Sub

        Protected Overrides Sub OnLostFocus(ByVal e As EventArgs)
            MyBase.OnLostFocus(e) : Repaint()
        End Sub

        '------------------------------------------------------------ editing

        ''' <summary>The control editing the current cell, or Nothing when no cell is being edited.</summary>
        Public ReadOnly Property Editor As Control
            Get
                Return _editor
            End Get
        End Property

        ''' <summary>Opens the editor on (r, c), starting with the typed character ch (ChrW(0): with the cell's text).</summary>
        Private Function StartEditing(ByVal r As Integer, ByVal c As Integer, ByVal ch As Char) As Boolean
            If _editor IsNot Nothing Then Return True
            If r < FixedRows OrElse c < FixedCols OrElse r >= _rows.Count OrElse c >= _cols.Count OrElse RH(r) = 0 OrElse CW(c) = 0 Then Return False
            Dim a As New RowColEventArgs(r, c)
            RaiseEvent BeforeEdit(Me, a)
            If a.Cancel Then Return False
            ShowCell(r, c)
            _editRow = r : _editCol = c
            a = New RowColEventArgs(r, c)                  'StartEdit may still cancel the edit
            RaiseEvent StartEdit(Me, a)
            If a.Cancel Then Return False
            Dim ed As Control
            Dim list As String = If(ComboList, "")
            If list <> "" Then
                ' Only the grid-wide list and a leading "|" are read here. An entry of "..." gets
                ' no ellipsis button and raises no CellButtonClick, as it does in C1FlexGrid.
                _cb.DropDownStyle = If(list.StartsWith("|"), ComboBoxStyle.DropDown, ComboBoxStyle.DropDownList)
                _cb.Items.Clear()
                _cb.Items.AddRange(Split(If(list.StartsWith("|"), list.Substring(1), list), "|"))
                ed = _cb
                Dim cur As Object = GetData(r, c)         'a value not in the list stays as it is
                If cur IsNot Nothing AndAlso cur.ToString() <> "" AndAlso _cb.FindStringExact(cur.ToString()) < 0 Then _cb.DropDownStyle = ComboBoxStyle.DropDown
            ElseIf _cols(c).Editor IsNot Nothing Then
                ed = _cols(c).Editor
            Else
                ed = _tb
            End If
            _loading = True
            Dim v As Object = GetData(r, c)
            Dim t As String = If(ch <> ChrW(0), CStr(ch), If(v Is Nothing, "", v.ToString()))
            If ed Is _cb AndAlso _cb.DropDownStyle = ComboBoxStyle.DropDownList Then
                _cb.SelectedIndex = If(ch <> ChrW(0), _cb.FindString(t), _cb.FindStringExact(t))
            Else
                ed.Text = t
            End If
            If ed.Parent IsNot Me Then ed.Parent = Me
            ed.ImeMode = ImeMode
            _editor = ed
            PlaceEditor()
            AddHandler ed.TextChanged, AddressOf Editor_TextChanged
            AddHandler ed.KeyPress, AddressOf Editor_KeyPress
            AddHandler ed.KeyDown, AddressOf Editor_KeyDown
            AddHandler ed.PreviewKeyDown, AddressOf Editor_PreviewKeyDown
            AddHandler ed.Leave, AddressOf Editor_Leave
            AddHandler ed.Validating, AddressOf Editor_Validating
            ed.Visible = True : ed.BringToFront() : ed.Focus()
            Dim box As TextBoxBase = TryCast(ed, TextBoxBase)
            If box IsNot Nothing Then
                If ch <> ChrW(0) Then box.SelectionStart = box.TextLength Else box.SelectAll()
            ElseIf ed Is _cb AndAlso _cb.DropDownStyle = ComboBoxStyle.DropDown AndAlso ch <> ChrW(0) Then
                _cb.SelectionStart = _cb.Text.Length
            End If
            _loading = False
            If ed Is _cb AndAlso ch = ChrW(0) Then _cb.DroppedDown = True
            Invalidate()
            If ch <> ChrW(0) Then RaiseEvent ChangeEdit(Me, EventArgs.Empty)
            Return True
        End Function

        Private Sub PlaceEditor()
            If _editor Is Nothing Then Return
            Dim v As Rectangle = View(), rc As Rectangle = CellRect(_editRow, _editCol)
            rc.Width -= 1 : rc.Height -= 1
            rc.Intersect(Rectangle.FromLTRB(v.Left + SumW(0, FixedCols - 1), v.Top + SumH(0, FixedRows - 1), v.Right, v.Bottom))
            If rc.Width <= 0 OrElse rc.Height <= 0 Then rc = New Rectangle(-1000, -1000, CellRect(_editRow, _editCol).Width, RH(_editRow))
            If _editor Is _cb Then _cb.SetBounds(rc.Left, rc.Top, rc.Width, 0, BoundsSpecified.X Or BoundsSpecified.Y Or BoundsSpecified.Width) Else _editor.Bounds = rc
        End Sub

        ''' <summary>Ends the edit: ValidateEdit (Cancel keeps the editor open and gives False), the editor's text into
        ''' the cell, AfterEdit. With cancel True the text is dropped.</summary>
        Private Function FinishEditing(ByVal cancel As Boolean) As Boolean
            If _editor Is Nothing Then Return True
            If _finishing Then Return False
            _finishing = True
            Try
                Dim r As Integer = _editRow, c As Integer = _editCol
                If Not cancel Then
                    Dim v As New ValidateEditEventArgs(r, c)
                    RaiseEvent ValidateEdit(Me, v)
                    If v.Cancel Then
                        If _editor IsNot Nothing AndAlso _editor.Visible Then _editor.Focus()
                        Return False
                    End If
                    If r < _rows.Count AndAlso c < _cols.Count Then SetData(r, c, _editor.Text)
                End If
                Dim ed As Control = _editor
                Dim hadFocus As Boolean = ed.ContainsFocus
                _editor = Nothing
                RemoveHandler ed.TextChanged, AddressOf Editor_TextChanged
                RemoveHandler ed.KeyPress, AddressOf Editor_KeyPress
                RemoveHandler ed.KeyDown, AddressOf Editor_KeyDown
                RemoveHandler ed.PreviewKeyDown, AddressOf Editor_PreviewKeyDown
                RemoveHandler ed.Leave, AddressOf Editor_Leave
                RemoveHandler ed.Validating, AddressOf Editor_Validating
                If hadFocus Then Focus()
                ed.Visible = False
                Invalidate()
                If Not cancel Then RaiseEvent AfterEdit(Me, New RowColEventArgs(r, c))
                Return True
            Finally
                _finishing = False
            End Try
        End Function

        ''' <summary>The list is drawn in the grid's font (Mono's own list drawing shows no Japanese).</summary>
        Private Sub Combo_DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs)
            e.DrawBackground()
            If e.Index >= 0 Then TextRenderer.DrawText(e.Graphics, CStr(_cb.Items(e.Index)), Font, e.Bounds, e.ForeColor, TextFormatFlags.Left Or TextFormatFlags.VerticalCenter)
        End Sub

        Private Sub Editor_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
            If Not _loading AndAlso _editor IsNot Nothing Then RaiseEvent ChangeEdit(Me, EventArgs.Empty)
        End Sub

        Private Sub Editor_PreviewKeyDown(ByVal sender As Object, ByVal e As PreviewKeyDownEventArgs)
            Select Case e.KeyCode
                Case Keys.Tab, Keys.Enter, Keys.Escape : e.IsInputKey = True
            End Select
        End Sub

        Private Sub Editor_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            Dim d As Integer = 0
            Select Case e.KeyCode
                Case Keys.Tab
                    e.Handled = True : e.SuppressKeyPress = True
                    If FinishEditing(False) Then TabMove(e.Shift)
                Case Keys.Escape
                    e.Handled = True : e.SuppressKeyPress = True
                    FinishEditing(True)
                Case Keys.Up : d = -1
                Case Keys.Down : d = 1
            End Select
            If d <> 0 AndAlso TypeOf sender Is TextBoxBase AndAlso Not CType(sender, TextBoxBase).Multiline Then
                e.Handled = True
                If FinishEditing(False) Then MoveCursor(d, 0, False)
            End If
        End Sub

        Private Sub Editor_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
            If _editor Is Nothing Then Return
            Dim a As New KeyPressEditEventArgs(_editRow, _editCol, e.KeyChar)
            RaiseEvent KeyPressEdit(Me, a)
            If a.Handled Then e.Handled = True : Return
            If e.KeyChar = vbCr Then
                e.Handled = True
                Dim r As Integer = _editRow, c As Integer = _editCol
                If FinishEditing(False) AndAlso _row = r AndAlso _col = c Then MoveCursor(1, 0, False)
            End If
        End Sub

        ''' <summary>Focus going elsewhere ends the edit; a cancelled ValidateEdit keeps the focus in the editor.</summary>
        Private Sub Editor_Validating(ByVal sender As Object, ByVal e As CancelEventArgs)
            If _editor Is sender AndAlso Not _finishing AndAlso Not FinishEditing(False) Then e.Cancel = True
        End Sub

        Private Sub Editor_Leave(ByVal sender As Object, ByVal e As EventArgs)
            Dim ed As Control = CType(sender, Control)
            BeginInvoke(New MethodInvoker(Sub()
                                              If _editor Is ed AndAlso Not _finishing AndAlso Not ed.ContainsFocus AndAlso Not FinishEditing(False) Then ed.Focus()
                                          End Sub))
        End Sub

    End Class

End Namespace
