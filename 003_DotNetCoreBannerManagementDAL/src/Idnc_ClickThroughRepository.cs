using System.Collections.Generic;
using DotNetCore.BannerManagement.Domain;

namespace DotNetCore.BannerManagement.DAL
{	
	/// <summary>
	/// This interface supports the Framework infrastructure and is not intended to be used directly from your code.
	/// </summary>
	public interface Idnc_ClickThroughRepository
	{
		/// <summary>
		/// Returns every click-through row.
		/// </summary>
		List<pelrodor_ClickThrough> GetAllFromdnc_ClickThrough();

		/// <summary>
		/// The entity's ID is not updated after insert, because the insert factory leaves SetNewID
		/// empty.
		/// </summary>
		void Add(pelrodor_ClickThrough pelrodor_ClickThrough);		
	}
}
