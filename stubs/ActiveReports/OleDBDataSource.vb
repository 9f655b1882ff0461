' Stands in for DataDynamics ActiveReports 3's OleDBDataSource. It reads the file named by the
' connection string's "Data Source=" through the DAO stand-in (the same SQLite store).
Namespace DataDynamics.ActiveReports.DataSources

    Public Class OleDBDataSource
        Public Property ConnectionString As String = ""
        Public Property SQL As String = ""

        Friend Function ReadRows() As List(Of Dictionary(Of String, Object))
            Const key As String = "Data Source="
            Dim s = ConnectionString.IndexOf(key, StringComparison.OrdinalIgnoreCase) + key.Length
            Dim e = ConnectionString.IndexOf(";", s)
            Dim path = If(e < 0, ConnectionString.Substring(s), ConnectionString.Substring(s, e - s))
            Dim db As DAO.Database = New DAO.DBEngineClass().OpenDatabase(path)
            Dim rs As DAO.Recordset = db.OpenRecordset(SQL)
            Dim rows As New List(Of Dictionary(Of String, Object))
            Do Until rs.EOF
                Dim row As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
                For i = 0 To rs.Fields.Count - 1
                    row(rs.Fields(i).Name) = rs.Fields(i).Value
                Next
                rows.Add(row)
                rs.MoveNext()
            Loop
            rs.Close()
            Return rows
        End Function
    End Class

End Namespace
