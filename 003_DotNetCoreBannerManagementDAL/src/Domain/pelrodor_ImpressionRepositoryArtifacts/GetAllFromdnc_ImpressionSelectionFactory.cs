/*
 * Builds the command for dbo.GetAllFromdnc_Impression, which the impression repository uses to
 * read every impression; the command has no parameters and the NullableIdentity argument is not
 * used.
 */
using System;
using System.Data;
using System.Data.Common;

using Microsoft.Practices.EnterpriseLibrary.Data;
using Microsoft.Practices.Repository;

using DotNetCore.BannerManagement.Domain;

namespace DotNetCore.BannerManagement.DAL.Domain.pelrodor_ImpressionRepositoryArtifacts
{
    class GetAllFromdnc_ImpressionSelectionFactory : ISelectionFactory<NullableIdentity>, IDbToBusinessEntityNameMapper
    {
        public DbCommand ConstructSelectCommand(Database db, NullableIdentity nullableIdentity)
        {
            return db.GetStoredProcCommand("dbo.GetAllFromdnc_Impression");
        }

        public string MapDbParameterToBusinessEntityProperty(string dbParameter)
        {
            // The command has no parameters, so there is nothing to map and every name throws.
            throw new RepositoryInvalidParameterException(dbParameter);
        }
    }
}
