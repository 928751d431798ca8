Namespace Passwordstate
    ''' <summary>Opens the SQLite database that Web.config's Security connection string names.</summary>
    Friend Class Database
        Shared Function Open() As SqliteConnection
            Dim connection As New SqliteConnection(ConfigurationManager.ConnectionStrings("Security").ConnectionString)
            connection.Open()
            Return connection
        End Function
    End Class
End Namespace
