/*
 * Builds the insert command for one impression through dbo.Insertdnc_Impression, sending its
 * advertisement ID and its time as a DateTime. Unlike the advertiser insert, it asks for no
 * generated key.
 */
using System;
using System.Data;
using System.Data.Common;

using Microsoft.Practices.EnterpriseLibrary.Data;
using Microsoft.Practices.Repository;

using DotNetCore.BannerManagement.Domain;

namespace DotNetCore.BannerManagement.DAL.Domain.pelrodor_ImpressionRepositoryArtifacts
{
    class pelrodor_ImpressionInsertFactory : IInsertFactory<pelrodor_Impression>, IDbToBusinessEntityNameMapper
    {
        public DbCommand ConstructInsertCommand(Database db, pelrodor_Impression pelrodor_Impression)
        {
            DbCommand insertCommand = db.GetStoredProcCommand("dbo.Insertdnc_Impression");
            
            db.AddInParameter(insertCommand, "advertisementID", DbType.Int32, pelrodor_Impression.AdvertisementID);
            db.AddInParameter(insertCommand, "impression", DbType.DateTime, pelrodor_Impression.Impression);

            return insertCommand;
        }

        /// <summary>
        /// The body is empty because the command has no output parameter, so there is no new ID to
        /// copy back and the entity keeps whatever ID it had.
        /// </summary>
        public void SetNewID(Database db, DbCommand command, pelrodor_Impression pelrodor_Impression)
        {
            
        }

        public string MapDbParameterToBusinessEntityProperty(string dbParameter)
        {
            // Only the two input parameter names are mapped; any other name throws.
            switch (dbParameter)
            {
                case "advertisementID":
                    return "AdvertisementID";

                case "impression":
                    return "Impression";
            }
            throw new RepositoryInvalidParameterException(dbParameter);
        }
    }
}
