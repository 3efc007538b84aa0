using System.Collections.Generic;
using DotNetCore.BannerManagement.Domain;

namespace DotNetCore.BannerManagement.DAL
{	
	/// <summary>
	/// This interface supports the Framework infrastructure and is not intended to be used directly from your code.
	/// </summary>
	public interface Idnc_ImpressionRepository
	{
		/// <summary>
		/// Returns every impression row.
		/// </summary>
		List<pelrodor_Impression> GetAllFromdnc_Impression();

		/// <summary>
		/// Adds one impression record.
		/// </summary>
		void Add(pelrodor_Impression pelrodor_Impression);		
	}
}
