<%@ Page Language="C#" AutoEventWireup="false" Inherits="slnWAEntityModify.wfrmAuthorModify" %>
<html>
<head><title>Author Details Modification</title></head>
<body>
  <form id="Form1" method="post" runat="server">
    <p>Choose Author name: <asp:DropDownList id="ddlAuthors" runat="server" AutoPostBack="True" /></p>
    <table>
      <tr><td>ID</td><td><asp:TextBox id="txtID" runat="server" /></td></tr>
      <tr><td>Last Name</td><td><asp:TextBox id="txtLname" runat="server" /></td></tr>
      <tr><td>First Name</td><td><asp:TextBox id="txtFname" runat="server" /></td></tr>
      <tr><td>Phone</td><td><asp:TextBox id="txtPhone" runat="server" /></td></tr>
      <tr><td>Address</td><td><asp:TextBox id="txtAddress" runat="server" /></td></tr>
      <tr><td>City</td><td><asp:TextBox id="txtCity" runat="server" /></td></tr>
      <tr><td>State</td><td><asp:TextBox id="txtState" runat="server" /></td></tr>
      <tr><td>Zip</td><td><asp:TextBox id="txtZip" runat="server" /></td></tr>
      <tr><td>Contract</td><td><asp:TextBox id="txtContract" runat="server" /></td></tr>
    </table>
    <p>
      <asp:Button id="btnModify" runat="server" Text="Modify" />
      <asp:Button id="btnSave" runat="server" Text="Save" />
      <asp:Button id="btnCancel" runat="server" Text="Cancel" />
    </p>
    <p><asp:Label id="lblOut" runat="server" /></p>
  </form>
</body>
</html>
