/*
 * Builds the insert command for an image and copies the database-assigned ID back afterwards.
 * ConstructInsertCommand binds the content type, size, name and image bytes, and it declares an
 * output parameter "iD" that SetNewID reads. SetNewID therefore only gives a result after the
 * command has executed.
 */
using Microsoft.Practices.Repository;
using Microsoft.Practices.EnterpriseLibrary.Data;
using System;
using System.Data;
using System.Data.Common;
using System.Data.SqlClient;
using DotNetCore.BannerManagement.Domain;



namespace DotNetCore.BannerManagement.DAL.Domain.pelrodor_ImageRepositoryArtifacts
{
	/// <summary>
	/// This type supports the Framework infrastructure and is not intended to be used directly from your code. This type is used by the pelrodor_ImageReposity type.
	/// </summary>
	internal class pelrodor_ImageInsertFactory : IInsertFactory<pelrodor_Image>, IDbToBusinessEntityNameMapper
	{
		#region IInsertFactory<pelrodor_Image> Members
		
		public DbCommand ConstructInsertCommand(Database db, pelrodor_Image pelrodor_Image)
		{
			DbCommand dbCommand = db.GetStoredProcCommand("dbo.Insertdnc_Image");
							
			// contentType and name are left out entirely when null, while height, image and width
			// are always bound. Only the first two therefore depend on a default declared by the
			// procedure.
			if(pelrodor_Image.ContentType != null)
			{
				db.AddInParameter(dbCommand, "contentType", DbType.String, pelrodor_Image.ContentType);	
			}

			db.AddInParameter(dbCommand, "height", DbType.Decimal, pelrodor_Image.Height);

			db.AddOutParameter(dbCommand, "iD", DbType.Int32, 4);

			db.AddInParameter(dbCommand, "image", DbType.Binary, pelrodor_Image.Image);

			if(pelrodor_Image.Name != null)
			{
				db.AddInParameter(dbCommand, "name", DbType.String, pelrodor_Image.Name);	
			}

			db.AddInParameter(dbCommand, "width", DbType.Decimal, pelrodor_Image.Width);


			return dbCommand;
		}
		
		public void SetNewID(Database db, DbCommand command, pelrodor_Image pelrodor_Image)
		{
			// A NULL output would arrive as DBNull and make this int cast throw.
			pelrodor_Image.ID = (int)db.GetParameterValue(command, "iD");
		}
		
		#endregion
		
		#region IDbToBusinessEntityNameMapper Members
		
		/// <summary>
		/// There is no case for "iD", so an error naming that output parameter throws
		/// RepositoryInvalidParameterException instead of returning a property name.
		/// </summary>
		public string MapDbParameterToBusinessEntityProperty(string dbParameter)
		{
			switch(dbParameter)
			{
				case "contentType":
					return "ContentType";
				case "height":
					return "Height";
				case "image":
					return "Image";
				case "name":
					return "Name";
				case "width":
					return "Width";
				default:
					throw new RepositoryInvalidParameterException(dbParameter);
			}
		}
		#endregion
	}
}
