<%@ Page Language="C#" AutoEventWireup="false" Inherits="Validation.WebForm1" %>
<html>
<head><title>Login</title></head>
<body>
  <form id="Form1" method="post" runat="server">
    <p><asp:Label id="Label1" runat="server">User Name</asp:Label> <asp:TextBox id="userName" runat="server" /></p>
    <p><asp:Label id="Label2" runat="server">Password</asp:Label> <asp:TextBox id="userPassword" runat="server" TextMode="Password" /></p>
    <p><asp:Button id="Button" runat="server" Text="Login" /></p>
    <p><asp:HyperLink id="HyperLink1" runat="server" NavigateUrl="registration.aspx">New user? Register</asp:HyperLink></p>
  </form>
</body>
</html>
