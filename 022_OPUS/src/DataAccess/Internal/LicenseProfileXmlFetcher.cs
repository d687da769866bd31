/*
 * Reads saved XML snapshots of license profiles into a DataSet the caller supplies. Each public
 * method sets the shared OPUSFetcher fields before calling GetData: the procedure name, the
 * parameters, a mapping of the first result onto LicenseProfileXmlInt, and the command type. It
 * then sets that table's key column to count down from -1, so rows added locally get negative
 * keys.
 */
using System.Collections;
using System.Data;
using System.Data.SqlClient;
using System.Data.Common;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Internal
{
	public class LicenseProfileXmlFetcher : OPUSFetcher
	{

		public LicenseProfileXmlFetcher()
		{
		}


	
		#region LicenseProfileXmlInt

		protected virtual void SetSelectParams( int licenseProfileXmlIntID )
		{
			selectParamsArrList = new ArrayList();
			selectParamsArrList.Add( new SqlParameter( "@LicenseProfileXmlIntID", licenseProfileXmlIntID ) );
		}

		protected virtual void SetSelectParamsLicenceProfile( int licenseProfileIntID )
		{
			selectParamsArrList = new ArrayList();
			selectParamsArrList.Add( new SqlParameter( "@LicenseProfileInt_ID", licenseProfileIntID ) );
		}

		protected virtual void SetTableMapArray()
		{
			tableMapArray = new ArrayList();
			tableMapArray.Add( new DataTableMapping( "Table" , "LicenseProfileXmlInt" ) );
		}


		public virtual DataSet GetLicenseProfileXmlByID( int licenseProfileXmlIntID , DataSet dataSet )
		{
			// The fetched rows go into the DataSet passed in, not a fresh one, so the caller sees
			// them in the object it already holds.
			DataSetToUse = dataSet;
			SelectString = "SelectLicenseProfileXmlIntByID";
			SetSelectParams( licenseProfileXmlIntID );
			SetTableMapArray();
			UpdRowSource = UpdateRowSource.Both;
			CmdType = CommandType.StoredProcedure;

			GetData();
			// This relies on GetData having created or filled the mapped table; otherwise the
			// lookup finds no table and throws. After it runs, the first locally added row gets -1
			// and the next gets -2.
			DataSetToUse.Tables["LicenseProfileXmlInt"].Columns["LicenseProfileXmlIntID"].AutoIncrementSeed = -1;
			DataSetToUse.Tables["LicenseProfileXmlInt"].Columns["LicenseProfileXmlIntID"].AutoIncrementStep = -1;
			return DataSetToUse;
		}

		/// <summary>
		/// Same steps as GetLicenseProfileXmlByID, but with a different procedure and the profile
		/// key bound through SetSelectParamsLicenceProfile.
		/// </summary>
		public virtual DataSet GetLicenseProfileXmlByLicenceProfileID(int licenseProfileIntID, DataSet dataSet)
		{
			DataSetToUse = dataSet;
			SelectString = "SelectLicenseProfileXmlIntByLicenseProfileID";
			SetSelectParamsLicenceProfile( licenseProfileIntID );
			SetTableMapArray();
			UpdRowSource = UpdateRowSource.Both;
			CmdType = CommandType.StoredProcedure;

			GetData();
			DataSetToUse.Tables["LicenseProfileXmlInt"].Columns["LicenseProfileXmlIntID"].AutoIncrementSeed = -1;
			DataSetToUse.Tables["LicenseProfileXmlInt"].Columns["LicenseProfileXmlIntID"].AutoIncrementStep = -1;
			return DataSetToUse;
		}

		public virtual DataSet GetLicenseProfileXmlByPatientId( int licenseProfileXmlIntID , DataSet dataSet )
		{
			DataSetToUse = dataSet;
			SelectString = "SelectLicenseProfileXmlIntByID";
			SetSelectParams( licenseProfileXmlIntID );
			SetTableMapArray();
			UpdRowSource = UpdateRowSource.Both;
			CmdType = CommandType.StoredProcedure;

			GetData();
			DataSetToUse.Tables["LicenseProfileXmlInt"].Columns["LicenseProfileXmlIntID"].AutoIncrementSeed = -1;
			DataSetToUse.Tables["LicenseProfileXmlInt"].Columns["LicenseProfileXmlIntID"].AutoIncrementStep = -1;
			return DataSetToUse;
		}

		public virtual DataSet GetLicenseProfileXmlList( DataSet dataSet )
		{
			DataSetToUse = dataSet;
			SelectString = "SelectLicenseProfileXmlList";
			SetTableMapArray();
			UpdRowSource = UpdateRowSource.Both;
			CmdType = CommandType.StoredProcedure;

			GetData();
			DataSetToUse.Tables["LicenseProfileXmlInt"].Columns["LicenseProfileXmlIntID"].AutoIncrementSeed = -1;
			DataSetToUse.Tables["LicenseProfileXmlInt"].Columns["LicenseProfileXmlIntID"].AutoIncrementStep = -1;
			return DataSetToUse;
		}

		#endregion

	}
}
