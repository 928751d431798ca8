Namespace Passwordstate
    ''' <summary>Opens the SQLite database that Web.config's Security connection string names.</summary>
    Friend Class Database
        Shared Function Open() As SqliteConnection
            Open = New SqliteConnection(ConfigurationManager.ConnectionStrings("Security").ConnectionString)
            Open.Open()
        End Function
    End Class
End Namespace
