using Microsoft.Practices.Repository;
using Microsoft.Practices.EnterpriseLibrary.Data;
using System;
using System.Data;
using System.Data.Common;
using System.Data.SqlClient;
using DotNetCore.BannerManagement.Domain;



namespace DotNetCore.BannerManagement.DAL.Domain.pelrodor_AdvertiserRepositoryArtifacts
{
	/// <summary>
	/// This type supports the Framework infrastructure and is not intended to be used directly from your code. This type is used by the pelrodor_AdvertiserReposity type.
	/// </summary>
	internal class pelrodor_AdvertiserUpdateFactory : IUpdateFactory<pelrodor_Advertiser>, IDbToBusinessEntityNameMapper
	{
		#region IUpdateFactory<pelrodor_Advertiser> Members
		
		public DbCommand ConstructUpdateCommand(Database db, pelrodor_Advertiser pelrodor_Advertiser)
		{
			DbCommand dbCommand = db.GetStoredProcCommand("dbo.Updatednc_Advertiser");
							
			// The parameter names here must match the keys in
			// MapDbParameterToBusinessEntityProperty, because validation errors from the procedure
			// are mapped back through them.
			db.AddInParameter(dbCommand, "iD", DbType.Int32, pelrodor_Advertiser.ID);
			
			// A null Name adds no parameter at all, so the procedure's own default for name
			// applies instead of an explicit NULL.
			if(pelrodor_Advertiser.Name != null)
			{
				db.AddInParameter(dbCommand, "name", DbType.String, pelrodor_Advertiser.Name);	
			}
			
			return dbCommand;
		}
		#endregion
		
		#region IDbToBusinessEntityNameMapper Members
		
		public string MapDbParameterToBusinessEntityProperty(string dbParameter)
		{
			// Matching is case sensitive: "iD" matches, but "ID" or "id" falls through and throws.
			switch(dbParameter)
			{
				case "iD":
					return "ID";
				case "name":
					return "Name";
				default:
					throw new RepositoryInvalidParameterException(dbParameter);
			}
		}
		#endregion
	}
}
