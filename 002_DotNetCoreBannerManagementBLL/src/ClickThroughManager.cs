/*
 * Records one click-through for an advertisement, stamped with the current time, through a
 * repository built fresh for each call.
 */
using System;
using DotNetCore.BannerManagement.DAL.Domain.pelrodor_ClickThroughRepositoryArtifacts;
using DotNetCore.BannerManagement.Domain;

namespace DotNetCore.BannerManagement.BLL
{
    public class ClickThroughManager
    {
        public void InsertClickThrough(int advertisementID)
        {
            pelrodor_ClickThroughRepository repository = new pelrodor_ClickThroughRepository("BannerManagement");
            pelrodor_ClickThrough clickThrough = new pelrodor_ClickThrough();
            clickThrough.AdvertisementID = advertisementID;
            // DateTime.Now is local server time, not UTC, so stored click times depend on the
            // server's time zone.
            clickThrough.ClickThrough = System.DateTime.Now;
            repository.Add(clickThrough);
        }
    }
}
