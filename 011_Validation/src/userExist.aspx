<%@ Page Language="C#" AutoEventWireup="false" Inherits="Validation.userExist" %>
<html>
<head><title>User exists</title></head>
<body>
  <form id="Form1" method="post" runat="server">
    <p><asp:Label id="Label1" runat="server">This user name is taken.</asp:Label></p>
    <p><asp:Label id="Label2" runat="server">Please choose another one.</asp:Label></p>
    <p><asp:HyperLink id="HyperLink1" runat="server" NavigateUrl="registration.aspx">Back to registration</asp:HyperLink></p>
  </form>
</body>
</html>
