<%@ Page Language="VB" AutoEventWireup="false" CodeFile="checkout.aspx.vb" Inherits="passwords_shared_checkout" ViewStateEncryptionMode="Always" %>
<%@ Register Assembly="Telerik.Web.UI" Namespace="Telerik.Web.UI" TagPrefix="telerik" %>

<!DOCTYPE html>

<html xmlns="http://www.w3.org/1999/xhtml">
<head id="Head1" runat="server">
    <link href="~/App_Themes/stylesheet-8000.css" rel="stylesheet" type="text/css" />
<script type="text/javascript" src="/App_JScript/jquery-3.4.1.min.js"></script>
<script type="text/javascript" src="/App_JScript/cs_library-8692.min.js"></script>
    <title></title>
<asp:Literal ID="litHead" runat="server" />
<style type="text/css">
    html,body,form 
    { 
    /* We need to change the autoflow here compare to stylesheet-7000.css as we are using a table to wrap all content so the Password Strength image will scroll with the page. 
        To ensure the image scrolls we need 'position: absolute' on the wrapping table */
    overflow: auto; 
    padding: 0;
    margin: 0;
    height: 100%; 
    } 

    #DivReadOnlyEditor .reToolbarWrapper
    {
        display:none;
    }

    .reToolCell
        {
            display: none;
        }

    /* The following CSS needs to be copied to the page to produce textbox-like RadEditor */
    
    .reLeftVerticalSide, 
    .reRightVerticalSide, 
    .reToolZone,
    .reToolCell
    {
        background: white !important;
    }
    
    .reToolCell
    {
        display: none\9 !important; /* for all versions of IE in order to prevent border bottom disappearing */
    }
    
    .reContentCell
    {
        border-width: 0 !important;
    }

    .RadEditor
    {
        filter: chroma(color=c2dcf0);
    }
    
    .reWrapper_corner,
    .reWrapper_center 
    {
        display: none !important; /* for FF */            
    }
    
    td.reWrapper_corner,
    td.reWrapper_center 
    {
        display: block\9 !important; /* for all versions of IE */            
    }
</style>
    <telerik:RadCodeBlock ID="RadCodeBlock1" runat="server">
        <script type="text/javascript">
            var selectedPasswordIDCheckedOut;
            function CheckOutPasswordCallBack(path, availability) {
                var wind;

                if (availability == 'notavailable') {
                    top.window.ShowServerSideError('Checkout Error', path);
                    return;
                }

                if (showPopupInsteadOfRedirecting == "True") {

                    var manager = GetRadWindowManager();
                    wind = manager.open('/passwords/shared/editpassword.aspx', 'EditPassword', null);
                    wind.set_destroyOnClose(true);
                    wind.set_visibleStatusbar(false);

                    if (location.href.indexOf("NavFrom=PasswordsHome") > -1) {
                        top.frames['shell_frame'].SendPasswordDetailsAJAXCallBack("/passwords/shared/editpassword.aspx?PasswordID=" + selectedPasswordIDCheckedOut + "&NavFrom=PasswordsHome");
                    }
                    else {
                        top.frames['shell_frame'].SendPasswordDetailsAJAXCallBack("/passwords/shared/editpassword.aspx?PasswordID=" + selectedPasswordIDCheckedOut);
                    }

                    top.window.RefreshParentGridCallBack("no");

                    return;
                }
        <% If Request.QueryString("NavFrom") = "PasswordsHome" Then %>
        //We will not refresh the Grids on Folders or Home yet, as doing so will clear the PasswordID session variable
        document.location.href = '/passwords/shared/editpassword.aspx?NavFrom=PasswordsHome';
            <% Else %>
        top.frames['shell_frame'].refreshPasswordsGrid('');
        document.location.href = '/passwords/shared/editpassword.aspx';
        <% End If %>
                
    }
</script>
</telerik:RadCodeBlock>
</head>
<body>
    <form id="form1" runat="server">
        <telerik:RadScriptManager ID="RadScriptManager1" runat="server" AsyncPostBackTimeout="3600"></telerik:RadScriptManager>
        <telerik:RadAjaxManager runat="server" ID="RadAjaxManager1" AsyncPostBackTimeout="3600">
        </telerik:RadAjaxManager>
        <div id="outerPageContainer" class="outerPageContainer" style="overflow: auto !important;">
            <telerik:RadAjaxPanel ID="MainPanel" CssClass="mainPanel" runat="server" Width="100%" Height="100%">
                <div id="innerPageContainer" class="innerPageContainer">
                    <div id="paddingContainer" class="paddingContainer">
                        <div class="title">
                            <asp:Image runat="server" ID="Image1" ImageUrl="~/images/black-checkin-16.png" ImageAlign="Baseline" />&nbsp;Check Out Required</div>
                        <div class="line" style="width: 100%;"></div>
                        <!-- Beginning of Content Area -->

                        This password record must be checked out in order to give you exclusive access to it.<br /><br />
                        Would you like to check out this record?
         
         <div id="ProvideAccessReasonDiv" runat="server">
             <br />
             <br />
             This record also requires you to provide a reason as to why you need access.<br />
             <br />

             <table cellpadding="0" cellspacing="0" border="0">
                 <tr>
                     <td style="width: 70px; vertical-align: top;">
                         <asp:Label runat="server" ID="Label1" Text="Reason :" /><span class="requiredField">*</span></td>
                     <td style="width: 480px;">
                         <asp:TextBox ID="Reason" runat="server" Width="400px" TextMode="SingleLine" MaxLength="100" onkeydown="if (event.keyCode == 13) { GotoNextButton(); return false; }" /></td>
                 </tr>
             </table>
         </div>

                        <!-- End of Content Area -->
                    </div>
                </div>
                <div id="popupFooter" class="popupFooter">
                    <asp:LinkButton ID="YesButton" runat="server" CssClass="stLink2">Yes</asp:LinkButton>
                    <asp:LinkButton ID="NoButton" runat="server" CssClass="stLink2" Style="margin-right: 30px;" OnClientClick="Close_Window();">No</asp:LinkButton>
                </div>
            </telerik:RadAjaxPanel>
        </div>
    </form>
</body>
</html>
