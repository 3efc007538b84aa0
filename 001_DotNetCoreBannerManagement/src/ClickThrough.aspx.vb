Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports DotNetCore.BannerManagement.BLL
Imports DotNetCore.BannerManagement.Domain

Partial Public Class ClickThrough
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Dim advertisementID As Integer
        ' Only a numeric AdvertisementID is logged and redirected to the advertiser; a missing or
        ' non-numeric one takes the else branch.
        If Integer.TryParse(Request.QueryString("AdvertisementID"), advertisementID) Then

            Dim clickThroughManager As DotNetCore.BannerManagement.BLL.ClickThroughManager = New DotNetCore.BannerManagement.BLL.ClickThroughManager()

            ' The click is recorded before the advertisement is looked up.
            clickThroughManager.InsertClickThrough(advertisementID)

            Dim manager As DotNetCore.BannerManagement.BLL.AdvertisementManager = New DotNetCore.BannerManagement.BLL.AdvertisementManager()

            Dim ad As DotNetCore.BannerManagement.Domain.pelrodor_Advertisement = manager.GetAdvertisementByID(advertisementID)

            ' Sends the browser to the advertisement's stored URL, which ends processing of this
            ' page.
            Response.Redirect(ad.URL)

        Else
            Response.Redirect("")
        End If


    End Sub
End Class
