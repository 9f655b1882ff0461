' Stands in for Microsoft DAO 3.6 (Jet): the engine, the enums and DAO's errors. Each .mdb is kept as an SQLite file.

Namespace DAO

    Public Enum DataTypeEnum
        dbInteger = 3
        dbLong = 4
        dbText = 10
    End Enum

    Public Enum UpdateTypeEnum
        dbUpdateRegular = 1
    End Enum

    Public Class DBEngine
        ''' <summary>Opens the SQLite file at the path; a missing file is made from the .sql script beside it.</summary>
        Public Function OpenDatabase(Name As String) As Database
            Return New Database(Name)
        End Function
    End Class

    Public Class DBEngineClass
        Inherits DBEngine
    End Class

    Friend Module DaoError
        ''' <summary>Raises a DAO run-time error with its number and text.</summary>
        Friend Sub Fail(number As Integer, text As String)
            Err.Raise(number, "DAO", text)
        End Sub
    End Module

End Namespace
