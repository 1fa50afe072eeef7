' Wraps System.Data.SQLite calls so that failures come back as False or Nothing instead of
' exceptions. A caller creates a connection, opens it, runs statements through ExecuteSQL and
' closes it, passing the same caller-owned connection to each call.
Imports System.Data.SQLite

Module SubSQLite

    Function CreateDatabase(ByVal dbName As String) As SQLiteConnection
        Try
            Return New SQLiteConnection("Data Source=" & dbName)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Function OpenDatabase(ByRef con As SQLiteConnection) As Boolean
        Try
            con.Open()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Function CloseDatabase(ByRef con As SQLiteConnection) As Boolean
        Try
            con.Close()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Function ExecuteSQL(ByRef con As SQLiteConnection, ByRef sql As String) As Boolean
        Try
            Using command As SQLiteCommand = con.CreateCommand
                command.CommandText = sql
                command.ExecuteNonQuery()
                Return True
            End Using
        Catch ex As Exception
            ' Only ExecuteSQL reports the error text, writing it to the console.
            Console.WriteLine(ex.Message)
            Return False
        End Try
    End Function

End Module
