<%@ Page Language="C#" %>
<html>
<head><title>Login failed</title></head>
<body>
  <h3>Login failed</h3>
  <p>The user name or password is wrong. <a href="WebForm1.aspx">Try again</a></p>
</body>
</html>
