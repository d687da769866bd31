/*
 * Queries patients through the ORM context by an expression predicate, passing the expression and
 * a true flag to the context's Select, which performs the filtering.
 */
using Rallavik.Online.OnlineBooking.Model;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Linq.Expressions;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    using Rallavik.Online.OnlineBooking.Backend.Entities.Orm;

    public sealed class PatientOrmRepository : ORMRepositoryBase<Patient, int>, IPatientOrmRepository
    {
        public PatientOrmRepository(IORMDbContext context) : base(context)
        {
        }

        public IEnumerable<Patient> GetPatients(Expression<Func<Patient, bool>> predicate)
        {
            return _context.Select<Patient, int>(predicate, true);
        }
    }
}
