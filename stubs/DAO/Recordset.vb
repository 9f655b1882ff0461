' Stands in for Microsoft DAO 3.6 (Jet): Recordset, Fields and Field. Each .mdb is kept as an SQLite file.
' A recordset holds a copy of its rows; on a single table it also holds each row's rowid (a hidden
' last column) and writes Edit/AddNew/Delete through to that table.

Namespace DAO

    ''' <summary>
    ''' Load copies every row of a query at once. When a base table is given, Load also keeps that
    ''' table's rowid as a hidden last column beyond Fields. Each Field reads and writes through its
    ''' Recordset by position. GetValue looks in the AddNew/Edit buffer before the current row,
    ''' while SetValue only fills the buffer. Update sends the buffer as one INSERT, or as one
    ''' UPDATE keyed by rowid, and then re-reads that row through the select list. Unlike a DAO
    ''' dynaset or snapshot, RecordCount gives the full count right after opening, without MoveLast.
    ''' </summary>
    Public Class Recordset
        Private Enum EditMode
            None
            Edit
            AddNew
        End Enum

        Private ReadOnly _db As Database
        Private ReadOnly _base As String          ' table written to, Nothing when read-only
        Private ReadOnly _selectList As String    ' re-reads one row after a write
        Private ReadOnly _fields As New Fields()
        Private _rows As New List(Of Object())
        Private _pos As Integer
        Private _eof As Boolean
        Private _deleted As Boolean
        Private _mode As EditMode
        Private ReadOnly _buffer As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Private _columns As List(Of String())
        Private _autoKey As String
        Private _autoValue As Integer

        Friend Sub New(db As Database, baseTable As String, selectList As String)
            _db = db
            _base = baseTable
            _selectList = selectList
        End Sub

        Friend Sub Load(sql As String, params As Dictionary(Of String, Object))
            Using cmd = _db.Command(sql, params), r = cmd.ExecuteReader()
                For i = 0 To r.FieldCount - 1 - If(_base Is Nothing, 0, 1)
                    _fields.Append(New Field(r.GetName(i), Me, i))
                Next
                While r.Read()
                    Dim row(r.FieldCount - 1) As Object
                    For i = 0 To r.FieldCount - 1
                        row(i) = r.GetValue(i)
                        ' Jet Long is Int32: SQLite integers come back as Int64.
                        If TypeOf row(i) Is Long AndAlso CLng(row(i)) >= Integer.MinValue AndAlso CLng(row(i)) <= Integer.MaxValue Then row(i) = CInt(row(i))
                    Next
                    _rows.Add(row)
                End While
            End Using
            _eof = _rows.Count = 0
        End Sub

        Public ReadOnly Property Fields As Fields
            Get
                CheckOpen()
                Return _fields
            End Get
        End Property

        ''' <summary>rs!name reads or writes the field's value.</summary>
        Default Public Property Item(Name As String) As Object
            Get
                Return Fields(Name).Value
            End Get
            Set(value As Object)
                Fields(Name).Value = value
            End Set
        End Property

        Public ReadOnly Property EOF As Boolean
            Get
                CheckOpen()
                Return _eof
            End Get
        End Property

        Public ReadOnly Property RecordCount As Integer
            Get
                CheckOpen()
                Return _rows.Count
            End Get
        End Property

        Public Sub MoveNext()
            If EOF Then Fail(3021, "No current record.")
            _mode = EditMode.None
            If _deleted Then _deleted = False Else _pos += 1
            _eof = _pos >= _rows.Count
        End Sub

        Public Sub MoveFirst()
            MoveTo(0)
        End Sub

        Public Sub MoveLast()
            MoveTo(RecordCount - 1)
        End Sub

        Private Sub MoveTo(pos As Integer)
            If RecordCount = 0 Then Fail(3021, "No current record.")
            _mode = EditMode.None
            _pos = pos
            _eof = False
            _deleted = False
        End Sub

        Public Sub AddNew()
            CheckWritable()
            _buffer.Clear()
            _mode = EditMode.AddNew
            ' An autonumber (INTEGER PRIMARY KEY) can be read before Update: the value SQLite will give.
            _autoKey = Nothing
            Dim key = Columns().FindAll(Function(c) c(2) <> "0")
            If key.Count = 1 AndAlso key(0)(1).ToUpperInvariant() = "INTEGER" Then
                Dim n = _db.Scalar("SELECT max(rowid) FROM " & JetSql.Quote(_base))
                Dim last = If(IsDBNull(n), 0L, CLng(n))
                If _db.ObjectType("sqlite_sequence") = "table" Then
                    Dim seq = _db.Scalar("SELECT seq FROM sqlite_sequence WHERE name = @n", New Dictionary(Of String, Object) From {{"n", _base}})
                    If seq IsNot Nothing AndAlso Not IsDBNull(seq) Then last = Math.Max(last, CLng(seq))
                End If
                _autoKey = key(0)(0)
                _autoValue = CInt(last + 1)
            End If
        End Sub

        Public Sub Edit()
            CheckWritable()
            CheckCurrent()
            _buffer.Clear()
            _mode = EditMode.Edit
        End Sub

        ''' <summary>Writes the AddNew/Edit buffer to the table. Arguments as DAO's (dbUpdateRegular, Force).</summary>
        Public Sub Update(Optional UpdateType As Integer = UpdateTypeEnum.dbUpdateRegular, Optional Force As Boolean = False)
            If _mode = EditMode.None Then Fail(3020, "Update or CancelUpdate without AddNew or Edit.")
            Dim names As New List(Of String), values As New Dictionary(Of String, Object)
            For Each kv In _buffer
                Dim col = Columns().Find(Function(c) String.Equals(c(0), kv.Key, StringComparison.OrdinalIgnoreCase))
                values("p" & names.Count) = ToDb(kv.Value, If(col Is Nothing, "", col(1)))
                names.Add(JetSql.Quote(If(col Is Nothing, kv.Key, col(0))))
            Next
            Dim adding = _mode = EditMode.AddNew
            Dim rowid As Object
            If adding Then
                Dim sql = "INSERT INTO " & JetSql.Quote(_base) & " DEFAULT VALUES"
                If names.Count > 0 Then sql = "INSERT INTO " & JetSql.Quote(_base) & " (" & String.Join(", ", names) & ") VALUES (@" & String.Join(", @", values.Keys) & ")"
                Using cmd = _db.Command(sql, values)
                    cmd.ExecuteNonQuery()
                End Using
                rowid = _db.Scalar("SELECT last_insert_rowid()")
            Else
                rowid = _rows(_pos)(_fields.Count)
                If names.Count > 0 Then
                    values("rid") = rowid
                    Dim sets = names.ConvertAll(Function(n) n & " = @p" & names.IndexOf(n))
                    Using cmd = _db.Command("UPDATE " & JetSql.Quote(_base) & " SET " & String.Join(", ", sets) & " WHERE rowid = @rid", values)
                        cmd.ExecuteNonQuery()
                    End Using
                End If
            End If
            _mode = EditMode.None
            _buffer.Clear()
            ' Re-read the written row so defaults and stored types show.
            Dim again As New Recordset(_db, _base, _selectList)
            again.Load("SELECT " & _selectList & ", " & JetSql.Quote(_base) & ".rowid FROM " & JetSql.Quote(_base) &
                       " WHERE " & JetSql.Quote(_base) & ".rowid = @rid", New Dictionary(Of String, Object) From {{"rid", rowid}})
            If again._rows.Count = 0 Then Return
            If adding Then
                _rows.Add(again._rows(0))   ' shown at the end; the current record stays
            Else
                _rows(_pos) = again._rows(0)
            End If
        End Sub

        Public Sub Delete()
            CheckWritable()
            CheckCurrent()
            Using cmd = _db.Command("DELETE FROM " & JetSql.Quote(_base) & " WHERE rowid = @rid",
                                    New Dictionary(Of String, Object) From {{"rid", _rows(_pos)(_fields.Count)}})
                cmd.ExecuteNonQuery()
            End Using
            _rows.RemoveAt(_pos)
            _deleted = True
            _mode = EditMode.None
        End Sub

        Public Sub Close()
            _rows = Nothing
        End Sub

        ''' <summary>A field's value: the edit buffer first, then the current row.</summary>
        Friend Function GetValue(index As Integer) As Object
            Dim name = _fields(index).Name
            If _mode <> EditMode.None AndAlso _buffer.ContainsKey(name) Then Return _buffer(name)
            If _mode = EditMode.AddNew Then Return If(String.Equals(name, _autoKey, StringComparison.OrdinalIgnoreCase), CObj(_autoValue), DBNull.Value)
            CheckCurrent()
            Return _rows(_pos)(index)
        End Function

        Friend Sub SetValue(index As Integer, value As Object)
            CheckOpen()
            If _mode = EditMode.None Then Fail(3020, "Update or CancelUpdate without AddNew or Edit.")
            Dim name = _fields(index).Name
            Dim col = Columns().Find(Function(c) String.Equals(c(0), name, StringComparison.OrdinalIgnoreCase))
            ' A string that is no number cannot go into a numeric field.
            If TypeOf value Is String AndAlso col IsNot Nothing AndAlso Not IsNumeric(value) AndAlso
               {"INTEGER", "SMALLINT", "DOUBLE"}.Contains(col(1).ToUpperInvariant()) Then Fail(3421, "Data type conversion error.")
            _buffer(name) = If(value Is Nothing, DBNull.Value, value)
        End Sub

        ''' <summary>A VB value as stored: Nothing is NULL, Booleans 1/0, dates as CStr (yyyy/MM/dd in ja-JP).</summary>
        Friend Shared Function ToDb(value As Object, sqlType As String) As Object
            If value Is Nothing OrElse IsDBNull(value) Then Return DBNull.Value
            Dim t = sqlType.ToUpperInvariant()
            If t = "BIT" OrElse TypeOf value Is Boolean Then Return If(CBool(value), 1, 0)
            If TypeOf value Is Date Then Return CStr(value)
            ' Jet converts (and rounds) into numeric fields: "12" -> 12, 2.6 -> 3.
            If (t = "INTEGER" OrElse t = "SMALLINT") AndAlso (TypeOf value Is String OrElse TypeOf value Is Double OrElse
                TypeOf value Is Single OrElse TypeOf value Is Decimal) Then Return CLng(value)
            If t = "DOUBLE" AndAlso TypeOf value Is String Then Return CDbl(value)
            Return value
        End Function

        Private Function Columns() As List(Of String())
            If _columns Is Nothing Then _columns = _db.Columns(_base)
            Return _columns
        End Function

        Private Sub CheckOpen()
            If _rows Is Nothing Then Fail(3420, "Object invalid or no longer set.")
        End Sub

        Private Sub CheckCurrent()
            If EOF OrElse _deleted Then Fail(3021, "No current record.")
        End Sub

        Private Sub CheckWritable()
            CheckOpen()
            If _base Is Nothing Then Fail(3027, "Cannot update. Database or object is read-only.")
        End Sub
    End Class

    Public Class Fields
        Private ReadOnly _list As New List(Of Field)

        Public Sub Append([Object] As Field)
            _list.Add([Object])
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property

        ''' <summary>A field by name (any case) or by position.</summary>
        Default Public ReadOnly Property Item(Index As Object) As Field
            Get
                Dim f As Field = Nothing
                If TypeOf Index Is String Then
                    f = _list.Find(Function(x) String.Equals(x.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
                ElseIf CInt(Index) >= 0 AndAlso CInt(Index) < _list.Count Then
                    f = _list(CInt(Index))
                End If
                If f Is Nothing Then Fail(3265, "Item not found in this collection.")
                Return f
            End Get
        End Property
    End Class

    Public Class Field
        Private ReadOnly _name As String
        Private ReadOnly _rs As Recordset
        Private ReadOnly _index As Integer
        Friend ReadOnly SqlType As String

        Friend Sub New(name As String, rs As Recordset, index As Integer)
            _name = name
            _rs = rs
            _index = index
        End Sub

        Friend Sub New(name As String, sqlType As String)
            _name = name
            Me.SqlType = sqlType
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return _name
            End Get
        End Property

        Public Property Value As Object
            Get
                Return _rs.GetValue(_index)
            End Get
            Set(v As Object)
                _rs.SetValue(_index, v)
            End Set
        End Property
    End Class

End Namespace
