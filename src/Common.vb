Namespace Passwordstate
    Public Class Common
        ''' <summary>Sends a session with no signed-in user to the sign-in page, back to path after.</summary>
        Public Shared Sub QuerySessionStatus(path As String)
            If HttpContext.Current.Session("UserID") Is Nothing Then
                HttpContext.Current.Response.Redirect("/logon.aspx?ReturnUrl=" & HttpUtility.UrlEncode(path), True)
            End If
        End Sub

        ''' <summary>The style element that the page puts into its head.</summary>
        Public Shared Function ReturnCSSStyling() As String
            Return "<style type=""text/css"">body{font-family:Arial,sans-serif;font-size:13px}#ScreenOptions{margin:20px}</style>"
        End Function
    End Class
End Namespace
