Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports DotNetCore.BannerManagement.BLL

Partial Public Class LoadBanner
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Dim ID As Integer
        ' A numeric ID counts an impression and streams the banner; anything else clears the
        ' output so nothing is sent.
        If Integer.TryParse(Request.QueryString("ID"), ID) Then

            LogImpression(ID)

            DisplayAdvertisement(ID)

        Else
            Response.Clear()
        End If

        ' Ending here stops the page's markup from being appended after the image bytes.
        Response.End()
    End Sub

    Private Sub DisplayAdvertisement(ByVal advertisementId As Integer)
        Dim manager As DotNetCore.BannerManagement.BLL.AdvertisementManager = New DotNetCore.BannerManagement.BLL.AdvertisementManager()

        Dim ad As DotNetCore.BannerManagement.Domain.pelrodor_Advertisement = manager.GetAdvertisementByID(advertisementId)


        ' The advertisement only links to its banner, so the image is fetched in a second lookup
        ' by ImageID.
        Me.DisplayImage(ad.ImageID)

    End Sub

    Private Sub DisplayImage(ByVal imageID As Integer)
        Dim manager As DotNetCore.BannerManagement.BLL.ImageManager = New DotNetCore.BannerManagement.BLL.ImageManager()

        Dim img As DotNetCore.BannerManagement.Domain.pelrodor_Image = manager.GetImageByID(imageID)

        Response.Clear()
        ' The stored content type comes from the format found at upload, and nosniff tells the
        ' browser to trust it rather than guess from the bytes.
        Response.ContentType = img.ContentType
        Response.AppendHeader("X-Content-Type-Options", "nosniff")
        Response.BinaryWrite(img.Image)
    End Sub

    Private Sub LogImpression(ByVal advertisementID As Integer)

        Dim impManager As DotNetCore.BannerManagement.BLL.ImpressionManager = New ImpressionManager()

        impManager.InsertImpression(advertisementID)

    End Sub

End Class
