' Stand-in for ADOX (ADO Extensions for DDL and Security) over SQLite: Catalog, Tables, Table,
' Columns and Column. Column types and sizes come from the declared column types
' (VARCHAR(50) is adVarWChar with DefinedSize 50); ADODB.DataTypeEnum gives the type codes.
Imports ADODB

Namespace ADOX

    Public Class Catalog
        Private _conn As Connection

        ' Set with a Connection or with a connection string (which is opened).
        Public Property ActiveConnection As Object
            Get
                Return _conn
            End Get
            Set(value As Object)
                If TypeOf value Is String Then
                    _conn = New Connection
                    _conn.Open(CStr(value))
                Else
                    _conn = DirectCast(value, Connection)
                End If
            End Set
        End Property

        ' Makes a new empty database file and leaves it open as ActiveConnection.
        Public Function Create(ConnectString As String) As Object
            Dim file = Jet.DataSource(ConnectString)
            If IO.File.Exists(file) Then Throw New IO.IOException("データベースは既に存在します: " & file)
            _conn = New Connection With {.ConnectionString = ConnectString}
            _conn.OpenFile(file)
            Return _conn
        End Function

        Public ReadOnly Property Tables As Tables
            Get
                If _conn Is Nothing OrElse _conn.Db Is Nothing Then Throw New InvalidOperationException("接続が設定されていません。")
                Return New Tables(_conn)
            End Get
        End Property
    End Class

    Public Class Tables
        Implements IEnumerable
        Private conn As Connection
        Private List As New List(Of Table)

        Friend Sub New(c As Connection)
            conn = c
            ' Lists only user tables, ordered by name; ADOX over Jet also lists views and system
            ' tables, told apart by each Table's Type, which this stub's Table lacks.
            Using cmd = c.Cmd("SELECT m.name, p.name, p.type FROM sqlite_master m JOIN pragma_table_info(m.name) p WHERE m.type = 'table' AND m.name NOT LIKE 'sqlite_%' ORDER BY m.name, p.cid", Nothing), r = cmd.ExecuteReader()
                While r.Read()
                    If List.Count = 0 OrElse List(List.Count - 1).Name <> r.GetString(0) Then List.Add(New Table With {.Name = r.GetString(0)})
                    Dim n As Integer
                    Dim ty = Jet.TypeOfDecl(r.GetString(2), n)
                    List(List.Count - 1).Columns.Append(r.GetString(1), ty, n)
                End While
            End Using
        End Sub

        ' By name (as Jet, without regard to case or character width) or by position.
        Default Public ReadOnly Property Item(Index As Object) As Table
            Get
                If TypeOf Index Is String Then
                    Dim k = Jet.Key(CStr(Index))
                    For Each t In List
                        If Jet.Key(t.Name) = k Then Return t
                    Next
                    Throw New IndexOutOfRangeException("テーブルが見つかりません: " & CStr(Index))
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

        ' Creates the table in the database from its column definitions.
        Public Sub Append(Item As Object)
            Dim t = DirectCast(Item, Table)
            ' A type that DeclOf does not map, such as adGUID or adLongVarBinary, becomes an
            ' INTEGER column in this stub, whereas ADOX creates a column of that type.
            Dim cols = t.Columns.List.ConvertAll(Function(c) "[" & c.Name & "] " & Jet.DeclOf(c.Type, c.DefinedSize))
            Using cmd = conn.Cmd("CREATE TABLE [" & t.Name & "] (" & String.Join(", ", cols) & ")", Nothing)
                cmd.ExecuteNonQuery()
            End Using
            conn.LoadNames()
            List.Add(t)
        End Sub
    End Class

    Public Class Table
        Public Property Name As String = ""
        Public ReadOnly Property Columns As New Columns
    End Class

    Public Class Columns
        Implements IEnumerable
        Friend List As New List(Of Column)

        Default Public ReadOnly Property Item(Index As Object) As Column
            Get
                If TypeOf Index Is String Then
                    Dim k = Jet.Key(CStr(Index))
                    Dim c = List.Find(Function(x) Jet.Key(x.Name) = k)
                    If c Is Nothing Then Throw New IndexOutOfRangeException("列が見つかりません: " & CStr(Index))
                    Return c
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

        Public Sub Append(Item As Object, Optional Type As DataTypeEnum = DataTypeEnum.adVarWChar, Optional DefinedSize As Integer = 0)
            List.Add(If(TypeOf Item Is Column, DirectCast(Item, Column), New Column With {.Name = CStr(Item), .Type = Type, .DefinedSize = DefinedSize}))
        End Sub
    End Class

    ''' <summary>
    ''' Holds only Name, Type and DefinedSize; ADOX's Column also has Attributes, Precision,
    ''' NumericScale and ParentCatalog.
    ''' </summary>
    Public Class Column
        Public Property Name As String = ""
        Public Property Type As DataTypeEnum = DataTypeEnum.adVarWChar
        Public Property DefinedSize As Integer
    End Class

End Namespace
