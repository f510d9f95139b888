Imports System.Configuration
Imports System.IO
Imports Mono.Data.Sqlite

Namespace Passwordstate

    ''' <summary>
    ''' Runs SQL on the site's SQLite database (connection string "Storage" in web.config). Values
    ''' are passed as the parameters @p0, @p1, ... in order.
    ''' </summary>
    Friend Module Database

        Function Query(sql As String, ParamArray values() As Object) As DataTable
            Dim table As New DataTable
            Using connection As SqliteConnection = Connect(),
                  adapter As New SqliteDataAdapter(Prepare(connection, sql, values))
                adapter.Fill(table)
            End Using
            Return table
        End Function

        Sub Execute(sql As String, ParamArray values() As Object)
            Using connection As SqliteConnection = Connect()
                connection.Open()
                Prepare(connection, sql, values).ExecuteNonQuery()
            End Using
        End Sub

        Private Function Connect() As SqliteConnection
            Return New SqliteConnection(ConfigurationManager.ConnectionStrings("Storage").ConnectionString)
        End Function

        Private Function Prepare(connection As SqliteConnection, sql As String, values() As Object) As SqliteCommand
            Dim command As SqliteCommand = connection.CreateCommand()
            command.CommandText = sql
            For index As Integer = 0 To values.Length - 1
                command.Parameters.AddWithValue("@p" & index, values(index))
            Next
            Return command
        End Function

        ''' <summary>
        ''' Makes the tables from the schema file when the database holds none.
        ''' </summary>
        Sub CreateIfEmpty(schemaPath As String)
            If CLng(Query("SELECT COUNT(*) FROM sqlite_master").Rows(0)(0)) = 0 Then Execute(File.ReadAllText(schemaPath))
        End Sub

    End Module

End Namespace
