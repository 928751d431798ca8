Namespace Passwordstate
    Public Class PasswordList
        ''' <summary>A row with PasswordList and ImageFileName for each ID in ids that names a list.</summary>
        Public Shared Function QueryPasswordListAccess(ids As String()) As DataTable
            Dim table As New DataTable
            Using connection = Database.Open(), command As New SqliteCommand("SELECT PasswordList, ImageFileName FROM PasswordLists WHERE PasswordListID = @id", connection)
                For Each id In ids
                    ' One command is reused for every ID, and clearing first keeps exactly one @id
                    ' binding per query.
                    command.Parameters.Clear()
                    command.Parameters.AddWithValue("@id", id)
                    Using reader = command.ExecuteReader()
                        ' Load appends each result into one table, so unknown IDs add nothing. An
                        ' empty ids array leaves a table without even columns.
                        table.Load(reader)
                    End Using
                Next
            End Using
            Return table
        End Function
    End Class
End Namespace
