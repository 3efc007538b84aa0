/*
 * Round-trip tests for the advertiser, image, click-through and impression repositories against
 * the BannerManagement database. Each test writes through the repository and reads back through
 * its select queries; the advertiser and image tests also save a change and then remove the row.
 */
using System;
using DotNetCore.BannerManagement.DAL.Domain.pelrodor_AdvertiserRepositoryArtifacts;
using DotNetCore.BannerManagement.DAL.Domain.pelrodor_ClickThroughRepositoryArtifacts;
using DotNetCore.BannerManagement.DAL.Domain.pelrodor_ImageRepositoryArtifacts;
using DotNetCore.BannerManagement.DAL.Domain.pelrodor_ImpressionRepositoryArtifacts;
using DotNetCore.BannerManagement.Domain;
using Xunit;

namespace DotNetCore.BannerManagement.Tests
{
    public class RepositoryTests
    {
        [Fact]
        public void AdvertisersAreAddedSavedAndRemoved()
        {
            pelrodor_AdvertiserRepository repository = new pelrodor_AdvertiserRepository("BannerManagement");
            pelrodor_Advertiser advertiser = new pelrodor_Advertiser(0, "Acme");
            repository.Add(advertiser);
            Assert.Equal("Acme", repository.GetAllFromdnc_Advertiser().Find(a => a.ID == advertiser.ID).Name);

            advertiser.Name = "Acme Ltd";
            repository.Save(advertiser);
            Assert.Equal("Acme Ltd", repository.GetAllFromdnc_Advertiser().Find(a => a.ID == advertiser.ID).Name);

            repository.Remove(advertiser.ID);
            Assert.DoesNotContain(repository.GetAllFromdnc_Advertiser(), a => a.ID == advertiser.ID);
        }

        [Fact]
        public void ImagesComeBackAsStored()
        {
            pelrodor_ImageRepository repository = new pelrodor_ImageRepository("BannerManagement");
            pelrodor_Image image = new pelrodor_Image("image/gif", 2, 0, new byte[] { 0, 1, 2, 255, 0 }, "banner", 3);
            repository.Add(image);
            pelrodor_Image read = repository.Getdnc_ImageByID(image.ID);
            // Height and Width come back as decimals, so the expected values are written 2m and
            // 3m, because a boxed int would not equal them. The stored bytes include 0 and 255, so
            // the image data must survive at both ends of the byte range.
            Assert.Equal(new object[] { "image/gif", 2m, new byte[] { 0, 1, 2, 255, 0 }, "banner", 3m },
                new object[] { read.ContentType, read.Height, read.Image, read.Name, read.Width });

            image.Image = new byte[] { 9 };
            // A null Name must be written as a database null and come back as null.
            image.Name = null;
            repository.Save(image);
            read = repository.GetAllFromdnc_Image().Find(i => i.ID == image.ID);
            Assert.Equal(new byte[] { 9 }, read.Image);
            Assert.Null(read.Name);

            repository.Remove(image.ID);
            Assert.Null(repository.Getdnc_ImageByID(image.ID));
        }

        [Fact]
        public void ClickThroughsAndImpressionsAreLogged()
        {
            // A fixed time in whole seconds lets the value read back be compared exactly.
            DateTime moment = new DateTime(2021, 5, 6, 7, 8, 9);
            // A random ID of at least 100000 keeps these log rows apart from those of other tests.
            // No advertisement with this ID is created.
            int advertisementID = new Random().Next(100000, int.MaxValue);

            pelrodor_ClickThroughRepository clickThroughs = new pelrodor_ClickThroughRepository("BannerManagement");
            clickThroughs.Add(new pelrodor_ClickThrough(advertisementID, moment));
            Assert.Equal(moment, clickThroughs.GetAllFromdnc_ClickThrough().Find(c => c.AdvertisementID == advertisementID).ClickThrough);

            // Built with no name, this repository takes the database that the config file's
            // defaultDatabase setting names.
            pelrodor_ImpressionRepository impressions = new pelrodor_ImpressionRepository();
            impressions.Add(new pelrodor_Impression(advertisementID, moment));
            Assert.Equal(moment, impressions.GetAllFromdnc_Impression().Find(i => i.AdvertisementID == advertisementID).Impression);
        }
    }
}
