/*
 * Builds the stored procedure command that deletes one advertisement by its integer key, and maps
 * that command's one parameter name back for validation errors.
 * pelrodor_AdvertisementRepository.Remove passes it to the base Remove and, on a SqlException, to
 * HandleSqlException as the mapper.
 */
using System;
using System.Data;
using System.Data.Common;

using Microsoft.Practices.EnterpriseLibrary.Data;
using Microsoft.Practices.Repository;

using DotNetCore.BannerManagement.Domain;

namespace DotNetCore.BannerManagement.DAL.Domain.pelrodor_AdvertisementRepositoryArtifacts
{
    class pelrodor_AdvertisementDeleteFactory : IDeleteFactory<int>, IDbToBusinessEntityNameMapper
    {
        public DbCommand ConstructDeleteCommand(Database db, int iD)
        {
            DbCommand deleteCommand = db.GetStoredProcCommand("dbo.Deletednc_Advertisement");
            
            db.AddInParameter(deleteCommand, "iD", DbType.Int32, iD);

            return deleteCommand;
        }

        public string MapDbParameterToBusinessEntityProperty(string dbParameter)
        {
            switch (dbParameter)
            {
                case "iD":
                    return "iD";
            }
            // Any other name, including null, reaches this throw, because a null switch value
            // matches no case.
            throw new RepositoryInvalidParameterException(dbParameter);
        }
    }
}
