<%@ Page Language="VB" AutoEventWireup="false" ValidateRequest="true" Explicit="true" ViewStateEncryptionMode="Always" Inherits="admin_hostsoperatingsystems_addhosttype" CodeFile="addhosttype.aspx.vb" %>

<!DOCTYPE html>

<html xmlns="http://www.w3.org/1999/xhtml">
<head runat="server" id="Head1">
    <link href="~/App_Themes/stylesheet-8000.css" type="text/css" rel="stylesheet" />
<script type="text/javascript" src="/App_JScript/jquery-3.4.1.min.js"></script>
<script type="text/javascript" src="/App_JScript/cs_library-8692.min.js"></script>
    <title></title>
    <asp:Literal runat="server" ID="litHead" />
</head>
<body>
    <form id="form1" runat="server">
    <telerik:RadScriptManager ID="RadScriptManager1" runat="server" AsyncPostBackTimeout="3600" />
    <div id="outerPageContainer" class="outerPageContainer">
        <telerik:RadAjaxPanel ID="MainPanel" runat="server" Width="100%" Height="100%" CssClass="mainPanel">
        <div id="innerPageContainer" class="innerPageContainer" style="overflow: visible;">
            <div id="paddingContainer" class="paddingContainer">
         <div class="title"><asp:Image ID="Image2" Runat="server" ImageUrl="~/images/black-hosts-os-16.png" ImageAlign="Baseline" />&nbsp;Add New Host Type</div> 
    <div class="line" style="width: 200px;"></div>  
        <table>
             <tr>
                <td>To add a new Host Type, please fill in the details below.<br /><br /><br />
                </td>
            </tr>
            <tr>
                <td>
                <table>
                <tr><td>
                    <table>
                        <tr>
                            <td style="height: 25px; width: 125px;"><asp:Label ID="Label5" Runat="server" Text="Host Type" /><span class="requiredField">*</span>
                            </td>
                            <td style="height: 25px;"><asp:TextBox ID="HostType" Runat="server" Width="218" MaxLength="50" />
                            </td>
                        </tr>
                    </table>
                </td>
                </tr>
                <tr><td><div class="line" style="margin-bottom: 5px !important;"></div></td></tr>
                <tr><td align="right">
                <asp:LinkButton ID="SaveButton" Runat="server" CssClass="stLink2">Save</asp:LinkButton>
                    <asp:LinkButton ID="CancelButton" Runat="server" CssClass="stLink2" CausesValidation="false">Cancel</asp:LinkButton>
                    </td></tr>
                </table>
                </td>
            </tr>
        </table>
        <asp:RequiredFieldValidator ID="RequiredFieldValidator1" Runat="server" ControlToValidate="HostType" Display="None" ErrorMessage="Host Type is a required field" />
        <asp:ValidationSummary ID="ValidationSummary1" Runat="server" Height="67" ShowMessageBox="True" ShowSummary="False" />
        </div>
            </div>
        </telerik:RadAjaxPanel>
        </div>
    </form>
</body>
</html>
