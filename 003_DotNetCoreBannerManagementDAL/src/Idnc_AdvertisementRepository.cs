using System.Collections.Generic;
using DotNetCore.BannerManagement.Domain;

namespace DotNetCore.BannerManagement.DAL
{	
	/// <summary>
	/// This interface supports the Framework infrastructure and is not intended to be used directly from your code.
	/// </summary>
	public interface Idnc_AdvertisementRepository
	{
		List<pelrodor_Advertisement> GetAllFromdnc_Advertisement();

		/// <summary>
		/// Returns the advertisement with the given ID, built by Getdnc_AdvertisementByIDFactory.
		/// </summary>
		pelrodor_Advertisement Getdnc_AdvertisementByID(int iD);

		/// <summary>
		/// Rows are built by GetNextAdvertisementFactory, which reads the same columns as the other
		/// advertisement factories.
		/// </summary>
		pelrodor_Advertisement GetNextAdvertisement();

		/// <summary>
		/// The inserted entity gets its ID written back from the iD output parameter.
		/// </summary>
		void Add(pelrodor_Advertisement pelrodor_Advertisement);
		
		void Remove(int iD);
		
		void Save(pelrodor_Advertisement pelrodor_Advertisement);		
	}
}
