using Microsoft.Practices.Repository;
using Microsoft.Practices.EnterpriseLibrary.Data;
using System.Data;
using System.Data.Common;
using System.Data.SqlClient;
using DotNetCore.BannerManagement.Domain;



namespace DotNetCore.BannerManagement.DAL.Domain.pelrodor_AdvertiserRepositoryArtifacts
{
	/// <summary>
	/// This type supports the Framework infrastructure and is not intended to be used directly from your code. This type is used by the pelrodor_AdvertiserReposity type.
	/// </summary>
	internal class GetAllFromdnc_AdvertiserFactory : IDomainObjectFactory<pelrodor_Advertiser>
	{
		#region IDomainObjectFactory Members
		
		public pelrodor_Advertiser Construct(IDataReader reader)
		{
			pelrodor_Advertiser domain_pelrodor_Advertiser = new pelrodor_Advertiser();
				
			// Columns are looked up by name, not position, so the procedure may change column
			// order but not column names.
			int ordinal_ID = reader.GetOrdinal("ID");
			if(!reader.IsDBNull(ordinal_ID))
			{
				domain_pelrodor_Advertiser.ID = reader.GetInt32(ordinal_ID);
			}
							
			int ordinal_Name = reader.GetOrdinal("Name");
			// A NULL Name leaves the property at its default; GetString would throw on DBNull.
			if(!reader.IsDBNull(ordinal_Name))
			{
				domain_pelrodor_Advertiser.Name = reader.GetString(ordinal_Name);
			}

			return domain_pelrodor_Advertiser;
		}
		#endregion
	}
}
