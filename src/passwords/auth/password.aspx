<%@ Page Language="C#" AutoEventWireup="false" Inherits="passwords_auth_password" %>
<%@ Register TagPrefix="telerik" Namespace="Telerik.Web.UI" Assembly="Stubs" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Password List Authentication</title>
    <asp:Literal ID="litHead" runat="server" />
    <telerik:RadCodeBlock ID="RadCodeBlock1" runat="server" />
</head>
<body>
    <form id="form1" runat="server">
        <telerik:RadScriptManager ID="RadScriptManager1" runat="server" />
        <asp:Timer ID="Timer1" runat="server" Enabled="false" Interval="1000" />
        <telerik:RadAjaxManager ID="RadAjaxManager1" runat="server" />
        <img id="Logo" runat="server" alt="" src="" />
        <h2><asp:Image ID="TitleImage" runat="server" ImageUrl="~/images/bullet_key.png" /> <asp:Label ID="TitleLabel" runat="server" /></h2>
        <telerik:RadCodeBlock ID="RadCodeBlock3" runat="server" />
        <div id="ScreenOptions" runat="server">
            <p><asp:Label ID="DescriptionLabel" runat="server" /></p>
            <asp:TextBox ID="Password" runat="server" TextMode="Password" />
            <asp:LinkButton ID="LogonButton" runat="server" Text="Authenticate" />
            <p><asp:Label ID="StatusLabel" runat="server" Text="Status: Awaiting Login" ForeColor="#777777" /></p>
        </div>
    </form>
</body>
</html>
