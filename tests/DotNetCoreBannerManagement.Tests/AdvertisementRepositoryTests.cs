/*
 * Integration tests that run the advertisement repository against the database under the
 * connection-string name BannerManagement. One test adds, reads, updates and deletes an
 * advertisement, and the other empties the table and checks which row GetNextAdvertisement picks.
 * Parallel runs are off for the whole assembly because every test class writes to that database
 * and this class deletes every advertisement in it.
 */
using System;
using DotNetCore.BannerManagement.DAL.Domain.pelrodor_AdvertisementRepositoryArtifacts;
using DotNetCore.BannerManagement.DAL.Domain.pelrodor_ImpressionRepositoryArtifacts;
using DotNetCore.BannerManagement.Domain;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace DotNetCore.BannerManagement.Tests
{
    public class AdvertisementRepositoryTests
    {
        private readonly pelrodor_AdvertisementRepository repository = new pelrodor_AdvertisementRepository("BannerManagement");

        [Fact]
        public void AddGetSaveAndRemove()
        {
            pelrodor_Advertisement ad = new pelrodor_Advertisement(true, 3, "alt", new DateTime(2030, 1, 2), 0, 7, "name", new DateTime(2020, 1, 2), "http://example.invalid/");
            repository.Add(ad);
            // Add writes the generated key back into ad.ID, so a non-zero ID here shows that the
            // row exists and can be read back by it.
            Assert.NotEqual(0, ad.ID);

            // The default constructor takes the database that the config file names as default.
            pelrodor_AdvertisementRepository byDefault = new pelrodor_AdvertisementRepository();
            pelrodor_Advertisement read = byDefault.Getdnc_AdvertisementByID(ad.ID);
            Assert.Equal(new object[] { true, 3, "alt", new DateTime(2030, 1, 2), 7, "name", new DateTime(2020, 1, 2), "http://example.invalid/" },
                new object[] { read.Active, read.AdvertiserID, read.AlternateText, read.EndDate, read.ImageID, read.Name, read.startDate, read.URL });

            ad.Active = false;
            ad.URL = "http://example.invalid/other";
            // A null EndDate checks that a cleared date is stored as a database null and read back
            // as null, while the untouched ImageID must keep its value of 7.
            ad.EndDate = null;
            repository.Save(ad);
            read = repository.GetAllFromdnc_Advertisement().Find(a => a.ID == ad.ID);
            Assert.False(read.Active);
            Assert.Equal("http://example.invalid/other", read.URL);
            Assert.Null(read.EndDate);
            Assert.Equal(7, read.ImageID);

            repository.Remove(ad.ID);
            // Once the row is gone, the by-ID lookup finds no rows and gives null.
            Assert.Null(repository.Getdnc_AdvertisementByID(ad.ID));
        }

        [Fact]
        public void NextAdvertisementIsTheLeastShownOfTheRunningActiveOnes()
        {
            // Every advertisement is removed first so that only the rows added below compete, and
            // an empty table must give null.
            foreach (pelrodor_Advertisement old in repository.GetAllFromdnc_Advertisement())
            {
                repository.Remove(old.ID);
            }
            Assert.Null(repository.GetNextAdvertisement());

            DateTime now = DateTime.Now;
            // None of these three is running now: one is inactive, one starts tomorrow and one
            // ended yesterday.
            repository.Add(new pelrodor_Advertisement { Active = false });
            repository.Add(new pelrodor_Advertisement { Active = true, startDate = now.AddDays(1) });
            repository.Add(new pelrodor_Advertisement { Active = true, EndDate = now.AddDays(-1) });
            Assert.Null(repository.GetNextAdvertisement());

            // Dates, text and URL left out take the procedure's defaults: no dates hold every moment.
            pelrodor_Advertisement undated = new pelrodor_Advertisement { Active = true };
            pelrodor_Advertisement dated = new pelrodor_Advertisement { Active = true, startDate = now.AddDays(-1), EndDate = now.AddDays(1) };
            repository.Add(undated);
            repository.Add(dated);

            // Both start with no impressions and the undated one, added first, is expected. After
            // one impression for it, dated is the least shown (0 against 1); once dated has one
            // too, they tie at 1 each and undated is expected again.
            pelrodor_Advertisement next = repository.GetNextAdvertisement();
            Assert.Equal(undated.ID, next.ID);
            Assert.Null(next.startDate);
            Assert.Null(next.URL);

            pelrodor_ImpressionRepository impressions = new pelrodor_ImpressionRepository("BannerManagement");
            impressions.Add(new pelrodor_Impression(undated.ID, now));
            Assert.Equal(dated.ID, repository.GetNextAdvertisement().ID);
            impressions.Add(new pelrodor_Impression(dated.ID, now));
            Assert.Equal(undated.ID, repository.GetNextAdvertisement().ID);
        }
    }
}
