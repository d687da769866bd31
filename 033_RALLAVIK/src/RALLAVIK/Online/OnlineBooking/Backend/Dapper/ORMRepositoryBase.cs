/*
 * Gives repositories a base that holds an IORMDbContext and supplies placeholder members that
 * return null or do nothing. Derived repositories override these to do real work through _context.
 * FindByIdStrict builds on the overridable FindById, so it only finds entities once FindById is
 * overridden.
 */
using Rallavik.Online.Infrastructure.Exceptions;
using Rallavik.Online.OnlineBooking.Model;

using System;
using System.Collections.Generic;
using System.Linq.Expressions;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper
{
    public abstract class ORMRepositoryBase<TEntity, TId> : IORMRepository<TEntity, TId>
        where TEntity : class, IEntity<TId>
    {
        /// <summary>
        /// Protected so that derived repositories can make their queries through the shared
        /// context.
        /// </summary>
        protected IORMDbContext _context;

        /// <summary>
        /// Constructor
        /// </summary>
        public ORMRepositoryBase(IORMDbContext context)
        {
            this._context = context;
        }

        /// <summary>
        /// Gets all items of the entities repository
        /// </summary>
        public virtual IEnumerable<TEntity> GetAll()
        {
            return null;
        }

        /// <summary>
        /// Gets items of the entities repository
        /// </summary>
        public virtual IEnumerable<TEntity> Get(Expression<Func<TEntity, bool>> predicate)
        {
            return null;
        }
        
        /// <summary>
        /// Returning null here makes FindByIdStrict throw for every id until a subclass overrides
        /// this.
        /// </summary>
        public virtual TEntity FindById(TId id)
        {
            return null;
        }

        public virtual TEntity FindByIdStrict(TId id)
        {
            // Calls the virtual FindById, so an override is picked up here. For example, a null
            // result for id 42 throws NotFoundException with the message naming 42.
            TEntity entity = this.FindById(id);

            if (entity == null)
            {
                throw new NotFoundException($"The entity with the id {id} could not be found");
            }

            return entity;
        }

        /// <summary>
        /// Returns the entity's current Id and stores nothing.
        /// </summary>
        public virtual TId Add(TEntity entity)
        {
            return entity.Id;
        }

        public virtual void Update(TEntity entity)
        {

        }

        /// <summary>
        /// Updates a list of entities
        /// </summary>
        public virtual void UpdateMany(IEnumerable<TEntity> entitiesToUpdate)
        {
        }

        public virtual void Delete(TEntity entity)
        {

        }

        /// <summary>
        /// The parameter receives entities, not ids, despite its name.
        /// </summary>
        public virtual void DeleteMany(IEnumerable<TEntity> IdsToDelete)
        {

        }
    }
}
