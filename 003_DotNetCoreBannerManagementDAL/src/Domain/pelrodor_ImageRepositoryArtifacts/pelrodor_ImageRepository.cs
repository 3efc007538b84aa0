using Microsoft.Practices.Repository;
using Microsoft.Practices.EnterpriseLibrary.Data;
using System;
using System.Data.Common;
using System.Data.SqlClient;
using System.Collections.Generic;
using DotNetCore.BannerManagement.DAL.Domain.pelrodor_ImageRepositoryArtifacts;
using DotNetCore.BannerManagement.Domain;



namespace DotNetCore.BannerManagement.DAL.Domain.pelrodor_ImageRepositoryArtifacts
{
	/// <summary>
	/// This type supports the Framework infrastructure and is not intended to be used directly from your code.
	/// </summary>
	public class pelrodor_ImageRepository : Repository<pelrodor_Image>, Idnc_ImageRepository
	{
		#region Contructors
		
		public pelrodor_ImageRepository(string databaseName)
			: base(databaseName)
		{
		}
		
		public pelrodor_ImageRepository()
			: base()
		{
		}
		#endregion
		
		#region Framework plumbing providing default implementation of available methods. Consider using default implementation.
		
		// SPs related to this sub-system that have been identified:
		#region Name=GetAllFromdnc_Image
		public List<pelrodor_Image> GetAllFromdnc_Image()
		{
			// The factory is declared before the try block so that the catch block can pass it to
			// HandleSqlException.
			ISelectionFactory<NullableIdentity> selectionFactory = new GetAllFromdnc_ImageSelectionFactory();
			List<pelrodor_Image> results;
			
			try
			{
				NullableIdentity nullableIdentity = new NullableIdentity(); 

				results = Find(selectionFactory, new GetAllFromdnc_ImageFactory(), nullableIdentity);
			}
			catch(SqlException ex)
			{
				this.HandleSqlException(ex, selectionFactory);
				// This line is never reached, because HandleSqlException always throws.
				results = new List<pelrodor_Image>();
			}

			return results;
		}
		#endregion
		#region Name=Getdnc_ImageByID
		public pelrodor_Image Getdnc_ImageByID(int iD)
		{
			ISelectionFactory<int> selectionFactory = new Getdnc_ImageByIDSelectionFactory();
			pelrodor_Image results;
			
			try
			{
				// The ID is the value given to Getdnc_ImageByIDSelectionFactory. What happens when
				// no row exists depends on FindOne.
				results = this.FindOne(selectionFactory, new Getdnc_ImageByIDFactory(), iD);
			}
			catch(SqlException ex)
			{
				this.HandleSqlException(ex, selectionFactory);
				// This line is never reached, because HandleSqlException always throws.
				results = new pelrodor_Image();
			}

			return results;
		}
		#endregion
		#region Name=Insertdnc_Image
		public void Add(pelrodor_Image pelrodor_Image)
		{
			pelrodor_ImageInsertFactory insertFactory = new pelrodor_ImageInsertFactory();
			
			try
			{
				this.Add(insertFactory, pelrodor_Image);
			}
			catch(SqlException ex)
			{
				this.HandleSqlException(ex, insertFactory);
			}
		}
		#endregion
		#region Name=Deletednc_Image
		public void Remove(int iD)
		{
			IDeleteFactory<int> deleteFactory = new pelrodor_ImageDeleteFactory();
			
			try
			{
				// Delete errors are mapped through pelrodor_ImageDeleteFactory's own parameter names.
				this.Remove(deleteFactory, iD);
			}
			catch(SqlException ex)
			{
				this.HandleSqlException(ex, deleteFactory);
			}
		}
		#endregion
		#region Name=Updatednc_Image
		public void Save(pelrodor_Image pelrodor_Image)
		{
			pelrodor_ImageUpdateFactory updateFactory = new pelrodor_ImageUpdateFactory();
			
			try
			{
				// Concurrency conflicts come back as state 2 and surface as
				// ConcurrencyViolationException.
				this.Save(updateFactory, pelrodor_Image);
			}
			catch(SqlException ex)
			{
				this.HandleSqlException(ex, updateFactory);
			}
		}
		#endregion
		#region Exception Handling
		/// <summary>
		/// This method was generated based on knowledge at the time the framework artifacts (e.g. Sql Server Sps) were generated. State codes and error numbers in the Sps may change should the developer need to fine tune the implementation. Given this possibility, the state codes and error messages in the source need to be kept in synch with the Sp implementation.
		/// </summary>		
		private void HandleSqlException(SqlException ex, IDbToBusinessEntityNameMapper mapper)
		{	
			// Only errors raised by RAISERROR with a message string (number 50000) are examined
			// further. Everything else becomes RepositoryFailureException.
			if(ex.Number == 50000)
			{	
				switch(ex.State)
				{
					case 1:
						// This expects "parameter:text" in the first error. A message without a
						// colon makes components[1] throw.
						string[] components = ex.Errors[0].Message.Split(':');
						throw new RepositoryValidationException(mapper.MapDbParameterToBusinessEntityProperty(components[0]), components[1], ex);
					case 2:
						throw new ConcurrencyViolationException(ex.Message, ex);
					default:
						break;
				}
			}

			throw new RepositoryFailureException(ex);
		}
		#endregion

		#endregion
	}
}
