/*
 * Declares the operations on the entities of one storage table: adding, replacing, deleting and
 * inserting-or-replacing a T, lookups by partition key, row key or both, and listings with an
 * optional column list, where T is a table entity with a parameterless constructor.
 */
using System.Collections.Generic;
using Microsoft.WindowsAzure.Storage.Table;

namespace Rallavik.Online.Infrastructure.Azure.TableStorage.Repositories
{
    /// <summary>The entities of one storage table (implemented by TableStorageRepository).</summary>
    public interface ITableStorageRepository<T> where T : ITableEntity, new()
    {
        void Add(T entity);
        void Replace(T entity);
        void Delete(T entity);
        void InsertOrReplace(T entity);
        T Find(string partitionKey, string rowKey);
        T FindByRowKey(string key);
        bool TryFindByRowKey(string key, out T entity);
        T FindByPartitionKey(string key);
        IEnumerable<T> FindAll();
        IEnumerable<T> FindAll(params string[] columns);
        IEnumerable<T> FindAll(string partitionKey, string rowKey, params string[] columns);
    }
}
