/*
 * Writes Computer rows back through the InsertComputer, UpdateComputer and DeleteComputer stored
 * procedures, and removes a computer's dependent settings in one SQL batch. The constructor loads
 * two localized messages through Translate. HandleSqlExceptions, an override of the base handler,
 * checks a failure against the unique indexes on computer name and alias name using those
 * messages, then rethrows. Save methods set parameter arrays bound to DataRow columns, the
 * procedure names and SourceTable, then call SaveData with FirstReturnedRecord so rows the
 * procedures return can be copied back into the DataSet.
 */
using System;
using System.Data;
using System.Diagnostics;
using System.Data.SqlClient;
using System.Collections.Generic;
using OPUS.BusinessLogic;
using OPUS.DataAccess.General;
using OPUS.BusinessLogic.DA;

namespace OPUS.DataAccess.Main
{
	public class ComputerModifier : OPUSModifier
	{
		#region Variables
		/// <summary>
		/// Messages for name and alias conflicts; either stays empty if Translate cannot read its
		/// resource.
		/// </summary>
		private string _resComputerComputerNameFailed = "";
		private string _resComputerAliasNameFailed = "";
		#endregion

		public ComputerModifier() : base()
		{
			Translate();
		}

		#region Delete
		/// <summary>
		/// Only the delete procedure is configured, with ComputerID and the TS_Computer timestamp
		/// the row was read with taken from each row; no insert or update text is set.
		/// </summary>
		public virtual DataSet DeleteComputerToSource(DataSet updatedDataSet)
		{
			this.InsertString = "";
			this.UpdateString = "";
			deleteParams = new SqlParameter[] {
					new SqlParameter("@ComputerID", System.Data.SqlDbType.Int, 4, "ComputerID"),
					new SqlParameter("@TS_Computer", System.Data.SqlDbType.Timestamp, 8, "TS_Computer")
				};
			this.DeleteString = "DeleteComputer";
			this.SourceTable = "Computer";
			this.CmdType = CommandType.StoredProcedure;
			this.SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
			return updatedDataSet;
		}

		/// <summary>
		/// Deletes all computer settings from the database for the given computer.
		/// </summary>
		/// <param name="computerID">The ID of the computer</param>
		/// <returns>Number of rows deleted.</returns>
		public int DeleteComputerSettings(int computerID)
		{
			List<SqlParameter> parms = new List<SqlParameter>();
			parms.Add(new SqlParameter("@ComputerID", computerID));
			
			// PayTerminalLogical rows are found through a subquery on PayTerminalPhysical, so they
			// must be deleted first; in the reverse order the subquery would find nothing and the
			// logical rows would remain.
			int rows = DatabaseFactory.ExecuteNonQuery(@"
DELETE FROM RegSetting WHERE Computer_ID = @ComputerID;
DELETE FROM XRaySettings WHERE Computer_ID = @ComputerID;
DELETE FROM PayTerminalLink WHERE ComputerID = @ComputerID;
DELETE FROM PayTerminalLogical WHERE PTPhysicalID IN (SELECT PTPhysicalID FROM PayTerminalPhysical WHERE ComputerID = @ComputerID);
DELETE FROM PayTerminalPhysical WHERE ComputerID = @ComputerID; ", 
				null, parms, 30);
			
			return rows;
		}

		#endregion

		/// <summary>
		/// Handles inserted, modified and deleted Computer rows in one SaveData call. The insert
		/// passes no ComputerID, so a new row can only get its database ID from a record
		/// InsertComputer returns; update and delete pass TS_Computer along with ComputerID.
		/// </summary>
		public virtual DataSet UpdateComputerToSource(DataSet updatedDataSet)
		{
			insertParams = new SqlParameter[] {
					new SqlParameter("@Room_ID", System.Data.SqlDbType.Int, 4, "Room_ID"),
					new SqlParameter("@ComputerName", System.Data.SqlDbType.VarChar, 50, "ComputerName"),
					new SqlParameter("@AliasName", System.Data.SqlDbType.VarChar, 20, "AliasName"),
					new SqlParameter("@Description", System.Data.SqlDbType.VarChar, 300, "Description"),
					new SqlParameter("@Active", System.Data.SqlDbType.Char, 1, "Active")
				};
			this.InsertString = "InsertComputer";

			updateParams = new SqlParameter[] {
					 new SqlParameter("@ComputerID", System.Data.SqlDbType.Int, 4, "ComputerID"),
					 new SqlParameter("@TS_Computer", System.Data.SqlDbType.Timestamp, 8, "TS_Computer"),
					 new SqlParameter("@Room_ID", System.Data.SqlDbType.Int, 4, "Room_ID"),
					 new SqlParameter("@ComputerName", System.Data.SqlDbType.VarChar, 50, "ComputerName"),
					 new SqlParameter("@AliasName", System.Data.SqlDbType.VarChar, 20, "AliasName"),
					 new SqlParameter("@Description", System.Data.SqlDbType.VarChar, 300, "Description"),
					 new SqlParameter("@Active", System.Data.SqlDbType.Char, 1, "Active")
				 };
			this.UpdateString = "UpdateComputer";

		deleteParams = new SqlParameter[] {
					new SqlParameter("@ComputerID", System.Data.SqlDbType.Int, 4, "ComputerID"),
					new SqlParameter("@TS_Computer", System.Data.SqlDbType.Timestamp, 8, "TS_Computer")
				};
			this.DeleteString = "DeleteComputer";
			this.SourceTable = "Computer";
			this.CmdType = CommandType.StoredProcedure;
			this.SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
			return updatedDataSet;
		}


		/// <summary>
		/// Tests the exception against each unique index in turn and always rethrows afterwards, so
		/// this method never returns normally.
		/// </summary>
		protected override void HandleSqlExceptions(Exception ex) 
		{
			CheckConstraintException(ex, "IX_Computer_ComputerName", _resComputerComputerNameFailed);
			CheckConstraintException(ex, "IX_Computer_AliasName", _resComputerAliasNameFailed);
			
			throw ex;
		}

		/// <summary>
		/// Any exception while reading the resources is written to Trace and swallowed, so
		/// construction still succeeds and any message not yet read stays empty.
		/// </summary>
		private void Translate()
		{
			try
			{
				_resComputerComputerNameFailed = OPUS.BusinessLogic.Properties.Resources.ResText_ComputerComputerNameFailed;
				_resComputerAliasNameFailed = OPUS.BusinessLogic.Properties.Resources.ResText_ComputerAliasNameFailed;
			}
			catch(Exception ex)	
			{
				Trace.WriteLine("Exception: " + ex.Message);
			}
		}
	}
}
