<%@ Page Language="C#" %>
<html>
<head><title>Home</title></head>
<body>
  <h3>Home</h3>
  <p>You are logged in as a user. <a href="WebForm1.aspx">Log out</a></p>
</body>
</html>
