Imports System.Web
Imports System.Web.Security
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.WebControls.WebParts
Imports System.Web.UI.HtmlControls
Imports DotNetCore.BannerManagement.Domain
Imports DotNetCore.BannerManagement.BLL


Partial Public Class AdvertisementUpload
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Advertisers are bound only on the first request, so the upload postback keeps the user's
    ''' selected advertiser instead of rebinding and resetting it.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        If Not Me.IsPostBack Then
            Me.OnViewInitialized()
        End If

        Me.OnViewLoaded()
    End Sub


    Private Sub OnViewLoaded()

    End Sub

    Private Sub OnViewInitialized()

        Dim manager As AdvertiserManager = New AdvertiserManager()

        Me.ddlAdvertisers.DataSource = manager.GetAllAdvertisers()
        Me.ddlAdvertisers.DataBind()


    End Sub


    Protected Sub btnUpload_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUpload.Click


        ' Without a posted file the click does nothing and no image or advertisement is saved.
        If Me.fuBanner.HasFile Then

            Dim fileSize As Integer = Convert.ToInt32(fuBanner.PostedFile.InputStream.Length)
            ' The buffer is sized exactly to the stream length, so a 2048-byte upload gives
            ' indices 0 to 2047.
            Dim imgData As Byte() = New Byte(fileSize - 1) {}

            fuBanner.PostedFile.InputStream.Read(imgData, 0, fileSize)
            ' Read leaves the stream at its end, so it is rewound before decoding; otherwise
            ' FromStream would find no data.
            fuBanner.PostedFile.InputStream.Position = 0
            ' Decoding supplies the format, width and height, and throws if the upload is not a
            ' readable image.
            Dim imgtest As System.Drawing.Image = System.Drawing.Image.FromStream(fuBanner.PostedFile.InputStream)

            Dim manager As DotNetCore.BannerManagement.BLL.ImageManager = New DotNetCore.BannerManagement.BLL.ImageManager()

            Dim img As DotNetCore.BannerManagement.Domain.pelrodor_Image = New DotNetCore.BannerManagement.Domain.pelrodor_Image()
            img.Image = imgData
            img.ContentType = GetImageContentType(imgtest)
            img.Name = Me.txtName.Text
            img.Width = imgtest.Width
            img.Height = imgtest.Height
            ' The decoded image is disposed once its format and size are copied, since only the
            ' raw bytes are stored.
            imgtest.Dispose()
            ' The image is inserted first because the advertisement below takes its ImageID from
            ' img.ID after this call.
            manager.InsertImage(img)


            Dim advManager As DotNetCore.BannerManagement.BLL.AdvertisementManager = New DotNetCore.BannerManagement.BLL.AdvertisementManager()

            Dim adv As DotNetCore.BannerManagement.Domain.pelrodor_Advertisement = New DotNetCore.BannerManagement.Domain.pelrodor_Advertisement()

            adv.Active = True

            adv.AdvertiserID = Me.ddlAdvertisers.SelectedValue
            adv.AlternateText = Me.txtAltText.Text
            ' Both dates must be typed day-first, so 05/03 is the fifth of March; any other shape
            ' throws FormatException.
            adv.EndDate = DateTime.ParseExact(Me.txtEndDate.Text, "dd/MM/yyyy", Nothing)
            adv.startDate = DateTime.ParseExact(Me.txtStartDate.Text, "dd/MM/yyyy", Nothing)

            adv.ImageID = img.ID
            adv.Name = Me.txtName.Text
            adv.URL = Me.txtURL.Text
            advManager.InsertAdvertisement(adv)

        End If

    End Sub

    ''' <summary>
    ''' Matches the decoded format's GUID against the installed decoders to get a MIME type such as
    ''' image/png, falling back to a generic binary type when none matches.
    ''' </summary>
    Private Shared Function GetImageContentType(ByVal image As System.Drawing.Image) As String
        For Each codec As System.Drawing.Imaging.ImageCodecInfo In System.Drawing.Imaging.ImageCodecInfo.GetImageDecoders()
            If codec.FormatID = image.RawFormat.Guid Then
                Return codec.MimeType
            End If
        Next
        Return "application/octet-stream"
    End Function
End Class
