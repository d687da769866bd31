/*
 * Writes changes back to SQL Server through state inherited from OPUSModifier. Each method first
 * fills the shared command strings, parameter arrays, SourceTable and CmdType on the base, and
 * only then calls SaveData or runs a command, so these steps must stay in that order. DBGenerate
 * and DBEvents accept only added or modified rows and send an update followed by a select.
 * Predefined tables get insert or upsert SQL built from their DataTable columns. Where a method
 * opens a closed connection itself, it also closes it afterwards.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Diagnostics;
using System.Collections;
using OPUS.General;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess {
	/// <summary>
	/// Summary description for DBModifier.
	/// </summary>
	public class DBModifier : OPUSModifier {
		/// <summary>
		/// Column names left out of the parameters and SQL that PrepareSQLInsert and
		/// PrepareSQLUpdatePredef build; the column-count arithmetic there subtracts these six.
		/// </summary>
		ArrayList _columnNames = new ArrayList();

		public DBModifier() {
			_columnNames.Add("ID");
			_columnNames.Add("AppVer");
			_columnNames.Add("DBVer");
			_columnNames.Add("OpusBuild");
			_columnNames.Add("ExpAppVer");
			_columnNames.Add("ExpDBVer");
		}

		#region INITIALIZATION
		#endregion

		#region CONFIGURATION PROPERTIES
		#endregion

		#region PUBLIC METHODS

		/// <summary>
		/// Any deleted row throws NotSupportedException before anything is written. Returns null
		/// when the input is null or has no added or modified rows; otherwise returns the change
		/// subset that was saved.
		/// </summary>
		public DataSet UpdateDbGenerate(DataSet dsUpdatedRows, 
				bool skipLocked) {
			DataSet errors = null;
			if (dsUpdatedRows != null) {
				DataSet dsDeleted = dsUpdatedRows.GetChanges(DataRowState.Deleted);
				if ((dsDeleted != null) && dsDeleted.HasChanges()) {
					throw (new System.NotSupportedException("Delete of DbGenerate is not supported!"));
				}
				// GetChanges yields a separate DataSet holding only the added and modified rows,
				// so only those reach SaveData.
				DataSet dsAddedModified = 
					dsUpdatedRows.GetChanges(DataRowState.Added | DataRowState.Modified);
				if ((dsAddedModified != null) && dsAddedModified.HasChanges()) {
					errors = UpdateDbGenerateToSource(dsAddedModified, skipLocked);
				}
			}
			return errors;
		}

		/// <summary>
		/// Same flow as UpdateDbGenerate, for DBEvents: deletes throw, and null is returned when
		/// nothing was added or modified.
		/// </summary>
		public DataSet UpdateDbEvents(DataSet dsUpdatedRows, bool skipStatus) {
			DataSet errors = null;
			if (dsUpdatedRows != null) {
				DataSet dsDeleted = dsUpdatedRows.GetChanges(DataRowState.Deleted);
				if ((dsDeleted != null) && dsDeleted.HasChanges()) {
					throw (new System.NotSupportedException("Delete of DbEvents is not supported!"));
				}
				DataSet dsAddedModified = 
					dsUpdatedRows.GetChanges(DataRowState.Added | DataRowState.Modified);
				if ((dsAddedModified != null) && dsAddedModified.HasChanges()) {
					errors = UpdateDbEventsToSource(dsAddedModified, skipStatus);
				}
			}
			return errors;
		}

		#endregion

		#region PRIVATE METHODS
		private DataSet UpdateDbGenerateToSource(DataSet updatedDataSet, 
												bool skipLocked) {
			// Inserts and deletes are switched off, with no parameters and no SQL, so SaveData can
			// only run updates.
			UpdateRowSource insertRowSource =
						UpdateRowSource.None;
			insertParams = null;

			// Both lets values from the trailing select (and output parameters) flow back into the
			// updated row.
			UpdateRowSource updateRowSource = UpdateRowSource.Both;

			// With skipLocked the Locked column is left out of the parameters, the SET list and
			// the select; that gives 4 parameters instead of 5.
			updateParams = new SqlParameter[skipLocked ? 4 : 5];

			updateParams[0] = new SqlParameter("@DBGenerateID", 
				SqlDbType.Int, 4, "DBGenerateID");
			updateParams[1] = new SqlParameter("@AppVer", 
				SqlDbType.SmallInt, 2, "AppVer");
			updateParams[2] = new SqlParameter("@DBVer", 
				SqlDbType.SmallInt, 2, "DBVer");
			updateParams[3] = new SqlParameter("@Status", 
				SqlDbType.TinyInt, 1, "Status");
			if (!skipLocked) {
				updateParams[4] = new SqlParameter("@Locked", 
					SqlDbType.Bit, 1, "Locked");
			}

			// With skipLocked=true the text becomes "update DBGenerate set AppVer = @AppVer, DBVer
			// = @DBVer, Status = @Status\nwhere DBGenerateID = @DBGenerateID;\nselect
			// DBGenerateID, AppVer, DBVer, Status\nfrom DBGenerate where (DBGenerateID =
			// @DBGenerateID)".
			UpdateString = "update DBGenerate set AppVer = @AppVer, DBVer = @DBVer, Status = @Status";
			UpdateString += (skipLocked ? "\n" : ", Locked = @Locked\n");
			UpdateString += 
				"where DBGenerateID = @DBGenerateID;\n";
			UpdateString += 
				"select DBGenerateID, AppVer, DBVer, Status"; 
			UpdateString += (skipLocked ? "\n" : ", Locked\n");
			UpdateString +=
				"from DBGenerate where (DBGenerateID = @DBGenerateID)";


			UpdateRowSource deleteRowSource =
				UpdateRowSource.None; 

			deleteParams = null;
			DeleteString = "";

			SourceTable = "DBGenerate";
			CmdType = CommandType.Text;

			try	{
				SaveData(updatedDataSet, insertRowSource, updateRowSource, deleteRowSource);
			} catch (SqlException ex) {
				System.Diagnostics.Trace.WriteLine(ex.Message);
				System.Diagnostics.Trace.WriteLine("Errorcode: " + ex.ErrorCode);
				System.Diagnostics.Trace.WriteLine("Linenumber: " + ex.LineNumber);
				System.Diagnostics.Trace.WriteLine("Errornumber: " + ex.Number);
				throw ex;
			} catch (Exception e) {
				System.Diagnostics.Trace.WriteLine(e.Message);
				throw;
			} 
			return updatedDataSet;
		}
		
		private DataSet UpdateDbEventsToSource(DataSet updatedDataSet, bool skipStatus) {
			UpdateRowSource insertRowSource =
				UpdateRowSource.None;
			insertParams = null;

			UpdateRowSource updateRowSource = UpdateRowSource.Both;

			// skipStatus leaves out Status in the same way, giving 11 parameters instead of 12.
			updateParams = new SqlParameter[skipStatus ? 11 : 12];

			updateParams[0] = new SqlParameter("@DBEventsID", 
				SqlDbType.Int, 4, "DBEventsID");
			updateParams[1] = new SqlParameter("@DBGenerate_ID", 
				SqlDbType.Int, 4, "DBGenerate_ID");
			updateParams[2] = new SqlParameter("@TargetName", 
				SqlDbType.VarChar, 100, "TargetName");
			updateParams[3] = new SqlParameter("@EventSucceed", 
				SqlDbType.Bit, 1, "EventSucceed");
			updateParams[4] = new SqlParameter("@EventCode", 
				SqlDbType.SmallInt, 2, "EventCode");
			updateParams[5] = new SqlParameter("@EventInformation", 
				SqlDbType.VarChar, 7000, "EventInformation");
			updateParams[6] = new SqlParameter("@EventDescription", 
				SqlDbType.NVarChar, 300, "EventDescription");
			updateParams[7] = new SqlParameter("@AppVer", 
				SqlDbType.SmallInt, 2, "AppVer");
			updateParams[8] = new SqlParameter("@DBVer", 
				SqlDbType.SmallInt, 2, "DBVer");
			updateParams[9] = new SqlParameter("@ErrorMsg", 
				SqlDbType.VarChar, 300, "ErrorMsg");
			updateParams[10] = new SqlParameter("@Retries", 
				SqlDbType.TinyInt, 1, "Retries");
			if (!skipStatus) {
				updateParams[11] = new SqlParameter("@Status", 
					SqlDbType.TinyInt, 1, "Status");
			}
 
			UpdateString = "update DBEvents set DBGenerate_ID = @DBGenerate_ID, TargetName = @TargetName, EventSucceed = @EventSucceed, EventCode = @EventCode, EventInformation = @EventInformation, EventDescription = @EventDescription, AppVer = @AppVer, DBVer = @DBVer, ErrorMsg = @ErrorMsg, Retries = @Retries";
			UpdateString += (skipStatus ? "\n" : ", Status = @Status\n");
			UpdateString += 
				"where DBEventsID = @DBEventsID;\n";
			UpdateString += 
				"select DBEventsID, DBGenerate_ID, TargetName, EventSucceed, EventCode, EventInformation, EventDescription, AppVer, DBVer, ErrorMsg, Retries"; 
			UpdateString += (skipStatus ? "\n" : ", Status\n");
			UpdateString +=
				"from DBEvents where (DBEventsID = @DBEventsID)";


			UpdateRowSource deleteRowSource =
				UpdateRowSource.None; 

			deleteParams = null;
			DeleteString = "";

			SourceTable = "DBEvents";
			CmdType = CommandType.Text;

			try	{
				SaveData(updatedDataSet, insertRowSource, updateRowSource, deleteRowSource);
			} catch (SqlException ex) {
				System.Diagnostics.Trace.WriteLine(ex.Message);
				System.Diagnostics.Trace.WriteLine("Errorcode: " + ex.ErrorCode);
				System.Diagnostics.Trace.WriteLine("Linenumber: " + ex.LineNumber);
				System.Diagnostics.Trace.WriteLine("Errornumber: " + ex.Number);
				throw;
			} catch (Exception e) {
				System.Diagnostics.Trace.WriteLine(e.Message);
				throw;
			} 
			return updatedDataSet;
		}

		/// <summary>
		/// Runs the caller's SQL text as is, through the inherited ExecuteNonQuery, passing 30 as
		/// its second argument.
		/// </summary>
		public int RetryDbEvent(string sqlCommand) {
			return (ExecuteNonQuery(sqlCommand, 30));
		}

		/// <summary>
		/// Saves the rows of dt using the conditional insert from PrepareSQLInsert. dt is added to
		/// a new DataSet, so it must not already belong to another DataSet.
		/// </summary>
		public void UpdatePreDef(DataTable dt) {
			DataSet ds = new DataSet(dt.TableName);
			bool wasClosed = false;
			// Impersonation covers only the opening of the connection. wasClosed records that this
			// method opened the connection and so must close it.
			if (Conn.State == ConnectionState.Closed) {
				try {
					if (LoginInfo.Impersonation)
						LoginInfo.StartImpersonate();

					Conn.Open();
				} finally {
					if (LoginInfo.Impersonation)
						LoginInfo.StopImpersonate();
				}
				wasClosed = true;
			}

			UpdRowSource = UpdateRowSource.Both;
			CmdType = CommandType.Text;
			SourceTable = dt.TableName;
			PrepareSQLInsert(dt);
			ds.Tables.Add(dt);
			SaveData(ds);
			if (wasClosed)
				Conn.Close();
		}

        /// <summary>
        /// Like the overload above, but uses PrepareSQLUpdatePredef's insert-or-update SQL. For the
        /// PermissionEntity table, it then also refreshes the Permission rows, unless
        /// updateFromSupply is false.
        /// </summary>
        public void UpdatePreDef(DataTable dt, int id, bool updateFromSupply = true)
        {
		    DataSet ds = new DataSet(dt.TableName);
            bool wasClosed = false;
            if(Conn.State == ConnectionState.Closed)
            {
                try
                {
                    if(LoginInfo.Impersonation)
                        LoginInfo.StartImpersonate();

                    Conn.Open();
                }
                finally
                {
                    if(LoginInfo.Impersonation)
                        LoginInfo.StopImpersonate();
                }
                wasClosed = true;
            }

            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            SourceTable = dt.TableName;
            PrepareSQLUpdatePredef(dt, id);
            ds.Tables.Add(dt);
            SaveData(ds);
            // The non-short-circuit & still evaluates both sides; it gives the same result as &&
            // for these bools.
            if(dt.TableName == "PermissionEntity" & updateFromSupply)
                UpdatePreDefPermission(id);
            if(wasClosed)
                Conn.Close();
		}

        /// <summary>
        /// Writes the supply resource to a file and reads that file's Permission rows for the given
        /// PermissionEntity_ID. It then hands those rows to Supply.UpdatePermission.
        /// </summary>
        private void UpdatePreDefPermission(int id)
        {
            DataSet dsPermission = new DataSet();
            Supply supply = new Supply(LoginInfo.DBCulture);
            supply.LoginInfo = LoginInfo;
            string fileName = supply.SaveSupplyToFileFromResource();
            // id is an int, so the WHERE text holds only a number.
            string whereClause = "WHERE PermissionEntity_ID = " + id.ToString();
            DBFunctions.FillAccessTable(dsPermission, fileName, "Permission", whereClause, true);
            supply.UpdatePermission(dsPermission);
        }

        /// <summary>
        /// Builds an insert that runs only when no row already matches every included column.
        /// Autoincrement columns and the six excluded names are skipped.
        /// </summary>
        protected void PrepareSQLInsert(DataTable dt)
        {
            string cols = "";
            string vals = "";
            string terms = "";
            SqlDbType sqlDbType = SqlDbType.BigInt;
            int nrCols = 1;
            // The parameter count assumes the table holds all six excluded columns, plus one
            // autoincrement column when the key autoincrements or there is no key. Example: 10
            // columns with an autoincrement key gives 10 - 7 = 3 parameters.
            if(dt.PrimaryKey.Length > 0)
            {
                if(dt.Columns[dt.PrimaryKey[0].ColumnName].AutoIncrement)
                    nrCols = dt.Columns.Count - 7;
                else
                    nrCols = dt.Columns.Count - 6;
            }
            else
                nrCols = dt.Columns.Count - 7;
            insertParams = new SqlParameter[nrCols];
            UpdateString = "";
            DeleteString = "";
            int col = 0;
            foreach(DataColumn column in dt.Columns)
            {
                if(!column.AutoIncrement && !_columnNames.Contains(column.ColumnName.ToString()))
                {
                    if(col > 0)
                    {
                        cols += ",";
                        vals += ",";
                        terms += " AND ";
                    }
                    cols += column.ColumnName.ToString();
                    vals += "@" + column.ColumnName.ToString();
                    terms = terms + column.ColumnName.ToString() + " = " + "@" + column.ColumnName.ToString();
                    sqlDbType = GetSqlDbType(column);
                    // Every parameter gets a size of 2000 and takes its value from the source
                    // column of the same name.
                    insertParams[col] = new SqlParameter("@" + column.ColumnName.ToString(), sqlDbType, 2000, column.ColumnName.ToString());
                    col++;
                }
            }

            // For columns A and B of table T: "if (Select count(*) from T Where A = @A AND B = @B)
            // = 0 Insert into T(A,B) Values (@A,@B)".
            InsertString = "if (Select count(*) from " + dt.TableName.ToString() + " Where " +
                    terms + ") = 0 ";
            InsertString += "Insert into " + dt.TableName.ToString() + "(" +
                    cols + ") Values (" + vals + ")";
        }

		/// <summary>
		/// Requires dt to have a primary key, since PrimaryKey[0] is read without a check. A
		/// non-autoincrement key gives an upsert keyed on that column; an autoincrement key gives a
		/// plain insert.
		/// </summary>
		protected void PrepareSQLUpdatePredef(DataTable dt, int id)
		{
			bool auto = false;
			string cols = "";
			string vals = "";
			string terms = "";
			string updateTerms = "";
            string pkColumn = "";
			SqlDbType sqlDbType = SqlDbType.BigInt;
			int nrCols = 1;
			if(dt.Columns[dt.PrimaryKey[0].ColumnName].AutoIncrement)
				nrCols = dt.Columns.Count - 7;
			else
				nrCols = dt.Columns.Count - 6;
			insertParams = new SqlParameter[nrCols];
			// updateParams mirrors insertParams, so the else branch of the generated SQL can use
			// the same parameter names.
			updateParams = new SqlParameter[nrCols];
			UpdateString = "";
			DeleteString = "";
			int col = 0;
			foreach (DataColumn column in dt.Columns) {
				if (!column.AutoIncrement) {
					if(!_columnNames.Contains(column.ColumnName.ToString()))
					{
						if(col > 0) {
							cols += ",";
							vals += ",";
							terms += " AND ";
							updateTerms += ",";
						}
						cols += column.ColumnName.ToString();
						vals += "@" + column.ColumnName.ToString();
						terms = terms + column.ColumnName.ToString() + " = " + "@" + column.ColumnName.ToString();
						updateTerms = updateTerms + column.ColumnName.ToString() + "= " + "@" + column.ColumnName.ToString();
						sqlDbType = GetSqlDbType(column);
						insertParams[col] = new SqlParameter("@" + column.ColumnName, sqlDbType, 2000, column.ColumnName.ToString());
						updateParams[col] = new SqlParameter("@" + column.ColumnName, sqlDbType, 2000, column.ColumnName.ToString());
						// pkColumn stays empty when the key is autoincrement or is one of the
						// excluded names; only the non-auto branch below uses it.
						if(column.ColumnName == dt.PrimaryKey[0].ColumnName)
							pkColumn = "@" + column.ColumnName;
						col++;
					}
				}
				else 
				{
					if(column.ColumnName == dt.PrimaryKey[0].ColumnName)
						auto = true;
				}
			}
			// For key K: "if (Select count(*) from T  Where K = @K) = 0 Insert into T(...) Values
			// (...) else Update T set A= @A,... Where K = @K".
			if(!auto) {
				InsertString = "if (Select count(*) from " + dt.TableName.ToString() 
						+ "  Where " + dt.PrimaryKey[0].ColumnName + " = " + pkColumn + ") = 0 ";
				InsertString += "Insert into " + dt.TableName.ToString() + "(" +
						cols + ") Values (" + vals + ")";
				InsertString += " else "; 
				InsertString += "Update " + dt.TableName.ToString() + " set " +
						updateTerms; 
				InsertString += " Where " + dt.PrimaryKey[0].ColumnName + " = " + pkColumn;
			}
			else
				InsertString = "Insert into " + dt.TableName.ToString() + "(" +
						cols + ") Values (" + vals + ")";
		}

		/// <summary>
		/// Send a sql command
		/// </summary>
		/// <param name="commandLine"> that is to be sent </param>
		/// <returns>number of affected rows.</returns>
		internal int UpdateDB(string commandLine) {
			// The command goes through SelectString, the field that ExecuteSQL reads.
			SelectString = commandLine;
			CmdType = CommandType.Text;
			return(ExecuteSQL());
		}

		/// <summary>
		/// Maps bool to Bit, byte to TinyInt, Int16 to SmallInt, Int32 to Int and string to
		/// NVarChar. Every other type, DateTime for example, falls through to BigInt.
		/// </summary>
		private SqlDbType GetSqlDbType(DataColumn column) {
			SqlDbType sqlDbType = SqlDbType.BigInt;

			if(column.DataType == typeof(System.Boolean)) {
				sqlDbType = SqlDbType.Bit;
				return sqlDbType;
			}

			if(column.DataType == typeof(System.Byte)) {
				sqlDbType = SqlDbType.TinyInt;
				return sqlDbType;
			}

			if(column.DataType == typeof (System.Int16)) {
				sqlDbType = SqlDbType.SmallInt;
				return sqlDbType;
			}
			if(column.DataType == typeof (System.Int32)) {
				sqlDbType = SqlDbType.Int;
				return sqlDbType;
			}
			if(column.DataType == typeof (System.String)) {
				sqlDbType = SqlDbType.NVarChar;
				return sqlDbType;
			}
			return(sqlDbType);
		}

		/// <summary>
		/// Runs SelectString as text and returns the affected row count. It opens the connection
		/// under impersonation only if it was closed, and closes it again only in that case.
		/// </summary>
		private int ExecuteSQL() {
			bool wasClosed = false;
			SqlCommand cmd = new SqlCommand();
			if (Conn.State == ConnectionState.Closed) {
				try {
					if (LoginInfo.Impersonation)
						LoginInfo.StartImpersonate();

					Conn.Open();
				} finally {
					if (LoginInfo.Impersonation)
						LoginInfo.StopImpersonate();
				}
				wasClosed = true;
			}
			cmd.CommandType = CommandType.Text;
			cmd.Connection = Conn;
			cmd.CommandText = SelectString;
			int nrRecs = cmd.ExecuteNonQuery();
			if (wasClosed)
				Conn.Close();
			return(nrRecs);
		}

		#endregion
	}
}
