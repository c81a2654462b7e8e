Imports System.Configuration
Imports Mono.Data.Sqlite

Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>
    ''' The records database (SQLite): the file that the environment variable MRD_DB names, else web.config's
    ''' connection string "MRD". Parameters are handed in as name and value pairs.
    ''' </summary>
    Friend Class MRDDatabase
        ''' <summary>
        ''' Each call opens a new connection that the caller owns and must dispose. MRD_DB, when set
        ''' and non-empty, wins over web.config and is used as the file path after "Data Source=".
        ''' </summary>
        Friend Shared Function Open() As SqliteConnection
            Dim file = Environment.GetEnvironmentVariable("MRD_DB")
            Dim connection As New SqliteConnection(If(String.IsNullOrEmpty(file), ConfigurationManager.ConnectionStrings("MRD").ConnectionString, "Data Source=" & file))
            connection.Open()
            Return connection
        End Function

        ''' <summary>
        ''' Opens its own connection, fills the table through the adapter, then disposes the
        ''' connection, command and adapter before returning, so the caller gets a table that no
        ''' longer needs the database.
        ''' </summary>
        Friend Shared Function Query(ByVal sql As String, ByVal ParamArray parameters() As Object) As DataTable
            Using connection = Open(), command = NewCommand(connection, sql, parameters), adapter As New SqliteDataAdapter(command)
                Dim table As New DataTable()
                adapter.Fill(table)
                Return table
            End Using
        End Function

        ''' <summary>The records department's settings row.</summary>
        Friend Shared Function Settings() As DataRow
            ' Rows(0) throws when no settings row has ID 1, so every settings reader depends on
            ' that row existing.
            Return Query("SELECT * FROM MRD_SETTINGS WHERE ID = 1").Rows(0)
        End Function

        ''' <summary>
        ''' Runs on the caller's connection, so the statement joins any transaction the caller
        ''' opened on it; returns the count of affected rows.
        ''' </summary>
        Friend Shared Function Execute(ByVal connection As SqliteConnection, ByVal sql As String, ByVal ParamArray parameters() As Object) As Integer
            Using command = NewCommand(connection, sql, parameters)
                Return command.ExecuteNonQuery()
            End Using
        End Function

        Private Shared Function NewCommand(ByVal connection As SqliteConnection, ByVal sql As String, ByVal parameters() As Object) As SqliteCommand
            Dim command As New SqliteCommand(sql, connection)
            ' The array alternates name and value, so it must have an even length: {"@a", 1, "@b",
            ' Nothing} binds @a = 1 and @b = DBNull.Value, which SQL sees as NULL.
            For i = 0 To parameters.Length - 1 Step 2
                command.Parameters.AddWithValue(CStr(parameters(i)), If(parameters(i + 1), DBNull.Value))
            Next
            Return command
        End Function
    End Class
End Namespace
