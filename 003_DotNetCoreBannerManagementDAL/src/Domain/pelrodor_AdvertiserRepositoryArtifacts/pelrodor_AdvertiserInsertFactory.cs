/*
 * Builds the insert command for an advertiser through dbo.Insertdnc_Advertiser. After the command
 * runs, it copies the database-generated ID from an output parameter into the entity.
 */
using System;
using System.Data;
using System.Data.Common;

using Microsoft.Practices.EnterpriseLibrary.Data;
using Microsoft.Practices.Repository;

using DotNetCore.BannerManagement.Domain;

namespace DotNetCore.BannerManagement.DAL.Domain.pelrodor_AdvertiserRepositoryArtifacts
{
    class pelrodor_AdvertiserInsertFactory : IInsertFactory<pelrodor_Advertiser>, IDbToBusinessEntityNameMapper
    {
        public DbCommand ConstructInsertCommand(Database db, pelrodor_Advertiser pelrodor_Advertiser)
        {
            DbCommand insertCommand = db.GetStoredProcCommand("dbo.Insertdnc_Advertiser");

            // The output parameter is sized at four bytes, sizeof(int), and the procedure must set
            // it before SetNewID reads it.
            db.AddOutParameter(insertCommand, "iD", DbType.Int32, sizeof(System.Int32));

            if (pelrodor_Advertiser.Name != null)
            {
                db.AddInParameter(insertCommand, "name", DbType.String, pelrodor_Advertiser.Name);
            }

            return insertCommand;
        }

        public void SetNewID(Database db, DbCommand command, pelrodor_Advertiser pelrodor_Advertiser)
        {
            // The cast to int needs a non-null value; a DBNull left in iD would make the cast
            // throw.
            pelrodor_Advertiser.ID = (int)db.GetParameterValue(command, "iD");
        }

        public string MapDbParameterToBusinessEntityProperty(string dbParameter)
        {
            switch (dbParameter)
            {
                case "name":
                    return "Name";
            }
            // Only name is mapped; the output parameter iD has no property mapping here.
            throw new RepositoryInvalidParameterException(dbParameter);
        }
    }
}
