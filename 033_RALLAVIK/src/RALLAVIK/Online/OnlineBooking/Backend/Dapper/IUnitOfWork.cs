/*
 * Disposable unit of work that exposes its database transaction and a SaveChanges step.
 */
using System;
using System.Data;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper
{
    public interface IUnitOfWork : IDisposable
    {
        IDbTransaction Transaction { get; }
        void SaveChanges();
    }
}
