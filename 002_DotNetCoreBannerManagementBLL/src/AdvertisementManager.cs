/*
 * Business-layer wrapper over the advertisement repository. Each call builds a fresh repository
 * with the "BannerManagement" argument and forwards to it, so calls share no state and need no
 * particular order.
 */
using DotNetCore.BannerManagement.DAL.Domain.pelrodor_AdvertisementRepositoryArtifacts;
using DotNetCore.BannerManagement.Domain;

namespace DotNetCore.BannerManagement.BLL
{
    public class AdvertisementManager
    {
        public pelrodor_Advertisement GetAdvertisementByID(int ID)
        {
            pelrodor_AdvertisementRepository repository = new pelrodor_AdvertisementRepository("BannerManagement");
            return repository.Getdnc_AdvertisementByID(ID);
        }
        /// <summary>
        /// The repository alone decides which advertisement counts as next; this method adds no
        /// selection logic of its own.
        /// </summary>
        public pelrodor_Advertisement GetNextAdvertisement()
        {
            pelrodor_AdvertisementRepository repository = new pelrodor_AdvertisementRepository("BannerManagement");
            return repository.GetNextAdvertisement();
        }

        public void InsertAdvertisement(pelrodor_Advertisement advertisement)
        {
            pelrodor_AdvertisementRepository repository = new pelrodor_AdvertisementRepository("BannerManagement");
            repository.Add(advertisement);
        }
    }
}
