using System.Data;
using System.Data.SqlClient;
using system = System.Data.Common;

namespace OPUS.DataAccess.Main
{
	/// <summary>
	/// KOMMENTAR - Provides methods that insert information into the Team table in Opus.
	/// </summary>
	public class TeamModifier : General.OPUSModifier
	{
		/// <summary>
		/// KOMMENTAR - Constructor
		/// </summary>
		public TeamModifier()
		{
		}

		#region Public Methods
		/// <summary>
		/// KOMMENTAR - Delete a team in the Opus database.
		/// </summary>
		/// <param name="updatedDataSet">A DataSet containing Team information.</param>
		public virtual DataSet DeleteTeamToSource(DataSet updatedDataSet)
		{

			// Set the parameters to be used for deletion of the team data in the source table.
			deleteParams = new SqlParameter[2];
			// TeamID and TS_Team are read from the Current row version, and both are passed so
			// the procedure can match the row it is asked to delete.
			deleteParams[0] = new SqlParameter("@TeamID",	SqlDbType.Int,			4,	ParameterDirection.Input,	false,	10, 0,	"TeamID",DataRowVersion.Current,"");
			deleteParams[1] = new SqlParameter("@TS_Team",	SqlDbType.Int,			4,	ParameterDirection.Input,	false,	10, 0,	"TS_Team",DataRowVersion.Current,"");

			// Only DeleteString is set, so SaveData has nothing to send for inserted or modified
			// rows in this call.
			InsertString = "";
			UpdateString = "";
			DeleteString = "DeleteTeam";
			SourceTable = "Team";
			CmdType=CommandType.StoredProcedure;

			// Only rows marked Deleted in the Team table are sent to DeleteTeam.
			SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None); // Delete only row.

            return updatedDataSet;
		}
        /// <summary>
		/// KOMMENTAR - Insert a team into the Opus database.
		/// </summary>
		/// <param name="updatedDataSet">A DataSet containing Team information.</param>
		public virtual DataSet UpdateTeamToSource(DataSet updatedDataSet)
		{


            // Set parameters to be used for insert of new team data into the source table.
			insertParams = new SqlParameter[2];


            // The ReturnValue parameter picks up the RETURN value of InsertTeam, and it has no
            // source column, so it is not written back to a column by name.
            insertParams[0] =	new SqlParameter("@TeamID",	SqlDbType.Int,		4,	ParameterDirection.ReturnValue,	false, 10, 0, "", DataRowVersion.Current, "");
            insertParams[1] =   new SqlParameter("@TeamName", SqlDbType.NVarChar, 50, ParameterDirection.Input, false, 10, 0, "TeamName", DataRowVersion.Current, "");
			

			// Only InsertString is set, so modified or deleted rows are not saved by this method.
			InsertString = "InsertTeam";
			UpdateString = "";
			DeleteString = "";
			SourceTable = "Team";
			CmdType=CommandType.StoredProcedure;

			SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

			return updatedDataSet;
		}
		#endregion
	}
}
