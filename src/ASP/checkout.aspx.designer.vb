Option Strict On
Option Explicit On

Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
<System.Runtime.CompilerServices.CompilerGlobalScope()>
Public Class passwords_shared_checkout_aspx
    Inherits Global.passwords_shared_checkout
    Implements Global.System.Web.SessionState.IRequiresSessionState

    Private Shared initialized As Boolean
    Private Shared wrappedFileDependencies As Object

    <DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()
        Me.AppRelativeVirtualPath = "~/passwords/shared/checkout.aspx"
        If Not initialized Then
            Dim dependencies(1) As String
            dependencies(0) = "~/passwords/shared/checkout.aspx"
            dependencies(1) = "~/passwords/shared/checkout.aspx.vb"
            wrappedFileDependencies = GetWrappedFileDependencies(dependencies)
            initialized = True
        End If
        Server.ScriptTimeout = 30000000
    End Sub

    Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
        Get
            Return False
        End Get
    End Property

    <DebuggerNonUserCode()>
    Private Function BuildDocumentStartLiteral() As LiteralControl
        Return New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html>" & vbCrLf & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf)
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildStyleSheetLink() As HtmlLink
        Dim link As New HtmlLink()
        link.Href = "~/App_Themes/stylesheet-8000.css"
        CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
        CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
        Return link
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildScriptsLiteral() As LiteralControl
        Return New LiteralControl(vbCrLf &
            "<script type=""text/javascript"" src=""/App_JScript/jquery-3.4.1.min.js""></script>" & vbCrLf &
            "<script type=""text/javascript"" src=""/App_JScript/cs_library-8692.min.js""></script>" & vbCrLf &
            "    ")
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildTitle() As HtmlTitle
        Return New HtmlTitle()
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildControllitHead() As Literal
        Dim literal As New Literal()
        litHead = literal
        literal.ID = "litHead"
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildStyleLiteral() As LiteralControl
        Return New LiteralControl(vbCrLf &
            "<style type=""text/css"">" & vbCrLf &
            "    html,body,form " & vbCrLf &
            "    { " & vbCrLf &
            "    /* We need to change the autoflow here compare to stylesheet-7000.css as we are using a table to wrap all content so the Password Strength image will scroll with the page. " & vbCrLf &
            "        To ensure the image scrolls we need 'position: absolute' on the wrapping table */" & vbCrLf &
            "    overflow: auto; " & vbCrLf &
            "    padding: 0;" & vbCrLf &
            "    margin: 0;" & vbCrLf &
            "    height: 100%; " & vbCrLf &
            "    } " & vbCrLf &
            vbCrLf &
            "    #DivReadOnlyEditor .reToolbarWrapper" & vbCrLf &
            "    {" & vbCrLf &
            "        display:none;" & vbCrLf &
            "    }" & vbCrLf &
            vbCrLf &
            "    .reToolCell" & vbCrLf &
            "        {" & vbCrLf &
            "            display: none;" & vbCrLf &
            "        }" & vbCrLf &
            vbCrLf &
            "    /* The following CSS needs to be copied to the page to produce textbox-like RadEditor */" & vbCrLf &
            "    " & vbCrLf &
            "    .reLeftVerticalSide, " & vbCrLf &
            "    .reRightVerticalSide, " & vbCrLf &
            "    .reToolZone," & vbCrLf &
            "    .reToolCell" & vbCrLf &
            "    {" & vbCrLf &
            "        background: white !important;" & vbCrLf &
            "    }" & vbCrLf &
            "    " & vbCrLf &
            "    .reToolCell" & vbCrLf &
            "    {" & vbCrLf &
            "        display: none\9 !important; /* for all versions of IE in order to prevent border bottom disappearing */" & vbCrLf &
            "    }" & vbCrLf &
            "    " & vbCrLf &
            "    .reContentCell" & vbCrLf &
            "    {" & vbCrLf &
            "        border-width: 0 !important;" & vbCrLf &
            "    }" & vbCrLf &
            vbCrLf &
            "    .RadEditor" & vbCrLf &
            "    {" & vbCrLf &
            "        filter: chroma(color=c2dcf0);" & vbCrLf &
            "    }" & vbCrLf &
            "    " & vbCrLf &
            "    .reWrapper_corner," & vbCrLf &
            "    .reWrapper_center " & vbCrLf &
            "    {" & vbCrLf &
            "        display: none !important; /* for FF */            " & vbCrLf &
            "    }" & vbCrLf &
            "    " & vbCrLf &
            "    td.reWrapper_corner," & vbCrLf &
            "    td.reWrapper_center " & vbCrLf &
            "    {" & vbCrLf &
            "        display: block\9 !important; /* for all versions of IE */            " & vbCrLf &
            "    }" & vbCrLf &
            "</style>" & vbCrLf &
            "    ")
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildControlRadCodeBlock1() As Global.Telerik.Web.UI.RadCodeBlock
        Dim codeBlock As New Global.Telerik.Web.UI.RadCodeBlock()
        RadCodeBlock1 = codeBlock
        codeBlock.ID = "RadCodeBlock1"
        codeBlock.SetRenderMethodDelegate(New RenderMethod(AddressOf RenderRadCodeBlock1))
        Return codeBlock
    End Function

    Private Sub RenderRadCodeBlock1(ByVal writer As HtmlTextWriter, ByVal parameterContainer As Control)
        writer.Write(vbCrLf &
            "        <script type=""text/javascript"">" & vbCrLf &
            "            var selectedPasswordIDCheckedOut;" & vbCrLf &
            "            function CheckOutPasswordCallBack(path, availability) {" & vbCrLf &
            "                var wind;" & vbCrLf &
            vbCrLf &
            "                if (availability == 'notavailable') {" & vbCrLf &
            "                    top.window.ShowServerSideError('Checkout Error', path);" & vbCrLf &
            "                    return;" & vbCrLf &
            "                }" & vbCrLf &
            vbCrLf &
            "                if (showPopupInsteadOfRedirecting == ""True"") {" & vbCrLf &
            vbCrLf &
            "                    var manager = GetRadWindowManager();" & vbCrLf &
            "                    wind = manager.open('/passwords/shared/editpassword.aspx', 'EditPassword', null);" & vbCrLf &
            "                    wind.set_destroyOnClose(true);" & vbCrLf &
            "                    wind.set_visibleStatusbar(false);" & vbCrLf &
            vbCrLf &
            "                    if (location.href.indexOf(""NavFrom=PasswordsHome"") > -1) {" & vbCrLf &
            "                        top.frames['shell_frame'].SendPasswordDetailsAJAXCallBack(""/passwords/shared/editpassword.aspx?PasswordID="" + selectedPasswordIDCheckedOut + ""&NavFrom=PasswordsHome"");" & vbCrLf &
            "                    }" & vbCrLf &
            "                    else {" & vbCrLf &
            "                        top.frames['shell_frame'].SendPasswordDetailsAJAXCallBack(""/passwords/shared/editpassword.aspx?PasswordID="" + selectedPasswordIDCheckedOut);" & vbCrLf &
            "                    }" & vbCrLf &
            vbCrLf &
            "                    top.window.RefreshParentGridCallBack(""no"");" & vbCrLf &
            vbCrLf &
            "                    return;" & vbCrLf &
            "                }" & vbCrLf &
            "        ")
        If Request.QueryString("NavFrom") = "PasswordsHome" Then
            writer.Write(vbCrLf &
                "        //We will not refresh the Grids on Folders or Home yet, as doing so will clear the PasswordID session variable" & vbCrLf &
                "        document.location.href = '/passwords/shared/editpassword.aspx?NavFrom=PasswordsHome';" & vbCrLf &
                "            ")
        Else
            writer.Write(vbCrLf &
                "        top.frames['shell_frame'].refreshPasswordsGrid('');" & vbCrLf &
                "        document.location.href = '/passwords/shared/editpassword.aspx';" & vbCrLf &
                "        ")
        End If
        writer.Write(vbCrLf & "                " & vbCrLf & "    }" & vbCrLf & "</script>" & vbCrLf)
    End Sub

    <DebuggerNonUserCode()>
    Private Function BuildControlHead1() As HtmlHead
        Dim head As New HtmlHead("head")
        Head1 = head
        head.ID = "Head1"
        Dim link As HtmlLink = BuildStyleSheetLink()
        Dim parser As IParserAccessor = head
        parser.AddParsedSubObject(link)
        Dim scripts As LiteralControl = BuildScriptsLiteral()
        parser.AddParsedSubObject(scripts)
        Dim title As HtmlTitle = BuildTitle()
        parser.AddParsedSubObject(title)
        Dim headLiteral As Literal = BuildControllitHead()
        parser.AddParsedSubObject(headLiteral)
        Dim style As LiteralControl = BuildStyleLiteral()
        parser.AddParsedSubObject(style)
        Dim codeBlock As Global.Telerik.Web.UI.RadCodeBlock = BuildControlRadCodeBlock1()
        parser.AddParsedSubObject(codeBlock)
        Return head
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildBodyStartLiteral() As LiteralControl
        Return New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    ")
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildFormStartLiteral() As LiteralControl
        Return New LiteralControl(vbCrLf & "        ")
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildControlRadScriptManager1() As Global.Telerik.Web.UI.RadScriptManager
        Dim manager As New Global.Telerik.Web.UI.RadScriptManager()
        RadScriptManager1 = manager
        manager.ID = "RadScriptManager1"
        manager.AsyncPostBackTimeout = 3600
        Return manager
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildManagerSpacerLiteral() As LiteralControl
        Return New LiteralControl(vbCrLf & "        ")
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildControlRadAjaxManager1() As Global.Telerik.Web.UI.RadAjaxManager
        Dim manager As New Global.Telerik.Web.UI.RadAjaxManager()
        RadAjaxManager1 = manager
        manager.ApplyStyleSheetSkin(Me)
        manager.ID = "RadAjaxManager1"
        CType(manager, IAttributeAccessor).SetAttribute("AsyncPostBackTimeout", "3600")
        Return manager
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildOuterContainerStartLiteral() As LiteralControl
        Return New LiteralControl(vbCrLf &
            "        <div id=""outerPageContainer"" class=""outerPageContainer"" style=""overflow: auto !important;"">" & vbCrLf &
            "            ")
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildTitleStartLiteral() As LiteralControl
        Return New LiteralControl(vbCrLf &
            "                <div id=""innerPageContainer"" class=""innerPageContainer"">" & vbCrLf &
            "                    <div id=""paddingContainer"" class=""paddingContainer"">" & vbCrLf &
            "                        <div class=""title"">" & vbCrLf &
            "                            ")
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildControlImage1() As Image
        Dim img As New Image()
        Image1 = img
        img.ApplyStyleSheetSkin(Me)
        img.ID = "Image1"
        img.ImageUrl = "~/images/black-checkin-16.png"
        img.ImageAlign = ImageAlign.Baseline
        Return img
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildQuestionLiteral() As LiteralControl
        Return New LiteralControl("&nbsp;Check Out Required</div>" & vbCrLf &
            "                        <div class=""line"" style=""width: 100%;""></div>" & vbCrLf &
            "                        <!-- Beginning of Content Area -->" & vbCrLf &
            vbCrLf &
            "                        This password record must be checked out in order to give you exclusive access to it.<br /><br />" & vbCrLf &
            "                        Would you like to check out this record?" & vbCrLf &
            "         " & vbCrLf &
            "         ")
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildReasonIntroLiteral() As LiteralControl
        Return New LiteralControl(vbCrLf &
            "             <br />" & vbCrLf &
            "             <br />" & vbCrLf &
            "             This record also requires you to provide a reason as to why you need access.<br />" & vbCrLf &
            "             <br />" & vbCrLf &
            vbCrLf &
            "             <table cellpadding=""0"" cellspacing=""0"" border=""0"">" & vbCrLf &
            "                 <tr>" & vbCrLf &
            "                     <td style=""width: 70px; vertical-align: top;"">" & vbCrLf &
            "                         ")
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildControlLabel1() As Label
        Dim lbl As New Label()
        Label1 = lbl
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "Label1"
        lbl.Text = "Reason :"
        Return lbl
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildRequiredFieldLiteral() As LiteralControl
        Return New LiteralControl("<span class=""requiredField"">*</span></td>" & vbCrLf &
            "                     <td style=""width: 480px;"">" & vbCrLf &
            "                         ")
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildControlReason() As TextBox
        Dim box As New TextBox()
        Reason = box
        box.ApplyStyleSheetSkin(Me)
        box.ID = "Reason"
        box.Width = New Unit(400.0, UnitType.Pixel)
        box.TextMode = TextBoxMode.SingleLine
        box.MaxLength = 100
        CType(box, IAttributeAccessor).SetAttribute("onkeydown", "if (event.keyCode == 13) { GotoNextButton(); return false; }")
        Return box
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildReasonEndLiteral() As LiteralControl
        Return New LiteralControl("</td>" & vbCrLf &
            "                 </tr>" & vbCrLf &
            "             </table>" & vbCrLf &
            "         ")
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildControlProvideAccessReasonDiv() As HtmlGenericControl
        Dim div As New HtmlGenericControl("div")
        ProvideAccessReasonDiv = div
        div.ID = "ProvideAccessReasonDiv"
        Dim intro As LiteralControl = BuildReasonIntroLiteral()
        Dim parser As IParserAccessor = div
        parser.AddParsedSubObject(intro)
        Dim lbl As Label = BuildControlLabel1()
        parser.AddParsedSubObject(lbl)
        Dim required As LiteralControl = BuildRequiredFieldLiteral()
        parser.AddParsedSubObject(required)
        Dim box As TextBox = BuildControlReason()
        parser.AddParsedSubObject(box)
        Dim reasonEnd As LiteralControl = BuildReasonEndLiteral()
        parser.AddParsedSubObject(reasonEnd)
        Return div
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildFooterStartLiteral() As LiteralControl
        Return New LiteralControl(vbCrLf &
            vbCrLf &
            "                        <!-- End of Content Area -->" & vbCrLf &
            "                    </div>" & vbCrLf &
            "                </div>" & vbCrLf &
            "                <div id=""popupFooter"" class=""popupFooter"">" & vbCrLf &
            "                    ")
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildControlYesButton() As LinkButton
        Dim button As New LinkButton()
        YesButton = button
        button.ApplyStyleSheetSkin(Me)
        button.ID = "YesButton"
        button.CssClass = "stLink2"
        button.Text = "Yes"
        Return button
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildButtonSpacerLiteral() As LiteralControl
        Return New LiteralControl(vbCrLf & "                    ")
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildControlNoButton() As LinkButton
        Dim button As New LinkButton()
        NoButton = button
        button.ApplyStyleSheetSkin(Me)
        button.ID = "NoButton"
        button.CssClass = "stLink2"
        button.Text = "No"
        button.OnClientClick = "Close_Window();"
        CType(button, IAttributeAccessor).SetAttribute("Style", "margin-right: 30px;")
        Return button
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildFooterEndLiteral() As LiteralControl
        Return New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "            ")
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildControlMainPanel() As Global.Telerik.Web.UI.RadAjaxPanel
        Dim panel As New Global.Telerik.Web.UI.RadAjaxPanel()
        MainPanel = panel
        panel.ApplyStyleSheetSkin(Me)
        panel.ID = "MainPanel"
        panel.Width = New Unit(100.0, UnitType.Percentage)
        panel.Height = New Unit(100.0, UnitType.Percentage)
        panel.CssClass = "mainPanel"
        Dim titleStart As LiteralControl = BuildTitleStartLiteral()
        Dim parser As IParserAccessor = panel
        parser.AddParsedSubObject(titleStart)
        Dim img As Image = BuildControlImage1()
        parser.AddParsedSubObject(img)
        Dim question As LiteralControl = BuildQuestionLiteral()
        parser.AddParsedSubObject(question)
        Dim reasonDiv As HtmlGenericControl = BuildControlProvideAccessReasonDiv()
        parser.AddParsedSubObject(reasonDiv)
        Dim footerStart As LiteralControl = BuildFooterStartLiteral()
        parser.AddParsedSubObject(footerStart)
        Dim yes As LinkButton = BuildControlYesButton()
        parser.AddParsedSubObject(yes)
        Dim spacer As LiteralControl = BuildButtonSpacerLiteral()
        parser.AddParsedSubObject(spacer)
        Dim no As LinkButton = BuildControlNoButton()
        parser.AddParsedSubObject(no)
        Dim footerEnd As LiteralControl = BuildFooterEndLiteral()
        parser.AddParsedSubObject(footerEnd)
        Return panel
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildOuterContainerEndLiteral() As LiteralControl
        Return New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "    ")
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildControlform1() As HtmlForm
        Dim form As New HtmlForm()
        form1 = form
        form.ID = "form1"
        Dim formStart As LiteralControl = BuildFormStartLiteral()
        Dim parser As IParserAccessor = form
        parser.AddParsedSubObject(formStart)
        Dim scriptManager As Global.Telerik.Web.UI.RadScriptManager = BuildControlRadScriptManager1()
        parser.AddParsedSubObject(scriptManager)
        Dim managerSpacer As LiteralControl = BuildManagerSpacerLiteral()
        parser.AddParsedSubObject(managerSpacer)
        Dim ajaxManager As Global.Telerik.Web.UI.RadAjaxManager = BuildControlRadAjaxManager1()
        parser.AddParsedSubObject(ajaxManager)
        Dim outerStart As LiteralControl = BuildOuterContainerStartLiteral()
        parser.AddParsedSubObject(outerStart)
        Dim panel As Global.Telerik.Web.UI.RadAjaxPanel = BuildControlMainPanel()
        parser.AddParsedSubObject(panel)
        Dim outerEnd As LiteralControl = BuildOuterContainerEndLiteral()
        parser.AddParsedSubObject(outerEnd)
        Return form
    End Function

    <DebuggerNonUserCode()>
    Private Function BuildDocumentEndLiteral() As LiteralControl
        Return New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf & vbCrLf)
    End Function

    <DebuggerNonUserCode()>
    Private Sub BuildControlTree(ByVal ctrl As passwords_shared_checkout_aspx)
        ctrl.ViewStateEncryptionMode = ViewStateEncryptionMode.Always
        InitializeCulture()
        Dim documentStart As LiteralControl = BuildDocumentStartLiteral()
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(documentStart)
        Dim head As HtmlHead = BuildControlHead1()
        parser.AddParsedSubObject(head)
        Dim bodyStart As LiteralControl = BuildBodyStartLiteral()
        parser.AddParsedSubObject(bodyStart)
        Dim form As HtmlForm = BuildControlform1()
        parser.AddParsedSubObject(form)
        Dim documentEnd As LiteralControl = BuildDocumentEndLiteral()
        parser.AddParsedSubObject(documentEnd)
    End Sub

    <DebuggerNonUserCode()>
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        BuildControlTree(Me)
        AddWrappedFileDependencies(wrappedFileDependencies)
        Request.ValidateInput()
    End Sub

    <DebuggerNonUserCode()>
    Public Overrides Function GetTypeHashCode() As Integer
        Return -1960857213
    End Function

    <DebuggerNonUserCode()>
    Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
        MyBase.ProcessRequest(context)
    End Sub
End Class
End Namespace
