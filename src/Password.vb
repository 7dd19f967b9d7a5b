Namespace Passwordstate

    ''' <summary>
    ''' Each public method opens its own connection through OpenConnection and closes it with Using,
    ''' so none holds state between calls; the check-in time alone decides whether a record is held.
    ''' </summary>
    Public Class Password

        ' True while the record is checked out, that is while its check-in time is still ahead.
        Public Shared Function QueryIfPasswordCheckedOut(ByVal PasswordID As Object) As Boolean
            Using Connection As MySqlConnection = OpenConnection()
                Dim Command As New MySqlCommand("SELECT COUNT(*) FROM Passwords WHERE PasswordID = @PasswordID AND CheckInTime > NOW()", Connection)
                Command.Parameters.AddWithValue("@PasswordID", PasswordID)
                ' COUNT(*) comes back as a 64-bit integer. A NULL or past CheckInTime fails the
                ' comparison, so such a record counts as free, whoever CheckedOutBy names.
                Return CLng(Command.ExecuteScalar()) > 0
            End Using
        End Function

        ' Checks the record out to the session's user for CheckInHour hours and CheckInMin minutes, and
        ' audits it with the reason given, if any.
        Public Shared Sub CheckOutPassword(ByVal PasswordID As Object, ByVal PasswordListID As Object, ByVal CheckInHour As Object, ByVal CheckInMin As Object, ByVal LinkID As Object)
            Dim Session As SessionState.HttpSessionState = HttpContext.Current.Session
            Using Connection As MySqlConnection = OpenConnection()
                ' The two statements run in one round trip, update first. For CheckInHour 2 and
                ' CheckInMin 30, CheckInTime lands 150 minutes after NOW().
                Dim Command As New MySqlCommand("UPDATE Passwords SET CheckedOutBy = @UserID, CheckInTime = NOW() + INTERVAL @CheckInHour HOUR + INTERVAL @CheckInMin MINUTE WHERE PasswordID = @PasswordID;" &
                    " INSERT INTO AuditTrail (PasswordID, PasswordListID, LinkID, UserID, Reason, AuditDate) VALUES (@PasswordID, @PasswordListID, @LinkID, @UserID, @Reason, NOW())", Connection)
                Command.Parameters.AddWithValue("@PasswordID", PasswordID)
                Command.Parameters.AddWithValue("@PasswordListID", PasswordListID)
                Command.Parameters.AddWithValue("@CheckInHour", CheckInHour)
                Command.Parameters.AddWithValue("@CheckInMin", CheckInMin)
                Command.Parameters.AddWithValue("@LinkID", LinkID)
                Command.Parameters.AddWithValue("@UserID", Session("UserID"))
                ' With no AccessReason in the session, the audit row's Reason is NULL, as the
                ' free-record test's '-' shows.
                Command.Parameters.AddWithValue("@Reason", Session("AccessReason"))
                Command.ExecuteNonQuery()
            End Using
        End Sub

        ''' <summary>
        ''' Returns an already opened connection; the caller owns it and must dispose it.
        ''' </summary>
        Private Shared Function OpenConnection() As MySqlConnection
            Dim Connection As New MySqlConnection(ConfigurationManager.ConnectionStrings("PasswordsDB").ConnectionString)
            Connection.Open()
            Return Connection
        End Function

    End Class

End Namespace
