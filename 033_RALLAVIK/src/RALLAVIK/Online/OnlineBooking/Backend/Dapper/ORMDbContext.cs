/*
 * Wraps an IDbConnection and an optional IDbTransaction so that Dapper queries and Dommel CRUD
 * calls go through one object. Every call passes the stored transaction along, so a context built
 * with a transaction enlists all its work in it. A context built with only a connection runs each
 * call by itself. Execute and ExecuteScalar open a closed connection for the call and close it
 * again. UpdateMany and DeleteMany do the same when there is no stored transaction, and they also
 * run all rows in one local transaction. Dispose releases both the transaction and the connection.
 */
using Dapper;
using Rallavik.Online.OnlineBooking.Model;

using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Linq.Expressions;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper
{
    using global::Dapper.FluentMap.Dommel;

    using global::Dommel;

    using log4net;

    public class ORMDbContext : IORMDbContext, IDisposable
    {
        /// <summary>
        /// Set by the constructors and cleared by Dispose, after which the context cannot run
        /// further calls.
        /// </summary>
        private IDbConnection _connection;
        /// <summary>
        /// Null unless the two-argument constructor is used, and every call below passes it on, so
        /// null means each call runs without an enclosing transaction.
        /// </summary>
        private IDbTransaction _transaction;

        /// <summary>
        /// Initializes a new instance of the <see cref="ORMDbContext"/> class
        /// </summary>
        public ORMDbContext(IDbConnection connection)
        {
            this._connection = connection;
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="ORMDbContext"/> class
        /// </summary>
        public ORMDbContext(IDbConnection connection, IDbTransaction dbTransaction): this(connection)
        {
            this._connection = connection;
            this._transaction = dbTransaction;
        }

        /// <summary>
        /// Find all rows of a query
        /// </summary>
        public IEnumerable<TEntity> Query<TEntity>(string sql, object param = null, int? commandTimeout = null, CommandType? commandType = null) where TEntity : class
        {
            return this._connection.Query<TEntity>(sql, param, this._transaction, commandTimeout: commandTimeout, commandType: commandType);
        }


        /// <summary>
        /// Find first row in a query
        /// </summary>
        public TEntity QueryFirst<TEntity>(string sql, object param = null, int? commandTimeout = null, CommandType? commandType = null) where TEntity : class
        {
            return this._connection.QueryFirst<TEntity>(sql, param, this._transaction, commandTimeout: commandTimeout, commandType: commandType);
        }

        /// <summary>
        /// The returned GridReader reads the result sets in the order the SQL produces them, and it
        /// depends on the connection and the reader staying usable until it has been read through.
        /// </summary>
        public SqlMapper.GridReader QueryMultiple(string sql, object param = null, int? commandTimeout = null, CommandType? commandType = null)
        {
            return this._connection.QueryMultiple(sql, param, this._transaction, commandTimeout, commandType);
        }

        /// <summary>
        /// Executes a command
        /// </summary>
        /// <returns>Return the number of affected rows</returns>
        public int Execute(string sql, object param = null, int? commandTimeout = null, CommandType? commandType = null)
        {
            // Only a connection that was closed on entry is opened and closed here, so a
            // connection the caller opened, or one carrying the transaction, stays open
            // afterwards.
            bool wasClosed = this._connection.State == ConnectionState.Closed;

            if (wasClosed)
            {
                this._connection.Open();
            }

            try
            {
                return this._connection.Execute(sql, param, this._transaction, commandTimeout: commandTimeout, commandType: commandType);
            }
            finally
            {
                // Runs even when the command throws, which puts the connection back in its entry
                // state.
                if (wasClosed)
                {
                    this._connection.Close();
                }
            }
        }

        /// <summary>
        /// Executes a command and returns 1st column of the 1st row.
        /// </summary>
        public TEntity ExecuteScalar<TEntity>(string sql, object param = null, int? commandTimeout = null, CommandType? commandType = null)
        {
            // Uses the same open-if-closed and restore pattern as Execute.
            bool wasClosed = this._connection.State == ConnectionState.Closed;

            if (wasClosed)
            {
                this._connection.Open();
            }

            try
            {
                return this._connection.ExecuteScalar<TEntity>(sql, param, this._transaction, commandTimeout: commandTimeout, commandType: commandType);
            }
            finally
            {
                if (wasClosed)
                {
                    this._connection.Close();
                }
            }
        }

        /// <summary>
        /// Get an entity by its ID
        /// </summary>
        public TEntity Get<TEntity, Tid>(Tid id) where TEntity : class, IEntity<Tid>
        {
            TEntity entity = this._connection.Get<TEntity>(id, this._transaction);
            return entity;
        }

        /// <summary>
        /// Multi-mapping variant: map combines the mapped row parts (here two) into the returned
        /// TEntity, and the overloads below do the same for three and four parts.
        /// </summary>
        public TEntity Get<TEntity1, TEntity2, TEntity, Tid>(Tid id, Func<TEntity1, TEntity2, TEntity> map) where TEntity : class, IEntity<Tid>
        {
            TEntity entity = this._connection.Get<TEntity1, TEntity2, TEntity>(id, map, this._transaction);
            return entity;
        }

        public TEntity Get<TEntity1, TEntity2, TEntity3, TEntity, Tid>(Tid id, Func<TEntity1, TEntity2, TEntity3, TEntity> map) where TEntity : class, IEntity<Tid>
        {
            TEntity entity = this._connection.Get<TEntity1, TEntity2, TEntity3, TEntity>(id, map, this._transaction);
            return entity;
        }

        public TEntity Get<TEntity1, TEntity2, TEntity3, TEntity4, TEntity, Tid>(Tid id, Func<TEntity1, TEntity2, TEntity3, TEntity4, TEntity> map) where TEntity : class, IEntity<Tid>
        {
            TEntity entity = this._connection.Get<TEntity1, TEntity2, TEntity3, TEntity4, TEntity>(id, map, this._transaction);
            return entity;
        }

        public IEnumerable<TEntity> GetManyByIds<TEntity, Tid>(IEnumerable<Tid> ids) where TEntity : class, IEntity<Tid>
        {
            // The lambda captures ids, so the filter is each row's Id being contained in that
            // sequence.
            return this._connection.Select<TEntity>(x => ids.Contains(x.Id), this._transaction);
        }

        public IEnumerable<TEntity> Select<TEntity, Tid>(Expression<Func<TEntity, bool>> predicate, bool buffered = true) where TEntity : class, IEntity<Tid>
        {
            return this._connection.Select(predicate, this._transaction, buffered);
        }

        /// <summary>
        /// Get all entities
        /// </summary>
        public IEnumerable<TEntity> GetAll<TEntity>() where TEntity : class
        {
            // The second argument asks for a buffered result, so the rows are fully read before
            // the method returns.
            return this._connection.GetAll<TEntity>(this._transaction, true);
        }

        /// <summary>
        /// Insert the entity
        /// </summary>
        public Tid Insert<TEntity, Tid>(TEntity entity) where TEntity : class, IEntity<Tid>
        {
            // Dommel hands the generated key back as an object.
            var id = this._connection.Insert<TEntity>(entity, this._transaction);

            // When no key comes back, default(Tid) is returned and entity.Id is left as it was.
            if (id == null)
            {
                return default(Tid);
            }

            // This is an unboxing cast, so the boxed key's runtime type must be exactly Tid. For
            // example, a boxed long cannot be cast to int.
            entity.Id = (Tid)id;
            return entity.Id;
        }


        /// <summary>
        /// Updates the entity
        /// </summary>
        public bool Update<TEntity>(TEntity entity) where TEntity : class
        {
            return this._connection.Update(entity, this._transaction);            
        }

        public void UpdateMany<TEntity>(IEnumerable<TEntity> entities) where TEntity : class
        {
            // An empty sequence returns before any connection or transaction work is done.
            if (!entities.Any())
            {
                return;
            }

            // With a stored transaction, the updates join it and are not committed here, so
            // committing is up to whoever owns that transaction.
            if (this._transaction != null)
            {
                foreach (var entity in entities)
                {
                    this._connection.Update(entity, this._transaction);
                }
            }
            else
            {
                // Starting a transaction needs the connection open; it is opened here if closed
                // and closed again afterwards.
                bool wasClosed = this._connection.State == ConnectionState.Closed;

                if (wasClosed)
                {
                    this._connection.Open();
                }

                try
                {
                    // A throwing Update skips Commit, and the using block then disposes the
                    // transaction uncommitted, so none of this batch's updates are committed.
                    using (IDbTransaction transaction = this._connection.BeginTransaction())
                    {
                        foreach (var entity in entities)
                        {
                            this._connection.Update(entity, transaction);
                        }

                        transaction.Commit();
                    }
                }
                finally
                {
                    if (wasClosed)
                    {
                        this._connection.Close();
                    }
                }
            }
        }
        

        /// <summary>
        /// Deletes the entity
        /// </summary>
        public bool Delete<TEntity>(TEntity entity) where TEntity : class
        {
            return this._connection.Delete(entity, this._transaction);
        }

        public bool DeleteMany<TEntity, Tid>(IEnumerable<TEntity> entities) where TEntity : class, IEntity<Tid>
        {
            // Returns false for an empty sequence, even though nothing failed.
            if (!entities.Any())
            {
                return false;
            }

            // The result starts true and is AND-ed with each delete's result. The
            // non-short-circuit &= still runs every delete after a failure, so the results true,
            // false, true give false overall.
            bool deleted = true;

            // As in UpdateMany, deletes made under a stored transaction are left for its owner to
            // commit.
            if (this._transaction != null)
            {
                foreach (var entity in entities)
                {
                    deleted &= this._connection.Delete(entity, this._transaction);
                }
            }
            else
            {
                bool wasClosed = this._connection.State == ConnectionState.Closed;

                if (wasClosed)
                {
                    this._connection.Open();
                }

                try
                {
                    // One local transaction covers all rows, and an exception before Commit leaves
                    // every delete in it uncommitted.
                    using (IDbTransaction transaction = this._connection.BeginTransaction())
                    {
                        foreach (var entity in entities)
                        {
                            deleted &= this._connection.Delete(entity, transaction);
                        }

                        transaction.Commit();
                    }
                }
                finally
                {
                    if (wasClosed)
                    {
                        this._connection.Close();
                    }
                }
            }


            return deleted;
        }

        public void Dispose()
        {
            // A null connection means Dispose has already run, so repeated calls do nothing.
            if (this._connection == null)
            {
                return;
            }

            if (this._transaction != null)
            {
                // The transaction is disposed before its connection, and the field is cleared so
                // it is not disposed twice.
                this._transaction.Dispose();
                this._transaction = null;
            }

            this._connection.Dispose();
            this._connection = null;
        }
    }
}
