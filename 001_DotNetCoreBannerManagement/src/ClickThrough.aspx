<%@ Page AutoEventWireup="false" Inherits="DotNetCore.BannerManagement.ClickThrough" %>
<!DOCTYPE html>
<html>
<head><title>Click-through</title></head>
<body>
    <form id="form1" runat="server">
    </form>
</body>
</html>
