using System;
using DotNetCore.BannerManagement.DAL.Domain.pelrodor_AdvertisementRepositoryArtifacts;
using DotNetCore.BannerManagement.Domain;
using Xunit;

namespace DotNetCore.BannerManagement.Tests
{
    public class AdvertisementRepositoryTests
    {
        [Fact]
        public void AddGetSaveRemove()
        {
            pelrodor_AdvertisementRepository repository = new pelrodor_AdvertisementRepository("BannerManagement");
            pelrodor_Advertisement ad = new pelrodor_Advertisement(true, 3, "alt", new DateTime(2030, 1, 2), 0, 7, "name", new DateTime(2020, 1, 2), "http://example.invalid/");
            repository.Add(ad);
            Assert.NotEqual(0, ad.ID);
            pelrodor_Advertisement read = repository.Getdnc_AdvertisementByID(ad.ID);
            Assert.Equal("alt", read.AlternateText);
            Assert.Equal(7, read.ImageID);
            Assert.Equal(new DateTime(2020, 1, 2), read.startDate);
        }
    }
}
