// Main's patient export/import members (over 070 DBManager's getExportData/ImportData).
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using OPUS.Main;
using OPUS.BusinessLogic;
using System.Data.SqlClient;
using OPUS.General;
using static OPUS.General.OpusDelegates;
using OPUS.DataAccess.Main;
using System.Windows.Forms;
using System.Xml.Linq;
using System.Collections;
using OPUS.BusinessLogic.Entities;

namespace OPUS.Server.Facade
{
    public partial class Main : Base
    {
            /// <summary>
            /// Gets the export data.
            /// </summary>
            /// <param name="actors">The actors.</param>
            /// <param name="employees">The employees.</param>
            /// <param name="businesses">The businesses.</param>
            /// <param name="journal">if set to <c>true</c> [journal].</param>
            /// <param name="health">if set to <c>true</c> [health].</param>
            /// <param name="recall">if set to <c>true</c> [recall].</param>
            /// <param name="progressInfo">The progress info.</param>
            /// <returns></returns>
            public DataSet GetExportData(List<int> actors, List<int> employees, List<int> businesses, bool journal, bool health, bool recall, bool booking, WriteProgressInfo progressInfo)
            {
                try
                {
                    return new OPUS.DataAccess.DBManager(this.LoginInfo).getExportData(actors, employees, businesses, journal, health, recall, booking, progressInfo);
                }
                catch (Exception ex)
                {
                    throw ex; //just throw...
                }
            }

            /// <summary>
            /// Gets the export data.
            /// </summary>
            /// <param name="actorID">The actor ID.</param>
            /// <param name="journal">if set to <c>true</c> [journal].</param>
            /// <param name="health">if set to <c>true</c> [health].</param>
            /// <param name="recall">if set to <c>true</c> [recall].</param>
            /// <returns></returns>
            public DataSet GetExportData(int actorID, bool journal, bool health, bool recall)
            {
                try
                {
                    return new OPUS.DataAccess.DBManager(this.LoginInfo).getExportData(actorID, journal, health, recall);
                }
                catch (Exception ex)
                {
                    throw ex; //just throw...
                }
            }

            /// <summary>
            /// Imports the data.
            /// </summary>
            /// <param name="newRecallEmployeeID">The new recall employee ID.</param>
            /// <param name="actorstring">The actorstring.</param>
            /// <param name="dsToImport">The ds to import.</param>
            /// <param name="newEmployeeID">The new employee ID.</param>
            /// <param name="newBusinessID">The new business ID.</param>
            /// <param name="appVer">The app ver.</param>
            /// <param name="build">The build.</param>
            /// <param name="userID">The user ID.</param>
            /// <param name="healthData">if set to <c>true</c> [health data].</param>
            /// <param name="journalData">if set to <c>true</c> [journal data].</param>
            /// <param name="recallData">if set to <c>true</c> [recall data].</param>
            /// <param name="progressInfo">The progress info.</param>
            /// <param name="importError">if set to <c>true</c> [import error].</param>
            /// <returns></returns>
            public DataSet ImportData(int newRecallEmployeeID, string actorstring, DataSet dsToImport, int newEmployeeID, int newBusinessID, string appVer, OpusBuild build, int userID, bool healthData, bool journalData, bool recallData, bool bookingData, bool preserveCustomerNo, WriteProgressInfo progressInfo, ref bool importError)
            {
                try
                {
                    return new OPUS.DataAccess.DBManager(appVer, build, this.LoginInfo).ImportData(newRecallEmployeeID, actorstring, dsToImport, newEmployeeID, newBusinessID, userID, healthData, journalData, recallData, bookingData, preserveCustomerNo, progressInfo, ref importError);
                }
                catch (Exception ex)
                {
                    throw ex; //just throw...
                }
            }
    }
}
