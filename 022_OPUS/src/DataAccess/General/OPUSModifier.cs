/*
 * Writes data changes to SQL Server for derived data-access classes. A subclass sets the insert,
 * update and delete texts, their SqlParameter arrays, the command type and the timeout, then calls
 * one SaveData overload. The three DataSet overloads build a SqlDataAdapter with a command for
 * each non-empty text and send SourceTable's pending rows. SaveDataScalar and the three other
 * SaveData overloads run only the first non-empty text of insert, update or delete as a single
 * command. Every one of these routes exceptions to HandleSqlExceptions, which rethrows unless
 * overridden, so all of this instance state must be set before the call that uses it.
 */
using System;
using System.Data.SqlClient;
using System.Data;
using System.Data.OleDb;

namespace OPUS.DataAccess.General
{
	public class OPUSModifier : OPUSDataAccessor
	{
		/// <summary>
		/// These arrays are attached to the matching command when its text is non-empty, and a null
		/// array adds no parameters. An SqlParameter can belong to only one command's collection at
		/// a time, so each save needs parameter objects that no other command still holds.
		/// </summary>
		protected SqlParameter[] updateParams;
		protected SqlParameter[] insertParams;
		protected SqlParameter[] deleteParams;
		/// <summary>
		/// The timeout is in seconds and is copied onto every command built here, so 300 is five
		/// minutes and 0 waits without limit. A negative value makes building a command throw
		/// ArgumentException.
		/// </summary>
		private int _timeout = 300;

		public OPUSModifier()
		{
		}


		/// <summary>
		/// An empty text means that command is not built. The single-command overloads check these
		/// texts in insert, update, delete order and run only the first non-empty one.
		/// </summary>
		private string insString = "";
		protected string InsertString
		{
			get { return this.insString; }
			set { this.insString = value;}			
		}

		private string updString = "";
		protected string UpdateString
		{
			get {	return this.updString; }
			set {this.updString = value;}
		}

		private string delString = "";
		protected string DeleteString
		{
			get { return this.delString; }
			set { this.delString = value;}
		}

		protected int Timeout
		{
			set { this._timeout = value; }
			get { return this._timeout; }
		}

		/// <summary>
		/// Builds a fresh adapter and sends SourceTable's pending rows in three passes: deleted,
		/// then modified, then added. Each pass gives Update only rows in that state, so every
		/// delete reaches the database before any update or insert, whatever the rows' order in the
		/// table. This overload starts no impersonation and attaches no RowUpdated handler.
		/// </summary>
		protected virtual int SaveData(DataSet updatedDataSet)
		{
			DataSet dataSetToAdd;
			DataSet dataSetToUpdate;
			DataSet dataSetToDelete;

            // This is the running total of the three passes. For 2 deleted, 1 modified and 3 added
            // rows that each affect one database row, it ends at 2 + 1 + 3 = 6. If an override of
            // HandleSqlExceptions returns normally, the counts from passes that finished before
            // the failure are still returned.
            int retVal = 0;		

			try 
			{
				// The connection is created on first use and reused by later calls on this
				// instance. The adapter opens and closes it during Update if it is closed.
				if (Conn == null)
				{
					this.Conn = new SqlConnection(base.GetConnectionString());
				}
				
				Adapter = new SqlDataAdapter();

				// If a pass has rows but its command was not built because the text was empty,
				// Update throws InvalidOperationException.
				if(SelectString.Length > 0)
				{
					this.Adapter.SelectCommand = new SqlCommand(SelectString, this.Conn);
                    this.Adapter.SelectCommand.CommandTimeout = this._timeout;
					this.Adapter.SelectCommand.CommandType = CmdType;
					this.Adapter.SelectCommand.UpdatedRowSource = UpdRowSource;
				}

				if(InsertString.Length > 0)
				{
					this.Adapter.InsertCommand = new SqlCommand(InsertString, this.Conn);
                    this.Adapter.InsertCommand.CommandTimeout = this._timeout;
					this.Adapter.InsertCommand.CommandType = CmdType;
					if (insertParams != null)
					{
						for(int i = 0; i<insertParams.Length;i++)
						{
							this.Adapter.InsertCommand.Parameters.Add(insertParams[i]);
						}
					}
					this.Adapter.InsertCommand.UpdatedRowSource = UpdRowSource;
				}

				if(UpdateString.Length > 0)
				{
					this.Adapter.UpdateCommand = new SqlCommand(UpdateString, this.Conn);
                    this.Adapter.UpdateCommand.CommandTimeout = this._timeout;
					this.Adapter.UpdateCommand.CommandType = CmdType;
					if(updateParams != null)
					{
						for(int i = 0; i<updateParams.Length;i++)
						{
							this.Adapter.UpdateCommand.Parameters.Add(updateParams[i]);
						}
					}
					this.Adapter.UpdateCommand.UpdatedRowSource = UpdRowSource;
				}

				if(DeleteString.Length > 0)
				{
					this.Adapter.DeleteCommand = new SqlCommand(DeleteString, this.Conn);
                    this.Adapter.DeleteCommand.CommandTimeout = this._timeout;
					this.Adapter.DeleteCommand.CommandType = CmdType;
					if (deleteParams != null)
					{
						for(int i = 0; i<deleteParams.Length;i++)
						{
							this.Adapter.DeleteCommand.Parameters.Add(deleteParams[i]);
						}
					}
					this.Adapter.DeleteCommand.UpdatedRowSource = UpdRowSource;
				}

				//Allow source table to be specified or hard coded to guarantee correct source table
				if(SourceTable.Length == 0)
				{
					// DataTable.ToString gives the TableName, plus any DisplayExpression. A first
					// table named Orders with no DisplayExpression therefore makes SourceTable
					// "Orders".
					SourceTable = updatedDataSet.Tables[0].ToString();
				}
			
				// GetChanges looks across every table and returns null when no row has that state,
				// which skips the pass. Select then limits the rows to SourceTable, so changes
				// that exist only in other tables produce an empty array and add 0.
				dataSetToDelete = updatedDataSet.GetChanges(DataRowState.Deleted);
				if (dataSetToDelete != null)
				{
					retVal += Adapter.Update(updatedDataSet.Tables[SourceTable].Select(null, null, DataViewRowState.Deleted));
				}
				
				dataSetToUpdate = updatedDataSet.GetChanges(DataRowState.Modified);
				if (dataSetToUpdate != null)
				{
					retVal += Adapter.Update(updatedDataSet.Tables[SourceTable].Select(null, null, DataViewRowState.ModifiedCurrent));
				}

				dataSetToAdd = updatedDataSet.GetChanges(DataRowState.Added);
				if (dataSetToAdd != null)
				{
					retVal += Adapter.Update(updatedDataSet.Tables[SourceTable].Select(null, null, DataViewRowState.Added));
				}
			}
			catch(Exception ex)
			{
				HandleSqlExceptions(ex);
			}

			return retVal;
		}

        /// <summary>
        /// Runs after each row statement in the adapters of the two overloads that subscribe it. A
        /// row error is rethrown, which ends Update and reaches that overload's catch. Deletes and
        /// inserts get SkipCurrentRow, so the adapter does not accept their changes: after a
        /// successful save, inserted rows stay Added and deleted rows stay Deleted in the DataSet,
        /// while updated rows are accepted as usual.
        /// </summary>
        private void SQLAdapter_RowUpdated(Object sender, SqlRowUpdatedEventArgs e)
        {
            try
            {
				if(e.Errors != null) 
				{
                    throw e.Errors;
				}
                switch (e.StatementType)
                {
                    case StatementType.Delete:
                        e.Status = UpdateStatus.SkipCurrentRow;
                        break;
                    case StatementType.Insert:
                        e.Status = UpdateStatus.SkipCurrentRow;
                        break;
                    default:
                        break;
                }
            }
			catch(Exception ex)
			{
				if(e.Errors != null) 
				{
                    throw e.Errors;
				}
				throw ex;
			}
        }


		/// <summary>
		/// Works like the instance-connection overload below, but binds every command, select
		/// included, to the caller's connection and transaction. The writes therefore commit or
		/// roll back with that transaction, which the caller owns. Each statement type takes its
		/// own UpdatedRowSource argument. For example, Both on inserts copies output parameters and
		/// the first returned row into the DataRow, while None on deletes copies nothing.
		/// </summary>
		protected virtual int SaveData
			(ref SqlConnection conn, 
				ref SqlTransaction sqlTransaction,
				DataSet updatedDataSet,
				UpdateRowSource Insert_UpdatedRowSource,
				UpdateRowSource Update_UpdatedRowSource,
				UpdateRowSource Delete_UpdatedRowSource)
		{
            int retVal = 0;		

			try 
			{

				// Impersonation starts before any database work, and the finally block stops it
				// whether Update succeeds or throws.
				if (LoginInfo.Impersonation)
				{
					LoginInfo.StartImpersonate();
				}

				Adapter = new SqlDataAdapter();
                Adapter.RowUpdated += new SqlRowUpdatedEventHandler(SQLAdapter_RowUpdated);

				if(SelectString.Length > 0)
				{
					this.Adapter.SelectCommand = new SqlCommand(SelectString, conn, sqlTransaction);
                    this.Adapter.SelectCommand.CommandTimeout = this._timeout;
					this.Adapter.SelectCommand.CommandType = CmdType;
					this.Adapter.SelectCommand.UpdatedRowSource = UpdRowSource;
				}

				

				if(InsertString.Length > 0)
				{
					this.Adapter.InsertCommand = new SqlCommand(InsertString, conn, sqlTransaction);
                    this.Adapter.InsertCommand.CommandTimeout = this._timeout;
					this.Adapter.InsertCommand.CommandType = CmdType;
					if (insertParams != null)
					{
						for(int i = 0; i<insertParams.Length;i++)
						{
							this.Adapter.InsertCommand.Parameters.Add(insertParams[i]);
						}
					}
					this.Adapter.InsertCommand.UpdatedRowSource = Insert_UpdatedRowSource;
				}

				if(UpdateString.Length > 0)
				{
					this.Adapter.UpdateCommand = new SqlCommand(UpdateString, conn, sqlTransaction);
                    this.Adapter.UpdateCommand.CommandTimeout = this._timeout;
					this.Adapter.UpdateCommand.CommandType = CmdType;
					if(updateParams != null)
					{
						for(int i = 0; i<updateParams.Length;i++)
						{
							this.Adapter.UpdateCommand.Parameters.Add(updateParams[i]);
						}
					}
					this.Adapter.UpdateCommand.UpdatedRowSource = Update_UpdatedRowSource;
				}

				if(DeleteString.Length > 0)
				{
					this.Adapter.DeleteCommand = new SqlCommand(DeleteString, conn, sqlTransaction);
                    this.Adapter.DeleteCommand.CommandTimeout = this._timeout;
					this.Adapter.DeleteCommand.CommandType = CmdType;
					if (deleteParams != null)
					{
						for(int i = 0; i<deleteParams.Length;i++)
						{
							this.Adapter.DeleteCommand.Parameters.Add(deleteParams[i]);
						}
					}
					this.Adapter.DeleteCommand.UpdatedRowSource = Delete_UpdatedRowSource;
				}

				//Allow source table to be specified or hard coded to guarantee correct source table
				if(SourceTable.Length == 0)
				{
					SourceTable = updatedDataSet.Tables[0].ToString();
				}

				// A single Update sends SourceTable's changed rows in the table's row order,
				// mixing deletes, updates and inserts as they appear. Rows in other tables are not
				// sent.
				retVal = Adapter.Update(updatedDataSet, SourceTable);
			}
			catch(Exception ex)
			{
				HandleSqlExceptions(ex);
			}
			finally
			{
				if (LoginInfo.Impersonation)
				{
					LoginInfo.StopImpersonate();
				}
			}

			return retVal;
		}

		/// <summary>
		/// Uses the instance connection, created on first use and opened and closed by the adapter
		/// if it is closed. No transaction is set, so each row statement commits on its own and a
		/// failure part way leaves the earlier rows written.
		/// </summary>
		protected virtual int SaveData
			(DataSet updatedDataSet,
			UpdateRowSource Insert_UpdatedRowSource,
			UpdateRowSource Update_UpdatedRowSource,
			UpdateRowSource Delete_UpdatedRowSource)
		{
			int retVal =0;

			try 
			{
				if (Conn == null)
				{
					this.Conn = new SqlConnection(GetConnectionString());
				}

				if (LoginInfo.Impersonation)
				{
					LoginInfo.StartImpersonate();
				}

				Adapter = new SqlDataAdapter();
                Adapter.RowUpdated += new SqlRowUpdatedEventHandler(SQLAdapter_RowUpdated);
				if(SelectString.Length > 0)
				{
					this.Adapter.SelectCommand = new SqlCommand(SelectString, this.Conn);
                    this.Adapter.SelectCommand.CommandTimeout = this._timeout;
					this.Adapter.SelectCommand.CommandType = CmdType;
					this.Adapter.SelectCommand.UpdatedRowSource = UpdRowSource;
				}

				if(InsertString.Length > 0)
				{
					this.Adapter.InsertCommand = new SqlCommand(InsertString, this.Conn);
                    this.Adapter.InsertCommand.CommandTimeout = this._timeout;
					this.Adapter.InsertCommand.CommandType = CmdType;
					if (insertParams != null)
					{
						for(int i = 0; i<insertParams.Length;i++)
						{
							this.Adapter.InsertCommand.Parameters.Add(insertParams[i]);
						}
					}
					this.Adapter.InsertCommand.UpdatedRowSource = Insert_UpdatedRowSource;
				}

				if(UpdateString.Length > 0)
				{
					this.Adapter.UpdateCommand = new SqlCommand(UpdateString, this.Conn);
                    this.Adapter.UpdateCommand.CommandTimeout = this._timeout;
					this.Adapter.UpdateCommand.CommandType = CmdType;
					if(updateParams != null)
					{
						for(int i = 0; i<updateParams.Length;i++)
						{
							this.Adapter.UpdateCommand.Parameters.Add(updateParams[i]);
						}
					}
					this.Adapter.UpdateCommand.UpdatedRowSource = Update_UpdatedRowSource;
				}

				if(DeleteString.Length > 0)
				{
					this.Adapter.DeleteCommand = new SqlCommand(DeleteString, this.Conn);
                    this.Adapter.DeleteCommand.CommandTimeout = this._timeout;
					this.Adapter.DeleteCommand.CommandType = CmdType;
					if (deleteParams != null)
					{
						for(int i = 0; i<deleteParams.Length;i++)
						{
							this.Adapter.DeleteCommand.Parameters.Add(deleteParams[i]);
						}
					}
					this.Adapter.DeleteCommand.UpdatedRowSource = Delete_UpdatedRowSource;
				}

				//Allow source table to be specified or hard coded to guarantee correct source table
				if(SourceTable.Length == 0)
				{
					SourceTable = updatedDataSet.Tables[0].ToString();
				}				

				retVal = Adapter.Update(updatedDataSet, SourceTable);
			}
			catch(Exception ex)
			{
				HandleSqlExceptions(ex);
			}
			finally
			{
				if (LoginInfo.Impersonation)
				{
					LoginInfo.StopImpersonate();
				}
			}

			return retVal;
		}


		/// <summary>
		/// Runs only the first non-empty of the insert, update and delete texts and returns the
		/// first column of the first row the command yields. It returns null when the command
		/// yields no rows or no text is set, and DBNull.Value when that column holds SQL NULL. The
		/// connection is opened only if found closed and then closed again, so a connection that
		/// was already open stays open.
		/// </summary>
		protected virtual object SaveDataScalar()
		{
			object retVal = null;
			bool opencon=false;
			try 
			{
				if (Conn == null)
				{
					this.Conn = new SqlConnection(GetConnectionString());
				}

				if (LoginInfo.Impersonation)
				{
					LoginInfo.StartImpersonate();
				}

				if(InsertString.Length > 0)
				{
					SqlCommand command = new SqlCommand();
					command.Connection = this.Conn;
					command.CommandTimeout = this._timeout;
					command.CommandType = CmdType;
					command.CommandText = InsertString;
     
					if (insertParams != null)
					{
						for(int i = 0; i<insertParams.Length;i++)
						{
							command.Parameters.Add(insertParams[i]);
						}
					}
					if(this.Conn.State == System.Data.ConnectionState.Closed)
					{
						opencon=true;
						this.Conn.Open();
					}
					retVal = command.ExecuteScalar();
					if(opencon)
					{
						this.Conn.Close();
					}
				}
				else if(UpdateString.Length > 0)
				{
					SqlCommand command = new SqlCommand();
					command.Connection = this.Conn;
					command.CommandTimeout = this._timeout;
					command.CommandType = CmdType;
					command.CommandText = UpdateString;

					if(updateParams != null)
					{
						for(int i = 0; i<updateParams.Length;i++)
						{
							command.Parameters.Add(updateParams[i]);
						}
					}

					if(this.Conn.State == System.Data.ConnectionState.Closed)
					{
						opencon=true;
						this.Conn.Open();
					}
					retVal = command.ExecuteScalar();
					if(opencon)
					{
						this.Conn.Close();
					}
				}
				else if(DeleteString.Length > 0)
				{
					SqlCommand command = new SqlCommand();
					command.Connection = this.Conn;
					command.CommandTimeout = this._timeout;
					command.CommandType = CmdType;
					command.CommandText = DeleteString;
					if (deleteParams != null)
					{
						for(int i = 0; i<deleteParams.Length;i++)
						{
							command.Parameters.Add(deleteParams[i]);
						}
					}
					if(this.Conn.State == System.Data.ConnectionState.Closed)
					{
						opencon=true;
						this.Conn.Open();
					}
					retVal = command.ExecuteScalar();
					if(opencon)
					{
						this.Conn.Close();
					}
				}
			}
			catch(Exception ex)
			{
				if(opencon)
				{
					this.Conn.Close();
				}
				HandleSqlExceptions(ex);
			}
			finally
			{
				if (LoginInfo.Impersonation)
				{
					LoginInfo.StopImpersonate();
				}
			}
			return retVal;
		}


		/// <summary>
		/// Uses the same text selection and open/close rule as SaveDataScalar, but returns
		/// ExecuteNonQuery's count of affected rows. The count is 0 when no text is set and -1 when
		/// the statement reports no row count. No impersonation is started here.
		/// </summary>
		protected virtual int SaveData()
		{
			int retVal = 0;
			bool opencon=false;
			
			try 
			{
				if (Conn == null)
				{
					this.Conn = new SqlConnection(GetConnectionString());
				}
				
				if(InsertString.Length > 0)
				{
					SqlCommand command = new SqlCommand();
					command.Connection = this.Conn;
					command.CommandTimeout = this._timeout;
					command.CommandType = CmdType;
					command.CommandText = InsertString;

					if (insertParams != null)
					{
						for(int i = 0; i<insertParams.Length;i++)
						{
							command.Parameters.Add(insertParams[i]);
						}
					}
					if(this.Conn.State == System.Data.ConnectionState.Closed)
					{
						//opening the connection assumes it is not a transaction opened outside this function
						opencon=true;
						this.Conn.Open();
					}
					retVal = command.ExecuteNonQuery();
					if(opencon)
					{
						//closing the connection assumes it is not a transaction opened outside this function
						this.Conn.Close();
					}

				}
				else if(UpdateString.Length > 0)
				{
					SqlCommand command = new SqlCommand();
					command.Connection = this.Conn;
					command.CommandTimeout = this._timeout;
					command.CommandType = CmdType;
					command.CommandText = UpdateString;

					if(updateParams != null)
					{
						for(int i = 0; i<updateParams.Length;i++)
						{
							command.Parameters.Add(updateParams[i]);
						}
					}

					if(this.Conn.State == System.Data.ConnectionState.Closed)
					{
						//opening the connection assumes it is not a transaction opened outside this function
						opencon=true;
						this.Conn.Open();
					}
					retVal = command.ExecuteNonQuery();
					if(opencon)
					{
						//closing the connection assumes it is not a transaction opened outside this function
						this.Conn.Close();
					}

				}
				else if(DeleteString.Length > 0)
				{
					SqlCommand command = new SqlCommand();
					command.Connection = this.Conn;
					command.CommandTimeout = this._timeout;
					command.CommandType = CmdType;
					command.CommandText = DeleteString;

					if (deleteParams != null)
					{
						for(int i = 0; i<deleteParams.Length;i++)
						{
							command.Parameters.Add(deleteParams[i]);
						}
					}

					if(this.Conn.State == System.Data.ConnectionState.Closed)
					{
						//opening the connection assumes it is not a transaction opened outside this function
						opencon=true;
						this.Conn.Open();
					}
					retVal = command.ExecuteNonQuery();
					if(opencon)
					{
						//closing the connection assumes it is not a transaction opened outside this function
						this.Conn.Close();
					}
				}
			}
			catch(Exception ex)
			{
				if(opencon)
				{
					//closing the connection assumes it is not a transaction opened outside this function
					this.Conn.Close();
				}
				HandleSqlExceptions(ex);
			}
			return retVal;
		}

		/// <summary>
		/// Runs the first non-empty text on the caller's connection without opening or closing it,
		/// so the connection must already be open. No transaction is set on the command, so
		/// ExecuteNonQuery throws InvalidOperationException if the connection has a pending local
		/// transaction.
		/// </summary>
		protected virtual int SaveData(ref SqlConnection conn)
		{
			int retVal =0;

			try 
			{

				if(InsertString.Length > 0)
				{
					SqlCommand command = new SqlCommand();
					command.Connection = conn;
					command.CommandTimeout = this._timeout;
					command.CommandType = CmdType;
					command.CommandText = InsertString;

					if (insertParams != null)
					{
						for(int i = 0; i<insertParams.Length;i++)
						{
							command.Parameters.Add(insertParams[i]);
						}
					}

					retVal = command.ExecuteNonQuery();

				}
				else if(UpdateString.Length > 0)
				{
					SqlCommand command = new SqlCommand();
					command.Connection = conn;
					command.CommandTimeout = this._timeout;
					command.CommandType = CmdType;
					command.CommandText = UpdateString;

					if(updateParams != null)
					{
						for(int i = 0; i<updateParams.Length;i++)
						{
							command.Parameters.Add(updateParams[i]);
						}
					}
					
					retVal = command.ExecuteNonQuery();

				}
				else if(DeleteString.Length > 0)
				{
					SqlCommand command = new SqlCommand();
					command.Connection = conn;
					command.CommandTimeout = this._timeout;
					command.CommandType = CmdType;
					command.CommandText = DeleteString;

					if (deleteParams != null)
					{
						for(int i = 0; i<deleteParams.Length;i++)
						{
							command.Parameters.Add(deleteParams[i]);
						}
					}
					
					retVal = command.ExecuteNonQuery();
				}
			}
			catch(Exception ex)
			{
				HandleSqlExceptions(ex);
			}
			return retVal;
		}

		/// <summary>
		/// Works like the overload above, but enlists each command in the caller's transaction and
		/// leaves commit and rollback to the caller.
		/// </summary>
		protected virtual int SaveData(ref SqlConnection conn, ref SqlTransaction sqlTransaction)
		{
			int retVal =0;

			try 
			{

				if(InsertString.Length > 0)
				{
					SqlCommand command = new SqlCommand();
					command.Connection = conn;
					command.Transaction = sqlTransaction;
					command.CommandTimeout = this._timeout;
					command.CommandType = CmdType;
					command.CommandText = InsertString;
     
					if (insertParams != null)
					{
						for(int i = 0; i<insertParams.Length;i++)
						{
							command.Parameters.Add(insertParams[i]);
						}
					}
					
					retVal = command.ExecuteNonQuery();

				}
				else if(UpdateString.Length > 0)
				{
					SqlCommand command = new SqlCommand();
					command.Connection = conn;
					command.Transaction = sqlTransaction;
					command.CommandTimeout = this._timeout;
					command.CommandType = CmdType;
					command.CommandText = UpdateString;

					if(updateParams != null)
					{
						for(int i = 0; i<updateParams.Length;i++)
						{
							command.Parameters.Add(updateParams[i]);
						}
					}
					
					retVal = command.ExecuteNonQuery();

				}
				else if(DeleteString.Length > 0)
				{
					SqlCommand command = new SqlCommand();
					command.Connection = conn;
					command.Transaction = sqlTransaction;
					command.CommandTimeout = this._timeout;
					command.CommandType = CmdType;
					command.CommandText = DeleteString;

					if (deleteParams != null)
					{
						for(int i = 0; i<deleteParams.Length;i++)
						{
							command.Parameters.Add(deleteParams[i]);
						}
					}
					
					retVal = command.ExecuteNonQuery();
				}
			}
			catch(Exception ex)
			{
				HandleSqlExceptions(ex);
			}
			return retVal;
		}
	
		/// <summary>
		/// Every catch in this class ends here. The base version rethrows, so a failed save
		/// surfaces the original error. An override can call CheckConstraintException to turn a
		/// named constraint violation into a ConstraintException. If an override returns normally,
		/// the save method returns whatever count or value it had reached.
		/// </summary>
		protected virtual void HandleSqlExceptions(Exception ex)
		{
			throw ex;
		}

		/// <summary>
		/// Throws ConstraintException carrying errMsg only when ex is a SqlException whose message
		/// contains constraintName. Otherwise it returns, and the caller decides what to do next.
		/// An empty name matches every SqlException, and a null name makes IndexOf throw
		/// ArgumentNullException.
		/// </summary>
		protected void CheckConstraintException(Exception ex, string constraintName, string errMsg)
		{
			if(ex is System.Data.SqlClient.SqlException)
			{
				if (ex.Message.IndexOf(constraintName) != -1)
				{
					throw new System.Data.ConstraintException(errMsg);
				}
			}
		}

		/// <summary>
		/// These base versions do nothing and return null, so a caller gets a DataSet only from an
		/// override.
		/// </summary>
		public virtual DataSet Update(DataSet dsToUpdate)
		{
			return null;
		}

		public virtual DataSet Delete(DataSet dsToDelete)
		{
			return null;
		}

		/// <summary>
		/// Returns false at the first null element and true otherwise. An empty array gives true,
		/// an array with one null among three gives false, and a null array makes foreach throw
		/// NullReferenceException.
		/// </summary>
		public static bool CheckSqlParameters(SqlParameter[] sqlParameters)
		{
			bool isValid = true;
			foreach(SqlParameter p in sqlParameters)
			{
				if (p == null)
				{
					isValid = false;
					break;
				}
			}
			return isValid;
		}
	}
}
