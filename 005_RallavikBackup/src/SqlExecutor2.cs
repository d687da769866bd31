/*
 * Runs one or more SQL statements in order on a single connection with no command timeout, and
 * turns server info messages into events. Messages above class 10 raise Error, and "N percent
 * processed." messages raise ProgressUpdated with N. Execute blocks until every statement
 * finishes, closes the connection and command in all cases, and raises Finished only when no
 * statement threw. Cancel acts only while a statement is running.
 */
using System;
using System.Data.SqlClient;
using System.Linq;

namespace Rallavik.Backup
{
  public sealed class SqlExecutor2 : IDisposable
  {
    private const string ProgressNotificationMessage = " percent processed.";

    private readonly string _connectionString;
    /// <summary>
    /// Holds either a one-item array or the caller's sequence, which is enumerated when Execute
    /// runs.
    /// </summary>
    private readonly System.Collections.Generic.IEnumerable<SqlQuery> _queriesToExecute;

    private SqlCommand _command;
    private SqlConnection _connection;
    private bool _inProgress;

    public SqlExecutor2(string connectionString, SqlQuery queryToExecute)
    {
      _connectionString = connectionString;
      _queriesToExecute = new[] { queryToExecute };
    }

    public SqlExecutor2(string connectionString, System.Collections.Generic.IEnumerable<SqlQuery> queriesToExecute)
    {
      _connectionString = connectionString;
      _queriesToExecute = queriesToExecute;
    }

    public void Dispose()
    {
      // Cleanup also runs inside Execute. A repeat call finds both fields already null and only
      // resets the flag.
      GC.SuppressFinalize(this); 
      Cleanup();
    }
    
    public event EventHandler<EventArgs> Finished;
    public event EventHandler<SqlErrorEventArgs> Error;
    public event EventHandler<ProgressEventArgs> ProgressUpdated;

    private void RaiseFinished()
    {
      var handler = Finished;
      if (handler != null) handler(this, EventArgs.Empty);
    }

    ~SqlExecutor2()      
    {
      Cleanup();
    }

    public void Execute()
    {
      _connection = new SqlConnection(_connectionString);

      try
      {
        _connection.Open();
        // With this set, server errors of low enough severity arrive through InfoMessage instead
        // of being thrown, so they reach OnError as events rather than exceptions.
        _connection.FireInfoMessageEventOnUserErrors = true;
        _connection.InfoMessage += OnInfoMessage;

        foreach (var query in _queriesToExecute)
        {
          // CommandTimeout 0 removes the client time limit for long backups and restores. Each
          // statement gets its own command, and the field always holds the current one for Cancel.
          _command = new SqlCommand(query.Query) { Connection = _connection, CommandTimeout = 0 };
          if (query.Parameters != null) _command.Parameters.AddRange(query.Parameters.ToArray());

          _inProgress = true;
          _command.ExecuteNonQuery();

        }
      }
      finally
      {
        // Runs on success and on failure; an exception leaves here before Finished is raised.
        Cleanup();

      }

      _inProgress = false;
      RaiseFinished();
    }

    public void Cancel()
    {
      // Throws when no statement is running, such as before Execute or after Cleanup has reset the
      // flag.
      if (!_inProgress) throw new InvalidOperationException("You can only cancel if a command is being executed.");

      _command.Cancel();
    }

    private void OnError(SqlError error)
    {
      var handler = Error;
      if (handler != null) handler(this, new SqlErrorEventArgs(error));
    }

    private void OnInformation(SqlError informationMessage)
    {
      if (ProgressUpdated == null) return;
      // For example, "10 percent processed." splits on the marker into "10" and an empty entry
      // that is dropped, so ProgressUpdated gets 10. A first piece that isn't a number is ignored.
      if (!informationMessage.Message.Contains(ProgressNotificationMessage)) return;

      var splittedMessage = informationMessage.Message.Split(new[] {ProgressNotificationMessage},
                                                             StringSplitOptions.RemoveEmptyEntries);
      if (splittedMessage.Length == 0) return;
      
      int percentNumber;
      if (Int32.TryParse(splittedMessage[0], out percentNumber)) ProgressUpdated(this, new ProgressEventArgs(percentNumber));
    }


    private void OnInfoMessage(object sender, SqlInfoMessageEventArgs sqlInfoMessageEventArgs)
    {
      // We check whether any error has the class 11. This is obviously misuse of error codes for information and it is
      // the reason why we need to do this. An error class of ten or below is supposed to be an information message. 
      foreach (SqlError error in sqlInfoMessageEventArgs.Errors)
      {
        if (error.Class > 10) OnError(error);
        else OnInformation(error);
      }
    }

    private void Cleanup()
    {
      _inProgress = false;

      // The connection is closed but not disposed here, while the command is disposed. Both fields
      // are then cleared, so a later call does nothing more.
      if (_connection != null)
      {
        _connection.Close();
      }

      SafeDispose(_command);
      _connection = null;
      _command=null;
    }

    private void SafeDispose(IDisposable disposable)
    {
      if (disposable != null) disposable.Dispose();
    }
  }
}
