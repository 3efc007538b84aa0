/*
 * Builds the command that updates one advertisement through dbo.Updatednc_Advertisement. It also
 * maps that procedure's parameter names back to property names when the repository reports a
 * validation error. Active, AdvertiserID and ID are always sent; the other fields are sent only
 * when they are set.
 */
using System;
using System.Data;
using System.Data.Common;

using Microsoft.Practices.EnterpriseLibrary.Data;
using Microsoft.Practices.Repository;

using DotNetCore.BannerManagement.Domain;

namespace DotNetCore.BannerManagement.DAL.Domain.pelrodor_AdvertisementRepositoryArtifacts
{
    class pelrodor_AdvertisementUpdateFactory : IUpdateFactory<pelrodor_Advertisement>, IDbToBusinessEntityNameMapper
    {
        public DbCommand ConstructUpdateCommand(Database db, pelrodor_Advertisement pelrodor_Advertisement)
        {
            DbCommand updateCommand = db.GetStoredProcCommand("dbo.Updatednc_Advertisement");
            
            db.AddInParameter(updateCommand, "active", DbType.Boolean, pelrodor_Advertisement.Active);
            db.AddInParameter(updateCommand, "advertiserID", DbType.Int32, pelrodor_Advertisement.AdvertiserID);

            // A null field is left off the command entirely rather than sent as a database null.
            // The procedure's handling of an absent parameter then decides what happens to that
            // column.
            if (pelrodor_Advertisement.AlternateText != null)
            {
                db.AddInParameter(updateCommand, "alternateText", DbType.String, pelrodor_Advertisement.AlternateText);
            }

            if (pelrodor_Advertisement.EndDate.HasValue)
            {
                // HasValue has already been checked, so the nullable EndDate carries a DateTime
                // here.
                db.AddInParameter(updateCommand, "endDate", DbType.DateTime, pelrodor_Advertisement.EndDate);
            }

            db.AddInParameter(updateCommand, "iD", DbType.Int32, pelrodor_Advertisement.ID);

            if (pelrodor_Advertisement.Name != null)
            {
                db.AddInParameter(updateCommand, "name", DbType.String, pelrodor_Advertisement.Name);
            }

            if (pelrodor_Advertisement.startDate.HasValue)
            {
                db.AddInParameter(updateCommand, "startDate", DbType.DateTime, pelrodor_Advertisement.startDate);
            }

            if (pelrodor_Advertisement.URL != null)
            {
                db.AddInParameter(updateCommand, "uRL", DbType.String, pelrodor_Advertisement.URL);
            }

            return updateCommand;
        }

        public string MapDbParameterToBusinessEntityProperty(string dbParameter)
        {
            // Each case reverses a parameter name used in ConstructUpdateCommand; for example,
            // "uRL" gives "URL".
            switch (dbParameter)
            {
                case "active":
                    return "Active";

                case "advertiserID":
                    return "AdvertiserID";

                case "alternateText":
                    return "AlternateText";

                case "endDate":
                    return "EndDate";

                case "iD":
                    return "ID";

                case "name":
                    return "Name";

                // The property is named startDate in lower camel case, so this name maps to
                // itself.
                case "startDate":
                    return "startDate";

                case "uRL":
                    return "URL";

                default:
                    // An unknown name throws, and in the repository's HandleSqlException that
                    // exception replaces the validation exception.
                    throw new RepositoryInvalidParameterException(dbParameter);
            }
        }
    }
}
