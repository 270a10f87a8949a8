' Stand-in for the C1FlexGrid grid control (C1.Win.C1FlexGrid): the enums, event arguments, cell styles,
' cell ranges, rows and columns that the program's grids use. The grid itself is in C1FlexGrid.vb.

Namespace C1.Win.C1FlexGrid.Util.BaseControls
    ''' <summary>
    ''' Grid types that keep their state in plain fields and hand each change back to the owning
    ''' C1FlexGrid through Repaint, LayoutChanged or StructureChanged. A CellStyle reads each value
    ''' by walking its BasedOn chain up to a root style, then falling back to a system colour or
    ''' GeneralCenter. CellStyleCollection makes the root styles (Normal, Fixed, Highlight and
    ''' EmptyArea) and can fill further styles from a tab-separated designer string. A CellRange
    ''' reads and sets cell styles through the grid, and StyleNew reuses the range's style only when
    ''' that unnamed style is used by exactly the range's cells. Row and column collections add or
    ''' drop entries when Count is set, and shrinking the columns also deletes each row's data and
    ''' styles past the new count.
    ''' </summary>
    Public Enum BorderStyleEnum
        None = 0
        FixedSingle = 1
    End Enum
End Namespace

Namespace C1.Win.C1FlexGrid

    Public Enum AllowMergingEnum
        None = 0
        FixedOnly = 1
    End Enum

    Public Enum AllowSortingEnum
        None = 0
    End Enum

    <Flags()> Public Enum EditFlags
        None = 0
        AutoSearch = 1
        MultiCheck = 2
    End Enum

    ''' <summary>What Tab does: None leaves the grid, MoveAcrossOut moves right, wraps to the next row and leaves after the last cell.</summary>
    Public Enum KeyActionEnum
        None = 0
        MoveAcrossOut = 1
    End Enum

    ''' <summary>General puts numbers on the right and text on the left.</summary>
    Public Enum TextAlignEnum
        LeftTop
        LeftCenter
        LeftBottom
        CenterTop
        CenterCenter
        CenterBottom
        RightTop
        RightCenter
        RightBottom
        GeneralTop
        GeneralCenter
        GeneralBottom
    End Enum

    Public Class RowColEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Col As Integer
        Public Property Cancel As Boolean
        Public Sub New(ByVal row As Integer, ByVal col As Integer)
            Me.Row = row : Me.Col = col
        End Sub
    End Class

    Public Class ValidateEditEventArgs
        Inherits RowColEventArgs
        Public Sub New(ByVal row As Integer, ByVal col As Integer)
            MyBase.New(row, col)
        End Sub
    End Class

    Public Class KeyPressEditEventArgs
        Inherits KeyPressEventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Col As Integer
        Public Sub New(ByVal row As Integer, ByVal col As Integer, ByVal keyChar As Char)
            MyBase.New(keyChar)
            Me.Row = row : Me.Col = col
        End Sub
    End Class

    ''' <summary>The visible cells before and after a scroll; Cancel keeps the old position.</summary>
    Public Class RangeEventArgs
        Inherits EventArgs
        Public ReadOnly Property OldRange As CellRange
        Public ReadOnly Property NewRange As CellRange
        Public Property Cancel As Boolean
        Public Sub New(ByVal oldRange As CellRange, ByVal newRange As CellRange)
            Me.OldRange = oldRange : Me.NewRange = newRange
        End Sub
    End Class

    Public Class BeforeMouseDownEventArgs
        Inherits EventArgs
        Public ReadOnly Property Button As MouseButtons
        Public ReadOnly Property Clicks As Integer
        Public ReadOnly Property X As Integer
        Public ReadOnly Property Y As Integer
        Public Property Cancel As Boolean
        Public Sub New(ByVal e As MouseEventArgs)
            Button = e.Button : Clicks = e.Clicks : X = e.X : Y = e.Y
        End Sub
    End Class

    ''' <summary>A cell style. Values not set are taken from the style it is based on.</summary>
    Public Class CellStyle
        Friend Name As String
        Friend BasedOn As CellStyle
        Friend Refs As Integer          'cells that use this style (only counted up and down by the grid)
        Friend Owner As C1FlexGrid
        Friend Back As Color?
        Friend Fore As Color?
        Friend Align As TextAlignEnum?
        Friend Wrap As Boolean?

        Friend Sub New(ByVal name As String, ByVal basedOn As CellStyle)
            Me.Name = name : Me.BasedOn = basedOn
        End Sub

        ''' <summary>The first value set on this style or the styles it is based on.</summary>
        Private Function Find(Of T As Structure)(ByVal pick As Func(Of CellStyle, T?), ByVal dflt As T) As T
            Dim s As CellStyle = Me
            Do While s IsNot Nothing
                If pick(s).HasValue Then Return pick(s).Value
                s = s.BasedOn
            Loop
            Return dflt
        End Function

        Public Property BackColor As Color
            Get
                Return Find(Function(s) s.Back, SystemColors.Window)
            End Get
            Set(ByVal value As Color)
                Back = value : Changed()
            End Set
        End Property

        Public Property TextAlign As TextAlignEnum
            Get
                Return Find(Function(s) s.Align, TextAlignEnum.GeneralCenter)
            End Get
            Set(ByVal value As TextAlignEnum)
                Align = value : Changed()
            End Set
        End Property

        Public Property WordWrap As Boolean
            Get
                Return Find(Function(s) s.Wrap, False)
            End Get
            Set(ByVal value As Boolean)
                Wrap = value : Changed()
            End Set
        End Property

        ''' <summary>
        ''' This stub gives ForeColor only as a Friend read-only property, whereas C1FlexGrid's
        ''' CellStyle exposes ForeColor as a public property that can be set.
        ''' </summary>
        Friend ReadOnly Property ForeColor As Color
            Get
                Return Find(Function(s) s.Fore, SystemColors.WindowText)
            End Get
        End Property

        ''' <summary>The first value set on this style or its bases, stopping before the root styles (Normal, Fixed).</summary>
        Friend Function Own(Of T As Structure)(ByVal pick As Func(Of CellStyle, T?)) As T?
            Dim s As CellStyle = Me
            Do While s IsNot Nothing AndAlso s.BasedOn IsNot Nothing
                If pick(s).HasValue Then Return pick(s)
                s = s.BasedOn
            Loop
            Return Nothing
        End Function

        Friend Function Copy() As CellStyle
            Dim c As CellStyle = DirectCast(MemberwiseClone(), CellStyle)
            c.Name = Nothing : c.Refs = 0
            Return c
        End Function

        Private Sub Changed()
            If Owner IsNot Nothing Then Owner.Repaint()
        End Sub
    End Class

    ''' <summary>The grid's named styles. The designer string reads "Name{Key:Value;...}" items separated by tabs.</summary>
    Public Class CellStyleCollection
        Private ReadOnly _list As New Dictionary(Of String, CellStyle)(StringComparer.OrdinalIgnoreCase)
        Friend ReadOnly Normal As CellStyle
        Friend ReadOnly Fixed As CellStyle
        Friend ReadOnly Highlight As CellStyle
        Friend ReadOnly EmptyArea As CellStyle
        Private _owner As C1FlexGrid

        Public Sub New()
            Normal = New CellStyle("Normal", Nothing) : _list("Normal") = Normal
            Normal.Back = SystemColors.Window : Normal.Fore = SystemColors.WindowText
            Fixed = New CellStyle("Fixed", Nothing) : _list("Fixed") = Fixed
            Fixed.Back = SystemColors.Control : Fixed.Fore = SystemColors.ControlText
            Highlight = New CellStyle("Highlight", Nothing) : _list("Highlight") = Highlight
            Highlight.Back = SystemColors.Highlight : Highlight.Fore = SystemColors.HighlightText
            EmptyArea = New CellStyle("EmptyArea", Nothing) : _list("EmptyArea") = EmptyArea
            EmptyArea.Back = SystemColors.AppWorkspace
        End Sub

        Public Sub New(ByVal styles As String)
            Me.New()
            For Each item As String In Split(styles, vbTab)
                Dim b As Integer = item.IndexOf("{"c)
                If b <= 0 Then Continue For
                Dim s As CellStyle = Add(item.Substring(0, b).Trim())
                For Each kv As String In item.Substring(b + 1).TrimEnd("}"c).Split(";"c)
                    Dim p As Integer = kv.IndexOf(":"c)
                    If p < 0 Then Continue For
                    Dim v As String = kv.Substring(p + 1).Trim()
                    ' Only these four keys are read here, and any other key in the style string is
                    ' ignored, whereas C1FlexGrid's style strings also carry settings such as Font
                    ' and Border.
                    Select Case kv.Substring(0, p).Trim()
                        Case "BackColor" : s.Back = ParseColor(v)
                        Case "ForeColor" : s.Fore = ParseColor(v)
                        Case "TextAlign" : s.Align = [Enum].Parse(GetType(TextAlignEnum), v)
                        Case "WordWrap" : s.Wrap = CBool(v)
                    End Select
                Next
            Next
        End Sub

        Private Shared Function ParseColor(ByVal v As String) As Color
            Dim p() As String = v.Split(","c)
            If p.Length >= 3 Then Return Color.FromArgb(CInt(p(p.Length - 3)), CInt(p(p.Length - 2)), CInt(p(p.Length - 1)))
            Return Color.FromName(v)
        End Function

        ''' <summary>Returns the style of that name, made (based on Normal) when it is not there yet.</summary>
        Public Function Add(ByVal name As String) As CellStyle
            Dim s As CellStyle = Nothing
            If Not _list.TryGetValue(name, s) Then
                s = New CellStyle(name, Normal) With {.Owner = _owner}
                _list(name) = s
            End If
            Return s
        End Function

        Friend Sub SetOwner(ByVal grid As C1FlexGrid)
            _owner = grid
            For Each s As CellStyle In _list.Values
                s.Owner = grid
            Next
        End Sub
    End Class

    ''' <summary>A block of cells from (r1, c1) to (r2, c2).</summary>
    Public Class CellRange
        Private ReadOnly _grid As C1FlexGrid
        Public ReadOnly Property TopRow As Integer
        Public ReadOnly Property LeftCol As Integer
        Public ReadOnly Property BottomRow As Integer
        Public ReadOnly Property RightCol As Integer

        Friend Sub New(ByVal grid As C1FlexGrid, ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer)
            _grid = grid
            TopRow = Math.Min(r1, r2) : BottomRow = Math.Max(r1, r2)
            LeftCol = Math.Min(c1, c2) : RightCol = Math.Max(c1, c2)
        End Sub

        ''' <summary>The cells of the range that exist in the grid.</summary>
        Private Iterator Function Cells() As IEnumerable(Of Point)
            For r As Integer = Math.Max(0, TopRow) To Math.Min(BottomRow, _grid.Rows.Count - 1)
                For c As Integer = Math.Max(0, LeftCol) To Math.Min(RightCol, _grid.Cols.Count - 1)
                    Yield New Point(c, r)
                Next
            Next
        End Function

        ''' <summary>The style of the first cell; setting it gives every cell of the range that style.</summary>
        Public Property Style As CellStyle
            Get
                Return _grid.CellStyleAt(TopRow, LeftCol)
            End Get
            Set(ByVal value As CellStyle)
                For Each p As Point In Cells()
                    _grid.SetCellStyle(p.Y, p.X, value)
                Next
                _grid.Repaint()
            End Set
        End Property

        ''' <summary>A style of the range's own: the one it has when no other cell shares it, otherwise a new copy
        ''' (of the first cell's style) given to every cell of the range.</summary>
        Public ReadOnly Property StyleNew As CellStyle
            Get
                Dim s As CellStyle = _grid.CellStyleAt(TopRow, LeftCol)
                Dim n As Integer = 0, same As Boolean = True
                For Each p As Point In Cells()
                    n += 1
                    If _grid.CellStyleAt(p.Y, p.X) IsNot s Then same = False
                Next
                If s IsNot Nothing AndAlso s.Name Is Nothing AndAlso same AndAlso s.Refs = n Then Return s
                Dim ns As CellStyle
                If s IsNot Nothing Then
                    ns = s.Copy()
                Else
                    ns = New CellStyle(Nothing, _grid.BaseStyle(TopRow, LeftCol)) With {.Owner = _grid}
                End If
                Style = ns
                Return ns
            End Get
        End Property
    End Class

    Public Class Row
        Friend _grid As C1FlexGrid
        Friend ReadOnly Data As New Dictionary(Of Integer, Object)
        Friend ReadOnly CellStyles As New Dictionary(Of Integer, CellStyle)
        Private _height As Integer = -1
        Private _visible As Boolean = True
        Private _selected As Boolean
        Friend Align As TextAlignEnum?
        Public Property AllowMerging As Boolean

        Friend Sub New(ByVal grid As C1FlexGrid)
            _grid = grid
        End Sub

        ''' <summary>-1 means the grid's default row height.</summary>
        Public Property Height As Integer
            Get
                Return _height
            End Get
            Set(ByVal value As Integer)
                _height = value : _grid.LayoutChanged()
            End Set
        End Property

        Public ReadOnly Property HeightDisplay As Integer
            Get
                Return If(_height < 0, _grid.DefaultRowHeight, _height)
            End Get
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(ByVal value As Boolean)
                _visible = value : _grid.LayoutChanged()
            End Set
        End Property

        Public Property Selected As Boolean
            Get
                Return _selected
            End Get
            Set(ByVal value As Boolean)
                _selected = value : _grid.Repaint()
            End Set
        End Property

        Public Property TextAlign As TextAlignEnum
            Get
                Return If(Align, TextAlignEnum.GeneralCenter)
            End Get
            Set(ByVal value As TextAlignEnum)
                Align = value : _grid.Repaint()
            End Set
        End Property

        Public ReadOnly Property Index As Integer
            Get
                Return _grid.Rows.IndexOf(Me)
            End Get
        End Property
    End Class

    Public Class Column
        Friend _grid As C1FlexGrid
        Private _width As Integer = -1
        Private _visible As Boolean = True
        Private _selected As Boolean
        Private _format As String = ""
        Private _style As CellStyle
        Friend Align As TextAlignEnum?
        Public Property AllowMerging As Boolean
        ''' <summary>The control used to edit this column's cells (a TextBox); Nothing uses the grid's own.</summary>
        Public Property Editor As Control

        Friend Sub New(ByVal grid As C1FlexGrid)
            _grid = grid
        End Sub

        ''' <summary>-1 means the grid's default column width.</summary>
        Public Property Width As Integer
            Get
                Return _width
            End Get
            Set(ByVal value As Integer)
                _width = value : _grid.LayoutChanged()
            End Set
        End Property

        Public Property WidthDisplay As Integer
            Get
                Return If(_width < 0, _grid.DefaultColWidth, _width)
            End Get
            Set(ByVal value As Integer)
                Width = value
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(ByVal value As Boolean)
                _visible = value : _grid.LayoutChanged()
            End Set
        End Property

        Public Property Selected As Boolean
            Get
                Return _selected
            End Get
            Set(ByVal value As Boolean)
                _selected = value : _grid.Repaint()
            End Set
        End Property

        ''' <summary>A VB Format string used to show numbers, e.g. "0.000E+00".</summary>
        Public Property Format As String
            Get
                Return _format
            End Get
            Set(ByVal value As String)
                _format = If(value, "") : _grid.Repaint()
            End Set
        End Property

        Public Property TextAlign As TextAlignEnum
            Get
                Return If(Align, TextAlignEnum.GeneralCenter)
            End Get
            Set(ByVal value As TextAlignEnum)
                Align = value : _grid.Repaint()
            End Set
        End Property

        Public ReadOnly Property Index As Integer
            Get
                Return _grid.Cols.IndexOf(Me)
            End Get
        End Property

        ''' <summary>The column's style (its BackColor colours the cells of the column that have no style of their own).</summary>
        Public ReadOnly Property StyleDisplay As CellStyle
            Get
                If _style Is Nothing Then _style = New CellStyle(Nothing, _grid.Styles.Normal) With {.Owner = _grid}
                Return _style
            End Get
        End Property

        Friend ReadOnly Property ColStyle As CellStyle
            Get
                Return _style
            End Get
        End Property
    End Class

    Public Class RowCollection
        Private ReadOnly _grid As C1FlexGrid
        Friend ReadOnly List As New List(Of Row)
        Private _fixed As Integer = 1

        Friend Sub New(ByVal grid As C1FlexGrid)
            _grid = grid
        End Sub

        ''' <summary>Fewer rows than fixed rows also lowers Fixed (Rows.Count = 0 leaves a grid with no fixed rows).</summary>
        Public Property Count As Integer
            Get
                Return List.Count
            End Get
            Set(ByVal value As Integer)
                If value < 0 Then value = 0
                If value < _fixed Then _fixed = value
                Do While List.Count > value
                    List.RemoveAt(List.Count - 1)
                Loop
                Do While List.Count < value
                    List.Add(New Row(_grid))
                Loop
                _grid.StructureChanged()
            End Set
        End Property

        Public Property Fixed As Integer
            Get
                Return _fixed
            End Get
            Set(ByVal value As Integer)
                _fixed = Math.Max(0, value)
                If List.Count < _fixed Then Count = _fixed
                _grid.StructureChanged()
            End Set
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Row
            Get
                Return List(index)
            End Get
        End Property

        Friend Function IndexOf(ByVal r As Row) As Integer
            Return List.IndexOf(r)
        End Function
    End Class

    Public Class ColumnCollection
        Private ReadOnly _grid As C1FlexGrid
        Friend ReadOnly List As New List(Of Column)
        Private _fixed As Integer = 1
        ''' <summary>The widest a column may be made by AutoSizeCols (0: no limit).</summary>
        Public Property MaxSize As Integer

        Friend Sub New(ByVal grid As C1FlexGrid)
            _grid = grid
        End Sub

        ''' <summary>Columns taken away lose their cells; columns added come with default settings.</summary>
        Public Property Count As Integer
            Get
                Return List.Count
            End Get
            Set(ByVal value As Integer)
                If value < 0 Then value = 0
                If value < List.Count Then
                    List.RemoveRange(value, List.Count - value)
                    For Each r As Row In _grid.Rows.List
                        For Each k As Integer In New List(Of Integer)(r.Data.Keys)
                            If k >= value Then r.Data.Remove(k)
                        Next
                        For Each k As Integer In New List(Of Integer)(r.CellStyles.Keys)
                            If k >= value Then r.CellStyles.Remove(k)
                        Next
                    Next
                End If
                Do While List.Count < value
                    List.Add(New Column(_grid))
                Loop
                _grid.StructureChanged()
            End Set
        End Property

        Public Property Fixed As Integer
            Get
                Return _fixed
            End Get
            Set(ByVal value As Integer)
                _fixed = Math.Max(0, value)
                _grid.StructureChanged()
            End Set
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Column
            Get
                Return List(index)
            End Get
        End Property

        Friend Function IndexOf(ByVal c As Column) As Integer
            Return List.IndexOf(c)
        End Function
    End Class

End Namespace
