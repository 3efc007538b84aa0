/*
 * Runs the business-layer managers, each made with no arguments, as the pages call them: it adds
 * an advertiser, an image, an advertisement tied to both, and one impression and one click-through
 * for that advertisement. The last two checks read through repositories built with no database
 * name, which take the config file's defaultDatabase setting, so they find the rows only if that
 * setting names the database the managers wrote to.
 */
using System;
using DotNetCore.BannerManagement.BLL;
using DotNetCore.BannerManagement.DAL.Domain.pelrodor_AdvertiserRepositoryArtifacts;
using DotNetCore.BannerManagement.DAL.Domain.pelrodor_ClickThroughRepositoryArtifacts;
using DotNetCore.BannerManagement.DAL.Domain.pelrodor_ImpressionRepositoryArtifacts;
using DotNetCore.BannerManagement.Domain;
using Xunit;

namespace DotNetCore.BannerManagement.Tests
{
    public class ManagerTests
    {
        [Fact]
        public void ManagersWorkAsThePagesCallThem()
        {
            pelrodor_Advertiser advertiser = new pelrodor_Advertiser(0, "Managed");
            new pelrodor_AdvertiserRepository("BannerManagement").Add(advertiser);
            Assert.Contains(new AdvertiserManager().GetAllAdvertisers(), a => a.ID == advertiser.ID && a.Name == "Managed");

            ImageManager imageManager = new ImageManager();
            pelrodor_Image image = new pelrodor_Image { ContentType = "image/png", Image = new byte[] { 1, 2, 3 }, Width = 3, Height = 1 };
            // InsertImage must set image.ID so that the bytes can be read back by it.
            imageManager.InsertImage(image);
            Assert.Equal(new byte[] { 1, 2, 3 }, imageManager.GetImageByID(image.ID).Image);

            AdvertisementManager advertisementManager = new AdvertisementManager();
            pelrodor_Advertisement ad = new pelrodor_Advertisement { Active = true, AdvertiserID = advertiser.ID, ImageID = image.ID, URL = "http://example.invalid/" };
            advertisementManager.InsertAdvertisement(ad);
            Assert.Equal(image.ID, advertisementManager.GetAdvertisementByID(ad.ID).ImageID);
            Assert.NotNull(advertisementManager.GetNextAdvertisement());

            new ImpressionManager().InsertImpression(ad.ID);
            new ClickThroughManager().InsertClickThrough(ad.ID);
            // Assert.Single passes only when exactly one row matches, and the advertisement ID is
            // new, so exactly one impression and one click-through are expected.
            Assert.Single(new pelrodor_ImpressionRepository().GetAllFromdnc_Impression(), i => i.AdvertisementID == ad.ID);
            Assert.Single(new pelrodor_ClickThroughRepository().GetAllFromdnc_ClickThrough(), c => c.AdvertisementID == ad.ID);
        }
    }
}
