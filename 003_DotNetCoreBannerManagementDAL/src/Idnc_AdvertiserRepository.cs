using System.Collections.Generic;
using DotNetCore.BannerManagement.Domain;

namespace DotNetCore.BannerManagement.DAL
{	
	/// <summary>
	/// This interface supports the Framework infrastructure and is not intended to be used directly from your code.
	/// </summary>
	public interface Idnc_AdvertiserRepository
	{
		List<pelrodor_Advertiser> GetAllFromdnc_Advertiser();

		/// <summary>
		/// Database validation and concurrency errors are surfaced as repository exceptions.
		/// </summary>
		void Add(pelrodor_Advertiser pelrodor_Advertiser);
		
		void Remove(int iD);
		
		/// <summary>
		/// The update sends name only when it is not null.
		/// </summary>
		void Save(pelrodor_Advertiser pelrodor_Advertiser);		
	}
}
