using System;
using System.Data;
using System.Data.SqlClient;
using System.Diagnostics;

using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Main
{
	/// <summary>
	/// Summary description for PermissionModifier.
	/// </summary>
	public class PermissionModifier : OPUSModifier
	{
		#region Event Handlers.

		#endregion Event Handlers.

		#region Properties.

		#endregion Properties.

		#region Enumerations.

		#endregion Enumerations.

		#region Constructor(s).

		/// <summary>
		/// Constructor of PermissionModifier Class.
		/// </summary>
		public PermissionModifier()
		{
		}

		#endregion Constructor(s).

		#region Method(s).
		/// <summary>
		/// A method used to synchronize the source table in the Dataset regards to all changes made in a Permission item.
		/// </summary>
		/// <param name="dataSet">DataSet with Permission changes to update the soruce table from.</param>
		/// <returns>DataSet with updates synchronized to source table</returns>
		public virtual DataSet UpdateToSource(DataSet dataSet)
		{
			// test for changes!!
			if (dataSet != null && dataSet.Tables.Contains("Permission") && dataSet.Tables["Permission"].Rows.Count != 0)
			{
				// changes found!
				dataSet = this.UpdatePermissionToSource(dataSet);
			}
			// Null input, a missing Permission table or an empty table all return the DataSet as
			// given, without any database call.
			return dataSet;
		}

		/// <summary>
		/// A method used to synchronize the source table in the Dataset regards to all changes made in a Permission item.
		/// </summary>
		/// <param name="dataSet">DataSet with Permission changes to update the soruce table from.</param>
		/// <returns>DataSet with updates synchronized to source table</returns>
		public virtual DataSet UpdatePermissionToSource(DataSet dataSet)
		{
			// Insert leaves out PermissionID, which the first returned record fills in, replacing
			// the negative client key. UserGroup_GUID has size 0 because a uniqueidentifier has a
			// fixed size.
			this.insertParams = new SqlParameter[]	{
			  new SqlParameter("@PermissionEntity_ID",SqlDbType.Int,4,"PermissionEntity_ID"),
              new SqlParameter("@UserGroup_GUID",	SqlDbType.UniqueIdentifier,0,"UserGroup_GUID"),
              new SqlParameter("@Employee_ID",	SqlDbType.Int,4,"Employee_ID"),
              new SqlParameter("@Business_ID", SqlDbType.Int, 4, "Business_ID"),
              new SqlParameter("@Application_ID", SqlDbType.Int, 4, "Application_ID"),
            
				                                                	  new SqlParameter("@Permission", SqlDbType.SmallInt, 2, "Permission")

			};
			this.InsertString = "InsertPermission";

			// Update keeps the insert columns in the same order with the PermissionID key added
			// first, so both lists must be changed together.
			this.updateParams = new SqlParameter[]	{
				  new SqlParameter("@PermissionID", SqlDbType.Int, 4, "PermissionID"),
                  new SqlParameter("@PermissionEntity_ID",SqlDbType.Int,4,"PermissionEntity_ID"),
				                                                	  new SqlParameter("@UserGroup_GUID",	SqlDbType.UniqueIdentifier,0,"UserGroup_GUID"),
                                                  		            new SqlParameter("@Employee_ID",	SqlDbType.Int,4,"Employee_ID"),
                                                  		new SqlParameter("@Business_ID",	SqlDbType.Int,4,"Business_ID"),
                                                  		new SqlParameter("@Application_ID",	SqlDbType.Int,4,"Application_ID"),
				                                                	  new SqlParameter("@Permission", SqlDbType.SmallInt, 2, "Permission")

			};
			this.UpdateString = "UpdatePermission";

			this.deleteParams = new SqlParameter[]			{

				  new SqlParameter("@PermissionID", SqlDbType.Int, 4, "PermissionID")


			};
			this.DeleteString = "DeletePermission";
			this.SourceTable = "Permission";
			this.CmdType = CommandType.StoredProcedure;

			this.SaveData(dataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
			return dataSet;
		}

        /// <summary>
        /// A method used to synchronize the source tables in the DataSet regards to all deletions made in the tables.
        /// </summary>
        /// <param name="dataSet">DataSet with deletes to source</param>
        /// <returns>DataSet with updates synchronized to the source tables.</returns>
        public DataSet DeletePermissionToSource(DataSet dataSet)
        {
            //Updates done through Stored Procedures
            this.InsertString = "";
            // Only deleted Permission rows are written. A row that was added or changed causes no
            // call.
            this.UpdateString = "";
            this.deleteParams = new SqlParameter[1];
            this.deleteParams[0] = new SqlParameter("@PermissionID", SqlDbType.Int, 4, "PermissionID");

            this.DeleteString = "DeletePermission";
            this.SourceTable = "Permission";
            this.CmdType = CommandType.StoredProcedure;

            try
            {
                // None for every command means nothing returned by the procedures is copied back
                // into the rows.
                this.SaveData(dataSet, UpdateRowSource.None, UpdateRowSource.None, UpdateRowSource.None);
            }
            catch (SqlException ex)
            {
                // The SQL error details are written to the trace before the exception is rethrown
                // to the caller.
                Trace.WriteLine(ex.Message);
                Trace.WriteLine("Errorcode: " + ex.ErrorCode.ToString());
                Trace.WriteLine("Linenumber: " + ex.LineNumber.ToString());
                Trace.WriteLine("Errornumber: " + ex.Number.ToString());
                throw ex;
            }
            return dataSet;
        }

        protected override void HandleSqlExceptions(Exception ex)
        {
            // Every exception is rethrown with no constraint message handling, unlike the pay
            // terminal modifier.
            throw ex;
        }

		#endregion Method(s).

	}
}
