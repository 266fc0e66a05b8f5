<%@ Page Language="C#" AutoEventWireup="false" Inherits="Validation.WebForm2" %>
<html>
<head><title>Registration</title></head>
<body>
  <form id="Form1" method="post" runat="server">
    <p><asp:Label id="Label5" runat="server">Register a new user</asp:Label></p>
    <p><asp:Label id="Label1" runat="server">User Name</asp:Label> <asp:TextBox id="textName" runat="server" /></p>
    <p><asp:Label id="Label2" runat="server">Password</asp:Label> <asp:TextBox id="textPassword" runat="server" TextMode="Password" /></p>
    <p><asp:Label id="Label3" runat="server">Address</asp:Label> <asp:TextBox id="textAddress" runat="server" /></p>
    <p><asp:Label id="Label4" runat="server">Email ID</asp:Label> <asp:TextBox id="textEmailid" runat="server" /></p>
    <p><asp:Button id="Button1" runat="server" Text="Register" /></p>
  </form>
</body>
</html>
