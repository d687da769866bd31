/*
 * Disposable wrapper over a Dapper connection that also manages transactions. CreateUnitOfWork
 * opens a unit of work at a chosen isolation level, and GetCurrentTransaction exposes the
 * transaction in use. The query and command methods mirror Dapper's own signatures.
 * RemoveTransaction detaches a unit of work's transaction; RemoveTransactionAndCloseConnection
 * does the same and also closes the connection.
 */
using Dapper;
using System;
using System.Collections.Generic;
using System.Data;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper
{
    public interface IDbContext : IDisposable
    {
        /// <summary>
        /// ReadCommitted is the default; pass a stricter level when a unit of work needs stronger
        /// guarantees.
        /// </summary>
        IUnitOfWork CreateUnitOfWork(IsolationLevel isolationLevel = IsolationLevel.ReadCommitted);
        IDbTransaction GetCurrentTransaction();

        IEnumerable<T> Query<T>(string sql, object param = null, int? commandTimeout = null, CommandType? commandType = null);
        IEnumerable<object> Query(string sql, object param = null, int? commandTimeout = null, CommandType? commandType = null);
        /// <summary>
        /// Multi-mapping overloads split each row into typed parts at the columns named by splitOn
        /// and join the parts with map. Example: with the default "Id", a row with columns Id,
        /// Name, Id, City fills TFirst from the first two columns and TSecond from the rest.
        /// </summary>
        IEnumerable<TReturn> Query<TFirst, TSecond, TReturn>(
            string sql,
            Func<TFirst, TSecond, TReturn> map,
            object param = null,
            string splitOn = "Id",
            int? commandTimeout = null,
            CommandType? commandType = null);
        IEnumerable<TReturn> Query<TFirst, TSecond, TThird, TReturn>(string sql, Func<TFirst, TSecond, TThird, TReturn> map, object param = null, string splitOn = "Id", int? commandTimeout = null, CommandType? commandType = null);
        IEnumerable<TReturn> Query<TFirst, TSecond, TThird, TFourth, TReturn>(
            string sql,
            Func<TFirst, TSecond, TThird, TFourth, TReturn> map,
            object param = null,
            string splitOn = "Id",
            int? commandTimeout = null,
            CommandType? commandType = null);
        IEnumerable<TReturn> Query<TFirst, TSecond, TThird, TFourth, TFifth, TReturn>(
            string sql,
            Func<TFirst, TSecond, TThird, TFourth, TFifth, TReturn> map,
            object param = null,
            string splitOn = "Id",
            int? commandTimeout = null,
            CommandType? commandType = null);
        IEnumerable<TReturn> Query<TFirst, TSecond, TThird, TFourth, TFifth, TSixth, TReturn>(
            string sql,
            Func<TFirst, TSecond, TThird, TFourth, TFifth, TSixth, TReturn> map,
            object param = null,
            string splitOn = "Id",
            int? commandTimeout = null,
            CommandType? commandType = null);
        IEnumerable<TReturn> Query<TFirst, TSecond, TThird, TFourth, TFifth, TSixth, TSeventh, TReturn>(
            string sql,
            Func<TFirst, TSecond, TThird, TFourth, TFifth, TSixth, TSeventh, TReturn> map,
            object param = null,
            string splitOn = "Id",
            int? commandTimeout = null,
            CommandType? commandType = null);

        /// <summary>
        /// Follows Dapper and returns default(T) when no row comes back.
        /// </summary>
        T QueryFirstOrDefault<T>(string sql, object param = null, int? commandTimeout = null, CommandType? commandType = null);
        /// <summary>
        /// Dapper's GridReader returns the result sets in order, so read each one before the next.
        /// </summary>
        SqlMapper.GridReader QueryMultiple(string sql, object param = null, int? commandTimeout = null, CommandType? commandType = null);

        /// <summary>
        /// Returns the number of affected rows that the command reports.
        /// </summary>
        int Execute(string sql, object param = null, int? commandTimeout = null, CommandType? commandType = null);
        T ExecuteScalar<T>(string sql, object param = null, int? commandTimeout = null, CommandType? commandType = null);

        void RemoveTransaction(IUnitOfWork workItem);

        void RemoveTransactionAndCloseConnection(IUnitOfWork workItem);
    }
}
