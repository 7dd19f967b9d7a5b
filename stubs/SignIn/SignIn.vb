' Stand-in for the product's sign-in and for the password list that opens the check-out popup, which
' are not part of this project: signs in the user named in the query string, puts the record's values
' into the session under the names that the popup reads, and shows the popup inside a plain shell page
' that plays the shell frames, hands the popup the record's PasswordID and whether the edit page opens
' in a popup (ShowPopupInsteadOfRedirecting=True) or in its place, and shows what the popup hands them.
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
        Dim ScriptValue = Function(Name As String) HttpUtility.HtmlAttributeEncode(HttpUtility.JavaScriptStringEncode(Context.Request.QueryString(Name)))
        Context.Response.ContentType = "text/html"
        Context.Response.Write("<!DOCTYPE html>
<html>
<head><title>Passwords</title></head>
<body>
<iframe name=""shell_frame"" style=""display: none;""></iframe>
<ul id=""calls""></ul>
<script type=""text/javascript"">
    function show(text) {
        var item = document.createElement('li');
        item.textContent = text;
        document.getElementById('calls').appendChild(item);
    }
    window.ShowServerSideError = function (title, text) { show('ShowServerSideError: ' + title + ': ' + text); };
    window.RefreshParentGridCallBack = function (arg) { show('RefreshParentGridCallBack: ' + arg); };
    frames['shell_frame'].SendPasswordDetailsAJAXCallBack = function (url) { show('SendPasswordDetailsAJAXCallBack: ' + url); };
    frames['shell_frame'].refreshPasswordsGrid = function (arg) { show('refreshPasswordsGrid: ' + arg); };
</script>
<iframe id=""popup"" src=""/passwords/shared/checkout.aspx"" style=""width: 640px; height: 320px;""
    onload=""this.contentWindow.selectedPasswordIDCheckedOut = '" & ScriptValue("PasswordID") & "';" &
            " this.contentWindow.showPopupInsteadOfRedirecting = '" & ScriptValue("ShowPopupInsteadOfRedirecting") & "';""></iframe>
</body>
</html>")
    End Sub
End Class
