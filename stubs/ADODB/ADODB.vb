' Stand-in for ADODB (Microsoft ActiveX Data Objects) over SQLite: Connection, Recordset,
' Fields/Field, Command, Parameters/Parameter, Properties/Property and the enums the program
' uses, with ADO's numeric values. The .mdb named by "Data Source=" is an SQLite file opened
' through Mono.Data.Sqlite; Jet SQL is translated in JetSql.vb. A Jet connection with
' "Extended Properties=Excel 8.0" reads a worksheet through NPOI (ExcelSheet.vb).
Imports System.Data
Imports Mono.Data.Sqlite

Namespace ADODB

    Public Enum CursorTypeEnum
        adOpenUnspecified = -1
        adOpenForwardOnly = 0
        adOpenKeyset = 1
        adOpenDynamic = 2
        adOpenStatic = 3
    End Enum

    Public Enum LockTypeEnum
        adLockUnspecified = -1
        adLockReadOnly = 1
        adLockOptimistic = 3
    End Enum

    Public Enum CommandTypeEnum
        adCmdText = 1
    End Enum

    Public Enum BookmarkEnum
        adBookmarkCurrent = 0
        adBookmarkFirst = 1
        adBookmarkLast = 2
    End Enum

    Public Enum DataTypeEnum
        adEmpty = 0
        adSmallInt = 2
        adInteger = 3
        adSingle = 4
        adDouble = 5
        adCurrency = 6
        adDate = 7
        adBoolean = 11
        adUnsignedTinyInt = 17
        adBigInt = 20
        adVarWChar = 202
        adLongVarWChar = 203
    End Enum

    Public Enum ObjectStateEnum
        adStateClosed = 0
        adStateOpen = 1
    End Enum

    Public Enum ParameterDirectionEnum
        adParamInput = 1
    End Enum

    Public Enum SearchDirectionEnum
        adSearchForward = 1
    End Enum

    Public Enum EditModeEnum
        adEditNone = 0
        adEditInProgress = 1
        adEditAdd = 2
    End Enum

    Public Class Connection
        Public Property Provider As String = ""
        Public Property ConnectionString As String = ""
        Public ReadOnly Property Properties As New Properties
        Friend Db As SqliteConnection
        Friend ExcelFile As String
        Friend Names As New Dictionary(Of String, String)
        Friend TableSet As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        Friend ColumnSet As New HashSet(Of String)

        Public ReadOnly Property State As ObjectStateEnum
            Get
                Return If(Db IsNot Nothing OrElse ExcelFile IsNot Nothing, ObjectStateEnum.adStateOpen, ObjectStateEnum.adStateClosed)
            End Get
        End Property

        ' Opens the file named by Data Source; the Jet password is accepted and not used.
        Public Sub Open(Optional ConnectionString As String = "", Optional UserID As String = "", Optional Password As String = "", Optional Options As Integer = -1)
            If State = ObjectStateEnum.adStateOpen Then Throw New InvalidOperationException("接続は既に開いています。")
            If ConnectionString <> "" Then Me.ConnectionString = ConnectionString
            Dim cs = Jet.ParseCs(Me.ConnectionString)
            If cs.ContainsKey("provider") Then Provider = cs("provider")
            Dim ext = If(cs.ContainsKey("extended properties"), cs("extended properties"), CStr(Properties("Extended Properties").Value & ""))
            Dim file = Jet.DataSource(Me.ConnectionString)
            If Not IO.File.Exists(file) Then Throw New IO.FileNotFoundException("データベースファイルが見つかりません: " & file, file)
            If ext.IndexOf("Excel", StringComparison.OrdinalIgnoreCase) >= 0 Then
                ExcelFile = file
            Else
                OpenFile(file)
            End If
        End Sub

        Friend Sub OpenFile(file As String)
            Jet.Register()
            Db = New SqliteConnection("Data Source=" & file)
            Db.Open()
            Run("PRAGMA synchronous=OFF", Nothing)
            LoadNames()
        End Sub

        ' Table and column names keyed by their NFKC upper-case form, for Jet's width- and
        ' case-insensitive name matching. Where two tables differ only so, the one with more
        ' columns takes both names; a column name spelled as in the database stays as it is.
        Friend Sub LoadNames()
            Names.Clear() : TableSet.Clear() : ColumnSet.Clear()
            Dim cols As New List(Of String)
            Using c = Cmd("SELECT m.type, m.name, p.name FROM sqlite_master m LEFT JOIN pragma_table_info(m.name) p WHERE m.type IN ('table','view') AND m.name NOT LIKE 'sqlite_%' ORDER BY (SELECT count(*) FROM pragma_table_info(m.name)) DESC", Nothing), r = c.ExecuteReader()
                While r.Read()
                    If r.GetString(0) = "table" Then TableSet.Add(r.GetString(1))
                    AddName(r.GetString(1))
                    If Not r.IsDBNull(2) Then cols.Add(r.GetString(2)) : ColumnSet.Add(r.GetString(2))
                End While
            End Using
            cols.ForEach(AddressOf AddName)
        End Sub

        Private Sub AddName(n As String)
            Dim k = Jet.Key(n)
            If Not Names.ContainsKey(k) Then Names(k) = n
        End Sub

        ''' <summary>
        ''' Closing a connection that is already closed does nothing here, where ADO raises an
        ''' error.
        ''' </summary>
        Public Sub Close()
            If Db IsNot Nothing Then Db.Close() : Db.Dispose()
            Db = Nothing : ExcelFile = Nothing
        End Sub

        Public Function Execute(CommandText As String, Optional ByRef RecordsAffected As Object = Nothing, Optional Options As Integer = -1) As Recordset
            Dim rs As New Recordset
            If Jet.IsQuery(CommandText) Then
                rs.Open(CommandText, Me, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
            Else
                RecordsAffected = Run(CommandText, Nothing)
            End If
            Return rs
        End Function

        ''' <summary>
        ''' Always returns 1 and sends a plain BEGIN, so transactions cannot nest here because
        ''' SQLite rejects a second BEGIN. ADO instead returns the new nesting level.
        ''' </summary>
        Public Function BeginTrans() As Integer
            Run("BEGIN", Nothing)
            Return 1
        End Function

        Public Sub CommitTrans()
            Run("COMMIT", Nothing)
        End Sub

        Public Sub RollbackTrans()
            Run("ROLLBACK", Nothing)
        End Sub

        ' Runs a statement that returns no rows; DDL refreshes the name map.
        Friend Function Run(sql As String, prms As IList) As Integer
            Dim t = Jet.Translate(sql, Me)
            If t Is Nothing Then Return 0
            Using c = Cmd(t, prms)
                Dim n = c.ExecuteNonQuery()
                If Text.RegularExpressions.Regex.IsMatch(t, "^\s*(CREATE|DROP|ALTER)\s", Text.RegularExpressions.RegexOptions.IgnoreCase) Then LoadNames()
                Return n
            End Using
        End Function

        Friend Function Cmd(sql As String, prms As IList) As SqliteCommand
            If Db Is Nothing Then Throw New InvalidOperationException("接続が開いていません。")
            Dim c = Db.CreateCommand()
            c.CommandText = sql
            If prms IsNot Nothing Then
                For Each p In prms
                    c.Parameters.Add(New SqliteParameter() With {.Value = Jet.ToDb(p)})
                Next
            End If
            Return c
        End Function
    End Class

    Public Class Recordset
        Private _fields As New Fields(Me)
        Friend Rows As New List(Of Object())
        Private RowIds As New List(Of Long)
        Private Pos As Integer
        Private Table As String
        Private Conn As Connection
        Private IsOpen As Boolean
        Private IsNew As Boolean
        Private Changed As New List(Of Integer)
        Private Before As Object()
        Private AddFrom As Integer

        Public ReadOnly Property Fields As Fields
            Get
                Return _fields
            End Get
        End Property

        Default Public ReadOnly Property Item(Index As Object) As Field
            Get
                Return _fields(Index)
            End Get
        End Property

        Public ReadOnly Property State As ObjectStateEnum
            Get
                Return If(IsOpen, ObjectStateEnum.adStateOpen, ObjectStateEnum.adStateClosed)
            End Get
        End Property

        ' Source is SQL, a bare table name or a Command. All rows are read at once, so every
        ' cursor type gives the real RecordCount. A single-table source keeps each row's rowid
        ' for AddNew/Update.
        Public Sub Open(Optional Source As Object = Nothing, Optional ActiveConnection As Object = Nothing, Optional CursorType As CursorTypeEnum = CursorTypeEnum.adOpenUnspecified, Optional LockType As LockTypeEnum = LockTypeEnum.adLockUnspecified, Optional Options As Integer = -1)
            Dim prms As IList = Nothing
            Dim sql As String
            If TypeOf Source Is Command Then
                Dim cm = DirectCast(Source, Command)
                sql = cm.CommandText : prms = cm.Parameters.Values : Conn = cm.ActiveConnection
            Else
                sql = CStr(Source)
            End If
            If ActiveConnection IsNot Nothing Then Conn = ActiveConnection
            If IsOpen Then Throw New InvalidOperationException("レコードセットは既に開いています。")
            _fields.List.Clear() : Rows.Clear() : RowIds.Clear() : Changed.Clear()
            Pos = 0 : Table = Nothing : IsNew = False
            If Conn.ExcelFile IsNot Nothing Then
                ExcelSheet.Load(Me, Conn.ExcelFile, sql)
                IsOpen = True
                Return
            End If
            sql = sql.Trim()
            If Text.RegularExpressions.Regex.IsMatch(sql, "^(\[[^\]]+\]|[^\s\[\]]+)$") Then sql = "SELECT * FROM [" & sql.Trim("["c, "]"c) & "]"
            Dim t = Jet.Translate(sql, Conn)
            If t Is Nothing Then IsOpen = True : Return
            Table = Jet.SimpleTable(t, Conn)
            Dim off = 0
            If Table IsNot Nothing Then
                t = Text.RegularExpressions.Regex.Replace(t, "^\s*SELECT\s", "SELECT rowid AS __rowid__, ", Text.RegularExpressions.RegexOptions.IgnoreCase)
                off = 1
            End If
            Using c = Conn.Cmd(t, prms), r = c.ExecuteReader()
                For i = off To r.FieldCount - 1
                    AddField(r.GetName(i), r.GetDataTypeName(i))
                Next
                While r.Read()
                    Dim row(r.FieldCount - 1 - off) As Object
                    For i = off To r.FieldCount - 1
                        row(i - off) = Jet.Typed(Jet.Raw(r, i), _fields.List(i - off).Decl)
                    Next
                    Rows.Add(row)
                    If off = 1 Then RowIds.Add(r.GetInt64(0))
                End While
            End Using
            IsOpen = True
        End Sub

        Friend Sub AddField(name As String, decl As String)
            _fields.List.Add(New Field(Me, _fields.List.Count, name, If(decl, "")))
        End Sub

        ''' <summary>
        ''' Closing a recordset that is already closed passes silently here, where ADO raises an
        ''' error. Any pending AddNew or field edit is discarded, not written.
        ''' </summary>
        Public Sub Close()
            IsOpen = False
            Rows.Clear() : RowIds.Clear() : Changed.Clear() : IsNew = False
        End Sub

        Public ReadOnly Property EOF As Boolean
            Get
                Return Pos >= Rows.Count
            End Get
        End Property

        Public ReadOnly Property BOF As Boolean
            Get
                Return Pos < 0 OrElse Rows.Count = 0
            End Get
        End Property

        Public ReadOnly Property RecordCount As Integer
            Get
                Return If(IsOpen, Rows.Count, -1)
            End Get
        End Property

        Public ReadOnly Property AbsolutePosition As Integer
            Get
                If BOF Then Return -2
                If EOF Then Return -3
                Return Pos + 1
            End Get
        End Property

        Private Sub NeedRow()
            If Pos < 0 OrElse Pos >= Rows.Count Then Throw New InvalidOperationException("BOF と EOF のいずれかが True になっているか、または現在のレコードが削除されています。")
        End Sub

        Public Sub MoveNext()
            Flush() : NeedRow()
            Pos += 1
        End Sub

        Public Sub MovePrevious()
            Flush() : NeedRow()
            Pos -= 1
        End Sub

        Public Sub MoveFirst()
            Flush()
            Pos = 0 : NeedRow()
        End Sub

        Public Sub MoveLast()
            Flush()
            Pos = Rows.Count - 1 : NeedRow()
        End Sub

        Public Sub Move(NumRecords As Integer, Optional Start As Object = BookmarkEnum.adBookmarkCurrent)
            Flush()
            Dim b As Integer = Pos
            If CInt(Start) = BookmarkEnum.adBookmarkFirst Then b = 0
            If CInt(Start) = BookmarkEnum.adBookmarkLast Then b = Rows.Count - 1
            Pos = Math.Max(-1, Math.Min(Rows.Count, b + NumRecords))
        End Sub

        ' Criteria of the form "column = 'value'" (also a number or <>); compared as Jet does,
        ' without regard to case. Not found leaves the recordset at EOF (or BOF searching back).
        Public Sub Find(Criteria As String, Optional SkipRecords As Integer = 0, Optional SearchDirection As SearchDirectionEnum = SearchDirectionEnum.adSearchForward, Optional Start As Object = Nothing)
            ' Only = and <> are recognised, and the Start argument is ignored. Criteria with <, >,
            ' <=, >= or LIKE, which ADO's Find accepts, throw here.
            Dim m = Text.RegularExpressions.Regex.Match(Criteria, "^\s*\[?(.+?)\]?\s*(=|<>)\s*(.*?)\s*$")
            If Not m.Success Then Throw New ArgumentException("検索条件が正しくありません: " & Criteria)
            Dim f = _fields(m.Groups(1).Value)
            Dim v = m.Groups(3).Value
            If v.StartsWith("'") AndAlso v.EndsWith("'") AndAlso v.Length >= 2 Then v = v.Substring(1, v.Length - 2).Replace("''", "'")
            Flush()
            FindFrom(SearchDirection, SkipRecords, f, v, m.Groups(2).Value = "=")
        End Sub

        Private Sub FindFrom(dir As Integer, skip As Integer, f As Field, v As String, eq As Boolean)
            Dim st = If(dir < 0, -1, 1)
            If Pos < 0 AndAlso st > 0 Then Pos = 0
            If Pos >= Rows.Count AndAlso st < 0 Then Pos = Rows.Count - 1
            Pos += skip * st
            While Pos >= 0 AndAlso Pos < Rows.Count
                Dim x = Rows(Pos)(f.Ordinal)
                Dim s = If(TypeOf x Is Double, CDbl(x).ToString(Globalization.CultureInfo.InvariantCulture), Convert.ToString(x))
                If (String.Compare(s, v, StringComparison.OrdinalIgnoreCase) = 0) = eq AndAlso Not IsDBNull(x) Then Return
                Pos += st
            End While
            Pos = If(st > 0, Rows.Count, -1)
        End Sub

        Public Sub AddNew()
            Flush()
            If Table Is Nothing Then Throw New InvalidOperationException("このレコードセットは更新できません。")
            Dim row(_fields.Count - 1) As Object
            For i = 0 To row.Length - 1 : row(i) = DBNull.Value : Next
            AddFrom = Pos
            Rows.Add(row) : RowIds.Add(0)
            Pos = Rows.Count - 1
            IsNew = True
        End Sub

        Public ReadOnly Property EditMode As EditModeEnum
            Get
                If IsNew Then Return EditModeEnum.adEditAdd
                Return If(Changed.Count > 0, EditModeEnum.adEditInProgress, EditModeEnum.adEditNone)
            End Get
        End Property

        ' Drops the pending new row (back to the record current before AddNew), or puts the
        ' edited row back as it was read.
        Public Sub CancelUpdate()
            If IsNew Then
                Rows.RemoveAt(Pos) : RowIds.RemoveAt(Pos)
                Pos = AddFrom : IsNew = False
            ElseIf Changed.Count > 0 Then
                Rows(Pos) = Before
            End If
            Changed.Clear()
        End Sub

        Public Sub Update(Optional Fields As Object = Nothing, Optional Values As Object = Nothing)
            If Fields IsNot Nothing Then
                If TypeOf Fields Is Array Then
                    For i = 0 To DirectCast(Fields, Array).Length - 1
                        _fields(Fields(i)).Value = Values(i)
                    Next
                Else
                    _fields(Fields).Value = Values
                End If
            End If
            Flush()
        End Sub

        Friend Function GetValue(i As Integer) As Object
            NeedRow()
            Return Rows(Pos)(i)
        End Function

        Friend Sub SetValue(i As Integer, v As Object)
            NeedRow()
            ' Edits are refused only when there is no single-table source. The lock type given to
            ' Open is never checked, so a recordset opened with adLockReadOnly still accepts edits
            ' here, where ADO raises an error.
            If Table Is Nothing Then Throw New InvalidOperationException("このレコードセットは更新できません。")
            If Not IsNew AndAlso Changed.Count = 0 Then Before = CType(Rows(Pos).Clone(), Object())
            Rows(Pos)(i) = Jet.Typed(Jet.ToDb(v), _fields.List(i).Decl)
            If Not Changed.Contains(i) Then Changed.Add(i)
        End Sub

        ' Writes the pending new row (INSERT) or edited row (UPDATE by rowid) to the table.
        Private Sub Flush()
            If Not IsNew AndAlso Changed.Count = 0 Then Return
            Dim vals As New List(Of Object)
            Dim cols As New List(Of String)
            For Each i In Changed
                cols.Add("[" & _fields.List(i).Name & "]")
                vals.Add(Rows(Pos)(i))
            Next
            Dim sql As String
            If IsNew Then
                sql = If(cols.Count = 0, "INSERT INTO [" & Table & "] DEFAULT VALUES",
                    "INSERT INTO [" & Table & "] (" & String.Join(",", cols) & ") VALUES (" & String.Join(",", cols.ConvertAll(Function(x) "?")) & ")")
            Else
                sql = "UPDATE [" & Table & "] SET " & String.Join(",", cols.ConvertAll(Function(x) x & "=?")) & " WHERE rowid=?"
                vals.Add(RowIds(Pos))
            End If
            Changed.Clear()
            Using c = Conn.Cmd(sql, vals)
                c.ExecuteNonQuery()
            End Using
            If IsNew Then
                IsNew = False
                ' Read the new row back for its defaults and AutoNumber.
                Using c = Conn.Cmd("SELECT rowid, " & String.Join(",", _fields.List.ConvertAll(Function(f) "[" & f.Name & "]")) & " FROM [" & Table & "] WHERE rowid = last_insert_rowid()", Nothing), r = c.ExecuteReader()
                    If r.Read() Then
                        RowIds(Pos) = r.GetInt64(0)
                        For i = 0 To _fields.Count - 1
                            Rows(Pos)(i) = Jet.Typed(Jet.Raw(r, i + 1), _fields.List(i).Decl)
                        Next
                    End If
                End Using
            End If
        End Sub
    End Class

    Public Class Fields
        Implements IEnumerable
        Private rs As Recordset
        Friend List As New List(Of Field)

        Friend Sub New(owner As Recordset)
            rs = owner
        End Sub

        ' By position or by name (Jet matches names without regard to case or character width).
        Default Public ReadOnly Property Item(Index As Object) As Field
            Get
                If TypeOf Index Is String Then
                    Dim s = CStr(Index)
                    For Each f In List
                        If f.Name = s Then Return f
                    Next
                    Dim k = Jet.Key(s)
                    For Each f In List
                        If Jet.Key(f.Name) = k Then Return f
                    Next
                    Throw New IndexOutOfRangeException("要求された名前または序数に対応する項目がコレクションで見つかりません: " & s)
                End If
                Return List(CInt(Index))
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.GetEnumerator()
        End Function
    End Class

    Public Class Field
        Private rs As Recordset
        Friend Ordinal As Integer
        Friend Decl As String
        Private _name As String

        Friend Sub New(owner As Recordset, i As Integer, n As String, d As String)
            rs = owner : Ordinal = i : _name = n : Decl = d
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return _name
            End Get
        End Property

        ' DBNull.Value for NULL.
        Public Property Value As Object
            Get
                Return rs.GetValue(Ordinal)
            End Get
            Set(v As Object)
                rs.SetValue(Ordinal, v)
            End Set
        End Property

        Public ReadOnly Property Type As DataTypeEnum
            Get
                Return Jet.TypeOfDecl(Decl, 0)
            End Get
        End Property

        Public ReadOnly Property DefinedSize As Integer
            Get
                Dim n As Integer
                Jet.TypeOfDecl(Decl, n)
                Return n
            End Get
        End Property

        ' The value's text ("" for NULL or with no current row).
        Public Overrides Function ToString() As String
            If rs.EOF OrElse rs.BOF Then Return ""
            Return Convert.ToString(Value)
        End Function
    End Class

    Public Class Command
        Public Property ActiveConnection As Connection
        Public Property CommandText As String = ""
        Public Property CommandType As CommandTypeEnum = CommandTypeEnum.adCmdText
        Public ReadOnly Property Parameters As New Parameters

        Public Function CreateParameter(Optional Name As String = "", Optional Type As DataTypeEnum = DataTypeEnum.adEmpty, Optional Direction As ParameterDirectionEnum = ParameterDirectionEnum.adParamInput, Optional Size As Integer = 0, Optional Value As Object = Nothing) As Parameter
            Return New Parameter With {.Name = Name, .Type = Type, .Direction = Direction, .Size = Size, .Value = Value}
        End Function

        ' The ? placeholders are bound in the order the parameters were appended.
        Public Function Execute(Optional ByRef RecordsAffected As Object = Nothing, Optional ByRef Params As Object = Nothing, Optional Options As Integer = -1) As Recordset
            Dim rs As New Recordset
            If Jet.IsQuery(CommandText) Then
                rs.Open(Me, Nothing, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
            Else
                RecordsAffected = ActiveConnection.Run(CommandText, Parameters.Values)
            End If
            Return rs
        End Function
    End Class

    Public Class Parameters
        Private List As New List(Of Parameter)

        Public Sub Append([Object] As Object)
            List.Add(DirectCast([Object], Parameter))
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(Index As Object) As Parameter
            Get
                ' A name that matches no parameter gives Nothing here, where ADO raises an error.
                If TypeOf Index Is String Then Return List.Find(Function(p) p.Name = CStr(Index))
                Return List(CInt(Index))
            End Get
        End Property

        Friend ReadOnly Property Values As IList
            Get
                Return List.ConvertAll(Function(p) p.Bound())
            End Get
        End Property
    End Class

    Public Class Parameter
        Public Property Name As String
        Public Property Type As DataTypeEnum
        Public Property Direction As ParameterDirectionEnum
        Public Property Size As Integer
        Public Property Value As Object

        ' The value in the parameter's type (text parameters are bound as text).
        Friend Function Bound() As Object
            If Value Is Nothing OrElse IsDBNull(Value) Then Return DBNull.Value
            Select Case Type
                Case DataTypeEnum.adVarWChar, DataTypeEnum.adLongVarWChar : Return CStr(Value)
                Case DataTypeEnum.adDouble : Return CDbl(Value)
                Case DataTypeEnum.adInteger : Return CInt(Value)
                Case DataTypeEnum.adSmallInt : Return CShort(Value)
                Case Else : Return Value
            End Select
        End Function
    End Class

    Public Class Properties
        Private List As New Dictionary(Of String, [Property])(StringComparer.OrdinalIgnoreCase)

        Default Public ReadOnly Property Item(Index As Object) As [Property]
            Get
                Dim n = CStr(Index)
                ' An unknown name adds and returns an empty property instead of raising an error
                ' as ADO does.
                If Not List.ContainsKey(n) Then List(n) = New [Property] With {.Name = n}
                Return List(n)
            End Get
        End Property
    End Class

    Public Class [Property]
        Public Property Name As String
        Public Property Value As Object
    End Class

End Namespace
