/*
 * Records one impression for an advertisement, stamped with the current time, in the same way as
 * the click-through recorder but writing to the impression repository.
 */
using System;
using DotNetCore.BannerManagement.DAL.Domain.pelrodor_ImpressionRepositoryArtifacts;
using DotNetCore.BannerManagement.Domain;

namespace DotNetCore.BannerManagement.BLL
{
    public class ImpressionManager
    {
        public void InsertImpression(int advertisementID)
        {
            pelrodor_ImpressionRepository repository = new pelrodor_ImpressionRepository("BannerManagement");
            pelrodor_Impression impression = new pelrodor_Impression();
            impression.AdvertisementID = advertisementID;
            // Uses local server time (DateTime.Now), not UTC.
            impression.Impression = System.DateTime.Now;
            repository.Add(impression);
        }
    }
}
