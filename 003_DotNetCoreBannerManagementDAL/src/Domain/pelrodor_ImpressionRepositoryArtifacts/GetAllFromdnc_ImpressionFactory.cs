using Microsoft.Practices.Repository;
using Microsoft.Practices.EnterpriseLibrary.Data;
using System.Data;
using System.Data.Common;
using System.Data.SqlClient;
using DotNetCore.BannerManagement.Domain;



namespace DotNetCore.BannerManagement.DAL.Domain.pelrodor_ImpressionRepositoryArtifacts
{
	/// <summary>
	/// This type supports the Framework infrastructure and is not intended to be used directly from your code. This type is used by the pelrodor_ImpressionReposity type.
	/// </summary>
	internal class GetAllFromdnc_ImpressionFactory : IDomainObjectFactory<pelrodor_Impression>
	{
		#region IDomainObjectFactory Members
		
		public pelrodor_Impression Construct(IDataReader reader)
		{
			pelrodor_Impression domain_pelrodor_Impression = new pelrodor_Impression();
				
			// GetOrdinal throws when the column is missing, so the stored procedure must return a
			// column with exactly this name.
			int ordinal_AdvertisementID = reader.GetOrdinal("AdvertisementID");
			// A NULL column leaves the property at its default, rather than failing in GetInt32 or
			// GetDateTime.
			if(!reader.IsDBNull(ordinal_AdvertisementID))
			{
				domain_pelrodor_Impression.AdvertisementID = reader.GetInt32(ordinal_AdvertisementID);
			}
							
			int ordinal_Impression = reader.GetOrdinal("Impression");
			if(!reader.IsDBNull(ordinal_Impression))
			{
				domain_pelrodor_Impression.Impression = reader.GetDateTime(ordinal_Impression);
			}

			return domain_pelrodor_Impression;
		}
		#endregion
	}
}
