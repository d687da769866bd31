/*
 * Query contract for ORM patient entities filtered by a predicate the caller supplies.
 */
using System;
using System.Collections.Generic;
using System.Linq.Expressions;
using Rallavik.Online.OnlineBooking.Backend.Data;
using Rallavik.Online.OnlineBooking.Backend.Entities.Orm;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public interface IPatientOrmRepository
    {
        /// <summary>
        /// Takes an expression tree rather than a delegate, so an implementation can translate it
        /// into a query.
        /// </summary>
        IEnumerable<Patient> GetPatients(Expression<Func<Patient, bool>> predicate);
    }
}
