Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports DotNetCore.BannerManagement.DAL.Domain.pelrodor_AdvertisementRepositoryArtifacts
Imports DotNetCore.BannerManagement.DAL.Domain.pelrodor_AdvertiserRepositoryArtifacts
Imports DotNetCore.BannerManagement.DAL.Domain.pelrodor_ClickThroughRepositoryArtifacts
Imports DotNetCore.BannerManagement.DAL.Domain.pelrodor_ImageRepositoryArtifacts
Imports DotNetCore.BannerManagement.DAL.Domain.pelrodor_ImpressionRepositoryArtifacts
Imports DotNetCore.BannerManagement.Domain
Imports Xunit

' The tests run one at a time against the site that start-site.sh serves.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test drives the running site over HTTP and then checks the result directly in the database
''' through the repositories, all opened with the "BannerManagement" connection name; because tests
''' share that database, they rely on the assembly attribute that runs them one at a time.
''' </summary>
Public Class SiteTests

    ''' <summary>
    ''' Redirects are not followed, so a redirect from ClickThrough.aspx comes back as a 302 whose
    ''' Location header can be checked. Relative paths such as "Default.aspx" resolve against the
    ''' SiteUrl app setting.
    ''' </summary>
    Private ReadOnly client As New HttpClient(New HttpClientHandler With {.AllowAutoRedirect = False}) With {
        .BaseAddress = New Uri(Configuration.ConfigurationManager.AppSettings("SiteUrl"))}

    Private ReadOnly advertisements As New pelrodor_AdvertisementRepository("BannerManagement")

    ''' <summary>
    ''' Stores the image first and reads img.ID right after Add, so it relies on Add filling in the
    ''' new ID. The alternate text holds an ampersand and double quotes so that page output can be
    ''' checked for attribute encoding.
    ''' </summary>
    Private Function AddBanner(bytes As Byte(), url As String) As pelrodor_Advertisement
        Dim img As New pelrodor_Image With {.ContentType = "image/gif", .Image = bytes, .Width = 1, .Height = 1}
        Call New pelrodor_ImageRepository("BannerManagement").Add(img)
        Dim ad As New pelrodor_Advertisement With {.Active = True, .ImageID = img.ID, .AlternateText = "A & ""B""", .URL = url}
        advertisements.Add(ad)
        Return ad
    End Function

    ''' <summary>
    ''' Loads every impression row and filters in memory, so the count covers only the given
    ''' advertisement however many rows other tests left behind.
    ''' </summary>
    Private Function Impressions(advertisementID As Integer) As Integer
        Return New pelrodor_ImpressionRepository("BannerManagement").GetAllFromdnc_Impression().FindAll(Function(i) i.AdvertisementID = advertisementID).Count
    End Function

    Private Function ClickThroughs(advertisementID As Integer) As Integer
        Return New pelrodor_ClickThroughRepository("BannerManagement").GetAllFromdnc_ClickThrough().FindAll(Function(c) c.AdvertisementID = advertisementID).Count
    End Function

    <Fact>
    Public Sub UploadStoresTheImageAndAnAdvertisementForTheChosenAdvertiser()
        Dim advertiser As New pelrodor_Advertiser(0, "Uploader")
        Call New pelrodor_AdvertiserRepository("BannerManagement").Add(advertiser)
        Dim png As Byte()
        Using bitmap As New Drawing.Bitmap(3, 2), stream As New IO.MemoryStream()
            bitmap.Save(stream, Drawing.Imaging.ImageFormat.Png)
            png = stream.ToArray()
        End Using

        ' The GET supplies the hidden form state that the posts echo back, and the new advertiser
        ' must already appear as an option in the list.
        Dim page As String = client.GetStringAsync("AdvertisementUpload.aspx").Result
        Assert.Contains("<option value=""" & advertiser.ID & """>Uploader</option>", page)
        Dim fields As New Dictionary(Of String, String) From {
            {"ddlAdvertisers", advertiser.ID.ToString()}, {"txtName", "Uploaded"}, {"txtAltText", "Uploaded banner"},
            {"txtURL", "http://example.invalid/uploaded"}, {"txtStartDate", "01/02/2020"}, {"txtEndDate", "31/12/2030"}, {"btnUpload", "Upload"}}
        ' First with no file chosen, as a browser sends it, which stores nothing; then a file whose name has no dot.
        For Each fileName As String In {"", "banner"}
            Dim form As New MultipartFormDataContent()
            For Each hidden As String In {"__VIEWSTATE", "__EVENTVALIDATION"}
                ' When a hidden field is absent, the failed Match gives an empty group value, so
                ' an empty string is posted. Both posts reuse the values from this one GET.
                form.Add(New StringContent(Regex.Match(page, "id=""" & hidden & """ value=""([^""]*)""").Groups(1).Value), hidden)
            Next
            For Each field As KeyValuePair(Of String, String) In fields
                form.Add(New StringContent(field.Value), field.Key)
            Next
            ' With no file name, the part carries an empty body, as a browser sends when no file
            ' is chosen.
            Dim file As New ByteArrayContent(If(fileName = "", New Byte() {}, png))
            ' Name and FileName are wrapped in literal quotes so the header reads name="fuBanner";
            ' filename="banner".
            file.Headers.ContentDisposition = New Net.Http.Headers.ContentDispositionHeaderValue("form-data") With {.Name = """fuBanner""", .FileName = """" & fileName & """"}
            form.Add(file)
            Assert.True(client.PostAsync("AdvertisementUpload.aspx", form).Result.IsSuccessStatusCode)
        Next

        ' Single proves that the empty post stored nothing and the post with the dotless file name
        ' stored exactly one advertisement.
        Dim ad As pelrodor_Advertisement = Assert.Single(advertisements.GetAllFromdnc_Advertisement().FindAll(Function(a) a.AdvertiserID = advertiser.ID))
        Assert.Equal({"Uploaded", "Uploaded banner", "http://example.invalid/uploaded"}, {ad.Name, ad.AlternateText, ad.URL})
        ' "01/02/2020" is expected to come back as 1 February 2020, so the site reads the date day
        ' first.
        Assert.Equal(New Date(2020, 2, 1), ad.startDate.Value)
        Assert.Equal(New Date(2030, 12, 31), ad.EndDate.Value)
        Assert.True(ad.Active)
        Dim img As pelrodor_Image = New pelrodor_ImageRepository("BannerManagement").Getdnc_ImageByID(ad.ImageID)
        Assert.Equal(png, img.Image)
        ' The file name "banner" has no extension, so the expected image/png and the 3 by 2 size
        ' must come from the bytes of the bitmap built above.
        Assert.Equal({"image/png", "3", "2"}, {img.ContentType, img.Width.ToString(), img.Height.ToString()})
    End Sub

    <Fact>
    Public Sub DefaultShowsTheNextAdvertisement()
        ' Removing every advertisement gives the empty case, in which the page must contain no
        ' link at all.
        For Each old As pelrodor_Advertisement In advertisements.GetAllFromdnc_Advertisement()
            advertisements.Remove(old.ID)
        Next
        Assert.DoesNotContain("<a href", client.GetStringAsync("Default.aspx").Result)

        Dim ad As pelrodor_Advertisement = AddBanner({1}, "http://example.invalid/")
        ' The alt text A & "B" must come out as A &amp; &quot;B&quot;, and both URLs must carry
        ' the same advertisement ID.
        Assert.Contains(String.Format("<a href=""ClickThrough.aspx?AdvertisementID={0}""><img src=""LoadBanner.aspx?ID={0}"" alt=""A &amp; &quot;B&quot;"" /></a>", ad.ID),
            client.GetStringAsync("Default.aspx").Result)
    End Sub

    <Fact>
    Public Sub LoadBannerServesTheImageAndLogsAnImpression()
        Dim ad As pelrodor_Advertisement = AddBanner({71, 73, 70, 0, 10, 0}, "http://example.invalid/")
        ' Expects the stored bytes returned unchanged with the stored content type, and exactly
        ' one impression logged for this advertisement.
        Dim response As HttpResponseMessage = client.GetAsync("LoadBanner.aspx?ID=" & ad.ID).Result
        Assert.Equal("image/gif", response.Content.Headers.ContentType.MediaType)
        Assert.Equal(New Byte() {71, 73, 70, 0, 10, 0}, response.Content.ReadAsByteArrayAsync().Result)
        Assert.Equal(1, Impressions(ad.ID))
    End Sub

    <Fact>
    Public Sub ClickThroughRedirectsToTheUrlAndLogsAClick()
        Dim ad As pelrodor_Advertisement = AddBanner({1}, "http://example.invalid/target")
        Dim response As HttpResponseMessage = client.GetAsync("ClickThrough.aspx?AdvertisementID=" & ad.ID).Result
        ' Found is status 302, and Location must equal the stored URL exactly.
        Assert.Equal(Net.HttpStatusCode.Found, response.StatusCode)
        Assert.Equal("http://example.invalid/target", response.Headers.Location.ToString())
        Assert.Equal(1, ClickThroughs(ad.ID))
    End Sub

    <Fact>
    Public Sub PagesWithoutANumericIDLogNothing()
        ' Whole-table totals are taken before the requests and compared after them; this
        ' comparison holds only because no other test runs at the same time.
        Dim impressionCount As Integer = New pelrodor_ImpressionRepository("BannerManagement").GetAllFromdnc_Impression().Count
        Dim clickCount As Integer = New pelrodor_ClickThroughRepository("BannerManagement").GetAllFromdnc_ClickThrough().Count

        ' For a non-numeric ID, LoadBanner.aspx returns an empty body, and ClickThrough.aspx still
        ' redirects, but neither may add a row.
        Assert.Empty(client.GetByteArrayAsync("LoadBanner.aspx?ID=x").Result)
        Assert.Equal(Net.HttpStatusCode.Found, client.GetAsync("ClickThrough.aspx?AdvertisementID=x").Result.StatusCode)

        Assert.Equal(impressionCount, New pelrodor_ImpressionRepository("BannerManagement").GetAllFromdnc_Impression().Count)
        Assert.Equal(clickCount, New pelrodor_ClickThroughRepository("BannerManagement").GetAllFromdnc_ClickThrough().Count)
    End Sub

End Class
