' Stand-in for the commercial Telerik.Web.UI library, which no package registry serves: only the
' controls and members that the check-out page uses, built on System.Web's own controls.
Namespace Telerik.Web.UI

    ' Holds markup with code blocks, so that the head it sits in stays open to other controls.
    Public Class RadCodeBlock
        Inherits Control
    End Class

    ' The page's ScriptManager; it also gives the page the client call GetRadWindowManager().
    Public Class RadScriptManager
        Inherits ScriptManager

        Protected Overrides Sub OnPreRender(ByVal e As EventArgs)
            MyBase.OnPreRender(e)
            ScriptManager.RegisterClientScriptBlock(Page, GetType(RadScriptManager), "GetRadWindowManager",
                "function GetRadWindowManager() { return { open: function (url, name, args) { window.open(url, name);" &
                " return { set_destroyOnClose: function () { }, set_visibleStatusbar: function () { } }; } }; }", True)
        End Sub
    End Class

    ' Takes any attribute of the markup, renders nothing of its own and shows alerts in the browser.
    Public Class RadAjaxManager
        Inherits WebControl

        Public Sub Alert(ByVal message As String)
            ScriptManager.RegisterStartupScript(Page, GetType(RadAjaxManager), "Alert", "alert('" & HttpUtility.JavaScriptStringEncode(message) & "');", True)
        End Sub

        Protected Overrides Sub Render(ByVal writer As HtmlTextWriter)
        End Sub
    End Class

    ' A panel whose postbacks update it in place: its content goes into an UpdatePanel.
    Public Class RadAjaxPanel
        Inherits Panel

        Private ReadOnly Content As New UpdatePanel()

        Public Sub New()
            Controls.Add(Content)
        End Sub

        Protected Overrides Sub AddParsedSubObject(ByVal obj As Object)
            Content.ContentTemplateContainer.Controls.Add(CType(obj, Control))
        End Sub
    End Class

End Namespace
