' Code-behind for a page that asks for a Password List's own password before its passwords can be
' viewed. On first load it fills the title and icon from the list in the session and sends the
' user to the brute-force page once their failure count reaches the session limit. Logging on
' checks the password and records the result under a session key built from the list ID, which the
' click handler then reads to decide whether to redirect. A timer clears the red status message
' after a set number of ticks.
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Data
Imports System.Drawing

Partial Class passwords_auth_password
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Shared, so one count is kept for the whole application rather than one per page or session.
    ''' </summary>
    Public Shared Counter As Integer = 0

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Setup runs only on the first request, so postbacks keep the user's status text.
        If Not Page.IsPostBack Then
            Passwordstate.Common.QuerySessionStatus(Page.Request.Url.AbsolutePath)
            litHead.Text = System.Environment.NewLine & Passwordstate.Common.ReturnCSSStyling()

            DescriptionLabel.Text = "Please authenticate to gain access to this Password List."

            QueryPasswordListOptions()

            If Session("DialogLogoFileName").ToString <> "" Then
                Logo.Attributes("src") = "/images/logos/" & Session("DialogLogoFileName").ToString
            End If

            ' With BruteForceAttempts at 3, a user already at 3 failures never sees the form.
            If Session("LoginFailureCount") >= Session("BruteForceAttempts") Then
                HttpContext.Current.Response.Redirect("/passwords/auth/bruteforce.aspx", True)
            End If

        End If
    End Sub

    Sub QueryPasswordListOptions()
        ' If several rows come back, the last row sets the title and icon. If none come back, both
        ' keep their markup defaults.
        Dim _dtPasswordList As DataTable = Passwordstate.PasswordList.QueryPasswordListAccess({CStr(Session("PasswordListID"))})

        If _dtPasswordList.Rows.Count = 0 Then
        Else
            For Each _drPasswordList As DataRow In _dtPasswordList.Rows
                TitleLabel.Text = HttpUtility.HtmlEncode(_drPasswordList("PasswordList").ToString)

                If _drPasswordList("ImageFileName").ToString <> "" Then
                    TitleImage.ImageUrl = "~/images/lookupimages/" & _drPasswordList("ImageFileName").ToString
                Else
                    TitleImage.ImageUrl = "~/images/bullet_key.png"
                End If
            Next
        End If

        _dtPasswordList.Dispose()
    End Sub

    Protected Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The timer starts after a blank or wrong password. On the sixth tick the message is reset
        ' and the count returns to 0.
        If Threading.Interlocked.Increment(Counter) = 6 Then
            StatusLabel.Text = "Status: Awaiting Login"
            StatusLabel.ForeColor = Color.FromArgb(119, 119, 119)

            Timer1.Enabled = False
            Counter = 0

            Password.Focus()
        End If
    End Sub

    Protected Sub LogonButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LogonButton.Click
        AuthenticatePasswordList()

        ' The flag is read under the same list-specific key that AuthenticatePasswordList just
        ' wrote.
        If Session.Item("PasswordListAuthenticated_" & Session("PasswordListID")) = True Then
            Response.Redirect("/passwords/shared/viewpasswords.aspx?" & Request.QueryString.ToString)
        End If
    End Sub

    Public Sub AuthenticatePasswordList()
        ' The limit is checked again here because a postback skips the check in Page_Load.
        If Session("LoginFailureCount") >= Session("BruteForceAttempts") Then
            HttpContext.Current.Response.Redirect("/passwords/auth/bruteforce.aspx", True)
        End If

        ' A blank password returns early, so it is not counted as a failure and is not audited.
        If Password.Text = "" Then
            StatusLabel.Text = "Status: Password cannot be blank."
            StatusLabel.ForeColor = Color.Red
            Timer1.Enabled = True
            Exit Sub
        End If

        If Passwordstate.Authenticate.AuthenticatePasswordListPassword(CStr(Session("PasswordListID")), Password.Text) Then
            Session.Item("PasswordListAuthenticated_" & Session("PasswordListID")) = True
            ' A success resets the failure count, so later mistakes start counting from zero.
            Session("LoginFailureCount") = 0

            Passwordstate.Audit.AddAuditing("Password List Authentication", Session("FirstName") & " " & Session("Surname") & " (" & Session("UserID") & ") successfully authenticated (Separate Password Authentication) to the Password List called '" & TitleLabel.Text & "'.", CInt(Session("PasswordListID")), 0)
        Else
            StatusLabel.Text = "Status: Incorrect Password"
            StatusLabel.ForeColor = Color.Red
            Timer1.Enabled = True

            Session.Item("PasswordListAuthenticated_" & Session("PasswordListID")) = False
            Passwordstate.Audit.AddAuditing("Password List Authentication", HttpContext.Current.Session("FirstName") & " " & HttpContext.Current.Session("Surname") & " (" & HttpContext.Current.Session("UserID") & ") failed to authenticate (Separate Password Authentication) to the Password List called '" & TitleLabel.Text & "'.", CInt(Session("PasswordListID")), 0)

            ' With a limit of 3 and 2 earlier failures, this makes 3, and the check below
            ' redirects at once.
            HttpContext.Current.Session.Item("LoginFailureCount") += 1

            If Session("LoginFailureCount") >= Session("BruteForceAttempts") Then
                HttpContext.Current.Response.Redirect("/passwords/auth/bruteforce.aspx", True)
            End If
        End If
    End Sub

End Class
