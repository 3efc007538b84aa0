using Microsoft.Practices.Repository;
using Microsoft.Practices.EnterpriseLibrary.Data;
using System;
using System.Data.Common;
using System.Data.SqlClient;
using System.Collections.Generic;
using DotNetCore.BannerManagement.DAL.Domain.pelrodor_ClickThroughRepositoryArtifacts;
using DotNetCore.BannerManagement.Domain;



namespace DotNetCore.BannerManagement.DAL.Domain.pelrodor_ClickThroughRepositoryArtifacts
{
	/// <summary>
	/// This type supports the Framework infrastructure and is not intended to be used directly from your code.
	/// </summary>
	public class pelrodor_ClickThroughRepository : Repository<pelrodor_ClickThrough>, Idnc_ClickThroughRepository
	{
		#region Contructors
		
		public pelrodor_ClickThroughRepository(string databaseName)
			: base(databaseName)
		{
		}
		
		public pelrodor_ClickThroughRepository()
			: base()
		{
		}
		#endregion
		
		#region Framework plumbing providing default implementation of available methods. Consider using default implementation.
		
		// SPs related to this sub-system that have been identified:
		#region Name=GetAllFromdnc_ClickThrough
		public List<pelrodor_ClickThrough> GetAllFromdnc_ClickThrough()
		{
			// The factory is created outside the try block so that HandleSqlException can use it
			// as the name mapper.
			ISelectionFactory<NullableIdentity> selectionFactory = new GetAllFromdnc_ClickThroughSelectionFactory();
			List<pelrodor_ClickThrough> results;
			
			try
			{
				NullableIdentity nullableIdentity = new NullableIdentity(); 

				results = Find(selectionFactory, new GetAllFromdnc_ClickThroughFactory(), nullableIdentity);
			}
			catch(SqlException ex)
			{
				this.HandleSqlException(ex, selectionFactory);
				// This line is never reached, because HandleSqlException always throws. The
				// assignment is only there for definite assignment.
				results = new List<pelrodor_ClickThrough>();
			}

			return results;
		}
		#endregion
		#region Name=Insertdnc_ClickThrough
		public void Add(pelrodor_ClickThrough pelrodor_ClickThrough)
		{
			pelrodor_ClickThroughInsertFactory insertFactory = new pelrodor_ClickThroughInsertFactory();
			
			try
			{
				this.Add(insertFactory, pelrodor_ClickThrough);
			}
			catch(SqlException ex)
			{
				// HandleSqlException always rethrows, so a failed insert never returns silently to
				// the caller.
				this.HandleSqlException(ex, insertFactory);
			}
		}
		#endregion
		#region Exception Handling
		/// <summary>
		/// This method was generated based on knowledge at the time the framework artifacts (e.g. Sql Server Sps) were generated. State codes and error numbers in the Sps may change should the developer need to fine tune the implementation. Given this possibility, the state codes and error messages in the source need to be kept in synch with the Sp implementation.
		/// </summary>		
		private void HandleSqlException(SqlException ex, IDbToBusinessEntityNameMapper mapper)
		{	
			// Error number 50000 is what RAISERROR reports when it is given a message string
			// instead of a message id. State tells the kinds of error apart.
			if(ex.Number == 50000)
			{	
				switch(ex.State)
				{
					case 1:
						// State 1 expects a message in the form "parameter:text". If the message
						// has no colon, components[1] throws IndexOutOfRangeException. The part
						// before the colon must be a key known to the mapper, or
						// RepositoryInvalidParameterException is thrown instead.
						string[] components = ex.Errors[0].Message.Split(':');
						throw new RepositoryValidationException(mapper.MapDbParameterToBusinessEntityProperty(components[0]), components[1], ex);
					case 2:
						// State 2 is turned into a concurrency error and keeps the raw message.
						throw new ConcurrencyViolationException(ex.Message, ex);
					default:
						break;
				}
			}

			// Any other number or state ends up here, wrapped as a general failure.
			throw new RepositoryFailureException(ex);
		}
		#endregion

		#endregion
	}
}
