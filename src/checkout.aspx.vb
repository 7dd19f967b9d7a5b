' Confirms checking out a password record, using IDs and check-in time held in session. On first
' load it queries session status for this page, adds CSS, and shows a focused reason box when the
' session flag is the text "True". The Yes button rechecks whether the record is already checked
' out, requires a reason when flagged, then checks out and runs the client script RecordCheckOut.
Partial Class passwords_shared_checkout
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        If Not Page.IsPostBack Then

            Passwordstate.Common.QuerySessionStatus(Page.Request.Url.AbsolutePath)

            litHead.Text = Environment.NewLine & Passwordstate.Common.ReturnCSSStyling()

            If Session("ProvideAccessReason") = "True" Then
                ProvideAccessReasonDiv.Visible = True
                Reason.Focus()
            Else
                ProvideAccessReasonDiv.Visible = False
            End If

        End If

    End Sub

    Private Sub YesButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles YesButton.Click

        ' Rechecked at click time because another user may have checked the record out since this
        ' page opened.
        Dim PasswordCheckedOut As Boolean = Passwordstate.Password.QueryIfPasswordCheckedOut(Session("PasswordID"))

        If PasswordCheckedOut = True Then

            ' Disabling the button and clearing its client script blocks further attempts from
            ' this page.
            YesButton.Enabled = False
            YesButton.OnClientClick = Nothing
            YesButton.CssClass = "stLink2_Disabled"

            RadAjaxManager1.Alert("Sorry, but another user checked out this record whilst you opened, or had this screen open.")

        ElseIf Session("ProvideAccessReason") = "True" Then

            ' Only an empty box is rejected, so a reason of spaces passes.
            If Reason.Text = "" Then
                ScriptManager.RegisterStartupScript(Me, Me.GetType(), "CloseWindow", "alert('You must specify a reason for accessing the password record before proceeding.');", True)
            Else
                ' Saved to session before checkout, since the checkout call takes no reason
                ' argument.
                Session("AccessReason") = Reason.Text

                Passwordstate.Password.CheckOutPassword(Session("PasswordID"), Session("PasswordListID"), Session("CheckInHour"), Session("CheckInMin"), Session("LinkID"))
                ScriptManager.RegisterStartupScript(Me, Me.GetType(), "CloseWindow", "RecordCheckOut();", True)
            End If

        Else

            Passwordstate.Password.CheckOutPassword(Session("PasswordID"), Session("PasswordListID"), Session("CheckInHour"), Session("CheckInMin"), Session("LinkID"))
            ScriptManager.RegisterStartupScript(Me, Me.GetType(), "CloseWindow", "RecordCheckOut();", True)

        End If

    End Sub

End Class
