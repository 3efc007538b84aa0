/*
 * Builds the insert command for a click-through record from its advertisement ID and click time.
 * It also maps procedure parameter names back to property names for error messages.
 */
using Microsoft.Practices.Repository;
using Microsoft.Practices.EnterpriseLibrary.Data;
using System;
using System.Data;
using System.Data.Common;
using System.Data.SqlClient;
using DotNetCore.BannerManagement.Domain;



namespace DotNetCore.BannerManagement.DAL.Domain.pelrodor_ClickThroughRepositoryArtifacts
{
	/// <summary>
	/// This type supports the Framework infrastructure and is not intended to be used directly from your code. This type is used by the pelrodor_ClickThroughReposity type.
	/// </summary>
	internal class pelrodor_ClickThroughInsertFactory : IInsertFactory<pelrodor_ClickThrough>, IDbToBusinessEntityNameMapper
	{
		#region IInsertFactory<pelrodor_ClickThrough> Members
		
		public DbCommand ConstructInsertCommand(Database db, pelrodor_ClickThrough pelrodor_ClickThrough)
		{
			DbCommand dbCommand = db.GetStoredProcCommand("dbo.Insertdnc_ClickThrough");
				
			db.AddInParameter(dbCommand, "advertisementID", DbType.Int32, pelrodor_ClickThrough.AdvertisementID);
			db.AddInParameter(dbCommand, "clickThrough", DbType.DateTime, pelrodor_ClickThrough.ClickThrough);

			return dbCommand;
		}
		
		/// <summary>
		/// Left empty because the command has no output parameter, so nothing from the database is
		/// copied back onto the entity after the insert.
		/// </summary>
		public void SetNewID(Database db, DbCommand command, pelrodor_ClickThrough pelrodor_ClickThrough)
		{
		}
		
		#endregion
		
		#region IDbToBusinessEntityNameMapper Members
		
		/// <summary>
		/// Any other name throws RepositoryInvalidParameterException. In
		/// pelrodor_ClickThroughRepository.HandleSqlException, that exception escapes before a
		/// RepositoryValidationException can be built.
		/// </summary>
		public string MapDbParameterToBusinessEntityProperty(string dbParameter)
		{
			switch(dbParameter)
			{
				case "advertisementID":
					return "AdvertisementID";
				case "clickThrough":
					return "ClickThrough";
				default:
					throw new RepositoryInvalidParameterException(dbParameter);
			}
		}
		#endregion
	}
}
