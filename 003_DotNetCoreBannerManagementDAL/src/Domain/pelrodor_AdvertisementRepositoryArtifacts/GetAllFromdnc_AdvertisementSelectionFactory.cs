using Microsoft.Practices.Repository;
using Microsoft.Practices.EnterpriseLibrary.Data;
using System.Data.Common;
using System.Data.SqlClient;



namespace DotNetCore.BannerManagement.DAL.Domain.pelrodor_AdvertisementRepositoryArtifacts
{
	/// <summary>
	/// This type supports the Framework infrastructure and is not intended to be used directly from your code. This type is used by the pelrodor_AdvertisementReposity type.
	/// </summary>
	internal class GetAllFromdnc_AdvertisementSelectionFactory : ISelectionFactory<NullableIdentity>, IDbToBusinessEntityNameMapper
	{
		#region ISelectionFactory<NullableIdentity> Members
		
		/// <summary>
		/// The NullableIdentity argument is ignored, because the stored procedure takes no
		/// parameters and every row comes back.
		/// </summary>
		public DbCommand ConstructSelectCommand(Database  db, NullableIdentity nullableIdentity)
		{
			return db.GetStoredProcCommand("dbo.GetAllFromdnc_Advertisement");
		}
		
		#endregion
		
		#region IDataMapper Members
		
		public string MapDbParameterToBusinessEntityProperty(string dbParameter)
		{
			// Since the command has no parameters, no database parameter name can be mapped, so
			// any name reported back by a validation error is rejected.
			throw new RepositoryInvalidParameterException(dbParameter);
		}
		#endregion
	}
}
