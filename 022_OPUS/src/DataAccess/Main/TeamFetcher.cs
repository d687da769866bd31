using System.Data;
using System.Data.SqlClient;
using System.Collections;
using system = System.Data.Common;

namespace OPUS.DataAccess.Main
{
	/// <summary>
	/// KOMMENTAR - Provides methods that retrieve information from the Team table in Opus.
	/// </summary>
	public class TeamFetcher : General.OPUSFetcher
	{
		/// <summary>
		/// KOMMENTAR - Constructor
		/// </summary>
		public TeamFetcher()
		{
		}

		/// <summary>
		/// KOMMENTAR - Sets the array list selectParamsArrList.
		/// </summary>
		protected virtual void SetSelectParams(int teamID)
		{
			// A new list is created on each call so parameters from an earlier query are not sent
			// again.
			selectParamsArrList = new ArrayList();
			selectParamsArrList.Add(new SqlParameter("@TeamID",teamID));
		}

		/// <summary>
		/// KOMMENTAR - Sets the array list tableMapArray.
		/// </summary>
		protected virtual void SetTableMapArray()
		{
			tableMapArray = new ArrayList();
			// The adapter fills a table called "Table" by default, and this mapping renames it to
			// "Team" so callers can find it by name.
			tableMapArray.Add(new system.DataTableMapping("Table","Team"));
		}

		/// <summary>
		/// KOMMENTAR - Sets the relations between the tables in the dataset
		/// </summary>
		protected virtual void SetDataSetRelations()
		{
			// Primary Key Constraint
			SetPrimaryKeyConstraint(DataSetToUse, "Team", "TeamID", true, -1, -1);

			// With constraints enforced, any later change that duplicates TeamID throws at once
			// instead of when the data is saved.
			DataSetToUse.EnforceConstraints = true;
		}
		#region Public Methods
		/// <summary>
		/// KOMMENTAR - Retrieves a DataSet with team information for the team with the unique identifier value passed from OPUS2 to OPUS2.
		/// </summary>
		/// <param name="teamID">A unique identifier for a team in OPUS2.</param>
		/// <returns>DataSet with team information.</returns>
		public virtual DataSet GetTeamByID(int teamID)
		{
			// The fetcher replaces DataSetToUse with a new DataSet on every call, so results from
			// an earlier call are not kept.
			DataSetToUse = new DataSet();
			SelectString = "SelectTeamByID";

			SetSelectParams(teamID);
			SetTableMapArray();

			// UpdateRowSource.Both lets the command copy both output parameters and the first
			// returned row back into the row.
			UpdRowSource = UpdateRowSource.Both;
			CmdType=CommandType.StoredProcedure;

			// Relations and the key are set after GetData, because the Team table exists only once
			// the adapter has filled it.
			GetData();
			SetDataSetRelations();

			return DataSetToUse;
		}
		#endregion
	}
}
