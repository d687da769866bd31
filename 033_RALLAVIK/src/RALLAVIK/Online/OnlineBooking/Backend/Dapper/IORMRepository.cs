/*
 * Generic repository for entities with an id of type TId. It covers plain and strict lookup by id,
 * listing, and adding, updating and deleting entities one at a time or in bulk. Add returns the
 * new entity's id.
 */
using Rallavik.Online.OnlineBooking.Model;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper
{
    public interface IORMRepository<TEntity, TId>
        where TEntity : class, IEntity<TId> {
        TEntity FindById(TId id);
        TEntity FindByIdStrict(TId id);
        IEnumerable<TEntity> GetAll();
        TId Add(TEntity entity);
        void Update(TEntity entity);
        void UpdateMany(IEnumerable<TEntity> entitiesToUpdate);
        void Delete(TEntity entity);
        void DeleteMany(IEnumerable<TEntity> IdsToDelete);
    }
}
