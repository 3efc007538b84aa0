/*
 * Builds the call to the stored procedure dbo.GetNextAdvertisement, which the advertisement
 * repository's GetNextAdvertisement runs; the command sends no parameters and ignores the
 * NullableIdentity argument.
 */
using System;
using System.Data;
using System.Data.Common;

using Microsoft.Practices.EnterpriseLibrary.Data;
using Microsoft.Practices.Repository;

using DotNetCore.BannerManagement.Domain;

namespace DotNetCore.BannerManagement.DAL.Domain.pelrodor_AdvertisementRepositoryArtifacts
{
    class GetNextAdvertisementSelectionFactory : ISelectionFactory<NullableIdentity>, IDbToBusinessEntityNameMapper
    {
        public DbCommand ConstructSelectCommand(Database db, NullableIdentity nullableIdentity)
        {
            return db.GetStoredProcCommand("dbo.GetNextAdvertisement");
        }

        public string MapDbParameterToBusinessEntityProperty(string dbParameter)
        {
            // The command has no parameters, so no database parameter name can map to a property,
            // and any name given throws.
            throw new RepositoryInvalidParameterException(dbParameter);
        }
    }
}
