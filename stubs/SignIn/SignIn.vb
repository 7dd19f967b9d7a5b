' Stand-in for the product's sign-in and for the password list that opens the check-out popup, which
' are not part of this project: signs in the user named in the query string, puts the record's values
' into the session under the names that the popup reads, and opens the popup.
Public Class SignIn
    Implements IHttpHandler, IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal Context As HttpContext) Implements IHttpHandler.ProcessRequest
        Context.Session.Clear()
        For Each Name As String In {"UserID", "PasswordID", "PasswordListID", "CheckInHour", "CheckInMin", "LinkID", "ProvideAccessReason"}
            Context.Session(Name) = Context.Request.QueryString(Name)
        Next
        Context.Response.Redirect("/passwords/shared/checkout.aspx")
    End Sub
End Class
