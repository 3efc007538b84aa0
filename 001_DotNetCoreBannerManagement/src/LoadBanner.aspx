<%@ Page AutoEventWireup="false" Inherits="DotNetCore.BannerManagement.LoadBanner" %>
<!DOCTYPE html>
<html>
<head><title>Banner image</title></head>
<body>
    <form id="form1" runat="server">
    </form>
</body>
</html>
