/*
 * Reads license profiles, and checks for OPUS IDs already in use, from the database into DataSets.
 * Every public method loads query text or a procedure name, a parameter list, a table mapping and
 * the command type into fields shared through OPUSFetcher, then calls GetData and returns
 * DataSetToUse. One instance therefore carries this state from call to call, and each query has to
 * set it all before GetData runs.
 */
using System.Collections;
using System.Data;
using System.Data.SqlClient;
using System.Data.Common;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Internal
{
	public class LicenseProfileFetcher : OPUSFetcher
	{
		public LicenseProfileFetcher()
		{
		}

	
		#region LicenseProfileInt

		protected virtual void SetSelectParams( int LicenseProfileIntID )
		{
			selectParamsArrList = new ArrayList();
			selectParamsArrList.Add( new SqlParameter( "@LicenseProfileIntID", LicenseProfileIntID ) );
		}

		protected virtual void SetSelectParamsPatient( int patientId )
		{
			selectParamsArrList = new ArrayList();
			selectParamsArrList.Add( new SqlParameter( "@Patient_ID", patientId ) );
		}

		protected virtual void SetTableMapArray()
		{
			tableMapArray = new ArrayList();
			// Maps the adapter's default first result name Table onto LicenseProfileInt; without
			// it the Tables["LicenseProfileInt"] lookups after GetData would find no table.
			tableMapArray.Add( new DataTableMapping( "Table" , "LicenseProfileInt" ) );
		}

		public virtual DataSet GetOPUSIDEmployee(int opusID, int licenseprofileID)
		{
			DataSetToUse = new DataSet();
			// Lists the other profiles whose employees already use this OPUS ID, so an empty
			// EmployeeInt table means no other profile has it. The values go in as parameters, not
			// into the query text.
			SelectString = "SELECT LicenseProfileInt_ID FROM EmployeeInt WHERE LicenseProfileInt_ID <> @LicenseProfileInt_ID AND EmployeeOPUSID = @OpusID";
			selectParamsArrList = new ArrayList();
			selectParamsArrList.Add( new SqlParameter( "@LicenseProfileInt_ID", licenseprofileID ) );
			selectParamsArrList.Add( new SqlParameter( "@OpusID", opusID ) );
			tableMapArray = new ArrayList();
			tableMapArray.Add( new DataTableMapping( "Table" , "EmployeeInt" ) );
			UpdRowSource = UpdateRowSource.Both;
			CmdType = CommandType.Text;

			GetData();
			return DataSetToUse;

		}
		/// <summary>
		/// Same check as GetOPUSIDEmployee, run against BusinessInt and BusinessOPUSID.
		/// </summary>
		public virtual DataSet GetOPUSIDBusiness(int opusID, int licenseprofileID)
		{
			DataSetToUse = new DataSet();
			SelectString = "SELECT LicenseProfileInt_ID FROM BusinessInt WHERE LicenseProfileInt_ID <> @LicenseProfileInt_ID AND BusinessOPUSID = @OpusID";
			selectParamsArrList = new ArrayList();
			selectParamsArrList.Add( new SqlParameter( "@LicenseProfileInt_ID", licenseprofileID ) );
			selectParamsArrList.Add( new SqlParameter( "@OpusID", opusID ) );
			tableMapArray = new ArrayList();
			tableMapArray.Add( new DataTableMapping( "Table" , "BusinessInt" ) );
			UpdRowSource = UpdateRowSource.Both;
			CmdType = CommandType.Text;

			GetData();
			return DataSetToUse;

		}

		public virtual DataSet GetLicenseProfileByID( int licenseProfileIntID , DataSet dataSet )
		{
			DataSetToUse = new DataSet();
			SelectString = "SelectLicenseProfileIntByID";
			SetSelectParams( licenseProfileIntID );
			SetTableMapArray();
			UpdRowSource = UpdateRowSource.Both;
			CmdType = CommandType.StoredProcedure;

			GetData();
			// Rows added to this table later get keys counting down from -1, so the first new row
			// is -1 and the next is -2, apart from the keys loaded here.
			DataSetToUse.Tables["LicenseProfileInt"].Columns["LicenseProfileIntID"].AutoIncrementSeed = -1;
			DataSetToUse.Tables["LicenseProfileInt"].Columns["LicenseProfileIntID"].AutoIncrementStep = -1;
			return DataSetToUse;
		}

		public virtual DataSet GetLicenseProfileByPatientID(int patientId, DataSet dataSet)
		{
			// Fills the caller's DataSet rather than a new one, so the result lands in the object
			// the caller already holds.
			DataSetToUse = dataSet;
			SelectString = "SelectLicenseProfileIntByPatientID";
			SetSelectParamsPatient(patientId);
			SetTableMapArray();
			UpdRowSource = UpdateRowSource.Both;
			CmdType = CommandType.StoredProcedure;

			GetData();
			DataSetToUse.Tables["LicenseProfileInt"].Columns["LicenseProfileIntID"].AutoIncrementSeed = -1;
			DataSetToUse.Tables["LicenseProfileInt"].Columns["LicenseProfileIntID"].AutoIncrementStep = -1;
			return DataSetToUse;
		}


		public virtual DataSet GetLicenseProfileList( DataSet dataSet )
		{
			DataSetToUse = new DataSet();
			SelectString = "SelectLicenseProfileList";
			SetTableMapArray();
			UpdRowSource = UpdateRowSource.Both;
			CmdType = CommandType.StoredProcedure;

			GetData();
			DataSetToUse.Tables["LicenseProfileInt"].Columns["LicenseProfileIntID"].AutoIncrementSeed = -1;
			DataSetToUse.Tables["LicenseProfileInt"].Columns["LicenseProfileIntID"].AutoIncrementStep = -1;
			return DataSetToUse;
		}
		#endregion
	}
}
