/*
 * Builds the stored procedure command that selects one advertisement by its integer key, and maps
 * that procedure's one parameter name back for error reporting.
 * pelrodor_AdvertisementRepository.Getdnc_AdvertisementByID passes an instance to FindOne and,
 * when a SqlException is caught, hands the same instance to HandleSqlException as the name mapper.
 */
using System;
using System.Data;
using System.Data.Common;

using Microsoft.Practices.EnterpriseLibrary.Data;
using Microsoft.Practices.Repository;

using DotNetCore.BannerManagement.Domain;

namespace DotNetCore.BannerManagement.DAL.Domain.pelrodor_AdvertisementRepositoryArtifacts
{
    class Getdnc_AdvertisementByIDSelectionFactory : ISelectionFactory<int>, IDbToBusinessEntityNameMapper
    {
        public DbCommand ConstructSelectCommand(Database db, int iD)
        {
            DbCommand selectCommand = db.GetStoredProcCommand("dbo.Getdnc_AdvertisementByID");

            db.AddInParameter(selectCommand, "iD", DbType.Int32, iD);

            return selectCommand;
        }

        public string MapDbParameterToBusinessEntityProperty(string dbParameter)
        {
            // The match is case-sensitive, so the case label must stay exactly as "iD" was spelled
            // in AddInParameter above.
            switch (dbParameter)
            {
                case "iD":
                    return "iD";
            }
            throw new RepositoryInvalidParameterException(dbParameter);
        }
    }
}
