Namespace Passwordstate

    Public Class Common

        ' Sends a request without a signed-in user to the sign-in page, which brings the user back to Path.
        Public Shared Sub QuerySessionStatus(ByVal Path As String)
            Dim Context As HttpContext = HttpContext.Current
            If Context.Session("UserID") Is Nothing Then
                Context.Response.Redirect(ConfigurationManager.AppSettings("SignInURL") & "?ReturnUrl=" & HttpUtility.UrlEncode(Path), True)
            End If
        End Sub

        ' The site's styling, as a style block for a page's head.
        Public Shared Function ReturnCSSStyling() As String
            Return "<style type=""text/css"">" & ConfigurationManager.AppSettings("CSSStyling") & "</style>"
        End Function

    End Class

End Namespace
