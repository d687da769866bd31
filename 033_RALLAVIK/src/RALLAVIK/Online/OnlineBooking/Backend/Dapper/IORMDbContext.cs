/*
 * ORM-level contract that combines raw Dapper queries with Dommel entity operations. Entity
 * methods are keyed through IEntity<Tid>, so Get, GetManyByIds, Select, Insert and DeleteMany need
 * the id type as an explicit generic argument. Update, Delete, UpdateMany and GetAll need only the
 * entity type. Insert returns the new row's id typed as Tid, and Update and Delete report success
 * as a bool.
 */
using Dapper;
using Dommel;
using Rallavik.Online.OnlineBooking.Backend.Entities.Orm;
using Rallavik.Online.OnlineBooking.Model;
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq.Expressions;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper
{
    public interface IORMDbContext
    {
        IEnumerable<TEntity> Query<TEntity>(
            string sql,
            object param = null,
            int? commandTimeout = null,
            CommandType? commandType = null
        ) where TEntity : class;
        TEntity QueryFirst<TEntity>(
            string sql,
            object param = null,
            int? commandTimeout = null,
            CommandType? commandType = null
        ) where TEntity : class;
        SqlMapper.GridReader QueryMultiple(
            string sql,
            object param = null,
            int? commandTimeout = null,
            CommandType? commandType = null
        );
        TEntity Get<TEntity, Tid>(Tid id)
            where TEntity : class, IEntity<Tid>;

        /// <summary>
        /// These Get overloads load an entity by id together with related entities and combine the
        /// parts into TEntity with map.
        /// </summary>
        TEntity Get<TEntity1, TEntity2, TEntity, Tid>(
            Tid id,
            Func<TEntity1, TEntity2, TEntity> map
        ) where TEntity : class, IEntity<Tid>;

        TEntity Get<TEntity1, TEntity2, TEntity3, TEntity, Tid>(
            Tid id,
            Func<TEntity1, TEntity2, TEntity3, TEntity> map
        ) where TEntity : class, IEntity<Tid>;

        TEntity Get<TEntity1, TEntity2, TEntity3, TEntity4, TEntity, Tid>(
            Tid id,
            Func<TEntity1, TEntity2, TEntity3, TEntity4, TEntity> map
        ) where TEntity : class, IEntity<Tid>;

        IEnumerable<TEntity> GetManyByIds<TEntity, Tid>(
            IEnumerable<Tid> ids
        ) where TEntity : class, IEntity<Tid>;

        /// <summary>
        /// The predicate is an expression so it can become SQL; with buffered set to false, results
        /// stream instead of all loading at once.
        /// </summary>
        IEnumerable<TEntity> Select<TEntity, Tid>(
            Expression<Func<TEntity, bool>> predicate,
            bool buffered = true
        ) where TEntity : class, IEntity<Tid>;

        IEnumerable<TEntity> GetAll<TEntity>()
            where TEntity : class;

        Tid Insert<TEntity, Tid>(TEntity entity)
            where TEntity : class, IEntity<Tid>;

        bool Update<TEntity>(TEntity entity)
            where TEntity : class;

        void UpdateMany<TEntity>(IEnumerable<TEntity> entitiesToUpdate)
            where TEntity : class;

        bool Delete<TEntity>(TEntity entity)
            where TEntity : class;

        bool DeleteMany<TEntity, Tid>(IEnumerable<TEntity> entityIds)
            where TEntity : class, IEntity<Tid>;

        int Execute(string sql, object param = null, int? commandTimeout = null, CommandType? commandType = null);
        /// <summary>
        /// Returns the first column of the first row, converted to TEntity.
        /// </summary>
        TEntity ExecuteScalar<TEntity>(
            string sql,
            object param = null,
            int? commandTimeout = null,
            CommandType? commandType = null
        );
    }
}
