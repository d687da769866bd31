/*
 * Runs Dapper queries and commands over one shared connection and attaches the transaction of the
 * current unit of work to each of them. CreateUnitOfWork opens the connection if needed and starts
 * a transaction. Every later call picks that transaction up through GetCurrentTransaction until
 * the unit of work commits in SaveChanges or rolls back in Dispose. Both of those clear it again
 * through RemoveTransaction. Disposing the context disposes any active unit of work first, so
 * unsaved work is rolled back rather than left open.
 */
using System;
using System.Collections.Generic;
using System.Data;
using Dapper;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper
{
    /// <summary>
    /// Raw SQL access over one connection through Dapper. A unit of work opens a transaction that every
    /// later call joins until the unit of work is saved or disposed.
    /// </summary>
    public class DbContext : IDbContext, IDisposable
    {
        /// <summary>
        /// Shared by every call and the unit of work; Dispose sets it to null, so the context
        /// cannot be used after that.
        /// </summary>
        private IDbConnection _connection;
        /// <summary>
        /// The unit of work whose transaction later calls join; null when none is active, and each
        /// CreateUnitOfWork call overwrites it with the new one.
        /// </summary>
        private UnitOfWork _unitOfWork;

        public DbContext(IDbConnection connection)
        {
            _connection = connection ?? throw new ArgumentNullException(nameof(connection));
        }

        /// <summary>
        /// An already open connection is reused as it is; the new unit of work becomes the current
        /// one for all following calls.
        /// </summary>
        public IUnitOfWork CreateUnitOfWork(IsolationLevel isolationLevel = IsolationLevel.ReadCommitted)
        {
            if (_connection.State != ConnectionState.Open)
            {
                _connection.Open();
            }
            _unitOfWork = new UnitOfWork(this, _connection.BeginTransaction(isolationLevel));
            return _unitOfWork;
        }

        /// <summary>
        /// Null when no unit of work is active, and Dapper then runs the command without a
        /// transaction.
        /// </summary>
        public IDbTransaction GetCurrentTransaction() => _unitOfWork?.Transaction;

        /// <summary>
        /// buffered is true, so all rows are read before the method returns and the connection is
        /// free for the next command.
        /// </summary>
        public IEnumerable<T> Query<T>(string sql, object param = null, int? commandTimeout = null, CommandType? commandType = null) =>
            _connection.Query<T>(sql, param, GetCurrentTransaction(), true, commandTimeout, commandType);

        public IEnumerable<object> Query(string sql, object param = null, int? commandTimeout = null, CommandType? commandType = null) =>
            _connection.Query(sql, param, GetCurrentTransaction(), true, commandTimeout, commandType);

        /// <summary>
        /// splitOn names the column where the row passes to the next type; by default each later Id
        /// column starts a new object, so the first column of every joined part must be named Id.
        /// </summary>
        public IEnumerable<TReturn> Query<TFirst, TSecond, TReturn>(string sql, Func<TFirst, TSecond, TReturn> map, object param = null, string splitOn = "Id", int? commandTimeout = null, CommandType? commandType = null) =>
            _connection.Query(sql, map, param, GetCurrentTransaction(), true, splitOn, commandTimeout, commandType);

        public IEnumerable<TReturn> Query<TFirst, TSecond, TThird, TReturn>(string sql, Func<TFirst, TSecond, TThird, TReturn> map, object param = null, string splitOn = "Id", int? commandTimeout = null, CommandType? commandType = null) =>
            _connection.Query(sql, map, param, GetCurrentTransaction(), true, splitOn, commandTimeout, commandType);

        public IEnumerable<TReturn> Query<TFirst, TSecond, TThird, TFourth, TReturn>(string sql, Func<TFirst, TSecond, TThird, TFourth, TReturn> map, object param = null, string splitOn = "Id", int? commandTimeout = null, CommandType? commandType = null) =>
            _connection.Query(sql, map, param, GetCurrentTransaction(), true, splitOn, commandTimeout, commandType);

        public IEnumerable<TReturn> Query<TFirst, TSecond, TThird, TFourth, TFifth, TReturn>(string sql, Func<TFirst, TSecond, TThird, TFourth, TFifth, TReturn> map, object param = null, string splitOn = "Id", int? commandTimeout = null, CommandType? commandType = null) =>
            _connection.Query(sql, map, param, GetCurrentTransaction(), true, splitOn, commandTimeout, commandType);

        public IEnumerable<TReturn> Query<TFirst, TSecond, TThird, TFourth, TFifth, TSixth, TReturn>(string sql, Func<TFirst, TSecond, TThird, TFourth, TFifth, TSixth, TReturn> map, object param = null, string splitOn = "Id", int? commandTimeout = null, CommandType? commandType = null) =>
            _connection.Query(sql, map, param, GetCurrentTransaction(), true, splitOn, commandTimeout, commandType);

        public IEnumerable<TReturn> Query<TFirst, TSecond, TThird, TFourth, TFifth, TSixth, TSeventh, TReturn>(string sql, Func<TFirst, TSecond, TThird, TFourth, TFifth, TSixth, TSeventh, TReturn> map, object param = null, string splitOn = "Id", int? commandTimeout = null, CommandType? commandType = null) =>
            _connection.Query(sql, map, param, GetCurrentTransaction(), true, splitOn, commandTimeout, commandType);

        /// <summary>
        /// Returns default(T), such as null or 0, when the query yields no rows.
        /// </summary>
        public T QueryFirstOrDefault<T>(string sql, object param = null, int? commandTimeout = null, CommandType? commandType = null) =>
            _connection.QueryFirstOrDefault<T>(sql, param, GetCurrentTransaction(), commandTimeout, commandType);

        /// <summary>
        /// The grid reader keeps a reader open on the shared connection until it is read through or
        /// disposed.
        /// </summary>
        public SqlMapper.GridReader QueryMultiple(string sql, object param = null, int? commandTimeout = null, CommandType? commandType = null) =>
            _connection.QueryMultiple(sql, param, GetCurrentTransaction(), commandTimeout, commandType);

        /// <summary>
        /// Returns the affected row count as Dapper reports it.
        /// </summary>
        public int Execute(string sql, object param = null, int? commandTimeout = null, CommandType? commandType = null) =>
            _connection.Execute(sql, param, GetCurrentTransaction(), commandTimeout, commandType);

        public T ExecuteScalar<T>(string sql, object param = null, int? commandTimeout = null, CommandType? commandType = null) =>
            _connection.ExecuteScalar<T>(sql, param, GetCurrentTransaction(), commandTimeout, commandType);

        /// <summary>
        /// Clears the current unit of work only when it is the one passed in, so ending an older
        /// unit of work cannot drop a newer one's transaction.
        /// </summary>
        public void RemoveTransaction(IUnitOfWork workItem)
        {
            if (ReferenceEquals(_unitOfWork, workItem))
            {
                _unitOfWork = null;
            }
        }

        /// <summary>
        /// The connection is closed after the reference is cleared; the transaction itself is
        /// neither committed nor rolled back here.
        /// </summary>
        public void RemoveTransactionAndCloseConnection(IUnitOfWork workItem)
        {
            RemoveTransaction(workItem);
            _connection?.Close();
        }

        /// <summary>
        /// The unit of work goes first so an unsaved transaction rolls back while its connection is
        /// still open.
        /// </summary>
        public void Dispose()
        {
            _unitOfWork?.Dispose();
            _connection?.Dispose();
            _connection = null;
        }

        /// <summary>
        /// Commits on SaveChanges; disposing without saving rolls the work back.
        /// </summary>
        private sealed class UnitOfWork : IUnitOfWork
        {
            private readonly DbContext _context;
            /// <summary>
            /// Set by SaveChanges so that the later Dispose does not roll back a transaction that
            /// was already committed.
            /// </summary>
            private bool _done;

            public UnitOfWork(DbContext context, IDbTransaction transaction)
            {
                _context = context;
                Transaction = transaction;
            }

            public IDbTransaction Transaction { get; private set; }

            /// <summary>
            /// Commit runs before the flag is set, so if Commit throws, _done stays false and
            /// Dispose later tries a rollback. Calling this after Dispose fails on the null
            /// Transaction.
            /// </summary>
            public void SaveChanges()
            {
                Transaction.Commit();
                _done = true;
                _context.RemoveTransaction(this);
            }

            /// <summary>
            /// A second call returns at once because Transaction is already null; only work that
            /// was never saved is rolled back.
            /// </summary>
            public void Dispose()
            {
                if (Transaction == null) return;
                if (!_done) Transaction.Rollback();
                Transaction.Dispose();
                Transaction = null;
                _context.RemoveTransaction(this);
            }
        }
    }
}
