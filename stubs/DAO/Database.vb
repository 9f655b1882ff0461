' Stands in for Microsoft DAO 3.6 (Jet): Database, TableDefs, TableDef, QueryDef and Parameters.
' Each .mdb is kept as an SQLite file (Mono.Data.Sqlite); no lock or transaction outlives a call.

Namespace DAO

    Public Class Database
        Friend ReadOnly Conn As Mono.Data.Sqlite.SqliteConnection
        Private ReadOnly _tableDefs As TableDefs

        Friend Sub New(path As String)
            path = path.Replace("\"c, "/"c)
            Dim script = IO.Path.ChangeExtension(path, ".sql")
            Dim make = Not IO.File.Exists(path) AndAlso IO.File.Exists(script)
            Conn = New Mono.Data.Sqlite.SqliteConnection("Data Source=" & path)
            Conn.Open()
            If make Then
                Using tr = Conn.BeginTransaction(), cmd = Command(IO.File.ReadAllText(script))
                    cmd.ExecuteNonQuery()
                    tr.Commit()
                End Using
            End If
            _tableDefs = New TableDefs(Me)
        End Sub

        Public ReadOnly Property TableDefs As TableDefs
            Get
                Return _tableDefs
            End Get
        End Property

        ''' <summary>Opens a table, a saved query (view) or a SELECT; rows are read into memory now.</summary>
        Public Function OpenRecordset(Name As String) As Recordset
            If JetSql.IsSql(Name) Then Return OpenSql(New JetSql(Name), Nothing)
            ' Like Jet's, SQLite's names of tables and queries ignore case.
            Dim kind = ObjectType(Name)
            If kind Is Nothing Then Fail(3078, "The Microsoft Jet database engine cannot find the input table or query '" & Name & "'.")
            Dim isTable = kind = "table"
            Dim rs As New Recordset(Me, If(isTable, Name, Nothing), "*")
            rs.Load("SELECT *" & If(isTable, ", rowid", "") & " FROM " & JetSql.Quote(Name), Nothing)
            Return rs
        End Function

        Friend Function OpenSql(jet As JetSql, params As Dictionary(Of String, Object)) As Recordset
            If jet.BaseTable IsNot Nothing AndAlso ObjectType(jet.BaseTable) = "table" Then
                Dim rs As New Recordset(Me, jet.BaseTable, jet.SelectList)
                rs.Load(jet.SqlWithRowid, params)
                Return rs
            End If
            Dim ro As New Recordset(Me, Nothing, Nothing)
            ro.Load(jet.Sql, params)
            Return ro
        End Function

        Public Sub Close()
            Conn.Close()
        End Sub

        Public Sub Execute(Query As String)
            Using cmd = Command(New JetSql(Query).Sql)
                cmd.ExecuteNonQuery()
            End Using
        End Sub

        Public Function CreateTableDef(Name As String) As TableDef
            Return New TableDef(Name)
        End Function

        ''' <summary>
        ''' Name is ignored and nothing is stored, unlike DAO, where a QueryDef created with a name
        ''' is saved in the database as a permanent query.
        ''' </summary>
        Public Function CreateQueryDef(Name As String, SQLText As String) As QueryDef
            Return New QueryDef(Me, New JetSql(SQLText))
        End Function

        Friend Function Command(sql As String, Optional params As Dictionary(Of String, Object) = Nothing) As Mono.Data.Sqlite.SqliteCommand
            Dim cmd = Conn.CreateCommand()
            cmd.CommandText = sql
            If params IsNot Nothing Then
                For Each kv In params
                    cmd.Parameters.Add(New Mono.Data.Sqlite.SqliteParameter("@" & kv.Key, kv.Value))
                Next
            End If
            Return cmd
        End Function

        Friend Function Scalar(sql As String, Optional params As Dictionary(Of String, Object) = Nothing) As Object
            Using cmd = Command(sql, params)
                Return cmd.ExecuteScalar()
            End Using
        End Function

        ''' <summary>"table", "view" or Nothing for an object name.</summary>
        Friend Function ObjectType(name As String) As String
            Dim v = Scalar("SELECT type FROM sqlite_master WHERE name = @n COLLATE NOCASE AND type IN ('table','view')",
                           New Dictionary(Of String, Object) From {{"n", name}})
            Return If(TypeOf v Is String, CStr(v), Nothing)
        End Function

        ''' <summary>Names of the tables (not views, not sqlite_ tables).</summary>
        Friend Function TableNames() As List(Of String)
            Dim names As New List(Of String)
            Using cmd = Command("SELECT name FROM sqlite_master WHERE type = 'table' AND name NOT LIKE 'sqlite\_%' ESCAPE '\' ORDER BY name"), r = cmd.ExecuteReader()
                While r.Read()
                    names.Add(r.GetString(0))
                End While
            End Using
            Return names
        End Function

        ''' <summary>Columns of a table: name, declared type, pk position.</summary>
        Friend Function Columns(table As String) As List(Of String())
            Dim cols As New List(Of String())
            Using cmd = Command("PRAGMA table_info(" & JetSql.Quote(table) & ")"), r = cmd.ExecuteReader()
                While r.Read()
                    cols.Add({CStr(r("name")), CStr(r("type")), CStr(r("pk"))})
                End While
            End Using
            Return cols
        End Function
    End Class

    Public Class TableDefs
        Implements IEnumerable
        Private ReadOnly _db As Database

        Friend Sub New(db As Database)
            _db = db
        End Sub

        ''' <summary>Walks a copy, so tables may be deleted during For Each.</summary>
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            ' Each TableDef made here has an empty Fields collection, unlike DAO, whose TableDefs
            ' are filled with the table's fields. Jet's MSys system tables are not listed either,
            ' though DAO's TableDefs includes them.
            Return _db.TableNames().ConvertAll(Function(n) New TableDef(n)).GetEnumerator()
        End Function

        ''' <summary>
        ''' Empty body: unlike DAO's Refresh, it does nothing. Each For Each already reads the table
        ''' names afresh from sqlite_master.
        ''' </summary>
        Public Sub Refresh()
        End Sub

        Public Sub Append([Object] As TableDef)
            Dim cols As New List(Of String)
            For i = 0 To [Object].Fields.Count - 1
                Dim f = [Object].Fields(i)
                cols.Add(JetSql.Quote(f.Name) & " " & f.SqlType)
            Next
            Using cmd = _db.Command("CREATE TABLE " & JetSql.Quote([Object].Name) & " (" & String.Join(", ", cols) & ")")
                cmd.ExecuteNonQuery()
            End Using
        End Sub

        Public Sub Delete(Name As String)
            If _db.ObjectType(Name) <> "table" Then Fail(3265, "Item not found in this collection.")
            Using cmd = _db.Command("DROP TABLE " & JetSql.Quote(Name))
                cmd.ExecuteNonQuery()
            End Using
        End Sub
    End Class

    Public Class TableDef
        Private ReadOnly _name As String
        Private ReadOnly _fields As New Fields()

        Friend Sub New(name As String)
            _name = name
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return _name
            End Get
        End Property

        Public ReadOnly Property Fields As Fields
            Get
                Return _fields
            End Get
        End Property

        ''' <summary>dbText becomes VARCHAR(size) (TEXT without size), dbInteger SMALLINT, dbLong INTEGER.</summary>
        Public Function CreateField(Name As String, Type As DataTypeEnum, Optional Size As Integer = 0) As Field
            Dim sqlType = "INTEGER"
            If Type = DataTypeEnum.dbText Then sqlType = If(Size > 0, "VARCHAR(" & Size & ")", "TEXT")
            If Type = DataTypeEnum.dbInteger Then sqlType = "SMALLINT"
            Return New Field(Name, sqlType)
        End Function
    End Class

    Public Class QueryDef
        Private ReadOnly _db As Database
        Private ReadOnly _jet As JetSql
        Private ReadOnly _params As New Parameters()

        Friend Sub New(db As Database, jet As JetSql)
            _db = db
            _jet = jet
            For Each p In jet.Params
                _params.Add(p)
            Next
        End Sub

        Public ReadOnly Property Parameters As Parameters
            Get
                Return _params
            End Get
        End Property

        Public Function OpenRecordset() As Recordset
            Dim values As New Dictionary(Of String, Object)
            For Each p In _jet.Params
                values(p) = Recordset.ToDb(_params(p).Value, "")
            Next
            Return _db.OpenSql(_jet, values)
        End Function
    End Class

    Public Class Parameters
        Private ReadOnly _items As New Dictionary(Of String, Parameter)(StringComparer.OrdinalIgnoreCase)

        Friend Sub Add(name As String)
            _items(name) = New Parameter()
        End Sub

        Default Public ReadOnly Property Item(Name As String) As Parameter
            Get
                If Not _items.ContainsKey(Name) Then Fail(3265, "Item not found in this collection.")
                Return _items(Name)
            End Get
        End Property
    End Class

    Public Class Parameter
        Public Property Value As Object = DBNull.Value
    End Class

End Namespace
