Namespace Passwordstate
    Public Class Authenticate
        ''' <summary>True when the list's PasswordHash is the lowercase hex SHA-256 of the UTF-8 Password.</summary>
        Public Shared Function AuthenticatePasswordListPassword(PasswordListID As String, Password As String) As Boolean
            ' BitConverter.ToString yields dash-separated uppercase pairs, so the dashes are
            ' stripped and the result lowercased to give the 64-character lowercase hex that
            ' PasswordHash is compared against. A stored hash in any other case or format never
            ' matches.
            Dim hash = BitConverter.ToString(SHA256.Create().ComputeHash(Encoding.UTF8.GetBytes(Password))).Replace("-", "").ToLowerInvariant()
            Using connection = Database.Open(), command As New SqliteCommand("SELECT COUNT(*) FROM PasswordLists WHERE PasswordListID = @id AND PasswordHash = @hash", connection)
                command.Parameters.AddWithValue("@id", PasswordListID)
                command.Parameters.AddWithValue("@hash", hash)
                ' SQLite returns COUNT(*) as a 64-bit integer, hence CLng.
                Return CLng(command.ExecuteScalar()) > 0
            End Using
        End Function
    End Class
End Namespace
