/*
 * Builds the stored procedure command that deletes one advertiser by its integer key, and maps
 * that command's one parameter name back for error messages. pelrodor_AdvertiserRepository.Remove
 * runs it through the base Remove and passes it to HandleSqlException when a SqlException is
 * caught.
 */
using System;
using System.Data;
using System.Data.Common;

using Microsoft.Practices.EnterpriseLibrary.Data;
using Microsoft.Practices.Repository;

using DotNetCore.BannerManagement.Domain;

namespace DotNetCore.BannerManagement.DAL.Domain.pelrodor_AdvertiserRepositoryArtifacts
{
    class pelrodor_AdvertiserDeleteFactory : IDeleteFactory<int>, IDbToBusinessEntityNameMapper
    {
        public DbCommand ConstructDeleteCommand(Database db, int iD)
        {
            DbCommand deleteCommand = db.GetStoredProcCommand("dbo.Deletednc_Advertiser");
            
            db.AddInParameter(deleteCommand, "iD", DbType.Int32, iD);

            return deleteCommand;
        }

        public string MapDbParameterToBusinessEntityProperty(string dbParameter)
        {
            // This maps "iD" back to "iD" as it stands, while the update factories map it to
            // "ID".
            switch (dbParameter)
            {
                case "iD":
                    return "iD";
            }
            // For any other name, such as "name", this throws, so a state 1 error naming it ends
            // as RepositoryInvalidParameterException.
            throw new RepositoryInvalidParameterException(dbParameter);
        }
    }
}
