<%@ Page Language="C#" %>
<html>
<head><title>Database error</title></head>
<body>
  <h3>Database error</h3>
  <p>The user database could not be reached. <a href="WebForm1.aspx">Try again</a></p>
</body>
</html>
