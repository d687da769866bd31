using System;
using System.Data.SqlClient;

namespace OPUS.BusinessLogic.Interfaces
{
    /// <summary>
    /// Interface that defines Data Access Object
    /// </summary>
    public interface IDaoBase : IDisposable
    {
        /// <summary>
        /// Begins the transaction.
        /// </summary>
        void BeginTransaction();
        /// <summary>
        /// Commits the transcation.
        /// </summary>
        void CommitTranscation();
        /// <summary>
        /// Rollbacks the transaction.
        /// </summary>
        void RollbackTransaction();
    }
}
