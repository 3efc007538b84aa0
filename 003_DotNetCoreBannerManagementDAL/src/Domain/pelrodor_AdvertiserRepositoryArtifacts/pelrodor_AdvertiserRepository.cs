/*
 * Exposes advertiser listing, insert, delete and update on top of the generic Repository base.
 * Each method creates the factory for its stored procedure and hands it to the matching base call.
 * On a SqlException, it passes that same factory to HandleSqlException, which turns the error into
 * a repository exception and uses the factory to translate parameter names to property names. Each
 * call creates a new factory, so no factory is shared between calls.
 */
using System;
using System.Data;
using System.Data.Common;

using Microsoft.Practices.EnterpriseLibrary.Data;
using Microsoft.Practices.Repository;

using DotNetCore.BannerManagement.Domain;

namespace DotNetCore.BannerManagement.DAL.Domain.pelrodor_AdvertiserRepositoryArtifacts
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
            ISelectionFactory<NullableIdentity> factory = new GetAllFromdnc_AdvertiserSelectionFactory();

            try
            {
                NullableIdentity nullableIdentity = new NullableIdentity();

                return Find(factory, new GetAllFromdnc_AdvertiserFactory(), nullableIdentity);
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
            pelrodor_AdvertiserInsertFactory insertFactory = new pelrodor_AdvertiserInsertFactory();

            try
            {
                // The insert factory also supplies SetNewID, which reads the iD output parameter
                // into the entity's ID.
                Add(insertFactory, pelrodor_Advertiser);
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                HandleSqlException(ex, insertFactory);
            }
        }

        public void Remove(int iD)
        {
            IDeleteFactory<int> deleteFactory = new pelrodor_AdvertiserDeleteFactory();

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
            pelrodor_AdvertiserUpdateFactory updateFactory = new pelrodor_AdvertiserUpdateFactory();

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
            // Only errors with number 50000 and state 1 or 2 get a specific exception; every other
            // error, including other states under 50000, reaches the RepositoryFailureException at
            // the bottom.
            if (ex.Number == 50000)
            {
                switch (ex.State)
                {
                    case 1:
                        {
                            // With the insert factory, the message "name:is required" splits into
                            // "name" and "is required", and the result is a validation error for
                            // property Name with that reason.
                            string[] parts = ex.Errors[0].Message.Split(':');
                            throw new RepositoryValidationException(mapper.MapDbParameterToBusinessEntityProperty(parts[0]), parts[1], ex);
                        }

                    case 2:
                        {
                            // State 2 keeps the whole server message as the exception text and
                            // does no name mapping.
                            throw new ConcurrencyViolationException(ex.Message, ex);
                        }
                }
            }

            throw new RepositoryFailureException(ex);
        }
    }
}
