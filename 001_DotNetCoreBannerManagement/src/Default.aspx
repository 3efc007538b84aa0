<%@ Page AutoEventWireup="false" Inherits="DotNetCore.BannerManagement._Default" %>
<%@ Register TagPrefix="cc1" Namespace="DotNetCore.BannerAd" Assembly="DotNetCoreBannerManagement" %>
<!DOCTYPE html>
<html>
<head><title>Banner</title></head>
<body>
    <form id="form1" runat="server">
        <cc1:BannerAd ID="ServerControl11" runat="server" />
    </form>
</body>
</html>
