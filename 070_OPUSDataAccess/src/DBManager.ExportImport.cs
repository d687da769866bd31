/*
 * Passes export and import on to ExportFunctions and ImportFunctions, each made anew per call with
 * the manager's login.
 */
using System.Collections.Generic;
using System.Data;
using OPUS.DataAccess.ExportImport;
using OPUS.General;

namespace OPUS.DataAccess
{
	public partial class DBManager
	{
		#region Export and import

		public DataSet getExportData(int actorID, bool journal, bool health, bool recall)
		{
			return new ExportFunctions(_loginInfo).getExportData(actorID, journal, health, recall);
		}

		public DataSet getExportData(List<int> actors, List<int> employees, List<int> businesses, bool journal, bool health, bool recall, bool booking, OpusDelegates.WriteProgressInfo progressInfo)
		{
			return new ExportFunctions(_loginInfo).getExportData(actors, employees, businesses, journal, health, recall, booking, progressInfo);
		}

		public DataSet ImportData(int newRecallEmployeeID, string actorstring, DataSet dsToImport, int newEmployeeID, int newBusinessID, int userID, bool healthData, bool journalData, bool recallData, bool bookingData, bool preserveCustomerNo, OpusDelegates.WriteProgressInfo progressInfo, ref bool importError)
		{
			// The current full version is split by GetDataDBVersion, e.g. 710012 gives
			// CurrentAppVer 71 and CurrentDBVer 12; this description and the program's build go to
			// ImportData, and progressInfo goes to both the importer's constructor and ImportData.
			DataDBVersion version = GetDataDBVersion(Fetcher().GetCurrentDBVer());
			return new ImportFunctions(dsToImport, _loginInfo, progressInfo).ImportData(newRecallEmployeeID, actorstring, dsToImport, newEmployeeID, newBusinessID, version, _build, userID, healthData, journalData, recallData, bookingData, preserveCustomerNo, progressInfo, ref importError);
		}

		#endregion
	}
}
