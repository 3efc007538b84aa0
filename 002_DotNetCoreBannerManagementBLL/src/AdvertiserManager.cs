/*
 * Returns the advertiser list by building a new repository on each call and passing its result
 * straight through, with no filtering or caching.
 */
using System.Collections.Generic;
using DotNetCore.BannerManagement.DAL.Domain.pelrodor_AdvertiserRepositoryArtifacts;
using DotNetCore.BannerManagement.Domain;

namespace DotNetCore.BannerManagement.BLL
{
    public class AdvertiserManager
    {
        public List<pelrodor_Advertiser> GetAllAdvertisers()
        {
            pelrodor_AdvertiserRepository repository = new pelrodor_AdvertiserRepository("BannerManagement");
            return repository.GetAllFromdnc_Advertiser();
        }
    }
}
