/*
 * Reads and writes advertisements by pairing each operation with a command factory and passing
 * that factory to the Repository base class's Find, FindOne, Add, Save or Remove. Each method
 * creates its factory before the try block. On a SqlException, HandleSqlException can then use the
 * same factory to map a stored procedure's parameter name back to a property name.
 */
using System;
using System.Data;
using System.Data.Common;

using Microsoft.Practices.EnterpriseLibrary.Data;
using Microsoft.Practices.Repository;

using DotNetCore.BannerManagement.Domain;

namespace DotNetCore.BannerManagement.DAL.Domain.pelrodor_AdvertisementRepositoryArtifacts
{
    public class pelrodor_AdvertisementRepository : Repository<pelrodor_Advertisement>, Idnc_AdvertisementRepository
    {
        public pelrodor_AdvertisementRepository(string databaseName)
            : base(databaseName)
        {
        }

        public pelrodor_AdvertisementRepository() 
        {
        }

        public System.Collections.Generic.List<pelrodor_Advertisement> GetAllFromdnc_Advertisement()
        {
            ISelectionFactory<NullableIdentity> factory = new GetAllFromdnc_AdvertisementSelectionFactory();

            try
            {
                // The all-rows procedure takes no key, so an empty NullableIdentity fills the
                // identity argument.
                NullableIdentity nullableIdentity = new NullableIdentity();

                return Find(factory, new GetAllFromdnc_AdvertisementFactory(), nullableIdentity);
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                HandleSqlException(ex, factory);
            }

            return new System.Collections.Generic.List<pelrodor_Advertisement>();
        }

        public pelrodor_Advertisement Getdnc_AdvertisementByID(int iD)
        {
            ISelectionFactory<int> factory = new Getdnc_AdvertisementByIDSelectionFactory();

            try
            {
                return FindOne(factory, new Getdnc_AdvertisementByIDFactory(), iD);
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                HandleSqlException(ex, factory);
            }

            return new pelrodor_Advertisement();
        }

        public pelrodor_Advertisement GetNextAdvertisement()
        {
            ISelectionFactory<NullableIdentity> factory = new GetNextAdvertisementSelectionFactory();

            try
            {
                NullableIdentity nullableIdentity = new NullableIdentity();

                // The stored procedure dbo.GetNextAdvertisement decides which advertisement is
                // next; this method does not choose one.
                return FindOne(factory, new GetNextAdvertisementFactory(), nullableIdentity);
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                HandleSqlException(ex, factory);
            }

            return new pelrodor_Advertisement();
        }

        public void Add(pelrodor_Advertisement pelrodor_Advertisement)
        {
            pelrodor_AdvertisementInsertFactory insertFactory = new pelrodor_AdvertisementInsertFactory();

            try
            {
                // With two arguments this call goes to the base class's Add rather than back into
                // this method. Remove and Save rely on the same overload rule.
                Add(insertFactory, pelrodor_Advertisement);
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                HandleSqlException(ex, insertFactory);
            }
        }

        public void Remove(int iD)
        {
            IDeleteFactory<int> deleteFactory = new pelrodor_AdvertisementDeleteFactory();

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
            pelrodor_AdvertisementUpdateFactory updateFactory = new pelrodor_AdvertisementUpdateFactory();

            try
            {
                Save(updateFactory, pelrodor_Advertisement);
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                HandleSqlException(ex, updateFactory);
            }
        }

        /// <summary>
        /// Never returns normally: every path throws a repository exception that wraps the
        /// SqlException.
        /// </summary>
        void HandleSqlException(System.Data.SqlClient.SqlException ex, IDbToBusinessEntityNameMapper mapper)
        {
            // SQL Server reports error number 50000 for a RAISERROR with a message string, so only
            // errors raised that way are interpreted by their state.
            if (ex.Number == 50000)
            {
                switch (ex.State)
                {
                    case 1:
                        {
                            // State 1 carries a message of the form parameter:text, so the message
                            // must contain a colon. For example, "name:cannot be empty" through
                            // the update factory's mapper gives Name and "cannot be empty". Any
                            // text after a second colon is dropped.
                            string[] parts = ex.Errors[0].Message.Split(':');
                            // If the mapper does not know the name, its
                            // RepositoryInvalidParameterException escapes instead of the
                            // validation exception. This always happens for the selection
                            // factories, whose mappers throw for every name.
                            throw new RepositoryValidationException(mapper.MapDbParameterToBusinessEntityProperty(parts[0]), parts[1], ex);
                        }

                    // State 2 signals a concurrency conflict and keeps the whole SqlException
                    // message.
                    case 2:
                        {
                            throw new ConcurrencyViolationException(ex.Message, ex);
                        }
                }
            }

            // Any other error number, or a 50000 error with a state other than 1 or 2, ends here.
            throw new RepositoryFailureException(ex);
        }
    }
}
