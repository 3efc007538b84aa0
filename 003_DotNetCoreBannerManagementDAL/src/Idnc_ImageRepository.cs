using System.Collections.Generic;
using DotNetCore.BannerManagement.Domain;

namespace DotNetCore.BannerManagement.DAL
{	
	/// <summary>
	/// This interface supports the Framework infrastructure and is not intended to be used directly from your code.
	/// </summary>
	public interface Idnc_ImageRepository
	{
		List<pelrodor_Image> GetAllFromdnc_Image();

		/// <summary>
		/// Returns the image with the given ID, built by Getdnc_ImageByIDFactory.
		/// </summary>
		pelrodor_Image Getdnc_ImageByID(int iD);

		/// <summary>
		/// After insert, ID is set from the iD output parameter.
		/// </summary>
		void Add(pelrodor_Image pelrodor_Image);
		
		void Remove(int iD);
		
		void Save(pelrodor_Image pelrodor_Image);		
	}
}
