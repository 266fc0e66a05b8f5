<%@ Page Language="C#" %>
<html>
<head><title>Administration</title></head>
<body>
  <h3>Administration</h3>
  <p>You are logged in as an administrator. <a href="WebForm1.aspx">Log out</a></p>
</body>
</html>
