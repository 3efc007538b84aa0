using System;
using System.Data;
using System.Data.Common;

using Microsoft.Practices.EnterpriseLibrary.Data;
using Microsoft.Practices.Repository;

using DotNetCore.BannerManagement.Domain;

namespace DotNetCore.BannerManagement.DAL
{
    namespace Domain.pelrodor_ImpressionRepositoryArtifacts
    {
        /// <summary>
        /// Builds the parameterless command that returns every impression row.
        /// </summary>
        class GetAllFromdnc_ImpressionSelectionFactory : ISelectionFactory<NullableIdentity>, IDbToBusinessEntityNameMapper
        {
            public DbCommand ConstructSelectCommand(Database db, NullableIdentity nullableIdentity)
            {
                DbCommand selectCommand;

                selectCommand = db.GetStoredProcCommand("dbo.GetAllFromdnc_Impression");

                return selectCommand;
            }

            /// <summary>
            /// The procedure takes no parameters, so any parameter name in a validation error is
            /// rejected with RepositoryInvalidParameterException.
            /// </summary>
            public string MapDbParameterToBusinessEntityProperty(string dbParameter)
            {
                throw new RepositoryInvalidParameterException(dbParameter);
            }
        }
    }

    namespace Domain.pelrodor_AdvertiserRepositoryArtifacts
    {
        class pelrodor_AdvertiserDeleteFactory : IDeleteFactory<int>, IDbToBusinessEntityNameMapper
        {
            public DbCommand ConstructDeleteCommand(Database db, int iD)
            {
                DbCommand deleteCommand;

                deleteCommand = db.GetStoredProcCommand("dbo.Deletednc_Advertiser");
                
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
                throw new RepositoryInvalidParameterException(dbParameter);
            }
        }
    }

    namespace Domain.pelrodor_AdvertisementRepositoryArtifacts
    {
        class pelrodor_AdvertisementUpdateFactory : IUpdateFactory<pelrodor_Advertisement>, IDbToBusinessEntityNameMapper
        {
            public DbCommand ConstructUpdateCommand(Database db, pelrodor_Advertisement pelrodor_Advertisement)
            {
                DbCommand updateCommand;

                updateCommand = db.GetStoredProcCommand("dbo.Updatednc_Advertisement");
                
                db.AddInParameter(updateCommand, "active", DbType.Boolean, pelrodor_Advertisement.Active);
                db.AddInParameter(updateCommand, "advertiserID", DbType.Int32, pelrodor_Advertisement.AdvertiserID);

                // Null strings and empty dates are left out of the parameter list rather than sent
                // as DBNull, so the stored procedure's own default for that parameter applies.
                if (pelrodor_Advertisement.AlternateText != null)
                {
                    db.AddInParameter(updateCommand, "alternateText", DbType.String, pelrodor_Advertisement.AlternateText);
                }

                // Only sent when a value is present; a null end date leaves the parameter to the
                // procedure's default.
                if (pelrodor_Advertisement.EndDate.HasValue)
                {
                    db.AddInParameter(updateCommand, "endDate", DbType.DateTime, pelrodor_Advertisement.EndDate);
                }

                db.AddInParameter(updateCommand, "iD", DbType.Int32, pelrodor_Advertisement.ID);

                if (pelrodor_Advertisement.Name != null)
                {
                    db.AddInParameter(updateCommand, "name", DbType.String, pelrodor_Advertisement.Name);
                }

                // This parameter name and the property are both lower-case startDate, unlike the
                // other properties, and the mapper below returns it in the same form.
                if (pelrodor_Advertisement.startDate.HasValue)
                {
                    db.AddInParameter(updateCommand, "startDate", DbType.DateTime, pelrodor_Advertisement.startDate);
                }

                if (pelrodor_Advertisement.URL != null)
                {
                    // The database parameter is spelled "uRL", and the mapper maps it back to the
                    // URL property.
                    db.AddInParameter(updateCommand, "uRL", DbType.String, pelrodor_Advertisement.URL);
                }

                return updateCommand;
            }

            /// <summary>
            /// Translates a parameter name raised in a state 1 error back to its property name. The
            /// keys must match the names given to AddInParameter above exactly, because the match
            /// is case-sensitive.
            /// </summary>
            public string MapDbParameterToBusinessEntityProperty(string dbParameter)
            {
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

                    case "startDate":
                        return "startDate";

                    case "uRL":
                        return "URL";

                    default:
                        throw new RepositoryInvalidParameterException(dbParameter);
                }
            }
        }
    }

    namespace Domain.pelrodor_ImpressionRepositoryArtifacts
    {
        /// <summary>
        /// Impression repository. It exposes only reading all rows and adding a row, and it turns
        /// SQL errors into repository exceptions.
        /// </summary>
        public class pelrodor_ImpressionRepository : Repository<pelrodor_Impression>, Idnc_ImpressionRepository
        {
            public pelrodor_ImpressionRepository(string databaseName)
                : base(databaseName)
            {
            }

            /// <summary>
            /// The parameterless constructor leaves the database choice to the base Repository
            /// class.
            /// </summary>
            public pelrodor_ImpressionRepository() 
            {
            }

            public System.Collections.Generic.List<pelrodor_Impression> GetAllFromdnc_Impression()
            {
                ISelectionFactory<NullableIdentity> factory;
                NullableIdentity nullableIdentity;

                factory = new GetAllFromdnc_ImpressionSelectionFactory();

                try
                {
                    nullableIdentity = new NullableIdentity();

                    return Find<NullableIdentity>(factory, new GetAllFromdnc_ImpressionFactory(), nullableIdentity);
                }
                catch (System.Data.SqlClient.SqlException ex)
                {
                    HandleSqlException(ex, factory);
                }

                // HandleSqlException always throws, so this empty list is never returned; it is
                // only there so that every code path returns a value.
                return new System.Collections.Generic.List<pelrodor_Impression>();
            }

            public void Add(pelrodor_Impression pelrodor_Impression)
            {
                pelrodor_ImpressionInsertFactory insertFactory;
                
                insertFactory = new pelrodor_ImpressionInsertFactory();

                try
                {
                    Add(insertFactory, pelrodor_Impression);
                }
                catch (System.Data.SqlClient.SqlException ex)
                {
                    HandleSqlException(ex, insertFactory);
                }
            }

            void HandleSqlException(System.Data.SqlClient.SqlException ex, IDbToBusinessEntityNameMapper mapper)
            {
                // Error number 50000 is what SQL Server gives a RAISERROR call with a message text
                // and no message id, so only errors the stored procedures raise themselves are
                // translated here; every other SqlException becomes a RepositoryFailureException.
                if (ex.Number == 50000)
                {
                    // The state carries the kind of error: 1 is a field validation failure and 2 a
                    // concurrency conflict. Any other state falls through to the generic failure
                    // below.
                    switch (ex.State)
                    {
                        case 1:
                            {
                                string[] parts;

                                // A state 1 message must read "parameterName:reason", for example
                                // "advertisementID:does not exist" gives parts "advertisementID"
                                // and "does not exist". A message without a colon leaves parts
                                // with one element, so parts[1] throws IndexOutOfRangeException. A
                                // reason that itself holds a colon is cut off at that colon.
                                parts = ex.Errors[0].Message.Split(':');
                                // The parameter name is turned back into the entity property name
                                // by the factory that built the command, so the validation error
                                // names the property the caller set. A name the mapper does not
                                // know throws RepositoryInvalidParameterException in place of the
                                // validation error.
                                throw new RepositoryValidationException(mapper.MapDbParameterToBusinessEntityProperty(parts[0]), parts[1], ex);
                            }

                        case 2:
                            {
                                throw new ConcurrencyViolationException(ex.Message, ex);
                            }
                    }
                }

                // This throw also runs after a state outside 1 and 2. Because every path through
                // this method throws, the catch blocks that call it never fall through to their
                // trailing return statements.
                throw new RepositoryFailureException(ex);
            }
        }
    }

    namespace Domain.pelrodor_ImageRepositoryArtifacts
    {
        class Getdnc_ImageByIDSelectionFactory : ISelectionFactory<int>, IDbToBusinessEntityNameMapper
        {
            public DbCommand ConstructSelectCommand(Database db, int iD)
            {
                DbCommand selectCommand;

                selectCommand = db.GetStoredProcCommand("dbo.Getdnc_ImageByID");

                db.AddInParameter(selectCommand, "iD", DbType.Int32, iD);

                return selectCommand;
            }

            public string MapDbParameterToBusinessEntityProperty(string dbParameter)
            {
                switch (dbParameter)
                {
                    case "iD":
                        return "iD";
                }
                throw new RepositoryInvalidParameterException(dbParameter);
            }
        }
    }

    namespace Domain.pelrodor_ImageRepositoryArtifacts
    {
        class pelrodor_ImageUpdateFactory : IUpdateFactory<pelrodor_Image>, IDbToBusinessEntityNameMapper
        {
            public DbCommand ConstructUpdateCommand(Database db, pelrodor_Image pelrodor_Image)
            {
                DbCommand updateCommand;

                updateCommand = db.GetStoredProcCommand("dbo.Updatednc_Image");
                
                // Leaving out a null content type or name lets the procedure's default apply.
                if (pelrodor_Image.ContentType != null)
                {
                    db.AddInParameter(updateCommand, "contentType", DbType.String, pelrodor_Image.ContentType);
                }

                // Height and width are always sent as decimals, so a dimension of 0 is stored as 0
                // and not as null.
                db.AddInParameter(updateCommand, "height", DbType.Decimal, pelrodor_Image.Height);
                db.AddInParameter(updateCommand, "iD", DbType.Int32, pelrodor_Image.ID);
                // The image bytes are always sent, even when the array is null, unlike the
                // optional string parameters around it.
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
                        throw new RepositoryInvalidParameterException(dbParameter);
                }
            }
        }
    }

    namespace Domain.pelrodor_ImpressionRepositoryArtifacts
    {
        class pelrodor_ImpressionInsertFactory : IInsertFactory<pelrodor_Impression>, IDbToBusinessEntityNameMapper
        {
            public DbCommand ConstructInsertCommand(Database db, pelrodor_Impression pelrodor_Impression)
            {
                DbCommand insertCommand;

                insertCommand = db.GetStoredProcCommand("dbo.Insertdnc_Impression");
                
                db.AddInParameter(insertCommand, "advertisementID", DbType.Int32, pelrodor_Impression.AdvertisementID);
                // The impression timestamp comes from the entity, not from the database clock.
                db.AddInParameter(insertCommand, "impression", DbType.DateTime, pelrodor_Impression.Impression);

                return insertCommand;
            }

            /// <summary>
            /// Impressions have no generated key read back, so after an insert nothing is written
            /// to the entity.
            /// </summary>
            public void SetNewID(Database db, DbCommand command, pelrodor_Impression pelrodor_Impression)
            {
                
            }

            public string MapDbParameterToBusinessEntityProperty(string dbParameter)
            {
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

    namespace Domain.pelrodor_ClickThroughRepositoryArtifacts
    {
        class GetAllFromdnc_ClickThroughFactory : IDomainObjectFactory<pelrodor_ClickThrough>
        {
            public pelrodor_ClickThrough Construct(IDataReader reader)
            {
                pelrodor_ClickThrough pelrodor_ClickThrough;

                pelrodor_ClickThrough = new pelrodor_ClickThrough();

                int advertisementIDColumn;

                advertisementIDColumn = reader.GetOrdinal("AdvertisementID");

                // Columns holding NULL are skipped, so the property keeps the default set by the
                // constructor.
                if (!reader.IsDBNull(advertisementIDColumn))
                {
                    pelrodor_ClickThrough.AdvertisementID = reader.GetInt32(advertisementIDColumn);
                }

                int clickThroughColumn;

                clickThroughColumn = reader.GetOrdinal("ClickThrough");

                if (!reader.IsDBNull(clickThroughColumn))
                {
                    pelrodor_ClickThrough.ClickThrough = reader.GetDateTime(clickThroughColumn);
                }

                return pelrodor_ClickThrough;
            }
        }
    }

    namespace Domain.pelrodor_AdvertisementRepositoryArtifacts
    {
        class GetNextAdvertisementSelectionFactory : ISelectionFactory<NullableIdentity>, IDbToBusinessEntityNameMapper
        {
            public DbCommand ConstructSelectCommand(Database db, NullableIdentity nullableIdentity)
            {
                DbCommand selectCommand;

                selectCommand = db.GetStoredProcCommand("dbo.GetNextAdvertisement");

                return selectCommand;
            }

            /// <summary>
            /// GetNextAdvertisement takes no parameters, so no parameter name can be mapped back to
            /// a property.
            /// </summary>
            public string MapDbParameterToBusinessEntityProperty(string dbParameter)
            {
                throw new RepositoryInvalidParameterException(dbParameter);
            }
        }
    }

    namespace Domain.pelrodor_AdvertiserRepositoryArtifacts
    {
        class GetAllFromdnc_AdvertiserSelectionFactory : ISelectionFactory<NullableIdentity>, IDbToBusinessEntityNameMapper
        {
            public DbCommand ConstructSelectCommand(Database db, NullableIdentity nullableIdentity)
            {
                DbCommand selectCommand;

                selectCommand = db.GetStoredProcCommand("dbo.GetAllFromdnc_Advertiser");

                return selectCommand;
            }

            /// <summary>
            /// This command takes no parameters, so any name given here is rejected.
            /// </summary>
            public string MapDbParameterToBusinessEntityProperty(string dbParameter)
            {
                throw new RepositoryInvalidParameterException(dbParameter);
            }
        }
    }

    namespace Domain.pelrodor_AdvertisementRepositoryArtifacts
    {
        class pelrodor_AdvertisementDeleteFactory : IDeleteFactory<int>, IDbToBusinessEntityNameMapper
        {
            public DbCommand ConstructDeleteCommand(Database db, int iD)
            {
                DbCommand deleteCommand;

                deleteCommand = db.GetStoredProcCommand("dbo.Deletednc_Advertisement");
                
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
                throw new RepositoryInvalidParameterException(dbParameter);
            }
        }
    }

    namespace Domain.pelrodor_ImageRepositoryArtifacts
    {
        class pelrodor_ImageDeleteFactory : IDeleteFactory<int>, IDbToBusinessEntityNameMapper
        {
            public DbCommand ConstructDeleteCommand(Database db, int iD)
            {
                DbCommand deleteCommand;

                deleteCommand = db.GetStoredProcCommand("dbo.Deletednc_Image");
                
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
                throw new RepositoryInvalidParameterException(dbParameter);
            }
        }
    }

    namespace Domain.pelrodor_AdvertisementRepositoryArtifacts
    {
        /// <summary>
        /// Advertisement repository. Each operation wraps the base Repository call and routes any
        /// SqlException through HandleSqlException, passing the factory that built the command so
        /// error parameter names can be mapped.
        /// </summary>
        public class pelrodor_AdvertisementRepository : Repository<pelrodor_Advertisement>, Idnc_AdvertisementRepository
        {
            public pelrodor_AdvertisementRepository(string databaseName)
                : base(databaseName)
            {
            }

            /// <summary>
            /// The parameterless constructor leaves the database choice to the base Repository
            /// class.
            /// </summary>
            public pelrodor_AdvertisementRepository() 
            {
            }

            public System.Collections.Generic.List<pelrodor_Advertisement> GetAllFromdnc_Advertisement()
            {
                ISelectionFactory<NullableIdentity> factory;
                NullableIdentity nullableIdentity;

                factory = new GetAllFromdnc_AdvertisementSelectionFactory();

                try
                {
                    nullableIdentity = new NullableIdentity();

                    return Find<NullableIdentity>(factory, new GetAllFromdnc_AdvertisementFactory(), nullableIdentity);
                }
                catch (System.Data.SqlClient.SqlException ex)
                {
                    HandleSqlException(ex, factory);
                }

                // HandleSqlException always throws, so this empty list is never returned.
                return new System.Collections.Generic.List<pelrodor_Advertisement>();
            }

            public pelrodor_Advertisement Getdnc_AdvertisementByID(int iD)
            {
                ISelectionFactory<int> factory;
                
                factory = new Getdnc_AdvertisementByIDSelectionFactory();

                try
                {
                    return FindOne<int>(factory, new Getdnc_AdvertisementByIDFactory(), iD);
                }
                catch (System.Data.SqlClient.SqlException ex)
                {
                    HandleSqlException(ex, factory);
                }

                // HandleSqlException always throws, so this new instance is never returned after a
                // SQL error.
                return new pelrodor_Advertisement();
            }

            public pelrodor_Advertisement GetNextAdvertisement()
            {
                ISelectionFactory<NullableIdentity> factory;
                NullableIdentity nullableIdentity;

                factory = new GetNextAdvertisementSelectionFactory();

                try
                {
                    nullableIdentity = new NullableIdentity();

                    // The stored procedure alone decides which advertisement comes next; no
                    // parameter is sent, and the NullableIdentity exists only to satisfy the
                    // selection factory signature.
                    return FindOne<NullableIdentity>(factory, new GetNextAdvertisementFactory(), nullableIdentity);
                }
                catch (System.Data.SqlClient.SqlException ex)
                {
                    HandleSqlException(ex, factory);
                }

                // HandleSqlException always throws, so this new instance is never returned after a
                // SQL error.
                return new pelrodor_Advertisement();
            }

            public void Add(pelrodor_Advertisement pelrodor_Advertisement)
            {
                pelrodor_AdvertisementInsertFactory insertFactory;
                
                insertFactory = new pelrodor_AdvertisementInsertFactory();

                try
                {
                    Add(insertFactory, pelrodor_Advertisement);
                }
                catch (System.Data.SqlClient.SqlException ex)
                {
                    HandleSqlException(ex, insertFactory);
                }
            }

            public void Remove(int iD)
            {
                IDeleteFactory<int> deleteFactory;
                
                deleteFactory = new pelrodor_AdvertisementDeleteFactory();

                try
                {
                    Remove(deleteFactory, iD);
                }
                catch (System.Data.SqlClient.SqlException ex)
                {
                    HandleSqlException(ex, deleteFactory);
                }
            }

            public void Save(pelrodor_Advertisement pelrodor_Advertisement)
            {
                pelrodor_AdvertisementUpdateFactory updateFactory;
                
                updateFactory = new pelrodor_AdvertisementUpdateFactory();

                try
                {
                    Save(updateFactory, pelrodor_Advertisement);
                }
                catch (System.Data.SqlClient.SqlException ex)
                {
                    HandleSqlException(ex, updateFactory);
                }
            }

            void HandleSqlException(System.Data.SqlClient.SqlException ex, IDbToBusinessEntityNameMapper mapper)
            {
                if (ex.Number == 50000)
                {
                    switch (ex.State)
                    {
                        case 1:
                            {
                                string[] parts;

                                parts = ex.Errors[0].Message.Split(':');
                                throw new RepositoryValidationException(mapper.MapDbParameterToBusinessEntityProperty(parts[0]), parts[1], ex);
                            }

                        case 2:
                            {
                                throw new ConcurrencyViolationException(ex.Message, ex);
                            }
                    }
                }

                throw new RepositoryFailureException(ex);
            }
        }
    }

    namespace Domain.pelrodor_AdvertiserRepositoryArtifacts
    {
        /// <summary>
        /// Advertiser repository, with the same error translation as the other repositories.
        /// </summary>
        public class pelrodor_AdvertiserRepository : Repository<pelrodor_Advertiser>, Idnc_AdvertiserRepository
        {
            public pelrodor_AdvertiserRepository(string databaseName)
                : base(databaseName)
            {
            }

            public pelrodor_AdvertiserRepository() 
            {
            }

            public System.Collections.Generic.List<pelrodor_Advertiser> GetAllFromdnc_Advertiser()
            {
                ISelectionFactory<NullableIdentity> factory;
                NullableIdentity nullableIdentity;

                factory = new GetAllFromdnc_AdvertiserSelectionFactory();

                try
                {
                    nullableIdentity = new NullableIdentity();

                    return Find<NullableIdentity>(factory, new GetAllFromdnc_AdvertiserFactory(), nullableIdentity);
                }
                catch (System.Data.SqlClient.SqlException ex)
                {
                    HandleSqlException(ex, factory);
                }

                // HandleSqlException always throws, so this empty list is never returned.
                return new System.Collections.Generic.List<pelrodor_Advertiser>();
            }

            public void Add(pelrodor_Advertiser pelrodor_Advertiser)
            {
                pelrodor_AdvertiserInsertFactory insertFactory;
                
                insertFactory = new pelrodor_AdvertiserInsertFactory();

                try
                {
                    Add(insertFactory, pelrodor_Advertiser);
                }
                catch (System.Data.SqlClient.SqlException ex)
                {
                    HandleSqlException(ex, insertFactory);
                }
            }

            public void Remove(int iD)
            {
                IDeleteFactory<int> deleteFactory;
                
                deleteFactory = new pelrodor_AdvertiserDeleteFactory();

                try
                {
                    Remove(deleteFactory, iD);
                }
                catch (System.Data.SqlClient.SqlException ex)
                {
                    HandleSqlException(ex, deleteFactory);
                }
            }

            public void Save(pelrodor_Advertiser pelrodor_Advertiser)
            {
                pelrodor_AdvertiserUpdateFactory updateFactory;
                
                updateFactory = new pelrodor_AdvertiserUpdateFactory();

                try
                {
                    Save(updateFactory, pelrodor_Advertiser);
                }
                catch (System.Data.SqlClient.SqlException ex)
                {
                    HandleSqlException(ex, updateFactory);
                }
            }

            void HandleSqlException(System.Data.SqlClient.SqlException ex, IDbToBusinessEntityNameMapper mapper)
            {
                if (ex.Number == 50000)
                {
                    switch (ex.State)
                    {
                        case 1:
                            {
                                string[] parts;

                                parts = ex.Errors[0].Message.Split(':');
                                throw new RepositoryValidationException(mapper.MapDbParameterToBusinessEntityProperty(parts[0]), parts[1], ex);
                            }

                        case 2:
                            {
                                throw new ConcurrencyViolationException(ex.Message, ex);
                            }
                    }
                }

                throw new RepositoryFailureException(ex);
            }
        }
    }

    namespace Domain.pelrodor_AdvertiserRepositoryArtifacts
    {
        class pelrodor_AdvertiserInsertFactory : IInsertFactory<pelrodor_Advertiser>, IDbToBusinessEntityNameMapper
        {
            public DbCommand ConstructInsertCommand(Database db, pelrodor_Advertiser pelrodor_Advertiser)
            {
                DbCommand insertCommand;

                insertCommand = db.GetStoredProcCommand("dbo.Insertdnc_Advertiser");

                // The new identity comes back through this output parameter, and SetNewID reads it
                // once the command has run.
                db.AddOutParameter(insertCommand, "iD", DbType.Int32, sizeof(System.Int32));

                if (pelrodor_Advertiser.Name != null)
                {
                    db.AddInParameter(insertCommand, "name", DbType.String, pelrodor_Advertiser.Name);
                }

                return insertCommand;
            }

            public void SetNewID(Database db, DbCommand command, pelrodor_Advertiser pelrodor_Advertiser)
            {
                int newItemID;

                // The unboxing cast assumes the procedure always sets iD; a DBNull value would
                // throw InvalidCastException.
                newItemID = (int)db.GetParameterValue(command, "iD");
                pelrodor_Advertiser.ID = newItemID;
            }

            /// <summary>
            /// Only "name" is an input parameter, so it is the only name a state 1 validation error
            /// can use here.
            /// </summary>
            public string MapDbParameterToBusinessEntityProperty(string dbParameter)
            {
                switch (dbParameter)
                {
                    case "name":
                        return "Name";
                }
                throw new RepositoryInvalidParameterException(dbParameter);
            }
        }
    }

    namespace Domain.pelrodor_AdvertisementRepositoryArtifacts
    {
        class Getdnc_AdvertisementByIDSelectionFactory : ISelectionFactory<int>, IDbToBusinessEntityNameMapper
        {
            public DbCommand ConstructSelectCommand(Database db, int iD)
            {
                DbCommand selectCommand;

                selectCommand = db.GetStoredProcCommand("dbo.Getdnc_AdvertisementByID");

                db.AddInParameter(selectCommand, "iD", DbType.Int32, iD);

                return selectCommand;
            }

            public string MapDbParameterToBusinessEntityProperty(string dbParameter)
            {
                switch (dbParameter)
                {
                    case "iD":
                        return "iD";
                }
                throw new RepositoryInvalidParameterException(dbParameter);
            }
        }
    }
}
