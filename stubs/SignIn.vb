' Stand-in for the larger program's sign-in and list pages: sets the session values that they set
' before a user reaches the password page.
Imports System.Configuration
Imports System.Web

Public Class SignIn
    Implements IHttpModule

    Public Sub Init(application As HttpApplication) Implements IHttpModule.Init
        AddHandler application.PostAcquireRequestState, AddressOf SignInSession
    End Sub

    Private Sub SignInSession(sender As Object, e As EventArgs)
        Dim session = HttpContext.Current.Session
        If session Is Nothing Then Return

        If session("UserID") Is Nothing Then
            Dim settings = ConfigurationManager.AppSettings
            session("UserID") = settings("SignInUserID")
            session("FirstName") = settings("SignInFirstName")
            session("Surname") = settings("SignInSurname")
            session("LoginFailureCount") = 0
            session("BruteForceAttempts") = 3
            session("DialogLogoFileName") = settings("DialogLogoFileName")
        End If

        Dim listID = HttpContext.Current.Request.QueryString("PasswordListID")
        If listID IsNot Nothing Then session("PasswordListID") = listID
    End Sub

    Public Sub Dispose() Implements IHttpModule.Dispose
    End Sub
End Class
