/*
 * Builds the insert command for an advertisement and copies the database-assigned ID back onto the
 * entity afterwards. ConstructInsertCommand binds the entity's properties to the insert
 * procedure's parameters and adds an output parameter "iD". SetNewID reads that output, so it only
 * gives a result once the command has executed. The mapper turns procedure parameter names back
 * into property names for error reporting.
 */
using Microsoft.Practices.Repository;
using Microsoft.Practices.EnterpriseLibrary.Data;
using System;
using System.Data;
using System.Data.Common;
using System.Data.SqlClient;
using DotNetCore.BannerManagement.Domain;



namespace DotNetCore.BannerManagement.DAL.Domain.pelrodor_AdvertisementRepositoryArtifacts
{
	/// <summary>
	/// This type supports the Framework infrastructure and is not intended to be used directly from your code. This type is used by the pelrodor_AdvertisementReposity type.
	/// </summary>
	internal class pelrodor_AdvertisementInsertFactory : IInsertFactory<pelrodor_Advertisement>, IDbToBusinessEntityNameMapper
	{
		#region IInsertFactory<pelrodor_Advertisement> Members
		
		public DbCommand ConstructInsertCommand(Database db, pelrodor_Advertisement pelrodor_Advertisement)
		{
			DbCommand dbCommand = db.GetStoredProcCommand("dbo.Insertdnc_Advertisement");
								
			db.AddInParameter(dbCommand, "active", DbType.Boolean, pelrodor_Advertisement.Active);

			db.AddInParameter(dbCommand, "imageID", DbType.Int32, pelrodor_Advertisement.ImageID);

			db.AddInParameter(dbCommand, "advertiserID", DbType.Int32, pelrodor_Advertisement.AdvertiserID);

			// A null string or a date without HasValue gets no parameter at all, not a NULL one.
			// The procedure therefore needs a default for alternateText, endDate, name, startDate
			// and uRL, or the call fails whenever one of them is omitted.
			if(pelrodor_Advertisement.AlternateText != null)
			{
				db.AddInParameter(dbCommand, "alternateText", DbType.String, pelrodor_Advertisement.AlternateText);	
			}

			if (pelrodor_Advertisement.EndDate.HasValue)
			{
				db.AddInParameter(dbCommand, "endDate", DbType.DateTime, pelrodor_Advertisement.EndDate);	
			}

			// Size 4 is the byte length of an Int32, and SetNewID later reads the new row's ID
			// from this parameter.
			db.AddOutParameter(dbCommand, "iD", DbType.Int32, 4);

			if(pelrodor_Advertisement.Name != null)
			{
				db.AddInParameter(dbCommand, "name", DbType.String, pelrodor_Advertisement.Name);	
			}

			if (pelrodor_Advertisement.startDate.HasValue)
			{
				db.AddInParameter(dbCommand, "startDate", DbType.DateTime, pelrodor_Advertisement.startDate);	
			}

			if(pelrodor_Advertisement.URL != null)
			{
				db.AddInParameter(dbCommand, "uRL", DbType.String, pelrodor_Advertisement.URL);	
			}


			return dbCommand;
		}
		
		public void SetNewID(Database db, DbCommand command, pelrodor_Advertisement pelrodor_Advertisement)
		{
			// If the procedure leaves the output NULL, GetParameterValue yields DBNull and this
			// int cast throws.
			pelrodor_Advertisement.ID = (int)db.GetParameterValue(command, "iD");
		}
		
		#endregion
		
		#region IDbToBusinessEntityNameMapper Members
		
		/// <summary>
		/// Lets a SQL error handler such as HandleSqlException name the offending property from the
		/// text before the colon in the error message; for example, "uRL" maps to "URL". Names that
		/// are not listed, including the output "iD", throw RepositoryInvalidParameterException.
		/// </summary>
		public string MapDbParameterToBusinessEntityProperty(string dbParameter)
		{
			switch(dbParameter)
			{
				case "active":
					return "Active";
				case "advertiserID":
					return "AdvertiserID";
				case "alternateText":
					return "AlternateText";
				case "endDate":
					return "EndDate";
				case "name":
					return "Name";
				case "startDate":
					return "startDate";
				case "uRL":
					return "URL";
				case "imageID":
					return "ImageID";
				default:
					throw new RepositoryInvalidParameterException(dbParameter);
			}
		}
		#endregion
	}
}
