/*
 * Builds the command that updates one image through dbo.Updatednc_Image, and maps its parameter
 * names back to property names for validation errors the repository reports. ContentType and Name
 * are sent only when non-null; Height, ID, Image and Width are always sent.
 */
using System;
using System.Data;
using System.Data.Common;

using Microsoft.Practices.EnterpriseLibrary.Data;
using Microsoft.Practices.Repository;

using DotNetCore.BannerManagement.Domain;

namespace DotNetCore.BannerManagement.DAL.Domain.pelrodor_ImageRepositoryArtifacts
{
    class pelrodor_ImageUpdateFactory : IUpdateFactory<pelrodor_Image>, IDbToBusinessEntityNameMapper
    {
        public DbCommand ConstructUpdateCommand(Database db, pelrodor_Image pelrodor_Image)
        {
            DbCommand updateCommand = db.GetStoredProcCommand("dbo.Updatednc_Image");
            
            // A null ContentType or Name is left off the command, so the procedure's handling of a
            // missing parameter applies.
            if (pelrodor_Image.ContentType != null)
            {
                db.AddInParameter(updateCommand, "contentType", DbType.String, pelrodor_Image.ContentType);
            }

            db.AddInParameter(updateCommand, "height", DbType.Decimal, pelrodor_Image.Height);
            db.AddInParameter(updateCommand, "iD", DbType.Int32, pelrodor_Image.ID);
            // Image is added even when it is null, unlike the two string fields.
            db.AddInParameter(updateCommand, "image", DbType.Binary, pelrodor_Image.Image);

            if (pelrodor_Image.Name != null)
            {
                db.AddInParameter(updateCommand, "name", DbType.String, pelrodor_Image.Name);
            }

            db.AddInParameter(updateCommand, "width", DbType.Decimal, pelrodor_Image.Width);

            return updateCommand;
        }

        public string MapDbParameterToBusinessEntityProperty(string dbParameter)
        {
            switch (dbParameter)
            {
                case "contentType":
                    return "ContentType";

                case "height":
                    return "Height";

                case "iD":
                    return "ID";

                case "image":
                    return "Image";

                case "name":
                    return "Name";

                case "width":
                    return "Width";

                default:
                    // Any name that ConstructUpdateCommand does not produce throws
                    // RepositoryInvalidParameterException.
                    throw new RepositoryInvalidParameterException(dbParameter);
            }
        }
    }
}
