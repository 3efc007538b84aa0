Namespace Global.DotNetCore.BannerAd

    ''' <summary>
    ''' Shows the next advertisement as a link to its click-through around its banner image,
    ''' and nothing when there is no advertisement to show.
    ''' </summary>
    Public Class BannerAd
        Inherits System.Web.UI.Control

        Protected Overrides Sub Render(ByVal writer As System.Web.UI.HtmlTextWriter)
            Dim manager As DotNetCore.BannerManagement.BLL.AdvertisementManager = New DotNetCore.BannerManagement.BLL.AdvertisementManager()

            Dim ad As DotNetCore.BannerManagement.Domain.pelrodor_Advertisement = manager.GetNextAdvertisement()

            If ad IsNot Nothing Then
                writer.Write("<a href=""ClickThrough.aspx?AdvertisementID={0}""><img src=""LoadBanner.aspx?ID={0}"" alt=""{1}"" /></a>", ad.ID, System.Web.HttpUtility.HtmlAttributeEncode(ad.AlternateText))
            End If
        End Sub

    End Class

End Namespace
