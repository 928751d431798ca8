Namespace Passwordstate
    Public Class Audit
        ''' <summary>Adds one Auditing row; the schema stamps it with the current time.</summary>
        Public Shared Sub AddAuditing(ActivityType As String, Description As String, PasswordListID As Integer, PasswordID As Integer)
            ' Each call opens and disposes its own connection, so the row is committed by itself,
            ' outside any transaction a caller holds elsewhere.
            Using connection = Database.Open(), command As New SqliteCommand("INSERT INTO Auditing (ActivityType, Description, PasswordListID, PasswordID) VALUES (@type, @description, @list, @password)", connection)
                ' Bound parameters keep quotes in a description as stored text rather than SQL.
                command.Parameters.AddWithValue("@type", ActivityType)
                command.Parameters.AddWithValue("@description", Description)
                command.Parameters.AddWithValue("@list", PasswordListID)
                command.Parameters.AddWithValue("@password", PasswordID)
                command.ExecuteNonQuery()
            End Using
        End Sub
    End Class
End Namespace
