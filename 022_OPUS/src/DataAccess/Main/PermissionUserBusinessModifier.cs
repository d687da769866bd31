using System;
using System.Data;
using System.Data.SqlClient;

using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Main
{
	/// <summary>
	/// Summary description for PermissionUserBusinessModifier.
	/// </summary>
	public class PermissionUserBusinessModifier : OPUSModifier
	{
		#region Event Handlers.

		#endregion Event Handlers.

		#region Properties.

		#endregion Properties.

		#region Enumerations.

		#endregion Enumerations.

		#region Constructor(s).

		/// <summary>
		/// Constructor of PermissionUserBusinessModifier Class.
		/// </summary>
		public PermissionUserBusinessModifier()
		{
		}

		#endregion Constructor(s).

		#region Method(s).

		/// <summary>
		/// A method used to synchronize the source table in the Dataset regards to all deletions made in a PermissionUserBusiness item.
		/// </summary>
		/// <param name="dataSet">DataSet with PermissionUserBusiness changes to update the soruce table from.</param>
		/// <returns>DataSet with updates synchronized to source table</returns>
		public virtual DataSet DeletePermissionUserBusinessToSource(DataSet dataSet)
		{

			// Null parameter arrays and empty command names leave only the delete command
			// configured.
			this.insertParams = null;
			this.updateParams = null;
			// A link row has no key of its own, so it is found by the pair User_ID and
			// Business_ID, and both columns must be present.
			this.deleteParams = new SqlParameter[2];
			this.deleteParams[0] = new SqlParameter("@User_ID",SqlDbType.Int,4,"User_ID");
			this.deleteParams[1] = new SqlParameter("@Business_ID",SqlDbType.Int,4,"Business_ID");
			this.InsertString = "";
			this.UpdateString = "";
			this.DeleteString = "DeletePermissionUserBusiness";
			this.SourceTable = "lnkPermissionUserBusiness";
			this.CmdType = CommandType.StoredProcedure;

			this.SaveData(dataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
			return dataSet;
		}


		/// <summary>
		/// A method used to synchronize the source table in the Dataset regards to all changes made in a PermissionUserBusiness item.
		/// </summary>
		/// <param name="dataSet">DataSet with PermissionUserBusiness changes to update the soruce table from.</param>
		/// <returns>DataSet with updates synchronized to source table</returns>
		public virtual DataSet UpdatePermissionUserBusinessToSource(DataSet dataSet)
		{

			this.insertParams = new SqlParameter[]	{
				new SqlParameter("@User_ID",	SqlDbType.Int,4,"User_ID"),
				new SqlParameter("@Business_ID",	SqlDbType.Int,4,"Business_ID")
			};
			// Update sends only the two key columns, so a row whose key values changed is matched
			// by the procedure and not by a separate ID.
			this.updateParams = new SqlParameter[]	{
				new SqlParameter("@User_ID",	SqlDbType.Int,4,"User_ID"),
				new SqlParameter("@Business_ID",	SqlDbType.Int,4,"Business_ID")					  
			};
			// Only inserted and modified rows are written here, so deleted rows need
			// DeletePermissionUserBusinessToSource.
			this.deleteParams = null;
			this.InsertString = "InsertPermissionUserBusiness";
			this.UpdateString = "UpdatePermissionUserBusiness";
			this.DeleteString = "";
			this.SourceTable = "lnkPermissionUserBusiness";
			this.CmdType = CommandType.StoredProcedure;

			this.SaveData(dataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
			return dataSet;
		}


		protected override void HandleSqlExceptions(Exception ex)
		{
			// Every exception is rethrown with no constraint message handling.
			throw ex;
		}

		#endregion Method(s).
	}
}
