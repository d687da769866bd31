/*
 * Gives repositories a shared IDbContext and default IRepository members. Lookups return null and
 * writes do nothing until a subclass overrides them. FindByIdStrict builds on whatever FindById
 * the subclass supplies.
 */
using Rallavik.Online.Infrastructure.Exceptions;
using Rallavik.Online.OnlineBooking.Model;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper
{
    public abstract class RepositoryBase<T, U> : IRepository<T, U> where T : class, IEntity<U>
    {
        protected IDbContext _context;

        public RepositoryBase(IDbContext context)
        {
            _context = context;
        }

        public virtual T FindById(U id)
        {
            return null;
        }

        public virtual T FindByIdStrict(U id)
        {
            var entity = FindById(id);
            // A null from FindById becomes a NotFoundException carrying the id, so callers of this
            // method never receive null. With the base FindById, it always throws.
            if (entity == null)
            {
                throw new NotFoundException($"The entity with the id {id} could not be found");
            }

            return entity;
        }

        public virtual IEnumerable<T> GetAll()
        {
            return null;
        }

        public virtual void Add(T entity)
        {
        }

        public virtual void Update(T entity)
        {
        }

        public virtual void Delete(T entity)
        {
        }
    }
}
