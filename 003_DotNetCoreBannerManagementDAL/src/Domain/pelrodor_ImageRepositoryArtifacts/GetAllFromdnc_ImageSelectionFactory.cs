using Microsoft.Practices.Repository;
using Microsoft.Practices.EnterpriseLibrary.Data;
using System.Data.Common;
using System.Data.SqlClient;



namespace DotNetCore.BannerManagement.DAL.Domain.pelrodor_ImageRepositoryArtifacts
{
	/// <summary>
	/// This type supports the Framework infrastructure and is not intended to be used directly from your code. This type is used by the pelrodor_ImageReposity type.
	/// </summary>
	internal class GetAllFromdnc_ImageSelectionFactory : ISelectionFactory<NullableIdentity>, IDbToBusinessEntityNameMapper
	{
		#region ISelectionFactory<NullableIdentity> Members
		
		/// <summary>
		/// The NullableIdentity argument is ignored, because the procedure takes no parameters and
		/// returns every image.
		/// </summary>
		public DbCommand ConstructSelectCommand(Database  db, NullableIdentity nullableIdentity)
		{
			return db.GetStoredProcCommand("dbo.GetAllFromdnc_Image");
		}
		
		#endregion
		
		#region IDataMapper Members
		
		/// <summary>
		/// There are no command parameters, so every name reported by the database is rejected as
		/// unknown.
		/// </summary>
		public string MapDbParameterToBusinessEntityProperty(string dbParameter)
		{
			throw new RepositoryInvalidParameterException(dbParameter);
		}
		#endregion
	}
}
