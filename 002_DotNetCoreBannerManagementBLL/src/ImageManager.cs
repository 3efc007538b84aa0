/*
 * Stores and fetches images by forwarding to a new repository instance on each call, so nothing is
 * kept between calls.
 */
using DotNetCore.BannerManagement.DAL.Domain.pelrodor_ImageRepositoryArtifacts;
using DotNetCore.BannerManagement.Domain;

namespace DotNetCore.BannerManagement.BLL
{
    public class ImageManager
    {
        public void InsertImage(pelrodor_Image image)
        {
            pelrodor_ImageRepository repository = new pelrodor_ImageRepository("BannerManagement");
            repository.Add(image);
        }

        public pelrodor_Image GetImageByID(int imageID)
        {
            pelrodor_ImageRepository repository = new pelrodor_ImageRepository("BannerManagement");
            // What comes back for an unknown ID is up to the repository.
            return repository.Getdnc_ImageByID(imageID);
        }
    }
}
