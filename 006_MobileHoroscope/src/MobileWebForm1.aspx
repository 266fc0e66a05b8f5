<%@ Page Language="C#" AutoEventWireup="false" Inherits="MobileHoroscope.MobileWebForm1" %>
<%@ Register TagPrefix="mobile" Namespace="System.Web.UI.MobileControls" Assembly="MobileControls" %>
<html>
<head><title>Horoscope</title></head>
<body>
  <mobile:Form id="frmSelectZodiac" runat="server">
    <mobile:Label id="Label1" runat="server">Select your sign</mobile:Label>
    <mobile:SelectionList id="SelectionList1" runat="server">
      <asp:ListItem>Aries</asp:ListItem>
      <asp:ListItem>Taurus</asp:ListItem>
      <asp:ListItem>Gemini</asp:ListItem>
      <asp:ListItem>Cancer</asp:ListItem>
      <asp:ListItem>Leo</asp:ListItem>
      <asp:ListItem>Virgo</asp:ListItem>
      <asp:ListItem>Libra</asp:ListItem>
      <asp:ListItem>Scorpio</asp:ListItem>
      <asp:ListItem>Sagittarius</asp:ListItem>
      <asp:ListItem>Capricorn</asp:ListItem>
      <asp:ListItem>Aquarius</asp:ListItem>
      <asp:ListItem>Pisces</asp:ListItem>
    </mobile:SelectionList>
    <mobile:Command id="cmdHor" runat="server" Text="Get Horoscope" />
    <mobile:Label id="Label2" runat="server">or</mobile:Label>
    <mobile:Command id="Command1" runat="server" Text="Horoscope by date" />
  </mobile:Form>
  <mobile:Form id="frmHorByDate" runat="server">
    <mobile:Label id="Label3" runat="server">Select a date</mobile:Label>
    <mobile:SelectionList id="SelectionListByDate" runat="server">
      <asp:ListItem>01-12-2003</asp:ListItem>
      <asp:ListItem>02-12-2003</asp:ListItem>
      <asp:ListItem>03-12-2003</asp:ListItem>
      <asp:ListItem>04-12-2003</asp:ListItem>
      <asp:ListItem>05-12-2003</asp:ListItem>
      <asp:ListItem>06-12-2003</asp:ListItem>
      <asp:ListItem>07-12-2003</asp:ListItem>
      <asp:ListItem>08-12-2003</asp:ListItem>
      <asp:ListItem>09-12-2003</asp:ListItem>
      <asp:ListItem>10-12-2003</asp:ListItem>
      <asp:ListItem>11-12-2003</asp:ListItem>
      <asp:ListItem>12-12-2003</asp:ListItem>
    </mobile:SelectionList>
    <mobile:Command id="Command2" runat="server" Text="Get Horoscope" />
  </mobile:Form>
  <mobile:Form id="frmHoroscope" runat="server">
    <mobile:Label id="lblHor" runat="server" />
    <mobile:TextView id="txtHor" runat="server" />
    <mobile:Command id="cmdGoBack" runat="server" Text="Back" />
  </mobile:Form>
</body>
</html>
