' Stands in for Microsoft DAO 3.6 (Jet): turns the Jet SQL the program uses into SQLite SQL.
' Each .mdb is kept as an SQLite file.

Namespace DAO

    Friend Class JetSql
        ''' <summary>Names declared in a leading PARAMETERS clause; bound as @name.</summary>
        Friend ReadOnly Params As New List(Of String)
        ''' <summary>The one table a plain SELECT reads (no join), else Nothing.</summary>
        Friend BaseTable As String
        Private ReadOnly tokens As New List(Of String)
        Private selectAt As Integer = -1
        Private fromAt As Integer = -1

        Friend Sub New(jet As String)
            Dim src = Tokenize(jet)
            Dim i = 0
            Dim first = FirstSig(src)
            If first >= 0 AndAlso Eq(src(first), "PARAMETERS") Then
                ' PARAMETERS name type [, name type]... ; -- keep the names, drop the clause.
                Dim depth = 0, wantName = True
                i = first + 1
                While i < src.Count
                    Dim x = src(i)
                    i += 1
                    If x = ";" AndAlso depth = 0 Then Exit While
                    If x = "(" Then
                        depth += 1
                    ElseIf x = ")" Then
                        depth -= 1
                    ElseIf x = "," AndAlso depth = 0 Then
                        wantName = True
                    ElseIf wantName AndAlso Not IsBlank(x) Then
                        Params.Add(If(x.StartsWith("["), x.Substring(1, x.Length - 2), x))
                        wantName = False
                    End If
                End While
            End If
            For i = i To src.Count - 1
                tokens.Add(Map(src, i))
            Next

            Dim s = FirstSig(tokens)
            If s < 0 Then Return
            If Eq(tokens(s), "DELETE") Then
                ' DELETE * FROM t / DELETE t.* FROM(t) / DELETE t.col FROM(t) -> DELETE FROM t
                Dim f = TopFrom(s)
                For k = s + 1 To f - 1
                    tokens(k) = " "
                Next
            End If
            For k = 0 To tokens.Count - 1
                ' FROM(t) -> FROM t
                If Eq(tokens(k), "FROM") Then
                    Dim a = NextSig(tokens, k), b = NextSig(tokens, a), c = NextSig(tokens, b)
                    If c > 0 AndAlso tokens(a) = "(" AndAlso IsName(tokens(b)) AndAlso tokens(c) = ")" Then
                        tokens(a) = " "
                        tokens(c) = " "
                    End If
                End If
            Next
            If Eq(tokens(s), "SELECT") Then
                selectAt = s
                fromAt = TopFrom(s)
                Dim a = NextSig(tokens, fromAt), b = NextSig(tokens, a)
                If a > 0 AndAlso IsName(tokens(a)) AndAlso (b < 0 OrElse tokens(b) = ";" OrElse Eq(tokens(b), "WHERE") OrElse Eq(tokens(b), "ORDER")) Then
                    BaseTable = If(tokens(a).StartsWith(""""), tokens(a).Substring(1, tokens(a).Length - 2).Replace("""""", """"), tokens(a))
                End If
            End If
        End Sub

        ''' <summary>The SQLite text.</summary>
        Friend ReadOnly Property Sql As String
            Get
                Return String.Concat(tokens)
            End Get
        End Property

        ''' <summary>The text between SELECT and FROM.</summary>
        Friend ReadOnly Property SelectList As String
            Get
                Return String.Concat(tokens.GetRange(selectAt + 1, fromAt - selectAt - 1))
            End Get
        End Property

        ''' <summary>The SELECT with the base table's rowid added as a last column.</summary>
        Friend ReadOnly Property SqlWithRowid As String
            Get
                Return String.Concat(tokens.GetRange(0, fromAt)) & ", " & Quote(BaseTable) & ".rowid " & String.Concat(tokens.GetRange(fromAt, tokens.Count - fromAt))
            End Get
        End Property

        ''' <summary>True when the text is a statement rather than a table or query name.</summary>
        Friend Shared Function IsSql(text As String) As Boolean
            Dim src = Tokenize(text)
            Dim s = FirstSig(src)
            Return s >= 0 AndAlso (Eq(src(s), "SELECT") OrElse Eq(src(s), "PARAMETERS"))
        End Function

        Friend Shared Function Quote(name As String) As String
            Return """" & name.Replace("""", """""") & """"
        End Function

        Private Function Map(src As List(Of String), i As Integer) As String
            Dim x = src(i)
            If x.StartsWith("""") AndAlso x.Length > 1 Then
                Return "'" & x.Substring(1, x.Length - 2).Replace("""""", """").Replace("'", "''") & "'"
            ElseIf x.StartsWith("[") Then
                Dim inner = x.Substring(1, x.Length - 2)
                Return If(IsParam(inner), "@" & inner, Quote(inner))
            ElseIf x = "!" Then
                Return "."
            ElseIf x = "&" Then
                ' Jet's & treats Null as an empty string, so "a" & Null gives "a". SQLite's ||
                ' gives NULL when either side is NULL, so such a concatenation yields NULL here.
                Return "||"
            ElseIf Eq(x, "True") Then
                ' Jet's True is -1, so a comparison against a stored -1, or arithmetic on True,
                ' gives a different result here, where True becomes 1.
                Return "1"
            ElseIf Eq(x, "False") Then
                Return "0"
            ElseIf Eq(x, "Mid") AndAlso NextSig(src, i) > 0 AndAlso src(NextSig(src, i)) = "(" Then
                Return "substr"
            ElseIf IsParam(x) Then
                Return "@" & x
            End If
            Return x
        End Function

        Private Function IsParam(x As String) As Boolean
            Return Params.Exists(Function(p) Eq(p, x))
        End Function

        ''' <summary>Index of the FROM at parenthesis depth 0 after position s.</summary>
        Private Function TopFrom(s As Integer) As Integer
            Dim depth = 0
            For k = s + 1 To tokens.Count - 1
                If tokens(k) = "(" Then depth += 1
                If tokens(k) = ")" Then depth -= 1
                If depth = 0 AndAlso Eq(tokens(k), "FROM") Then Return k
            Next
            Return tokens.Count
        End Function

        Private Shared Function Tokenize(s As String) As List(Of String)
            Dim list As New List(Of String)
            Dim i = 0
            While i < s.Length
                Dim c = s(i), j = i + 1
                If Char.IsWhiteSpace(c) Then
                    While j < s.Length AndAlso Char.IsWhiteSpace(s(j))
                        j += 1
                    End While
                ElseIf c = "'"c OrElse c = """"c Then
                    Do
                        While j < s.Length AndAlso s(j) <> c
                            j += 1
                        End While
                        j += 1
                        If j < s.Length AndAlso s(j) = c Then j += 1 Else Exit Do
                    Loop
                ElseIf c = "["c Then
                    j = s.IndexOf("]"c, i) + 1
                    If j = 0 Then j = s.Length
                ElseIf IsWordChar(c) Then
                    While j < s.Length AndAlso IsWordChar(s(j))
                        j += 1
                    End While
                ElseIf (c = "<"c OrElse c = ">"c) AndAlso j < s.Length AndAlso (s(j) = "="c OrElse s(j) = ">"c) Then
                    j += 1
                End If
                j = Math.Min(j, s.Length)
                list.Add(s.Substring(i, j - i))
                i = j
            End While
            Return list
        End Function

        Private Shared Function IsWordChar(c As Char) As Boolean
            Return Char.IsLetterOrDigit(c) OrElse c = "_"c
        End Function

        Private Shared Function IsName(x As String) As Boolean
            Return x.StartsWith("""") OrElse IsWordChar(x(0))
        End Function

        Private Shared Function IsBlank(x As String) As Boolean
            Return String.IsNullOrWhiteSpace(x)
        End Function

        Private Shared Function FirstSig(list As List(Of String)) As Integer
            If list.Count > 0 AndAlso Not IsBlank(list(0)) Then Return 0
            Return NextSig(list, 0)
        End Function

        ''' <summary>Index of the next non-blank token after i, or -1 (also when i is -1).</summary>
        Private Shared Function NextSig(list As List(Of String), i As Integer) As Integer
            If i < 0 Then Return -1
            For k = i + 1 To list.Count - 1
                If Not IsBlank(list(k)) Then Return k
            Next
            Return -1
        End Function

        Private Shared Function Eq(a As String, b As String) As Boolean
            Return String.Equals(a, b, StringComparison.OrdinalIgnoreCase)
        End Function
    End Class

End Namespace
