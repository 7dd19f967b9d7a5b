' Drives the check-out popup over HTTP through the site that ./run.sh starts, and reads what MariaDB holds.
Public Class CheckoutTests

    Private Const Site As String = "http://127.0.0.1:8080"
    ''' <summary>
    ''' Tests seed and read rows directly here, so each test can set a record's state before driving
    ''' the page and check afterwards what the page wrote.
    ''' </summary>
    Private Const Database As String = "Server=localhost;Database=passwords;User ID=passwords;Password=passwords"
    Private Const PagePath As String = "/passwords/shared/checkout.aspx"

    ''' <summary>
    ''' The cookie container carries the session cookie from sign-in to the page. Redirects are not
    ''' followed so the sign-in test can see the 302 and its Location.
    ''' </summary>
    Private ReadOnly Client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer(), .AllowAutoRedirect = False})

    Public Sub New()
        ' A browser's user agent, so that the page renders its scripts as for a browser.
        Client.DefaultRequestHeaders.UserAgent.ParseAdd("Mozilla/5.0 (X11; Linux x86_64) AppleWebKit/537.36 (KHTML, like Gecko) Chrome/120.0 Safari/537.36")
    End Sub

    Private Shared Function Query(ByVal Sql As String, ByVal PasswordID As Integer) As Object
        Using Connection As New MySqlConnection(Database)
            Connection.Open()
            Dim Command As New MySqlCommand(Sql, Connection)
            Command.Parameters.AddWithValue("@PasswordID", PasswordID)
            Return Command.ExecuteScalar()
        End Using
    End Function

    ' A record with no check-out and no audit rows, or one checked out until CheckInTime.
    Private Shared Sub NewRecord(ByVal PasswordID As Integer, Optional ByVal CheckInTime As String = "NULL")
        ' CheckInTime is spliced in as SQL text, so callers pass expressions. The default NULL
        ' leaves the record free; 'other' lets tests see whether alice's check-out replaced it.
        Query("DELETE FROM AuditTrail WHERE PasswordID = @PasswordID; DELETE FROM Passwords WHERE PasswordID = @PasswordID;" &
              " INSERT INTO Passwords (PasswordID, CheckedOutBy, CheckInTime) VALUES (@PasswordID, 'other', " & CheckInTime & ")", PasswordID)
    End Sub

    ''' <summary>
    ''' The sign-in handler stores these values in the session for the page to read: list 7, link 9
    ''' and 2 h 30 min, the figures the Yes test checks. The page is then fetched with the same
    ''' session cookie.
    ''' </summary>
    Private Function SignInAndOpen(ByVal PasswordID As Integer, ByVal ProvideAccessReason As String) As String
        Dim SignIn = Client.GetAsync(Site & "/stubs/signin.ashx?UserID=alice&PasswordID=" & PasswordID &
            "&PasswordListID=7&CheckInHour=2&CheckInMin=30&LinkID=9&ProvideAccessReason=" & ProvideAccessReason).Result
        Assert.Contains("<iframe id=""popup"" src=""" & PagePath & """", SignIn.Content.ReadAsStringAsync().Result)
        Return Client.GetStringAsync(Site & PagePath).Result
    End Function

    ' The Yes postback, with the hidden fields of the page it is pressed on.
    Private Function PressYes(ByVal Page As String, Optional ByVal Reason As String = Nothing) As String
        ' These two fields are what the YesButton link's __doPostBack call would post.
        Dim Fields As New Dictionary(Of String, String) From {{"__EVENTTARGET", "YesButton"}, {"__EVENTARGUMENT", ""}}
        ' The page's view state and event validation fields are copied so that the page can
        ' rebuild its controls and accept the event.
        For Each Field As Match In Regex.Matches(Page, "<input type=""hidden"" name=""(__VIEWSTATE|__EVENTVALIDATION)"" id=""\w+"" value=""([^""]*)""")
            Fields(Field.Groups(1).Value) = Field.Groups(2).Value
        Next
        ' An empty string still posts an empty Reason field, which the refusal test relies on.
        If Reason IsNot Nothing Then Fields("Reason") = Reason
        Dim Response = Client.PostAsync(Site & PagePath, New FormUrlEncodedContent(Fields)).Result
        Assert.Equal(HttpStatusCode.OK, Response.StatusCode)
        Return Response.Content.ReadAsStringAsync().Result
    End Function

    <Fact>
    Public Sub OpeningThePromptShowsItWithTheSiteStylingAndNoReasonBox()
        NewRecord(101)
        Dim Page = SignInAndOpen(101, "False")
        ' Only the head is searched, since ReturnCSSStyling's block belongs there.
        Dim Head = Page.Substring(0, Page.IndexOf("</head>"))
        Assert.Contains("<style type=""text/css"">body {", Head)
        Assert.Contains("Check Out Required", Page)
        Assert.Contains("<a id=""YesButton"" class=""stLink2"" href=""javascript:__doPostBack", Page)
        Assert.Contains("onclick=""Close_Window();""", Page)
        ' With ProvideAccessReason False, neither the reason box nor its focus script is rendered.
        Assert.DoesNotContain("ProvideAccessReasonDiv", Page)
        Assert.DoesNotContain("WebForm_AutoFocus", Page)
    End Sub

    <Fact>
    Public Sub TheReasonBoxShowsWithTheFocusWhenTheRecordAsksForAReason()
        NewRecord(102)
        Dim Page = SignInAndOpen(102, "True")
        Assert.Contains("<div id=""ProvideAccessReasonDiv"">", Page)
        Assert.Contains("WebForm_AutoFocus('Reason');", Page)
    End Sub

    <Fact>
    Public Sub ThePageLoadsItsScriptsStylesheetAndImage()
        ' Relative paths are resolved against the page's URL before each is fetched.
        Dim Resources = Regex.Matches(SignInAndOpen(107, "False"), "(?:src|href)=""([^""]+\.(?:js|css|png))""")
        Assert.Equal(4, Resources.Count)
        For Each Resource As Match In Resources
            Dim Response = Client.GetAsync(New Uri(New Uri(Site & PagePath), Resource.Groups(1).Value)).Result
            Assert.Equal(HttpStatusCode.OK, Response.StatusCode)
        Next
    End Sub

    <Fact>
    Public Sub WithoutASignedInUserThePageSendsTheBrowserToSignIn()
        ' Nothing has been signed in on this client, so QuerySessionStatus redirects; UrlEncode
        ' writes the slashes as lowercase %2f.
        Dim Response = Client.GetAsync(Site & PagePath).Result
        Assert.Equal(HttpStatusCode.Found, Response.StatusCode)
        Assert.Equal("/logon.aspx?ReturnUrl=%2fpasswords%2fshared%2fcheckout.aspx", Response.Headers.Location.OriginalString)
    End Sub

    <Fact>
    Public Sub YesChecksAFreeRecordOutAndAuditsIt()
        NewRecord(103)
        Dim Answer = PressYes(SignInAndOpen(103, "False"))
        Assert.Contains("RecordCheckOut();", Answer)
        ' The callback that RecordCheckOut runs opens the edit page in a popup only when the opener asks for one.
        Assert.Contains("if (showPopupInsteadOfRedirecting == ""True"") {", Answer)
        Assert.Equal("alice", Query("SELECT CheckedOutBy FROM Passwords WHERE PasswordID = @PasswordID", 103))
        ' Dividing by 60 gives 150 for 2 h 30 min; the range allows for the time between the write
        ' and this read.
        Dim Minutes = CLng(Query("SELECT TIMESTAMPDIFF(SECOND, NOW(), CheckInTime) FROM Passwords WHERE PasswordID = @PasswordID", 103)) / 60
        Assert.InRange(Minutes, 149, 150)
        ' CONCAT_WS joins list 7, link 9 and the user, with '-' standing for a NULL reason.
        Assert.Equal("7 9 alice -", Query("SELECT CONCAT_WS(' ', PasswordListID, LinkID, UserID, IFNULL(Reason, '-')) FROM AuditTrail WHERE PasswordID = @PasswordID", 103))
    End Sub

    <Fact>
    Public Sub AReasonIsRequiredWhenTheRecordAsksForOneAndLandsInTheAuditRow()
        NewRecord(104)
        Dim Page = SignInAndOpen(104, "True")
        Dim Refused = PressYes(Page, "")
        Assert.Contains("alert('You must specify a reason for accessing the password record before proceeding.');", Refused)
        Assert.DoesNotContain("RecordCheckOut();", Refused)
        Assert.Equal(0L, Query("SELECT COUNT(*) FROM AuditTrail WHERE PasswordID = @PasswordID", 104))

        ' Pressed again on the refused page's own fields, now with a reason.
        Assert.Contains("RecordCheckOut();", PressYes(Refused, "Rotating the key"))
        Assert.Equal("alice", Query("SELECT CheckedOutBy FROM Passwords WHERE PasswordID = @PasswordID", 104))
        Assert.Equal("Rotating the key", Query("SELECT Reason FROM AuditTrail WHERE PasswordID = @PasswordID", 104))
    End Sub

    <Fact>
    Public Sub YesOnARecordAnotherUserHoldsIsRefusedAndDisablesYes()
        ' The record is held by 'other' for another hour, so QueryIfPasswordCheckedOut counts it
        ' as checked out.
        NewRecord(105, "NOW() + INTERVAL 1 HOUR")
        Dim Answer = PressYes(SignInAndOpen(105, "False"))
        Assert.Contains("alert('Sorry, but another user checked out this record whilst you opened, or had this screen open.');", Answer)
        Assert.Contains("<a id=""YesButton"" class=""aspNetDisabled stLink2_Disabled"">Yes</a>", Answer)
        Assert.DoesNotContain("RecordCheckOut();", Answer)
        Assert.Equal("other", Query("SELECT CheckedOutBy FROM Passwords WHERE PasswordID = @PasswordID", 105))
        Assert.Equal(0L, Query("SELECT COUNT(*) FROM AuditTrail WHERE PasswordID = @PasswordID", 105))
    End Sub

    <Fact>
    Public Sub ACheckOutWhoseCheckInTimeHasPassedNoLongerHoldsTheRecord()
        ' A check-in time one minute in the past fails the CheckInTime > NOW() test, so the record
        ' is free.
        NewRecord(106, "NOW() - INTERVAL 1 MINUTE")
        Assert.Contains("RecordCheckOut();", PressYes(SignInAndOpen(106, "False")))
        Assert.Equal("alice", Query("SELECT CheckedOutBy FROM Passwords WHERE PasswordID = @PasswordID", 106))
    End Sub

End Class
