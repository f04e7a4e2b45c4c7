<%@ Page Language="VB" AutoEventWireup="false" CodeBehind="viewindividualpermissions.aspx.vb" Inherits="passwords_shared_viewindividualpermissions" EnableSessionState="True" ViewStateEncryptionMode="Always" ValidateRequest="false"%>

<%@ Register Assembly="Telerik.Web.UI" Namespace="Telerik.Web.UI" TagPrefix="telerik" %>

<!DOCTYPE html>

<html xmlns="http://www.w3.org/1999/xhtml">
<head id="Head1" runat="server">
	<link href="~/App_Themes/stylesheet-8000.css" rel="stylesheet" type="text/css" />
	<link href="~/App_Themes/Menu.Metro.css" rel="stylesheet" type="text/css" />
<script type="text/javascript" src="/App_JScript/jquery-1.9.1.min.js"></script>
<script type="text/javascript" src="/App_JScript/cs_library-8000.min.js"></script>
<title></title>
    <asp:Literal ID="litHead" runat="server"></asp:Literal>
     <telerik:RadCodeBlock runat="server">
        	<style type="text/css">
		 .RadGrid_Metro .rgActionRow .rgActionsSprite {
			background-image:	URL(<%=Telerik.Web.SkinRegistrar.GetWebResourceUrl(Page, GetType(Telerik.Web.UI.RadGrid), "Telerik.Web.UI.Skins.Metro.Common.radActionsSprite.png") %>); /*vb*/
			}
	</style>
    </telerik:RadCodeBlock>

     <telerik:RadCodeBlock ID="RadCodeBlock2" runat="server">
	<script type="text/javascript">
		$(document).ready(function () {
			$('input[type="submit"]').attr('disabled', 'disabled').addClass('btn-disable');
		});
		// disable back button
		jQuery(document).ready(function () {
			jQuery(document.body).keydown(function () {
				if (event.keyCode == 8) {
					if (event.srcElement.form == null) {
						if (event.srcElement.isTextEdit == false) {
							event.returnValue = false;
							event.cancel = true;
						}
					}
				}
			});
		}); //end document.ready method
		var close_window_warning = 'Are you sure that you want to close this window? Any unsaved data will be lost.';
		var top_application_location = "";
		if (String(document.location.hostname).indexOf("localhost") < 0) {
			top_application_location = "/" + document.location.pathname.split("/")[1];
		}
		
	</script>
    </telerik:RadCodeBlock>
</head>
<body>
	<form id="form1" runat="server">
	<asp:HiddenField ID="hdnBtnPostback" runat="server" />
	<telerik:RadScriptManager ID="RadScriptManager1" runat="server" AsyncPostBackTimeout="3600">
	</telerik:RadScriptManager>
	<telerik:RadAjaxManager ID="RadAjaxManager1" runat="server" AsyncPostBackTimeout="3600">
	</telerik:RadAjaxManager>
	 <div id="outerPageContainer" class="outerPageContainer">
		<telerik:RadAjaxPanel ID="MainPanel" runat="server" CssClass="mainPanel" Width="100%" Height="100%">
		<div id="innerPageContainer" class="innerPageContainer" style="overflow: visible;">
            <div id="paddingContainer" class="paddingContainer">
	<div class="title"><asp:Image ID="Image2" runat="server" ImageUrl="~/images/black-user-accounts-16.png" ImageAlign="Baseline" />
		<span style="color: #5b9ca6; font-size: 1.3em;">Permissions for Uncategorized Passwords</span>
	</div>

	<table style="padding: 0px; border-spacing: 0px;" class="welcomeMessage">
	<tr>
		<td style="padding-right: 8px;"><img src="/App_Themes/images/info.png" alt="[i]" style="height: 20px;" /></td>
		<td>
			<p style="margin: 0px; padding: 0px;">Users and security groups with access to this password. Click a user or security group from the list below to see the properties assigned to them for this password.</p>
		<telerik:RadCodeBlock ID="RadCodeBlock1" runat="server">
		<div style="text-overflow:ellipsis; overflow:hidden; white-space:nowrap;">
			<h3 class="passwordList"><%: Session("Title").ToString() %> (<%: Session("PasswordList") %>)</h3>
		</div>
		</telerik:RadCodeBlock>
	</td>
	</tr>
	</table>
	 <!-- HierarchyLoadMode is required as part of MasterTableView so the expand/collapse images show for the Security Groups rows -->
	<telerik:RadGrid ID="RadGrid1" runat="server" AllowPaging="True" AllowSorting="True" Skin="Metro" AutoGenerateColumns="False" AllowColumnResize="True" ShowStatusBar="True" EnableLinqExpressions="False" PageSize="5">
		<PagerStyle Mode="Advanced" />
		<MasterTableView DataKeyNames="PasswordACLID,Permissions,SecurityGroupID,ADSecurityGroup,UserID,UserSecurityGroup,AccessExpiresAt,AccessExpiresOnPasswordChange" ClientDataKeyNames="PasswordACLID,Permissions,SecurityGroupID,ADSecurityGroup,UserID,UserSecurityGroup,AccessExpiresAt,AccessExpiresOnPasswordChange" HierarchyLoadMode="ServerBind">
		<Columns>
			<telerik:GridTemplateColumn UniqueName="UserSecurityGroup" DataField="UserSecurityGroup" SortExpression="UserSecurityGroup" HeaderText="User or Security Group" HeaderStyle-HorizontalAlign="Left" ItemStyle-HorizontalAlign="Left">
				<itemtemplate>
			<asp:Image ID="SecurityGroupImage" BorderWidth="0" Style="vertical-align: middle; width: 12px; height: 12px;" runat="server" ImageUrl='<%# IIf(Not DataBinder.Eval(Container.DataItem, "SecurityGroupID").ToString() = "", IIf(DataBinder.Eval(Container.DataItem, "ADSecurityGroup") = "1", "~/images/securitygroups.png", "~/images/securitygroupslocal.png"), "~/images/useraccount.png") %>' />
			<%# IIf(HttpUtility.HtmlEncode(DataBinder.Eval(Container.DataItem, "UserSecurityGroup").ToString()) = "", "&nbsp;", HttpUtility.HtmlEncode(Eval("UserSecurityGroup").ToString())) %>
             <asp:Image ID="AccessNotesImage" BorderWidth="0" Style="vertical-align: middle;" runat="server" ImageUrl='<%# IIf(HttpUtility.HtmlEncode(DataBinder.Eval(Container.DataItem, "AccessNotes").ToString()) Is DBNull.Value Or HttpUtility.HtmlEncode(DataBinder.Eval(Container.DataItem, "AccessNotes").ToString()) = "", "~/images/spacer.gif", "~/images/comment.png") %>' Visible='<%# IIf(HttpUtility.HtmlEncode(DataBinder.Eval(Container.DataItem, "AccessNotes").ToString()) Is DBNull.Value Or HttpUtility.HtmlEncode(DataBinder.Eval(Container.DataItem, "AccessNotes").ToString()) = "", "false", "true") %>' />
             <telerik:RadToolTip ID="RadToolTip1" runat="server" TargetControlID="AccessNotesImage" RelativeTo="Element" Position="BottomCenter" Skin="Silk" AutoCloseDelay="60000"><%# HttpUtility.HtmlEncode(Eval("AccessNotes").ToString())%></telerik:RadToolTip>
			</itemtemplate>
				</telerik:GridTemplateColumn>
				 <telerik:GridTemplateColumn UniqueName="SiteLocation" DataField="SiteLocation" SortExpression="SiteLocation" HeaderText="Site Location" DataType="System.String" HeaderStyle-HorizontalAlign="Center"  ItemStyle-HorizontalAlign="Center" HeaderStyle-Width="200px">
				<itemtemplate><%# HttpUtility.HtmlEncode(Eval("SiteLocation")) %></itemtemplate>
				<ItemStyle />
			</telerik:GridTemplateColumn>
			<telerik:GridTemplateColumn UniqueName="ViewPermissions" DataField="Permissions" SortExpression="Permissions" HeaderText="View" DataType="System.String" HeaderTooltip="Read only access to passwords" HeaderStyle-HorizontalAlign="Center"  ItemStyle-HorizontalAlign="Center" HeaderStyle-Width="80px" Reorderable="false">
							<itemtemplate><asp:Image ID="ViewPermissionsImage" BorderWidth="0" Style="vertical-align: middle;" runat="server" ImageUrl='<%# IIf(DataBinder.Eval(Container.DataItem, "Permissions") = "V", "/images/yes.png", "~/images/spacer.gif") %>' /></itemtemplate>
				<ItemStyle />
				</telerik:GridTemplateColumn>
				
				 <telerik:GridTemplateColumn UniqueName="ModifyPermissions" DataField="Permissions" SortExpression="Permissions" HeaderText="Modify" DataType="System.String" HeaderTooltip="Add, edit & delete passwords" HeaderStyle-HorizontalAlign="Center"  ItemStyle-HorizontalAlign="Center" HeaderStyle-Width="85px" Reorderable="false">
							<itemtemplate><asp:Image ID="ModifyPermissionsImage" BorderWidth="0" Style="vertical-align: middle;" runat="server" ImageUrl='<%# IIf(DataBinder.Eval(Container.DataItem, "Permissions") = "M", "/images/yes.png", "~/images/spacer.gif") %>' /></itemtemplate>
				<ItemStyle />
				</telerik:GridTemplateColumn> 
				<telerik:GridTemplateColumn UniqueName="AccessExpiresAt" DataField="AccessExpiresAt" SortExpression="Permissions" HeaderText="Expires" DataType="System.String" HeaderTooltip="At what time will access be removed from the individual Password" HeaderStyle-HorizontalAlign="Center"  ItemStyle-HorizontalAlign="Center" HeaderStyle-Width="100px" Reorderable="false">
							<itemtemplate>
			<asp:Image ID="ExpiresAtImage" BorderWidth="0" Style="vertical-align: middle;" runat="server" ImageUrl='<%# IIf(Not DataBinder.Eval(Container.DataItem, "AccessExpiresAt").ToString() = "", "~/images/expires_at.png", "~/images/spacer.gif") %>' />
			<asp:Image ID="ExpiresChangeImage" BorderWidth="0" title="Access to password will expire on next password changed" Style="vertical-align: middle;" runat="server" ImageUrl='<%# IIf(DataBinder.Eval(Container.DataItem, "AccessExpiresOnPasswordChange").ToString() = "True", "~/images/black-toggle-16.png", "~/images/spacer.gif") %>' />
		</itemtemplate>
				<ItemStyle />
			</telerik:GridTemplateColumn>
			<telerik:GridTemplateColumn UniqueName="OneTimeAccess" DataField="OneTimeAccess" SortExpression="OneTimeAccess" HeaderText="One-Time Access" DataType="System.String" HeaderStyle-HorizontalAlign="Center"  ItemStyle-HorizontalAlign="Center" HeaderStyle-Width="100px" Reorderable="false">
				<itemtemplate>
			<asp:Image ID="OneTimeAccessImage" BorderWidth="0" Style="vertical-align: middle;" runat="server" ImageUrl='<%# IIf(DataBinder.Eval(Container.DataItem, "OneTimeAccess").ToString() = "True", "/images/yes.png", "~/images/spacer.gif") %>' />
		</itemtemplate>
				<ItemStyle />
				</telerik:GridTemplateColumn>
		</Columns>
		</MasterTableView>
		<GroupingSettings CaseSensitive="false" />
		<ClientSettings AllowColumnsReorder="false"  EnableRowHoverStyle="true">
			<Selecting AllowRowSelect="false" />
			<Resizing AllowResizeToFit="true" AllowColumnResize="true" AllowRowResize="false" ResizeGridOnColumnResize="false" ClipCellContentOnResize="false" EnableRealTimeResize="false"/>
		</ClientSettings>
		<FilterMenu Skin="Metro" EnableTheming="True">
		<CollapseAnimation Type="OutQuint" Duration="200" />
		</FilterMenu>
	</telerik:RadGrid>
</div>
            </div>
		</telerik:RadAjaxPanel>
         
     <div id="popupFooter" class="popupFooter">
          <asp:LinkButton ID="CloseButton" runat="server" CssClass="stLink2" CausesValidation="false" OnClientClick="Close_Window();" style="margin-right: 22px;">Close</asp:LinkButton>
    </div>
        <!-- popupmessage is used to display a message from the bottom of the screen informing the user of certain progress to their actions -->
		
	</div>
</form>
</body>
</html>
