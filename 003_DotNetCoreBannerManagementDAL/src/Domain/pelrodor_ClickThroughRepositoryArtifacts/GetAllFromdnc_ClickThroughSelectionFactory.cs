using Microsoft.Practices.Repository;
using Microsoft.Practices.EnterpriseLibrary.Data;
using System.Data.Common;
using System.Data.SqlClient;



namespace DotNetCore.BannerManagement.DAL.Domain.pelrodor_ClickThroughRepositoryArtifacts
{
	/// <summary>
	/// This type supports the Framework infrastructure and is not intended to be used directly from your code. This type is used by the pelrodor_ClickThroughReposity type.
	/// </summary>
	internal class GetAllFromdnc_ClickThroughSelectionFactory : ISelectionFactory<NullableIdentity>, IDbToBusinessEntityNameMapper
	{
		#region ISelectionFactory<NullableIdentity> Members
		
		/// <summary>
		/// The NullableIdentity argument is ignored, and every click-through row is returned.
		/// </summary>
		public DbCommand ConstructSelectCommand(Database  db, NullableIdentity nullableIdentity)
		{
			return db.GetStoredProcCommand("dbo.GetAllFromdnc_ClickThrough");
		}
		
		#endregion
		
		#region IDataMapper Members
		
		/// <summary>
		/// No parameters means there is nothing to map, so every name throws.
		/// </summary>
		public string MapDbParameterToBusinessEntityProperty(string dbParameter)
		{
			throw new RepositoryInvalidParameterException(dbParameter);
		}
		#endregion
	}
}
