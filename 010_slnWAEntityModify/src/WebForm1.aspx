<%@ Page Language="C#" AutoEventWireup="false" Inherits="slnWAEntityModify.WebForm1" %>
<html>
<head><title>Login (database)</title></head>
<body>
  <form id="Form1" method="post" runat="server">
    <p>Login ID: <asp:TextBox id="txtLoginID" runat="server" /></p>
    <p>Password: <asp:TextBox id="txtPassword" runat="server" TextMode="Password" /></p>
    <p>Entity: <asp:DropDownList id="ddlEntity" runat="server" /></p>
    <p><asp:Button id="btnSubmit" runat="server" Text="Submit" /></p>
    <p><asp:Label id="lblMessage" runat="server" Visible="False" /></p>
  </form>
</body>
</html>
