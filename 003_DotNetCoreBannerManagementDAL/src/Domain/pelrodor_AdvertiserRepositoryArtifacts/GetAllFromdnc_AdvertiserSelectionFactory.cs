/*
 * Builds the parameterless stored procedure command that lists every advertiser and ignores its
 * NullableIdentity argument. pelrodor_AdvertiserRepository.GetAllFromdnc_Advertiser pairs it with
 * a row factory in Find and, after a SqlException, uses it as the name mapper.
 */
using System;
using System.Data;
using System.Data.Common;

using Microsoft.Practices.EnterpriseLibrary.Data;
using Microsoft.Practices.Repository;

using DotNetCore.BannerManagement.Domain;

namespace DotNetCore.BannerManagement.DAL.Domain.pelrodor_AdvertiserRepositoryArtifacts
{
    class GetAllFromdnc_AdvertiserSelectionFactory : ISelectionFactory<NullableIdentity>, IDbToBusinessEntityNameMapper
    {
        public DbCommand ConstructSelectCommand(Database db, NullableIdentity nullableIdentity)
        {
            return db.GetStoredProcCommand("dbo.GetAllFromdnc_Advertiser");
        }

        /// <summary>
        /// This command takes no parameters, so any name given here is rejected.
        /// </summary>
        public string MapDbParameterToBusinessEntityProperty(string dbParameter)
        {
            // Because HandleSqlException calls this before it builds the
            // RepositoryValidationException, a state 1 error from this procedure surfaces as this
            // exception.
            throw new RepositoryInvalidParameterException(dbParameter);
        }
    }
}
