/*
 * Reads all impressions and inserts new ones by passing a command factory to the Repository base
 * class's Find or Add. Each method creates its factory before the try block. On a SqlException,
 * HandleSqlException then uses that factory to map a stored procedure's parameter name to a
 * property name. Errors follow the same scheme as the advertisement repository: number 50000 with
 * state 1 or 2 becomes a validation or concurrency exception, and anything else becomes a failure
 * exception.
 */
using System;
using System.Data;
using System.Data.Common;

using Microsoft.Practices.EnterpriseLibrary.Data;
using Microsoft.Practices.Repository;

using DotNetCore.BannerManagement.Domain;

namespace DotNetCore.BannerManagement.DAL.Domain.pelrodor_ImpressionRepositoryArtifacts
{
    public class pelrodor_ImpressionRepository : Repository<pelrodor_Impression>, Idnc_ImpressionRepository
    {
        public pelrodor_ImpressionRepository(string databaseName)
            : base(databaseName)
        {
        }

        public pelrodor_ImpressionRepository() 
        {
        }

        public System.Collections.Generic.List<pelrodor_Impression> GetAllFromdnc_Impression()
        {
            ISelectionFactory<NullableIdentity> factory = new GetAllFromdnc_ImpressionSelectionFactory();

            try
            {
                NullableIdentity nullableIdentity = new NullableIdentity();

                return Find(factory, new GetAllFromdnc_ImpressionFactory(), nullableIdentity);
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                HandleSqlException(ex, factory);
            }

            return new System.Collections.Generic.List<pelrodor_Impression>();
        }

        public void Add(pelrodor_Impression pelrodor_Impression)
        {
            pelrodor_ImpressionInsertFactory insertFactory = new pelrodor_ImpressionInsertFactory();

            try
            {
                // This two-argument call goes to the base class's Add rather than back into this
                // method.
                Add(insertFactory, pelrodor_Impression);
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                HandleSqlException(ex, insertFactory);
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
                            // If a validation error is raised during a read-all, the selection
                            // factory's mapper throws for every name, so
                            // RepositoryInvalidParameterException surfaces instead. During Add,
                            // advertisementID and impression map to their properties.
                            string[] parts = ex.Errors[0].Message.Split(':');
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
