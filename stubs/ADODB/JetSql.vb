' Stand-in for ADODB over SQLite: the Jet SQL the program sends, rewritten for SQLite; Jet's
' functions (First, Format, IsDate, Left, Right) registered as SQLite functions; and the
' conversion of values between Jet's types and SQLite storage (dates as 'yyyy/MM/dd HH:mm:ss').
Imports System.Globalization
Imports System.Linq
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace ADODB

    Friend Module Jet
        Friend ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
        Friend Const DateFmt As String = "yyyy/MM/dd HH:mm:ss"
        Private ReadOnly DateFmts As String() = {"yyyy/MM/dd HH:mm:ss", "yyyy/M/d H:mm:ss", "yyyy/MM/dd HH:mm", "yyyy/MM/dd", "yyyy/M/d", "yyyy/MM", "yyyy/M",
            "yyyy-MM-dd HH:mm:ss", "yyyy-MM-ddTHH:mm:ss", "yyyy-MM-dd"}
        Private Registered As Boolean

        Friend Sub Register()
            If Registered Then Return
            Registered = True
            For Each t In {GetType(JetFirst), GetType(JetFormat), GetType(JetIsDate), GetType(JetLeft), GetType(JetRight)}
                SqliteFunction.RegisterFunction(t)
            Next
        End Sub

        ' "key=value;..." with the keys in lower case; a value may be in double quotes.
        Friend Function ParseCs(cs As String) As Dictionary(Of String, String)
            Dim d As New Dictionary(Of String, String)
            For Each m As Match In Regex.Matches(If(cs, ""), "\s*([^=;]+?)\s*=\s*(""[^""]*""|[^;]*)")
                d(m.Groups(1).Value.ToLowerInvariant()) = m.Groups(2).Value.Trim().Trim(""""c)
            Next
            Return d
        End Function

        ' The file named by Data Source, with the backslashes of the Windows path turned round.
        Friend Function DataSource(cs As String) As String
            Dim d = ParseCs(cs)
            If Not d.ContainsKey("data source") Then Throw New ArgumentException("Data Source がありません: " & cs)
            Return IO.Path.GetFullPath(d("data source").Replace("\"c, "/"c))
        End Function

        ' Jet matched names without regard to case or to full-width/half-width forms.
        Friend Function Key(n As String) As String
            Return n.Normalize(Text.NormalizationForm.FormKC).ToUpperInvariant()
        End Function

        Friend Function IsQuery(sql As String) As Boolean
            Return Regex.IsMatch(sql, "^[\s(]*SELECT\s", RegexOptions.IgnoreCase)
        End Function

        Friend Function ParseDate(s As String, ByRef d As Date) As Boolean
            Return Date.TryParseExact(s.Trim(), DateFmts, Inv, DateTimeStyles.None, d)
        End Function

        Private Function IsIdChar(c As Char) As Boolean
            Return Char.IsLetterOrDigit(c) OrElse c = "_"c OrElse (AscW(c) >= 128 AndAlso Not Char.IsWhiteSpace(c))
        End Function

        Private Function IsName(w As String) As Boolean
            Return w <> "" AndAlso (w(0) = "["c OrElse w(0) = "'"c OrElse IsIdChar(w(0)))
        End Function

        ' Tokens: whitespace (as " "), '...' literals ("..." become '...'), [names], #dates# (as
        ' text literals), words and numbers, two-character operators, other single characters.
        Private Function Tokenize(sql As String) As List(Of String)
            Dim t As New List(Of String)
            Dim i = 0, n = sql.Length
            While i < n
                Dim c = sql(i), j = i + 1
                If Char.IsWhiteSpace(c) Then
                    While j < n AndAlso Char.IsWhiteSpace(sql(j)) : j += 1 : End While
                    t.Add(" ") : i = j : Continue While
                ElseIf c = "'"c OrElse c = """"c Then
                    Dim sb As New Text.StringBuilder("'")
                    While j < n
                        If sql(j) = c Then
                            If j + 1 >= n OrElse sql(j + 1) <> c Then Exit While
                            j += 1
                        End If
                        sb.Append(If(sql(j) = "'"c, "''", sql(j).ToString()))
                        j += 1
                    End While
                    t.Add(sb.Append("'").ToString()) : i = j + 1 : Continue While
                ElseIf c = "["c Then
                    j = sql.IndexOf("]"c, i) + 1
                    If j = 0 Then j = n
                ElseIf c = "#"c Then
                    Dim e = sql.IndexOf("#"c, j), d As Date
                    ' Only year-first dates from DateFmts become literals; Jet also reads
                    ' #m/d/yyyy# in US order, which here is left as separate # and number tokens.
                    If e > 0 AndAlso ParseDate(sql.Substring(j, e - j), d) Then
                        t.Add("'" & d.ToString(If(sql.Substring(j, e - j).Contains(":"), DateFmt, "yyyy/MM/dd"), Inv) & "'")
                        i = e + 1 : Continue While
                    End If
                ElseIf IsIdChar(c) Then
                    While j < n AndAlso IsIdChar(sql(j)) : j += 1 : End While
                    If Char.IsDigit(c) AndAlso j + 1 < n AndAlso sql(j) = "."c AndAlso Char.IsDigit(sql(j + 1)) Then
                        j += 1
                        While j < n AndAlso IsIdChar(sql(j)) : j += 1 : End While
                    End If
                    ' Jet reads "1AND" as a number and a keyword.
                    Dim nk = Regex.Match(sql.Substring(i, j - i), "^(\d+(?:\.\d+)?)(AND|OR)$", RegexOptions.IgnoreCase)
                    If nk.Success Then t.AddRange({nk.Groups(1).Value, " ", nk.Groups(2).Value}) : i = j : Continue While
                ElseIf j < n AndAlso Array.IndexOf({"<>", "<=", ">=", "!=", "||"}, c & sql(j)) >= 0 Then
                    j += 1
                End If
                t.Add(sql.Substring(i, j - i)) : i = j
            End While
            Return t
        End Function

        Private Function Nxt(t As List(Of String), i As Integer) As Integer
            For j = i + 1 To t.Count - 1
                If t(j) <> " " AndAlso t(j) <> "" Then Return j
            Next
            Return -1
        End Function

        Private Function Prv(t As List(Of String), i As Integer) As Integer
            For j = i - 1 To 0 Step -1
                If t(j) <> " " AndAlso t(j) <> "" Then Return j
            Next
            Return -1
        End Function

        Private Function Eq(w As String, k As String) As Boolean
            Return String.Equals(w, k, StringComparison.OrdinalIgnoreCase)
        End Function

        Private Function Unbr(w As String) As String
            Return w.TrimStart("["c).TrimEnd("]"c)
        End Function

        ' A table or column name in another width or case becomes the name as the database spells it.
        Private Function MapName(w As String, conn As Connection) As String
            If conn Is Nothing OrElse w.All(Function(ch) AscW(ch) < 128) Then Return w
            Dim a As String = Nothing
            If Not conn.Names.TryGetValue(Key(w), a) OrElse (conn.ColumnSet.Contains(w) AndAlso Not conn.TableSet.Contains(a)) Then Return w
            Return a
        End Function

        ' Jet SQL to SQLite: DELETE * FROM; & (NULL as '') to ||; Left/Right/First/Format/IsDate to
        ' registered functions; #date# to text; [A.b] and [T]![c] to [A].[b]; UPDATE t SET t.c to
        ' SET c; names to the database's spelling. ALTER COLUMN (not in SQLite) gives Nothing.
        Friend Function Translate(sql As String, conn As Connection) As String
            ' LIKE patterns pass through unchanged, so Jet's * and ? wildcards stay ordinary
            ' characters for SQLite's LIKE, which uses % and _.
            If Regex.IsMatch(sql, "^\s*ALTER\s+TABLE\s.*\sALTER\s+COLUMN\s", RegexOptions.IgnoreCase Or RegexOptions.Singleline) Then Return Nothing
            Dim t = Tokenize(sql)
            For i = 0 To t.Count - 1
                Dim w = t(i)
                If w = "" Then Continue For
                If w.StartsWith("[") Then
                    t(i) = String.Join(".", Unbr(w).Split("."c).Select(Function(p) "[" & MapName(p, conn) & "]"))
                ElseIf w = "!" AndAlso IsName(If(Prv(t, i) >= 0, t(Prv(t, i)), "")) AndAlso IsName(If(Nxt(t, i) >= 0, t(Nxt(t, i)), "")) Then
                    t(i) = "."
                ElseIf IsIdChar(w(0)) AndAlso Not Char.IsDigit(w(0)) Then
                    Dim f = Nxt(t, i)
                    Dim paren = f >= 0 AndAlso t(f) = "("
                    Select Case w.ToUpperInvariant()
                        ' Only these five Jet functions are renamed; any other VBA function in Jet
                        ' SQL, such as Nz or IIf, reaches SQLite under its own name.
                        Case "LEFT", "RIGHT", "FIRST", "FORMAT", "ISDATE"
                            If paren Then w = "jet_" & w.ToLowerInvariant()
                        Case "DELETE"
                            If f >= 0 AndAlso t(f) = "*" Then t(f) = ""
                    End Select
                    t(i) = MapName(w, conn)
                End If
            Next
            ' &: each operand (a name chain, literal, call or bracketed expression) wrapped in ifnull.
            Dim pre(t.Count - 1) As String, post(t.Count - 1) As String
            For i = 0 To t.Count - 1
                If t(i) <> "&" Then Continue For
                Dim e1 = Prv(t, i), s2 = Nxt(t, i)
                If e1 < 0 OrElse s2 < 0 Then Continue For
                Dim s1 = e1
                If t(e1) = ")" Then s1 = Match(t, e1, -1)
                If t(s1) = "(" AndAlso Prv(t, s1) >= 0 AndAlso IsName(t(Prv(t, s1))) Then s1 = Prv(t, s1)
                While Prv(t, s1) >= 0 AndAlso t(Prv(t, s1)) = "." AndAlso Prv(t, Prv(t, s1)) >= 0 : s1 = Prv(t, Prv(t, s1)) : End While
                Dim e2 = s2
                While Nxt(t, e2) >= 0 AndAlso t(Nxt(t, e2)) = "." AndAlso Nxt(t, Nxt(t, e2)) >= 0 : e2 = Nxt(t, Nxt(t, e2)) : End While
                If Nxt(t, e2) >= 0 AndAlso t(Nxt(t, e2)) = "(" AndAlso IsName(t(e2)) Then e2 = Nxt(t, e2)
                If t(e2) = "(" Then e2 = Match(t, e2, 1)
                pre(s1) &= "ifnull(" : post(e1) &= ",'')" : pre(s2) &= "ifnull(" : post(e2) &= ",'')"
                t(i) = "||"
            Next
            ' UPDATE t SET t.c = ...: the SET targets lose their qualifier.
            Dim u = Nxt(t, -1)
            If u >= 0 AndAlso Eq(t(u), "UPDATE") AndAlso Nxt(t, u) >= 0 Then
                Dim tb = Key(Unbr(t(Nxt(t, u)))), depth = 0
                For i = Nxt(t, u) + 1 To t.Count - 1
                    If t(i) = "(" Then depth += 1
                    If t(i) = ")" Then depth -= 1
                    If depth = 0 AndAlso Eq(t(i), "WHERE") Then Exit For
                    Dim d = Nxt(t, i), e = If(d >= 0, Nxt(t, Nxt(t, d)), -1)
                    If depth = 0 AndAlso IsName(t(i)) AndAlso Key(Unbr(t(i))) = tb AndAlso d >= 0 AndAlso t(d) = "." AndAlso e >= 0 AndAlso t(e) = "=" Then
                        t(i) = "" : t(d) = ""
                    End If
                Next
            End If
            Dim sb As New Text.StringBuilder
            For i = 0 To t.Count - 1
                sb.Append(pre(i)).Append(t(i)).Append(post(i))
            Next
            Return sb.ToString()
        End Function

        Private Function Match(t As List(Of String), i As Integer, dir As Integer) As Integer
            Dim depth = 0
            Do While i >= 0 AndAlso i < t.Count
                If t(i) = "(" Then depth += dir
                If t(i) = ")" Then depth -= dir
                If depth = 0 Then Return i
                i += dir
            Loop
            Return If(dir > 0, t.Count - 1, 0)
        End Function

        ' The table of a plain "SELECT cols FROM table [WHERE ...] [ORDER BY ...]", which
        ' AddNew/Update can write back to; otherwise Nothing.
        Friend Function SimpleTable(sql As String, conn As Connection) As String
            ' Only a single-table SELECT without DISTINCT, GROUP BY, HAVING, UNION or JOIN can be
            ' written back here, whereas Jet can also update many joined queries.
            Dim t = Tokenize(sql)
            t.RemoveAll(Function(w) w = " ")
            If t.Count < 4 OrElse Not Eq(t(0), "SELECT") Then Return Nothing
            Dim f = -1, depth = 0
            For i = 1 To t.Count - 1
                If t(i) = "(" Then
                    If f < 0 Then Return Nothing
                    depth += 1
                End If
                If t(i) = ")" Then depth -= 1
                If depth = 0 AndAlso (Eq(t(i), "DISTINCT") OrElse Eq(t(i), "GROUP") OrElse Eq(t(i), "HAVING") OrElse Eq(t(i), "UNION") OrElse Eq(t(i), "JOIN")) Then Return Nothing
                If depth = 0 AndAlso f < 0 AndAlso Eq(t(i), "FROM") Then f = i
            Next
            If f < 0 OrElse f + 1 >= t.Count Then Return Nothing
            If f + 2 < t.Count AndAlso Not (Eq(t(f + 2), "WHERE") OrElse Eq(t(f + 2), "ORDER")) Then Return Nothing
            Dim name = Unbr(t(f + 1))
            Return If(conn.TableSet.Contains(name), name, Nothing)
        End Function

        ' A value read from SQLite (a stored value that does not fit its declared type as stored).
        Friend Function Raw(r As SqliteDataReader, i As Integer) As Object
            If r.IsDBNull(i) Then Return DBNull.Value
            For Each f As Func(Of Object) In {Function() r.GetValue(i), Function() r.GetString(i), Function() r.GetInt64(i), Function() r.GetDouble(i)}
                Try
                    Return f()
                Catch ex As Exception
                End Try
            Next
            Return DBNull.Value
        End Function

        ' A value in the type Jet gives the declared column type; one that does not convert stays as stored.
        Friend Function Typed(v As Object, decl As String) As Object
            If v Is Nothing OrElse IsDBNull(v) Then Return DBNull.Value
            Try
                Select Case TypeOfDecl(decl, 0)
                    Case DataTypeEnum.adInteger : Return Convert.ToInt32(v, Inv)
                    Case DataTypeEnum.adSmallInt : Return Convert.ToInt16(v, Inv)
                    Case DataTypeEnum.adUnsignedTinyInt : Return Convert.ToByte(v, Inv)
                    Case DataTypeEnum.adBigInt : Return Convert.ToInt64(v, Inv)
                    Case DataTypeEnum.adDouble : Return Convert.ToDouble(v, Inv)
                    Case DataTypeEnum.adSingle : Return Convert.ToSingle(v, Inv)
                    Case DataTypeEnum.adCurrency : Return Convert.ToDecimal(v, Inv)
                    Case DataTypeEnum.adBoolean : Return Convert.ToDouble(v, Inv) <> 0
                    Case DataTypeEnum.adDate
                        Dim d As Date
                        If TypeOf v Is Date Then Return v
                        Return If(ParseDate(Convert.ToString(v, Inv), d), CObj(d), v)
                    Case DataTypeEnum.adVarWChar, DataTypeEnum.adLongVarWChar
                        Return Convert.ToString(v, Inv)
                    Case Else
                        If TypeOf v Is Long AndAlso CLng(v) >= Integer.MinValue AndAlso CLng(v) <= Integer.MaxValue Then Return CInt(v)
                        Return v
                End Select
            Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException
                Return v
            End Try
        End Function

        ' A value as it is bound for SQLite: dates as text, booleans as 1/0.
        Friend Function ToDb(v As Object) As Object
            If v Is Nothing Then Return DBNull.Value
            ' Dates are stored as text to whole seconds, so they compare as strings and lose any
            ' fraction of a second; Jet stores a date as a double counting days.
            If TypeOf v Is Date Then Return CDate(v).ToString(DateFmt, Inv)
            ' True is stored as 1 here, where Jet stores True as -1, so a Jet-style test such as
            ' flag = -1 finds nothing.
            If TypeOf v Is Boolean Then Return If(CBool(v), 1, 0)
            If TypeOf v Is [Enum] Then Return Convert.ToInt32(v)
            ' Currency is stored as a double here, where Jet keeps it as a scaled 64-bit integer
            ' with four decimal places, so amounts can take on binary rounding.
            If TypeOf v Is Decimal Then Return CDbl(v)
            Return v
        End Function

        ' The ADO type and size for a declared column type, e.g. VARCHAR(50) is adVarWChar, 50.
        Friend Function TypeOfDecl(decl As String, ByRef size As Integer) As DataTypeEnum
            Dim d = If(decl, "").ToUpperInvariant()
            Dim m = Regex.Match(d, "\(\s*(\d+)")
            size = 0
            If d = "" Then Return DataTypeEnum.adEmpty
            If Regex.IsMatch(d, "MEMO|LONGTEXT|LONGCHAR|NTEXT|CLOB") Then size = 536870910 : Return DataTypeEnum.adLongVarWChar
            If Regex.IsMatch(d, "CHAR|TEXT|STRING") Then size = If(m.Success, CInt(m.Groups(1).Value), 255) : Return DataTypeEnum.adVarWChar
            If Regex.IsMatch(d, "SMALLINT|SHORT|INT2") Then size = 2 : Return DataTypeEnum.adSmallInt
            If Regex.IsMatch(d, "TINYINT|BYTE") Then size = 1 : Return DataTypeEnum.adUnsignedTinyInt
            If d.Contains("BIGINT") Then size = 8 : Return DataTypeEnum.adBigInt
            If Regex.IsMatch(d, "INT|LONG|COUNTER|AUTOINC") Then size = 4 : Return DataTypeEnum.adInteger
            If Regex.IsMatch(d, "BIT|YESNO|BOOL|LOGICAL") Then size = 2 : Return DataTypeEnum.adBoolean
            If Regex.IsMatch(d, "DATE|TIME") Then size = 8 : Return DataTypeEnum.adDate
            If d.Contains("SINGLE") Then size = 4 : Return DataTypeEnum.adSingle
            If Regex.IsMatch(d, "CURRENCY|MONEY") Then size = 8 : Return DataTypeEnum.adCurrency
            If Regex.IsMatch(d, "REAL|DOUB|FLOA|NUM|DEC") Then size = 8 : Return DataTypeEnum.adDouble
            size = 255 : Return DataTypeEnum.adVarWChar
        End Function

        ' The declared type that gives back the ADO type and size (for ADOX Columns.Append).
        Friend Function DeclOf(type As DataTypeEnum, size As Integer) As String
            Select Case type
                Case DataTypeEnum.adVarWChar : Return "VARCHAR(" & If(size > 0, size, 255) & ") COLLATE NOCASE"
                Case DataTypeEnum.adLongVarWChar : Return "LONGTEXT COLLATE NOCASE"
                Case DataTypeEnum.adSmallInt : Return "SMALLINT"
                Case DataTypeEnum.adUnsignedTinyInt : Return "BYTE"
                Case DataTypeEnum.adBigInt : Return "BIGINT"
                Case DataTypeEnum.adDouble : Return "DOUBLE"
                Case DataTypeEnum.adSingle : Return "SINGLE"
                Case DataTypeEnum.adCurrency : Return "CURRENCY"
                Case DataTypeEnum.adBoolean : Return "BIT"
                Case DataTypeEnum.adDate : Return "DATETIME"
                Case Else : Return "INTEGER"
            End Select
        End Function
    End Module

    ' Jet's First(): the value of the group's first row.
    <SqliteFunction(Name:="jet_first", Arguments:=1, FuncType:=FunctionType.Aggregate)>
    Friend Class JetFirst
        Inherits SqliteFunction
        Public Overrides Sub [Step](args() As Object, stepNumber As Integer, ByRef contextData As Object)
            If contextData Is Nothing Then contextData = New Object() {args(0)}
        End Sub
        Public Overrides Function Final(contextData As Object) As Object
            Return If(contextData Is Nothing, DBNull.Value, DirectCast(contextData, Object())(0))
        End Function
    End Class

    ' VB Format(x, fmt) for number codes ('0000') and date codes ('yyyy/MM') on text dates.
    <SqliteFunction(Name:="jet_format", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class JetFormat
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            Dim v = args(0), f = Convert.ToString(args(1), Jet.Inv)
            If v Is Nothing OrElse IsDBNull(v) Then Return DBNull.Value
            Dim s = Convert.ToString(v, Jet.Inv), d As Date, x As Double
            ' Format codes are read as .NET ones: "mm" is minutes and "MM" months, while VBA's
            ' Format takes "mm" as months unless it follows an hour code and uses "n" for minutes.
            If Regex.IsMatch(f, "[yMdHhms]") Then Return If(Jet.ParseDate(s, d), d.ToString(f, Jet.Inv), s)
            Return If(Double.TryParse(s, NumberStyles.Float, Jet.Inv, x), x.ToString(f, Jet.Inv), s)
        End Function
    End Class

    <SqliteFunction(Name:="jet_isdate", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class JetIsDate
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            Dim d As Date
            ' Gives 1 for a date where Jet's IsDate gives True as -1, and accepts only the layouts
            ' in DateFmts rather than every form VBA recognizes.
            Return If(args(0) IsNot Nothing AndAlso Not IsDBNull(args(0)) AndAlso Jet.ParseDate(Convert.ToString(args(0), Jet.Inv), d), 1, 0)
        End Function
    End Class

    <SqliteFunction(Name:="jet_left", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class JetLeft
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            If IsDBNull(args(0)) Then Return DBNull.Value
            Dim s = Convert.ToString(args(0), Jet.Inv)
            Return s.Substring(0, Math.Min(s.Length, CInt(args(1))))
        End Function
    End Class

    <SqliteFunction(Name:="jet_right", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class JetRight
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            If IsDBNull(args(0)) Then Return DBNull.Value
            Dim s = Convert.ToString(args(0), Jet.Inv)
            Return s.Substring(s.Length - Math.Min(s.Length, CInt(args(1))))
        End Function
    End Class

End Namespace
