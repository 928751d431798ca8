Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports Microsoft.Data.Sqlite
Imports Xunit

' Drives the site that ./start serves, as a browser does. One class, since the page's tick
' counter is shared by the whole application.
Public Class PasswordPageTests
    Const Page = "http://127.0.0.1:8080/passwords/auth/password.aspx?PasswordListID="
    ''' <summary>
    ''' Redirects are not followed, so tests can read the 302 and its Location. The cookie container
    ''' carries the session cookie between Sends, so session state builds up within a test, and
    ''' xUnit's fresh instance per test gives each test a new session.
    ''' </summary>
    Private ReadOnly Client As New HttpClient(New HttpClientHandler With {.AllowAutoRedirect = False, .CookieContainer = New CookieContainer})
    Private Url As String
    Private Html As String

    ' Runs sql on the site's database with values as @p0, @p1..., returning the first value it reads.
    Shared Function Query(sql As String, ParamArray values As Object()) As Object
        Using connection As New SqliteConnection("Data Source=" & AppContext.BaseDirectory & "../../../../src/App_Data/Security.db"), command = connection.CreateCommand()
            connection.Open()
            command.CommandText = sql
            For i = 0 To values.Length - 1
                command.Parameters.AddWithValue("@p" & i, values(i))
            Next
            Return command.ExecuteScalar()
        End Using
    End Function

    ' Adds a list whose password is "secret" and points Url at it.
    Function AddList(name As String) As Long
        ' RETURNING hands back the new row's ID, so each test works on a list of its own.
        Dim id As Long = Query("INSERT INTO PasswordLists (PasswordList, PasswordHash) VALUES (@p0, '2bb80d537b1da3e38bd30361aa855686bde0eacd7162fef6a25fe97bf527a25b') RETURNING PasswordListID", name)
        Url = Page & id
        Return id
    End Function

    ' Counts the list's Auditing rows whose description holds the word outcome.
    Shared Function Audits(id As Long, outcome As String) As Long
        ' The spaces around outcome make it match only as a whole word inside the description,
        ' e.g. "failed" in "... failed ...", not at either end.
        Return Query("SELECT COUNT(*) FROM Auditing WHERE PasswordListID = @p0 AND Description LIKE @p1", id, "% " & outcome & " %")
    End Function

    ' Opens Url, or posts the page's form back to it with target as __EVENTTARGET.
    Function Send(Optional target As String = Nothing, Optional password As String = "") As HttpResponseMessage
        Dim response As HttpResponseMessage
        If target Is Nothing Then
            response = Client.GetAsync(Url).Result
        Else
            ' Scrapes every hidden input, such as the view state, from the last page, so a
            ' postback needs a prior Send. The pattern depends on the attributes coming in the
            ' order type, name, id, value.
            Dim fields = Regex.Matches(Html, "type=""hidden"" name=""(\w+)"" id=""\w+"" value=""([^""]*)""").ToDictionary(Function(m) m.Groups(1).Value, Function(m) m.Groups(2).Value)
            fields("__EVENTTARGET") = target
            fields("Password") = password
            response = Client.PostAsync(Url, New FormUrlEncodedContent(fields)).Result
        End If
        Html = response.Content.ReadAsStringAsync().Result
        Return response
    End Function

    <Fact>
    Sub OpensPage()
        AddList("R&D <Keys>")
        Send()
        ' The name's &, < and > appear encoded, showing the title is HTML-encoded.
        Assert.Contains(">R&amp;D &lt;Keys&gt;</span>", Html)
        Assert.Contains("Please authenticate to gain access to this Password List.", Html)
        Assert.Contains("images/bullet_key.png", Html)
        Assert.Contains("Status: Awaiting Login", Html)

        Url = Page & "unknown"
        Send()
        ' An ID naming no list still renders the page, with an empty title.
        Assert.Contains("<span id=""TitleLabel""></span>", Html)
        Assert.Contains("images/bullet_key.png", Html)
    End Sub

    <Fact>
    Sub Authenticates()
        Dim id = AddList("Authenticate")
        Send()
        Send("LogonButton", "")
        Assert.Contains("Status: Password cannot be blank.", Html)
        ' A blank password is refused without an audit row; only a wrong one is audited as failed.
        Assert.Equal(0, Audits(id, "failed"))

        Send("LogonButton", "wrong")
        Assert.Contains("Status: Incorrect Password", Html)
        Assert.Equal(1, Audits(id, "failed"))

        Dim response = Send("LogonButton", "secret")
        Assert.Equal(HttpStatusCode.Found, response.StatusCode)
        Assert.Equal("/passwords/shared/viewpasswords.aspx?PasswordListID=" & id, response.Headers.Location.ToString)
        Assert.Equal(1, Audits(id, "successfully"))
    End Sub

    <Fact>
    Sub LocksOut()
        AddList("Lock out")
        Send()
        Send("LogonButton", "wrong")
        Send("LogonButton", "wrong")
        ' Keeps the form from before the lockout so the right password can be replayed after it.
        Dim form = Html
        Dim response = Send("LogonButton", "wrong")
        Assert.Equal("/passwords/auth/bruteforce.aspx", response.Headers.Location.ToString)
        Html = form
        ' Even the right password, and then a plain GET, now redirect, since the lockout is held
        ' for this session.
        Assert.Equal("/passwords/auth/bruteforce.aspx", Send("LogonButton", "secret").Headers.Location.ToString)
        Assert.Equal("/passwords/auth/bruteforce.aspx", Send().Headers.Location.ToString)
    End Sub

    <Fact>
    Sub ResetsStatus()
        AddList("Reset")
        Send()
        Send("LogonButton", "wrong")
        ' Five timer postbacks leave the error showing; the sixth tick resets the status.
        For tick = 1 To 5
            Send("Timer1")
            Assert.Contains("Status: Incorrect Password", Html)
        Next
        Send("Timer1")
        Assert.Contains("Status: Awaiting Login", Html)
    End Sub
End Class
