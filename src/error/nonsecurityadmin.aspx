<%@ Page Language="vb" %>
<!DOCTYPE html>
<html>
<head><title>Not a security administrator</title></head>
<body><p>Only a security administrator may use this page.</p></body>
</html>
