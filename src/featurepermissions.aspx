<%@ Page Language="vb" AutoEventWireup="false" CodeFile="featurepermissions.aspx.vb" Inherits="admin_featureaccess_featurepermissions" ViewStateEncryptionMode="Always" %>

<!DOCTYPE html>

<html xmlns="http://www.w3.org/1999/xhtml">
<head id="Head1" runat="server">
	<link href="~/App_Themes/stylesheet-8000.css" rel="stylesheet" type="text/css" />
<script type="text/javascript" src="/App_JScript/jquery-1.12.4.min.js"></script>
<script type="text/javascript" src="/App_JScript/cs_library-8537.min.js"></script>
<style type="text/css">
.loadingImage
{
    float: left;
    padding-top: 5px;
    padding-left: 5px;
}
.style1
    {
        height: 25px;
        width: 25px;
    }
</style>
<title></title><asp:Literal runat="Server" id="litHead"/><telerik:RadCodeBlock ID="RadCodeBlock2" runat="server">
	    <script language="javascript">

	        var listBox1;
	        var listBox2;

	        var imgGrant;
	        var imgGrant_over;
	        var imgRevoke;
	        var imgRevoke_over;

	        function pageLoad() {
           listBox1 = $find("<%= SearchResultsListBox.ClientID %>");
           listBox2 = $find("<%= PermissionsListBox.ClientID %>");
	        }

	    </script>
  </telerik:RadCodeBlock>
</head>

<body>
    <form id="form1" runat="server">
    <telerik:RadScriptManager ID="RadScriptManager1" runat="server" AsyncPostBackTimeout="3600" />
        <telerik:RadAjaxManager ID="RadAjaxManager1" runat="server" AsyncPostBackTimeout="3600">
         <AjaxSettings>
            <telerik:AjaxSetting AjaxControlID="GrantButton">
                <UpdatedControls>
                    <telerik:AjaxUpdatedControl ControlID="MainPanel" UpdatePanelRenderMode="Inline" />
                </UpdatedControls>
            </telerik:AjaxSetting>
            <telerik:AjaxSetting AjaxControlID="RevokeButton">
                <UpdatedControls>
                    <telerik:AjaxUpdatedControl ControlID="MainPanel" UpdatePanelRenderMode="Inline" />
                </UpdatedControls>
            </telerik:AjaxSetting>
             <telerik:AjaxSetting AjaxControlID="SearchButton">
                <UpdatedControls>
                    <telerik:AjaxUpdatedControl ControlID="MainPanel" UpdatePanelRenderMode="Inline" />
                </UpdatedControls>
            </telerik:AjaxSetting>
        </AjaxSettings> 
        </telerik:RadAjaxManager>
    <div id="outerPageContainer" class="outerPageContainer">
        <telerik:RadAjaxPanel runat="server" ID="MainPanel" Width="100%" Height="100%" CssClass="mainPanel">
        <div id="innerPageContainer" class="innerPageContainer" style="overflow: visible;">
            <div id="paddingContainer" class="paddingContainer">
    <div class="title"><asp:Image runat="server" ID="Image2" ImageUrl="~/images/black-system-settings-16.png" ImageAlign="Baseline" />&nbsp;&nbsp;Feature Permissions</div> 
    <div class="line" style="width: 220px;"></div>  

            <telerik:RadCodeBlock ID="RadCodeBlock1" runat="server">
            Please apply permissions for which users or security groups will have access to the feature <strong>'<%= System.Web.HttpUtility.HtmlEncode(Request.QueryString("Feature"))%>'</strong>.
            <br /><br />
		    </telerik:RadCodeBlock>

    <table cellpadding="0" cellspacing="0" style="width: 685px; border: 0px;">
        <tr>
                <td>
            
	        <telerik:RadTabStrip runat="server" ID="RadTabStrip1" SelectedIndex="0" Orientation="HorizontalTop" Width="674px" MultiPageID="RadMultiPage1" Skin="Metro" CausesValidation="False">
		        <Tabs>
			        <telerik:RadTab Text="Feature Permissions" runat="server" />
		        </Tabs>
	        </telerik:RadTabStrip>
		    
		    <telerik:RadMultiPage runat="server" ID="RadMultiPage1" SelectedIndex="0" Width="672px" CssClass="multiPage">

            <!-- Start of FeaturePermissionsPage -->
		        <telerik:RadPageView runat="server" ID="AccessPermissionsPage">
                    <div style="padding: 10px; padding-top: 15px;">
		            Search for an appropriate user or security group, and apply the required permissions (use * to search for all).

                    <br /><br />
                    <table style="padding-bottom: 10px;">
                    <tr>
                        <td style="width: 75px; vertical-align: top;">Site Location</td>
                        <td style="width: 10px; vertical-align: top;">&nbsp;:&nbsp;</td>
                        <td style="vertical-align: top;">
                            <telerik:RadComboBox runat="server" ID="Sites" Skin="Metro" Width="420px" MaxHeight="300px" DropDownWidth="420px" NoWrap="True" 
                                AutoPostBack="True" CausesValidation="False" Filter="StartsWith" AllowCustomText="False" MarkFirstMatch="False"/>
                        </td>
                    </tr>
                    <tr>
                        <td style="vertical-align: middle;"><asp:Label runat="server" ID="Label9" Text="Search" />&nbsp;</td>
                        <td style="width: 15px; vertical-align: top;">&nbsp;:&nbsp;</td>
                        <td><asp:TextBox runat="server" ID="SearchTextBox" Width="416px" MaxLength="50" Text="*" onkeydown="if (event.keyCode == 13) { document.getElementById('SearchButton').click(); return false; }" />&nbsp;<asp:ImageButton runat="server" 
                                ID="SearchButton" ImageAlign="AbsMiddle" 
                                ImageUrl="/images/search.gif" CausesValidation="False" OnClientClick="showLoadingPanel(this);"/></td>
                    </tr>
                    <tr>
                        <td style="vertical-align: middle;">Search For</td>
                        <td style="width: 15px; vertical-align: top;">&nbsp;:&nbsp;</td>
                        <td>
                            <asp:RadioButtonList runat="server" ID="SearchForRadioButton" RepeatDirection="Horizontal" AutoPostBack="True">
                                <asp:ListItem Selected="True" Value="User" Text="User" />
                                <asp:ListItem Value="Security Group" Text="Security Group" />
                            </asp:RadioButtonList>
                        </td>
                    </tr>
                   </table>
    
                    <div class="line" style="padding-bottom: 10px;"></div>  

                    <table cellpadding="0" cellspacing="0" style="position: relative;">
                            <tr>
                                <td style="vertical-align: top;">
                                    <b>Search Results</b><asp:Image runat="server" ID="VertSpacingImage1" ImageUrl="~/images/spacer.gif" ImageAlign="TextTop" Width="0px" Height="16px" /><asp:ImageButton runat="server" ID="ViewDetailsButton" ImageUrl="~/images/grey-view-members-16.png" ImageAlign="TextTop" AlternateText="Click to view membership of the selected Security Group" Width="16px" Height="16px" CausesValidation="False" OnClientClick="return viewSecurityGroupMembership();" Enabled="False" style="padding-left: 185px;" />
                                    <telerik:RadAjaxPanel runat="server" ID="RadAjaxPanel1" Width="270px" style="padding-top: 3px;"> 
                                         <telerik:RadListBox runat="server" ID="SearchResultsListBox" Height="340px" Width="290px" Skin="Metro" SelectionMode="Multiple" Sort="Ascending" />   
                                    </telerik:RadAjaxPanel> 
                                </td>
                                <td style="vertical-align: top;">
                                    <table style="border-width: 0px; vertical-align: top;" border="0px" cellpadding="0px" cellspacing="0px">
                                        <tr>
                                            <td style="height: 18px; width: 35px; vertical-align: top;"></td>
                                            <td></td>
                                            <td style="height: 18px; width: 195px; vertical-align: top;"><b>Applied Permissions</b></td>
	                                    </tr>
	                                    <tr>
                                        <td>
                                            <div style="text-align: center;" >
                                                <telerik:RadButton runat="server" ID="GrantButton" Width="24px" Height="24px" Skin="Metro" Text="&gt;&gt;" CausesValidation="False" style="margin-bottom: 5px; padding-left: 2px;"  /><br />
                                                <telerik:RadButton runat="server" ID="RevokeButton" Width="24px" Height="24px" Skin="Metro" Text="&lt;&lt;" CausesValidation="False" style="margin-bottom: 5px; padding-left: 2px;"  />
                                             </div>
                                        </td>
                                        <td>&nbsp;</td>
                                        <td style="width: 240px; vertical-align: top;">
                                            <telerik:RadAjaxPanel runat="server" ID="RadAjaxPanel2" Width="230px"> 
                                                <telerik:RadListBox runat="server" ID="PermissionsListBox" Height="340px" Width="290px" Skin="Metro" SelectionMode="Multiple" AutoPostBack="True" Sort="Ascending" CausesValidation="False" />
                                            </telerik:RadAjaxPanel> 
                                        </td>
	                                    </tr>
                                    </table>
                                </td>
                            </tr>
                        </table>
			        </div>               
		        </telerik:RadPageView>
		    <!-- End of FeaturePermissionsPage -->
                                    
		    </telerik:RadMultiPage>
            </td>
        </tr>
        <tr><td>
                <table style="width: 678px; margin-top: 8px;">
                   <tr><td><div style="text-align: left"><asp:Label runat="server" ID="StatusLabel" Text="Status: " /></div></td>
                   <td>
                   <div style="text-align: right">
                        <div id="NormalProcessing" runat="server">
                            <asp:LinkButton runat="server" ID="SaveButton" CssClass="stLink2">Save</asp:LinkButton>
                            <asp:LinkButton runat="server" ID="CancelButton" CssClass="stLink2" CausesValidation="False">Cancel</asp:LinkButton>
                        </div>
                   </div>
                   </td>
                   </tr>
                </table>
                </td>
        </tr>
</table>
    
        <telerik:RadAjaxLoadingPanel runat="server" ID="RadAjaxLoadingPanel1" Width="220px" Height="300px">
            <asp:Image runat="server" ID="loadingImage1" ImageUrl="~/images/loading.gif" CssClass="loadingImage" />
        </telerik:RadAjaxLoadingPanel>
        <telerik:RadAjaxLoadingPanel runat="server" ID="RadAjaxLoadingPanel2" Width="220px" Height="300px">
            <asp:Image runat="server" ID="loadingImage2" ImageUrl="~/images/loading.gif" CssClass="loadingImage" />
        </telerik:RadAjaxLoadingPanel> 

         <!-- Beginning of Hidden Listboxes -->

         <telerik:RadListBox runat="server" ID="Hidden_PermissionsListBox" Height="95px" Width="220px" Skin="Metro" SelectionMode="Multiple" AutoPostBack="True" Sort="Ascending" CausesValidation="False" Visible="False" />

         <!-- End of Hidden Listboxes -->
       </div>
            </div>
      </telerik:RadAjaxPanel>
    </div>
    </form>
</body>
</html>
