// Stand-in for Microsoft.Practices.Repository, which no registry here serves: the base repository,
// the factory interfaces and the exceptions that the data layer uses, and only those.
using System;
using System.Collections.Generic;
using System.Configuration;
using System.Data;
using System.Data.Common;
using Microsoft.Practices.EnterpriseLibrary.Data;

namespace Microsoft.Practices.Repository
{
    public abstract class Repository<TDomainObject>
    {
        private readonly Database database;

        /// <summary>
        /// Takes the connection string of this name from the config file.
        /// </summary>
        protected Repository(string databaseName)
        {
            ConnectionStringSettings settings = ConfigurationManager.ConnectionStrings[databaseName];
            database = new Database(settings.ConnectionString, DbProviderFactories.GetFactory(settings.ProviderName));
        }

        /// <summary>
        /// Takes the database that the config file's defaultDatabase setting names.
        /// </summary>
        protected Repository()
            : this(ConfigurationManager.AppSettings["defaultDatabase"])
        {
        }

        protected List<TDomainObject> Find<TIdentity>(ISelectionFactory<TIdentity> selectionFactory, IDomainObjectFactory<TDomainObject> domainObjectFactory, TIdentity identity)
        {
            List<TDomainObject> results = new List<TDomainObject>();
            using (DbCommand command = selectionFactory.ConstructSelectCommand(database, identity))
            using (DbConnection connection = Open(command))
            using (IDataReader reader = command.ExecuteReader())
            {
                while (reader.Read())
                {
                    results.Add(domainObjectFactory.Construct(reader));
                }
            }
            return results;
        }

        protected TDomainObject FindOne<TIdentity>(ISelectionFactory<TIdentity> selectionFactory, IDomainObjectFactory<TDomainObject> domainObjectFactory, TIdentity identity)
        {
            List<TDomainObject> results = Find(selectionFactory, domainObjectFactory, identity);
            return results.Count > 0 ? results[0] : default(TDomainObject);
        }

        protected void Add(IInsertFactory<TDomainObject> insertFactory, TDomainObject domainObject)
        {
            using (DbCommand command = insertFactory.ConstructInsertCommand(database, domainObject))
            {
                Execute(command);
                insertFactory.SetNewID(database, command, domainObject);
            }
        }

        protected void Save(IUpdateFactory<TDomainObject> updateFactory, TDomainObject domainObject)
        {
            using (DbCommand command = updateFactory.ConstructUpdateCommand(database, domainObject))
            {
                Execute(command);
            }
        }

        protected void Remove<TIdentity>(IDeleteFactory<TIdentity> deleteFactory, TIdentity identity)
        {
            using (DbCommand command = deleteFactory.ConstructDeleteCommand(database, identity))
            {
                Execute(command);
            }
        }

        private DbConnection Open(DbCommand command)
        {
            command.Connection = database.CreateConnection();
            command.Connection.Open();
            return command.Connection;
        }

        private void Execute(DbCommand command)
        {
            using (Open(command))
            {
                command.ExecuteNonQuery();
            }
        }
    }

    public interface IDbToBusinessEntityNameMapper
    {
        string MapDbParameterToBusinessEntityProperty(string dbParameter);
    }

    public interface ISelectionFactory<TIdentity> : IDbToBusinessEntityNameMapper
    {
        DbCommand ConstructSelectCommand(Database db, TIdentity identity);
    }

    public interface IDomainObjectFactory<TDomainObject>
    {
        TDomainObject Construct(IDataReader reader);
    }

    public interface IInsertFactory<TDomainObject>
    {
        DbCommand ConstructInsertCommand(Database db, TDomainObject domainObject);

        void SetNewID(Database db, DbCommand command, TDomainObject domainObject);
    }

    public interface IUpdateFactory<TDomainObject>
    {
        DbCommand ConstructUpdateCommand(Database db, TDomainObject domainObject);
    }

    public interface IDeleteFactory<TIdentity> : IDbToBusinessEntityNameMapper
    {
        DbCommand ConstructDeleteCommand(Database db, TIdentity identity);
    }

    /// <summary>
    /// The identity handed to a selection that takes no key.
    /// </summary>
    public class NullableIdentity
    {
    }

    public class RepositoryInvalidParameterException : Exception
    {
        public RepositoryInvalidParameterException(string dbParameter)
            : base("No entity property maps to the database parameter " + dbParameter + ".")
        {
        }
    }

    public class RepositoryValidationException : Exception
    {
        public RepositoryValidationException(string propertyName, string message, Exception innerException)
            : base(propertyName + ": " + message, innerException)
        {
        }
    }

    public class ConcurrencyViolationException : Exception
    {
        public ConcurrencyViolationException(string message, Exception innerException)
            : base(message, innerException)
        {
        }
    }

    public class RepositoryFailureException : Exception
    {
        public RepositoryFailureException(Exception innerException)
            : base(innerException.Message, innerException)
        {
        }
    }
}
