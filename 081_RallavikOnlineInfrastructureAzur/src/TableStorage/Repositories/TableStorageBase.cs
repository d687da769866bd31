/*
 * Provides generic Azure Table storage access, one table per instance. On construction,
 * TableStorageBase parses the data connection string, tunes the service point for the table
 * endpoint, sets a linear retry policy and ensures the table exists. Checked table names are
 * remembered in a static set shared by all instances. TableStorageRepository<T> builds
 * single-entity operations and filter queries on that table and runs them through Execute or one
 * of two query helpers. Storage failures become NotFoundException for 404 and CoreException
 * otherwise. Write operations first validate the entity and its keys through CheckNull.
 */
using BELSAVEL.WebApplication.Shared;
using Microsoft.WindowsAzure.Storage;
using Microsoft.WindowsAzure.Storage.RetryPolicies;
using Microsoft.WindowsAzure.Storage.Table;
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Linq;
using System.Net;

namespace Rallavik.Online.Infrastructure.Azure.TableStorage.Repositories
{
    public class TableStorageBase
    {
		/// <summary>
		/// The set is static, so once any instance has recorded a table name, later instances with
		/// the same name skip the CreateIfNotExists call.
		/// </summary>
		private static ISet<string> _tableCreatedChecked = new HashSet<string>();
		private CloudStorageAccount _storageAccount;
		private CloudTableClient _tableClient;
		private readonly string _tableName;
		protected CloudTable Table;

		protected TableStorageBase(string tableName)
		{
			_tableName = tableName;
			// Initialize runs in the constructor, so a bad connection string or a failed table
			// creation makes construction throw.
			Initialize();
		}

		public void Initialize()
		{
			try
			{
				_storageAccount = CloudStorageAccount.Parse(OpusWebConfiguration.DataConnectionString);
				var servicePoint = ServicePointManager.FindServicePoint(_storageAccount.TableEndpoint);
				// These settings apply to every connection the process makes to the table
				// endpoint, not just this instance's.
				servicePoint.UseNagleAlgorithm = false;
				servicePoint.Expect100Continue = false;
			}
			catch (Exception e)
			{
				Trace.TraceError("Could not create storage account connection.", e);
				throw;
			}

			_tableClient = _storageAccount.CreateCloudTableClient();
			// Every request from this client gets up to three retries, one second apart.
			_tableClient.DefaultRequestOptions.RetryPolicy = new LinearRetry(TimeSpan.FromSeconds(1), 3);

			Table = _tableClient.GetTableReference(_tableName);
			if (!_tableCreatedChecked.Contains(_tableName))
			{
				Table.CreateIfNotExists(requestOptions: null);
				_tableCreatedChecked.Add(_tableName);
			}
		}
    }

    public class TableStorageRepository<T> : TableStorageBase, ITableStorageRepository<T> where T : ITableEntity, new()
	{
		public TableStorageRepository(string tableName)
			: base(tableName)
		{
		}

		public void Add(T entity)
		{
            CheckNull(entity, "Table entity is null when trying to add to table storage.");

			var operation = TableOperation.Insert(entity);

			Execute(operation, "add");
		}

		public void Replace(T entity)
		{
            CheckNull(entity, "Table entity is null when trying to replace entity in table storage.");

			// The wildcard ETag makes the replace unconditional, so it overwrites the stored
			// entity whatever its current version.
			entity.ETag = "*";
			var operation = TableOperation.Replace(entity);

			Execute(operation, "replace");
		}


		public void Delete(T entity)
		{
            CheckNull(entity, "Table entity is null when trying to delete entity in table storage.");
			
			// With the same wildcard, the delete succeeds against any version of the stored
			// entity.
			entity.ETag = "*";
			var operation = TableOperation.Delete(entity);

			Execute(operation, "delete");
		}

		public T Find(string partitionKey, string rowKey)
		{
            CheckNull(partitionKey, "Trying to search for entity with null-value partition key");
            CheckNull(rowKey, "Trying to search for entity with null-value row key");
			
			var operation = TableOperation.Retrieve<T>(partitionKey, rowKey);
			// A missing entity comes back as status 404, which Execute turns into
			// NotFoundException, so the cast below only sees a found entity.
			var result = Execute(operation, "find");

			return (T)result.Result;
		}

	    public IEnumerable<T> FindAll()
	    {
	        // The filter excludes only entities whose PartitionKey is the empty string. The result
	        // is returned fully materialized.
	        var query = new TableQuery<T>().Where(TableQuery.GenerateFilterCondition("PartitionKey", QueryComparisons.NotEqual, string.Empty));
	        return ExecuteQueryStrict(query, "FindAll");
	    }

	    public IEnumerable<T> FindAll(params string[] columns)
	    {
	        // This is the same query with a projection, so unselected properties keep their
	        // default values on the returned entities.
	        var query = new TableQuery<T>().Where(TableQuery.GenerateFilterCondition("PartitionKey", QueryComparisons.NotEqual, string.Empty)).Select(columns);
	        return ExecuteQueryStrict(query, "FindAll");
	    }

        private TableResult Execute(TableOperation operation, string action)
	    {
	        TableResult tableResult;
	        try
	        {
	            tableResult = Table.Execute(operation);
	            // Execute can return a non-2xx status without throwing, so the status is checked
	            // here as well as in the catch block.
	            if (tableResult.HttpStatusCode < 200 || tableResult.HttpStatusCode >= 300)
	            {
	                if (tableResult.HttpStatusCode == 404)
	                {
	                    throw new Exceptions.NotFoundException("Could not find entity");
	                }
	                throw new Exceptions.CoreException("Error trying to " + action + ". Reason:" + tableResult.HttpStatusCode);
	            }
	        }
	        catch (StorageException ex)
	        {
	            // A 404 from either path becomes NotFoundException without being traced. Other
	            // failures are traced and wrapped.
	            if (ex.RequestInformation.HttpStatusCode == 404)
	            {
	                throw new Exceptions.NotFoundException("Could not find entity");
	            }

	            // When ExtendedErrorInformation is absent, the exception message is used instead.
	            string msg = String.Format("TableStorageRepository: Error trying to {0}. Reason: {1} {2}", action, ex.RequestInformation.HttpStatusMessage, ex.RequestInformation.ExtendedErrorInformation != null ? ex.RequestInformation.ExtendedErrorInformation.ErrorMessage : ex.Message);
	            Trace.TraceError(msg);
	            throw new Exceptions.CoreException(msg, ex);
	        }

	        return tableResult;
	    }

	    private IEnumerable<T> ExecuteQueryStrict(TableQuery<T> query, string action)
	    {
	        List<T> list;
	        try
	        {
	            // Copying into a list forces the whole query, possibly several pages, to run
	            // inside the try. Storage errors are therefore caught here rather than during
	            // later enumeration.
	            list = new List<T>(Table.ExecuteQuery(query));
	        }
	        catch (StorageException ex)
	        {
	            if (ex.RequestInformation.HttpStatusCode == 404)
	            {
	                throw new Exceptions.NotFoundException("Could not find entity");
	            }

	            string msg = String.Format("TableStorageRepository: Error trying to {0}. Reason: {1} {2}", action, ex.RequestInformation.HttpStatusMessage, ex.RequestInformation.ExtendedErrorInformation != null ? ex.RequestInformation.ExtendedErrorInformation.ErrorMessage : ex.Message);
	            Trace.TraceError(msg);
	            throw new Exceptions.CoreException(msg, ex);
	        }
	        // The array form lets RetrieveFirstResultStrict use the result without copying it
	        // again.
	        return list.ToArray();
	    }

	    private List<T> ExecuteQueryV2(TableQuery<T> query, string action)
	    {
	        try
	        {
	            return Table.ExecuteQuery(query).ToList();
	        }
	        catch (StorageException ex)
	        {
	            // Unlike ExecuteQueryStrict, a 404 here yields an empty list, which
	            // TryFindByRowKey reports as false.
	            if (ex.RequestInformation.HttpStatusCode == 404)
	            {
                    return new List<T>();
	            }

	            string msg = String.Format("TableStorageRepository: Error trying to {0}. Reason: {1} {2}", action, ex.RequestInformation.HttpStatusMessage, ex.RequestInformation.ExtendedErrorInformation != null ? ex.RequestInformation.ExtendedErrorInformation.ErrorMessage : ex.Message);
	            Trace.TraceError(msg);
	            throw new Exceptions.CoreException(msg, ex);
	        }
	    }

	    public void CheckNull(object entity, string message)
	    {
            // Passes only for a non-null ITableEntity whose PartitionKey and RowKey are both
            // non-blank and neither equals Guid.Empty formatted with N. Anything else, including
            // an object that is not an entity, is traced and throws CoreException.
            if (entity != null && entity is ITableEntity && !String.IsNullOrWhiteSpace(((ITableEntity)entity).PartitionKey)
                && !String.IsNullOrWhiteSpace(((ITableEntity)entity).RowKey) && !((ITableEntity)entity).PartitionKey.Equals(Guid.Empty.ToString("N")) && !((ITableEntity)entity).RowKey.Equals(Guid.Empty.ToString("N")))
            {
                return;
            }
            Trace.TraceError(message);
            throw new Exceptions.CoreException(message);
	    }

        public void CheckNull(string entity, string message)
	    {
	        // Used for key arguments: null, empty or whitespace throws.
	        if(!String.IsNullOrWhiteSpace(entity)) return;

	        Trace.TraceError(message);
            throw new Exceptions.CoreException(message);
	    }

	    public IEnumerable<T> FindAll(string partitionKey, string rowKey, params string[] columns)
	    {

            // When both keys are blank, the columns argument is ignored and everything FindAll()
            // matches is returned.
            if (String.IsNullOrWhiteSpace(partitionKey) && String.IsNullOrWhiteSpace(rowKey))
            {
                return FindAll();
            }

	        TableQuery<T> query;
            // For example, partitionKey "p1" with a blank rowKey filters on PartitionKey equal to
            // "p1" only. With both keys set, the two equalities are combined with And.
            if (!String.IsNullOrWhiteSpace(partitionKey) && !String.IsNullOrWhiteSpace(rowKey))
            {
                query = new TableQuery<T>().Where(TableQuery.CombineFilters(TableQuery.GenerateFilterCondition("PartitionKey", QueryComparisons.Equal, partitionKey), TableOperators.And,
                    TableQuery.GenerateFilterCondition("RowKey", QueryComparisons.Equal, rowKey)));
            }
            else if (!String.IsNullOrWhiteSpace(partitionKey))
	        {
                query = new TableQuery<T>().Where(TableQuery.GenerateFilterCondition("PartitionKey", QueryComparisons.Equal, partitionKey));
            }
	        else
	        {
                query = new TableQuery<T>().Where(TableQuery.GenerateFilterCondition("RowKey", QueryComparisons.Equal, rowKey));
	        }

            // An empty columns array leaves the query unprojected, so all properties come back.
            if (columns.Any())
            {
                query = query.Select(columns);
            }

	        return ExecuteQueryStrict(query, "FindAll");
	    }


	    public void InsertOrReplace(T entity)
		{
            CheckNull(entity, "Table entity is null when trying to insert or update to table storage.");

			// As in Replace, the wildcard ETag means no version check is made whether the entity
			// is inserted or replaced.
			entity.ETag = "*";
			var operation = TableOperation.InsertOrReplace(entity);
			Execute(operation, "insertOrUpdate");
		}

		/// <summary>
		/// Unlike TryFindByRowKey, no match throws NotFoundException. Several matches across
		/// partitions return whichever comes first.
		/// </summary>
		public T FindByRowKey(string key)
		{
			var query = new TableQuery<T>().Where(TableQuery.GenerateFilterCondition("RowKey", QueryComparisons.Equal, key));
			var result = ExecuteQueryStrict(query, "FindByRowKey");

		    return RetrieveFirstResultStrict(result);
		}

	    public bool TryFindByRowKey(string key, out T entity)
	    {
	        var query = new TableQuery<T>().Where(TableQuery.GenerateFilterCondition("RowKey", QueryComparisons.Equal, key));
	        var result = ExecuteQueryV2(query, "FindByRowKey");

	        // For an entity class with no match, FirstOrDefault yields null, so the returned
	        // boolean tells whether any row had this key.
	        entity = result.FirstOrDefault();
	        return entity != null;
	    }

	    public T FindByPartitionKey(string key)
		{
			var query = new TableQuery<T>().Where(TableQuery.GenerateFilterCondition("PartitionKey", QueryComparisons.Equal, key));
			var result = ExecuteQueryStrict(query, "FindByPartitionKey");
			
			return RetrieveFirstResultStrict(result);
		}

	    private T RetrieveFirstResultStrict(IEnumerable<T> tableResults)
	    {
	        var resultsEnumerated = tableResults as T[] ?? tableResults.ToArray();
	        // An empty result throws NotFoundException, so callers never receive a default T from
	        // here.
	        if(!resultsEnumerated.Any())
	            throw new Exceptions.NotFoundException("Could not find entity");

            return resultsEnumerated.FirstOrDefault();
	    }
	}
}
