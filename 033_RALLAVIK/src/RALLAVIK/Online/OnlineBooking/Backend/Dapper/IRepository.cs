/*
 * Generic repository contract with lookup by id in plain and strict forms, plus add, update and
 * delete.
 */
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper
{
    public interface IRepository<T,U> where T : class, IEntity<U>
    {
        T FindById(U id);
        T FindByIdStrict(U id);
        void Add(T entity);
        void Update(T entity);
        void Delete(T entity);
    }
}
