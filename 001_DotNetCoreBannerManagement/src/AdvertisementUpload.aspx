<%@ Page AutoEventWireup="false" Inherits="DotNetCore.BannerManagement.AdvertisementUpload" %>
<!DOCTYPE html>
<html>
<head><title>Upload a banner</title></head>
<body>
    <form id="frmMain" runat="server">
        <asp:ValidationSummary ID="ValidationSummary1" runat="server" />
        <p>Advertiser: <asp:DropDownList ID="ddlAdvertisers" runat="server" DataTextField="Name" DataValueField="ID" /></p>
        <p>Name: <asp:TextBox ID="txtName" runat="server" /></p>
        <p>Banner: <asp:FileUpload ID="fuBanner" runat="server" /></p>
        <p>Alternate text: <asp:TextBox ID="txtAltText" runat="server" /></p>
        <p>URL: <asp:TextBox ID="txtURL" runat="server" /></p>
        <p>Start date (dd/MM/yyyy): <asp:TextBox ID="txtStartDate" runat="server" /></p>
        <p>End date (dd/MM/yyyy): <asp:TextBox ID="txtEndDate" runat="server" /></p>
        <asp:Button ID="btnUpload" runat="server" Text="Upload" />
    </form>
</body>
</html>
