/*
 * Turns the current row of an advertisement result set into a new pelrodor_Advertisement by
 * copying nine columns by name. Each column is located with GetOrdinal and checked with IsDBNull
 * before a typed getter reads it, so a NULL column leaves that property at whatever a freshly
 * constructed object holds.
 */
using Microsoft.Practices.Repository;
using Microsoft.Practices.EnterpriseLibrary.Data;
using System.Data;
using System.Data.Common;
using System.Data.SqlClient;
using DotNetCore.BannerManagement.Domain;



namespace DotNetCore.BannerManagement.DAL.Domain.pelrodor_AdvertisementRepositoryArtifacts
{
	/// <summary>
	/// This type supports the Framework infrastructure and is not intended to be used directly from your code. This type is used by the pelrodor_AdvertisementReposity type.
	/// </summary>
	internal class GetAllFromdnc_AdvertisementFactory : IDomainObjectFactory<pelrodor_Advertisement>
	{
		#region IDomainObjectFactory Members
		
		/// <summary>
		/// Reads the row the reader is already on and never moves it. GetOrdinal throws when a
		/// column name is absent, so the result set must carry all nine names even when their
		/// values are NULL.
		/// </summary>
		public pelrodor_Advertisement Construct(IDataReader reader)
		{
			pelrodor_Advertisement domain_pelrodor_Advertisement = new pelrodor_Advertisement();
				
			int ordinal_Active = reader.GetOrdinal("Active");
			if(!reader.IsDBNull(ordinal_Active))
			{
				domain_pelrodor_Advertisement.Active = reader.GetBoolean(ordinal_Active);
			}
							
			// Typed getters such as GetInt32 and GetDateTime do not convert, so AdvertiserID, ID
			// and ImageID must arrive as 32-bit integers and the two dates as date-time values, or
			// the read throws.
			int ordinal_AdvertiserID = reader.GetOrdinal("AdvertiserID");
			if(!reader.IsDBNull(ordinal_AdvertiserID))
			{
				domain_pelrodor_Advertisement.AdvertiserID = reader.GetInt32(ordinal_AdvertiserID);
			}
							
			int ordinal_AlternateText = reader.GetOrdinal("AlternateText");
			if(!reader.IsDBNull(ordinal_AlternateText))
			{
				domain_pelrodor_Advertisement.AlternateText = reader.GetString(ordinal_AlternateText);
			}
							
			int ordinal_EndDate = reader.GetOrdinal("EndDate");
			if(!reader.IsDBNull(ordinal_EndDate))
			{
				domain_pelrodor_Advertisement.EndDate = reader.GetDateTime(ordinal_EndDate);
			}
							
			int ordinal_ID = reader.GetOrdinal("ID");
			if(!reader.IsDBNull(ordinal_ID))
			{
				domain_pelrodor_Advertisement.ID = reader.GetInt32(ordinal_ID);
			}
							
			int ordinal_ImageID = reader.GetOrdinal("ImageID");
			if(!reader.IsDBNull(ordinal_ImageID))
			{
				domain_pelrodor_Advertisement.ImageID = reader.GetInt32(ordinal_ImageID);
			}
							
			int ordinal_Name = reader.GetOrdinal("Name");
			if(!reader.IsDBNull(ordinal_Name))
			{
				domain_pelrodor_Advertisement.Name = reader.GetString(ordinal_Name);
			}
							
			int ordinal_StartDate = reader.GetOrdinal("startDate");
			if(!reader.IsDBNull(ordinal_StartDate))
			{
				domain_pelrodor_Advertisement.startDate = reader.GetDateTime(ordinal_StartDate);
			}
							
			int ordinal_URL = reader.GetOrdinal("URL");
			if(!reader.IsDBNull(ordinal_URL))
			{
				domain_pelrodor_Advertisement.URL = reader.GetString(ordinal_URL);
			}

			// Each call hands back a separate object, and no state is kept between rows.
			return domain_pelrodor_Advertisement;
		}
		#endregion
	}
}
